Partial Friend Class frmSeqEditText

    ' Toolbar1 buttons by TB() slot (TB(4), TB(5), TB(6), TB(7), TB(14) are also set in Me_Activated;
    ' the separator after TB(5) goes with the navigation buttons).
    Private Const TB_SAVE As Integer = 0, TB_RESTORE As Integer = 1, TB_PRINT As Integer = 2, TB_PROPERTIES As Integer = 3
    ''' <summary>
    ''' Click handlers compare the number read from the clicked button's Tag with TB(slot). Each
    ''' slot constant here must therefore be the same one passed for that button in
    ''' ToolbarInitialize.
    ''' </summary>
    Private Const TB_NEW_SEQ As Integer = 4, TB_EDIT_SEQ As Integer = 5, TB_HISTORY As Integer = 6, TB_SAME_DB_NEW As Integer = 7
    Private Const TB_PREVIOUS As Integer = 8, TB_NEXT As Integer = 9, TB_PROBLEMS As Integer = 10, TB_SWAP As Integer = 11
    Private Const TB_PARSE As Integer = 12, TB_PROGRESSION As Integer = 13, TB_ADD_TO_DANCE As Integer = 14, TB_MOVE As Integer = 15
    Private Const TB_UPLOAD As Integer = 16, TB_FONT As Integer = 17, TB_HELP As Integer = 18
    ' ToolbarList2 buttons by TS2() slot.
    Private Const TS2_VIEW_LIST As Integer = 0, TS2_NEW_LIST As Integer = 1

#Region "Sequence in and out"

    ''' <summary>
    ''' Shows sequence SeqDbName-SeqIndex for editing: reads it (GetOrig), sets the level, the list
    ''' and the print-list box, and puts its text and attributes on the form (TextRestore).
    ''' </summary>
    Private Sub EditStart()
        Try
            Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
            ' SeqFirstRec holds the database's StartSeqIndex, EndSeqIndex, Description and
            ' ListName. GetOrig, UpdateToolbar and the caption all read it. If this read fails,
            ' the message is shown and the form keeps what it showed before.
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)
            If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(SeqIoError, SeqDbName & "-" & CStr(SeqIndex)))
                Exit Sub
            End If

            ' The old flag is kept so that font and word wrap are reloaded only when the new
            ' sequence switches between plain and SD text. GetOrig must run first, because the new
            ' flag comes from OrigSeqEditRec.FlagMask.
            Dim OldSdFormatFlag As Boolean = SdFormatFlag
            GetOrig()
            SdFormatFlag = (OrigSeqEditRec.FlagMask And SEQ_SD_STYLE_BIT) <> 0
            lblSdFormat.Visible = SdFormatFlag
            ' SD text has its own font and word wrap.
            If SdFormatFlag <> OldSdFormatFlag Then
                MeFontChannge()
                UpdateWordWrap()
            End If

            Dim MaxLevelStr As String = String.Empty
            ' This call fills MaxLevelIndex. MaxLevelStr is not used any further in this method.
            SeqIoRoutX.SeqDbMaxLevelGet(SeqDbName, MaxLevelStr, MaxLevelIndex, 0)

            Csds2X.ListDatabase.ListPopulateComboBox(comboListName, 16)
            ' InPrintListFlag keeps the stored state. UpdatePrintStatus writes to the print list
            ' only when chkPrintList differs from it.
            InPrintListFlag = Csds2X.SeqPrintList.ItemIsInList(SeqDbName, SeqIndex)
            CheckBoxSetValue(chkPrintList, InPrintListFlag)

            ' TextRestore sets the text while TextIsRestoredFlag is on, so loading a sequence does
            ' not mark it dirty.
            TextRestore()

            ' The history key joins name and index with "@", while the caption uses "-". For
            ' database "Basic", sequence 12, the key is "Basic@12" and the caption starts
            ' "Basic-12". UpdateDep runs after this Add, so it sees the new history count.
            Csds2X.SeqHistory.Add(SeqDbName & "@" & CStr(SeqIndex), "", "")
            FormCaption = SeqDbName & "-" & CStr(SeqIndex)
            ' If(…, "") guards a Nothing description, and a description of only spaces adds
            ' nothing. A description "Warmups" gives "Basic-12  (Warmups) -- Edit sequence
            ' [Text]".
            If If(SeqFirstRec.Description, "").Trim.Length > 0 Then FormCaption = FormCaption & "  (" & SeqFirstRec.Description.Trim & ")"
            FormCaption = FormCaption & " -- Edit sequence [Text]"
            Me.Text = FormCaption

            ' TextRestore already updated the list status and toolbar. They are refreshed again
            ' here, after the caption and history have changed.
            UpdateDep()
            UpdateListStatus()
            UpdateToolbar()
            RichTextBox1.SelectionStart = 0
            Misc.SetFocusTo(RichTextBox1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored sequence as the original (OrigSeqEditRec, OrigText) and as the record being
    ''' edited (SeqEditSeqRec, a separate copy). A sequence past the end of the database starts
    ''' empty with the database defaults. The list is the database's list.
    ''' </summary>
    Private Sub GetOrig()
        Try
            Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
            ' A cached SeqFirstRec may end before SeqIndex, for example after a sequence was
            ' appended elsewhere. The first record is read again once before the index is treated
            ' as past the end.
            If SeqIndex > SeqFirstRec.EndSeqIndex Then SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)
            ' Still past the end: both records are built empty from SeqFirstRec's defaults, as two
            ' separate objects. Changes to SeqEditSeqRec therefore never reach OrigSeqEditRec.
            If SeqIndex > SeqFirstRec.EndSeqIndex Then
                OrigSeqEditRec = New DatabaseCsdsX.SeqRecord
                OrigSeqEditRec.Initialize()
                SeqRecordRoutX.SeqRecordClear(OrigSeqEditRec, SeqFirstRec)
                SeqEditSeqRec = New DatabaseCsdsX.SeqRecord
                SeqEditSeqRec.Initialize()
                SeqRecordRoutX.SeqRecordClear(SeqEditSeqRec, SeqFirstRec)
            Else
                ' The record is read twice rather than assigned twice, so the original and the
                ' edited record are distinct objects.
                OrigSeqEditRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, SeqIoError)
                SeqEditSeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, SeqIoError)
            End If
            ' Nothing, an empty string, or a LenText of 0 or less all give an empty OrigText.
            ' UpdateToolbar and mnuEdit_DropDownOpened compare the box text with OrigText, so this
            ' becomes the "unchanged" baseline.
            If String.IsNullOrEmpty(OrigSeqEditRec.Text) OrElse OrigSeqEditRec.LenText <= 0 Then
                OrigText = String.Empty
            Else
                OrigText = SeqRecordRoutX.SeqRecordToSeqText(OrigSeqEditRec)
            End If
            ' The list comes from the database's first record, not from the sequence record. A
            ' Nothing name becomes "".
            OrigListName = If(SeqFirstRec.ListName, "").Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the original text, star, difficulty, rating and list back on the form (the state of the
    ''' last save).
    ''' </summary>
    Private Sub TextRestore()
        Try
            Dim NotFoundFlag As Boolean
            ' While this flag is True, RichTextBox1_TextChanged does not set TextDirtyFlag. It is
            ' cleared only after TextDirtyFlag has been forced False, so the restore itself never
            ' counts as an edit.
            TextIsRestoredFlag = True
            RichTextBox1.Text = OrigText
            ' The star check box shows the SEQ_STAR_BIT bit of the stored FlagMask.
            CheckBoxSetValue(chkStar, (OrigSeqEditRec.FlagMask And SEQ_STAR_BIT) <> 0)
            SeqRout2X.SeqFillComboDifficulty(comboDifficulty, OrigSeqEditRec.Difficulty)
            SeqRout2X.SeqFillComboRating(comboRating, OrigSeqEditRec.Rating)
            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboListName, If(OrigListName.Length > 0, OrigListName, "<none>"), NotFoundFlag, 4)
            TextDirtyFlag = False
            TextIsRestoredFlag = False
            ' The box now equals OrigText, so UpdateToolbar disables Restore.
            UpdateLineCount()
            UpdateListStatus()
            UpdateToolbar()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the sequence into, or takes it out of, the print list as chkPrintList says.
    ''' </summary>
    Private Sub UpdatePrintStatus()
        Try
            Dim NewFlag As Boolean = CheckBoxIsChecked(chkPrintList)
            ' When the check box already matches the stored state, nothing is written.
            If NewFlag = InPrintListFlag Then Exit Sub
            SeqRout2X.SeqsInPrintListUpdate(SeqDbName, SeqIndex, NewFlag)
            ' The flag changes only after SeqsInPrintListUpdate returns. If that call throws, the
            ' old state is kept and a later call tries again.
            InPrintListFlag = NewFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save the changes (EditTerm) before a job that works on the stored sequence;
    ''' CancelFlag is True when the user cancels.
    ''' </summary>
    Private Sub MeSaveFirst(ByRef CancelFlag As Boolean)
        ' Every job below that uses the stored sequence calls this first and stops when CancelFlag
        ' comes back True.
        EditTerm(CancelFlag)
    End Sub

#End Region

    ''' <summary>
    ''' Load, Activated, Shown is the usual order; on a display with no window manager no window is
    ''' activated, so the first activation's setup runs here instead.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Me_Activated is called here, with an empty EventArgs, only while ThisFormFtt is set.
        If ThisFormFtt Then Me_Activated(Me, EventArgs.Empty)
    End Sub

