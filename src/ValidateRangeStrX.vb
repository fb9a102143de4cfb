Module ValidateRangeStrX
    Sub ValidateRangeString4(ByVal StrToTest As String _
                             , ByVal MinVal4 As Integer _
                             , ByVal MaxVal4 As Integer _
                             , ByRef BadArgStr As String _
                             , ByRef IER As Short)
        ' Validates the syntax of a range string, e.g. "1-5 13-15 17"
        ' returns IER=0 if StrToTest is of the correct format
        '
        ' If StrToTest contains an invalid range string
        ' then IER is nonzero and BadArgStr is the rejected syntax element.
        '
        BadArgStr = String.Empty
        IER = 0
        Dim iChar As Integer
        Try
            Dim StrLen As Integer = StrToTest.Length
            Dim StartOfToken As Integer = 0
            Dim i As Integer = 0
            Do
                i += 1
                If i > StrLen Then
                    iChar = 0
                Else
                    iChar = Asc(StrToTest.Chars(i - 1))
                End If

                Dim TsStr As String
                If iChar <= 32 Or iChar = 44 Then
                    'This character is a delimiter (tab, space, comma, end of line)
                    If StartOfToken > 0 Then
                        TsStr = StrToTest.Substring(StartOfToken - 1, i - StartOfToken)
                        'We have the next token
                        Dim MinVal As Integer
                        Dim MaxVal As Integer
                        DecodeRangeToken4(TsStr, MinVal4, MaxVal4, MinVal, MaxVal, IER)

                        If IER <> 0 Then
                            'Syntax error
                            BadArgStr = TsStr
                            Exit Sub
                        End If
                        StartOfToken = 0
                    End If
                ElseIf StartOfToken = 0 Then
                    StartOfToken = i
                End If

            Loop Until i > StrLen
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
End Module
