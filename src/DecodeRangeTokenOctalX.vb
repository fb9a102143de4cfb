#Region " Imports "

Imports System.Convert
Imports System.Math

#End Region

Public Module DecodeRangeTokenOctalX
#Region " Decode Range Token Octal "

  ''' <summary>
  ''' Parses an octal value or range: "10-17" gives 8 to 15, "-17" gives MinNum to 15, "10-" gives 8
  ''' to MaxNum and "-" gives MinNum to MaxNum. IER codes: 0 ok, 1 second dash, 2 non-octal
  ''' character, 3 first part too long or below MinNum, 4 second part too long or above MaxNum, 5
  ''' first above second, 6 single value below MinNum.
  ''' </summary>
  Public Sub DecodeRangeTokenOctal(ByVal TokenStr As String, ByVal MinNum As Short, _
   ByVal MaxNum As Short, ByRef FirstNum As Short, ByRef SecondNum As Short, _
   ByRef IER As Short)
    Dim TempFirstNum As Integer
    Dim TempSecondNum As Integer
    Dim TokenSubstr As String
    Dim Substr As String
    Dim TempMinNum As Integer
    Dim TempMaxNum As Integer
    Dim TempFirstNumHalfWord As Short
    Dim DashIndex As Integer
    Dim I As Integer
    Dim LenTokenStr As Integer

    Try
      IER = 0

      LenTokenStr = TokenStr.Length
      DashIndex = 0
      ' The scan does not stop at an error, so a later error code replaces an earlier one.
      For I = 1 To LenTokenStr
        Substr = TokenStr.Chars(I - 1)
        If Substr = "-" Then
          If Not (DashIndex = 0) Then
            IER = 1
          Else
            DashIndex = I
          End If
        ElseIf Substr < "0" Or Substr > "7" Then
          IER = 2
        End If
      Next I

      If (IER = 0) Then
        TempMinNum = DoubleWord(0, MinNum)
        TempMaxNum = DoubleWord(0, MaxNum)
        If (DashIndex = 0) Then   'TokenStr does not begin with a dash
          ' Six octal digits allow at most 262143 (&O777777).
          If TokenStr.Length > 6 Then 'Error number 3 is a syntax error, which
            IER = 3                   ' occurs when the value contains too many characters.
          Else
            TempFirstNum = ToInt32(Val("&O" & TokenStr))
            TempSecondNum = TempFirstNum
          End If
        Else 'DashIndex > 0
          If (DashIndex = 1) Then
            TempFirstNum = TempMinNum
          Else
            TokenSubstr = TokenStr.Substring(0, DashIndex - 1)
            If TokenSubstr.Length > 6 Then
              IER = 3
            Else
              TempFirstNum = ToInt32(Val("&O" & TokenSubstr & "&"))
            End If
          End If

          If (DashIndex = LenTokenStr) Then   'TokenStr ends with a dash
            TempSecondNum = TempMaxNum
          Else
            TokenSubstr = TokenStr.Substring(DashIndex)
            If TokenSubstr.Length > 6 Then
              IER = 4
            Else
              TempSecondNum = ToInt32(Val("&O" & TokenSubstr & "&"))
            End If
          End If
        End If

        If (IER = 0) Then
          If (TempFirstNum < TempMinNum) Then
            If DashIndex > 0 Then
              IER = 3
            Else
              IER = 6
            End If
          ElseIf (TempSecondNum > TempMaxNum) Then
            IER = 4
          ElseIf (TempFirstNum > TempSecondNum) Then
            IER = 5
          End If
        End If

        ' FirstNum and SecondNum are written only when IER is 0; on any error they keep the
        ' caller's values.
        If (IER = 0) Then
          Call SingleWord(TempFirstNum, TempFirstNumHalfWord, FirstNum)
          Call SingleWord(TempSecondNum, TempFirstNumHalfWord, SecondNum)
        End If
      End If
    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub             'End Sub - DecodeRangeTokenOctal

#End Region

#Region " Decode Range Token Octal4 "

  ''' <summary>
  ''' Same syntax and IER codes as DecodeRangeTokenOctal, on Integer bounds. Unlike it, FirstNum and
  ''' SecondNum are written as soon as they are parsed, so they may hold values even when IER is not
  ''' 0.
  ''' </summary>
  Public Sub DecodeRangeTokenOctal4(ByVal TokenStr As String, ByVal MinNum As Integer, _
    ByVal MaxNum As Integer, ByRef FirstNum As Integer, ByRef SecondNum As Integer, _
    ByRef IER As Short)
    Dim TokenSubstr As String
    Dim Substr As Char
    Dim DashIndex As Integer
    Dim I As Integer
    Dim LenTokenStr As Integer

    Try
      IER = 0

      LenTokenStr = TokenStr.Length
      DashIndex = 0
      For I = 1 To LenTokenStr
        Substr = TokenStr.Chars(I - 1)
        If Substr = "-"c Then
          If Not (DashIndex = 0) Then
            IER = 1
          Else
            DashIndex = I
          End If
        ElseIf Substr < "0"c Or Substr > "7"c Then
          IER = 2
        End If
      Next I

      If (IER = 0) Then
        If (DashIndex = 0) Then         'TokenStr does not begin with a dash
          If TokenStr.Length > 6 Then         'Error number 3 is a syntax error, which
            IER = 3                   ' occurs when the value contains too many characters.
          Else
            FirstNum = System.Convert.ToInt32(Val("&O" & TokenStr))
            SecondNum = FirstNum
          End If
        Else
          If (DashIndex = 1) Then
            FirstNum = MinNum
          Else
            TokenSubstr = TokenStr.Substring(0, DashIndex - 1)
            ' Parts beside a dash may have up to 12 digits, while a lone value is limited to 6.
            If TokenSubstr.Length > 12 Then
              IER = 3
            Else
              FirstNum = System.Convert.ToInt32(Val("&O" & TokenSubstr & "&"))
            End If
          End If

          If (DashIndex = LenTokenStr) Then   'TokenStr ends with a dash
            SecondNum = MaxNum
          Else
            TokenSubstr = TokenStr.Substring(DashIndex)
            If TokenSubstr.Length > 12 Then
              IER = 4
            Else
              SecondNum = System.Convert.ToInt32(Val("&O" & TokenSubstr & "&"))
            End If
          End If
        End If

        If (IER = 0) Then
          If (FirstNum < MinNum) Then
            If DashIndex > 0 Then
              IER = 3
            Else
              IER = 6
            End If
          ElseIf (SecondNum > MaxNum) Then
            IER = 4
          ElseIf (FirstNum > SecondNum) Then
            IER = 5
          End If
        End If
      End If
    Catch ex As Exception
      If IER = 0 Then
        IER = 3
        If DashIndex = 1 OrElse (DashIndex > 1 AndAlso Val("&O" & TokenStr.Substring(0, DashIndex - 1) & "&") <= Integer.MaxValue) Then IER = 4
      End If
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub       'End Sub = DecodeRangeTokenOctal4

#End Region

End Module
