Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Partial Friend Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

#Region "Methods"
    Private Sub UpdateCurrentDisplay()
        Try
            ' There are three cases. With no selection, the picture is cleared. With several rows
            ' selected, only the focused row's formation is shown. With exactly one row selected,
            ' the full record detail is shown.
            If XtraGridNothingIsSelected(GridControl1) Then
                panelDeleted.Visible = False
                UpdatePictureBefore(-1)
                lblRecordNumber2.Visible = False
            ElseIf XtraGridSelectedCount(GridControl1) <> 1 Then
                panelDeleted.Visible = False
                If XtraGridNothingIsSelected(GridControl1) Then
                    UpdatePictureBefore(-1)
                    lblRecordNumber2.Visible = False
                ElseIf XtraGridGetUniqueIdOfFocusedRow(GridControl1) <> -1 Then
                    Dim RecIndex As Integer
                    Dim MasterId As Integer
                    ' A missing cell value reads as 0.
                    RecIndex = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_RECINDEX, 0)
                    MasterId = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_MASTERID, 0)
                    Dim SingleRecord As SquaredbRecord
                    SingleRecord = SqdbRecordReadByRecIndex(RecIndex)
                    UpdatePictureBefore(SingleRecord.Perm)
                    With lblRecordNumber2
                        .Text = "Formation for record # " & RecIndex
                        .Visible = True
                    End With
                End If
            Else
                Dim RecIndex As Integer
                Dim MasterId As Integer
                lblRecordNumber2.Visible = False
                RecIndex = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
                MasterId = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, FIELDNAME_MASTERID)

                Dim SingleRecord As SquaredbRecord
                SingleRecord = SqdbRecordReadByRecIndex(RecIndex)

                Dim ProofValue As String
                Dim ProofForeColor As Color
                Dim ProofBackColor As Color
                Dim ProofVisible As Boolean
                ' FlagMask bit 4 marks a record as proofread and bit 2 marks it as private. The
                ' Proofread button is shown only for records that are not proofread.
                If CBool(SingleRecord.FlagMask And 4) Then 'Proofed
                    ProofValue = "Yes"
                    ProofForeColor = SystemColors.WindowText
                    ProofBackColor = Color.Transparent
                    ProofVisible = False
                Else
                    ProofValue = " No "
                    ProofForeColor = Color.Red
                    ProofBackColor = Color.Yellow
                    ProofVisible = True
                End If
                cmdProofread.Visible = ProofVisible
                With lblProofValue
                    .Text = ProofValue
                    .ForeColor = ProofForeColor
                    .BackColor = ProofBackColor
                End With

                ' Clearing UserCanCheckPrivateFlag makes the CheckStateChanged handler ignore this
                ' programmatic change. Otherwise, showing a record would rewrite its private flag.
                UserCanCheckPrivateFlag = False
                CheckBoxSetValue(chkPrivate, (SingleRecord.FlagMask And 2) <> 0)
                UserCanCheckPrivateFlag = True

                lblUseCount.Text = SingleRecord.UseCount.ToString
                lblQuickieValue.Text = SingleRecord.ShortUseCount.ToString
                lblLevelValue.Text = SingleRecord.LevelStr.Trim
                Dim Visible As Boolean
                ' The last level used is shown only for records used at least once.
                Visible = (SingleRecord.UseCount > 0)
                lblLastLevelValue.Visible = Visible
                If Visible Then lblLastLevelValue.Text = SingleRecord.LastLevelUsed.Trim
                lblDateValue.Text = Format(DateSerialWrapper(SingleRecord.YearUsed, SingleRecord.MonthUsed, SingleRecord.DayUsed), DateFormatGrid)

                lblAuthorValue.Text = Ampersand(UserNameFromUserId(SingleRecord.UserId, 1))

                DeletedFlag = SqdbRecordIsDeleted(SingleRecord)
                panelDeleted.Visible = DeletedFlag
                ' The panel is brought to the front so it overlays the record detail.
                If panelDeleted.Visible Then panelDeleted.BringToFront()

                Dim TextArray() As String
                Dim TextStr As String
                TextArray = SqdbTextArrayFromSqdbRec(SingleRecord, 0)

                Dim sb As New System.Text.StringBuilder
                ' Index 0 holds the sequence name and is skipped. Empty lines are dropped, and the
                ' rest are joined with line breaks and no trailing break.
                For i As Integer = 1 To TextArray.Length - 1
                    'TextArray (0) is SEQ name
                    TextStr = TextArray(i)
                    If TextStr.Length > 0 Then
                        If sb.Length > 0 Then sb.AppendLine()
                        sb.Append(TextStr)
                    End If
                Next i
                TextStr = sb.ToString
                UndoStar(TextStr)

                RichTextBox1.Rtf = SqdbToRtf(TextStr, RichTextBox1.Font.Name, RichTextBox1.Font.SizeInPoints)
                ' A deleted record's text is all red and an unproofread record's text is italic;
                ' both can apply. The selection is collapsed to the start afterwards so no
                ' highlight remains.
                If DeletedFlag Then
                    With RichTextBox1
                        .SelectAll()
                        .SelectionColor = Color.Red
                        .SelectionStart = 0
                        .SelectionLength = 0
                    End With
                End If
                If (SingleRecord.FlagMask And 4) = 0 Then
                    With RichTextBox1
                        .SelectAll()
                        .SelectionFont = FontChangeItalic(.SelectionFont, True)
                        .SelectionStart = 0
                        .SelectionLength = 0
                    End With
                End If

                lblRecordNumber.Text = Ampersand(SqdbDatabaseName) & " record # " & RecIndex
                If MasterId <= 0 Then
                    lblMasterID.Text = ""
                Else
                    lblMasterID.Text = "Master ID " & MasterId
                End If

                ' This right-aligns the master ID label with the text box's right edge, on the
                ' same row as the record number.
                LabelMove(lblMasterID, RichTextBox1.Left + RichTextBox1.Width - lblMasterID.Width, lblRecordNumber.Top, -1)

                GroupBoxCurrentRecord.Visible = True

                UpdatePictureBefore(SingleRecord.Perm)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub UpdatePictureBefore(ByVal PassedPerm4 As Integer)

        Try
            Dim SingleState As StateDataRecord
            Dim NoSuchPerm As Boolean
            ' In getin mode the alternate perm is always drawn, whatever perm the caller passed.
            If FromWhere = EnumSqdbFindType.FindGetin Then
                PassedPerm4 = AltDisplayPermNumber4
            End If

            ' Redraw only when the perm changes, but always redraw for -1, so a cleared picture is
            ' never skipped by the cached MeDisplayedPerm4.
            If PassedPerm4 <> MeDisplayedPerm4 Or PassedPerm4 = -1 Then
                MeDisplayedPerm4 = PassedPerm4
                ' AltDisplayFlag may be cleared below for this drawing only. It is put back at the
                ' end of this block, so the change never outlives the call.
                Dim SaveAltDisplayFlag As Boolean
                SaveAltDisplayFlag = AltDisplayFlag
                If AltDisplayFlag Then
                    'It means there was no call
                    If ExtraCallName.Length <= 0 Then
                        ' With no call name, the alternate formation is shown only while the
                        ' requested perm is the alternate perm. Any other real perm draws from the
                        ' record instead.
                        If PassedPerm4 <> -1 Then
                            If MeDisplayedPerm4 <> AltDisplayPermNumber4 Then
                                AltDisplayFlag = False
                            End If
                        End If
                    End If
                End If
                If AltDisplayFlag Then
                    If ExtraCallName.Length > 0 Then
                        SingleState = CopyOfStateDataRecord(ExtraAftStateData)
                    Else
                        SingleState = CopyOfStateDataRecord(AltDisplayStateData)
                    End If

                    ' The height is at least 3 plus one row of margin. For example, dancer Y
                    ' values up to 5 give 6, and values that are all 3 or less give 4.
                    AltDisplayMaxY = 3
                    For i As Integer = 1 To SingleState.NDancer
                        If SingleState.Y(i) > AltDisplayMaxY Then AltDisplayMaxY = SingleState.Y(i)
                    Next i
                    AltDisplayMaxY += 1
                    MeResize()

                    ' The alternate state is turned back into a perm number so the caption below
                    ' matches the drawn state.
                    PassedPerm4 = StateDataToPermNumberWithError(SingleState, 0)
                Else
                    SingleState = PermNumberToStateData(PassedPerm4, NoSuchPerm)
                    ' An unknown perm leaves the previous picture and caption untouched.
                    If NoSuchPerm Then
                        AltDisplayFlag = SaveAltDisplayFlag
                        Return
                    End If
                End If

                If PassedPerm4 = -1 Then
                    PictureBefore.Visible = False
                    txtPermNumber.Text = ""
                Else
                    PictureDrawFormation(PictureBefore, SingleState, DisplayRec.LargeDancerSize, 0.0F, 16, 2, 0, 0)

                    RepositionPicture()

                    txtPermNumber.Text = "Perm # " & PermNumberToPermStr(PassedPerm4)
                End If

                AltDisplayFlag = SaveAltDisplayFlag
            End If

            If PassedPerm4 <> -1 Then
                PictureBefore.Visible = True
                PictureBefore.BringToFront()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeAdd()
        Dim ProofSequence As String
        ProofSequence = String.Empty
        Dim Flags As ProofSequencesX.StructProofFlags
        Flags.Initialize()
        ' Flags and ProofSequence are initialized before the Try, so each proofread call starts
        ' from empty state.
        Try
            Dim Perm4 As Integer
            If AltDisplayFlag Then
                Perm4 = StateDataToPermNumberWithError(AltDisplayStateData, 0)
                ' -1 means the alternate state has no perm number, so nothing is added.
                If Perm4 = -1 Then Return
            Else
                Dim RowId As Integer
                RowId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                ' A RowId of 0 or less means the grid has no single usable selection.
                If RowId <= 0 Then Return
                Dim SingleRecord As SquaredbRecord
                SingleRecord = SqdbRecordReadByRecIndex(RowId)
                Perm4 = SingleRecord.Perm
            End If

            ' New records are found by comparing the record count before and after the add. Every
            ' index from the old count + 1 to the new count was appended, and each one is added to
            ' the found list and proofread.
            Dim SaveOldCount As Integer
            Dim Dummy As Boolean
            SaveOldCount = SqdbDatabaseNRec4
            SqdbAddRecord(Perm4, "", 3, Dummy)
            If SqdbDatabaseNRec4 > SaveOldCount Then
                For i As Integer = SaveOldCount + 1 To SqdbDatabaseNRec4
                    SqdbFindRecordsFoundIndicesAdd(i)
                    ProofreadSingleGetinOut(SqdbDatabaseName, i, Flags, ProofSequence, 1)
                Next i
                ' The grouping state is read before LoadData and groups are re-expanded after it,
                ' so an added record does not leave a grouped grid collapsed.
                Dim SaveIsGrouped As Boolean
                SaveIsGrouped = XtraGridIsGrouped(GridControl1)
                LoadData(SqdbDatabaseNRec4)
                If SaveIsGrouped Then XtraGridGroupsExpandAll(GridControl1)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeEdit()
        Try
            Dim RecIndex As Integer
            Dim Changed As Boolean
            Dim IncrementKeyCrc As Boolean
            Dim FoundIndex4 As Integer

            RecIndex = GetSingleRecordIndex("Edit")
            If RecIndex <= 0 Then Return
            ' The found-list slot is looked up before editing, while it still holds RecIndex.
            ' FoundIndices4 is searched from 1 to NFoundIndices4.
            FoundIndex4 = IndexOfValueInInt32Array(RecIndex, FoundIndices4, 1, NFoundIndices4)
            ' DeletedFlag comes from the last UpdateCurrentDisplay, so it describes the record
            ' shown in the detail panel.
            If DeletedFlag Then
                Dim Msg As String
                Msg = "Deleted records may not be edited."
                MyMsgBoxExclamation(Msg)
                Return
            End If

            SqdbEditRec(RecIndex, Changed, IncrementKeyCrc)
            If Changed Then
                Dim ProofSequence As String
                ProofSequence = String.Empty
                Dim Flags As ProofSequencesX.StructProofFlags
                Flags.Initialize()

                ProofreadSingleGetinOut(SqdbDatabaseName, RecIndex, Flags, ProofSequence, 1)
                ' When the edit increments the key CRC, the record's found-list slot is rewritten
                ' with RecIndex.
                If IncrementKeyCrc Then
                    If FoundIndex4 <= 0 Then
                        MsgBox("frmSqdbRangeDisplay.MeEdit, FoundIndex4 = " & FoundIndex4)
                    Else
                        FoundIndices4(FoundIndex4) = RecIndex
                    End If
                End If
                UpdateCurrentNode()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeUseRecord(ByVal OptionMask As Short)
        Try
            Dim RecIndex As Integer
            RecIndex = GetSingleRecordIndex(FIELDNAME_USE)
            If RecIndex <= 0 Then Return
            Dim FoundIndex4 As Integer
            FoundIndex4 = IndexOfValueInInt32Array(RecIndex, FoundIndices4, 1, NFoundIndices4)

            Dim SingleRecord As SquaredbRecord
            SingleRecord = SqdbRecordReadByRecIndex(RecIndex)

            Dim Response As MsgBoxResult
            If (SingleRecord.FlagMask And 4) = 0 Then
                Dim Msg As String
                Msg = "Record is not proofread." & vbCrLf & vbCrLf & "Use it anyway?"
                Response = MyMsgBox2(Msg, vbDefaultButton2 + vbYesNo + vbQuestion, "", MMB2.Me, 512, 0, 0, "", "", "")
                If Response <> MsgBoxResult.Yes Then Return
            End If

            Dim LevelStr As String
            ' Bit 1 records a quick use: only ShortUseCount goes up and no level is asked for.
            ' Otherwise UseCount goes up and a level is required.
            If CBool(OptionMask And 1) Then
                ' Counts stop at 32767, the Short maximum, so repeated use cannot overflow.
                If SingleRecord.ShortUseCount < 32767 Then SingleRecord.ShortUseCount += 1
            Else
                ' With bit 2, the current sequence level is used without prompting when it is
                ' non-empty.
                If CBool(OptionMask And 2) And PrSeqLevelStr.Length > 0 Then
                    LevelStr = PrSeqLevelStr
                Else
                    LevelStr = SingleRecord.LastLevelUsed
                    LevelPromptUser(LevelStr, "Select level 'used at'", 0)
                End If
                ' An empty level ends the call before anything is written, including the date.
                If LevelStr.Length <= 0 Then Return
                SingleRecord.LastLevelUsed = LevelStr
                If SingleRecord.UseCount < 32767 Then SingleRecord.UseCount += 1
            End If

            ' The use date is stamped on both the quick and the normal path.
            SingleRecord.DayUsed = Convert.ToInt16(Today.Day)
            SingleRecord.MonthUsed = Convert.ToInt16(Today.Month)
            SingleRecord.YearUsed = Convert.ToInt16(Today.Year)

            SqdbRecordWriteByRecIndex(RecIndex, SingleRecord)

            ' With bit 2 the form records the chosen record and closes after the update.
            If CBool(OptionMask And 2) Then SelectedIRec4 = RecIndex

            ' For the GETOUT database the used record is also remembered in
            ' CSDS1.GetoutLastUsedRecIndex4.
            If SqdbDatabaseName = "GETOUT" Then
                CSDS1.GetoutLastUsedRecIndex4 = RecIndex
            End If

            UpdateCurrentNode()

            If CBool(OptionMask And 2) AndAlso (SelectedIRec4 > 0) Then
                Close()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub CheckEmpty()
        Dim Response As MsgBoxResult
        If UnloadFlag Then Return
        If UnloadIpFlag Then Return
        If panelTryCall.Visible Then Return
        ' No check is made while the form is hidden, unloading or trying a call.
        If Visible = 0 Then Return
        ' The Static Done flag stops re-entry while the message box, a new search or Close is
        ' running. Nothing inside the Try returns early, so Done is always reset.
        Static Done As Boolean = False
        If Done Then Return
        Done = True
        Try
            If XtraGridDataTableRowCount(GridControl1) <= 0 AndAlso SelectedIRec4 <= 0 Then

                Dim Msg As String
                Msg = "No records match search criteria."

                MyMsgBox2OwnerNoReturn(Me, Msg, vbOKOnly, Text, MMB2.NONE, 0, 0, 0, "", "", "")

                ' Callers from the sequence editor or getin only get the message and keep the form
                ' open. Other callers are asked for new search parameters: OK runs the search
                ' again and anything else closes the form.
                If (FromWhere = EnumSqdbFindType.FromSeqEditGraphics) Or (FromWhere = EnumSqdbFindType.FindGetin) Then
                Else
                    SqdbFindRecGetParam(Response)
                    Select Case Response
                        Case MsgBoxResult.Ok
                            GridControl1.Visible = False
                            MePerformSearch(0)
                        Case Else
                            Close()
                    End Select
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        SetFocusTo(GridControl1)
        Done = False
    End Sub

