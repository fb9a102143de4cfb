Module StrIsDecimalNumericX
	Function StrIsDecimalNumeric(ByVal PassedStr As String, Optional ByVal OptionMask As Short = 0) As Boolean
        '===INPUT
        '   PassedStr is the presumably decimal numeric
        '   OptionMask specifies handling of decimal points
        '      OptionMask = 0: Decimal point not allowed in string (Integer string, like "459")
        '      OptionMask And 1: Decimal point allowed (Real string, like "23.47" or "45")
        '      In either case, all other characters must be digits from "0" through "9"
        '===OUTPUT
        '   StrIsDecimalNumeric is True if PassedStr is "numeric" else it's False

        '===Declarations
		Dim LclAllowDecimalPoint As Boolean
		Dim LclChr As Char
		Dim KC As Integer
		Try
            ' A null or empty string skips the loop and returns True.
            If Not String.IsNullOrEmpty(PassedStr) Then
                ' Only bit 1 of OptionMask is read; other bits are ignored.
                LclAllowDecimalPoint = (OptionMask And 1)
                For KC = 0 To PassedStr.Length - 1
                    LclChr = PassedStr.Chars(KC)
                    ' Signs, spaces and separators are rejected. With bit 1 set, more than one
                    ' point still passes: "1.2.3" returns True.
                    If LclChr < "0" Or LclChr > "9" Then  'Chr isn't digit.
                        If LclAllowDecimalPoint AndAlso LclChr = "." Then 'Chr is decimal point
                        Else
                            Return False
                        End If
                    End If
                Next
            End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		Return True
	End Function
End Module
