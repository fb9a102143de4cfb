Imports DevExpress.XtraGrid.Views.Base

''' <summary>
''' The chooser of a sequence database and, by SelectMask, of one sequence (bit 1) or a range of
''' sequences (bit 2) in it. The caller reads SeqDbName, StartIndex, EndIndex and ReturnValue.
''' </summary>
Partial Friend Class frmSeqSelectDb

    ' ToolbarDatabases buttons by TD() slot, ToolbarSequence by TC(), ToolbarNavigate by TB().
    Private Const TD_NEW As Integer = 0, TD_PROPERTIES As Integer = 1, TD_COPY As Integer = 2, TD_RENAME As Integer = 3
    Private Const TD_DELETE As Integer = 4, TD_COLOR As Integer = 5, TD_REFRESH As Integer = 6, TD_LIST As Integer = 7
    Private Const TC_PRINT As Integer = 0, TC_ADD_TO_DANCE As Integer = 1, TC_UPLOAD As Integer = 2, TC_PROPERTIES As Integer = 3
    Private Const TC_DATES As Integer = 4, TC_PROBLEMS As Integer = 5, TC_SWAP As Integer = 6, TC_DEFINITIONS As Integer = 7
    Private Const TC_PROGRESSION As Integer = 8, TC_POSITION As Integer = 9, TC_FONT As Integer = 10, TC_COLORS As Integer = 11
    Private Const TC_DATE_EDIT As Integer = 12, TC_FORMATION_SIZE As Integer = 13
    Private Const TB_FIRST As Integer = 0, TB_PREVIOUS As Integer = 1, TB_NEXT As Integer = 2, TB_LAST As Integer = 3, TB_RANDOM As Integer = 4
    ''' <summary>
    ''' Registry key under which SeqDbHistory keeps its list. Me_Load reads the list from it and
    ''' Me_FormClosed writes it back, so the history of chosen databases lasts from one session to
    ''' the next.
    ''' </summary>
    Private Const REG_HISTORY As String = "SeqSelectDbHistory"

    ''' <summary>
    ''' Holds the record that UpdateSequence last read for CurrentSeqIndex. It is refilled only when
    ''' the index is valid. Both rich text boxes and the difficulty, rating and upload state are
    ''' built from it.
    ''' </summary>
    Private CurrentSeqRec As DatabaseCsdsX.SeqRecord
    ''' <summary>
    ''' Set only while UpdateSequence runs. It blocks nested calls, and it lets
    ''' chkPrintList_CheckStateChanged ignore changes made while the sequence's fields are being
    ''' filled in, so that showing a sequence does not rewrite the print list.
    ''' </summary>
    Private UpdateSeqIpFlag As Boolean

#Region "Form events"

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FormLoadIpFlag stays set for the whole load, so MeResize returns at once while controls
        ' are still being built. ThisFormFtt lets Me_Activated do its one-time layout and focus
        ' later.
        FormLoadIpFlag = True
        ThisFormFtt = True
        Try
            SetPictureRout.FormSetIcon(Me, 11)
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            ' Turns the SelectMask bits into the two mode flags. For example, 0 (frmSeqSel3) sets
            ' neither and a database alone is chosen, and 1 (frmSeqSel4) sets only the
            ' single-sequence flag. With 3 both flags are set, and MeOK takes the single-sequence
            ' branch because it tests that flag first.
            BoolValSingleRecordSelect = (SelectMask And 1) <> 0
            BoolValRangeSelect = (SelectMask And 2) <> 0
            ' The caption is rewritten only when the caller gave an ActionStr. " And Index" is
            ' added only in single-sequence mode.
            If ActionStr.Length > 0 Then Me.Text = ActionStr & " - Select Sequence Database" & If(BoolValSingleRecordSelect, " And Index", "")
            SeqSelFontName = RegistryReadString(REG_SEQ_FONT_NAME, "Microsoft Sans Serif")
            SeqSelFontSize = RegistryReadSingleWithRange(REG_SEQ_FONT_SIZE, 6, 48, 10)
            SeqSelNewSeqFontName = RegistryReadString(REG_FONT_NAME, "Microsoft Sans Serif")
            SeqSelNewSeqFontSize = RegistryReadSingleWithRange(REG_FONT_SIZE, 6, 48, 9)
            ' The bounds 8 and 60 are the same ones MeSeqInsertedFormationSize passes to its
            ' editor, so the value read back always falls in the range that editor accepts.
            SeqSelInsertFormationSize = RegistryReadInt32WithRange(REG_INSERT_FORMATION_SIZE, 8, 60, 20)
            ' Both flags read here are written back in Me_FormClosed, so the dates-grid and
            ' preview choices carry over between sessions.
            SeqSelectDbDisplayDatesFlag = RegistryReadBoolean(REG_DISPLAY_DATES_FLAG, False)
            ShowPreviewFlag = RegistryReadBoolean(REG_SHOW_PREVIEW, True)
            ' The toolbars and the grid table must exist before LoadData. LoadData adds rows to
            ' GridDataTable, and its final AfterNavigate call enables toolbar buttons.
            ToolbarInitialize()
            GridInit()
            DateGridX.DateGridInit(GridControlDate, DateGridInfo, DateGridDataTable)
            ' The history object is created, limited and read before HistoryButtonsMake, which
            ' builds one button per entry from NHistory.
            SeqDbHistory = New clsHistory
            SeqDbHistory.MaxHistory = MAX_HISTORY
            SeqDbHistory.RegistryKey = REG_HISTORY
            SeqDbHistory.RegistryRead("")
            HistoryButtonsMake()
            ' The history stands in the buttons at the left; the menu's place for it stays hidden.
            mnuFileHistoryPlaceHolder.Visible = False
            ' The index panel is shown in both index modes. Inside it, single-sequence mode shows
            ' only the one index box, its label and the navigation toolbar, and range mode shows
            ' only the start and end boxes.
            panelIndex.Visible = BoolValSingleRecordSelect OrElse BoolValRangeSelect
            txtIndex.Visible = BoolValSingleRecordSelect
            lblIndex.Visible = BoolValSingleRecordSelect
            ToolbarNavigate.Visible = BoolValSingleRecordSelect
            txtStartIndex.Visible = BoolValRangeSelect
            txtEndIndex.Visible = BoolValRangeSelect
            lblStartIndex.Visible = BoolValRangeSelect
            lblEndIndex.Visible = BoolValRangeSelect
            ' In database-only and range modes the Sequence page is removed entirely. For that
            ' reason MeResize and rtfPreview_DoubleClick check TabPages.Contains before they touch
            ' TabPage1.
            If Not BoolValSingleRecordSelect Then SSTab1.TabPages.Remove(TabPage1)
            ' The recent-sequence button appears only when choosing one sequence and the sequence
            ' history has at least one entry to offer.
            cmdPrior.Visible = BoolValSingleRecordSelect AndAlso Csds2X.SeqHistory.NHistory > 0
            mnuSequence.Visible = BoolValSingleRecordSelect
            mnuDisplay.Visible = BoolValSingleRecordSelect
            ' LoadData fills the grid and focuses the starting database. Through AfterNavigate it
            ' also opens that database and fills the index boxes.
            LoadData()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Cleared outside the Try, so layout in MeResize works again even when part of the load
        ' threw.
        FormLoadIpFlag = False
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires every time the form regains focus. Clearing ThisFormFtt before doing any
        ' work makes the layout and focus below run exactly once.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        ' The layout skipped during load (FormLoadIpFlag) is done here, once the form has its real
        ' size.
        MeResize()
        If BoolValSingleRecordSelect Then
            ' In single-sequence mode the index text is selected as focus arrives, so a typed
            ' number replaces it at once.
            Misc.SetFocusTo(txtIndex)
            TextBoxHighlight(txtIndex)
        Else
            Misc.SetFocusTo(GridControl1)
        End If
    End Sub

    ''' <summary>
    ''' With no window manager no window is activated; the first activation's work is done here then.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If ThisFormFtt Then Me_Activated(Me, EventArgs.Empty)
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' UnloadIpFlag lets a double-click tick that is already queued do nothing. Stopping both
        ' timers keeps their Tick handlers from running against a closing form.
        UnloadIpFlag = True
        TimerButton.Enabled = False
        timerDoubleClick.Enabled = False
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Settings and history are saved first, and the database is closed near the end. All
            ' steps share one Try, so an exception in any of them skips every step after it.
            RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewFlag)
            RegistryWriteBoolean(REG_DISPLAY_DATES_FLAG, SeqSelectDbDisplayDatesFlag)
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            SeqDbHistory.RegistryWrite()
            LocalSeqDatabase.DatabaseClose()
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Escape cancels, so the caller sees ReturnValue Cancel. F5 rereads the database list
            ' and reloads the grid, keeping the current database focused.
            Case Keys.Escape
                e.Handled = True
                MeCancel()
            Case Keys.F5
                e.Handled = True
                MeRefreshDatabaseList()
        End Select
    End Sub

    ''' <summary>
    ''' Enter chooses (OK) unless the sequence text has the focus.
    ''' </summary>
    Private Sub Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ChrW(13) is Enter. Inside either rich text box Enter is left to the box; anywhere else
        ' it chooses, the same as OK.
        If e.KeyChar <> ChrW(13) OrElse RichTextBox1.Focused OrElse rtfPreview.Focused Then Exit Sub
        e.Handled = True
        MeOK()
    End Sub

    Private Sub MeResize()
        Try
            ' Skipped during load because controls and toolbars may not exist yet. Me_Activated
            ' runs the first real layout.
            If FormLoadIpFlag Then Exit Sub
            Dim W As Integer = Me.ClientSize.Width, H As Integer = Me.ClientSize.Height
            ' Rows are stacked from the top: the menu, then the database and sequence-id labels on
            ' one line, then the left panel and tabs below the taller of those two labels.
            Dim Top As Integer = MainMenu1.Top + MainMenu1.Height + 4
            lblCurrentDatabase.Location = New Point(BORDER, Top)
            lblSeqId.Location = New Point(lblCurrentDatabase.Left + lblCurrentDatabase.Width + 16, Top)
            Top = Math.Max(lblCurrentDatabase.Bottom, lblSeqId.Bottom) + 4
            ' OK and Cancel sit at the bottom right, Cancel outermost. Bottom marks the top edge
            ' of the button row.
            Dim Bottom As Integer = H - cmdOK.Height - BORDER
            cmdCancel.Location = New Point(W - cmdCancel.Width - BORDER, Bottom)
            cmdOK.Location = New Point(cmdCancel.Left - cmdOK.Width - BORDER, Bottom)
            If panelIndex.Visible Then
                ' A panel taller than the OK button is raised by the difference, so the two
                ' bottoms line up. For example, a panel of 40 beside a button of 23 is moved up by
                ' 17. The left panel and the tabs then stop above the panel.
                panelIndex.Location = New Point(BORDER, Bottom - Math.Max(0, panelIndex.Height - cmdOK.Height))
                Bottom = panelIndex.Top
            End If
            ' The floors of 40 and 100 keep heights and widths positive when the form is made very
            ' small.
            panelLeft.SetBounds(BORDER, Top, panelLeft.Width, Math.Max(Bottom - Top - 4, 40))
            Dim Left As Integer = panelLeft.Right + BORDER
            SSTab1.SetBounds(Left, Top, Math.Max(W - Left - BORDER, 100), Math.Max(Bottom - Top - 4, 100))
            ' Databases page: toolbar above, grid and (optionally) the preview of the sequence to its right.
            Dim PW As Integer = TabPage0.ClientSize.Width, PH As Integer = TabPage0.ClientSize.Height
            ToolbarDatabases.Location = New Point(0, 0)
            Dim GridTop As Integer = ToolbarDatabases.Bottom + 2
            ' The preview takes two fifths of the page width, but never less than 120. A page 600
            ' wide gives a preview of 240 and a grid of 356 (600 - 240 - 4). A page 250 wide gives
            ' 250*2\5 = 100, which is raised to 120.
            Dim PreviewWidth As Integer = If(ShowPreviewFlag, Math.Max(120, PW * 2 \ 5), 0)
            GridControl1.SetBounds(0, GridTop, Math.Max(PW - PreviewWidth - 4, 40), Math.Max(PH - GridTop, 40))
            panelContainer.Visible = ShowPreviewFlag
            ' Only one of the two preview buttons shows at a time: close while the preview is
            ' open, open while it is hidden. Each sits at the top right of the area it belongs to.
            cmdPreviewClose.Visible = ShowPreviewFlag
            cmdPreviewOpen.Visible = Not ShowPreviewFlag
            If ShowPreviewFlag Then
                panelContainer.SetBounds(GridControl1.Right + 4, GridTop, PreviewWidth, GridControl1.Height)
                cmdPreviewClose.Location = New Point(panelContainer.Right - cmdPreviewClose.Width, 0)
            Else
                cmdPreviewOpen.Location = New Point(PW - cmdPreviewOpen.Width, 0)
            End If
            ' Sequence page: toolbar, labels, then the text down to the bottom.
            If SSTab1.TabPages.Contains(TabPage1) Then
                Dim SW As Integer = TabPage1.ClientSize.Width, SH As Integer = TabPage1.ClientSize.Height
                ' The text starts below the lowest of the sequence toolbar, the date label and the
                ' parse label, so none of them overlaps it.
                Dim TextTop As Integer = Math.Max(ToolbarSequence.Bottom, Math.Max(lblDateStr.Bottom, lblParse.Bottom)) + 4
                RichTextBox1.SetBounds(0, TextTop, Math.Max(SW, 40), Math.Max(SH - TextTop, 40))
                ' The date grid and its buttons are placed from the right and bottom edges of the
                ' sequence text.
                DateGridX.DateGridResize(GridControlDate, cmdDateOpen, cmdDateClose, RichTextBox1.Right, RichTextBox1.Bottom)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub panelContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelContainer.Resize
        ' The preview always fills its container. Any resize of panelContainer by MeResize resizes
        ' rtfPreview as well.
        rtfPreview.SetBounds(0, 0, panelContainer.ClientSize.Width, panelContainer.ClientSize.Height)
    End Sub

