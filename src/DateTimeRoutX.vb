Module DateTimeRoutX
	Function MonthStrToMonthIndex(ByVal MonthStr As String) As Short
        '---INPUT MonthStr is an abbreviated month, such as 'JAN'
        '---If MonthStr is a valid 3-chararacter month name, returned value is the month number (1-12), else -1
		If MonthStr.Length < 3 Then
			Return -1
		End If
		' Only the first three letters count, in any case, so "January" and "jan" both give 1.
		Select Case MonthStr.Substring(0, 3).ToUpper
			Case "JAN" : Return 1
			Case "FEB" : Return 2
			Case "MAR" : Return 3
			Case "APR" : Return 4
			Case "MAY" : Return 5
			Case "JUN" : Return 6
			Case "JUL" : Return 7
			Case "AUG" : Return 8
			Case "SEP" : Return 9
			Case "OCT" : Return 10
			Case "NOV" : Return 11
			Case "DEC" : Return 12
		End Select
		Return -1
	End Function

	Function GetTlmStr() As String
		' Two spaces separate date and time, so the result is 20 characters long.
		GetTlmStr = Format(Now, "yyyy-MM-dd  HH:mm:ss")
	End Function

	Public Function DateIsValid(ByVal PassedDate As Date) As Boolean
        '--- PassedDate is a valid date if it is not 0 (0001 or 1899).
		Try
			If IsDBNull(PassedDate) Then Return False
			' Checks the formatted text, so any date whose text contains "0001" or "1899" counts
			' as unset, including any date in the year 1899.
			If PassedDate.ToString.Contains("0001") Then Return False
			If PassedDate.ToString.Contains("1899") Then Return False
			Return True
		Catch ex As Exception
		    ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Function
End Module
