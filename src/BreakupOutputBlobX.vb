Option Explicit On
Option Strict On

''' <summary>
''' Wraps each line of a multi-line text separately with BreakUpOutputLine and joins the results.
''' </summary>
Module BreakupOutputBlobX
    '-------------------------------------------------------------
    '  NOTE - THIS FINDTOK3 BASED CODE WITH BLANKS IN QUOTES WAS
    '   SELECTED AS THE FINAL ONE AS OF 04/16/2011 15:47
    '-------------------------------------------------------------
    'Positions are 1-based, as in the first character is at position 1
    'Each line of the blob is broken after spaces (and optionally commas) to fit CPL
    '-------------------------------------------------------------
    Public Function BreakupOutputBlob(ByVal PassedStr As String, ByVal Indentation As Integer, ByVal IndentationOffset As Integer, ByVal Cpl As Integer, ByVal OptionMask As Short) As String
        'Indentation is the left indentation level for each line.  IndentationOffset is a number of characters
        '  that the other lines are to be indented WITH RESPECT TO the first line.
        Dim sb As New System.Text.StringBuilder
        Try
            Dim PosCrLf, Num, NumCrLf As Integer
            Dim Start As Integer
            ' CrLf is folded to Lf so one delimiter splits the lines; a lone Cr stays in the text.
            Dim TVal As String = PassedStr.Replace(ControlChars.CrLf, ControlChars.Lf)
            Dim LenTVal As Integer = TVal.Length
            Dim LenDelimiter As Integer = vbLf.Length
            NumCrLf = 0
            If LenTVal > 0 Then
                Start = 1
                PosCrLf = InStr(1, TVal, ControlChars.Lf)
                While PosCrLf > 0
                    NumCrLf += 1
                    Start = PosCrLf + LenDelimiter
                    PosCrLf = InStr(PosCrLf + 1, TVal, ControlChars.Lf)
                End While
                If Start <= LenTVal Then NumCrLf += 1                    'if is anything left at the end from the last crlf
            End If
            ' Empty input returns an empty string.
            If LenTVal > 0 Then
                ' The loop reads Tok(1) to Tok(Tok.Length - 1); Tok(0) is never read.
                Dim Tok() As String = FindTok3(TVal, ControlChars.Lf, 0)
                Dim NumTok As Integer = Tok.Length - 1
                For Num = 1 To NumTok
                    sb.Append(BreakUpOutputLine(Tok(Num), Indentation, IndentationOffset, Cpl, OptionMask))
                    ' AppendLine puts Environment.NewLine between lines and none after the last. A
                    ' blank input line gives an empty result and still keeps its own break.
                    If Num <> NumTok Then sb.AppendLine()
                Next Num
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' After an exception the text built so far is returned.
        BreakupOutputBlob = sb.ToString
    End Function
End Module
