''' <summary>
''' Edits one date (DateId) of the dates database: its day, group and location, the sequences used
''' (RichTextBox1, sequence list text), the music played (GridControl1) and the other fields
''' (level, squares, money, notes).
''' </summary>
Partial Friend Class frmDateEditItem

    ''' <summary>
    ''' Working copy of the date's music, in playing order and zero-based. The grid rows are rebuilt
    ''' from it, the remove, move and import actions edit it, and MeSave copies it into a 1-based
    ''' array for the database.
    ''' </summary>
    Private MusicIds As New List(Of Integer)

    '----------------------------------------------------------------------------------------
    ' Load, layout, close
    '----------------------------------------------------------------------------------------
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' While FormLoadIpFlag is True, MeChanged does not mark the form dirty and MeResize does
        ' nothing, so filling the controls during load is not taken as a user edit.
        FormLoadIpFlag = True
        Try
            ' Stays True while the form is open; Me_FormClosed clears it.
            DateEditItemLoadedFlag = True
            SetPictureRout.FormSetIcon(Me, 139)
            ' The font name and size come from the registry, with Courier New at 10 points as the
            ' default.
            DateEditFontName = RegistryX.RegistryReadString(REG_FONT_NAME, "Courier New")
            DateEditFontSize = RegistryX.RegistryReadFontsize(REG_FONT_SIZE, 10.0F)
            RichTextBox1.Font = New Font(DateEditFontName, DateEditFontSize)
            MeToolbarsInit()
            MeGridInit()
            MeFillCombo(comboGroup, Csds2X.DatesDatabase.GetGroupArray())
            MeFillCombo(comboLocation, Csds2X.DatesDatabase.GetLocationArray())
            DateTimePicker1.Format = DateTimePickerFormat.Long
            MeLoadData()
            ' The stored tab index is limited to the range 0 to 2, with 0 as the default.
            SSTab1.SelectedIndex = RegistryX.RegistryReadInt32WithRange(REG_TAB, 0, 2, 0)
            FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' This line is outside the Try, so the flag is cleared even when loading throws; otherwise
        ' the form would ignore every later edit and resize. MeResize then does the first layout,
        ' which was skipped while the flag was set.
        FormLoadIpFlag = False
        MeResize()
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        ' Handles both Shown and Activated. Clearing ThisFormFtt means the focus moves to the
        ' sequence text only once, on whichever event comes first, so later activations keep the
        ' user's focus.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        Misc.SetFocusTo(RichTextBox1)
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        ' Skipped while loading and while minimized, since a minimized client area gives no useful
        ' size.
        If FormLoadIpFlag OrElse Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Try
            ' The tab control fills the client area to the right of and below its own position,
            ' with an 8-pixel margin, and above the status strip when that is visible. For
            ' example, a client area of 800 by 600 with the tab at (8, 40) and a 22-pixel strip
            ' gives W = 784 and H = 530.
            Dim W As Integer = Me.ClientSize.Width - SSTab1.Left - 8
            Dim H As Integer = Me.ClientSize.Height - SSTab1.Top - 8 - If(StatusStrip1.Visible, StatusStrip1.Height, 0)
            ' When the space is under 100 pixels in either direction, nothing is resized and the
            ' last good layout stays.
            If W < 100 OrElse H < 100 Then Exit Sub
            SSTab1.Size = New Size(W, H)
            ' Both tab pages are laid out the same way: the toolbar goes at (4, 4) and its control
            ' fills the area below it with 4-pixel margins. The size is always taken from
            ' TabPage0.
            For Each Pair As KeyValuePair(Of ToolStrip, Control) In {New KeyValuePair(Of ToolStrip, Control)(ToolbarSeq, RichTextBox1),
                                                                     New KeyValuePair(Of ToolStrip, Control)(ToolbarMusic, GridControl1)}
                Pair.Key.Location = New Point(4, 4)
                Dim Top As Integer = Pair.Key.Bottom + 4
                ' Math.Max stops negative sizes when the page is smaller than the toolbar.
                Pair.Value.SetBounds(4, Top, Math.Max(0, TabPage0.ClientSize.Width - 8), Math.Max(0, TabPage0.ClientSize.Height - Top - 4))
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S saves. Escape or Ctrl+Q closes, and closing still passes through the save prompt
        ' in Me_FormClosing.
        If e.Control AndAlso e.KeyCode = Keys.S Then
            e.Handled = True
            MeSave()
        ElseIf e.KeyCode = Keys.Escape OrElse (e.Control AndAlso e.KeyCode = Keys.Q) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a dirty form asks. Yes saves, and the close is cancelled if the save fails, for
        ' example because the sequence list has errors. No closes without saving. Cancel keeps the
        ' form open.
        If Not DirtyFlag Then Exit Sub
        Select Case MyMsgBox2X.MyMsgBox2("Save the changes to this date?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Edit Date",
                                         MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "")
            Case MsgBoxResult.Yes
                If Not MeSave() Then e.Cancel = True
            Case MsgBoxResult.Cancel
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' The tab and window properties are saved however the form was closed, and Me_Load reads them
    ''' on the next open.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        DateEditItemLoadedFlag = False
        RegistryX.RegistryWriteInt32(REG_TAB, SSTab1.SelectedIndex)
        FormPropertiesSaveNew(Me, Me.Name)
    End Sub

    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SSTab1.SelectedIndexChanged
        MeResize()
    End Sub

    Private Sub mnuUsedSequences_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUsedSequences.DropDownOpened, mnuUsedSequences.Click
        ' The clear, sort and count items are enabled only when the sequence text has more than
        ' white space.
        Dim AnyFlag As Boolean = RichTextBox1.Text.Trim.Length > 0
        mnuUsedSequencesClear.Enabled = AnyFlag
        mnuEditSort.Enabled = AnyFlag
        mnuFreqCount.Enabled = AnyFlag
    End Sub

    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        ' Remove and quick-list items need a focused grid row with an Id above zero.
        Dim RowFlag As Boolean = XtraGridGetUniqueIdOfFocusedRow(GridControl1) > 0
        mnuPopupRemove.Enabled = RowFlag
        mnuPopupQuickListAdd.Enabled = RowFlag
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------------
    ' Data
    '----------------------------------------------------------------------------------------
    Private Sub MeFillCombo(ByVal Combo As ComboBox, ByVal Items() As String)
        ' Index 0 of the array is skipped and empty entries are dropped; for example, {"", "Hall",
        ' "", "Club"} gives Hall and Club.
        Combo.Items.Clear()
        For I As Integer = 1 To Items.Length - 1
            If Not String.IsNullOrEmpty(Items(I)) Then Combo.Items.Add(Items(I))
        Next
    End Sub

    Private Sub MeLoadData()
        ' The flag is saved and restored so this can run both during load (flag already True) and
        ' later from Restore or after a save, without any of its control updates marking the form
        ' dirty.
        Dim SaveFlag As Boolean = FormLoadIpFlag
        FormLoadIpFlag = True
        Try
            Dim DateUsedStr As String = "", LocationStr As String = "", GroupStr As String = ""
            Dim DbNames() As String = Nothing, RangeStrs() As String = Nothing
            Dim NDb As Integer
            Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateUsedStr, LocationStr, GroupStr, DbNames, RangeStrs, NDb)
            Dim Sb As New System.Text.StringBuilder
            ' Each database becomes an upper-cased name line followed by its range string,
            ' indented three spaces, with blocks separated by a line break. For example, databases
            ' abc with "1-5,9" and xyz with "3" give "ABC", "   1-5,9", "XYZ", "   3".
            For I As Integer = 1 To NDb
                If Sb.Length > 0 Then Sb.Append(vbCrLf)
                Sb.Append(DbNames(I).Trim.ToUpper & vbCrLf)
                Sb.Append("   " & RangeStrs(I).Trim)
            Next
            RichTextBox1.Text = Sb.ToString
            OrigText = RichTextBox1.Text
            Csds2X.DatesDatabase.AuxilliaryDataRead(DateId, OrigDataRec)
            OrigGroupStr = GroupStr
            OrigLocationStr = LocationStr
            comboGroup.Text = GroupStr
            comboLocation.Text = LocationStr
            With OrigDataRec
                ' An invalid stored date leaves the picker at its current value.
                If DateTimeRoutX.DateIsValid(.DanceDate) Then DateTimePicker1.Value = .DanceDate
                txtLevelStr.Text = .LevelStr
                ' Numbers below zero are shown as empty boxes (see MeNumberStr).
                txtNumberOfSquares.Text = MeNumberStr(.NumberOfSquares)
                txtIncome.Text = MeNumberStr(.Income)
                txtPlaneFare.Text = MeNumberStr(.PlaneFare)
                txtLodgingCost.Text = MeNumberStr(.LodgingCost)
                txtMileage.Text = MeNumberStr(.Mileage)
                txtContact.Text = .ContactInfoStr
                txtContract.Text = .ContractDetailsStr
                txtOtherExpenses.Text = .OtherExpensesStr
                txtSharedProgramWith.Text = .SharedProgramWith
                txtPerIDiemDays.Text = MeNumberStr(.PerDiemDays)
                txtPerDiemLocation.Text = .PerDiemLocation
                chkWithSpouse.Checked = .WithSpouseFlag
                txtNotes.Text = .NotesStr
            End With
            Dim GotFlag As Boolean
            Dim Ids() As Integer = Csds2X.DatesDatabase.MusicHistoryRead(DateId, GotFlag)
            MusicIds.Clear()
            ' The history array is read from index 1; index 0 is not a music Id.
            For I As Integer = 1 To Ids.Length - 1
                MusicIds.Add(Ids(I))
            Next
            ' -1 keeps focus on the row that was focused, when its Id is still listed.
            MeMusicPopulate(-1)
            ' FormCaption has to be set here, because MeSetDirty builds the window title from it
            ' and adds " *" when there are unsaved changes.
            FormCaption = "Date - " & TimeConvertX.GetDateStrFromDate(DateTimePicker1.Value) & "  (" & DateId & ")"
            lblUniqueId.Text = "ID " & DateId
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The flag is restored and the dirty state cleared even after an exception, so a failed
        ' read leaves the form unmarked.
        FormLoadIpFlag = SaveFlag
        MeSetDirty(False)
    End Sub

    ''' <summary>Unset numbers (-1) show as empty boxes.</summary>
    Private Function MeNumberStr(ByVal Value As Double) As String
        ' A value of 0 shows as "0"; only negative values, which mean unset, become empty.
        Return If(Value < 0, "", Value.ToString)
    End Function

    ''' <summary>
    ''' Empty or unparsable text gives -1, so an empty box is saved as -1 and loads back as an empty
    ''' box. Parsing uses the current culture.
    ''' </summary>
    Private Function MeNumberFromText(ByVal Txt As String) As Double
        Dim D As Double
        If Double.TryParse(Txt.Trim, D) Then Return D
        Return -1
    End Function

    ''' <summary>Writes the date; False when the sequence list has errors.</summary>
    Private Function MeSave() As Boolean
        Try
            Dim Dbs As List(Of String) = Nothing
            Dim Indexes As List(Of Integer) = Nothing
            Dim ValidFlag As Boolean
            ' The text is parsed into two parallel lists, database names and indices. On errors,
            ' the sequences tab is shown and False is returned, which also cancels a close in
            ' Me_FormClosing.
            DanceRout3.SeqListItemsFromText(RichTextBox1.Text, Dbs, Indexes, ValidFlag)
            If Not ValidFlag Then
                MyMsgBox2X.MyMsgBoxExclamation("The list of sequences has errors; correct them first.")
                SSTab1.SelectedIndex = 0
                Return False
            End If
            ' one range string for each database, indices ascending
            Dim ByDb As New SortedDictionary(Of String, SortedSet(Of Integer))(StringComparer.OrdinalIgnoreCase)
            For I As Integer = 0 To Dbs.Count - 1
                If Not ByDb.ContainsKey(Dbs(I)) Then ByDb(Dbs(I)) = New SortedSet(Of Integer)
                ByDb(Dbs(I)).Add(Indexes(I))
            Next
            Dim NDb As Integer = ByDb.Count
            ' The arrays have NDb + 1 slots with slot 0 unused, the same 1-based layout that
            ' PrimaryDataRead returns and MeLoadData reads.
            Dim DbNames(NDb) As String, RangeStrs(NDb) As String
            Dim N As Integer = 0
            For Each Pair As KeyValuePair(Of String, SortedSet(Of Integer)) In ByDb
                N += 1
                DbNames(N) = Pair.Key
                ' Each database's indices are formatted as a list text. Its first line is dropped,
                ' and each remaining line is trimmed, cut of trailing commas and joined with
                ' commas. For example, lines "ABC", "   1-5,", "   9" give "1-5,9".
                Dim Text As String = DanceRout3.SeqListTextFromItems(Enumerable.Repeat(Pair.Key, Pair.Value.Count).ToList, Pair.Value.ToList)
                RangeStrs(N) = String.Join(",", Text.Split(New String() {vbCrLf}, StringSplitOptions.None).Skip(1).Select(Function(L) L.Trim.TrimEnd(","c)))
            Next
            Csds2X.DatesDatabase.PrimaryDataWrite(DateId, NDb, DbNames, RangeStrs, comboLocation.Text.Trim, comboGroup.Text.Trim)
            ' Starts from the loaded record, so any field the form does not show is written back
            ' as it was read.
            Dim Rec As clsDatesDatabase.DateAuxilliaryDataRecord = OrigDataRec
            With Rec
                .DanceDate = DateTimePicker1.Value.Date
                .LevelStr = txtLevelStr.Text.Trim
                ' Whole-number fields are rounded with Math.Round, which rounds halves to even
                ' (2.5 gives 2, 3.5 gives 4); an empty box stays -1.
                .NumberOfSquares = CInt(Math.Round(MeNumberFromText(txtNumberOfSquares.Text)))
                .Income = CSng(MeNumberFromText(txtIncome.Text))
                .PlaneFare = CSng(MeNumberFromText(txtPlaneFare.Text))
                .LodgingCost = CSng(MeNumberFromText(txtLodgingCost.Text))
                .Mileage = CInt(Math.Round(MeNumberFromText(txtMileage.Text)))
                .ContactInfoStr = txtContact.Text
                .ContractDetailsStr = txtContract.Text
                .OtherExpensesStr = txtOtherExpenses.Text
                .SharedProgramWith = txtSharedProgramWith.Text
                .PerDiemDays = CSng(MeNumberFromText(txtPerIDiemDays.Text))
                .PerDiemLocation = txtPerDiemLocation.Text.Trim
                .WithSpouseFlag = chkWithSpouse.Checked
                .NotesStr = txtNotes.Text
            End With
            Csds2X.DatesDatabase.AuxilliaryDataWrite(DateId, Rec)
            ' Slot 0 is unused; the Ids go in slots 1 to Count, in grid order.
            Dim Ids(MusicIds.Count) As Integer
            For I As Integer = 1 To MusicIds.Count
                Ids(I) = MusicIds(I - 1)
            Next
            Csds2X.DatesDatabase.MusicHistoryWrite(DateId, MusicIds.Count, Ids)
            ' ModifiedFlag tells the caller the date was written. Reloading shows the stored form
            ' of the sequence text and clears the dirty state.
            ModifiedFlag = True
            MeLoadData()
            Return True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Reached only after an exception; returning False keeps the form open when this was
        ' called while closing.
        Return False
    End Function

    Private Sub MeSetDirty(ByVal NewDirtyFlag As Boolean)
        DirtyFlag = NewDirtyFlag
        mnuEditSaveChanges.Enabled = NewDirtyFlag
        mnuEditRestore.Enabled = NewDirtyFlag
        ' The toolbar Save button is enabled only after MeToolbarsInit has given TTTOP(0) a valid
        ' value.
        If TTTOP(0) >= 0 Then ToolbarRoutX.TbButtonEnable(ToolbarTop, TTTOP(0), NewDirtyFlag)
        If Not String.IsNullOrEmpty(FormCaption) Then Me.Text = FormCaption & If(NewDirtyFlag, " *", "")
    End Sub

    Private Sub MeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker1.ValueChanged, comboGroup.SelectedIndexChanged,
            comboLocation.SelectedIndexChanged, RichTextBox1.TextChanged, txtLevelStr.TextChanged, txtNumberOfSquares.TextChanged,
            txtIncome.TextChanged, txtPlaneFare.TextChanged, txtLodgingCost.TextChanged, txtMileage.TextChanged, txtContact.TextChanged,
            txtOtherExpenses.TextChanged, txtNotes.TextChanged, txtContract.TextChanged, txtSharedProgramWith.TextChanged,
            txtPerIDiemDays.TextChanged, txtPerDiemLocation.TextChanged, chkWithSpouse.CheckedChanged, comboGroup.TextChanged, comboLocation.TextChanged
        ' Changes made while FormLoadIpFlag is set come from code, not the user, and are ignored.
        If Not FormLoadIpFlag Then MeSetDirty(True)
    End Sub

    Private Sub MeNumberKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtIncome.KeyPress, txtPlaneFare.KeyPress,
            txtLodgingCost.KeyPress, txtPerIDiemDays.KeyPress
        ' The money and per-diem boxes get argument 1 here; the whole-number boxes below get 0.
        KeyPressX.KeyPressForceNumericValue(e, 1)
    End Sub

    Private Sub MeIntegerKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNumberOfSquares.KeyPress, txtMileage.KeyPress
        KeyPressX.KeyPressForceNumericValue(e, 0)
    End Sub

    Private Sub mnuEditSaveChanges_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSaveChanges.Click
        MeSave()
    End Sub

    Private Sub mnuEditRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditRestore.Click
        MeLoadData()
    End Sub

    ''' <summary>The text of a field in a larger editor.</summary>
    Private Sub MeEditField(ByVal Box As TextBox, ByVal Caption As String)
        Dim Txt As String = Box.Text
        Dim Changed As Boolean
        ' The box is updated only when the editor reports a change, and that update raises
        ' TextChanged, which marks the form dirty.
        EditTextX.EditText(Caption, Caption, Txt, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 0)
        If Changed Then Box.Text = Txt
    End Sub

    Private Sub cmdContactInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdContactInfo.Click
        MeEditField(txtContact, "Contact information")
    End Sub

    Private Sub cmdContractDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdContractDetails.Click
        MeEditField(txtContract, "Contract details")
    End Sub

    Private Sub cmdNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNotes.Click
        MeEditField(txtNotes, "Notes")
    End Sub

    Private Sub cmdOtherExpenses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOtherExpenses.Click
        MeEditField(txtOtherExpenses, "Other expenses")
    End Sub

    Private Sub cmdSharedProgramWith_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSharedProgramWith.Click
        MeEditField(txtSharedProgramWith, "Shared program with")
    End Sub

    '----------------------------------------------------------------------------------------
    ' Toolbars
    '----------------------------------------------------------------------------------------
    Private Sub MeToolbarsInit()
        ' TbInit fills TTTOP, TTSEQ, TTMUS, TL and TG with the tags of the buttons added next; the
        ' ItemClicked handlers compare each clicked button's tag with these values.
        ToolbarRoutX.TbInit(ToolbarTop, MainX.MasterImageList, TTTOP)
        ToolbarRoutX.TbAddWithMenu(ToolbarTop, TTTOP(0), 18, "Save changes  (Ctrl+S)", mnuEditSaveChanges)
        ToolbarRoutX.TbAddWithMenu(ToolbarTop, TTTOP(1), 34, "Restore", mnuEditRestore)
        ToolbarRoutX.TbInit(ToolbarSeq, MainX.MasterImageList, TTSEQ)
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(0), 2, "Add sequences (browse a database)")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(1), 8, "Edit the sequences in a grid")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(2), 46, "Add the used sequences of a dance")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(3), 91, "Sort")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(4), 164, "Frequency count")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(5), 33, "Font")
        ToolbarRoutX.TbAdd(ToolbarSeq, TTSEQ(6), 98, "Clear the list")
        ToolbarRoutX.TbInit(ToolbarMusic, MainX.MasterImageList, TTMUS)
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(0), 98, "Remove from the list")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(1), 25, "Move to top")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(2), 26, "Move up")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(3), 27, "Move down")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(4), 28, "Move to bottom")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(5), 75, "Clear the list")
        ToolbarRoutX.TbAdd(ToolbarMusic, TTMUS(6), 46, "Add the music played at a dance")
        ToolbarRoutX.TbInit(ToolbarLocation, MainX.MasterImageList, TL)
        ToolbarRoutX.TbAdd(ToolbarLocation, TL(0), 8, "Edit the location table")
        ToolbarRoutX.TbInit(ToolbarGroup, MainX.MasterImageList, TG)
        ToolbarRoutX.TbAdd(ToolbarGroup, TG(0), 8, "Edit the group table")
    End Sub

    Private Sub ToolbarTop_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarTop.ItemClicked
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        If V = TTTOP(0) Then
            MeSave()
        ElseIf V = TTTOP(1) Then
            MeLoadData()
        End If
    End Sub

    Private Sub ToolbarSeq_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarSeq.ItemClicked
        Select Case NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
            Case TTSEQ(0) : MeSeqBrowse()
            Case TTSEQ(1) : MeSeqEditByItem()
            Case TTSEQ(2) : MeSeqImportFromDance()
            Case TTSEQ(3) : MeSeqSort()
            Case TTSEQ(4) : MeSeqFreqCount()
            Case TTSEQ(5) : MeFont()
            Case TTSEQ(6) : RichTextBox1.Text = ""
        End Select
    End Sub

    Private Sub ToolbarMusic_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarMusic.ItemClicked
        Select Case NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
            Case TTMUS(0) : MeMusicRemove()
            ' Moving by minus or plus the item count clamps the move to the first or last position
            ' in MeMusicMove.
            Case TTMUS(1) : MeMusicMove(-MusicIds.Count)
            Case TTMUS(2) : MeMusicMove(-1)
            Case TTMUS(3) : MeMusicMove(1)
            Case TTMUS(4) : MeMusicMove(MusicIds.Count)
            Case TTMUS(5) : MeMusicClear()
            Case TTMUS(6) : MeMusicImportFromDance()
        End Select
    End Sub

    Private Sub ToolbarLocation_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarLocation.ItemClicked
        ' The current text is passed to the table editor and may come back changed. The combo is
        ' then refilled from the table, and the returned text is put back only when it is not
        ' empty.
        Dim Id As Integer, Changed As Boolean, Txt As String = comboLocation.Text
        Csds2X.DatesDatabase.ViewLocationTable(Id, Changed, Txt)
        MeFillCombo(comboLocation, Csds2X.DatesDatabase.GetLocationArray())
        If Not String.IsNullOrEmpty(Txt) Then comboLocation.Text = Txt
    End Sub

    Private Sub ToolbarGroup_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarGroup.ItemClicked
        Dim Id As Integer, Changed As Boolean, Txt As String = comboGroup.Text
        Csds2X.DatesDatabase.ViewGroupTable(Id, Changed, Txt)
        MeFillCombo(comboGroup, Csds2X.DatesDatabase.GetGroupArray())
        If Not String.IsNullOrEmpty(Txt) Then comboGroup.Text = Txt
    End Sub

    '----------------------------------------------------------------------------------------
    ' Sequences used
    '----------------------------------------------------------------------------------------
    Private Sub MeSeqBrowse()
        Dim F As New frmSeqSel2
        F.OptionMask = 4
        ' The picker gets this form as PassedFormDateEditItem; nothing is read back here after the
        ' dialog closes.
        F.PassedFormDateEditItem = Me
        F.MinLevelIndex = -1
        F.MaxLevelIndex = -1
        F.SeqDb = ""
        F.ShowDialog()
        F.Dispose()
    End Sub

    Private Sub MeSeqEditByItem()
        Dim F As New frmSeqGridList
        With F
            .FormCaption = FormCaption & " - sequences"
            .FormIcon = MainX.MIL.EDIT_ITEM
            ' The grid editor is filled from the current text, and its result replaces the text
            ' only when it reports a change.
            .PopulateFromRangeStr(RichTextBox1.Text)
            .NameOfList = "Sequences used"
            .ShowAddToPrintListFlag = True
            .ShowAddToDanceFlag = False
            .ShowMoveToAnotherDbFlag = False
            .ShowDialog()
            If .ModifiedFlag Then RichTextBox1.Text = .ContentsStr
        End With
    End Sub

    ''' <summary>Adds the used sequences of a dance the user picks.</summary>
    Private Sub MeSeqImportFromDance()
        Dim DanceName As String = CSDS1.DefaultDanceName
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        ' The name starts as the default dance and is empty afterwards when no dance was chosen.
        If DanceName.Length = 0 Then Exit Sub
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecRead(DanceName, Rec, Ok)
        If Not Ok Then Exit Sub
        Dim Used As String = DanceRout3.FrameSeqListFromFrameIndex(DanceName, Rec, DanceInfoRout.DanceFrmRead(DanceName), 20)
        If Used.Trim.Length = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Dance " & DanceName & " has no used sequences.")
            Exit Sub
        End If
        ' The dance's sequences go below the current text, after trailing white space is cut, so
        ' no blank lines pile up between imports.
        Dim Cur As String = RichTextBox1.Text.TrimEnd
        RichTextBox1.Text = If(Cur.Length > 0, Cur & vbCrLf, "") & Used
    End Sub

    Private Sub cmdImportFromDance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImportFromDance.Click
        MeSeqImportFromDance()
    End Sub

    Private Sub MeSeqSort()
        Dim Dbs As List(Of String) = Nothing
        Dim Indexes As List(Of Integer) = Nothing
        Dim ValidFlag As Boolean
        DanceRout3.SeqListItemsFromText(RichTextBox1.Text, Dbs, Indexes, ValidFlag)
        If Not ValidFlag Then
            MyMsgBox2X.MyMsgBoxExclamation("The list of sequences has errors; correct them first.")
            Exit Sub
        End If
        Dim Order As List(Of Integer) = Enumerable.Range(0, Dbs.Count).ToList
        ' Sorts positions, not the lists themselves: by database name in ordinal order, then by
        ' index. Repeated items are kept, and the text is rebuilt from the reordered pairs.
        Order.Sort(Function(A, B) If(Dbs(A) = Dbs(B), Indexes(A).CompareTo(Indexes(B)), String.CompareOrdinal(Dbs(A), Dbs(B))))
        RichTextBox1.Text = DanceRout3.SeqListTextFromItems(Order.ConvertAll(Function(I) Dbs(I)), Order.ConvertAll(Function(I) Indexes(I)))
    End Sub

    Private Sub mnuEditSort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSort.Click
        MeSeqSort()
    End Sub

    Private Sub MeSeqFreqCount()
        Dim Dbs As List(Of String) = Nothing
        Dim Indexes As List(Of Integer) = Nothing
        Dim ValidFlag As Boolean
        DanceRout3.SeqListItemsFromText(RichTextBox1.Text, Dbs, Indexes, ValidFlag)
        ' Nothing is counted when no item was parsed.
        If Dbs.Count = 0 Then Exit Sub
        Dim SeqList As New clsPrintList
        SeqList.Clear()
        For I As Integer = 0 To Dbs.Count - 1
            ' Each occurrence is added with a count of 1, and the list is sorted before the scan
            ' and display.
            SeqList.AddItem(Dbs(I), Indexes(I), 1)
        Next
        SeqList.Sort()
        SeqListFreqCountScanAndDisplay(Me, SeqList, "Frequency Count - " & FormCaption)
    End Sub

    Private Sub mnuFreqCount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFreqCount.Click
        MeSeqFreqCount()
    End Sub

    Private Sub mnuUsedSequencesClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUsedSequencesClear.Click
        RichTextBox1.Text = ""
    End Sub

    Private Sub mnuSeqImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqImport.Click
        MeSeqImportFromDance()
    End Sub

    Private Sub MeFont()
        Dim F As New FontDialog With {.Font = RichTextBox1.Font}
        ' Cancel leaves the font as it was. A chosen font is applied and stored, so Me_Load uses
        ' it next time.
        If F.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        RichTextBox1.Font = F.Font
        RegistryX.RegistryWriteString(REG_FONT_NAME, F.Font.Name)
        RegistryX.RegistryWriteSingle(REG_FONT_SIZE, F.Font.Size)
    End Sub

    Private Sub mnuFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFont.Click
        MeFont()
    End Sub

    '----------------------------------------------------------------------------------------
    ' Music played on the date
    '----------------------------------------------------------------------------------------
    Private Sub MeGridInit()
        MeGridInfo = New clsGridDataInformation
        With MeGridInfo
            ' The UNIQUEID column has width 0. Its field is also the key passed to
            ' XtraGridCreateFromGridInfo, and it is the value the focus and selection calls read.
            .ColumnAdd(FIELDNAME_INDEX, 40, -1, "", 129, "#")
            .ColumnAdd(FIELDNAME_TITLE, 240, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_LABEL_AND_NUMBER, 120, -1, "", 2, "Label")
            .ColumnAdd(FIELDNAME_RATING, 50, -1, "", 129, "")
            .ColumnAdd(FIELDNAME_COMMENTS, 240, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_UNIQUEID, 0, -1, "", 129, "")
        End With
        XtraGridInitGridView(GridControl1, GRID_SAVE, 0, 0)
        GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUEID)
    End Sub

    Private Sub MeMusicPopulate(ByVal FocusId As Integer)
        Try
            ' -1 means keep the row focused now; 0 means restore no focus, since only values above
            ' 0 are selected at the end.
            If FocusId < 0 Then FocusId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            For I As Integer = 0 To MusicIds.Count - 1
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(MusicIds(I), Found)
                Dim Row As DataRow = GridDataTable.NewRow
                ' The # column shows the 1-based playing position.
                Row(FIELDNAME_INDEX) = I + 1
                Row(FIELDNAME_UNIQUEID) = MusicIds(I)
                If Found Then
                    Row(FIELDNAME_TITLE) = Rec.Title
                    Row(FIELDNAME_LABEL_AND_NUMBER) = Csds2X.MusicLabels.IdToLabelName(Rec.LabelId, 0) & " " & Rec.LabelNumber
                    Row(FIELDNAME_RATING) = Rec.Rating
                    Row(FIELDNAME_COMMENTS) = Rec.Comments
                Else
                    ' An Id with no record in the music database still gets a row, so it can be
                    ' seen, moved or removed.
                    Row(FIELDNAME_TITLE) = "(not in the music database)"
                End If
                GridDataTable.Rows.Add(Row)
            Next
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            If FocusId > 0 Then XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, FocusId, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Called by the music database after a music item changed.</summary>
    Public Sub UpdateItemByUniqueId(ByVal UniqueId As Integer)
        ' The grid is rebuilt only when the changed item is on this date's list.
        If MusicIds.Contains(UniqueId) Then MeMusicPopulate(-1)
    End Sub

    Private Sub MeMusicRemove()
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If Id <= 0 OrElse Not MusicIds.Contains(Id) Then Exit Sub
        Dim I As Integer = MusicIds.IndexOf(Id)
        MusicIds.RemoveAt(I)
        ' Focus goes to the item that took the removed one's place, or to the new last item. For
        ' example, removing 4 from [7, 9, 4] (I = 2) leaves [7, 9] and focuses
        ' MusicIds(Math.Min(2, 1)) = 9. An empty list passes 0, so no row is focused.
        MeMusicPopulate(If(MusicIds.Count > 0, MusicIds(Math.Min(I, MusicIds.Count - 1)), 0))
        MeSetDirty(True)
    End Sub

    Private Sub MeMusicMove(ByVal Delta As Integer)
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        Dim I As Integer = MusicIds.IndexOf(Id)
        If I < 0 Then Exit Sub
        ' The target is clamped to the list. For example, with 5 items, I = 3 and Delta = -5, J =
        ' Max(0, Min(4, -2)) = 0. When clamping leaves the item in place, nothing changes and the
        ' form stays clean.
        Dim J As Integer = Math.Max(0, Math.Min(MusicIds.Count - 1, I + Delta))
        If J = I Then Exit Sub
        ' Removing and then inserting at J moves the item, and the others shift by one between the
        ' two positions.
        MusicIds.RemoveAt(I)
        MusicIds.Insert(J, Id)
        MeMusicPopulate(Id)
        MeSetDirty(True)
    End Sub

    Private Sub MeMusicClear()
        If MusicIds.Count = 0 Then Exit Sub
        ' DefaultButton2 makes Cancel the default.
        If MyMsgBox2X.MyMsgBox2("Clear the music list of this date?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2,
                                "Confirm Clear", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        MusicIds.Clear()
        MeMusicPopulate(0)
        MeSetDirty(True)
    End Sub

    ''' <summary>Adds the music played at a dance (its music history) that is not yet listed.</summary>
    Private Sub MeMusicImportFromDance()
        Dim DanceName As String = CSDS1.DefaultDanceName
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        If DanceName.Length = 0 Then Exit Sub
        Dim Items() As DanceInfoRout.DanceMusicItem = DanceInfoRout.DanceMusicHistoryRead(DanceName)
        Dim NAdded As Integer = 0
        ' The history is read from index 1. Ids of zero or less and Ids already listed are
        ' skipped, and new ones are added at the end in history order.
        For I As Integer = 1 To Items.Length - 1
            If Items(I).MusicId > 0 AndAlso Not MusicIds.Contains(Items(I).MusicId) Then
                MusicIds.Add(Items(I).MusicId)
                NAdded += 1
            End If
        Next
        ' When nothing new was found, the grid and the dirty state are left alone.
        If NAdded = 0 Then Exit Sub
        MeMusicPopulate(-1)
        MeSetDirty(True)
    End Sub

    Private Sub mnuMusicRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicRemove.Click, mnuPopupRemove.Click
        MeMusicRemove()
    End Sub

    Private Sub mnuMusicClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicClear.Click
        MeMusicClear()
    End Sub

    Private Sub mnuMoveTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMoveTop.Click
        MeMusicMove(-MusicIds.Count)
    End Sub

    Private Sub mnuMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMoveUp.Click
        MeMusicMove(-1)
    End Sub

    Private Sub mnuMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMoveDown.Click
        MeMusicMove(1)
    End Sub

    Private Sub mnuMoveBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMoveBottom.Click
        MeMusicMove(MusicIds.Count)
    End Sub

    Private Sub mnuAddToQuickList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddToQuickList.Click, mnuPopupQuickListAdd.Click
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If Id <= 0 Then Exit Sub
        Dim AddedFlag As Boolean
        Csds2X.MusicQuick.AddItem(Me, Id, AddedFlag, 2)
    End Sub

    Private Sub mnuAddAllToQuickList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddAllToQuickList.Click
        If MusicIds.Count = 0 Then Exit Sub
        ' Same 1-based layout as in MeSave, with slot 0 unused.
        Dim Ids(MusicIds.Count) As Integer
        For I As Integer = 1 To MusicIds.Count
            Ids(I) = MusicIds(I - 1)
        Next
        Csds2X.MusicQuick.AddSeveralItems(Me, Ids)
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGridCustomize.Click
        XtraGridCustomize(GridControl1, MeGridInfo, "Music", OutputFolder)
    End Sub

End Class
