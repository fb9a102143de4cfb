Module CHKHLISTX
    ''' <summary>
    ''' Scans Handl from StartIndex to EndIndex inclusive. Returns True only when a completing item
    ''' is found, and False for an empty range or after any exception.
    ''' </summary>
    Function HandleListContainsACall(ByRef Handl() As Short, _
        ByVal StartIndex As Integer, ByVal EndIndex As Integer) As Boolean

        Dim CallTypeSignable As Boolean
        Dim i As Integer
        Dim CallLevel As Integer
        Dim II As Integer
        Try

            'Must not end with a MOD
            If EndIndex - StartIndex < 0 Then Exit Try
            If Handl(EndIndex) = HandleListItems.MOD1 Then Exit Try

            'A MOD must have an immd call
            i = StartIndex - 1
            ' Only the first MOD is checked, because of Exit Do. Its call type "I" may sit
            ' anywhere before EndIndex, even ahead of the MOD itself.
            Do While i < EndIndex
                i += 1
                If Handl(i) = HandleListItems.MOD1 Then
                    CallTypeSignable = False
                    For ii = StartIndex To EndIndex - 1
                        If ListDatabase.HandleToCallType(Handl(ii)) = "I" Then
                            CallTypeSignable = True
                            Exit For
                        End If
                    Next
                    If CallTypeSignable = False Then Exit Try
                    Exit Do
                End If
            Loop

            'OK - CALL is true, but check for special cases
            Select Case Handl(StartIndex)
                ' REVERSE is rejected only in the first position. Later in the range it opens a
                ' nesting level.
                Case HandleListItems.Item_SPLIT, HandleListItems.REVERSE
                    'No SPLIT call in the handle list
                    Exit Try
            End Select

            'Find the calls interior to call itself
            CallLevel = 0
            i = StartIndex - 1
            Do While i < EndIndex
                i += 1
                Select Case Handl(i)
                    Case HandleListItems.FROM1

                        'Got what looks like a call
                        Return True
                    ' These handles complete a call only at the outer level (CallLevel 0).
                    Case 707, 713, 984, 32200, 32300

                        'The ON's, IN, etc are on the outer levels
                        If CallLevel = 0 Then
                            Return True
                        End If
                    Case HandleListItems.REVERSE_REPLACE, HandleListItems.BREAK, _
                        HandleListItems.CONCEPT, HandleListItems.CIRCULATE, _
                        HandleListItems.DO_THE_CALL, HandleListItems.TAG, _
                        HandleListItems.INITIAL, HandleListItems.REVERSE
                        ' Opening items raise the nesting depth. The closers below lower it again.
                        CallLevel += 1
                    Case HandleListItems.CIRC1, HandleListItems.END_TAG1, HandleListItems.END_DTC1
                        ' END_TAG1 counts only as the last item and only when it brings the depth
                        ' back to 0.
                        CallLevel -= 1
                        If Handl(i) = HandleListItems.END_TAG1 Then
                            If i = EndIndex AndAlso CallLevel = 0 Then
                                Return True
                            End If
                        End If
                    Case HandleListItems.CONN_END1, HandleListItems.END_CONCEPT1, HandleListItems.END_DO_TC1
                        CallLevel -= 1
                        ' Any of these closers that returns the depth to 0 completes the call,
                        ' even before EndIndex.
                        If CallLevel = 0 Then
                            Return True
                        End If
                    Case Else
                        If CallLevel = 0 Then
                            Select Case ListDatabase.HandleToCallType(Handl(i))
                                Case "N", "P"
                                    'This is a complete name or new line
                                    Return True
                            End Select
                        End If

                End Select

            Loop

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

        Return False
    End Function

    Sub ErrorNoCall(ByVal CallName As String, ByRef Handl() As Short, ByVal NHandl As Integer)
        Try

            Dim Stx As String
            Stx = "Text does not contain a call" _
                & vbCrLf & vbCrLf & CallName _
                & vbCrLf & vbCrLf & HandleListToCallListFormatted(Handl, NHandl, 6, 1, -1)
            MyMsgBox2NoReturn(Stx, MsgBoxStyle.Exclamation, "", MMB2.ME, 8322, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
