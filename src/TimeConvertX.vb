''' <summary>
''' Dates as text in sortable form (year, month, day) or as the user's long date.
''' </summary>
Module TimeConvertX

    ''' <summary>
    ''' "2024-03-07" for 7 March 2024; "" for an unset date.
    ''' </summary>
    Public Function DateToYMD(ByVal D As Date) As String
        If D = Date.MinValue Then Return ""
        Return D.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' "14:05:09" (24-hour); "" for an unset date.
    ''' </summary>
    Public Function DateToHMS(ByVal D As Date) As String
        If D = Date.MinValue Then Return ""
        Return D.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' The date in the user's long date format, e.g. "Thursday, March 7, 2024".
    ''' </summary>
    Public Function GetDateStrFromDate(ByVal D As Date) As String
        If D = Date.MinValue Then Return ""
        Return D.ToLongDateString
    End Function

End Module