#Region "Menus, toolbars and dependents"

    ''' <summary>
    ''' Buttons appear in the order they are added, with separators between groups. Help and New
    ''' list are added by TbAdd without a menu item; every other button is given the menu item that
    ''' does the same job.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            Dim IL As ImageList = MainX.MasterImageList
            ToolbarRoutX.TbInit(Toolbar1, IL, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SAVE), 18, "Save changes  (Ctrl+S)", mnuEditSaveChanges)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_RESTORE), 34, "Restore (since last save)", mnuEditRestore)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PRINT), 20, "Print...", mnuPrint)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROPERTIES), 46, "Properties", mnuProperties)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_NEW_SEQ), 70, "New sequence  [Text]", mnuChangeSeqNew)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_EDIT_SEQ), 9, "Edit sequence  [Text]", mnuChangeSeqEdit)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_HISTORY), 44, "Recent sequence  (Ctrl+P)", mnuSeqHistoryList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SAME_DB_NEW), 70, "New sequence - same database  (Ctrl+N)", mnuSameDbNew)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PREVIOUS), 26, "Previous sequence - same database", mnuSameDbPrevious)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_NEXT), 27, "Next sequence - same database", mnuSameDbNext)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROBLEMS), 125, "Problems", mnuProblemSeq)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_SWAP), 210, "Swap heads and sides", mnuSwapHeadsSides)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PARSE), 237, "Parse sequence", mnuParseSequence)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROGRESSION), 205, "Show progression", mnuShowProgression)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_ADD_TO_DANCE), 1, "Add sequence to a dance", mnuAddToDance)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_MOVE), 240, "Move sequence to another database", mnuMoveToAnotherDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_UPLOAD), 171, "Upload to Choreography Database", mnuUpload)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FONT), 33, "Font...", mnuFont)
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_HELP), 232, "Help")
            ' The width is minimized only after all buttons exist.
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            ' ToolbarList2 has its own slot array TS2, so its slot numbers do not collide with
            ' those of Toolbar1.
            ToolbarRoutX.TbInit(ToolbarList2, IL, TS2)
            ToolbarRoutX.TbAddWithMenu(ToolbarList2, TS2(TS2_VIEW_LIST), 124, "View list  (Ctrl+L)", mnuViewList)
            ToolbarRoutX.TbAdd(ToolbarList2, TS2(TS2_NEW_LIST), 70, "New list")
            ToolbarRoutX.TbMinimizeWidth(ToolbarList2, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Busy is Static, so it keeps its value between calls. A click that arrives while a job is
        ' still running, for example during its dialogs, is ignored rather than starting a second
        ' job.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        ' Val turns the Tag into a Double, and Select Case takes the first TB(slot) value equal to
        ' it.
        Dim ButtonNum As Double = Val(e.ClickedItem.Tag)
        Dim SuccessFlag As Boolean
        Select Case ButtonNum
            ' SuccessFlag is not read afterwards.
            Case TB(TB_SAVE) : SaveThisSequence(SuccessFlag, 0)
            Case TB(TB_RESTORE) : TextRestore()
            Case TB(TB_PRINT) : MePrint()
            Case TB(TB_PROPERTIES) : MeProperties()
            Case TB(TB_NEW_SEQ) : MeNewSeq()
            Case TB(TB_EDIT_SEQ) : MeEditSeq()
            Case TB(TB_HISTORY) : MeSeqHistoryList()
            Case TB(TB_SAME_DB_NEW) : MeSameDbNew()
            Case TB(TB_PREVIOUS) : MeSameDbPrevious()
            Case TB(TB_NEXT) : MeSameDbNext()
            Case TB(TB_PROBLEMS) : MeProblem()
            Case TB(TB_SWAP) : MeSwapHeadsSides()
            Case TB(TB_PARSE) : MeParse()
            Case TB(TB_PROGRESSION) : MeProgression()
            Case TB(TB_ADD_TO_DANCE) : MeAddToDance()
            Case TB(TB_MOVE) : MeMoveToAnotherDatabase()
            Case TB(TB_UPLOAD) : MeUpload()
            Case TB(TB_FONT) : ChangeFont()
            ' The popup opens at PopupLocation as last stored by Toolbar1_MouseClick.
            Case TB(TB_HELP) : ContextMenuHelp.Show(Me, PopupLocation)
        End Select
        Busy = False
    End Sub

    ''' <summary>
    ''' Keeps the click point (form coordinates) for the help popup of the Help button.
    ''' </summary>
    Private Sub Toolbar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
        ' e.Location is relative to the toolbar, and adding Left and Top makes it form-relative. A
        ' click at (15, 8) on a toolbar placed at (0, 24) stores (15, 32).
        PopupLocation.X = e.Location.X + Toolbar1.Left
        PopupLocation.Y = e.Location.Y + Toolbar1.Top
    End Sub

    Private Sub ToolbarList2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarList2.ItemClicked
        ' The Tag is matched against the TS2 slots the same way Toolbar1 does, but this handler
        ' has no Busy guard.
        Dim ButtonNum As Double = Val(e.ClickedItem.Tag)
        If ButtonNum = TS2(TS2_VIEW_LIST) Then
            MeViewList()
        ElseIf ButtonNum = TS2(TS2_NEW_LIST) Then
            MeListNew()
        End If
    End Sub

    ''' <summary>
    ''' Save and Restore only while the text differs from the last save; previous and next only
    ''' inside the database.
    ''' </summary>
    Private Sub UpdateToolbar()
        Try
            ' "Modified" means different from OrigText, not TextDirtyFlag. Typing a character and
            ' deleting it again disables Restore once more, although the text stays dirty.
            Dim ModifiedFlag As Boolean = (RtfRoutX.RtfTextWithCrlfFix(RichTextBox1) <> OrigText)
            mnuEditRestore.Enabled = ModifiedFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_RESTORE), ModifiedFlag)
            ' The bounds are inclusive. With StartSeqIndex 1 and EndSeqIndex 10, index 1 disables
            ' Previous and index 10 disables Next. A new sequence at 11 enables only Previous.
            Dim PrevFlag As Boolean = SeqIndex > SeqFirstRec.StartSeqIndex
            Dim NextFlag As Boolean = SeqIndex < SeqFirstRec.EndSeqIndex
            mnuSameDbPrevious.Enabled = PrevFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_PREVIOUS), PrevFlag)
            mnuSameDbNext.Enabled = NextFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_NEXT), NextFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The recent-sequence choice needs OptionMask bit 2 and more than one sequence in the history.
    ''' </summary>
    Private Sub UpdateDep()
        ' Bit 2 of OptionMask is tested with And 2. EditStart adds the current sequence to the
        ' history before this runs, so a count of 1 may be only the current sequence.
        Dim LocalEnabled As Boolean = (Csds2X.SeqHistory.NHistory > 1) AndAlso (OptionMask And 2) <> 0
        mnuSeqHistoryList.Enabled = LocalEnabled
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_HISTORY), LocalEnabled)
    End Sub

    ''' <summary>
    ''' The list can be viewed only when one is chosen.
    ''' </summary>
    Private Sub UpdateListStatus()
        Dim ListName As String = comboListName.Text
        Dim HasListFlag As Boolean = ListName.Length > 0 AndAlso ListName <> "<none>"
        mnuViewList.Enabled = HasListFlag
        ToolbarRoutX.TbButtonEnable(ToolbarList2, TS2(TS2_VIEW_LIST), HasListFlag)
    End Sub

    Private Sub mnuEdit_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        ' Undo, redo, cut, copy and restore states are worked out each time the menu opens, not
        ' tracked on every change.
        mnuUndo.Enabled = RichTextBox1.CanUndo
        mnuRedo.Enabled = RichTextBox1.CanRedo
        Dim SelFlag As Boolean = RichTextBox1.SelectionLength > 0
        mnuEditCut.Enabled = SelFlag
        mnuEditCopy.Enabled = SelFlag
        mnuEditRestore.Enabled = (RtfRoutX.RtfTextWithCrlfFix(RichTextBox1) <> OrigText)
    End Sub

#End Region

#Region "Text"

    Private Sub TextClear()
        Try
            Dim Msg As String = "Clear the text of sequence " & SeqDbName & "-" & CStr(SeqIndex) & "?" & vbCrLf & vbCrLf & "(Restore brings back the text of the last save.)"
            ' DefaultButton2 makes Cancel the default, so pressing Enter does not clear. Any
            ' answer other than Ok leaves the text as it is.
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            ' Clearing raises TextChanged, which marks the text dirty. OrigText is unchanged, so
            ' Restore becomes enabled.
            RichTextBox1.Text = String.Empty
            Misc.SetFocusTo(RichTextBox1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub TextSelectAll()
        RtfRout3.RtfSelectAll(RichTextBox1)
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        ' Text set during TextRestore is not an edit. Every change, including a restore, still
        ' refreshes the line count and the toolbar.
        If Not TextIsRestoredFlag Then TextDirtyFlag = True
        UpdateLineCount()
        UpdateToolbar()
    End Sub

    Private Sub RichTextBox1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.SelectionChanged
        Dim Row, Column As Integer
        ' The row and column come from RtfGetRowAndColumn and are shown in the STATUSBAR_ROWCOL
        ' item of the status bar.
        RtfRoutX.RtfGetRowAndColumn(RichTextBox1, Row, Column)
        StatusStripRout.StatusStripItemText(StatusStrip1, STATUSBAR_ROWCOL, "row " & CStr(Row) & "  column " & CStr(Column))
    End Sub

    ''' <summary>
    ''' The line being left is tidied (ChangeTextLine) on Up, Down, Page Up and Page Down. Home or
    ''' End pressed twice in a row goes to the start or the end of the whole text.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' HomeCount and EndCount are form fields that persist between key presses. Each branch
        ' zeroes the other key's count, and any other key zeroes both at the end. So Home, End,
        ' Home does not jump.
        Select Case e.KeyCode
            Case Keys.Home
                EndCount = 0
                ' Ctrl+Home is left to the box and does not count. EndCount has already been
                ' zeroed.
                If e.Control Then Exit Sub
                HomeCount += 1
                ' On the first Home the box does its normal move to the line start. On the second,
                ' e.Handled stops that move, and the caret goes to position 0 instead.
                If HomeCount >= 2 Then
                    e.Handled = True
                    HomeCount = 0
                    RichTextBox1.SelectionStart = 0
                    RichTextBox1.ScrollToCaret()
                End If
                Exit Sub
            Case Keys.End
                HomeCount = 0
                If e.Control Then Exit Sub
                EndCount += 1
                If EndCount >= 2 Then
                    e.Handled = True
                    EndCount = 0
                    ' TextLength puts the caret after the last character of the whole text.
                    RichTextBox1.SelectionStart = RichTextBox1.TextLength
                    RichTextBox1.ScrollToCaret()
                End If
                Exit Sub
            Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown
                ' This runs on KeyDown, before the box moves the caret, so ChangeTextLine still
                ' sees the line being left. Execution then falls through to reset both counters.
                ChangeTextLine(e.KeyCode)
        End Select
        HomeCount = 0
        EndCount = 0
    End Sub

    ''' <summary>
    ''' After Enter the line just ended is tidied (CsdsRtfChangeTextLine takes it as LineFeed, with
    ''' the caret at the start of the new line); after Left or Right the line the caret came from.
    ''' </summary>
    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp
        Select Case e.KeyCode
            Case Keys.Return
                ChangeTextLine(Keys.LineFeed)
            ' Left and Right are handled on KeyUp, after the caret has moved, possibly onto
            ' another line.
            Case Keys.Left, Keys.Right
                ChangeTextLine(e.KeyCode)
        End Select
    End Sub

    Private Sub RichTextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.Leave
        ' Keys value 0 is Keys.None. When focus leaves the box, the line holding the caret is
        ' tidied without any key.
        ChangeTextLine(0)
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        RtfRoutX.RtfUndo(RichTextBox1)
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRedo.Click
        RtfRoutX.RtfRedo(RichTextBox1)
    End Sub

    Private Sub mnuEditCut2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditCut2.Click
        RtfRout3.RtfCut(RichTextBox1)
    End Sub

    Private Sub mnuEditCopy2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditCopy2.Click
        RtfRout3.RtfCopy(RichTextBox1)
    End Sub

    Private Sub mnuEditPaste2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditPaste2.Click
        RtfRout3.RtfPasteText(RichTextBox1)
    End Sub

    Private Sub mnuEditClear2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditClear2.Click
        ' TextClear asks for confirmation first.
        TextClear()
    End Sub

    Private Sub mnuEditInsertFormation2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditInsertFormation2.Click
        SeqRout2X.RtfInsertFormationStr(RichTextBox1)
    End Sub

#End Region

#Region "Font and word wrap"

    ''' <summary>
    ''' Reads the font and word wrap of plain or SD-formatted text (SdFormatFlag) and applies them.
    ''' </summary>
    Private Sub MeFontChannge()
        Try
            ' SD and plain text have separate registry keys and defaults: Courier New with no wrap
            ' for SD, Microsoft Sans Serif with wrap for plain. Sizes are read with the range 6 to
            ' 48 and 10 as the default.
            If SdFormatFlag Then
                SeqEditFontName = RegistryReadString(REG_SD_FONT_NAME, "Courier New")
                SeqEditFontSize = RegistryReadSingleWithRange(REG_SD_FONT_SIZE, 6, 48, 10)
                ' The wrap flag is read here but not applied. Callers that switch format call
                ' UpdateWordWrap next, as EditStart does.
                SeqEditTextWordWrapFlag = RegistryReadBoolean(REG_SD_WORD_WRAP, False)
            Else
                SeqEditFontName = RegistryReadString(REG_FONT_NAME, "Microsoft Sans Serif")
                SeqEditFontSize = RegistryReadSingleWithRange(REG_FONT_SIZE, 6, 48, 10)
                SeqEditTextWordWrapFlag = RegistryReadBoolean(REG_WORD_WRAP, True)
            End If
            ' TextDirtyFlag is saved and put back around RtfSetFont. A font change therefore does
            ' not count as an edit, even if it raises TextChanged.
            Dim KeepDirtyFlag As Boolean = TextDirtyFlag
            RtfRoutX.RtfSetFont(RichTextBox1, SeqEditFontName, SeqEditFontSize, False, False)
            TextDirtyFlag = KeepDirtyFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' SD-formatted text keeps its columns, so only fixed-pitch fonts are offered for it.
    ''' </summary>
    Private Sub ChangeFont()
        Try
            ' The dialog works on local copies, so closing it without a change leaves the form
            ' fields and registry as they were.
            Dim FontName As String = SeqEditFontName
            Dim FontSize As Single = SeqEditFontSize
            Dim ModifiedFlag As Boolean
            ' The last argument is 4S for SD text and 0S otherwise.
            FontDialogBasic(FontName, FontSize, ModifiedFlag, If(SdFormatFlag, 4S, 0S))
            If Not ModifiedFlag Then Exit Sub
            ' The choice is stored under the key of the current format, and MeFontChannge then
            ' reads it back and applies it. SD and plain fonts stay separate.
            RegistryWriteString(If(SdFormatFlag, REG_SD_FONT_NAME, REG_FONT_NAME), FontName)
            RegistryWriteSingle(If(SdFormatFlag, REG_SD_FONT_SIZE, REG_FONT_SIZE), FontSize)
            MeFontChannge()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateWordWrap()
        RtfRoutX.RtfWordwrapSet(RichTextBox1, SeqEditTextWordWrapFlag)
        mnuWordWrap.Checked = SeqEditTextWordWrapFlag
        ' The line count is refreshed after the wrap mode is applied.
        UpdateLineCount()
    End Sub

    Private Sub mnuWordWrap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWordWrap.Click
        SeqEditTextWordWrapFlag = Not SeqEditTextWordWrapFlag
        ' As with fonts, SD and plain text keep separate wrap settings, each under its own
        ' registry key.
        RegistryWriteBoolean(If(SdFormatFlag, REG_SD_WORD_WRAP, REG_WORD_WRAP), SeqEditTextWordWrapFlag)
        UpdateWordWrap()
    End Sub

#End Region

#Region "Jobs on the sequence"

    Private Sub MeAddToDance()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        ' The job works on the stored sequence, so it runs only after the save offer has not been
        ' cancelled.
        SeqRout2X.SeqAddToDance(SeqDbName, SeqIndex)
    End Sub

    Private Sub MePrint()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        SeqRout2X.SeqPrintAnySequence(SeqDbName, SeqIndex)
    End Sub

    ''' <summary>
    ''' Edits the properties of the saved sequence and shows it again when they changed.
    ''' </summary>
    Private Sub MeProperties()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim EditedFlag As Boolean
        SeqRout2X.SeqPropertiesEdit(Me, SeqDbName, SeqIndex, EditedFlag)
        ' EditStart reads the sequence again from the database, so the form shows the new star,
        ' difficulty, rating and caption.
        If EditedFlag Then EditStart()
    End Sub

    Private Sub MeSwapHeadsSides()
        Try
            Dim CancelFlag As Boolean
            MeSaveFirst(CancelFlag)
            If CancelFlag Then Exit Sub
            ' OkayToSwapHeadsSidesViaSeqId can stop the swap. The swap is made in the database,
            ' then EditStart reloads the swapped text.
            If Not SeqSwapHeadsSidesX.OkayToSwapHeadsSidesViaSeqId(SeqDbName, SeqIndex) Then Exit Sub
            SeqRout2X.SeqSwapHeadsSides(SeqDbName, SeqIndex)
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeViewList()
        Dim ListName As String = comboListName.Text
        ' This repeats the rule of UpdateListStatus, because this method is reached from the menu
        ' as well as the toolbar.
        If ListName.Length = 0 OrElse ListName = "<none>" Then
            MyMsgBox2X.MyMsgBoxOk("No list is associated with this sequence database.")
            Exit Sub
        End If
        LISTVIEWX.ListViewList(ListName)
    End Sub

    Private Sub MeProgression()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        ShowProgressionX.SeqShowProgression(Me, SeqDbName, SeqIndex, 0)
    End Sub

    Private Sub MeDatesForThisSequence()
        Try
            Dim UpdateReturn As Boolean
            ' Unlike the other jobs, this one does not offer to save first. UpdateReturn is not
            ' read.
            Csds2X.DatesDatabase.EditBySeq(SeqDbName, SeqIndex, UpdateReturn)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeUpload()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim SuccessFlag As Boolean
        ' SuccessFlag is not read afterwards.
        WebChoreoDatabaseRout.SeqUpload(SeqDbName, SeqIndex, SuccessFlag, 0)
    End Sub

    ''' <summary>
    ''' Moves the saved sequence to the end of another database and goes on editing it there.
    ''' </summary>
    Private Sub MeMoveToAnotherDatabase()
        Try
            Dim CancelFlag As Boolean
            MeSaveFirst(CancelFlag)
            If CancelFlag Then Exit Sub
            Dim NewDbName As String = String.Empty
            Dim FirstIndex, EndIndex As Integer
            Dim OkFlag As Boolean
            SeqRout2X.SeqDatabaseSelect("Move " & SeqDbName & "-" & CStr(SeqIndex) & " to", NewDbName, FirstIndex, EndIndex, OkFlag, 512)
            ' The comparison ignores case, so "basic" and "Basic" count as the same database and
            ' nothing is moved. A cancelled selection also stops here.
            If Not OkFlag OrElse String.Compare(NewDbName, SeqDbName, True) = 0 Then Exit Sub
            Dim CopiedFlag, PrintListUpdatedFlag As Boolean
            Dim DanceCount, DateCount As Integer
            ' The sequence goes one past the target's EndIndex. A target ending at 40 receives it
            ' as sequence 41.
            Dim NewIndex As Integer = EndIndex + 1
            SeqRout2X.SeqMoveOneSequenceBetween(SeqDbName, SeqIndex, NewDbName, NewIndex, CopiedFlag, DanceCount, DateCount, PrintListUpdatedFlag)
            ' Only after a successful copy does the form switch to the new place. SeqDbName and
            ' SeqIndex are set before EditStart, which rereads SeqFirstRec, so the caption,
            ' history and Previous/Next follow the new database.
            If Not CopiedFlag Then Exit Sub
            SeqDbName = NewDbName
            SeqIndex = NewIndex
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The menu handlers below call the same job methods as the toolbar, so the save offer and
    ''' checks apply from either place.
    ''' </summary>
    Private Sub mnuAddToDance2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddToDance2.Click
        MeAddToDance()
    End Sub

    Private Sub mnuPrint2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint2.Click
        MePrint()
    End Sub

    Private Sub mnuProperties2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProperties2.Click
        MeProperties()
    End Sub

    Private Sub mnuSwapHeadsSides2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSwapHeadsSides2.Click
        MeSwapHeadsSides()
    End Sub

    Private Sub mnuProblemSeq2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProblemSeq2.Click
        MeProblem()
    End Sub

    Private Sub mnuParseSequence2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParseSequence2.Click
        MeParse()
    End Sub

    ''' <summary>
    ''' One handler serves both menu items that show the progression, as do the date and upload
    ''' handlers below.
    ''' </summary>
    Private Sub mnuShowProgression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click, mnuShowProgression2.Click
        MeProgression()
    End Sub

    Private Sub mnuDatesForThisSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatesForThisSequence.Click, mnuDatesForThisSequence2.Click
        MeDatesForThisSequence()
    End Sub

    Private Sub mnuUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUpload.Click, mnuUpload2.Click
        MeUpload()
    End Sub

    Private Sub mnuMoveToAnotherDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveToAnotherDatabase.Click
        MeMoveToAnotherDatabase()
    End Sub

#End Region

#Region "Help"

    Private Sub mnuHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mnuHelp.MouseDown
        ' e.Location is relative to the Help item. Adding the item's left edge and the menu
        ' strip's position turns it into form coordinates for the popup.
        PopupLocation.X = e.Location.X + MainMenu1.Left + mnuHelp.Bounds.Left
        PopupLocation.Y = e.Location.Y + MainMenu1.Top
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The popup appears where the mouse was pressed on the Help menu.
        ContextMenuHelp.Show(Me, PopupLocation)
    End Sub

    Private Sub mnuPopupHelpEditSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupHelpEditSeq.Click
        Dim Msg As String = "Type the sequence one call per line; each line is tidied when you leave it." & vbCrLf & _
            "Ctrl+S saves and checks the sequence, Restore brings back the last save, Escape closes." & vbCrLf & _
            "Home or End twice goes to the start or the end of the text."
        MyMsgBox2X.MyMsgBoxOk(Msg)
    End Sub

    Private Sub mnuPopupHelpSpecialCharacters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupHelpSpecialCharacters.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(64, 0)
    End Sub

    ''' <summary>
    ''' Lists what each run of stars at the start of a line stands for, as the parser reads it.
    ''' </summary>
    Private Sub mnuPopupHelpSpecialStars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupHelpSpecialStars.Click
        Try
            Dim Sb As New System.Text.StringBuilder
            ' Handl(20) has 21 elements, filled by the parser; NHandl returns how many were used.
            Dim Handl(20) As Short
            Dim UnknownStr As String = String.Empty
            For Each Stars As String In {"*", "**", "***", "****"}
                ' NHandl starts at 0 for each run of stars, so a run the parser does not read as a
                ' call shows "(not a call)".
                Dim NHandl As Integer = 0
                Dim S As String = Stars
                PARSROUTX.ParseTextString(S, UnknownStr, NHandl, Handl, 5)
                ' PadRight(6) lines up the second column. "**" becomes "**" followed by four
                ' spaces.
                Sb.AppendLine(Stars.PadRight(6) & If(NHandl > 0, PARSROUTX.HandleListToCallName(Handl, NHandl), "(not a call)"))
            Next Stars
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.DOCUMENT, "Special Stars", "Stars in sequence text", Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuViewCallerlabList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCallerlabList.Click
        Dim FileName As String = CallerlabListRout.CallerlabListSelect(0)
        ' An empty file name means nothing was chosen, and nothing is opened.
        If FileName.Length > 0 Then ShellRoutX.ShellDocument(FileRoutX.FolderAndFilename(CSDS1.CallerlabFolder, FileName), 2)
    End Sub

#End Region

End Class
