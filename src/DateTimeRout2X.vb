Module DateTimeRout2X
    Public Function JustTheDate(ByVal InDate As Date) As Date
        JustTheDate = DateSerial(InDate.Year, InDate.Month, InDate.Day)
    End Function

    Public Function TlmStrToDate(ByVal TlmStr As String) As Date
        If TlmStr.Length >= 10 Then
            Try
                ' Fields are read at fixed positions: year at 0-3, month at 5-6, day at 8-9. The
                ' separators are never checked. Text under 10 characters returns the default Date.
                Return DateSerialWrapper(ValInt16(TlmStr.Substring(0, 4)), ValInt16(TlmStr.Substring(5, 2)), ValInt16(TlmStr.Substring(8, 2)))
            Catch ex As Exception

            End Try
        End If
    End Function

    Function TlmTzzStrToDate(ByVal TlmTzzStr As String) As Date
        '=== This handles most common version of the 2 most common date/time formats.
        '=== These are tzz2, which contains a numeric month, and tzz3 which contains abbrev. month (3 chars, 1st capital).
        Try
            ' A length of 19 means a numeric month and 20 means a three-letter month. Other
            ' lengths, and text that does not parse, return the default Date. A null provider
            ' means month names follow the current culture.
            Select Case TlmTzzStr.Length
                Case 19 'tzz2
                    Return Date.ParseExact(TlmTzzStr, "yyyy-MM-dd HH:mm:ss", Nothing)
                Case 20 'tzz3
                    Return Date.ParseExact(TlmTzzStr, "yyyy-MMM-dd HH:mm:ss", Nothing)
            End Select
        Catch ex As Exception

        End Try
    End Function
End Module