#End Region

#Region "Event Procedures"
    Private Sub chkLimitOnLevel_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkLimitOnLevel.CheckStateChanged
        MeLimitOnLevel()
    End Sub
    Private Sub MeLimitOnLevel()
        Try
            Dim OldMaxLevelIndex As Integer
            Dim NewMaxLevelIndex As Integer
            Dim Abs As Integer

            ' The sign of SqdbFindMaxLevelIndex holds the on/off state and its magnitude keeps the
            ' level. For example, 5 becomes -5 when unchecked and 5 again when checked. With a
            ' level of 0 the sign cannot change, so no search is run.
            OldMaxLevelIndex = SqdbFindMaxLevelIndex
            Abs = Math.Abs(OldMaxLevelIndex)
            If CheckBoxIsChecked(chkLimitOnLevel) Then
                NewMaxLevelIndex = Abs
            Else
                NewMaxLevelIndex = -Abs
            End If
            SqdbFindMaxLevelIndex = NewMaxLevelIndex
            ' The search and reload run only on a real change. This keeps the handler from
            ' searching again when the checkbox is set to its current state.
            If OldMaxLevelIndex <> SqdbFindMaxLevelIndex Then
                Dim Ftt As Boolean
                Dim Dummy As Integer
                Dim DummyFlag As Boolean
                SqdbDisplayRecordX.SqdbFindNextRec(Me, 4, "Search " & SqdbDatabaseName & " Database", True, Dummy, DummyFlag, Ftt)
                LoadData(-1)
            End If
            mnuLimitOnLevel.Checked = SqdbFindMaxLevelIndex > 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub chkPrivate_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkPrivate.CheckStateChanged
        If UserCanCheckPrivateFlag Then MeUpdatePrivate()
    End Sub
    Private Sub cmdA1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdA1.Click
        LimitLevel(LEVEL_A1)
    End Sub
    Private Sub cmdA2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdA2.Click
        LimitLevel(LEVEL_A2)
    End Sub
    Private Sub cmdAfterClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAfterClose.Click
        Try
            ShowAfterFlag = False
            PictureAfter.Visible = False
            cmdAfterClose.Visible = False
            cmdShowProgression.Visible = False
            lblAfter.Visible = False
            cmdAfterOpen.Visible = True
            cmdAfterOpen.BringToFront()
            SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdAfterOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAfterOpen.Click
        Try
            ShowAfterFlag = True
            cmdAfterOpen.Visible = False
            UpdateAfterPicture()
            SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdFindViaCallWithPrefix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFindViaCallWithPrefix.Click
        FindVia = 1
        Close()
    End Sub
    Private Sub cmdFindViaSnapshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFindViaSnapshot.Click
        FindVia = 2
        Close()
    End Sub
    Private Sub cmdLA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLA.Click
        LimitResolve("LA")
    End Sub
    Private Sub cmdC1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1.Click
        LimitLevel(LEVEL_C1)
    End Sub
    Private Sub cmdC2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2.Click
        LimitLevel(LEVEL_C2)
    End Sub
    Private Sub cmdC3A_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3A.Click
        LimitLevel(LEVEL_C3A)
    End Sub
    Private Sub cmdC3B_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3B.Click
        LimitLevel(LEVEL_C3B)
    End Sub
    Private Sub cmdClearCall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearCall.Click
        Try
            ExtraCallName = ""
            SqdbFindInitFindByPerm(AltDisplayPermNumber4)
            MePerformSearch(1)
            UpdatePreviousCall()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    Private Sub cmdHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHome.Click
        LimitResolve("Home")
    End Sub
    Private Sub cmdMainstream_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMainstream.Click
        LimitLevel(LEVEL_MS)
    End Sub
    Private Sub cmdNoGrouping_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNoGrouping.Click
        XtraGridGroupClear(GridControl1)
        AfterNavigate()
    End Sub
    Private Sub cmdPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPlus.Click
        LimitLevel(LEVEL_PL)
    End Sub
    Private Sub cmdProm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProm.Click
        LimitResolve("Prom")
    End Sub
    Private Sub cmdProofread_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProofread.Click
        MeProof()
    End Sub
    Private Sub cmdRLG_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRLG.Click
        LimitResolve("RLG")
    End Sub
    Private Sub cmdTryACall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTryACall.Click
        MeExecuteCall()
    End Sub
    Private Sub cmdUseAndInsert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUseAndInsert.Click
        MeUseRecord(2)
    End Sub
    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated, Me.Shown
        ' This guard blocks re-entry, because the message box raised by CheckEmpty activates the
        ' form again.
        Static Done As Boolean = False
        If Done Then Return
        Done = True
        Try
            Dim TempFlag As Boolean
            TempFlag = (SqdbSearchRec.SearchType = 1) And (SqdbSearchRec.PermFindStart4 > 0) And (FromWhere = EnumSqdbFindType.FromSqdbFindRecords)
            mnuFindPrev.Visible = TempFlag
            mnuFindNext.Visible = TempFlag
            mnuDashBeforeFind.Visible = TempFlag
            If ThisFormFtt Then
                SelectedIRec4 = -1
                mnuDashDeleteAll.Visible = PrivateMenusVisible
                mnuDeleteAll.Visible = PrivateMenusVisible
                mnuUnDeleteAll.Visible = PrivateMenusVisible
                mnuTools.Visible = PrivateMenusVisible
                With mnuToolsGenerateGetoutsFromCurrentPosition
                    .Visible = PrivateMenusVisible
                    .Enabled = SqdbDatabaseName = "GETOUT"
                End With
                cmdNorleniaGenerateAll.Visible = PrivateMenusVisible And (SqdbDatabaseName = "GETOUT")

                Dim ThisLevel As String
                ThisLevel = LevelIndToLevelStr(System.Math.Abs(SqdbFindMaxLevelIndex), 1)

                TempFlag = (FromWhere = EnumSqdbFindType.FromSeqEditGraphics) Or (FromWhere = EnumSqdbFindType.FindGetin)
                ' The limit-on-level option is hidden when the level index yields a blank level
                ' name.
                If ThisLevel.Trim.Length <= 0 Then TempFlag = False
                chkLimitOnLevel.Visible = TempFlag
                mnuLimitOnLevel.Visible = TempFlag
                mnuDashLimitOnLevel.Visible = TempFlag
                If TempFlag Then
                    CheckBoxSetValue(chkLimitOnLevel, SqdbFindMaxLevelIndex > 0)
                    mnuLimitOnLevel.Checked = (SqdbFindMaxLevelIndex > 0)
                    Dim Str As String
                    Str = SqdbDatabaseName.ToUpper & "s at or below " & ThisLevel & " only"
                    chkLimitOnLevel.Text = Str
                    mnuLimitOnLevel.Text = Str
                End If

                UpdatePreviousCall()

                mnuFind.Visible = (FromWhere = EnumSqdbFindType.FromSqdbFindRecords) Or (FromWhere = EnumSqdbFindType.FindGetin)
                mnuChangeDb.Visible = (FromWhere = EnumSqdbFindType.FromSqdbFindRecords)
                mnuDashAftChangeDatabase.Visible = (FromWhere = EnumSqdbFindType.FromSqdbFindRecords)
                LoadData(-1)
                ' ThisFormFtt is cleared before CheckEmpty, so any later activation skips the
                ' one-time setup and the reload.
                ThisFormFtt = False

                XtraGridExpandIfAllCollapsed(GridControl1)

                CheckEmpty()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        FormSetFocus(Me)
        SetFocusTo(GridControl1)
        Done = False
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As _
         System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If UnloadFlag Then Return
        Try
            Dim TheKey As Keys
            TheKey = eventArgs.KeyCode

            Select Case TheKey
                Case Keys.F4
                    eventArgs.Handled = True
                    MeProgression()
                Case Keys.F5
                    ' Ctrl+F5 and Alt+F5 are left unhandled on purpose. Throughout this handler,
                    ' Handled is set only when an action runs, so other keys pass on.
                    If eventArgs.Control Then
                    ElseIf eventArgs.Alt Then
                    Else
                        If Toolbar1.Enabled Then
                            eventArgs.Handled = True
                            MeRefresh()
                        End If
                    End If
                Case Keys.F12
                    If eventArgs.Control Then
                    ElseIf eventArgs.Alt Then
                    Else
                        If mnuProofread.Enabled Then
                            eventArgs.Handled = True
                            MeProof()
                        End If
                    End If
                Case Keys.Delete
                    ' Delete acts only when the grid has focus, so the Delete key still edits text
                    ' in other controls.
                    If ActiveControlIsGrid() Then
                        If mnuDelete.Enabled Then
                            eventArgs.Handled = True
                            MeDeleteToggle()
                        End If
                    End If
                Case Keys.A
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        ' Ctrl+A selects the text when the rich text box has focus; otherwise it
                        ' selects all grid rows.
                        If ActiveControl Is RichTextBox1 Then
                            RtfSelectAll(RichTextBox1)
                        Else
                            XtraGridSelectAll(GridControl1)
                        End If
                    End If
                Case Keys.T
                    If eventArgs.Control Then
                        If panelTryCall.Visible Then
                            eventArgs.Handled = True
                            MeExecuteCall()
                        End If
                    End If
                Case Keys.U
                    If eventArgs.Control Then
                        ' Ctrl+U runs a normal use from the find-records screen, and a
                        ' use-and-insert (bit 2) from the sequence editor or getin.
                        Select Case FromWhere
                            Case EnumSqdbFindType.FromSqdbFindRecords
                                If mnuUseNormal.Visible Then
                                    eventArgs.Handled = True
                                    MeUseRecord(0)
                                End If
                            Case EnumSqdbFindType.FromSeqEditGraphics, EnumSqdbFindType.FindGetin
                                If cmdUseAndInsert.Enabled Then
                                    eventArgs.Handled = True
                                    MeUseRecord(2)
                                End If
                        End Select
                    End If
                Case Keys.Return
                    ' In the grid, Return runs use-and-insert for the editor and getin callers,
                    ' and opens the record for editing for the find-records caller.
                    If ActiveControlIsGrid() Then
                        Select Case FromWhere
                            Case EnumSqdbFindType.FromSeqEditGraphics, EnumSqdbFindType.FindGetin
                                If cmdUseAndInsert.Enabled Then
                                    eventArgs.Handled = True
                                    MeUseRecord(2)
                                End If
                            Case EnumSqdbFindType.FromSqdbFindRecords
                                If mnuEditRecord.Enabled Then
                                    eventArgs.Handled = True
                                    MeEdit()
                                End If
                        End Select
                    End If
                Case Keys.Escape
                    eventArgs.Handled = True
                    PleaseUnload()
                Case Keys.F1
                    If cmdHome.Visible And cmdHome.Enabled Then
                        eventArgs.Handled = True
                        LimitResolve("Home")
                    End If
                Case Keys.F2
                    If cmdLA.Visible And cmdLA.Enabled Then
                        eventArgs.Handled = True
                        LimitResolve("LA")
                    End If
                Case Keys.F3
                    If cmdProm.Visible And cmdProm.Enabled Then
                        eventArgs.Handled = True
                        LimitResolve("Prom")
                    End If
                Case Keys.F4
                    If cmdRLG.Visible And cmdRLG.Enabled Then
                        eventArgs.Handled = True
                        LimitResolve("RLG")
                    End If
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


#End Region
End Class
