Module DecodeRangeToken4X
    Public Sub DecodeRangeToken4(ByVal TokenStr As String, ByVal MinNum4 As Integer, ByVal MaxNum4 As Integer, ByRef FirstNum4 As Integer, ByRef SecondNum4 As Integer, ByRef IER As Short)
        '===== Big hammer version handles 4-byte integers, min=-2,147,483,648, max=2,147,483,647.
        '===INPUT
        '   TokenStr is the string representation of the integer or Integer range
        '   MinNum2 is the minimum value for the first number
        '   MaxNum2 is the maximum value for the second number
        '===OUTPUT
        '   FirstNum2 and SecondNum2 are the values returned
        '      If TokenStr is a number, FirstNum2 = SecondNum2
        '   IER indicates the error type
        '      =0 means no error
        '      =1 means more than one dash in token
        '      =2 means token contains invalid characters
        '      =3 means first number is less than MinNum2
        '      =4 means second number is more than MaxNum2
        '      =5 means first number greater than second number
        '===
        Dim LclStr As String
        Dim TokenLength, DashPosition, KC As Integer
		Try
            'Set default error condition
            IER = 0

            '===Get length of input string
            TokenLength = TokenStr.Length

            '===First trip through the string checks for error conditions 1 (more than one dash) and 2 (invalid characters)
            DashPosition = 0
                ' Scanning goes on after an error, so a later invalid character replaces error 1
                ' with 2: "1-2-x" gives IER 2. Errors 1 and 2 leave FirstNum4 and SecondNum4
                ' unchanged.
                For KC = 1 To TokenLength
                Select Case TokenStr.Chars(KC - 1)
                Case "-"
                        If DashPosition <> 0 Then
                            IER = 1 'More than one dash in token
                        Else
                        ' DashPosition is 1-based: for "5-20" it is 2.
                        DashPosition = KC
                        End If
                Case "0" To "9"
                    'Nothing happens yet
                Case Else 'Contains something other than digits 0 to 9 or a hyphen
                    IER = 2 'string contains invalid characters
                End Select
            Next

            '===If error condition 1 or 2 occurred, we're done
            If IER = 0 Then

                '===Get first and second numbers
                '   If TokenStr contains no dash, then no range is specified, so set the first and second numbers unconditionally
                If DashPosition = 0 Then
                    ' More than 11 characters is refused without converting, and a single number
                    ' reports 3 here, not 6.
                    If TokenStr.Length > 11 Then
                        IER = 3
                    Else
                        FirstNum4 = ValInt32(TokenStr)
                        SecondNum4 = FirstNum4
                    End If
                Else 'A range is specified.
                    '===First number (from leftmost hyphen) is returned as the result; if TokenStr begins with a '-', then FirstNum2 = MinNum2
                    If DashPosition = 1 Then
                        ' A leading dash means no lower bound: "-20" gives MinNum4 to 20. For that
                        ' reason negative numbers cannot be entered.
                        FirstNum4 = MinNum4
                    Else
                        ' Text before the dash: "5-20" gives "5".
                        LclStr = TokenStr.Substring(0, DashPosition - 1)
                        If LclStr.Length > 11 Then
                            IER = 3
                        Else
                            FirstNum4 = ValInt32(LclStr)
                        End If
                    End If

                    '===Second number (from rightmost hyphen) is only set if TokenStr contains the second number
                    If DashPosition = TokenLength Then 'SecondNum2 is unspecified.
                        ' A trailing dash means no upper bound: "5-" gives 5 to MaxNum4. A lone
                        ' "-" gives MinNum4 to MaxNum4.
                        SecondNum4 = MaxNum4
                    Else
                        ' Because DashPosition is 1-based, this starts just after the dash: "5-20"
                        ' gives "20".
                        LclStr = TokenStr.Substring(DashPosition)
                        If LclStr.Length > 11 Then
                            IER = 4
                        Else
                            SecondNum4 = ValInt32(LclStr)
                        End If
                    End If
                End If

                '===At this point either IER is 3 or 4, or IER = 0 and FirstNum2 and SecondNum2 are set.
                '   Else block ensures we don't get more than one error at a time.
                If IER = 0 Then
                    ' Only the first failing check is reported. A single number below MinNum4
                    ' gives 6, and one above MaxNum4 gives 4.
                    If FirstNum4 < MinNum4 Then
                        If DashPosition > 0 Then
                            IER = 3 'First number out of range
                        Else 'Number (first=second) is specified and it's less than MinNum2
                            IER = 6 'Single number is out of range
                        End If
                    ElseIf SecondNum4 > MaxNum4 Then
                        IER = 4 'Second number out of range
                    ElseIf FirstNum4 > SecondNum4 Then
                        IER = 5 'First number greater than Second number
                    End If
                End If
            End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

    Function RangeTokenErrorText(ByVal IER As Short) As String
        Select Case IER
            Case 1
                Return "Token contains more than one dash"
            Case 2
                Return "Token contains invalid characters"
            Case 3
                Return "First number out of range"
            Case 4
                Return "Second number out of range"
            Case 5
                Return "First number must be less than second number"
            Case 6
                Return "Number out of range"
            ' 0 and unknown codes come back as "IER = " followed by the number.
            Case Else
                Return "IER = " & IER
        End Select
    End Function

End Module
