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

    ''' <summary>
    ''' The date of a stored year, month and day; Date.MinValue (unset) where they make no date.
    ''' </summary>
    Public Function YearMonthDayToDate(ByVal TheYear As Integer, ByVal TheMonth As Integer, ByVal TheDay As Integer) As Date
        If TheYear < 1 OrElse TheYear > 9999 OrElse TheMonth < 1 OrElse TheMonth > 12 Then Return Date.MinValue
        If TheDay < 1 OrElse TheDay > Date.DaysInMonth(TheYear, TheMonth) Then Return Date.MinValue
        Return New Date(TheYear, TheMonth, TheDay)
    End Function
    ''' <summary>
    ''' "2024-03-07" for year 2024, month 3, day 7: a key that sorts in date order.
    ''' </summary>
    Public Function YearMonthDayToYMD(ByVal TheYear As Integer, ByVal TheMonth As Integer, ByVal TheDay As Integer) As String
        Return Format(TheYear, "0000") & "-" & Format(TheMonth, "00") & "-" & Format(TheDay, "00")
    End Function

End Module
