Partial Friend Class frmDanceEdit

    Private Enum EnumFrameSortBy
        SequenceIdAscending
        Shuffle
    End Enum

    Private SetUpDownIpFlag As Boolean

    '----------------------------------------------------------------------------------------
    ' Control arrays: for each of the 20 frames a title label and box, a toolbar, a filter button
    ' and label, a list label and the sequence list; the 15 problem check boxes.
    '----------------------------------------------------------------------------------------
    Private Sub InitializeControlArrays()
        ' Each frame array gets upper bound 19, one slot for each of the 20 frames, so every frame
        ' loop in this class runs 0 To 19.
        ReDim lblFrameTitle(19), txtFrameTitle(19), ToolbarFrame(19), cmdSeqFilter(19), lblSeqFilter(19), lblSequenceList(19), txtSequenceList(19)
        ' DocTitle and DocPathname get upper bound 12 because the document code uses slots 1 to 12
        ' and never reads slot 0.
        ReDim FrameVisible(19), FrameBackgroundColor(19), DocTitle(12), DocPathname(12)
        ReDim FlagArray(PT_MAX_INDEX), chkProblem(PT_MAX_INDEX)
        ' Element 0 holds the tip timing and element 1 the break timing, as SetUpDown and
        ' UpDownTimer_ValueChanged read and write them.
        ReDim LocalTipTimerRec(1)
        ' These arrays receive the button ids in ToolbarInitialize, so each one must reach the
        ' highest index used for it there; for example, TB needs 0-13 for the 14 frame buttons.
        ' The click handlers compare the clicked item's Tag against these elements.
        ReDim TT(9), TB(13), TU(4), TSH(4), TS(5), TF(9), TDF(9), TD(2), TL(4), TG(4), TQ(2), TA(9)
        ' AutoScroll lets the frame controls extend past the panel, and ChangeAfterFrameIndex
        ' relies on it when it scrolls a frame's list into view.
        PanelNotUsed.AutoScroll = True
        For I As Integer = 0 To 19
            ' White is the starting color of every frame; RefreshBackgroundColors copies this
            ' array onto the list boxes, and mnuToolsFramesEnumerate_Click resets unused frames to
            ' white again.
            FrameBackgroundColor(I) = Color.White
            ' The frame index is appended to each name prefix, so the 20 copies of a control get
            ' distinct names. Every control starts hidden, with a y position of 0, and this method
            ' neither shows nor stacks them.
            lblFrameTitle(I) = New Label With {.Name = PREFIX_LBL_FRAME_TITLE & I, .Text = DanceSelectX.DanceFrameHeaderFromFrameIndex(I) & ":",
                .Location = New Point(8, 0), .Size = New Size(40, 20), .Visible = False}
            txtFrameTitle(I) = New TextBox With {.Name = PREFIX_TXT_FRAME_TITLE & I, .Location = New Point(52, 0), .Size = New Size(260, 22), .Visible = False}
            ToolbarFrame(I) = New ToolStrip With {.Name = PREFIX_TOOLBAR_FRAME & I, .Dock = DockStyle.None, .AutoSize = True, .Visible = False}
            cmdSeqFilter(I) = New Button With {.Name = PREFIX_CMD_SEQ_FILTER & I, .Size = New Size(28, 24), .Visible = False}
            lblSeqFilter(I) = New Label With {.Name = PREFIX_LBL_SEQ_FILTER & I, .AutoSize = True, .Visible = False}
            lblSequenceList(I) = New Label With {.Name = PREFIX_LBL_SEQUENCE_LIST & I, .Text = "List:", .Location = New Point(8, 0), .Size = New Size(40, 20), .Visible = False}
            txtSequenceList(I) = New TextBox With {.Name = PREFIX_TXT_SEQUENCE_LIST & I, .Multiline = True, .ScrollBars = ScrollBars.Vertical,
                .AcceptsReturn = True, .Location = New Point(52, 0), .Size = New Size(600, 60), .Visible = False}
            SetPictureRout.ButtonSetPicture(cmdSeqFilter(I), 72, 0)
            ' All 20 copies of a control share one handler per event, so inside a handler the
            ' frame can only be told apart through the sender.
            AddHandler txtFrameTitle(I).TextChanged, AddressOf txtFrameTitleTextChanged
            AddHandler txtFrameTitle(I).Enter, AddressOf txtFrameTitleEnter
            AddHandler txtFrameTitle(I).KeyPress, AddressOf txtFrameTitleKeyPress
            AddHandler txtSequenceList(I).TextChanged, AddressOf txtSequenceListTextChanged
            AddHandler txtSequenceList(I).DoubleClick, AddressOf txtSequenceListDoubleClick
            AddHandler txtSequenceList(I).Enter, AddressOf txtSequenceListEnter
            AddHandler txtSequenceList(I).KeyDown, AddressOf txtSequenceListKeyDown
            AddHandler ToolbarFrame(I).ItemClicked, AddressOf ToolbarFrameItemClick
            AddHandler cmdSeqFilter(I).Click, AddressOf cmdSeqFilterClickEvent
            AddHandler lblSeqFilter(I).DoubleClick, AddressOf lblSeqFilterDoubleClick
            ' Each frame puts its seven controls into PanelNotUsed rather than directly onto the
            ' form.
            PanelNotUsed.Controls.AddRange(New Control() {lblFrameTitle(I), txtFrameTitle(I), ToolbarFrame(I), cmdSeqFilter(I),
                                                          lblSeqFilter(I), lblSequenceList(I), txtSequenceList(I)})
        Next
        ' problem check boxes: 0-7 in the left column beside lblF1-lblF8, 8-14 on the right
        For I As Integer = 0 To PT_MAX_INDEX
            ' Each box sits 30 pixels below the previous one. For example, box 3 goes to (56,
            ' 118), while box 10 starts the right column and goes to (380, 28 + 2*30) = (380, 88).
            chkProblem(I) = New CheckBox With {.Name = PREFIX_CHK_PROBLEM & I, .AutoSize = False, .Size = New Size(280, 24),
                .Location = If(I <= 7, New Point(56, 28 + I * 30), New Point(380, 28 + (I - 8) * 30))}
            ' One handler serves every problem check box.
            AddHandler chkProblem(I).CheckStateChanged, AddressOf chkProblemCheckStateChanged
            GroupBoxProblemSeqs.Controls.Add(chkProblem(I))
        Next
    End Sub

    ''' <summary>Problem check box Index (0...) stands for problem flag FlagValue.</summary>
    Private Sub SetFlagData(ByVal Index As Integer, ByVal FlagValue As Short)
        ' An index outside 0..PT_MAX_INDEX is ignored silently and nothing changes.
        If Index < 0 OrElse Index > PT_MAX_INDEX Then Exit Sub
        ' FlagArray keeps the flag value behind each box, so cmdEditUserDefinedProblem_Click can
        ' pass it back to SeqProblemEditDescription and re-label the box afterwards.
        FlagArray(Index) = FlagValue
        chkProblem(Index).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagValue))
    End Sub

    ''' <summary>
    ''' TbInit binds a toolbar to the master image list and to its id array. Each TbAdd appends a
    ''' button with an image index and a tooltip, using the given id array element as the button's
    ''' identity. Buttons appear in the order they are added.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            ' All 20 frame toolbars are built with the same TB ids, so the ids name the command
            ' but do not tell the frames apart.
            For I As Integer = 0 To 19
                ToolbarRoutX.TbInit(ToolbarFrame(I), MainX.MasterImageList, TB)
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(0), 2, "Browse sequences to add")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(1), 8, "Edit the sequences in a grid")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(2), 9, "Edit the list text")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(3), 98, "Clear the list")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(4), 63, "Background color of frame")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(5), 91, "Sort by sequence ID")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(6), 92, "Shuffle")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(7), 164, "Frequency count")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(8), 25, "Move frame to top")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(9), 26, "Move frame up")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(10), 27, "Move frame down")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(11), 28, "Move frame to bottom")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(12), 139, "Add the sequences used on a date")
                ToolbarRoutX.TbAdd(ToolbarFrame(I), TB(13), 46, "Add the sequences of a frame of another dance")
            Next
            ' The documents toolbar uses TA ids; GridView3_Navigate enables or disables TA(1) to
            ' TA(9) according to whether a document row is focused.
            ToolbarRoutX.TbInit(ToolbarDocuments, MainX.MasterImageList, TA)
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(0), 70, "Add document")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(1), 9, "Edit title")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(2), 19, "Change document file")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(3), 10, "View document")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(4), 98, "Remove document")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(5), 75, "Remove all documents")
            ' The separator divides the document commands from the four move commands.
            ToolbarRoutX.TbSep(ToolbarDocuments)
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(6), 25, "Move to top")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(7), 26, "Move up")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(8), 27, "Move down")
            ToolbarRoutX.TbAdd(ToolbarDocuments, TA(9), 28, "Move to bottom")
            ToolbarRoutX.TbInit(ToolbarQuick, MainX.MasterImageList, TQ)
            ToolbarRoutX.TbAdd(ToolbarQuick, TQ(0), 70, "New quick list")
            ToolbarRoutX.TbAdd(ToolbarQuick, TQ(1), 98, "No quick list")
            ToolbarRoutX.TbAdd(ToolbarQuick, TQ(2), 2, "Select quick list")
            ToolbarRoutX.TbInit(ToolbarUsed, MainX.MasterImageList, TU)
            ToolbarRoutX.TbAdd(ToolbarUsed, TU(0), 8, "Edit the used sequences in a grid")
            ToolbarRoutX.TbAdd(ToolbarUsed, TU(1), 63, "Background color of the used sequences")
            ToolbarRoutX.TbAdd(ToolbarUsed, TU(2), 200, "Validate the list")
            ToolbarRoutX.TbAdd(ToolbarUsed, TU(3), 164, "Frequency count")
            ToolbarRoutX.TbAdd(ToolbarUsed, TU(4), 98, "Clear the list")
            ToolbarRoutX.TbInit(ToolbarHeld, MainX.MasterImageList, TSH)
            ToolbarRoutX.TbAdd(ToolbarHeld, TSH(0), 8, "Edit the held sequences in a grid")
            ToolbarRoutX.TbAdd(ToolbarHeld, TSH(1), 98, "Clear the list")
            ToolbarRoutX.TbInit(ToolbarSightCall, MainX.MasterImageList, TS)
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(0), 10, "View the list")
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(1), 8, "Edit the list")
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(2), 2, "Select a list")
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(3), 34, "Clear the use counts of the list")
            ' TS(4) is added with an empty tooltip and hidden straight away. It still takes its
            ' id, and ToolbarSightCall_ItemClicked has no branch for it.
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(4), 46, "")
            ToolbarRoutX.TbButtonSetVisible(ToolbarSightCall, TS(4), False)
            ToolbarRoutX.TbAdd(ToolbarSightCall, TS(5), 98, "No sight call list")
            ToolbarRoutX.TbInit(ToolbarTop, MainX.MasterImageList, TT)
            ' The two top-toolbar buttons are built with TbAddWithMenu, which is given mnuSave and
            ' mnuClose together with the ids.
            ToolbarRoutX.TbAddWithMenu(ToolbarTop, TT(0), 18, "Save  (Ctrl+S)", mnuSave)
            ToolbarRoutX.TbAddWithMenu(ToolbarTop, TT(1), 117, "Close", mnuClose)
            ToolbarRoutX.TbInit(ToolbarCallFilter, MainX.MasterImageList, TF)
            ToolbarRoutX.TbAdd(ToolbarCallFilter, TF(0), 97, "Count the calls again")
            ToolbarRoutX.TbAdd(ToolbarCallFilter, TF(1), 98, "Remove the sequences with the selected calls")
            ToolbarRoutX.TbAdd(ToolbarCallFilter, TF(2), 73, "Keep only the sequences with the selected calls")
            ToolbarRoutX.TbInit(ToolbarDateFilter, MainX.MasterImageList, TDF)
            ToolbarRoutX.TbAdd(ToolbarDateFilter, TDF(0), 73, "Exclude all dates")
            ToolbarRoutX.TbAdd(ToolbarDateFilter, TDF(1), 75, "Exclude no date")
            ToolbarRoutX.TbAdd(ToolbarDateFilter, TDF(2), 76, "Invert")
            ToolbarRoutX.TbAdd(ToolbarDateFilter, TDF(3), 8, "Edit the date")
            ToolbarRoutX.TbInit(ToolbarLocation, MainX.MasterImageList, TL)
            ToolbarRoutX.TbAdd(ToolbarLocation, TL(0), 8, "Edit the location table")
            ToolbarRoutX.TbInit(ToolbarGroup, MainX.MasterImageList, TG)
            ToolbarRoutX.TbAdd(ToolbarGroup, TG(0), 8, "Edit the group table")
            ToolbarRoutX.TbInit(ToolbarDate, MainX.MasterImageList, TD)
            ToolbarRoutX.TbAdd(ToolbarDate, TD(0), 139, "Edit date")
            ToolbarRoutX.TbAdd(ToolbarDate, TD(1), 98, "Clear date")
            ToolbarRoutX.TbAdd(ToolbarDate, TD(2), 58, "Today")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    ' State shown on the form
    '----------------------------------------------------------------------------------------
    ''' <summary>Marks the dance changed (or saved); the caption shows a star while it is changed.</summary>
    Private Sub UpdateModified(ByVal NewModifiedFlag As Boolean)
        ' ModifiedFlag decides whether MeOpen offers to save first. The Save menu is enabled only
        ' while there are unsaved changes.
        ModifiedFlag = NewModifiedFlag
        mnuSave.Enabled = NewModifiedFlag
        ' The caption becomes FormCaption plus " *" while modified, or plain FormCaption when
        ' saved. If FormCaption is empty, the form title is left untouched.
        If Not String.IsNullOrEmpty(FormCaption) Then Me.Text = FormCaption & If(NewModifiedFlag, " *", "")
    End Sub

    ''' <summary>Describes the filter of frame Index (-1 = all frames) beside its filter button.</summary>
    Private Sub UpdateSeqFilter(ByVal Index As Integer)
        ' A negative Index makes the loop run over all frames 0 to 19. Otherwise it runs exactly
        ' once, for Index itself.
        For I As Integer = If(Index < 0, 0, Index) To If(Index < 0, 19, Index)
            Dim Mask As Short = DanceInfoRec.Frame(I).SeqFilterMask
            Dim Txt As String = ""
            ' Bit 1 wins over bit 2: when both are set, only "Used on a date" is shown.
            If (Mask And 1) <> 0 Then
                Txt = "Used on a date"
            ElseIf (Mask And 2) <> 0 Then
                Txt = "Not used on a date"
            End If
            ' &H7C covers bits 4, 8, 16, 32 and 64, one for each difficulty 0 to 4. When all five
            ' are set, no difficulty text is added. For example, mask 1+4+16 = 21 gives "Used on a
            ' date; Difficulty 0,2", and mask 0 gives "Difficulty none".
            If (Mask And &H7C) <> &H7C Then
                Dim D As String = ""
                For Bit As Integer = 0 To 4
                    If (Mask And (4 << Bit)) <> 0 Then D &= If(D.Length > 0, ",", "") & Bit
                Next
                Txt &= If(Txt.Length > 0, "; ", "") & "Difficulty " & If(D.Length > 0, D, "none")
            End If
            ' The label is empty when the mask has neither bit 1 nor bit 2 and all five difficulty
            ' bits.
            lblSeqFilter(I).Text = Txt
        Next
    End Sub

    ''' <summary>
    ''' Only the sequence list boxes are recolored per frame. The used and held list colors come
    ''' from DanceViewSettings rather than the dance.
    ''' </summary>
    Private Sub RefreshBackgroundColors()
        For I As Integer = 0 To 19
            txtSequenceList(I).BackColor = FrameBackgroundColor(I)
        Next
        txtUsedList.BackColor = DanceViewSettings.UsedBackgroundColor
        txtHeldList.BackColor = DanceViewSettings.HeldBackgroundColor
    End Sub

    ''' <summary>Puts the dance date (OLE day number) and the tip and break times into their up/down controls.</summary>
    Private Sub SetUpDown()
        ' The flag stays set during every write below, so UpDownTimer_ValueChanged and
        ' UpDownDateNew_ValueChanged ignore these changes. It is cleared after the Try block, so
        ' an exception does not leave it set.
        SetUpDownIpFlag = True
        Try
            ' An invalid DanceDate leaves the date control at its previous value.
            If DateTimeRoutX.DateIsValid(DanceDate) Then
                With UpDownDateNew
                    ' The date is stored as an OLE Automation day number (days since 30 December
                    ' 1899). It is clamped to the control's range, because a NumericUpDown throws
                    ' ArgumentOutOfRangeException when Value is set outside Minimum..Maximum.
                    .Value = Math.Max(.Minimum, Math.Min(.Maximum, System.Convert.ToDecimal(DanceDate.ToOADate)))
                End With
            End If
            ' The tip and break minutes and seconds are clamped the same way, so a stored value
            ' out of range shows as the nearest limit instead of failing.
            UpDownMinutesTip.Value = Math.Max(UpDownMinutesTip.Minimum, Math.Min(UpDownMinutesTip.Maximum, LocalTipTimerRec(0).Minutes))
            UpDownSecondsTip.Value = Math.Max(UpDownSecondsTip.Minimum, Math.Min(UpDownSecondsTip.Maximum, LocalTipTimerRec(0).Seconds))
            UpDownMinutesBreak.Value = Math.Max(UpDownMinutesBreak.Minimum, Math.Min(UpDownMinutesBreak.Maximum, LocalTipTimerRec(1).Minutes))
            UpDownSecondsBreak.Value = Math.Max(UpDownSecondsBreak.Minimum, Math.Min(UpDownSecondsBreak.Maximum, LocalTipTimerRec(1).Seconds))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        SetUpDownIpFlag = False
    End Sub

    Private Sub UpDownTimer_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpDownMinutesTip.ValueChanged,
            UpDownSecondsTip.ValueChanged, UpDownMinutesBreak.ValueChanged, UpDownSecondsBreak.ValueChanged
        ' Nothing happens while SetUpDown is writing, or before LocalTipTimerRec has been created.
        If SetUpDownIpFlag OrElse LocalTipTimerRec Is Nothing Then Exit Sub
        ' All four values are copied back whichever control changed, so the record always matches
        ' the controls.
        LocalTipTimerRec(0).Minutes = CInt(UpDownMinutesTip.Value)
        LocalTipTimerRec(0).Seconds = CInt(UpDownSecondsTip.Value)
        LocalTipTimerRec(1).Minutes = CInt(UpDownMinutesBreak.Value)
        LocalTipTimerRec(1).Seconds = CInt(UpDownSecondsBreak.Value)
        UpdateModified(True)
    End Sub

    Private Sub UpDownDateNew_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UpDownDateNew.ValueChanged
        ' Changes made before the dance is loaded are not taken as edits.
        If SetUpDownIpFlag OrElse Not LoadedFlag Then Exit Sub
        ' .Date drops any fraction of the day number, so the stored date is always at midnight.
        DanceDate = Date.FromOADate(System.Convert.ToDouble(UpDownDateNew.Value)).Date
        UpdateDate()
        UpdateModified(True)
    End Sub

    Private Sub DateGridUpdateCount()
        ' The dates grid may not exist yet; when it does, the label counts rows whose "Checked"
        ' column is set, and those are the dates to exclude.
        If DateFilterGridDataTable Is Nothing Then Exit Sub
        lblDateGridNSelected.Text = PluralX.Plural(clsDataTable.AllRowsCountChecked(DateFilterGridDataTable, "Checked"), "date", 0) & " to exclude"
    End Sub

    Private Sub MeUpdateNYears()
        lblNYears.Text = "Dates of the last " & PluralX.Plural(Csds2X.DatesDatabase.NYearsToIncludeDanceEdit, "year", 0)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Called by frmSeqSel2 while it adds sequences to a frame
    '----------------------------------------------------------------------------------------
    Public Sub ChangeAfterFrameIndex(ByVal Index As Integer)
        ' An index outside 0 to 19 is ignored.
        If Index < 0 OrElse Index > 19 Then Exit Sub
        ActiveFrameIndex = Index
        ' All headers are reset before one is colored, so at most one frame is shown in blue at a
        ' time.
        UnhighlightAllUnusedHeaders()
        lblFrameTitle(Index).ForeColor = Color.Blue
        lblSequenceList(Index).ForeColor = Color.Blue
        PanelNotUsed.ScrollControlIntoView(txtSequenceList(Index))
    End Sub

    Public Sub UpdateBgColor(ByVal Index As Integer, ByVal NewColor As Color)
        If Index < 0 OrElse Index > 19 Then Exit Sub
        ' The new color is stored per frame, then every list is recolored and the dance is marked
        ' changed.
        FrameBackgroundColor(Index) = NewColor
        RefreshBackgroundColors()
        UpdateModified(True)
    End Sub

    Public Sub UnhighlightAllUnusedHeaders()
        For I As Integer = 0 To 19
            lblFrameTitle(I).ForeColor = SystemColors.ControlText
            lblSequenceList(I).ForeColor = SystemColors.ControlText
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    ' Frame toolbar commands
    '----------------------------------------------------------------------------------------
    Private Sub MeFrameBrowse(ByVal Index As Integer)
        ' The sequence browser is modal. It gets this form so it can call ChangeAfterFrameIndex
        ' and UpdateBgColor back while it adds sequences.
        Dim F As New frmSeqSel2
        F.OptionMask = 1
        F.ParentIndex = Index
        F.PassedFormDanceEdit = Me
        ' The level range and database chosen last time are passed in and read back after the
        ' dialog. The next browse therefore starts where the user left off.
        F.MinLevelIndex = SeqSel2MinLevelIndex
        F.MaxLevelIndex = SeqSel2MaxLevelIndex
        F.SeqDb = SeqSel2SeqDb
        F.ShowDialog()
        SeqSel2MinLevelIndex = F.MinLevelIndex
        SeqSel2MaxLevelIndex = F.MaxLevelIndex
        SeqSel2SeqDb = F.SeqDb
        F.Dispose()
        ' This removes the blue highlight that ChangeAfterFrameIndex may have set during browsing.
        UnhighlightAllUnusedHeaders()
    End Sub

    Private Sub MeFrameEditItem(ByVal Index As Integer)
        Dim F As New frmSeqGridList
        With F
            ' The caption is the frame header plus its trimmed title, and it is reused below as
            ' the list name.
            .FormCaption = DanceSelectX.DanceFrameHeaderFromFrameIndex(Index) & " - " & txtFrameTitle(Index).Text.Trim
            .FormIcon = MainX.MIL.EDIT_ITEM
            .PopulateFromRangeStr(txtSequenceList(Index).Text)
            .NameOfList = .FormCaption
            .ShowAddToPrintListFlag = True
            .ShowAddToDanceFlag = False
            .ShowMoveToAnotherDbFlag = False
            .ShowDialog()
            ' The grid's result replaces the list text only when the grid reports a change.
            If .ModifiedFlag Then txtSequenceList(Index).Text = .ContentsStr
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        F.Dispose()
    End Sub

    ''' <summary>The list text in a larger editor.</summary>
    Private Sub MeFrameEditText(ByVal Index As Integer)
        Dim Txt As String = txtSequenceList(Index).Text
        Dim Changed As Boolean
        ' EditText returns the edited text in Txt and sets Changed. The list box is only written
        ' when Changed is set, which avoids raising a TextChanged for nothing.
        EditTextX.EditText(DanceSelectX.DanceFrameHeaderFromFrameIndex(Index) & " - " & txtFrameTitle(Index).Text.Trim,
                           "Sequence list", Txt, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 0)
        If Changed Then txtSequenceList(Index).Text = Txt
    End Sub

    Private Sub MeFrameClear(ByVal Index As Integer)
        ' An empty or whitespace-only list is cleared without asking. Otherwise the question uses
        ' DefaultButton2, so the default answer is Cancel.
        If txtSequenceList(Index).Text.Trim.Length = 0 Then Exit Sub
        If MyMsgBox2X.MyMsgBox2("Clear the list of " & DanceSelectX.DanceFrameHeaderFromFrameIndex(Index) & "?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2,
                                "Confirm Clear", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "") = MsgBoxResult.Ok Then
            txtSequenceList(Index).Text = ""
        End If
    End Sub

    Private Sub MeFrameBackcolor(ByVal Index As Integer)
        Dim NewColor As Color = FrameBackgroundColor(Index)
        ' The dialog starts from the frame's current color, and only a confirmed choice goes
        ' through UpdateBgColor.
        If ColorDialogX.ColorDialog(NewColor, True) Then UpdateBgColor(Index, NewColor)
    End Sub

    Private Sub MeUsedBackcolor()
        Dim NewColor As Color = DanceViewSettings.UsedBackgroundColor
        ' The used-list color belongs to the view settings and is written to the registry. It is
        ' not part of the dance, so the dance is not marked modified.
        If Not ColorDialogX.ColorDialog(NewColor, True) Then Exit Sub
        DanceViewSettings.UsedBackgroundColor = NewColor
        RegistryX.RegistryWriteColor(DanceViewX.REG_DV_USED_BG_COLOR, NewColor)
        RefreshBackgroundColors()
    End Sub

    Private Sub MeFrameSortOrShuffle(ByVal Index As Integer, ByVal SortBy As EnumFrameSortBy)
        Dim Dbs As List(Of String) = Nothing
        Dim Indexes As List(Of Integer) = Nothing
        Dim ValidFlag As Boolean
        ' The list text is parsed into parallel lists of database names and sequence indexes. A
        ' list with errors is left as it is, after a message.
        DanceRout3.SeqListItemsFromText(txtSequenceList(Index).Text, Dbs, Indexes, ValidFlag)
        If Not ValidFlag Then
            MyMsgBox2X.MyMsgBoxExclamation("The list of " & DanceSelectX.DanceFrameHeaderFromFrameIndex(Index) & " has errors; correct them first.")
            Exit Sub
        End If
        ' The code reorders positions rather than the items themselves, so each database name
        ' stays paired with its index when both lists are rebuilt.
        Dim Order As New List(Of Integer)
        For I As Integer = 0 To Dbs.Count - 1
            Order.Add(I)
        Next
        If SortBy = EnumFrameSortBy.Shuffle Then
            Dim Rnd As New Random
            For I As Integer = Order.Count - 1 To 1 Step -1
                Dim J As Integer = Rnd.Next(I + 1)
                Dim T As Integer = Order(I) : Order(I) = Order(J) : Order(J) = T
            Next
        Else
            ' The sort compares database names ordinally (case-sensitive) and then sequence
            ' indexes ascending. For example, (B,2), (A,5), (A,1) becomes A 1, A 5, B 2.
            Order.Sort(Function(A, B) If(Dbs(A) = Dbs(B), Indexes(A).CompareTo(Indexes(B)), String.CompareOrdinal(Dbs(A), Dbs(B))))
        End If
        ' The list text is rebuilt from the reordered items, so its previous layout is replaced by
        ' the one SeqListTextFromItems produces.
        txtSequenceList(Index).Text = DanceRout3.SeqListTextFromItems(Order.ConvertAll(Function(I) Dbs(I)), Order.ConvertAll(Function(I) Indexes(I)))
    End Sub

    ''' <summary>Frame 0-19, or 20 for the used list.</summary>
    Private Sub MeFrameFreqCount(ByVal Index As Integer)
        Dim Dbs As List(Of String) = Nothing
        Dim Indexes As List(Of Integer) = Nothing
        Dim ValidFlag As Boolean
        ' Index 20 reads the used list; any other index reads that frame's list. The header for
        ' index 20 is taken from DanceFrameHeaderFromFrameIndex like any frame's.
        DanceRout3.SeqListItemsFromText(If(Index = 20, txtUsedList.Text, txtSequenceList(Index).Text), Dbs, Indexes, ValidFlag)
        ' Only items that parsed are counted, and nothing is shown when there are none.
        If Dbs.Count = 0 Then Exit Sub
        Dim SeqList As New clsPrintList
        SeqList.Clear()
        For I As Integer = 0 To Dbs.Count - 1
            ' Each occurrence is added with a count of 1, and the list is sorted before the
            ' frequency scan and display.
            SeqList.AddItem(Dbs(I), Indexes(I), 1)
        Next
        SeqList.Sort()
        SeqListFreqCountScanAndDisplay(Me, SeqList, "Frequency Count - " & DanceSelectX.DanceFrameHeaderFromFrameIndex(Index))
    End Sub

    ''' <summary>Adds the sequences used on a date the user picks to the end of the frame.</summary>
    Private Sub MeFrameAddFromDate(ByVal Index As Integer)
        Dim DateId As Integer
        ' A DateId of zero or less means no date was picked.
        Csds2X.DatesDatabase.SelectDate(DateId, 512)
        If DateId <= 0 Then Exit Sub
        Dim DateUsedStr As String = "", LocationStr As String = "", GroupStr As String = ""
        Dim DbNames() As String = Nothing, RangeStrs() As String = Nothing
        Dim NDb As Integer
        Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateUsedStr, LocationStr, GroupStr, DbNames, RangeStrs, NDb)
        Dim Txt As New System.Text.StringBuilder
        ' The arrays from PrimaryDataRead are read from 1 to NDb. Each database with a non-empty
        ' range adds two lines: its name in upper case, then the range indented by three spaces,
        ' e.g. "MAIN" then "   1-5".
        For I As Integer = 1 To NDb
            If RangeStrs(I).Trim.Length > 0 Then Txt.Append(DbNames(I).Trim.ToUpper & vbCrLf & "   " & RangeStrs(I).Trim & vbCrLf)
        Next
        MeFrameAppend(Index, Txt.ToString)
    End Sub

    ''' <summary>Adds the sequences of a frame of another dance to the end of the frame.</summary>
    Private Sub MeFrameAddFromDance(ByVal Index As Integer)
        Dim DanceName As String = ""
        ' Nothing is added when the user picks no dance or the dance record cannot be read.
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        If DanceName.Length = 0 Then Exit Sub
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecRead(DanceName, Rec, Ok)
        If Not Ok Then Exit Sub
        Dim FrameArray() As DanceInfoRout.DanceFrameRecord = DanceInfoRout.DanceFrmRead(DanceName)
        ' Names has slots 0 to 22. Slot 0 stays Nothing, and slots 1 to 22 hold frames 0 to 21.
        ' Frames 0 to 19 get their title appended, e.g. header plus " Opener", while 20 and 21
        ' show the header only.
        Dim Names(22) As String
        For I As Integer = 0 To 21
            Names(I + 1) = DanceSelectX.DanceFrameHeaderFromFrameIndex(I) & If(I <= 19, " " & Rec.Frame(I).Title.Trim, "")
        Next
        ' The frame with the same index as the target frame is offered as the first choice.
        Dim Pick As String = Names(Index + 1)
        Dim SelectedFlag As Boolean
        CollectionSelectRoutX.CollectionSelectItemFromStringArray("Add from dance " & DanceName, Names, 1, 22, "Frame", Pick, SelectedFlag, MyMsgBox2X.MMB2.ME, 0, 0, "")
        If Not SelectedFlag Then Exit Sub
        ' Array.IndexOf finds the first matching name, so if two entries read the same, the
        ' earlier frame is used. A failed lookup gives -2 and stops here.
        Dim FromIndex As Integer = Array.IndexOf(Names, Pick) - 1
        If FromIndex < 0 Then Exit Sub
        ' The picked frame's sequences are rendered as list text from the other dance's record and
        ' frame data, then appended.
        MeFrameAppend(Index, DanceRout3.FrameSeqListFromFrameIndex(DanceName, Rec, FrameArray, FromIndex))
    End Sub

    Private Sub MeFrameAppend(ByVal Index As Integer, ByVal ListText As String)
        ' Empty or whitespace-only text appends nothing.
        If String.IsNullOrEmpty(ListText) OrElse ListText.Trim.Length = 0 Then Exit Sub
        Dim Cur As String = txtSequenceList(Index).Text.TrimEnd
        ' Trailing whitespace of the current list is removed and a single line break is added
        ' before the new text. An empty list simply receives the new text.
        txtSequenceList(Index).Text = If(Cur.Length > 0, Cur & vbCrLf, "") & ListText.Trim
    End Sub

    '----------------------------------------------------------------------------------------
    ' Call filter: how often each call occurs in the frames; selected calls remove or keep
    ' sequences (CallFilterDoIt).
    '----------------------------------------------------------------------------------------
    Private Sub CallFilterGridInit()
        Try
            CallFilterGridInfo = New clsGridDataInformation
            With CallFilterGridInfo
                ' CF_HANDLE has width 0 and is passed below as the grid's unique-id column, so
                ' each row is identified by its call handle.
                .ColumnAdd(CF_HANDLE, 0, -1, "", 129, "")
                .ColumnAdd(CF_CALLNAME, 220, -1, "", 2, "")
                .ColumnAdd(CF_LEVEL, 60, -1, "", GridRoutX.WIRTYP.LEVEL_NAME, "")
                .ColumnAdd(CF_COUNT, 60, -1, "", 129, "")
                .ColumnAdd(CF_CALLTYPE, 80, -1, "", 2, "")
            End With
            XtraGridInitGridView(GridCallFilter, GRID_CALL_SAVE, 0, 0)
            CallFilterGridDataTable = XtraGridCreateFromGridInfo(GridCallFilter, CallFilterGridInfo, MainX.GifImageList, CF_HANDLE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>One row for each call that occurs (CountArray is indexed by call handle).</summary>
    Private Sub CallFilterLoadData(ByVal CountArray() As Integer)
        Try
            XtraGridPopulateBefore(GridCallFilter, CallFilterGridDataTable)
            ' CountArray is indexed by call handle from 1 upwards, so element 0 is skipped. Only
            ' calls with a positive count get a row; e.g. counts {0, 3, 0, 1} give rows for
            ' handles 1 and 3.
            For Handle As Integer = 1 To CountArray.Length - 1
                If CountArray(Handle) <= 0 Then Continue For
                Dim Row As DataRow = CallFilterGridDataTable.NewRow
                Row(CF_HANDLE) = Handle
                Row(CF_CALLNAME) = ListDatabase.HandleToCallName(Handle)
                Row(CF_LEVEL) = ListDatabase.HandleToLevelIndex(Handle)
                Row(CF_COUNT) = CountArray(Handle)
                Row(CF_CALLTYPE) = ListDatabase.HandleToCallType(Handle)
                CallFilterGridDataTable.Rows.Add(Row)
            Next
            XtraGridPopulateAfter(GridCallFilter, CallFilterGridDataTable)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Remove / keep need a selected call.</summary>
    Private Sub CallFilterAfterNavigate()
        ' The remove and keep buttons need the call filter grid to be visible and at least one
        ' call selected.
        Dim SelectedFlag As Boolean = GridCallFilter.Visible AndAlso Not XtraGridRout1X.XtraGridNothingIsSelected(GridCallFilter)
        cmdRemoveFromDance.Enabled = SelectedFlag
        cmdKeepInDance.Enabled = SelectedFlag
    End Sub

    '----------------------------------------------------------------------------------------
    ' Sight call and getouts
    '----------------------------------------------------------------------------------------
    ''' <summary>Keeps the getout levels in order: Direction 1 the maximum changed, -1 the minimum.</summary>
    Private Sub GetoutLevelFix(ByVal Direction As Integer)
        Dim MinIndex As Integer = LevelIndexFromLevelStr(GetoutMinLevel)
        Dim MaxIndex As Integer = LevelIndexFromLevelStr(GetoutMaxLevel)
        ' Nothing changes when either level is unknown (index below 0) or when the minimum is
        ' still at or below the maximum.
        If MinIndex < 0 OrElse MaxIndex < 0 OrElse MinIndex <= MaxIndex Then Exit Sub
        Dim Found As Boolean
        ' When the maximum was lowered below the minimum, the minimum follows it down; when the
        ' minimum was raised above the maximum, the maximum follows it up. For example, min index
        ' 5 and new max 3 make both level 3. The combo box is updated to match, and Found is not
        ' checked.
        If Direction > 0 Then
            GetoutMinLevel = GetoutMaxLevel
            ComboBoxSetListIndexByItem(comboGetoutMinLevel, GetoutMinLevel, Found, 6)
        Else
            GetoutMaxLevel = GetoutMinLevel
            ComboBoxSetListIndexByItem(comboGetoutMaxLevel, GetoutMaxLevel, Found, 6)
        End If
    End Sub

    ''' <summary>New dance option: the sight call list named like the dance level (eg. "PLUS").</summary>
    Private Sub MeLevelShortCut(ByVal LevelStr As String)
        ' An empty level selects nothing.
        If String.IsNullOrEmpty(LevelStr) Then Exit Sub
        For I As Integer = 0 To ComboSightList.Items.Count - 1
            Dim ItemText As String = ComboSightList.Items(I).ToString.Trim
            ' A list matches if its name equals the level, ignoring case, or starts with the level
            ' followed by a space. "PLUS" therefore matches "Plus" and "PLUS extra" but not
            ' "PLUSX". The first match in combo order wins, and with no match the selection stays.
            If String.Compare(ItemText, LevelStr, True) = 0 OrElse ItemText.StartsWith(LevelStr & " ", StringComparison.OrdinalIgnoreCase) Then
                ComboSightList.SelectedIndex = I
                Exit Sub
            End If
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    ' Quick list
    '----------------------------------------------------------------------------------------
    Private Sub MeQuickListNew()
        Dim NewName As String = Csds2X.MusicQuick.ListNew()
        ' An empty name means the new list was not created, and nothing changes.
        If String.IsNullOrEmpty(NewName) Then Exit Sub
        QuickListName = NewName
        ' The combo is refilled with the new list selected, then the buttons are updated and the
        ' dance is marked changed.
        Csds2X.MusicQuick.ComboBoxFill(comboQuickList, QuickListName)
        UpdateQuickList()
        UpdateModified(True)
    End Sub

    Private Sub MeQuickListClear()
        QuickListName = ""
        Csds2X.MusicQuick.ComboBoxFill(comboQuickList, "")
        UpdateQuickList()
        UpdateModified(True)
    End Sub

    ''' <summary>The quick list buttons that need a list are enabled only when there is one.</summary>
    Private Sub UpdateQuickList()
        ' Only "No quick list" (TQ(1)) depends on a list being set; the other two buttons stay
        ' enabled.
        ToolbarRoutX.TbButtonEnable(ToolbarQuick, TQ(1), QuickListName.Length > 0)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Documents 1-12 (DocTitle, DocPathname) in GridDocuments
    '----------------------------------------------------------------------------------------
    Private Sub DocumentsGridInit()
        Try
            DocumentsGridInfo = New clsGridDataInformation
            With DocumentsGridInfo
                ' DOC_INDEX is the unique-id column, so a row's id is its slot number 1 to 12.
                ' That is the number DocumentFocusedIndex reads back.
                .ColumnAdd(DOC_INDEX, 40, -1, "", 1, "")
                .ColumnAdd(DOC_TITLE, 200, -1, "", 2, "")
                .ColumnAdd(DOC_PATHNAME, 400, -1, "", 2, "")
            End With
            XtraGridInitGridView(GridDocuments, "DanceEditDocuments", 0, 0)
            DocumentsGridDataTable = XtraGridCreateFromGridInfo(GridDocuments, DocumentsGridInfo, MainX.GifImageList, DOC_INDEX)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The dates grid (PopulateDateSelGrid fills it): the checked dates are excluded.</summary>
    Private Sub DateFilterGridInit()
        Try
            DateFilterGridInfo = New clsGridDataInformation
            With DateFilterGridInfo
                ' DateGridUpdateCount counts this "Checked" column. "ID" is the unique id of each
                ' date row.
                .ColumnAdd("Checked", 40, -1, "", 512, "")
                .ColumnAdd("Date", 90, -1, "", 4, "")
                .ColumnAdd("Location", 160, -1, "", 2, "")
                .ColumnAdd("Group", 160, -1, "", 2, "")
                .ColumnAdd("ID", 0, -1, "", 129, "")
            End With
            XtraGridInitGridView(GridDateFilter, GRID_DATE_SAVE, 0, 0)
            DateFilterGridDataTable = XtraGridCreateFromGridInfo(GridDateFilter, DateFilterGridInfo, MainX.GifImageList, "ID")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Fills the grid from the document arrays and focuses FocusIndex (-1 = keep).</summary>
    Private Sub DocumentsPopulate(ByVal FocusIndex As Integer)
        Try
            If DocumentsGridDataTable Is Nothing Then Exit Sub
            ' With FocusIndex -1, the slot of the currently focused row is remembered before the
            ' grid is refilled, so the focus survives the refill.
            If FocusIndex < 0 Then FocusIndex = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridDocuments)
            XtraGridPopulateBefore(GridDocuments, DocumentsGridDataTable)
            For I As Integer = 1 To 12
                ' A slot gets a row if either its title or its path is non-blank. Blank slots
                ' produce no row, so the row ids can skip numbers.
                If (DocTitle(I) & DocPathname(I)).Trim.Length > 0 Then
                    Dim Row As DataRow = DocumentsGridDataTable.NewRow
                    Row(DOC_INDEX) = I
                    Row(DOC_TITLE) = DocTitle(I)
                    Row(DOC_PATHNAME) = DocPathname(I)
                    DocumentsGridDataTable.Rows.Add(Row)
                End If
            Next
            XtraGridPopulateAfter(GridDocuments, DocumentsGridDataTable)
            ' The row is refocused only for a real slot number; 0 or less leaves the grid's own
            ' focus.
            If FocusIndex > 0 Then XtraGridRout1X.XtraGridSelectByUniqueId(GridDocuments, FocusIndex, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The first free document slot (1-12), -1 (with a message) when all are used.</summary>
    Private Function DocumentNextUnusedIndex() As Integer
        ' A slot counts as free when its title and path are both blank, even if it lies between
        ' used slots, so gaps are filled first.
        For I As Integer = 1 To 12
            If (DocTitle(I) & DocPathname(I)).Trim.Length = 0 Then Return I
        Next
        MyMsgBox2X.MyMsgBoxExclamation("A dance may include up to 12 documents.")
        Return -1
    End Function

    Private Function DocumentFocusedIndex() As Integer
        Dim I As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridDocuments)
        ' With no focused row, or any id outside 1 to 12, the result is -1, and every caller
        ' treats that as "no document".
        Return If(I >= 1 AndAlso I <= 12, I, -1)
    End Function

    ''' <summary>Shows frmDanceDocumentSelect for slot Index; True when OK was pressed.</summary>
    Private Function MeDocumentDialog(ByVal Index As Integer, ByVal Caption As String) As Boolean
        ' Using disposes the dialog whichever way the function returns.
        Using F As New frmDanceDocumentSelect
        F.DocumentIndex = Index
        F.FormCaption = Caption
        ' A slot that is Nothing is passed as an empty string.
        F.DocumentTitle = If(DocTitle(Index), "")
        F.DocumentPathname = If(DocPathname(Index), "")
        F.ShowDialog()
        ' Cancel leaves both arrays untouched. OK stores the title and path, marks the dance
        ' changed and refocuses the slot.
        If Not F.OkayPressedFlag Then Return False
        DocTitle(Index) = F.DocumentTitle
        DocPathname(Index) = F.DocumentPathname
        UpdateModified(True)
        DocumentsPopulate(Index)
        Return True
        End Using
    End Function

    Private Sub DocumentNew()
        Dim I As Integer = DocumentNextUnusedIndex()
        ' When all 12 slots are used, the user sees the limit message and no dialog opens.
        If I > 0 Then MeDocumentDialog(I, "Dance - Add Document")
    End Sub

    Private Sub DocumentBrowse()
        Dim I As Integer = DocumentFocusedIndex()
        If I > 0 Then MeDocumentDialog(I, "Dance - Change Document")
    End Sub

    Private Sub DocumentEditTitle()
        Dim I As Integer = DocumentFocusedIndex()
        If I <= 0 Then Exit Sub
        Dim Title As String = DocTitle(I)
        Dim Changed As Boolean
        EditTextX.EditText("Edit document title", "Edit document title", Title, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 2)
        If Not Changed Then Exit Sub
        ' The title is stored trimmed, and the grid is refilled with the same slot focused.
        DocTitle(I) = Title.Trim
        UpdateModified(True)
        DocumentsPopulate(I)
    End Sub

    Private Sub DocumentView()
        Dim I As Integer = DocumentFocusedIndex()
        ' The file opens only when a document is focused, has a path and the file exists.
        ' Process.Start then opens it with the program associated with its type; otherwise nothing
        ' happens.
        If I > 0 AndAlso DocPathname(I).Length > 0 AndAlso NorleniaMisc.ExistFile(DocPathname(I)) Then Process.Start(DocPathname(I))
    End Sub

    Private Sub DocumentRemove()
        Dim I As Integer = DocumentFocusedIndex()
        If I <= 0 Then Exit Sub
        ' Later slots shift up by one to close the gap and slot 12 is cleared. Removing slot 3 of
        ' 5 moves 4 to 3 and 5 to 4. The focus then stays on slot 3, which now holds the next
        ' document.
        For J As Integer = I To 11
            DocTitle(J) = DocTitle(J + 1)
            DocPathname(J) = DocPathname(J + 1)
        Next
        DocTitle(12) = ""
        DocPathname(12) = ""
        UpdateModified(True)
        DocumentsPopulate(Math.Min(I, 12))
    End Sub

    Private Sub DocumentListClear()
        If MyMsgBox2X.MyMsgBox2("Remove all documents from the dance?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2,
                                "Confirm Clear", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        ' Every slot is blanked, and the grid is refilled keeping whatever row id was focused.
        For J As Integer = 1 To 12
            DocTitle(J) = ""
            DocPathname(J) = ""
        Next
        UpdateModified(True)
        DocumentsPopulate(-1)
    End Sub

    ''' <summary>Moves the focused document to slot ToIndex, shifting those between.</summary>
    Private Sub MeDocumentMove(ByVal ToIndex As Integer)
        Dim I As Integer = DocumentFocusedIndex()
        Dim Last As Integer = 0
        ' Last is the highest used slot. The target is clamped to 1..Last, so "to bottom" (12)
        ' means the last used slot.
        For J As Integer = 1 To 12
            If (DocTitle(J) & DocPathname(J)).Trim.Length > 0 Then Last = J
        Next
        ToIndex = Math.Max(1, Math.Min(Last, ToIndex))
        ' Nothing moves when no document is focused or it is already at the target.
        If I <= 0 OrElse ToIndex = I Then Exit Sub
        Dim T As String = DocTitle(I), P As String = DocPathname(I)
        ' The documents in between shift one slot toward the old position, and the saved document
        ' is put at the target. Moving 2 to 5 copies 3 to 2, 4 to 3, 5 to 4, then puts the saved
        ' one in 5. Moving 4 to 1 copies 3 to 4, 2 to 3, 1 to 2, then puts it in 1.
        Dim StepValue As Integer = If(ToIndex > I, 1, -1)
        For J As Integer = I To ToIndex - StepValue Step StepValue
            DocTitle(J) = DocTitle(J + StepValue)
            DocPathname(J) = DocPathname(J + StepValue)
        Next
        DocTitle(ToIndex) = T
        DocPathname(ToIndex) = P
        UpdateModified(True)
        DocumentsPopulate(ToIndex)
    End Sub

    Private Sub DocumentMoveToTop()
        MeDocumentMove(1)
    End Sub

    Private Sub DocumentMoveOneUp()
        ' From slot 1 the target 0 is clamped back to 1, so nothing moves.
        MeDocumentMove(DocumentFocusedIndex() - 1)
    End Sub

    Private Sub DocumentMoveOneDown()
        ' From the last used slot the target is clamped back to that slot, so nothing moves.
        MeDocumentMove(DocumentFocusedIndex() + 1)
    End Sub

    Private Sub DocumentMoveToBottom()
        MeDocumentMove(12)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Templates
    '----------------------------------------------------------------------------------------
    ''' <summary>The template history as menu items after mnuTemplateHistoryPlaceHolder.</summary>
    Private Sub TemplateHistoryMenuPopulate()
        Try
            ' The items from the previous call are removed and their handlers detached first, so
            ' repeated calls neither duplicate entries nor stack Click handlers.
            If mnuTemplateHistory IsNot Nothing Then
                For Each M As ToolStripMenuItem In mnuTemplateHistory
                    If M IsNot Nothing Then
                        mnuTemplate.DropDownItems.Remove(M)
                        RemoveHandler M.Click, AddressOf mnuTemplateHistoryClick
                    End If
                Next
            End If
            ' The placeholder only marks the insertion point and is hidden; the history items go
            ' right after it.
            mnuTemplateHistoryPlaceHolder.Visible = False
            ' Slot 0 stays unused and items 1 to NHistory are created. With no history, the array
            ' holds only the empty slot 0.
            ReDim mnuTemplateHistory(TemplateHistory.NHistory)
            Dim Pos As Integer = mnuTemplate.DropDownItems.IndexOf(mnuTemplateHistoryPlaceHolder)
            For I As Integer = 1 To TemplateHistory.NHistory
                ' The "&" before the number makes it the item's access key, e.g. "&2  name". The
                ' file name goes through AmpersandX.Ampersand before being shown.
                mnuTemplateHistory(I) = New ToolStripMenuItem With {.Name = PREFIX_MNU_TEMPLATE_HISTORY & I,
                    .Text = "&" & I & "  " & AmpersandX.Ampersand(TemplateHistory.GetFilename(I))}
                AddHandler mnuTemplateHistory(I).Click, AddressOf mnuTemplateHistoryClick
                mnuTemplate.DropDownItems.Insert(Pos + I, mnuTemplateHistory(I))
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Opens another dance: the current one is offered for saving first.</summary>
    Private Sub MeOpen()
        Dim DanceName As String = ""
        DanceSelectX.DanceSelect(DanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)
        ' Nothing happens when no dance is picked or the same dance is picked again; names are
        ' compared ignoring case.
        If DanceName.Length = 0 OrElse String.Compare(DanceName, DanceEditDanceName, True) = 0 Then Exit Sub
        If ModifiedFlag Then
            ' Cancel keeps the current dance. Yes saves first and stops if the save fails. No goes
            ' on and drops the changes.
            Select Case MyMsgBox2X.MyMsgBox2("Save the changes to " & DanceEditDanceName & " first?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question,
                                             "Open dance", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    Dim SavedFlag As Boolean
                    SaveEdits(SavedFlag, False, 1, False, False, False)
                    If Not SavedFlag Then Exit Sub
            End Select
        End If
        ' The new name is set before MeLoadDance, which loads the dance by that name.
        DanceEditDanceName = DanceName
        MeLoadDance()
    End Sub


    '----------------------------------------------------------------------------------------
    ' Handlers
    '----------------------------------------------------------------------------------------
    Private Sub MeFieldChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboGroup.SelectedIndexChanged,
            comboLocation.SelectedIndexChanged, comboLevel.SelectedIndexChanged, chkRating0.CheckedChanged, chkRating1.CheckedChanged,
            chkRating2.CheckedChanged, chkRating3.CheckedChanged, chkRating4.CheckedChanged, chkRating5.CheckedChanged,
            chkWithSpouse.CheckedChanged, txtIncome.TextChanged, txtLodgingCost.TextChanged, txtMileage.TextChanged, txtNotes.TextChanged,
            txtNumberOfSquares.TextChanged, txtOtherExpenses.TextChanged, txtPerDiemDays.TextChanged, txtPerDiemLocation.TextChanged,
            txtPlaneFare.TextChanged, txtSharedProgramWith.TextChanged
        ' Any change to these detail fields marks the dance as changed.
        UpdateModified(True)
    End Sub

    ''' <summary>
    ''' The money boxes and the integer boxes use the same key filter with a different second
    ''' argument.
    ''' </summary>
    Private Sub MeMoneyKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtIncome.KeyPress, txtLodgingCost.KeyPress,
            txtPlaneFare.KeyPress
        KeyPressX.KeyPressForceNumericValue(e, 1)
    End Sub

    Private Sub MeIntegerKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtMileage.KeyPress, txtNumberOfSquares.KeyPress
        KeyPressX.KeyPressForceNumericValue(e, 0)
    End Sub

    ''' <summary>
    ''' A field is edited in the larger editor and written back only when changed. For the three
    ''' boxes that use it, that write raises TextChanged, which reaches MeFieldChanged and marks the
    ''' dance changed.
    ''' </summary>
    Private Sub MeEditField(ByVal Box As TextBox, ByVal Caption As String)
        Dim Txt As String = Box.Text
        Dim Changed As Boolean
        EditTextX.EditText(Caption, Caption, Txt, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 0)
        If Changed Then Box.Text = Txt
    End Sub

    Private Sub cmdNotesEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNotesEdit.Click
        MeEditField(txtNotes, "Notes")
    End Sub

    Private Sub cmdOtherExpensesEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOtherExpensesEdit.Click
        MeEditField(txtOtherExpenses, "Other expenses")
    End Sub

    Private Sub cmdSharedProgramWithEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSharedProgramWithEdit.Click
        MeEditField(txtSharedProgramWith, "Shared program with")
    End Sub

    ''' <summary>Edits the text of user defined problem Index (9-14).</summary>
    Private Sub cmdEditUserDefinedProblem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditUserDefinedProblem9.Click,
            cmdEditUserDefinedProblem10.Click, cmdEditUserDefinedProblem11.Click, cmdEditUserDefinedProblem12.Click,
            cmdEditUserDefinedProblem13.Click, cmdEditUserDefinedProblem14.Click
        ' The index comes from the sender through the name shared by the six buttons. Anything
        ' outside 0..PT_MAX_INDEX is ignored.
        Dim Index As Integer = NetMisc.ControlArrayIndex(sender, "cmdEditUserDefinedProblem")
        If Index < 0 OrElse Index > PT_MAX_INDEX Then Exit Sub
        Dim SuccessFlag As Boolean
        SeqProblem.SeqProblemEditDescription(FlagArray(Index), SuccessFlag)
        ' After a successful edit the check box is relabelled with the problem's new text.
        If SuccessFlag Then SetFlagData(Index, FlagArray(Index))
    End Sub

    ' call filter
    Private Sub GridView1_Navigate(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.FocusedRowChanged, GridView1.RowCountChanged,
            GridView1.SelectionChanged
        ' The remove and keep buttons follow every focus, row count and selection change in the
        ' call grid.
        CallFilterAfterNavigate()
    End Sub

    Private Sub cmdKeepInDance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdKeepInDance.Click
        ' This does the same thing as the keep button on the call filter toolbar.
        CallFilterDoIt("K")
    End Sub

    ' dates to exclude
    Private Sub GridView2_CellValueChanging(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.CellValueChanging
        ' CellValueChanging fires while the cell is still changing. BeginInvoke runs the count
        ' after this event has finished, so the count includes the new value.
        UpdateModified(True)
        Me.BeginInvoke(New MethodInvoker(AddressOf DateGridUpdateCount))
    End Sub

    Private Sub GridView2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.DoubleClick
        If XtraGridDoubleClickOkay(GridDateFilter) Then DateGridEditDate()
    End Sub

    ''' <summary>How many years of dates the grid shows.</summary>
    Private Sub cmdDateFilterNYears_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDateFilterNYears.Click
        Dim Txt As String = CStr(Csds2X.DatesDatabase.NYearsToIncludeDanceEdit)
        Dim Changed As Boolean
        EditTextX.EditText("Dates to exclude", "Number of years of dates to show (0-99)", Txt, 2, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 2)
        Dim N As Integer
        ' The change is ignored when the editor is cancelled, the text is not a whole number, or
        ' the number lies outside 0 to 99; "120" or "x" change nothing.
        If Not Changed OrElse Not Integer.TryParse(Txt.Trim, N) OrElse N < 0 OrElse N > 99 Then Exit Sub
        Csds2X.DatesDatabase.NYearsToIncludeDanceEdit = N
        MeUpdateNYears()
        ' The grid is refilled for the new range of years, then its checked state is set up again.
        Csds2X.DatesDatabase.PopulateDateSelGrid(GridDateFilter, DateFilterGridDataTable, 4)
        DateGridSelectionInit()
    End Sub

    ' documents
    Private Sub GridView3_Navigate(ByVal sender As Object, ByVal e As EventArgs) Handles GridView3.FocusedRowChanged, GridView3.RowCountChanged,
            GridView3.SelectionChanged
        ' Every document command from TA(1) to TA(9) except TA(5), "Remove all documents", needs a
        ' focused document. TA(0), "Add document", is never touched here.
        Dim SelectedFlag As Boolean = DocumentFocusedIndex() > 0
        For I As Integer = 1 To 9
            If I <> 5 Then ToolbarRoutX.TbButtonEnable(ToolbarDocuments, TA(I), SelectedFlag)
        Next
    End Sub

    Private Sub PopupDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupDocuments.Opening
        ' The popup enables its three per-document items only when a document row is focused.
        Dim SelectedFlag As Boolean = DocumentFocusedIndex() > 0
        mnuDocumentRemove2.Enabled = SelectedFlag
        mnuDocumentTitleEdit2.Enabled = SelectedFlag
        mnuDocumentView2.Enabled = SelectedFlag
    End Sub

    Private Sub mnuDocumentRemove2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDocumentRemove2.Click
        DocumentRemove()
    End Sub

    Private Sub mnuDocumentTitleEdit2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDocumentTitleEdit2.Click
        DocumentEditTitle()
    End Sub

    Private Sub mnuDocumentView2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDocumentView2.Click
        DocumentView()
    End Sub

    ' sight call
    Private Sub cmdSightSelectByLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSightSelectByLevel.Click
        Dim LevelStr As String = comboLevel.Text.Trim
        ' A blank level, or one starting with "-", counts as no level chosen.
        If LevelStr.Length = 0 OrElse LevelStr.StartsWith("-") Then
            MyMsgBox2X.MyMsgBoxExclamation("Select the level of the dance first.")
            Exit Sub
        End If
        MeLevelShortCut(LevelStr)
    End Sub

    Private Sub ToolbarSightCall_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarSightCall.ItemClicked
        ' The clicked button's Tag is turned into its id and compared with the TS ids.
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        ' Picking a list works without a current sight call list. All the commands below need one
        ' and do nothing without it.
        If V = TS(2) Then
            Dim Name As String = LISTROUTX.ListSelect(32)
            If Name.Length > 0 Then ComboSightList.Text = Name
            Exit Sub
        End If
        If SightListName.Length = 0 Then Exit Sub
        If V = TS(0) Then
            ListViewList(SightListName)
        ElseIf V = TS(1) Then
            Dim Changed As Boolean
            ListEdit(SightListName, False, Changed)
        ElseIf V = TS(3) Then
            LISTROUTX.ListUseCountsClear(SightListName, 0)
        ElseIf V = TS(5) Then
            ' Clearing the combo and the name leaves the dance with no sight call list.
            ComboSightList.SelectedIndex = -1
            ComboSightList.Text = ""
            SightListName = ""
            UpdateModified(True)
        End If
    End Sub

    ' used and held lists
    ''' <summary>Adds the used sequences to a date the user picks.</summary>
    Private Sub cmdUsedSequencesExportToDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUsedSequencesExportToDate.Click
        Try
            Dim Dbs As List(Of String) = Nothing
            Dim Indexes As List(Of Integer) = Nothing
            Dim ValidFlag As Boolean
            ' The used list is parsed; with no items, the user gets a message and nothing is
            ' exported.
            DanceRout3.SeqListItemsFromText(txtUsedList.Text, Dbs, Indexes, ValidFlag)
            If Dbs.Count = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("There are no used sequences.")
                Exit Sub
            End If
            Dim DateId As Integer
            ' A DateId of zero or less means no date was picked.
            Csds2X.DatesDatabase.SelectDate(DateId, 32)
            If DateId <= 0 Then Exit Sub
            Dim List As New clsPrintList
            List.Clear()
            For I As Integer = 0 To Dbs.Count - 1
                List.AddItem(Dbs(I), Indexes(I), 1)
            Next
            ' The items are collected with a count of 1 each and sorted before being added to the
            ' date. If adding fails, nothing more happens.
            List.Sort()
            Dim SuccessFlag As Boolean
            Csds2X.DatesDatabase.AddPrintListToDateId(List, DateId, SuccessFlag)
            If Not SuccessFlag Then Exit Sub
            ' The used list is cleared only when the user answers Yes.
            If MyMsgBox2X.MyMsgBox2(PluralX.Plural(Dbs.Count, "used sequence", 0) & " added to the date." & vbCrLf & vbCrLf & "Clear the 'Used sequences' list?",
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Used sequences", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "") = MsgBoxResult.Yes Then txtUsedList.Text = ""
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarHeld_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarHeld.ItemClicked
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        ' The held list is edited in the same grid dialog as a frame, and its text changes only
        ' when the grid reports a change.
        If V = TSH(0) Then
            Dim F As New frmSeqGridList
            With F
                .FormCaption = "Held Sequences"
                .FormIcon = MainX.MIL.EDIT_ITEM
                .PopulateFromRangeStr(txtHeldList.Text)
                .NameOfList = "Held Sequences"
                .ShowAddToPrintListFlag = True
                .ShowAddToDanceFlag = False
                .ShowMoveToAnotherDbFlag = False
                .ShowDialog()
                If .ModifiedFlag Then txtHeldList.Text = .ContentsStr
            End With
            F.Dispose()
        ElseIf V = TSH(1) Then
            ' The held list is cleared only after confirmation, with Cancel as the default button.
            If MyMsgBox2X.MyMsgBox2("Clear the 'Held sequences' list?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2,
                                    "Confirm Clear", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "") = MsgBoxResult.Ok Then txtHeldList.Text = ""
        End If
    End Sub

    ' frames and templates
    Private Sub mnuClearAllFrames_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearAllFrames.Click
        ' Every frame list is cleared in one step after confirmation. The frame titles stay as
        ' they are.
        If MyMsgBox2X.MyMsgBox2("Clear the lists of all 20 frames?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2,
                                "Confirm Clear", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        For I As Integer = 0 To 19
            txtSequenceList(I).Text = ""
        Next
    End Sub

    ''' <summary>Closes the gaps: frames with sequences or a title move up, keeping their order.</summary>
    Private Sub mnuToolsFramesEnumerate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsFramesEnumerate.Click
        ' Frames with a list or a title are collected in order, with their title, list, color and
        ' filter mask kept together.
        Dim Titles As New List(Of String), Lists As New List(Of String), Colors As New List(Of Color), Masks As New List(Of Short)
        For I As Integer = 0 To 19
            If txtSequenceList(I).Text.Trim.Length > 0 OrElse txtFrameTitle(I).Text.Trim.Length > 0 Then
                Titles.Add(txtFrameTitle(I).Text) : Lists.Add(txtSequenceList(I).Text)
                Colors.Add(FrameBackgroundColor(I)) : Masks.Add(DanceInfoRec.Frame(I).SeqFilterMask)
            End If
        Next
        ' The kept frames are written back from frame 0 on; frames used at 0, 3 and 7 become 0, 1
        ' and 2. The remaining frames get empty text, white and the SEL_NOT_SEL mask.
        For I As Integer = 0 To 19
            Dim Used As Boolean = I < Titles.Count
            txtFrameTitle(I).Text = If(Used, Titles(I), "")
            txtSequenceList(I).Text = If(Used, Lists(I), "")
            FrameBackgroundColor(I) = If(Used, Colors(I), Color.White)
            DanceInfoRec.Frame(I).SeqFilterMask = If(Used, Masks(I), CShort(FrameSeqFilt.SEL_NOT_SEL))
        Next
        ' Colors, filter labels and the changed state are refreshed for all 20 frames at once.
        RefreshBackgroundColors()
        UpdateSeqFilter(-1)
        UpdateModified(True)
    End Sub

    Private Sub ToolbarTop_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarTop.ItemClicked
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        ' Save and Close run the same code as their menu items.
        If V = TT(0) Then
            MeSave()
        ElseIf V = TT(1) Then
            Me.Close()
        End If
    End Sub

    Private Sub ToolbarCallFilter_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarCallFilter.ItemClicked
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        If V = TF(0) Then
            ' TF(0) starts the scan again for all calls; TF(1) and TF(2) filter by the selected
            ' calls.
            CallFilterStartScan("")
        ElseIf V = TF(1) Then
            CallFilterDoIt("R")
        ElseIf V = TF(2) Then
            CallFilterDoIt("K")
        End If
    End Sub

    Private Sub ToolbarDateFilter_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarDateFilter.ItemClicked
        Dim V As Integer = NetMisc.ValInt32(Convert.ToString(e.ClickedItem.Tag))
        If V = TDF(0) Then
            ' PerformClick reuses the handlers of the date buttons, so toolbar and buttons behave
            ' the same.
            cmdDateSetAll.PerformClick()
        ElseIf V = TDF(1) Then
            cmdDateClearAll.PerformClick()
        ElseIf V = TDF(2) Then
            cmdDateInvert.PerformClick()
        ElseIf V = TDF(3) Then
            DateGridEditDate()
        End If
    End Sub

    ''' <summary>Edits the location or group table of the dates database; the combo keeps its text.</summary>
    Private Sub ToolbarLocationGroup_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarLocation.ItemClicked,
            ToolbarGroup.ItemClicked
        Dim Id As Integer, Changed As Boolean
        ' The toolbar that raised the event decides whether the location table or the group table
        ' is edited.
        Dim LocationFlag As Boolean = (sender Is ToolbarLocation)
        Dim Combo As ComboBox = If(LocationFlag, comboLocation, comboGroup)
        Dim Txt As String = Combo.Text
        If LocationFlag Then
            Csds2X.DatesDatabase.ViewLocationTable(Id, Changed, Txt)
        Else
            Csds2X.DatesDatabase.ViewGroupTable(Id, Changed, Txt)
        End If
        ' Nothing is rebuilt when the table did not change.
        If Not Changed Then Exit Sub
        ' Both lists are rebuilt and both combos refilled, which can reset their text. The edited
        ' combo's text is restored afterwards.
        Dim Keep As String = Combo.Text
        LocationGroupListTerm(GroupList, LocationList)
        LocationGroupListInit(GroupList, LocationList)
        LocationList.ComboBoxRefresh(comboLocation, True)
        GroupList.ComboBoxRefresh(comboGroup, True)
        Combo.Text = Keep
    End Sub

    ''' <summary>Opened to move the used sequences to a date: the used sequences are shown first.</summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' When the form was opened to move used sequences to a date, it starts on the used
        ' sequences tab.
        If DanceEditCalledFrom = DanceRoutines.EnumDanceEditCalledFrom.DANCE_MOVE_USED_SEQS_TO_DATE Then SSTab1.SelectedIndex = TAB_USED
    End Sub

    Private Sub mnuTemplateManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTemplateManager.Click
        DanceRoutines.DanceTemplateManager()
    End Sub

End Class
