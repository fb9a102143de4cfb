Option Strict On
Option Explicit On
Friend Module FormatNumber
    Public Function FormatThreeCommas(ByVal IVal As Int64) As String

        ' The "#,0" format always gives at least one digit, so 5 becomes "5" and -5 becomes "-5". The loop strips
        ' leading zeros and commas but keeps one character. For example, 0 gives
        ' "0", and 1234567 gives "1,234,567".
        Dim RetStr As String = IVal.ToString("#,0")
        Try
            Dim Again As Boolean = True
            Do While Again
                Again = False
                If RetStr.Length > 1 Then
                    If RetStr.Chars(0).Equals("0"c) Then
                        Again = True
                        RetStr = RetStr.Substring(1)
                    ElseIf RetStr.Chars(0).Equals(","c) Then
                        Again = True
                        RetStr = RetStr.Substring(1)
                    End If
                End If

            Loop
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return RetStr
    End Function
    Public Function FormattedFileLength(ByVal FilePathname As String) As String
        'PURPOSE: Return file length in bytes with bytes word and with comma separators
        If ExistFile(FilePathname) Then
            ' A missing file reports "0 bytes", the same as an empty file.
            Return FormatThreeCommas(FileLen(FilePathname)) & " bytes"
        Else
            Return "0 bytes"
        End If

    End Function

    ''' <summary>
    ''' "N" formatting follows the current culture. Spaces and no-break spaces (Chr(160)) used as
    ''' group separators are turned into commas. The decimal separator still follows the culture.
    ''' For example, 1234.5 with 2 places gives "1,234.50" under en-US.
    ''' </summary>
    Public Function FormatThreeCommasReal(ByVal RVal As Double, ByVal NAfterDecimal As Int32) As String
        'VERY IMPORTANT! "set current region to unicode (canada)" control panel setting must be US to get commas
        Return RVal.ToString("N" & CStr(NAfterDecimal)).Replace(" ", ",").Replace(Chr(160), ",")
    End Function
    ''' <summary>
    ''' Groups the digits as text without parsing, so input is not checked to be numeric. Empty or
    ''' blank text, or a lone "-", returns an empty string.
    ''' </summary>
    Public Function FormatThreeCommasText(ByVal TVal As String) As String
        Try
            TVal = TVal.Trim

            If TVal.Length > 0 Then
                Dim IsNegative As Boolean = (TVal.Chars(0) = "-")
                If IsNegative Then
                    If TVal.Length <= 1 Then GoTo cleanup
                    TVal = TVal.Substring(1)

                End If

                Dim KDot As Int32 = TVal.IndexOf(".")
                Dim IntegerPart As String
                Dim FractionalPart As String

                If KDot < 0 Then
                    IntegerPart = TVal
                    FractionalPart = String.Empty
                Else
                    ' A leading dot gets a zero integer part, so ".5" becomes "0.5". A trailing
                    ' dot is dropped, so "12." becomes "12".
                    If KDot = 0 Then
                        IntegerPart = "0"
                    Else
                        IntegerPart = TVal.Substring(0, KDot)
                    End If

                    If KDot >= TVal.Length - 1 Then
                        FractionalPart = String.Empty
                    Else

                        FractionalPart = TVal.Substring(KDot + 1)

                    End If

                End If

                If IntegerPart.Length > 3 Then
                    Dim S As String = IntegerPart
                    IntegerPart = String.Empty
                    ' Commas are inserted every three digits from the right. For example,
                    ' "-1234567.891" gives "-1,234,567.891".
                    Do While S.Length > 3
                        IntegerPart = "," & S.Substring(S.Length - 3) & IntegerPart
                        S = S.Substring(0, S.Length - 3)
                    Loop
                    IntegerPart = S & IntegerPart
                End If

                Dim RetVal As New System.Text.StringBuilder

                If IsNegative Then
                    RetVal.Append("-")
                End If

                RetVal.Append(IntegerPart)

                If FractionalPart.Length > 0 Then
                    RetVal.Append(".")
                    RetVal.Append(FractionalPart)
                End If

                Return RetVal.ToString

            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
cleanup:
        Return String.Empty
    End Function

End Module
