Module SeqListX
   '***************************************************************************
   '* SeqListValidateThenReplaceFromStr -- validate and replace sequence list *
   '***************************************************************************
   Public Sub SeqListValidateThenReplaceFromStr(ByRef SeqList As clsPrintList, ByVal InputStr As String, ByRef ValidatedFlag As Boolean, ByVal PassedListProseName As String, ByVal OptionMask As Short)
      Try
         If (OptionMask And 8) Then SeqList.Clear()
         Dim ListProseName As String
         If PassedListProseName.Length > 0 Then
            ListProseName = PassedListProseName
         Else
            ListProseName = "print list"
         End If
         Dim ValidationMsgTitle As String
         ValidationMsgTitle = ListProseName & " -- Validate"
         Dim ListClearedYet As Boolean
         ListClearedYet = False
         Dim sfirstrec As DatabaseCsdsX.SeqFirstRecord
validate_list_again:
         ValidatedFlag = True
         Dim ErrStr1 As String
         ErrStr1 = ""
         Dim sdbname As String
         sdbname = ""
         'Now, start scanning the string
         Dim InputStrUpc As String
         InputStrUpc = InputStr.ToUpper
         Dim StartOfLine As Integer
         StartOfLine = 1 'not started scanning yet
         Dim InputFlag As Boolean
         InputFlag = True
inputloop:
         Dim InputLine As String
         InputLine = ""
         Dim crlfpos As Integer
         crlfpos = InStr(StartOfLine, InputStrUpc, vbCrLf)
         If crlfpos <= 0 Then 'ending crlf not present
            InputFlag = False 'end the input loop after processing
            If StartOfLine <= InputStrUpc.Length() Then
               InputLine = Mid(InputStrUpc, StartOfLine, InputStrUpc.Length() - StartOfLine + 1)
            End If
         ElseIf crlfpos = 1 Then
            'crlf at very start: blank line: simply ignore
            StartOfLine = crlfpos + 2
         Else
            crlfpos += 1
            InputLine = Mid(InputStrUpc, StartOfLine, crlfpos - StartOfLine + 1 - 2)
            StartOfLine = crlfpos + 1
            If StartOfLine > InputStrUpc.Length() Then InputFlag = False
         End If

         '========================Got an input line in hand.
process_input_line_in_hand:
         If InputLine.Length() <= 0 Then GoTo input_line_done

         Select Case FIRSTCHRX.FirstTextChar(InputLine)
            Case 1 'database name begin line --- blank is disallowed
               sdbname = ComboBoxRoutX.RemoveLeftParenAndBeyond(InputLine)
               Dim errenum As SeqIoRoutX.EnumSeqIoError
               sfirstrec = Csds2X.SeqDatabaseList.FirstRecGet(sdbname, errenum)
               If errenum <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                  NorleniaMisc.ErrorStrAppend(ErrStr1, "Error opening sequence database:", sdbname, "")
                  sdbname = ""
               End If

            Case Is > 1 'sequence indices
               If sdbname.Length <= 0 Then
                  NorleniaMisc.ErrorStrAppend(ErrStr1, "Sequence indices without database: ", InputLine.TrimStart(New Char() {}), "")
               Else 'we have a database name: can proceed to parse protein /indices
                  Dim toks() As String
                  toks = FindTok3X.FindTok3(InputLine, Chr(44) & Chr(32), 65)
                  Dim AllGoodFlag As Boolean
                  AllGoodFlag = True
                  Dim ErrStr2 As String = ""
                  Dim i As Integer
                  For i = 1 To toks.Length - 1
                     Dim sstart As Integer
                     Dim send As Integer
                     Dim ErrCode As Short
                     DecodeRangeToken4X.DecodeRangeToken4(toks(i), sfirstrec.StartSeqIndex, sfirstrec.EndSeqIndex, sstart, send, ErrCode)
                     If ErrCode <> 0 Then
                        AllGoodFlag = False
                        If ErrStr2.Length <= 0 Then
                           ErrStr2 = toks(i)
                        Else
                           ErrStr2 = ErrStr2 & Chr(32) & Chr(32) & toks(i)
                        End If
                        ErrStr2 = ErrStr2 & "  (valid range is " & sfirstrec.StartSeqIndex & " to " & sfirstrec.EndSeqIndex & ")"
                        Continue For
                     End If
                     If ListClearedYet = True Then
                        SeqList.AddRange(sdbname, sstart, send, 1)
                     End If
                  Next i
                  If AllGoodFlag = False Then NorleniaMisc.ErrorStrAppend(ErrStr1, sdbname & " - invalid token(s):", ErrStr2, "")
               End If
            Case Else
               'ignore it
         End Select

input_line_done:
         If InputFlag = True Then GoTo inputloop

         '==============================Provide feedback if not validated
         If ListClearedYet = False And ErrStr1.Length > 0 Then
            If (OptionMask And 1) Then
               Dim MyMsgBoxText0 As String
               MyMsgBoxText0 = "Ignore the above error(s)?"
               Dim MsgBoxResult As MYMSGBOXX.MyMsgboxResponseEnum
               MYMSGBOXX.MyMsgBox(0, 0 _
                                  , MyMsgBox2X.MMB2.DOCUMENT, ValidationMsgTitle _
                                  , "Errors in " & ListProseName _
                                  , ErrStr1 _
                                  , MyMsgBoxText0 _
                                  , MsgBoxResult _
                                  , MYMSGBOXX.MB_STYLE.YESNO + MYMSGBOXX.MB_STYLE.DEFBUTTON2 + MYMSGBOXX.MB_STYLE.NOFORWARDBACK _
                                  , MYMSGBOXX.MB_HELP.DEFBUTTON1 _
                                  , MYMSGBOXX.MB_APL.NOTTOPMOST)
               If MsgBoxResult <> MYMSGBOXX.MyMsgboxResponseEnum.YES Then
                  ValidatedFlag = False
               End If
            Else
               ValidatedFlag = False
               Dim MsgBoxResult As MYMSGBOXX.MyMsgboxResponseEnum
               MYMSGBOXX.MyMsgBox(0, 0 _
                                  , MyMsgBox2X.MMB2.DOCUMENT, ValidationMsgTitle _
                                  , "Errors in " & ListProseName _
                                  , ErrStr1 _
                                  , "" _
                                  , MsgBoxResult _
                                  , MYMSGBOXX.MB_STYLE.OK + MYMSGBOXX.MB_STYLE.INFORMATION + MYMSGBOXX.MB_STYLE.NOFORWARDBACK _
                                  , MYMSGBOXX.MB_HELP.DEFBUTTON1 _
                                  , MYMSGBOXX.MB_APL.NOTTOPMOST)
            End If
         End If
         If ValidatedFlag = True Then
            If ListClearedYet = True Then
               If (OptionMask And 2) = 0 Then SeqList.AfterMultipleChanges()
            Else
               ListClearedYet = True
               SeqList.Clear()
               GoTo validate_list_again
            End If
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub


End Module
