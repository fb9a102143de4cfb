Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Friend Class frmSeqEditGraphics

    ''' <summary>
    ''' Registry value names under which the four category colors and the category show mask persist
    ''' between sessions. They are read in ListPanelInit and written whenever the user changes a
    ''' color or a check box.
    ''' </summary>
    Private Const REG_COLOR_PRIMARY_IN As String = "SeqEditGraphicsColorPrimaryInRange"
    Private Const REG_COLOR_PRIMARY_OUT As String = "SeqEditGraphicsColorPrimaryOutOfRange"
    Private Const REG_COLOR_SECONDARY_IN As String = "SeqEditGraphicsColorSecondaryInRange"
    Private Const REG_COLOR_SECONDARY_OUT As String = "SeqEditGraphicsColorSecondaryOutOfRange"
    Private Const REG_LIST_SHOW_MASK As String = "SeqEditGraphicsListShowMask"
    ' Categories of a list call: bit 1 primary level (else secondary), bit 2 out of the database's range.
    Private ReadOnly ListColorDefault() As Color = {Color.Black, Color.Red, Color.Blue, Color.DarkOrange}
    Private ReadOnly ListColorReg() As String = {REG_COLOR_PRIMARY_IN, REG_COLOR_PRIMARY_OUT, REG_COLOR_SECONDARY_IN, REG_COLOR_SECONDARY_OUT}
    ''' <summary>
    ''' Working color per category, loaded at init. GridView1_CustomDrawCell indexes it by each
    ''' row's stored category, so it must keep indexes 0 to 3.
    ''' </summary>
    Private ListColor(3) As Color
    ''' <summary>
    ''' Bit set of the categories shown in the grid, with bit value 1 &lt;&lt; category. 15 turns on
    ''' all four bits, showing every category, and is also the default when the registry has no
    ''' value.
    ''' </summary>
    Private ListShowMask As Integer = 15
    ''' <summary>
    ''' Reentrancy guard for ListPanelPopulate, True only while a fill is running.
    ''' </summary>
    Private ListPopulateIpFlag As Boolean

#Region "List panel"

    ''' <summary>
    ''' Loads the category colors and the show mask from the registry and mirrors the mask into the
    ''' four check boxes. It then defines the grid columns and builds GridDataTable. It must run
    ''' before ListPanelPopulate, which does nothing while GridDataTable is Nothing.
    ''' </summary>
    Private Sub ListPanelInit()
        Try
            For I As Integer = 0 To 3
                ListColor(I) = RegistryReadColor(ListColorReg(I), ListColorDefault(I))
            Next I
            ' Bits match the categories: 1 primary in range, 2 primary out of range, 4 secondary
            ' in range, 8 secondary out of range. For example, 5 shows only the two in-range
            ' categories.
            ListShowMask = RegistryReadInt32(REG_LIST_SHOW_MASK, 15)
            ' Before FormLoadedFlag is set, the CheckedChanged events these calls may raise are
            ' ignored by ListShowMaskUpdate, so setting the boxes neither rewrites the registry
            ' nor refills the grid.
            CheckBoxSetValue(chkPrimaryInRange, (ListShowMask And 1) <> 0)
            CheckBoxSetValue(chkPrimaryOutOfRange, (ListShowMask And 2) <> 0)
            CheckBoxSetValue(chkSecondaryInRange, (ListShowMask And 4) <> 0)
            CheckBoxSetValue(chkSecondaryOutOfRange, (ListShowMask And 8) <> 0)
            ' Six columns in the order ListPanelPopulate fills each row: the call handle, call
            ' text, level index, use count, category and bold flag. FIELDNAME_ID is also passed as
            ' the key column when the table is created.
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_ID, 0, -1, "", 1, "")
                .ColumnAdd(FIELDNAME_TEXT, 180, -1, "", 2, "Call")
                .ColumnAdd(FIELDNAME_LEVEL, 60, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_USE, 44, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_COLORVAL, 0, -1, "", 1, "")
                .ColumnAdd(FIELDNAME_BOLD, 0, -1, "", 1, "")
            End With
            ' GRID_SAVE names the stored grid layout. The settings read right after table creation
            ' restore it, with the call text and ascending order passed as the sort.
            XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 3)
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_ID)
            XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_TEXT, XtraGridRout1X.XtraGridSort.Ascending)
        Catch ex As Exception
            ' If the failure happens before GridDataTable is assigned, every later
            ' ListPanelPopulate returns at once through its Nothing check.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list grid with the calls of the sequence database's list (use count 0 up to the
    ''' threshold), in the categories the check boxes allow; calls already in the sequence are bold.
    ''' </summary>
    Private Sub ListPanelPopulate()
        ' Returns at once if a fill is already running or if ListPanelInit has not yet created
        ' GridDataTable, so a nested call never refills a half-built table.
        If ListPopulateIpFlag OrElse GridDataTable Is Nothing Then Exit Sub
        ' Cleared after the Try/Catch rather than in a Finally; because the Catch takes every
        ' exception, both normal and failed fills reach the reset.
        ListPopulateIpFlag = True
        Try
            ' LocalListName and SeqListExistsFlag are form state shared with ListEditUseCount and
            ' ListRemoveFromList, which refuse to act while the flag is False. An empty name
            ' counts as no list without asking the database.
            LocalListName = ListNameFromCombo()
            SeqListExistsFlag = LocalListName.Length > 0 AndAlso Csds2X.ListDatabase.ListExists(LocalListName)
            lblListHeader.Text = If(SeqListExistsFlag, "List: " & LocalListName, "No list")
            lblListDescription.Text = If(SeqListExistsFlag, Csds2X.ListDatabase.DescriptionFromListName(LocalListName), "")
            ' Rows are added only between the Before and After calls. With no list, this fill adds
            ' no rows and the count label reads zero calls.
            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)
            Dim NShown As Integer = 0
            If SeqListExistsFlag Then
                Dim WasNew As Boolean
                ' When WasNew comes back True, no level status is read.
                Dim Ldf As LDFROUTX.LdfFirstRecord = Csds2X.ListDatabase.LdfFirstRecordRead(LocalListName, WasNew)
                ' Status then stays an empty array, so every call fails the primary test below and
                ' falls into a secondary category.
                Dim Status() As Short = If(WasNew, New Short() {}, Csds2X.ListDatabase.LdfLevelStatusGet(Ldf.LdfId))
                ' Counts is indexed by call handle. The loop below starts at handle 1, so entry 0
                ' is never shown.
                Dim Counts() As Short = Csds2X.ListDatabase.UseCountArrayGet(LocalListName)
                ' Names of the calls already in the sequence lines (PrText 1 to PrNText). They are
                ' trimmed and matched without regard to case, and are used to mark rows bold; a
                ' duplicate line simply adds nothing.
                Dim Used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                For I As Integer = 1 To PrNText
                    Used.Add(PrText(I).Trim)
                Next I
                ' Each handle H is one call in the database; its use count decides whether the
                ' call belongs to the list.
                For H As Integer = 1 To Counts.Length - 1
                    ' Only counts from 0 to USE_COUNT_THRESHOLD - 1 are in the list. Negative
                    ' counts and counts at or above the threshold are skipped, which is how
                    ' ListRemoveFromList hides a call.
                    If Counts(H) < 0 OrElse Counts(H) >= DatabaseCsdsX.USE_COUNT_THRESHOLD Then Continue For
                    Dim LevelIndex As Integer = Csds2X.ListDatabase.HandleToLevelIndex(H)
                    ' The category is 0 when the level's status is primary and 2 otherwise. A
                    ' LevelIndex past the end of Status, including every index when Status is
                    ' empty, also gives 2.
                    Dim Category As Integer = If(LevelIndex < Status.Length AndAlso Status(LevelIndex) = LDFROUTX.LDFSTATUS_PRIMARY, 0, 2)
                    ' Adds 1 for a level above PrMaxLevelIndex. Example: a secondary level index 5
                    ' with PrMaxLevelIndex 3 gives 2 + 1 = 3, which uses ListColor(3) and mask bit
                    ' 8.
                    If LevelIndex > PrMaxLevelIndex Then Category += 1
                    ' Skips the row unless its category bit is set. With mask 5 (bits 1 and 4),
                    ' categories 1 and 3, the out-of-range ones, are hidden.
                    If (ListShowMask And (1 << Category)) = 0 Then Continue For
                    Dim CallName As String = Csds2X.ListDatabase.HandleToCallName(H)
                    Dim Row As DataRow = GridDataTable.NewRow()
                    ' The handle is stored as the row ID so ListFocusedHandle can recover it for
                    ' insert, edit and remove.
                    Row(FIELDNAME_ID) = H
                    Row(FIELDNAME_TEXT) = CallName
                    Row(FIELDNAME_LEVEL) = LevelIndex
                    Row(FIELDNAME_USE) = Counts(H)
                    ' Kept for GridView1_CustomDrawCell, which picks the fore color from ListColor
                    ' by this value.
                    Row(FIELDNAME_COLORVAL) = Category
                    ' Set to 1 only when the trimmed call name equals a whole trimmed sequence
                    ' line, ignoring case. A line holding more text than the bare call name, such
                    ' as a prefix, does not mark the call bold.
                    Row(FIELDNAME_BOLD) = If(Used.Contains(CallName.Trim), 1, 0)
                    GridDataTable.Rows.Add(Row)
                    NShown += 1
                Next H
            End If
            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' The count is the number of rows this fill added, not the number left visible after
            ' any filter the user set in the grid.
            lblUseCount.Text = PluralX.Plural(NShown, "call", 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ListPopulateIpFlag = False
    End Sub

    ''' <summary>
    ''' Returns the handle of the focused row, or -1 when no data row has focus. Callers treat any
    ''' value of 0 or less as nothing selected.
    ''' </summary>
    Private Function ListFocusedHandle() As Integer
        Dim Row As DataRow = GridView1.GetFocusedDataRow()
        If Row Is Nothing Then Return -1
        Return CInt(Row(FIELDNAME_ID))
    End Function

    ''' <summary>
    ''' Replaces the whole caret line of the edit buffer, from its first character up to the next
    ''' line feed or the end of the text, with the focused call's name. Any partial text typed on
    ''' that line is overwritten.
    ''' </summary>
    Private Sub ListInsertSelectedCall()
        Dim H As Integer = ListFocusedHandle()
        If H <= 0 Then Exit Sub
        Dim CallName As String = Csds2X.ListDatabase.HandleToCallName(H)
        With rtfEditBuffer
            Dim LineStart As Integer = .GetFirstCharIndexOfCurrentLine
            ' Searches from the line start; when no later line feed exists, the line runs to
            ' TextLength.
            Dim LineEnd As Integer = .Text.IndexOf(vbLf, LineStart)
            If LineEnd < 0 Then LineEnd = .TextLength
            ' Example: text "A" & vbLf & "sw" with the caret on the second line gives LineStart 2
            ' and LineEnd 4, so "sw" is selected and replaced.
            .Select(LineStart, LineEnd - LineStart)
            .SelectedText = CallName
        End With
        Misc.SetFocusTo(rtfEditBuffer)
    End Sub

    ''' <summary>
    ''' Reads the whole use-count array, lets the user change one entry, writes the full array back
    ''' and refills the grid to show the new count.
    ''' </summary>
    Private Sub ListEditUseCount()
        Try
            Dim H As Integer = ListFocusedHandle()
            If H <= 0 OrElse Not SeqListExistsFlag Then Exit Sub
            Dim Counts() As Short = Csds2X.ListDatabase.UseCountArrayGet(LocalListName)
            ' The prompt is prefilled with the current count. Cancel returns an empty string,
            ' which the next check treats as no change.
            Dim Answer As String = InputBox("Use count of " & Csds2X.ListDatabase.HandleToCallName(H), "Edit Use Count", CStr(Counts(H)))
            If Answer.Trim.Length = 0 OrElse Not IsNumeric(Answer) Then Exit Sub
            ' The Val result is clamped to 0 through USE_COUNT_THRESHOLD - 1 so the call stays in
            ' the list. An entry at or above the threshold becomes threshold - 1, and a negative
            ' entry becomes 0.
            Counts(H) = CShort(Math.Max(0, Math.Min(DatabaseCsdsX.USE_COUNT_THRESHOLD - 1, CInt(Val(Answer)))))
            Csds2X.ListDatabase.UseCountArrayPut(LocalListName, Counts)
            ListPanelPopulate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the call out of the list (its use count goes to the threshold, "not in list").
    ''' </summary>
    Private Sub ListRemoveFromList()
        Try
            Dim H As Integer = ListFocusedHandle()
            If H <= 0 OrElse Not SeqListExistsFlag Then Exit Sub
            Dim Msg As String = "Remove " & Csds2X.ListDatabase.HandleToCallName(H) & " from list " & LocalListName & "?"
            ' Only an OK answer goes on; Cancel leaves the list unchanged.
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Remove Item from List", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            Dim Counts() As Short = Csds2X.ListDatabase.UseCountArrayGet(LocalListName)
            ' Setting the count to exactly the threshold makes ListPanelPopulate skip this handle,
            ' since it shows only counts below the threshold.
            Counts(H) = DatabaseCsdsX.USE_COUNT_THRESHOLD
            Csds2X.ListDatabase.UseCountArrayPut(LocalListName, Counts)
            ListPanelPopulate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the mask from the four check boxes, saves it and refills the grid. It does nothing
    ''' until FormLoadedFlag is set.
    ''' </summary>
    Private Sub ListShowMaskUpdate()
        If Not FormLoadedFlag Then Exit Sub
        ' Each checked box adds its category bit. Example: only the two primary boxes checked
        ' gives 1 Or 2 = 3, hiding both secondary categories.
        ListShowMask = If(CheckBoxIsChecked(chkPrimaryInRange), 1, 0) Or If(CheckBoxIsChecked(chkPrimaryOutOfRange), 2, 0) Or _
            If(CheckBoxIsChecked(chkSecondaryInRange), 4, 0) Or If(CheckBoxIsChecked(chkSecondaryOutOfRange), 8, 0)
        RegistryWriteInt32(REG_LIST_SHOW_MASK, ListShowMask)
        ListPanelPopulate()
    End Sub

    ''' <summary>
    ''' Category is 0 to 3 as passed by the four color menu handlers. A cancelled color dialog
    ''' changes nothing. Otherwise the color is kept in ListColor and the registry, and the grid
    ''' refresh lets CustomDrawCell repaint with it.
    ''' </summary>
    Private Sub MeListColor(ByVal Category As Integer)
        Dim C As Color = ListColor(Category)
        If Not ColorDialogX.ColorDialog(C, True) Then Exit Sub
        ListColor(Category) = C
        RegistryWriteColor(ListColorReg(Category), C)
        GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' One handler serves all four boxes, and each change recomputes the whole mask rather than
    ''' toggling a single bit.
    ''' </summary>
    Private Sub chkPrimaryInRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrimaryInRange.CheckedChanged, chkPrimaryOutOfRange.CheckedChanged, chkSecondaryInRange.CheckedChanged, chkSecondaryOutOfRange.CheckedChanged
        ListShowMaskUpdate()
    End Sub

    ''' <summary>
    ''' The four color menu items map to categories 0 to 3 in the same order as ListColorReg.
    ''' </summary>
    Private Sub mnuColorPrimaryInRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorPrimaryInRange.Click
        MeListColor(0)
    End Sub

    Private Sub mnuColorPrimaryOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorPrimaryOutOfRange.Click
        MeListColor(1)
    End Sub

    Private Sub mnuColorSecondaryInRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorSecondaryInRange.Click
        MeListColor(2)
    End Sub

    Private Sub mnuColorSecondaryOutOfRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorSecondaryOutOfRange.Click
        MeListColor(3)
    End Sub

    ''' <summary>
    ''' Restores all four default colors and writes them to the registry as well, so the reset also
    ''' holds in later sessions.
    ''' </summary>
    Private Sub mnuColorDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorDefault.Click
        For I As Integer = 0 To 3
            ListColor(I) = ListColorDefault(I)
            RegistryWriteColor(ListColorReg(I), ListColor(I))
        Next I
        GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Double-click and the Return key in GridView1_KeyDown both insert the focused call into the
    ''' edit buffer.
    ''' </summary>
    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        ListInsertSelectedCall()
    End Sub

    ''' <summary>
    ''' Runs for each drawn cell. The level drawing is done first. Then every cell of the row gets
    ''' its category color and, for calls already in the sequence, a bold font.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            CsdsMisc2X.LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
            Dim Row As DataRow = GridView1.GetDataRow(e.RowHandle)
            If Row Is Nothing OrElse e.Appearance Is Nothing Then Exit Sub
            ' The stored category is clamped to 0 through 3 so a value outside that range still
            ' picks a valid ListColor entry.
            e.Appearance.ForeColor = ListColor(Math.Max(0, Math.Min(3, CInt(Row(FIELDNAME_COLORVAL)))))
            ' A new bold Font is built from the cell's current font only when both the bold flag
            ' and a font are present.
            If CInt(Row(FIELDNAME_BOLD)) <> 0 AndAlso e.Appearance.Font IsNot Nothing Then e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Bold)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Focus, selection and row-count changes all resync the toolbar, since a refill or a filter
    ''' can leave a different row focused or none at all.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ListUpdateSelection()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        ListUpdateSelection()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        ListUpdateSelection()
    End Sub

    ''' <summary>
    ''' Keeps SelectedCallName and the insert, edit-use-count and remove toolbar buttons in step
    ''' with the focused row. With no row, or a handle of 0 or less, the name is empty and the
    ''' buttons are disabled.
    ''' </summary>
    Private Sub ListUpdateSelection()
        Dim H As Integer = ListFocusedHandle()
        Dim Selected As Boolean = H > 0
        SelectedCallName = If(Selected, Csds2X.ListDatabase.HandleToCallName(H), "")
        ToolbarRoutX.TbButtonEnable(ToolbarListXX, TS(TS_INSERT), Selected)
        ToolbarRoutX.TbButtonEnable(ToolbarListXX, TS(TS_EDIT_USE), Selected)
        ToolbarRoutX.TbButtonEnable(ToolbarListXX, TS(TS_REMOVE), Selected)
    End Sub

    ''' <summary>
    ''' Return inserts the focused call and Delete removes it from the list; setting e.Handled keeps
    ''' the grid from also acting on those keys.
    ''' </summary>
    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        Select Case e.KeyCode
            Case Keys.Return : e.Handled = True : ListInsertSelectedCall()
            Case Keys.Delete : e.Handled = True : ListRemoveFromList()
        End Select
    End Sub

    ''' <summary>
    ''' The filter popup for the level column is built by the shared level routine, so level
    ''' filtering matches other level grids.
    ''' </summary>
    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LEVROUTX.LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub

    ''' <summary>
    ''' Enables the two items from the focus state at the moment the menu opens. ListEditUseCount
    ''' and ListRemoveFromList still recheck the handle and SeqListExistsFlag themselves.
    ''' </summary>
    Private Sub ContextMenuList_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuList.Opening
        Dim Selected As Boolean = ListFocusedHandle() > 0
        mnuListEditUseCount.Enabled = Selected
        mnuListRemoveFromList.Enabled = Selected
    End Sub

    Private Sub mnuListEditUseCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListEditUseCount.Click
        ListEditUseCount()
    End Sub

    Private Sub mnuListRemoveFromList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListRemoveFromList.Click
        ListRemoveFromList()
    End Sub

    ''' <summary>
    ''' The grid is refilled from the newly chosen list before UpdateDep refreshes the rest of the
    ''' form.
    ''' </summary>
    Private Sub comboListName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboListName.SelectedIndexChanged
        ListPanelPopulate()
        UpdateDep()
    End Sub

    ''' <summary>
    ''' Flips the panel visibility flag, lays the form out again with MeResize, then updates the
    ''' dependent controls.
    ''' </summary>
    Private Sub mnuDisplayShowListPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayShowListPanel.Click
        ListPanelSetVisibleFlag = Not ListPanelSetVisibleFlag
        MeResize()
        UpdateDep()
    End Sub

#End Region

#Region "Jobs on the sequence"

    ''' <summary>
    ''' Lets the user pick a database, starting from the current one, ends the current edit, creates
    ''' a new sequence there and starts editing it. Each step can stop the job. PrSeqDbName and
    ''' PrSeqIndex4 change only after creation succeeds.
    ''' </summary>
    Private Sub MeNewSeq()
        Try
            Dim NewDbName As String = PrSeqDbName
            ' Dummy receives both index outputs of SeqDatabaseSelect, which this job does not use.
            Dim Dummy, NewSeqIndex As Integer
            Dim OkFlag, ErrorFlag As Boolean
            SeqRout2X.SeqDatabaseSelect("New Seq", NewDbName, Dummy, Dummy, OkFlag, 513)
            If Not OkFlag Then Exit Sub
            Dim CancelFlag As Boolean
            ' EditTerm runs before creation, so a cancel there leaves the current sequence open
            ' and no new sequence made.
            EditTerm(CancelFlag)
            If CancelFlag Then Exit Sub
            SEQEDITX.SeqEditCreateNewSequence(NewDbName, NewSeqIndex, ErrorFlag)
            If ErrorFlag Then Exit Sub
            PrSeqDbName = NewDbName
            PrSeqIndex4 = NewSeqIndex
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for a database and index prefilled with the current ones. Only a confirmed choice
    ''' switches sequences.
    ''' </summary>
    Private Sub MeEditSeq()
        Dim DbName As String = PrSeqDbName
        Dim Index As Integer = PrSeqIndex4
        Dim GotSeq As Boolean
        SeqIoRoutX.SeqPromptForDbNameAndIndex("Edit [Graphics]", DbName, Index, GotSeq)
        If GotSeq Then MeChangeCurrentSeqDbAndIndex(DbName, Index)
    End Sub

    ''' <summary>
    ''' Works like MeNewSeq but stays in the current database with no database prompt. CancelFlag is
    ''' reused as the error flag of the creation call.
    ''' </summary>
    Private Sub MeSameDbNew()
        Dim CancelFlag As Boolean
        EditTerm(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim NewSeqIndex As Integer
        SEQEDITX.SeqEditCreateNewSequence(PrSeqDbName, NewSeqIndex, CancelFlag)
        If CancelFlag Then Exit Sub
        PrSeqIndex4 = NewSeqIndex
        EditStart()
    End Sub

    ''' <summary>
    ''' The selection dialog is seeded with the current database and index, and returns the chosen
    ''' ones in the same two properties.
    ''' </summary>
    Private Sub MeSameDbSelect()
        Try
            With New frmSeqSel4
                .FormCaption = "Select Sequence to Edit [Graphics]"
                .PassedSeqDbName = PrSeqDbName
                .PassedSeqIndex = PrSeqIndex4
                .ShowDialog()
                If .SelectedFlag Then MeChangeCurrentSeqDbAndIndex(.PassedSeqDbName, .PassedSeqIndex)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rereads the database's first record each time so the start bound is current. At or below
    ''' StartSeqIndex there is no previous sequence.
    ''' </summary>
    Private Sub MeSameDbPrevious()
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
        If PrSeqIndex4 <= SeqFirstRec.StartSeqIndex Then
            MsgBox("No more PREVIOUS sequences in database")
        Else
            MeChangeCurrentSeqDbAndIndex(PrSeqDbName, PrSeqIndex4 - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same as MeSameDbPrevious but bounded by EndSeqIndex. Example: with indexes 1 to 40, index 40
    ''' gives the message and index 39 moves to 40.
    ''' </summary>
    Private Sub MeSameDbNext()
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
        If PrSeqIndex4 >= SeqFirstRec.EndSeqIndex Then
            MsgBox("No more NEXT sequences in database")
        Else
            MeChangeCurrentSeqDbAndIndex(PrSeqDbName, PrSeqIndex4 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Goes to the nearest sequence before (Direction -1) or after (+1) that is not proofread.
    ''' </summary>
    Private Sub MeNavigateNotProofread(ByVal Direction As Integer)
        ' Rereads the bounds, then steps one index at a time from the neighbor of the current
        ' sequence in the given direction, staying within StartSeqIndex to EndSeqIndex.
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(PrSeqDbName, Ier)
            Dim I As Integer = PrSeqIndex4 + Direction
            Do While I >= SeqFirstRec.StartSeqIndex AndAlso I <= SeqFirstRec.EndSeqIndex
                Dim Rec As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(PrSeqDbName, I, 1, Ier)
                ' A record that fails to read, has no text or has SEQ_PROOFREAD_BIT set is passed
                ' over. Example: from 10 going +1, with 11 proofread and 12 empty, the move lands
                ' on 13 if 13 is not proofread.
                If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso Rec.LenText > 0 AndAlso (Rec.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then
                    MeChangeCurrentSeqDbAndIndex(PrSeqDbName, I)
                    Exit Sub
                End If
                I += Direction
            Loop
            ' Reached only when the loop runs off either end of the range without a match.
            MsgBox("No more " & If(Direction < 0, "PREVIOUS", "NEXT") & " not proofread sequences in database")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A HistoryIndex of 0 or less means nothing was chosen.
    ''' </summary>
    Private Sub MeSeqHistoryList()
        Try
            Dim HistoryIndex As Integer
            SeqRout2X.SeqHistorySelectItem(HistoryIndex, 1S)
            If HistoryIndex <= 0 Then Exit Sub
            Dim NewDbName As String = String.Empty
            Dim NewIndex As Integer
            SeqRout2X.SeqHistoryGetItemByIndex(HistoryIndex, NewDbName, NewIndex)
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The chosen database is read first, and the switch happens only if that read
            ' succeeds, so a history entry whose database cannot be read is ignored without a
            ' message.
            Csds2X.SeqDatabaseList.FirstRecGet(NewDbName, Ier)
            If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS Then MeChangeCurrentSeqDbAndIndex(NewDbName, NewIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves, edits the sequence in the text editor, then shows the result here again.
    ''' </summary>
    Private Sub MeEditText()
        ' A cancel in MeSaveFirst stops the job. The DbName and Index passed to the text editor
        ' replace the current ones before EditStart reloads, so editing resumes on whatever
        ' sequence the editor returns.
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim DbName As String = PrSeqDbName
        Dim Index As Integer = PrSeqIndex4
        SEQEDITX.SeqEditTextMode(DbName, Index, 7)
        PrSeqDbName = DbName
        PrSeqIndex4 = Index
        EditStart()
    End Sub

    ''' <summary>
    ''' Print, add to dance, progression, upload and definitions share one pattern. They run
    ''' MeSaveFirst and then act on the sequence by database and index only when it did not cancel.
    ''' </summary>
    Private Sub MePrint()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If Not CancelFlag Then SeqRout2X.SeqPrintAnySequence(PrSeqDbName, PrSeqIndex4)
    End Sub

    ''' <summary>
    ''' The sequence is reloaded only when the properties dialog reports an edit.
    ''' </summary>
    Private Sub MeProperties()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim EditedFlag As Boolean
        SeqRout2X.SeqPropertiesEdit(Me, PrSeqDbName, PrSeqIndex4, EditedFlag)
        If EditedFlag Then EditStart()
    End Sub

    Private Sub MeAddToDance()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If Not CancelFlag Then SeqRout2X.SeqAddToDance(PrSeqDbName, PrSeqIndex4)
    End Sub

    Private Sub MeProgression()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If Not CancelFlag Then ShowProgressionX.SeqShowProgression(Me, PrSeqDbName, PrSeqIndex4, 0)
    End Sub

    ''' <summary>
    ''' Saves first, swaps only when OkayToSwapHeadsSidesViaSeqId agrees, then reloads so the
    ''' display shows the swapped sequence.
    ''' </summary>
    Private Sub MeSwapHeadsSides()
        Try
            Dim CancelFlag As Boolean
            MeSaveFirst(CancelFlag)
            If CancelFlag Then Exit Sub
            If Not SeqSwapHeadsSidesX.OkayToSwapHeadsSidesViaSeqId(PrSeqDbName, PrSeqIndex4) Then Exit Sub
            SeqRout2X.SeqSwapHeadsSides(PrSeqDbName, PrSeqIndex4)
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' There is no save step here. On a reported change, GetOrig is called rather than EditStart.
    ''' </summary>
    Private Sub MeProblem()
        Dim ChangedFlag As Boolean
        SeqRout2X.SeqProblemsEditSingleItem(PrSeqDbName, PrSeqIndex4, ChangedFlag)
        If ChangedFlag Then GetOrig()
    End Sub

    Private Sub MeUpload()
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If CancelFlag Then Exit Sub
        Dim SuccessFlag As Boolean
        WebChoreoDatabaseRout.SeqUpload(PrSeqDbName, PrSeqIndex4, SuccessFlag, 0)
    End Sub

    ''' <summary>
    ''' Saves first, then asks for a target database. A cancelled choice, or the same database
    ''' compared without regard to case, stops the job.
    ''' </summary>
    Private Sub MeMoveToAnotherDatabase()
        Try
            Dim CancelFlag As Boolean
            MeSaveFirst(CancelFlag)
            If CancelFlag Then Exit Sub
            Dim NewDbName As String = String.Empty
            Dim FirstIndex, EndIndex As Integer
            Dim OkFlag As Boolean
            SeqRout2X.SeqDatabaseSelect("Move " & PrSeqDbName & "-" & CStr(PrSeqIndex4) & " to", NewDbName, FirstIndex, EndIndex, OkFlag, 512)
            If Not OkFlag OrElse String.Compare(NewDbName, PrSeqDbName, True) = 0 Then Exit Sub
            Dim CopiedFlag, PrintListUpdatedFlag As Boolean
            Dim DanceCount, DateCount As Integer
            ' The sequence is moved to just after the target's last index. Example: a target whose
            ' EndIndex is 57 receives it as index 58.
            Dim NewIndex As Integer = EndIndex + 1
            SeqRout2X.SeqMoveOneSequenceBetween(PrSeqDbName, PrSeqIndex4, NewDbName, NewIndex, CopiedFlag, DanceCount, DateCount, PrintListUpdatedFlag)
            If Not CopiedFlag Then Exit Sub
            ' Editing follows the sequence to its new place only when CopiedFlag reports that the
            ' move happened.
            PrSeqDbName = NewDbName
            PrSeqIndex4 = NewIndex
            EditStart()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Parses the current on-screen text, then restores the stored record. The record is read once
    ''' into StoreSeq and again into TempSeq, which receives the current text and is written so
    ''' parsing sees it.
    ''' </summary>
    Private Sub MeParse()
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim StoreSeq As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(PrSeqDbName, PrSeqIndex4, 1, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            Dim TempSeq As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(PrSeqDbName, PrSeqIndex4, 1, Ier)
            SeqRecordRoutX.SeqRecordInsertText(TempSeq, CurrentText())
            SeqIoRoutX.SeqDbDataRecPut(PrSeqDbName, PrSeqIndex4, TempSeq)
            ' Parsing is given only the database and index, so the current text must already be in
            ' the stored record at this point.
            PARSESINX.ParseSingleSequence(PrSeqDbName, PrSeqIndex4, 1)
            ' Writing StoreSeq, which was read before the text was inserted, puts the record back
            ' as it was when this job began.
            SeqIoRoutX.SeqDbDataRecPut(PrSeqDbName, PrSeqIndex4, StoreSeq)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty name from the combo means the sequence database has no list.
    ''' </summary>
    Private Sub MeViewList()
        Dim ListName As String = ListNameFromCombo()
        If ListName.Length = 0 Then
            MyMsgBox2X.MyMsgBoxOk("No list is associated with this sequence database.")
            Exit Sub
        End If
        LISTVIEWX.ListViewList(ListName)
        ' The grid is refilled after the viewer closes so it shows the list database as it is
        ' then.
        ListPanelPopulate()
    End Sub

    ''' <summary>
    ''' Adjusts the hexagon of the current formation (hex databases) and keeps the result as the
    ''' formation after the last line.
    ''' </summary>
    Private Sub MeHexAdjust()
        ' The adjustment works on PrCurStateData. Only a reported modification is kept, and then
        ' the pictures are redrawn.
        Try
            Dim ModifiedFlag As Boolean
            Dim Result As Integer
            StateDataHexRoutX.StateDataHexAdjust(PrCurStateData, ModifiedFlag, Result, 0)
            If Not ModifiedFlag Then Exit Sub
            ' PrSaveStateData(PrNText) is the slot for the state after the last processed line, so
            ' the adjusted formation becomes the starting point for the next line.
            PrSaveStateData(PrNText) = DatabaseCsdsX.CopyOfStateDataRecord(PrCurStateData)
            UpdatePictures()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a call that works from the current formation (prefix and call, or the
    ''' snapshot database) and puts it into the edit buffer.
    ''' </summary>
    Private Sub MeFindByConcept()
        ' The dialog either returns a call, which goes to the buffer, or a FindOtherVal asking for
        ' another finder. Value 1 opens the snapshot finder and 3 the getout window; any other
        ' value does nothing more.
        Try
            Dim CallName As String
            Dim FindOtherVal As Integer
            Using F As New frmSnapShowMeViaPandC
                ' PreviousCallName is the last processed line, or empty when no lines have been
                ' processed.
                F.PreviousCallName = If(PrNText > 0, PrText(PrNText), "")
                F.SeqDbName = PrSeqDbName
                F.ListName = ListNameFromCombo()
                F.OrigStateData = DatabaseCsdsX.CopyOfStateDataRecord(PrCurStateData)
                F.ShowDialog()
                CallName = F.SelectedCallName
                FindOtherVal = F.FindOtherVal
            End Using
            ' The choice is read inside the Using block and acted on after the dialog is disposed,
            ' so the next finder opens with this one already closed.
            If CallName.Length > 0 Then
                MeCallToBuffer(CallName)
            ElseIf FindOtherVal = 1 Then
                MeFindBySnapshot()
            ElseIf FindOtherVal = 3 Then
                MeFindGetout()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors MeFindByConcept: FindOtherVal 2 switches to the concept finder and 3 to the getout
    ''' window. Switching back and forth nests the calls, since each finder opens the other from
    ''' inside itself.
    ''' </summary>
    Private Sub MeFindBySnapshot()
        Try
            Dim CallName As String
            Dim FindOtherVal As Integer
            Using F As New frmSnapShowMeViaSnapshot
                F.PreviousCallName = If(PrNText > 0, PrText(PrNText), "")
                F.SeqDbName = PrSeqDbName
                F.OrigStateData = DatabaseCsdsX.CopyOfStateDataRecord(PrCurStateData)
                F.ShowDialog()
                CallName = F.SelectedCallName
                FindOtherVal = F.FindOtherVal
            End Using
            If CallName.Length > 0 Then
                MeCallToBuffer(CallName)
            ElseIf FindOtherVal = 2 Then
                MeFindByConcept()
            ElseIf FindOtherVal = 3 Then
                MeFindGetout()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the call in as a new first line of the buffer, ahead of any existing text, and places
    ''' the caret at the end of the call name. Example: buffer "b" with call "swing" gives "swing"
    ''' &amp; vbLf &amp; "b" and the caret at 5.
    ''' </summary>
    Private Sub MeCallToBuffer(ByVal CallName As String)
        rtfEditBuffer.Text = CallName & If(rtfEditBuffer.TextLength > 0, vbLf & rtfEditBuffer.Text, "")
        rtfEditBuffer.SelectionStart = CallName.Length
        Misc.SetFocusTo(rtfEditBuffer)
    End Sub

    ''' <summary>
    ''' Shows the getins and getouts stored for the current formation (the position window).
    ''' </summary>
    Private Sub MeFindGetout()
        ' The window is shown modeless and owned by this form. It gets the current text from
        ' CurrentText rather than re-reading the stored sequence.
        Try
            Dim F As New frmCurrentPosition
            F.SeqDbName = PrSeqDbName
            F.SeqIndex = PrSeqIndex4
            F.SeqText = CurrentText()
            F.ShowMusicControlFlag = False
            F.Show(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The perm of the current formation, or -1 (with a message) when it has none.
    ''' </summary>
    Private Function CurrentPerm() As Integer
        ' Only formations with eight dancers are converted to a perm; any other size keeps -1. A
        ' conversion result of 0 or less also shows the message, so callers only need to test for
        ' 0 or less.
        Dim Perm As Integer = -1
        If PrCurStateData.NDancer = 8 Then Perm = SQDBROUTX.StateDataToPermNumberWithError(PrCurStateData, 0)
        If Perm <= 0 Then MyMsgBox2X.MyMsgBoxExclamation("Formation not supported in GETIN or GETOUT database")
        Return Perm
    End Function

    ''' <summary>
    ''' Replaces the processed lines with a getin from the GETIN database that ends in the current
    ''' formation.
    ''' </summary>
    Private Sub MeReplaceWithGetin()
        ' Looks up getins by the current perm and offers the first undeleted ones as buttons. The
        ' chosen getin is processed into the processed lines, and the old buffer text is then put
        ' back.
        Try
            Dim Perm As Integer = CurrentPerm()
            If Perm <= 0 Then Exit Sub
            Dim ErrFlag As Boolean
            SQDBRT2X.SqdbDatabaseOpen("GETIN", TableIdEnum.Get_1, ErrFlag)
            If ErrFlag Then Exit Sub
            Dim First, Last As Integer
            ' First and Last bound the GETIN records for this perm. A First of 0 or less means no
            ' records and leads to the no-getin message.
            SQDBRT2X.SqdbLocRange(Perm, First, Last)
            Dim Choices As New List(Of String), Recs As New List(Of Integer)
            If First > 0 Then
                ' At most eight records, First to First + 7, are examined. Deleted ones are
                ' skipped, so fewer than eight buttons can appear even when the perm has more
                ' records.
                For I As Integer = First To Math.Min(Last, First + 7)
                    Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                    If SQDBRT2X.SqdbRecordIsDeleted(Rec) Then Continue For
                    Dim Lines() As String = SQDBROUTX.SqdbTextArrayFromSqdbRec(Rec, 2)
                    ' The button text joins the lines from index 1 onward with " / ".
                    Choices.Add(String.Join(" / ", Lines, 1, Lines.Length - 1))
                    ' Recs keeps the record index of each choice, in the same order as Choices.
                    Recs.Add(I)
                Next I
            End If
            If Recs.Count = 0 Then MyMsgBox2X.MyMsgBoxOk("No getin in the GETIN database ends in this formation.") : Exit Sub
            ' ButtonBox takes 1-based text, so index 0 stays empty and indexes 1 through
            ' Recs.Count hold the choices.
            Dim ButtonText(Recs.Count) As String
            For I As Integer = 1 To Recs.Count
                ButtonText(I) = Choices(I - 1)
            Next I
            ' Choice starts at 1 as the default. A returned value outside 1 to Recs.Count is taken
            ' as cancel.
            Dim Choice As Integer = 1
            ButtonBoxX.ButtonBox(Me, "Replace with Getin", "Getins ending in this formation", Recs.Count, ButtonText, Choice, MyMsgBox2X.MMB2.NONE, 0, 0)
            If Choice < 1 OrElse Choice > Recs.Count Then Exit Sub
            Dim GetinLines() As String = SQDBROUTX.SqdbTextArrayFromSqdbRec(SQDBRT2X.SqdbRecordReadByRecIndex(Recs(Choice - 1)), 2)
            ' The buffer text is kept and the buffer emptied before ProcessAllLines runs.
            Dim Buffer As String = rtfEditBuffer.Text
            rtfEditBuffer.Text = String.Empty
            ProcessAllLines(String.Join(vbLf, GetinLines, 1, GetinLines.Length - 1))
            ' The kept text is appended to whatever the buffer holds after processing, with a line
            ' feed between them only when both parts have text.
            rtfEditBuffer.Text = rtfEditBuffer.Text & If(rtfEditBuffer.TextLength > 0 AndAlso Buffer.Length > 0, vbLf, "") & Buffer
            UpdateDep()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a record for the current formation to the GETOUT database (text: the edit buffer, the
    ''' calls that take the set home from here) or the GETIN database (text: the processed lines).
    ''' </summary>
    Private Sub MeAddSqdbRecord(ByVal DatabaseName As String)
        ' Handles the two names the menus pass. Any name other than GETOUT takes the processed
        ' text.
        Try
            Dim Perm As Integer = CurrentPerm()
            If Perm <= 0 Then Exit Sub
            Dim ErrFlag, ModifiedFlag As Boolean
            SQDBRT2X.SqdbDatabaseOpen(DatabaseName, TableIdEnum.Get_1, ErrFlag)
            If ErrFlag Then Exit Sub
            Dim DefaultText As String = If(DatabaseName = "GETOUT", rtfEditBuffer.Text.Trim, CurrentText())
            ' Line feeds become CR LF in the default text handed to the record editor.
            SQDBEDITX.SqdbAddRecord(Perm, DefaultText.Replace(vbLf, vbCrLf), 1, ModifiedFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Picks the registry keys for the current format, SD or normal. Sizes are read within 6 to 48
    ''' with 10 as the default. Both the processed and the edit boxes get the same font.
    ''' </summary>
    Private Sub MeFontChange()
        If SdFormatFlag Then
            ProofFontName = RegistryReadString(REG_SD_FONT_NAME, "Courier New")
            ProofFontSize = RegistryReadSingleWithRange(REG_SD_FONT_SIZE, 6, 48, 10)
        Else
            ProofFontName = RegistryReadString(REG_FONT_NAME, "Microsoft Sans Serif")
            ProofFontSize = RegistryReadSingleWithRange(REG_FONT_SIZE, 6, 48, 10)
        End If
        RtfRoutX.RtfSetFont(rtfProcessed, ProofFontName, ProofFontSize, False, False)
        RtfRoutX.RtfSetFont(rtfEditBuffer, ProofFontName, ProofFontSize, False, False)
    End Sub

    ''' <summary>
    ''' Starts the dialog from the current font. On a change, the values are written to the keys of
    ''' the current format, and MeFontChange reads them back and applies them.
    ''' </summary>
    Private Sub ChangeFont()
        Try
            Dim FontName As String = ProofFontName
            Dim FontSize As Single = ProofFontSize
            Dim ModifiedFlag As Boolean
            FontDialogBasic(FontName, FontSize, ModifiedFlag, If(SdFormatFlag, 4S, 0S))
            If Not ModifiedFlag Then Exit Sub
            RegistryWriteString(If(SdFormatFlag, REG_SD_FONT_NAME, REG_FONT_NAME), FontName)
            RegistryWriteSingle(If(SdFormatFlag, REG_SD_FONT_SIZE, REG_FONT_SIZE), FontSize)
            MeFontChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows text in the document viewer with the caption given and the sequence as database-index,
    ''' for example "Main-12".
    ''' </summary>
    Private Sub ViewText(ByVal Caption As String, ByVal TextStr As String)
        MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.DOCUMENT, Caption, PrSeqDbName & "-" & CStr(PrSeqIndex4), TextStr, "", 0, 0, 0)
    End Sub

#End Region

#Region "Menu handlers"

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuUndoAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndoAll.Click
        MeUndoAll()
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, mnuPopupFilePrint.Click
        MePrint()
    End Sub

    Private Sub mnuAddToDance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddToDance.Click, mnuAddToDance2.Click
        MeAddToDance()
    End Sub

    Private Sub mnuMoveToAnotherDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveToAnotherDatabase.Click, mnuMoveToAnotherDatabase2.Click
        MeMoveToAnotherDatabase()
    End Sub

    Private Sub mnuUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUpload.Click, mnuUpload2.Click
        MeUpload()
    End Sub

    Private Sub mnuProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuParseMe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParseMe.Click, mnuParseMe2.Click
        MeParse()
    End Sub

    ''' <summary>
    ''' Uses the same save-first pattern before listing the definitions used by this sequence.
    ''' </summary>
    Private Sub mnuDefinitions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDefinitions.Click
        Dim CancelFlag As Boolean
        MeSaveFirst(CancelFlag)
        If Not CancelFlag Then DefListBySeq(PrSeqDbName, PrSeqIndex4)
    End Sub

    Private Sub mnuShowProgression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click
        MeProgression()
    End Sub

    Private Sub mnuDatesForThisSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatesForThisSequence.Click
        Dim UpdateReturn As Boolean
        Csds2X.DatesDatabase.EditBySeq(PrSeqDbName, PrSeqIndex4, UpdateReturn)
    End Sub

    Private Sub mnuChangeSeqNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeSeqNew.Click
        MeNewSeq()
    End Sub

    Private Sub mnuChangeSeqEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeSeqEdit.Click
        MeEditSeq()
    End Sub

    Private Sub mnuSeqHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqHistoryList.Click
        MeSeqHistoryList()
    End Sub

    Private Sub mnuSameDbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSameDbNew.Click
        MeSameDbNew()
    End Sub

    Private Sub mnuSameDbSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSameDbSelect.Click
        MeSameDbSelect()
    End Sub

    Private Sub mnuSameDbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSameDbPrevious.Click
        MeSameDbPrevious()
    End Sub

    Private Sub mnuSameDbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSameDbNext.Click
        MeSameDbNext()
    End Sub

    Private Sub mnuNavigatePreviousNotProofreadSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavigatePreviousNotProofreadSeq.Click
        MeNavigateNotProofread(-1)
    End Sub

    Private Sub mnuNavigateNextNotProofreadSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavigateNextNotProofreadSeq.Click
        MeNavigateNotProofread(1)
    End Sub

    Private Sub mnuEditText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditText.Click, mnuPopUpEditText.Click
        MeEditText()
    End Sub

    Private Sub mnuProblemSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProblemSeq.Click
        MeProblem()
    End Sub

    Private Sub mnuSwapHeadsSides_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSwapHeadsSides.Click
        MeSwapHeadsSides()
    End Sub

    Private Sub mnuEditInsertNewLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditInsertNewLine.Click
        MeInsertNewLine()
    End Sub

    Private Sub mnuEditCheckerMover_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditCheckerMover.Click
        FormationView(Me, PrCurStateData, "Checker Mover - " & PrSeqDbName & "-" & CStr(PrSeqIndex4))
    End Sub

    Private Sub mnuHandlesToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHandlesToClipboard.Click
        ' Works from the current, possibly unsaved, text split into lines, passing the array with
        ' its upper bound.
        Dim TextArray() As String = SeqRout2X.ExtractTextLines(CurrentText(), 1)
        SeqRout2X.SeqCopyHandleListToClipboard(TextArray, UBound(TextArray))
    End Sub

    Private Sub mnuTextToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTextToClipboard.Click, mnuPopupTextToClipboard.Click
        ' A one-element array and a count of 0 are passed, and the text itself goes in through the
        ' third argument.
        Dim TextArray(0) As String
        SeqRout2X.SeqCopyTextToClipboard(TextArray, 0, CurrentText())
    End Sub

    Private Sub mnuAddGetout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddGetout.Click
        MeAddSqdbRecord("GETOUT")
    End Sub

    Private Sub mnuAddGetin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddGetin.Click
        MeAddSqdbRecord("GETIN")
    End Sub

    Private Sub mnuEditAbbreviationDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditAbbreviationDatabase.Click
        Dim ModifiedFlag As Boolean
        Csds2X.AbbreviationDatabase.EditDatabase(ModifiedFlag)
    End Sub

    Private Sub mnuEditListDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditListDatabase.Click
        LISTEDITX.ListDatabaseEdit()
        ListPanelPopulate()
    End Sub

    Private Sub mnuEditParseDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditParseDatabase.Click
        Dim ModifiedFlag As Boolean
        PARSEDDBX.ParseDatabaseEdit(ModifiedFlag)
    End Sub

    Private Sub mnuDisplayColorsAndFonts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
        SeqRout2X.SeqColorsAndFonts()
        UpdateProcessed()
    End Sub

    Private Sub mnuChangeFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeFont.Click
        ChangeFont()
    End Sub

    Private Sub mnuDisplayDancers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayDancers.Click
        PreferencesX.ShowPreferences(PreferencesX.PrefDancer)
        UpdatePictures()
    End Sub

    Private Sub mnuInsertFormationSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsertFormationSize.Click
        Dim OkFlag As Boolean
        InsertedFormationSizeX.InsertedFormationSizeEdit(InsertFormationSize, OkFlag, 12, 140, "Inserted Formation Size")
        ' The new size is saved to the registry only on OK; 12 and 140 are passed to the editor
        ' with the current value.
        If OkFlag Then RegistryWriteInt32(REG_INSERT_FORMATION_SIZE, InsertFormationSize)
    End Sub

    Private Sub mnuDispBeforePicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDispBeforePicture.Click
        DisplayBeforePictureFlag = Not DisplayBeforePictureFlag
        UpdatePictures()
        UpdateDep()
    End Sub

    Private Sub mnuDrawGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrawGrid.Click
        DisplayGridFlag = Not DisplayGridFlag
        UpdatePictures()
        UpdateDep()
    End Sub

    Private Sub mnuGetoutCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGetoutCount.Click
        ' Cancel or non-numeric input keeps the old value.
        Dim Answer As String = InputBox("Show getouts after how many lines?  (0 = never)", "Getout Count", CStr(GetoutDisplayCount))
        If Answer.Trim.Length = 0 OrElse Not IsNumeric(Answer) Then Exit Sub
        ' The value is clamped to 0 through PR_MAX_N_LINE and then saved. For example, -5 is
        ' stored as 0, which never shows getouts.
        GetoutDisplayCount = Math.Max(0, Math.Min(PR_MAX_N_LINE, CInt(Val(Answer))))
        RegistryWriteInt32(REG_GETOUT_DISPLAY_COUNT, GetoutDisplayCount)
    End Sub

    Private Sub mnuShowMeViaPrefixAndCall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowMeViaPrefixAndCall.Click
        MeFindByConcept()
    End Sub

    ''' <summary>
    ''' Two menu items share this handler and both open the snapshot finder.
    ''' </summary>
    Private Sub mnuShowMeViaSnapshot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowMeViaSnapshot.Click, mnuFindSnapshotAll.Click
        MeFindBySnapshot()
    End Sub

    Private Sub mnuFindGetout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindGetout.Click
        MeFindGetout()
    End Sub

    Private Sub mnuReplaceWithGetin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReplaceWithGetin.Click
        MeReplaceWithGetin()
    End Sub

    Private Sub mnuGetoutLimitOnMaxLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGetoutLimitOnMaxLevel.Click
        ' Toggles the level limit for database lookups; UpdateDep refreshes the form so the change
        ' takes effect.
        SqdbLimitOnLevelFlag = Not SqdbLimitOnLevelFlag
        UpdateDep()
    End Sub

    Private Sub mnuGenerateMoreGetouts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGenerateMoreGetouts.Click
        SnapGenerateGetoutX.SnapGenerateGetout()
    End Sub

    ''' <summary>
    ''' Sets all four parse flags together; the clear handler below mirrors it, and each single-flag
    ''' toggle also ends with UpdateDep.
    ''' </summary>
    Private Sub mnuSetAllFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetAllFlags.Click
        NoExpandFlag = True : NoExtrapolateFlag = True : NoSplitFlag = True : NoFuzzyFlag = True
        UpdateDep()
    End Sub

    Private Sub mnuClearAllFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearAllFlags.Click
        NoExpandFlag = False : NoExtrapolateFlag = False : NoSplitFlag = False : NoFuzzyFlag = False
        UpdateDep()
    End Sub

    Private Sub mnuNoExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoExpand.Click
        NoExpandFlag = Not NoExpandFlag
        UpdateDep()
    End Sub

    Private Sub mnuNoExtrapolate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoExtrapolate.Click
        NoExtrapolateFlag = Not NoExtrapolateFlag
        UpdateDep()
    End Sub

    Private Sub mnuNoSplit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoSplit.Click
        NoSplitFlag = Not NoSplitFlag
        UpdateDep()
    End Sub

    Private Sub mnuNoFuzzy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoFuzzy.Click
        NoFuzzyFlag = Not NoFuzzyFlag
        UpdateDep()
    End Sub

    Private Sub mnuDebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDebug.Click
        DebugFlag = Not DebugFlag
        UpdateDep()
    End Sub

    Private Sub mnuViewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewList.Click
        MeViewList()
    End Sub

    Private Sub mnuViewLastGetoutUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLastGetoutUsed.Click
        SqdbDisplayRecordX.SqdbViewRecord()
    End Sub

    Private Sub mnuViewLastSnapshotUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLastSnapshotUsed.Click
        ' Shows nothing while LastSnapshotRecIndex is 0 or less.
        If LastSnapshotRecIndex > 0 Then SNAPVIEWX.SnapshotDatabaseView(LastSnapshotRecIndex)
    End Sub

    Private Sub mnuViewFormation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewFormation.Click
        FormationView(Me, PrCurStateData, "Formation bitmap - " & PrSeqDbName & "-" & CStr(PrSeqIndex4))
    End Sub

    Private Sub FormationDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormationDataToolStripMenuItem.Click
        ViewText("Formation Data", StateDataRoutinesX.StateDataDebugGetStr(PrCurStateData, ExecuteCall1X.XEQ.CLEAR, 0))
    End Sub

    Private Sub mnuViewDancerData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDancerData.Click
        ExecDebug.StateDataDebugMsg(Me, "Dancers after line " & CStr(PrNText), PrCurStateData)
    End Sub

    Private Sub mnuViewDatesUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDatesUsed.Click
        Dim UpdateReturn As Boolean
        SeqIoRoutX.SeqDateEdit(PrSeqDbName, PrSeqIndex4, UpdateReturn)
    End Sub

    ''' <summary>
    ''' Takes each line's level as the highest level among the handles its call name parses to,
    ''' after parentheses are removed. Blank or unparsable lines are left out of the report. The
    ''' sequence level is the largest line level.
    ''' </summary>
    Private Sub mnuViewLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLevel.Click
        Dim Sb As New System.Text.StringBuilder
        Dim MaxLevel As Integer = 0
        For I As Integer = 1 To PrNText
            ' Handl has indexes 0 to 50; the loop below reads indexes 1 to NHandl.
            Dim Handl(50) As Short
            Dim NHandl, LevelIndex As Integer
            Dim OkFlag, BracketFlag As Boolean
            Dim ErrorStr As String = String.Empty
            Dim Work As String = RemoveParenX.RemoveParentheses(PrText(I), RemoveParenX.ParenType.NORMAL).Trim
            If Work.Length = 0 Then Continue For
            PARSCNAMX.ParseCallName(Work, NHandl, Handl, LevelIndex, OkFlag, ErrorStr, BracketFlag, 16)
            If Not OkFlag Then Continue For
            Dim LineLevel As Integer = 0
            For J As Integer = 1 To NHandl
                ' Example: a line whose handles have level indexes 2 and 4 gets level 4.
                LineLevel = Math.Max(LineLevel, Csds2X.ListDatabase.HandleToLevelIndex(Handl(J)))
            Next J
            MaxLevel = Math.Max(MaxLevel, LineLevel)
            ' The level text is padded to 8 characters so it forms a column before the line text.
            Sb.AppendLine(LEVROUTX.LevelIndToLevelStr(LineLevel, 0).PadRight(8) & PrText(I))
        Next I
        ViewText("Level", "Sequence level: " & LEVROUTX.LevelIndToLevelStr(MaxLevel, 0) & vbCrLf & vbCrLf & Sb.ToString)
    End Sub

    Private Sub mnuHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mnuHelp.MouseDown
        ' Stores where the Help menu was pressed, in form coordinates, so the Click handler that
        ' follows MouseDown can open the help popup at that spot.
        PopupLocation.X = e.Location.X + MainMenu1.Left + mnuHelp.Bounds.Left
        PopupLocation.Y = e.Location.Y + MainMenu1.Top
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ContextMenuHelp.Show(Me, PopupLocation)
    End Sub

    Private Sub mnuPopupHelpEditSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupHelpEditSeq.Click
        EditHelpVisibleFlag = Not EditHelpVisibleFlag
        UpdateEditHelp()
    End Sub

    Private Sub cmdHelpFasr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelpFasr.Click
        MyMsgBox2X.MyMsgBoxOk("FASR: formation, arrangement, sequence and relationship of the dancers after the last line" & vbCrLf & _
            "(the perm of the formation in the GETIN and GETOUT databases).")
    End Sub

    Private Sub cmdHexAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHexAdjust.Click
        MeHexAdjust()
    End Sub

    ''' <summary>
    ''' Toggles showing whether the dancers are back at home (as squared up).
    ''' </summary>
    Private Sub cmdResolveToHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResolveToHome.Click
        PrResolveToHomeFlag = Not PrResolveToHomeFlag
        UpdatePictures()
        UpdateDep()
    End Sub

    Private Sub cmdJoin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdJoin.Click
        ' Layout 0 joins the pictures. Layouts 1 (vertical) and 2 (horizontal) split them and
        ' force DisplayBeforePictureFlag on, while joining leaves that flag as it is.
        PictureLayout = 0
        UpdatePictures()
    End Sub

    Private Sub cmdSplitVert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSplitVert.Click
        PictureLayout = 1
        DisplayBeforePictureFlag = True
        UpdatePictures()
        UpdateDep()
    End Sub

    Private Sub cmdSplitHori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSplitHori.Click
        PictureLayout = 2
        DisplayBeforePictureFlag = True
        UpdatePictures()
        UpdateDep()
    End Sub

    ' Button1 (MINUS) and Button2 (PLUS) make the dancers smaller or larger; Button3 redraws.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Shrinks in steps of 4 and never goes below DANCER_SIZE_MIN; for example, MIN + 2 becomes
        ' MIN after one click.
        DancerSize = Math.Max(DANCER_SIZE_MIN, DancerSize - 4)
        UpdatePictures()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Grows in steps of 4 and never goes above DANCER_SIZE_MAX.
        DancerSize = Math.Min(DANCER_SIZE_MAX, DancerSize + 4)
        UpdatePictures()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        UpdateProcessed()
    End Sub

    ''' <summary>
    ''' The star and print-list boxes, like the difficulty and rating combos below, only refresh the
    ''' dependent state through UpdateDep.
    ''' </summary>
    Private Sub chkStar_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStar.CheckStateChanged, chkPrintList.CheckStateChanged
        UpdateDep()
    End Sub

    Private Sub comboDifficulty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboDifficulty.SelectedIndexChanged, comboRating.SelectedIndexChanged
        UpdateDep()
    End Sub

#End Region

End Class