#End Region

#Region "Databases"

    Private Sub ToolbarInitialize()
        Try
            Dim IL As ImageList = MainX.MasterImageList
            ' All three toolbars share MainX.MasterImageList. Each TbInit is given the slot array
            ' that its ItemClicked handler later compares against Val of the clicked item's Tag.
            ToolbarRoutX.TbInit(ToolbarDatabases, IL, TD)
            ' Each TbAddWithMenu is given a menu item that runs the same action as the button.
            ' Adding a button therefore needs this line, a Case in ToolbarDatabases_ItemClicked
            ' and a menu handler.
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_NEW), 70, "New database", mnuDatabaseNew)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_PROPERTIES), 46, "Properties", mnuDatabaseProperties)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_COPY), 19, "Copy database", mnuDatabaseCopy)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_RENAME), 9, "Rename database", mnuDatabaseRename)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_DELETE), 35, "Delete database", mnuDatabaseDelete)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_COLOR), 33, "Background color", mnuDatabaseBackgroundColor)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_REFRESH), 34, "Refresh grid  (F5)", mnuRefreshDatabaseList)
            ToolbarRoutX.TbAddWithMenu(ToolbarDatabases, TD(TD_LIST), 124, "Modify list", mnuModifyList)
            ToolbarRoutX.TbMinimizeWidth(ToolbarDatabases, False)

            ToolbarRoutX.TbInit(ToolbarSequence, IL, TC)
            ' These sequence buttons are meaningful only for an open, valid sequence.
            ' UpdateSequence enables or disables the whole ToolbarSequence from its Valid check.
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_PRINT), 20, "Print...", mnuSeqPrint)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_ADD_TO_DANCE), 1, "Add to dance", mnuSeqAddToDance)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_UPLOAD), 171, "Upload to Choreography Database", mnuSeqUpload)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_PROPERTIES), 46, "Properties", mnuSeqProperties)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_DATES), 6, "Dates for this sequence", mnuDatesForThisSequence)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_PROBLEMS), 125, "Problems", mnuSeqProblems)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_SWAP), 210, "Swap heads and sides", mnuSeqSwapHeadsSides)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_DEFINITIONS), 181, "Definitions", mnuSeqDefinitions)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_PROGRESSION), 205, "Show progression", mnuShowProgression)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_POSITION), 237, "Dancers at clicked location", mnuSeqShowPosition)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_FONT), 33, "Font...", mnuSeqFont)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_COLORS), 44, "Colors and relative sizes...", mnuSeqColors)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_DATE_EDIT), 6, "Edit date of sequence", mnuSeqDateEdit)
            ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TC(TC_FORMATION_SIZE), 124, "Inserted formation size...", mnuSeqInsertedFormationSize)
            ToolbarRoutX.TbMinimizeWidth(ToolbarSequence, False)

            ToolbarRoutX.TbInit(ToolbarNavigate, IL, TB)
            ' The navigation buttons have no menu twins. UpdateSequence enables them from the
            ' current index: First and Previous above the minimum, Next and Last below the
            ' maximum.
            ToolbarRoutX.TbAdd(ToolbarNavigate, TB(TB_FIRST), 28, "First sequence")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TB(TB_PREVIOUS), 26, "Previous sequence")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TB(TB_NEXT), 27, "Next sequence")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TB(TB_LAST), 29, "Last sequence")
            ToolbarRoutX.TbAdd(ToolbarNavigate, TB(TB_RANDOM), 44, "Random sequence")
            ToolbarRoutX.TbMinimizeWidth(ToolbarNavigate, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridInit()
        ' Each column gets a width, a format and a caption. The hidden index column and the
        ' background-color column have zero width; one serves as the row's unique id and the other
        ' is read only by GridView1_CustomDrawCell.
        MeGridInfo = New clsGridDataInformation
        With MeGridInfo
            .ColumnAdd(FIELDNAME_DATABASE_INDEX_HIDDEN, 0, -1, "", 1, "")
            .ColumnAdd(FIELDNAME_DATABASE, 110, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_DESCRIPTION, 200, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_LEVEL, 60, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_TYPE, 80, -1, "", 2, "")
            ' Start, End and the dancer count use a different style number from the text columns.
            ' The three columns with an explicit caption show that caption instead of the field
            ' name.
            .ColumnAdd(FIELDNAME_START_INDEX, 50, -1, "", 129, "Start")
            .ColumnAdd(FIELDNAME_END_INDEX, 50, -1, "", 129, "End")
            .ColumnAdd(FIELDNAME_NDANCER, 50, -1, "", 129, "")
            .ColumnAdd(FIELDNAME_LIST, 80, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_TLM, 100, -1, CSDS1.DateFormatGrid, 4, "Last modified")
            .ColumnAdd(FIELDNAME_AUTHOR, 50, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_DIFFICULTY, 60, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_BIG_HEADER, 100, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_LITTLE_HEADER, 100, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_ASYMMETRIC, 40, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_INTRO, 40, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_WORKSHOP, 40, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_COMMENTS, 150, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_IGNORED, 40, -1, "", 2, "")
            .ColumnAdd(FIELDNAME_BACKGROUND_COLOR, 0, -1, "", 1, "")
        End With
        ' The order matters: the view is set up, then the table is built from MeGridInfo with the
        ' hidden index as unique id, and only then are saved settings applied. Those settings sort
        ' by database name, ascending, by default.
        XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 3)
        GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_DATABASE_INDEX_HIDDEN)
        XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_DATABASE, XtraGridRout1X.XtraGridSort.Ascending)
    End Sub

    ''' <summary>
    ''' Fills the grid with every sequence database and focuses SeqDbName (or the default one).
    ''' </summary>
    Private Sub LoadData(Optional ByVal SelectDbName As String = "")
        ' Guards against reentry. Grid events fired while rows are added call AfterNavigate, which
        ' returns early while LoadDataIpFlag is set; one AfterNavigate runs at the end instead.
        If LoadDataIpFlag Then Exit Sub
        LoadDataIpFlag = True
        Try
            Dim Keep As String = SelectDbName
            ' The database to refocus is chosen in this order: the argument, then the database now
            ' open, then the caller's SeqDbName, then the program's default. On first load
            ' CurrentSeqDb is empty, so the caller's database is used.
            If Keep.Length = 0 Then Keep = If(String.IsNullOrEmpty(CurrentSeqDb), If(SeqDbName.Length > 0, SeqDbName, CSDS1.DefaultSeqDatabaseName), CurrentSeqDb)
            ' The database is opened again after the grid is filled (it may have changed).
            CurrentSeqDb = String.Empty
            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)
            Dim KeepId As Integer = -1
            With Csds2X.SeqDatabaseList
                For I As Integer = 1 To .NDatabase
                    Dim F As SeqFirstRecord = .SeqFirstRecFromIndex(I)
                    Dim Row As DataRow = GridDataTable.NewRow()
                    Row(FIELDNAME_DATABASE_INDEX_HIDDEN) = I
                    Row(FIELDNAME_DATABASE) = .DatabaseNameFromIndex(I)
                    Row(FIELDNAME_DESCRIPTION) = .DescriptionFromIndex(I)
                    ' The level column holds the level's index, not its text. The CustomDrawCell,
                    ' CustomDrawGroupRow and filter-popup handlers turn it back into a level name.
                    Row(FIELDNAME_LEVEL) = LEVROUTX.LevelIndexFromLevelStr(If(F.MaxLevel, ""))
                    Row(FIELDNAME_TYPE) = SeqRout3X.SeqFirstRecGetTypeStr(F)
                    Row(FIELDNAME_START_INDEX) = F.StartSeqIndex
                    Row(FIELDNAME_END_INDEX) = F.EndSeqIndex
                    Row(FIELDNAME_NDANCER) = F.NDancer
                    Row(FIELDNAME_LIST) = If(F.ListName, "").Trim
                    Row(FIELDNAME_TLM) = .TlmFromIndex(I)
                    ' The author is shown only for a positive user id; zero or less leaves the
                    ' cell empty.
                    Row(FIELDNAME_AUTHOR) = If(F.UserId > 0, CStr(F.UserId), "")
                    Row(FIELDNAME_DIFFICULTY) = SeqRout3X.SeqDifficultyValueToStr(F.Difficulty)
                    Row(FIELDNAME_BIG_HEADER) = If(F.BigHeader, "").Trim
                    Row(FIELDNAME_LITTLE_HEADER) = If(F.LittleHeader, "").Trim
                    Row(FIELDNAME_ASYMMETRIC) = BooleanToStrYesOrEmpty(F.AsymFlag)
                    Row(FIELDNAME_INTRO) = BooleanToStrYesOrEmpty(F.IntroFlag)
                    Row(FIELDNAME_WORKSHOP) = BooleanToStrYesOrEmpty(F.WorkshopFlag)
                    Row(FIELDNAME_COMMENTS) = If(F.Comments, "").Trim
                    Row(FIELDNAME_IGNORED) = BooleanToStrYesOrEmpty(F.IgnoreThisDbFlag)
                    ' The color is stored as an ARGB integer. An alpha of 0 means no color was
                    ' chosen, and GridView1_CustomDrawCell then leaves the row's default look.
                    Row(FIELDNAME_BACKGROUND_COLOR) = F.CfsBackgroundColor.ToArgb
                    GridDataTable.Rows.Add(Row)
                    ' The name match ignores case. If two names differed only in case, the later
                    ' one would win.
                    If String.Compare(.DatabaseNameFromIndex(I), Keep, True) = 0 Then KeepId = I
                Next I
            End With
            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' If the wanted database is not in the list, for example after it was deleted, the
            ' first row is focused instead.
            If KeepId > 0 Then
                XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, KeepId, 1)
            Else
                XtraGridRout1X.XtraGridSelectFirstRow(GridControl1)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' The flag is cleared before AfterNavigate and outside the Try. Otherwise AfterNavigate
        ' would return at once and no database would be opened.
        LoadDataIpFlag = False
        AfterNavigate()
    End Sub

    Private Function FocusedDatabase() As String
        Dim Row As DataRow = GridView1.GetFocusedDataRow()
        ' No focused row, as in an empty grid, gives an empty name. Every caller treats that as
        ' "no database".
        If Row Is Nothing Then Return String.Empty
        Return CStr(Row(FIELDNAME_DATABASE))
    End Function

    ''' <summary>
    ''' Opens the database now focused in the grid and shows its range and current sequence.
    ''' </summary>
    Private Sub AfterNavigate()
        ' Both flags stop nested calls. Grid events fired while LoadData or AfterNavigate itself
        ' is still working are ignored.
        If LoadDataIpFlag OrElse AfterNavigateIpFlag Then Exit Sub
        AfterNavigateIpFlag = True
        Try
            Dim DbName As String = FocusedDatabase()
            Dim HasDb As Boolean = DbName.Length > 0
            cmdOK.Enabled = HasDb
            ' New and Refresh stay enabled with an empty grid. The other six database actions need
            ' a focused row, and OK needs a database too.
            For Each Slot As Integer In {TD_PROPERTIES, TD_COPY, TD_RENAME, TD_DELETE, TD_COLOR, TD_LIST}
                ToolbarRoutX.TbButtonEnable(ToolbarDatabases, TD(Slot), HasDb)
            Next Slot
            ' The database is reopened only when the focus has moved to a different name, compared
            ' without regard to case. Repeated grid events for the same row skip this block.
            If HasDb AndAlso String.Compare(DbName, CurrentSeqDb, True) <> 0 Then
                Dim Ier As SeqIoRoutX.EnumSeqIoError
                LocalSeqDatabase.DatabaseClose()
                LocalSeqDatabase.DatabaseOpen(DbName, 0, Ier)
                Dim F As SeqFirstRecord = LocalSeqDatabase.FirstRecGet(0, Ier)
                ' The caller's StartIndex and EndIndex apply only inside the database the caller
                ' named. Any other database starts at its first sequence and covers its whole
                ' range.
                Dim SameAsPassed As Boolean = String.Compare(DbName, SeqDbName, True) = 0
                CurrentSeqDb = DbName
                MinRecordIndex4 = F.StartSeqIndex
                MaxRecordIndex4 = F.EndSeqIndex
                lblIndexRange.Text = CStr(MinRecordIndex4) & " to " & CStr(MaxRecordIndex4)
                Dim Index As Integer = If(SameAsPassed AndAlso StartIndex >= MinRecordIndex4, StartIndex, MinRecordIndex4)
                ' Example: range 5 to 20 and a passed index of 25 in the same database gives Index
                ' 25, which is then clamped to 20. A passed 3 is below the minimum, so 5 is used.
                ' When the range is empty (Max < Min), the Max(…) makes the result the minimum.
                txtIndex.Text = CStr(Math.Min(Index, Math.Max(MaxRecordIndex4, MinRecordIndex4)))
                ' The start box takes the passed start whenever it is not below the minimum. MeOK
                ' rejects it later if it exceeds the maximum.
                txtStartIndex.Text = CStr(If(SameAsPassed AndAlso StartIndex >= MinRecordIndex4, StartIndex, MinRecordIndex4))
                ' The passed end is kept only when it lies inside the range. For example, an
                ' EndIndex of 0 with range 5 to 20 gives 20.
                txtEndIndex.Text = CStr(If(SameAsPassed AndAlso EndIndex >= MinRecordIndex4 AndAlso EndIndex <= MaxRecordIndex4, EndIndex, MaxRecordIndex4))
            End If
            lblCurrentDatabase.Text = If(HasDb, DbName & "  (" & Csds2X.SeqDatabaseList.DescriptionFromDatabaseName(DbName).Trim & ")", "No database")
            ' Keeps CurrentSeqDb empty when nothing is focused, so UpdateSequence, MeOK and the
            ' toolbar handlers treat the form as having no database.
            If Not HasDb Then CurrentSeqDb = String.Empty
            ' Called even when the database did not change, so a grid event always redraws the
            ' sequence or the database preview.
            UpdateSequence()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        AfterNavigateIpFlag = False
    End Sub

    Private Sub MeRefreshDatabaseList()
        ' The list is reread from disk before the grid is rebuilt. LoadData, with no argument,
        ' keeps the currently open database focused.
        Csds2X.SeqDatabaseList.Refresh()
        LoadData()
    End Sub

    Private Sub MeDatabaseNew()
        Dim NewName As String = String.Empty
        Dim CreatedFlag As Boolean
        ' Creation returns the new name through NewName. The list is refreshed before LoadData so
        ' the new row exists and can be focused.
        SeqDbRoutX.SeqDatabaseCreate(NewName, CreatedFlag, 0)
        If Not CreatedFlag Then Exit Sub
        Csds2X.SeqDatabaseList.Refresh()
        LoadData(NewName)
    End Sub

    Private Sub MeDatabaseProperties()
        Dim DbName As String = FocusedDatabase()
        If DbName.Length = 0 Then Exit Sub
        Dim EditedFlag As Boolean
        SeqDbRoutX.SeqDatabasePropertiesOwner(Me, DbName, EditedFlag)
        If Not EditedFlag Then Exit Sub
        ' Properties leave the set of names unchanged, so only this database's cached values are
        ' reread before the grid is rebuilt.
        Csds2X.SeqDatabaseList.UpdateValuesForDatabase(DbName)
        LoadData(DbName)
    End Sub

    Private Sub MeDatabaseCopy()
        Dim DbName As String = FocusedDatabase()
        If DbName.Length = 0 Then Exit Sub
        Dim Destination As String = String.Empty
        Dim SuccessFlag As Boolean
        SeqDbRoutX.SeqDatabaseCopy(DbName, Destination, SuccessFlag)
        If Not SuccessFlag Then Exit Sub
        ' The full refresh adds the copy to the list. UpdateValuesForDatabase then loads its
        ' values, and the copy gets the focus.
        Csds2X.SeqDatabaseList.Refresh()
        Csds2X.SeqDatabaseList.UpdateValuesForDatabase(Destination)
        LoadData(Destination)
    End Sub

    Private Sub MeDatabaseRename()
        Dim DbName As String = FocusedDatabase()
        If DbName.Length = 0 Then Exit Sub
        Dim NewName As String = String.Empty
        Dim RenamedFlag As Boolean
        ' The open database is closed and CurrentSeqDb cleared before renaming, so the file is not
        ' held open during the rename. AfterNavigate will then reopen whichever database ends up
        ' focused.
        LocalSeqDatabase.DatabaseClose()
        CurrentSeqDb = String.Empty
        SeqDbRoutX.SeqDatabaseRename(DbName, RenamedFlag, NewName)
        If RenamedFlag Then
            ' The old name is removed from the database history and the new one added, and the
            ' buttons are rebuilt so none of them points at the old name.
            SeqDbHistory.DeleteByItemText(DbName, True)
            SeqDbHistory.Add(NewName, "")
            HistoryButtonsMake()
        End If
        Csds2X.SeqDatabaseList.Refresh()
        ' The renamed database keeps the focus. If the rename did not happen, the old name is
        ' refocused.
        LoadData(If(RenamedFlag, NewName, DbName))
    End Sub

    Private Sub MeDatabaseDelete()
        Dim DbName As String = FocusedDatabase()
        If DbName.Length = 0 Then Exit Sub
        Dim DeletedFlag As Boolean
        ' As with rename, the database is closed first. A deleted name is also removed from the
        ' history buttons.
        LocalSeqDatabase.DatabaseClose()
        CurrentSeqDb = String.Empty
        SeqDbRoutX.SeqDatabaseDelete(DbName, DeletedFlag, 0)
        If DeletedFlag Then
            SeqDbHistory.DeleteByItemText(DbName, True)
            HistoryButtonsMake()
        End If
        Csds2X.SeqDatabaseList.Refresh()
        ' No name is passed. With CurrentSeqDb empty, LoadData falls back to the caller's or the
        ' default database, and to the first row if that was the one deleted.
        LoadData()
    End Sub

    ''' <summary>
    ''' The background color of a database (its row here, and its sequences on cue sheets).
    ''' </summary>
    Private Sub MeDatabaseBackgroundColor()
        Try
            Dim DbName As String = FocusedDatabase()
            If DbName.Length = 0 Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The color is read from and written to the database's first record. If the read
            ' fails, nothing is shown or changed.
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(DbName, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            ' A color with alpha 0 means none has been set, so the dialog opens on white.
            Dim C As Color = If(F.CfsBackgroundColor.A = 0, Color.White, F.CfsBackgroundColor)
            If Not ColorDialogX.ColorDialogWithTitle(C, "Background Color - " & DbName, True) Then Exit Sub
            F.CfsBackgroundColor = C
            ' The record is written to the database and copied into the cached list. Only the
            ' focused grid row is then updated, so the grid's sorting and focus stay as they are.
            SeqIoRoutX.SeqDbFirstRecPut(DbName, F)
            Csds2X.SeqDatabaseList.UpdateFromSeqFirstRec(DbName, F)
            Dim Row As DataRow = GridView1.GetFocusedDataRow()
            If Row IsNot Nothing Then Row(FIELDNAME_BACKGROUND_COLOR) = C.ToArgb
            GridControl1.Refresh()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarDatabases_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDatabases.ItemClicked
        ' Val of the clicked item's Tag is compared with the slot values given to TbAddWithMenu. A
        ' click on a button that matches no slot does nothing.
        Select Case Val(e.ClickedItem.Tag)
            Case TD(TD_NEW) : MeDatabaseNew()
            Case TD(TD_PROPERTIES) : MeDatabaseProperties()
            Case TD(TD_COPY) : MeDatabaseCopy()
            Case TD(TD_RENAME) : MeDatabaseRename()
            Case TD(TD_DELETE) : MeDatabaseDelete()
            Case TD(TD_COLOR) : MeDatabaseBackgroundColor()
            Case TD(TD_REFRESH) : MeRefreshDatabaseList()
            Case TD(TD_LIST) : MeModifyList()
        End Select
    End Sub

    Private Sub mnuDatabaseNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseNew.Click
        MeDatabaseNew()
    End Sub

    ''' <summary>
    ''' Each handler is shared by two menu items, so both run the same action.
    ''' </summary>
    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click, mnuDatabaseProperties2.Click
        MeDatabaseProperties()
    End Sub

    Private Sub mnuDatabaseCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseCopy.Click, mnuDatabaseCopy2.Click
        MeDatabaseCopy()
    End Sub

    Private Sub mnuDatabaseRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseRename.Click, mnuDatabaseRename2.Click
        MeDatabaseRename()
    End Sub

    Private Sub mnuDatabaseDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseDelete.Click, mnuDatabaseDelete2.Click
        MeDatabaseDelete()
    End Sub

    Private Sub mnuDatabaseBackgroundColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseBackgroundColor.Click, mnuDatabaseBackgroundColor2.Click
        MeDatabaseBackgroundColor()
    End Sub

    Private Sub mnuRefreshDatabaseList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRefreshDatabaseList.Click
        MeRefreshDatabaseList()
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        XtraGridCustomizeX.XtraGridCustomize(GridControl1, MeGridInfo, Me.Text, CSDS1.OutputFolder)
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        MeCancel()
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' The focused-row, selection and row-count events all call AfterNavigate. Its name
        ' comparison stops them from reopening the same database, but each call refreshes the
        ' sequence display.
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        ' A double-click on a row chooses it, exactly as OK does, including MeOK's range checks.
        MeOK()
    End Sub

    ''' <summary>
    ''' Rows take their database's background color; the level column shows the level's name.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            ' The level cell is drawn first. The row color is applied afterwards to every cell of
            ' the row.
            CsdsMisc2X.LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
            Dim Row As DataRow = GridView1.GetDataRow(e.RowHandle)
            ' Skipped for rows without data or without a stored color, such as group rows.
            If Row Is Nothing OrElse e.Appearance Is Nothing OrElse IsDBNull(Row(FIELDNAME_BACKGROUND_COLOR)) Then Exit Sub
            Dim C As Color = Color.FromArgb(CInt(Row(FIELDNAME_BACKGROUND_COLOR)))
            ' Colors with no alpha, and plain white, are left to the grid's default appearance.
            ' Only a chosen color is painted.
            If C.A <> 0 AndAlso C.ToArgb <> Color.White.ToArgb Then e.Appearance.BackColor = C
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As Object, ByVal e As RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        ' Group rows and the filter popup also show level names, using the same level column.
        CsdsMisc2X.LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LEVROUTX.LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub

