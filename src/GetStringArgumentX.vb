Option Strict On
Option Explicit On
Option Compare Binary


Module GetStringArgumentX
	'=====================================================
	' Returns an argument from arg string
	Public Function GetStringArgument( _
 ByVal ArgIndex As Integer, _
 ByVal StrToSearch As String) As String
		Dim Token As String
		Dim I As Integer
		Dim SearchPos As Integer = 0
		Dim NonSpaceSeen As Boolean
		Dim SubStringTemp As String = String.Empty
		' Build substring with only one delimter per sequence of delimiters
		' Delimters are space and comma
		If String.IsNullOrEmpty(StrToSearch) OrElse ArgIndex <= 0 Then
			Return String.Empty
		End If
		Try
			' Starting in the separator state drops leading separators.
			NonSpaceSeen = True
			For I = 0 To StrToSearch.Length - 1
				Token = StrToSearch.Chars(I)
				If NonSpaceSeen Then
					If Token > " " Then
						If Token = "," Then
							Continue For
						End If
						NonSpaceSeen = False
						SubStringTemp = SubStringTemp & Token
					End If
				Else
					If Token <= " " OrElse Token = "," Then
						NonSpaceSeen = True
						' Every separator is stored as a single space, so the rebuilt string has
						' exactly one between arguments.
						Token = " "
					End If
					SubStringTemp = SubStringTemp & Token
				End If
			Next I

			For I = ArgIndex - 1 To 1 Step -1

				SearchPos = PositionOfNextDelimiter(SubStringTemp)
				If SearchPos = 0 Then
					SubStringTemp = String.Empty
					I = 0
				Else
					SubStringTemp = SubStringTemp.Substring(SearchPos)
				End If
			Next I
			SearchPos = PositionOfNextDelimiter(SubStringTemp) - 1
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		' No further delimiter means the remainder is the last argument.
		If SearchPos <= 0 Then
			Return SubStringTemp
		End If

		Return SubStringTemp.Substring(0, SearchPos)
	End Function

	''' <summary>
	''' Delimiters are not merged, so adjacent ones give an empty field: (2, "a||b", "|") gives "".
	''' Only one character is skipped per delimiter, so Delimiter is expected to be one character.
	''' </summary>
	Public Function GetStringArgumentByDelimiter(ByVal ArgIndex As Integer, ByVal StrToSearch As String, ByVal Delimiter As String) As String
		Dim SearchPos As Integer
		Dim I As Integer
		Dim SubStringTemp As String

		If String.IsNullOrEmpty(StrToSearch) OrElse ArgIndex <= 0 Then
			Return String.Empty
		End If

		SubStringTemp = StrToSearch
		Try
			For I = ArgIndex - 1 To 1 Step -1
				SearchPos = InStr(SubStringTemp, Delimiter)
				If SearchPos <= 0 Then
					SubStringTemp = String.Empty
					I = 0
				Else
					SubStringTemp = SubStringTemp.Substring(SearchPos)
				End If
			Next I

			SearchPos = InStr(SubStringTemp, Delimiter) - 1
			If SearchPos >= 0 Then
				SubStringTemp = SubStringTemp.Substring(0, SearchPos)
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		Return SubStringTemp
	End Function

	Private Function PositionOfNextDelimiter(ByVal PassedStr As String) As Integer
		Dim PosSpace As Integer
		Dim PosComma As Integer

		PosSpace = InStr(PassedStr, " ")
		PosComma = InStr(PassedStr, ",")
		If PosSpace = 0 Then
			Return PosComma
		End If

		If PosComma = 0 Then
			Return PosSpace
		End If

		If PosSpace < PosComma Then
			Return PosSpace
		End If

		Return PosComma
	End Function
End Module
