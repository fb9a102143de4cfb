Partial Friend Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

    Private Property SnapRec As Object

    Private Sub MeParse()
        Try
            Dim WorkingId As Integer = GetSingleRecordIndex("Parse")
            ' A non-positive index means no single record was chosen, so nothing is parsed.
            If WorkingId <= 0 Then Exit Sub
            ParseSingleSquaredb(SqdbDatabaseName, WorkingId, 1)
            Dim parseresult As String = String.Empty
            Dim SuppressMessageBox As Boolean 'DEFAULT=FALSE
            Dim bParseSequencesSilent As Boolean 'DEFAULT=FALSE
            ParseIndivSqdb(WorkingId, parseresult, SuppressMessageBox, bParseSequencesSilent, 0)
            UpdateCurrentNode()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeProof()
        Dim strErrors As String = String.Empty
        Dim sng As String = String.Empty
        Dim sflags As StructProofFlags
        Dim BeforeBitOn As Boolean
        Dim AfterBitOn As Boolean
        Dim SqRec As SquaredbRecord = Nothing

        sflags.Initialize()
        If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
        Try
            Dim iary() As Int32 = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_RECINDEX)
            ' Selection array is treated as one-based, so slot 0 is skipped and a count of zero or
            ' less means no record to proofread.
            Dim itotal As Int32 = iary.Length - 1
            If itotal <= 0 Then Exit Sub
            Dim RecordIndex As Integer
            ProofSqdbResultStateData = Nothing 'used only when itotal=1
            ProofSqdbResultStateData.Initialize()
            For i As Int32 = 1 To itotal
                RecordIndex = iary(i)      'JUN2010: itotal=1 bug
                SqRec = SqdbRecordReadByRecIndex(RecordIndex)
                ' Bit value 4 is sampled before and after proofreading, so only a change of state
                ' moves the count.
                BeforeBitOn = (SqRec.FlagMask And 4) <> 0
                ProofreadSingleGetinOut(SqdbDatabaseName, RecordIndex, sflags, sng, 1)
                If sng.Length > 0 Then
                    strErrors = strErrors & sng & vbCrLf
                End If
                ' Re-read because proofreading may rewrite the record, and the copy from before
                ' would hold stale flags and perm.
                SqRec = SqdbRecordReadByRecIndex(RecordIndex)
                AfterBitOn = (SqRec.FlagMask And 4) <> 0
                ' A record already on, or already off, leaves the count alone; on to off takes one
                ' back, so the count stays a net figure.
                If BeforeBitOn <> AfterBitOn Then
                    If AfterBitOn Then
                        ProofreadCount = ProofreadCount + 1
                    Else
                        ProofreadCount = ProofreadCount - 1
                    End If
                End If
            Next i
            ' For several records the collected error text is never shown; only the grid rows are
            ' refreshed.
            If itotal <> 1 Then
                UpdateManyNodes(iary)
                Exit Sub    'if more than one selected we are done now
            End If
            UpdateCurrentNode()
            If strErrors.Length > 0 Then
                ' Database type 2 gets the detailed dialog with state differences; other types
                ' only offer to show the progression.
                If Not SqdbDatabaseSelectType(SqdbDatabaseName) = 2 Then
                    Dim response As MsgBoxResult
                    response = MyMsgBox2Owner(Me, strErrors, MsgBoxStyle.YesNo, "Unable to proofread", MMB2.ME, 8896, 0, 0, "Show Progression", "Close", "")
                    If response = MsgBoxResult.Yes Then
                        MeProgression()
                    End If
                Else
                    Dim sBanner As String
                    ' Only one record was processed here, so RecordIndex and SqRec still hold that
                    ' record as read after proofreading.
                    sBanner = SqdbDatabaseName & " Record # " & RecordIndex
                    If SqRec.MasterUniqueId > 0 Then
                        sBanner = sBanner & "  -  Master ID " & SqRec.MasterUniqueId
                    End If

                    ' Puts a line break before each "  1:" entry so the entries start on their own
                    ' lines.
                    strErrors = sBanner & vbCrLf & vbCrLf & strErrors.Replace("  1:", ControlChars.NewLine & "  1:")
                    Dim PermError As Boolean
                    Dim HeadsSidesOkayFlag As Boolean
                    Dim StateOld As StateDataRecord = PermNumberToStateData(SqRec.Perm, PermError)
                    ' A result of -1 means no perm could be built from the proofread state; both
                    ' the perm lines and the admin prompt depend on it.
                    Dim PermNewDummy As Int32 = StateDataToPermNumber(ProofSqdbResultStateData, HeadsSidesOkayFlag)
                    If PermError Then
                        MsgBox("MeProof Error", MsgBoxStyle.OkOnly)
                    End If

                    Dim rtb As New System.Windows.Forms.RichTextBox
                    Dim MsgResponse As MyMsgboxResponseEnum
                    With rtb
                        RtfSetFont(rtb, "Courier New", 10, False, False)
                        .SelectionIndent = 6
                        .Text = ""

                        .SelectedText = strErrors
                        MeRtfUpdate(rtb, StateOld, ProofSqdbResultStateData)
                        If PermNewDummy <> -1 Then
                            RtfSetInsertPointToEnd(rtb)
                            rtb.SelectedText = ControlChars.NewLine & ControlChars.NewLine & "   Record Perm # " & SqRec.Perm
                            RtfSetInsertPointToEnd(rtb)
                            rtb.SelectedText = ControlChars.NewLine & "Proofread Perm # " & PermNewDummy & "   HeadsSidesOkayFlag = " & HeadsSidesOkayFlag
                        End If

                        .Refresh()
                        MyMsgBoxOwner(Me, -1, -1, MMB2.ME, "Proofread " & sBanner, "Proofread " & SqdbDatabaseName, .Rtf, "Proofread this snippet?", MsgResponse, 20864, 0, 8208)
                        ' The dialog was given the Rtf text as a string, so the box can be cleared
                        ' afterwards.
                        .Text = ""
                    End With
                    rtb.Dispose()

                    'alternative of same thing from dirpicturedisplay
                    If MsgResponse = MyMsgboxResponseEnum.YES Then
                        Dim sTextArrayCurrent() As String = SqdbTextArrayFromSqdbRec(SqRec, 0)
                        Dim iLastCurrentTextLine As Int32 = sTextArrayCurrent.Length - 1
                        UndoStarArray(sTextArrayCurrent, iLastCurrentTextLine)
                        Dim Banner As String = "(" & sBanner & ")"
                        ProofreadSnippet(Banner, sTextArrayCurrent, iLastCurrentTextLine, -1)
                    End If

                    ' DefaultButton2 makes No the default, so pressing Enter does not overwrite
                    ' the stored perm.
                    If UserIsAdmin() AndAlso PermNewDummy <> -1 Then
                        Dim question As String = "Set Record Perm to Proofread Perm ?"
                        Dim reply As MsgBoxResult = MyMsgBox2Owner(Me, question, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "NORLENIA only", MMB2.ME, 8384, 0, 0, "", "", "")
                        If reply = MsgBoxResult.Yes Then
                            ' SqRec is the post-proofread read, so writing it back keeps flag
                            ' changes made by the proofread.
                            SqRec.Perm = PermNewDummy
                            SqdbRecordWriteByRecIndex(RecordIndex, SqRec)
                            UpdateCurrentNode()
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeUpdatePrivate()
        Try
            Dim WorkingId As Integer = GetSingleRecordIndex("Update private flag")
            If WorkingId <= 0 Then Exit Sub
            Dim sq As SquaredbRecord = SqdbRecordReadByRecIndex(WorkingId)
            ' Bit value 2 carries the private flag and follows the checkbox state.
            FlagUpdate(sq.FlagMask, 2, CheckBoxIsChecked(chkPrivate))
            SqdbRecordWriteByRecIndex(WorkingId, sq)
            UpdateCurrentNode()
            SetFocusTo(GridControl1)
            ' Refocuses the grid after the refresh so the focused row is selected again.
            XtraGridSelectByFocusedRow(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