#End Region

#Region "Sequence"

    Private Function CurrentIndex() As Integer
        ' Val reads leading digits only. An empty box gives 0 and "12abc" gives 12. A 0 is then
        ' outside any range starting at 1, so UpdateSequence treats it as no sequence.
        Return CInt(Val(txtIndex.Text))
    End Function

    ''' <summary>
    ''' Shows the sequence in txtIndex (single-sequence choice) in the preview and on the Sequence page.
    ''' </summary>
    Private Sub UpdateSequence()
        ' Outside single-sequence mode there is no index to show. The preview describes the
        ' database instead, and that happens even while a nested call is being refused.
        If UpdateSeqIpFlag OrElse Not BoolValSingleRecordSelect Then
            If Not BoolValSingleRecordSelect Then PreviewShowDatabase()
            Exit Sub
        End If
        UpdateSeqIpFlag = True
        Try
            CurrentSeqIndex = CurrentIndex()
            ' Valid requires an open database and an index within its range. For example, with
            ' range 1 to 50, an empty box gives 0, which is invalid, and the message "No sequence
            ' (the range is 1 to 50)" is shown.
            Dim Valid As Boolean = CurrentSeqDb.Length > 0 AndAlso CurrentSeqIndex >= MinRecordIndex4 AndAlso CurrentSeqIndex <= MaxRecordIndex4
            lblSeqId.Text = If(Valid, CurrentSeqDb & "-" & CStr(CurrentSeqIndex), "")
            ' At the first sequence, First and Previous are disabled; at the last, Next and Last.
            ' Random needs at least two sequences.
            Dim PrevFlag As Boolean = Valid AndAlso CurrentSeqIndex > MinRecordIndex4
            Dim NextFlag As Boolean = Valid AndAlso CurrentSeqIndex < MaxRecordIndex4
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TB(TB_FIRST), PrevFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TB(TB_PREVIOUS), PrevFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TB(TB_NEXT), NextFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TB(TB_LAST), NextFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarNavigate, TB(TB_RANDOM), MaxRecordIndex4 > MinRecordIndex4)
            mnuSequence.Enabled = Valid
            ToolbarSequence.Enabled = Valid
            chkPrintList.Enabled = Valid
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The record is read only for a valid index. Because of OrElse, the error test below
            ' is reached only when a read was made.
            If Valid Then CurrentSeqRec = LocalSeqDatabase.DataRecGet(CurrentSeqIndex, Ier, 1)
            If Not Valid OrElse Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                RichTextBox1.Text = If(CurrentSeqDb.Length > 0, "No sequence " & txtIndex.Text & " (the range is " & lblIndexRange.Text & ")", "")
                rtfPreview.Text = RichTextBox1.Text
                lblDifficulty.Text = "" : lblRating.Text = "" : lblDateStr.Text = "" : lblParse.Text = ""
                CurrentOkayToUploadFlag = False
            Else
                ' The same Style is used twice: first with the Sequence page's font, then with the
                ' preview's font swapped in.
                Dim Style As SEQLINE1X.SeqToRtfStyleRecord = Nothing
                With Style
                    .FontName = SeqSelFontName
                    .FontSize = SeqSelFontSize
                    .BlankLinePercent = 100
                    .InsertFormationSize = SeqSelInsertFormationSize
                    .SdFormatFontSize = SeqSelFontSize
                    .SelHangingIndent = 33
                End With
                ' The Sequence page is drawn only while it is the selected tab.
                ' SSTab1_SelectedIndexChanged calls UpdateSequence, so switching to the page fills
                ' it then.
                If SSTab1.SelectedTab Is TabPage1 Then SeqRout2X.RtfPopulateWithSequence(RichTextBox1, CurrentSeqDb, CurrentSeqIndex, CurrentSeqRec, Style, 1)
                If ShowPreviewFlag Then
                    Style.FontName = SeqSelNewSeqFontName
                    Style.FontSize = SeqSelNewSeqFontSize
                    Style.SdFormatFontSize = SeqSelNewSeqFontSize
                    SeqRout2X.RtfPopulateWithSequence(rtfPreview, CurrentSeqDb, CurrentSeqIndex, CurrentSeqRec, Style, 1)
                End If
                ' chkPrintList is passed here while UpdateSeqIpFlag is set. Any change made to it
                ' here is ignored by its change handler and is not written to the print list.
                SeqViewX.SeqUpdateFieldsOnForm(Me, lblDateStr, lblParse, lblSdFormat, chkPrintList, CurrentSeqRec, CurrentSeqDb, CurrentSeqIndex, _
                    SeqSelectDbDisplayDatesFlag, DateInfoForRecUpdatedFlag, DateGridDataTable)
                lblDifficulty.Text = "Difficulty: " & SeqRout3X.SeqDifficultyValueToStr(CurrentSeqRec.Difficulty)
                lblRating.Text = "Rating: " & RatingToFancyStr(CurrentSeqRec.Rating, 6)
                ' Upload is allowed only for a sequence that has text.
                CurrentOkayToUploadFlag = CurrentSeqRec.LenText > 0
            End If
            ToolbarRoutX.TbButtonEnable(ToolbarSequence, TC(TC_UPLOAD), CurrentOkayToUploadFlag)
            GridControlDate.Visible = SeqSelectDbDisplayDatesFlag
            cmdDateClose.Visible = SeqSelectDbDisplayDatesFlag
            cmdDateOpen.Visible = Not SeqSelectDbDisplayDatesFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Both flags are cleared outside the Try. DateInfoForRecUpdatedFlag therefore applies to a
        ' single pass, and a failed pass does not leave the guard stuck.
        DateInfoForRecUpdatedFlag = False
        UpdateSeqIpFlag = False
    End Sub

    ''' <summary>
    ''' Without a sequence to choose the preview shows the database: description, range, comments.
    ''' </summary>
    Private Sub PreviewShowDatabase()
        ' The preview is emptied when it is hidden or when no database is open.
        If Not ShowPreviewFlag OrElse CurrentSeqDb.Length = 0 Then rtfPreview.Text = "" : Exit Sub
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(CurrentSeqDb, Ier)
        rtfPreview.Font = New Font(SeqSelNewSeqFontName, SeqSelNewSeqFontSize)
        ' Lines shown: the name, the description, a blank line, the sequence count with its range,
        ' the type and maximum level, a blank line, then the comments.
        rtfPreview.Text = CurrentSeqDb & vbLf & If(F.Description, "").Trim & vbLf & vbLf & _
            PluralX.Plural(SeqRout3X.SeqFirstRecGetNSeq(F), "sequence", 0) & "  (" & lblIndexRange.Text & ")" & vbLf & _
            SeqRout3X.SeqFirstRecGetTypeStr(F) & "   " & If(F.MaxLevel, "").Trim & vbLf & vbLf & If(F.Comments, "").Trim
    End Sub

    Private Sub MeNavigate(ByVal NewIndex As Integer)
        ' Does nothing when no database is open or its range is empty (Max < Min).
        If CurrentSeqDb.Length = 0 OrElse MaxRecordIndex4 < MinRecordIndex4 Then Exit Sub
        ' The index is clamped into the range; for example, with range 5 to 20, 4 becomes 5 and 21
        ' becomes 20. Setting the text fires txtIndex_TextChanged, which redraws the sequence, so
        ' no direct UpdateSequence call is needed.
        txtIndex.Text = CStr(Math.Max(MinRecordIndex4, Math.Min(MaxRecordIndex4, NewIndex)))
    End Sub

    Private Sub ToolbarNavigate_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarNavigate.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TB(TB_FIRST) : MeNavigate(MinRecordIndex4)
            Case TB(TB_PREVIOUS) : MeNavigate(CurrentIndex() - 1)
            Case TB(TB_NEXT) : MeNavigate(CurrentIndex() + 1)
            Case TB(TB_LAST) : MeNavigate(MaxRecordIndex4)
            ' Rnd is in [0, 1), so Int(Rnd * count) runs from 0 to count - 1. With range 5 to 20
            ' there are 16 sequences, giving 5 + 0..15, which is 5 to 20.
            Case TB(TB_RANDOM) : MeNavigate(MinRecordIndex4 + CInt(Int(Rnd() * (MaxRecordIndex4 - MinRecordIndex4 + 1))))
        End Select
    End Sub

    Private Sub ToolbarSequence_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSequence.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            ' Every sequence action works on CurrentSeqDb and CurrentSeqIndex as set by
            ' UpdateSequence. The toolbar is disabled while those do not name a valid sequence.
            Case TC(TC_PRINT) : SeqRout2X.SeqPrintAnySequence(CurrentSeqDb, CurrentSeqIndex)
            Case TC(TC_ADD_TO_DANCE) : SeqRout2X.SeqAddToDance(CurrentSeqDb, CurrentSeqIndex)
            Case TC(TC_UPLOAD) : MeSeqUpload()
            Case TC(TC_PROPERTIES) : MeSeqProperties()
            Case TC(TC_DATES) : MeDatesForThisSequence()
            Case TC(TC_PROBLEMS) : MeSeqProblems()
            Case TC(TC_SWAP) : MeSeqSwapHeadsSides()
            Case TC(TC_DEFINITIONS) : DefListBySeq(CurrentSeqDb, CurrentSeqIndex)
            Case TC(TC_PROGRESSION) : ShowProgressionX.SeqShowProgression(Me, CurrentSeqDb, CurrentSeqIndex, 0)
            Case TC(TC_POSITION) : SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, CurrentSeqDb, CurrentSeqIndex, False)
            Case TC(TC_FONT) : MeSeqFont(False)
            Case TC(TC_COLORS) : MeSeqColors()
            Case TC(TC_DATE_EDIT) : MeSeqDateEdit()
            Case TC(TC_FORMATION_SIZE) : MeSeqInsertedFormationSize()
        End Select
    End Sub

    Private Sub MeSeqUpload()
        Dim SuccessFlag As Boolean
        ' The sequence display is not refreshed after an upload.
        WebChoreoDatabaseRout.SeqUpload(CurrentSeqDb, CurrentSeqIndex, SuccessFlag, 0)
    End Sub

    Private Sub MeSeqProperties()
        Dim EditedFlag As Boolean
        ' The display is redrawn only when the editor reports a change. The dates, date-edit and
        ' problems actions below follow the same rule.
        SeqRout2X.SeqPropertiesEdit(Me, CurrentSeqDb, CurrentSeqIndex, EditedFlag)
        If EditedFlag Then UpdateSequence()
    End Sub

    Private Sub MeDatesForThisSequence()
        Dim UpdateReturn As Boolean
        Csds2X.DatesDatabase.EditBySeq(CurrentSeqDb, CurrentSeqIndex, UpdateReturn)
        If UpdateReturn Then UpdateSequence()
    End Sub

    Private Sub MeSeqDateEdit()
        Dim UpdateReturn As Boolean
        SeqIoRoutX.SeqDateEdit(CurrentSeqDb, CurrentSeqIndex, UpdateReturn)
        If UpdateReturn Then UpdateSequence()
    End Sub

    Private Sub MeSeqProblems()
        Dim ChangedFlag As Boolean
        SeqRout2X.SeqProblemsEditSingleItem(CurrentSeqDb, CurrentSeqIndex, ChangedFlag)
        If ChangedFlag Then UpdateSequence()
    End Sub

    Private Sub MeSeqSwapHeadsSides()
        ' The swap goes ahead only when the check allows it for this sequence, and the text is
        ' then redrawn with heads and sides exchanged.
        If Not SeqSwapHeadsSidesX.OkayToSwapHeadsSidesViaSeqId(CurrentSeqDb, CurrentSeqIndex) Then Exit Sub
        SeqRout2X.SeqSwapHeadsSides(CurrentSeqDb, CurrentSeqIndex)
        UpdateSequence()
    End Sub

    ''' <summary>
    ''' The font of the sequence page, or (PreviewFlag) of the preview pane.
    ''' </summary>
    Private Sub MeSeqFont(ByVal PreviewFlag As Boolean)
        ' PreviewFlag chooses which of the two font pairs is edited. The preview uses the
        ' REG_FONT_* keys and the Sequence page the REG_SEQ_FONT_* keys, the same keys Me_Load
        ' reads.
        Dim FontName As String = If(PreviewFlag, SeqSelNewSeqFontName, SeqSelFontName)
        Dim FontSize As Single = If(PreviewFlag, SeqSelNewSeqFontSize, SeqSelFontSize)
        Dim ModifiedFlag As Boolean
        FontDialogBasic(FontName, FontSize, ModifiedFlag, 0S)
        ' Nothing is saved or redrawn when the dialog was cancelled or nothing was changed.
        If Not ModifiedFlag Then Exit Sub
        If PreviewFlag Then
            SeqSelNewSeqFontName = FontName : SeqSelNewSeqFontSize = FontSize
            RegistryWriteString(REG_FONT_NAME, FontName) : RegistryWriteSingle(REG_FONT_SIZE, FontSize)
        Else
            SeqSelFontName = FontName : SeqSelFontSize = FontSize
            RegistryWriteString(REG_SEQ_FONT_NAME, FontName) : RegistryWriteSingle(REG_SEQ_FONT_SIZE, FontSize)
        End If
        UpdateSequence()
    End Sub

    Private Sub MeSeqColors()
        ' No changed flag comes back from the colors dialog, so the sequence is always redrawn.
        SeqRout2X.SeqColorsAndFonts()
        UpdateSequence()
    End Sub

    Private Sub MeSeqInsertedFormationSize()
        Dim OkFlag As Boolean
        ' The editor is given the same bounds, 8 to 60, that Me_Load uses when reading this value.
        InsertedFormationSizeX.InsertedFormationSizeEdit(SeqSelInsertFormationSize, OkFlag, 8, 60, "Inserted Formation Size")
        If Not OkFlag Then Exit Sub
        RegistryWriteInt32(REG_INSERT_FORMATION_SIZE, SeqSelInsertFormationSize)
        UpdateSequence()
    End Sub

    Private Sub mnuSeqPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqPrint.Click
        ' The sequence menu items repeat the ToolbarSequence actions on the same current sequence.
        ' mnuSequence is disabled together with the toolbar.
        SeqRout2X.SeqPrintAnySequence(CurrentSeqDb, CurrentSeqIndex)
    End Sub

    Private Sub mnuSeqAddToDance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqAddToDance.Click
        SeqRout2X.SeqAddToDance(CurrentSeqDb, CurrentSeqIndex)
    End Sub

    Private Sub mnuSeqUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqUpload.Click
        MeSeqUpload()
    End Sub

    Private Sub mnuSeqProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqProperties.Click, mnuSeqPropertiesEdit.Click
        MeSeqProperties()
    End Sub

    Private Sub mnuSeqDateEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqDateEdit.Click
        MeSeqDateEdit()
    End Sub

    Private Sub mnuDatesForThisSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatesForThisSequence.Click, mnuHiddenDateEditAllDatesForSeq.Click
        MeDatesForThisSequence()
    End Sub

    Private Sub mnuSeqProblems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqProblems.Click
        MeSeqProblems()
    End Sub

    Private Sub mnuSeqSwapHeadsSides_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqSwapHeadsSides.Click
        MeSeqSwapHeadsSides()
    End Sub

    Private Sub mnuSeqDefinitions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqDefinitions.Click
        DefListBySeq(CurrentSeqDb, CurrentSeqIndex)
    End Sub

    Private Sub mnuShowProgression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click
        ShowProgressionX.SeqShowProgression(Me, CurrentSeqDb, CurrentSeqIndex, 0)
    End Sub

    Private Sub mnuSeqShowPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqShowPosition.Click
        SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, CurrentSeqDb, CurrentSeqIndex, False)
    End Sub

    Private Sub mnuSeqFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqFont.Click
        MeSeqFont(False)
    End Sub

    Private Sub mnuSeqFontNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqFontNew.Click
        MeSeqFont(True)
    End Sub

    Private Sub mnuSeqColors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqColors.Click, mnuDisplayColorsAndFonts.Click
        MeSeqColors()
    End Sub

    Private Sub mnuSeqInsertedFormationSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeqInsertedFormationSize.Click
        MeSeqInsertedFormationSize()
    End Sub

    Private Sub mnuDisplayShowPreviewPane_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
        ' The menu toggles the preview, and the two buttons set it on or off directly. All three
        ' go through MeShowPreview.
        MeShowPreview(Not ShowPreviewFlag)
    End Sub

    Private Sub cmdPreviewOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
        MeShowPreview(True)
    End Sub

    Private Sub cmdPreviewClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
        MeShowPreview(False)
    End Sub

    Private Sub MeShowPreview(ByVal ShowFlag As Boolean)
        ShowPreviewFlag = ShowFlag
        ' The menu check mark is kept in step with the flag. MeResize then shows and sizes the
        ' pane before UpdateSequence fills it, since UpdateSequence draws the preview only while
        ' ShowPreviewFlag is set.
        mnuDisplayShowPreviewPane.Checked = ShowFlag
        MeResize()
        UpdateSequence()
    End Sub

    Private Sub rtfPreview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfPreview.DoubleClick
        ' A double-click on the preview opens the full Sequence page. The Contains check covers
        ' modes where that page was removed.
        If SSTab1.TabPages.Contains(TabPage1) Then SSTab1.SelectedTab = TabPage1
    End Sub

    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        BoolValPanelIndex = SSTab1.SelectedTab Is TabPage1
        MeResize()
        ' Selecting the Sequence page redraws the sequence, because UpdateSequence fills
        ' RichTextBox1 only while that page is selected.
        UpdateSequence()
    End Sub

    Private Sub chkPrintList_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintList.CheckStateChanged
        ' Changes made while UpdateSequence fills the checkbox are ignored. Only a user's click
        ' adds the sequence to the print list or removes it.
        If UpdateSeqIpFlag OrElse CurrentSeqDb.Length = 0 Then Exit Sub
        SeqRout2X.SeqsInPrintListUpdate(CurrentSeqDb, CurrentSeqIndex, CheckBoxIsChecked(chkPrintList))
    End Sub

    Private Sub RichTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
        MouseDownX = e.X
        MouseDownY = e.Y
    End Sub

    ''' <summary>
    ''' A double-click on the text shows the dancers after the clicked line, once the click has
    ''' settled the caret (timerDoubleClick).
    ''' </summary>
    Private Sub RichTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.DoubleClick
        ' The action is deferred to the timer rather than run inside the double-click event.
        timerDoubleClick.Enabled = True
    End Sub

    Private Sub timerDoubleClick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerDoubleClick.Tick
        ' The timer disables itself first, so each double-click gives at most one action. It does
        ' nothing once the form is closing.
        timerDoubleClick.Enabled = False
        If UnloadIpFlag OrElse CurrentSeqDb.Length = 0 Then Exit Sub
        SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, CurrentSeqDb, CurrentSeqIndex, False)
    End Sub

    Private Sub cmdDateOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDateOpen.Click
        ' Opening the date grid redraws first and then lays out, so the grid is sized after it
        ' becomes visible. Closing only needs UpdateSequence to hide it.
        SeqSelectDbDisplayDatesFlag = True
        UpdateSequence()
        MeResize()
    End Sub

    Private Sub cmdDateClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDateClose.Click
        SeqSelectDbDisplayDatesFlag = False
        UpdateSequence()
    End Sub

    Private Sub ContextMenuDate_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuDate.Opening
        ' Single-date editing is offered only when a date row with a positive id is focused.
        mnuHiddenDateEditSingle.Enabled = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControlDate) > 0
    End Sub

    Private Sub mnuHiddenDateEditSingle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHiddenDateEditSingle.Click
        Dim DateId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControlDate)
        If DateId <= 0 Then Exit Sub
        Dim UpdateReturn As Boolean
        Csds2X.DatesDatabase.EditByDateId(DateId, UpdateReturn)
        If UpdateReturn Then UpdateSequence()
    End Sub

    Private Sub mnuHiddenDateSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHiddenDateSettings.Click
        ' Date preferences may change what the date grid shows, so the sequence is redrawn after
        ' the dialog.
        PreferencesX.ShowPreferences(PreferencesX.PrefDates)
        UpdateSequence()
    End Sub

#End Region

#Region "Index boxes"

    Private Sub txtIndex_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndex.TextChanged
        ' Every change of index, typed or from MeNavigate, redraws the sequence. While LoadData
        ' runs this is skipped; AfterNavigate redraws once at the end.
        If Not LoadDataIpFlag Then UpdateSequence()
    End Sub

    Private Sub txtIndex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndex.KeyDown
        Select Case e.KeyCode
            ' Up and Down step by one and PageUp/PageDown jump to the ends, all clamped by
            ' MeNavigate. Handled stops the keys from also moving the caret.
            Case Keys.Up : e.Handled = True : MeNavigate(CurrentIndex() - 1)
            Case Keys.Down : e.Handled = True : MeNavigate(CurrentIndex() + 1)
            Case Keys.PageUp : e.Handled = True : MeNavigate(MinRecordIndex4)
            Case Keys.PageDown : e.Handled = True : MeNavigate(MaxRecordIndex4)
        End Select
    End Sub

    ''' <summary>
    ''' Only digits (and editing keys) may be typed into an index; Enter chooses.
    ''' </summary>
    Private Sub IndexKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter chooses, as OK does. Control characters such as Backspace pass through, and every
        ' other non-digit is swallowed.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            MeOK()
        ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIndex.KeyPress
        IndexKeyPress(e)
    End Sub

    Private Sub txtStartIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartIndex.KeyPress
        IndexKeyPress(e)
    End Sub

    Private Sub txtEndIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndIndex.KeyPress
        IndexKeyPress(e)
    End Sub

    Private Sub txtIndex_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndex.Leave
        ' An index box left empty falls back to the first sequence, so the display never stays on
        ' index 0.
        If txtIndex.Text.Trim.Length = 0 Then MeNavigate(MinRecordIndex4)
    End Sub

#End Region

#Region "OK, cancel and recent choices"

    ''' <summary>
    ''' Checks the choice, keeps it in the history and closes with OK.
    ''' </summary>
    Private Sub MeOK()
        Try
            ' Nothing happens with no database open, and the form stays up.
            If CurrentSeqDb.Length = 0 Then Exit Sub
            Dim S As Integer = -1, E As Integer = -1
            If BoolValSingleRecordSelect Then
                S = CurrentIndex()
                ' For example, with range 1 to 50, an index of 0 or 51 shows the message and puts
                ' the focus back in the box with its text selected.
                If S < MinRecordIndex4 OrElse S > MaxRecordIndex4 Then
                    MyMsgBox2X.MyMsgBoxExclamation("Sequence index must be in the range " & lblIndexRange.Text)
                    Misc.SetFocusTo(txtIndex) : TextBoxHighlight(txtIndex)
                    Exit Sub
                End If
                E = S
            ElseIf BoolValRangeSelect Then
                S = CInt(Val(txtStartIndex.Text))
                E = CInt(Val(txtEndIndex.Text))
                ' The start must be at least the minimum, the end at most the maximum, and the
                ' start no later than the end. For example, start 10 and end 5 is refused.
                If S < MinRecordIndex4 OrElse E > MaxRecordIndex4 OrElse S > E Then
                    MyMsgBox2X.MyMsgBoxExclamation("The indexes must be in the range " & lblIndexRange.Text & ", the start not after the end.")
                    Misc.SetFocusTo(txtStartIndex)
                    Exit Sub
                End If
            Else
                ' When only a database is chosen, the result is its whole range.
                S = MinRecordIndex4
                E = MaxRecordIndex4
            End If
            ' The results are copied to the fields the caller reads before ReturnValue becomes Ok.
            ' frmSeqSel3 and frmSeqSel4 test ReturnValue = Ok before trusting them.
            SeqDbName = CurrentSeqDb
            StartIndex = S
            EndIndex = E
            SeqDbHistory.Add(CurrentSeqDb, Csds2X.SeqDatabaseList.DescriptionFromDatabaseName(CurrentSeqDb))
            ' Only single-sequence choices enter the sequence history, as the database name
            ' followed by "@" and the index.
            If BoolValSingleRecordSelect Then Csds2X.SeqHistory.Add(CurrentSeqDb & "@" & CStr(S), "", "")
            ' The chosen database becomes the default that LoadData falls back to the next time.
            CSDS1.DefaultSeqDatabaseName = CurrentSeqDb
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeCancel()
        ' Cancel leaves SeqDbName, StartIndex and EndIndex as they were. frmSeqSel3 then reports
        ' an empty database.
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOK()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        MeCancel()
    End Sub

    ''' <summary>
    ''' Picks a recently used sequence; its database and index are shown, ready for OK.
    ''' </summary>
    Private Sub cmdPrior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrior.Click
        Try
            Dim HistoryIndex As Integer
            SeqRout2X.SeqHistorySelectItem(HistoryIndex, 1S)
            ' A history index of 0 or less means nothing was picked.
            If HistoryIndex <= 0 Then Exit Sub
            Dim DbName As String = String.Empty
            Dim Index As Integer
            SeqRout2X.SeqHistoryGetItemByIndex(HistoryIndex, DbName, Index)
            ' The database is selected and opened first, so MeNavigate clamps the index against
            ' that database's range, not the range of the previous one.
            MeSelectDatabase(DbName)
            MeNavigate(Index)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSelectDatabase(ByVal DbName As String)
        Dim Id As Integer = Csds2X.SeqDatabaseList.IndexFromDatabaseName(DbName)
        ' An unknown name leaves the grid focus unchanged. AfterNavigate still runs for whichever
        ' row is focused.
        If Id > 0 Then XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, Id, 1)
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' One button per recently chosen database in the left panel: a click selects the database, a
    ''' double click (two clicks within TimerButton's interval) chooses it.
    ''' </summary>
    Private Sub HistoryButtonsMake()
        Try
            ' The old buttons are detached from their handlers, removed and disposed before the
            ' rebuild, so repeated calls do not pile up buttons or handlers.
            If cmdHistory IsNot Nothing Then
                For Each B As Button In cmdHistory
                    If B Is Nothing Then Continue For
                    RemoveHandler B.Click, AddressOf cmdHistory_Click
                    RemoveHandler B.MouseDown, AddressOf cmdHistory_MouseDown
                    panelLeft.Controls.Remove(B)
                    B.Dispose()
                Next B
            End If
            Dim N As Integer = SeqDbHistory.NHistory
            ' ReDim to N gives slots 0 to N. Slot 0 stays empty and buttons fill 1 to N, matching
            ' the history's 1-based indexes, which each button also keeps in its Tag.
            ReDim cmdHistory(N)
            ' The buttons start below the recent-sequence button when it is showing, and near the
            ' top otherwise.
            Dim Top As Integer = If(cmdPrior.Visible, cmdPrior.Bottom + 8, 4)
            For I As Integer = 1 To N
                Dim B As New Button
                B.Name = PREFIX_CMD_HISTORY & CStr(I)
                B.Text = SeqDbHistory.GetFullText(I)
                B.Tag = I
                B.TextAlign = ContentAlignment.MiddleLeft
                ' Buttons are 24 high and placed 28 apart (Top += 28), leaving 4 between them, and
                ' span the panel width less 8.
                B.SetBounds(4, Top, Math.Max(panelLeft.ClientSize.Width - 8, 40), 24)
                B.ContextMenuStrip = ContextMenuButton
                ToolTip1.SetToolTip(B, SeqDbHistory.ItemDescription(I))
                AddHandler B.Click, AddressOf cmdHistory_Click
                AddHandler B.MouseDown, AddressOf cmdHistory_MouseDown
                panelLeft.Controls.Add(B)
                cmdHistory(I) = B
                Top += 28
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdHistory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Records which button was pressed, including for a right-click. mnuRemoveThisButton uses
        ' ButtonIndex to know which entry to delete.
        ButtonIndex = CInt(CType(sender, Button).Tag)
    End Sub

    Private Sub cmdHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = CInt(CType(sender, Button).Tag)
        ' A second click on the same button while TimerButton is still running counts as a double
        ' click: it selects that database and chooses it through MeOK.
        If TimerButton.Enabled AndAlso Index = ButtonIndex AndAlso ButtonClickCount > 0 Then
            TimerButton.Enabled = False
            ButtonClickCount = 0
            MeSelectDatabase(SeqDbHistory.GetFullText(Index))
            MeOK()
            Exit Sub
        End If
        ' A first click, or a click on a different button, only selects the database and starts
        ' the timer, which waits for a possible second click.
        ButtonIndex = Index
        ButtonClickCount = 1
        MeSelectDatabase(SeqDbHistory.GetFullText(Index))
        TimerButton.Enabled = True
    End Sub

    Private Sub TimerButton_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerButton.Tick
        ' When the timer runs out, the pending click is forgotten, so the next click is treated as
        ' a first click.
        TimerButton.Enabled = False
        ButtonClickCount = 0
    End Sub

    Private Sub mnuRemoveThisButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveThisButton.Click
        ' An index outside 1 to NHistory, such as the -1 left by an earlier removal, does nothing.
        If ButtonIndex < 1 OrElse ButtonIndex > SeqDbHistory.NHistory Then Exit Sub
        SeqDbHistory.DeleteByIndex(ButtonIndex)
        ' After the deletion the indexes shift. ButtonIndex is reset so it cannot point at a
        ' different entry, and the buttons are rebuilt.
        ButtonIndex = -1
        HistoryButtonsMake()
    End Sub

#End Region

End Class
