Imports DevExpress.XtraGrid

''' <summary>
''' The square dance cue sheet window: grid of the cue sheet database, HTML preview pane, views,
''' finding, deleting, validation and the web and music commands of its menus.
''' </summary>
Partial Friend Class frmCueSheetDatabase

    ''' <summary>
    ''' The focused item's web record ID is appended to the end of this address by MeViewOnWeb, so
    ''' the address has to end with the query parameter name and its equals sign.
    ''' </summary>
    Private Const URL_CUESHEET_VIEW As String = "https://www.cuesheets.example/recorddb/cuesheet_viewsingle.php?RecordId="
    Private Const URL_CUESHEET_EDIT As String = "https://www.cuesheets.example/recorddb/cuesheet_edit.php?RecordId="
    ''' <summary>
    ''' Registry value for the unique ID of the row focused when the window closed. It is written in
    ''' Me_FormClosing and read in Me_Load, so the next load can focus the same cue sheet again.
    ''' </summary>
    Private Const REG_UNIQUE_ID As String = "SquareCueUniqueId"

    ' Toolbar button slots in TB().
    Private Enum IM
        ''' <summary>
        ''' Each value is an index into TB(). Toolbar1_ItemClicked compares the clicked item's Tag
        ''' with TB(I). Adding a button therefore takes a new value here, a TbAdd in
        ''' ToolbarInitialize and a Case in the click handler.
        ''' </summary>
        VIEW_HTML = 0
        VIEW_RTF
        VIEW_LYRICS
        FIND_TEXT
        FIND_ID
        MUSIC_PLAY
        GRID_CUSTOMIZE
    End Enum

#Region "Form events"

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' ThisFormFtt makes Me_Activated do the first layout and start TimerFtt once, after
            ' the form is on screen rather than during load.
            ThisFormFtt = True
            ' While FormLoadIpFlag is True, MeResize, panelContainer_Resize, AfterNavigate and
            ' RefreshPreview all return at once. This keeps the half-built form from being laid
            ' out or previewed until the flag is cleared near the end of this method.
            FormLoadIpFlag = True
            UnloadMeFlag = False
            UnloadIpFlag = False
            ' The database opened here is closed again only in Me_FormClosed, so every later read
            ' in this window depends on the load getting past this call.
            CueSheetDatabase.DatabaseOpen()
            lblUniqueId.Text = ""
            InProgressControl1.ViaFormLoad()
            SetPictureRout.FormSetIcon(Me, 38)
            ShowPreviewPaneFlag = RegistryReadBoolean(REG_SHOW_PREVIEW, True)
            ' The preview font size is kept within 6 to 48 points, with 10 when nothing usable is
            ' stored.
            PreviewFontSize = RegistryReadInt32WithRange(REG_PREVIEW_FONT_SIZE, 6, 48, 10)
            ' Only the stored size of the preview panel is used here. Its position is set later by
            ' MeResize, which also limits its width to between 67 pixels and half the client
            ' width.
            panelContainer.SetBounds(0, 0, RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 67, 2000, 360), RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 67, 2000, 400))
            ' -1 means there is no earlier item to focus. LoadDataBegin only refocuses when this
            ' value is above 0.
            CueSheetUniqueId = RegistryReadInt32(REG_UNIQUE_ID, -1)
            GridInit()
            ToolbarInitialize()
            ' The bracketed "<...>" items are the administrator's; others don't see them.
            If Not PrivateMenusVisible Then
                ' Both the main-menu items and their context-menu twins (the names ending in 2)
                ' are hidden, so neither menu offers these commands. The Delete key in Me_KeyDown
                ' checks PrivateMenusVisible for the same reason.
                For Each Item As ToolStripItem In {mnuEditOnWeb, mnuUpdateCurrentItemFromWeb, mnuUpdateCurrentItemToWeb, mnuValidateOmc, mnuValidateFigure, mnuDeleteItem,
                        mnuDashVic1, mnuEditParseDatabase, mnuEditListDatabase, mnuParseTextString, mnuDashVic2, mnuSeqDatabaseFromOmcs, mnuSeqDatabaseFromFigures, mnuDashVic3,
                        mnuValidateAllOmcs, mnuValidateAllFigures, mnuNorleniaCheckAll, mnuValidateOldCalls, mnuBadOmcs, mnuToolsTreeviewOmcs, mnuToolsTreeviewFigures,
                        mnuUpdateCurrentItemFromWeb2, mnuUpdateCurrentItemToWeb2, mnuValidateOmc2, mnuValidateFigure2, mnuValidateAllThisItem, mnuEditItemOnWeb2}
                    Item.Visible = False
                Next Item
            End If
            ' MeResize and RefreshPreview still return early here because FormLoadIpFlag is set.
            ' This call only sets the visibility of the pane and its buttons and the check mark of
            ' the menu item.
            UpdatePreviewVisibility()
            SquareCueDatabaseLoadedFlag = True
            ' The z-order puts the preview open and close buttons above the grid and the panel,
            ' which MeResize lets them overlap.
            GridControl1.BringToFront()
            panelContainer.BringToFront()
            cmdPreviewClose.BringToFront()
            cmdPreviewOpen.BringToFront()
            ' The flag is cleared before the saved window properties are restored. Any resize
            ' caused by that restore then goes through Me_Resize to a real MeResize.
            FormLoadIpFlag = False
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Shown as well: a window that never gets the focus (no window manager) is never activated.
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated and Shown both reach this handler, so the flag makes sure the first layout and
        ' TimerFtt run only once per load.
        If ThisFormFtt Then
            ThisFormFtt = False
            MeResize()
            TimerFtt.Start()
        End If
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while a load or a batch update is running. UnloadMeFlag records the
        ' request, and LoadDataBegin calls Close when it finishes. Both batch updates end with
        ' LoadDataBegin, so the window still closes once the work is done.
        If LoadDataIpFlag OrElse UpdateIpFlag Then
            eventArgs.Cancel = True
            UnloadMeFlag = True
            Exit Sub
        End If
        Try
            ' UnloadIpFlag makes RefreshPreview and the preview's DocumentCompleted handler do
            ' nothing while the form is being torn down.
            UnloadIpFlag = True
            RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewPaneFlag)
            RegistryWriteInt32(REG_PREVIEW_FONT_SIZE, PreviewFontSize)
            RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
            RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
            ' The focused row's unique ID is saved here and read back into CueSheetUniqueId on the
            ' next load.
            RegistryWriteInt32(REG_UNIQUE_ID, XtraGridGetUniqueIdOfFocusedRow(GridControl1))
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The loaded flag and the shared form reference are cleared after the database is closed,
        ' so a later request opens a fresh window instead of reusing this disposed one.
        SquareCueDatabaseLoadedFlag = False
        CueSheetDatabase.DatabaseClose()
        FormSquareCueDatabase = Nothing
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' While the grid's find panel has the focus, the keys belong to its text box, so Delete
        ' and Ctrl+F are not taken over here.
        If XtraGridRout1X.XtraGridFindPanelHasFocus(Me, GridControl1) Then Exit Sub
        Select Case eventArgs.KeyCode
            Case Keys.Delete
                ' For users without the private menus, Delete is left unhandled and passes on to
                ' the focused control.
                If PrivateMenusVisible Then
                    eventArgs.Handled = True
                    MeItemDeleteAsk()
                End If
            Case Keys.F12
                eventArgs.Handled = True
                MeListen()
            Case Keys.F
                ' Only Ctrl+F opens the find panel; a plain F keystroke is left alone.
                If eventArgs.Control Then
                    eventArgs.Handled = True
                    XtraGridRout1X.XtraGridFindPanelSetFocus(GridControl1)
                End If
        End Select
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub panelContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelContainer.Resize
        ' Setting the panel's bounds during load raises this event. The flag check keeps MeResize
        ' from running before the form is ready.
        If Not FormLoadIpFlag Then MeResize()
    End Sub

    ''' <summary>
    ''' Toolbar under the menu, buttons along the bottom, the preview pane on the right (when
    ''' shown) and the grid in what is left.
    ''' </summary>
    Private Sub MeResize()
        Try
            ' A minimized form has a client size of zero, so laying out controls then would
            ' collapse the grid and the panel. The next resize after restoring does the layout
            ' instead.
            If FormLoadIpFlag OrElse WindowState = FormWindowState.Minimized Then Exit Sub
            ScaleWidth = ClientSize.Width
            ScaleHeight = ClientSize.Height
            Toolbar1.SetBounds(0, MainMenu1.Bottom, ScaleWidth, Toolbar1.Height)
            ' All bottom-row controls share this top, 4 pixels above the bottom edge. The grid
            ' ends 4 pixels above it.
            Dim ButtonTop As Integer = ScaleHeight - cmdClose.Height - 4
            cmdClose.Left = ScaleWidth - cmdClose.Width - 4 : cmdClose.Top = ButtonTop
            cmdListen.Left = cmdClose.Left - cmdListen.Width - 8 : cmdListen.Top = ButtonTop
            lblUniqueId.Left = 4 : lblUniqueId.Top = ButtonTop + 4
            GridTop = Toolbar1.Bottom + 2
            GridLeft = 0
            ' The height never drops below 40, so a very short window still gets a positive height
            ' for the grid and the panel.
            GridHeight = Math.Max(ButtonTop - 4 - GridTop, 40)
            GridWidth = ScaleWidth
            If ShowPreviewPaneFlag Then
                ' The panel width is limited to half the client width, but never below 67 pixels.
                ' Example: client width 1000 and a stored width of 700 give min(700, 500) = 500,
                ' so the panel starts at x = 500 and the grid gets 1000 - 500 - 2 = 498. A stored
                ' width of 40 becomes 67.
                Dim PanelWidth As Integer = Math.Max(Math.Min(panelContainer.Width, ScaleWidth \ 2), 67)
                panelContainer.SetBounds(ScaleWidth - PanelWidth, GridTop, PanelWidth, GridHeight)
                WebBrowserPreview.SetBounds(0, 0, panelContainer.ClientSize.Width, panelContainer.ClientSize.Height)
                GridWidth = ScaleWidth - PanelWidth - 2
                ' The close button sits just left of the panel at the grid's top. It therefore
                ' lies over the top right corner of the grid, which is why it is brought to the
                ' front in Me_Load.
                cmdPreviewClose.SetBounds(panelContainer.Left - cmdPreviewClose.Width, GridTop, cmdPreviewClose.Width, cmdPreviewClose.Height)
            Else
                ' With the pane hidden, the grid takes the full width and the open button sits
                ' over its top right corner.
                cmdPreviewOpen.SetBounds(ScaleWidth - cmdPreviewOpen.Width, GridTop, cmdPreviewOpen.Width, cmdPreviewOpen.Height)
            End If
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            ' The progress control is inset 20 pixels from the grid's left and 40 from its top.
            ' Its width is the grid width less 40, but at least 100 pixels.
            InProgressControl1.SetBounds(GridLeft + 20, GridTop + 40, Math.Max(GridWidth - 40, 100), InProgressControl1.Height)
            XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdatePreviewVisibility()
        ' The panel, the two toggle buttons and the menu check mark all follow
        ' ShowPreviewPaneFlag, so toggling the flag and then calling this keeps them consistent.
        panelContainer.Visible = ShowPreviewPaneFlag
        cmdPreviewClose.Visible = ShowPreviewPaneFlag
        cmdPreviewOpen.Visible = Not ShowPreviewPaneFlag
        mnuDisplayShowPreviewPane.Checked = ShowPreviewPaneFlag
        MeResize()
        ' Option 1 forces a redraw. The focused row may have changed while the pane was hidden,
        ' and RefreshPreview would otherwise skip an item ID it has already shown.
        If ShowPreviewPaneFlag Then RefreshPreview(1)
    End Sub

#End Region

#Region "Grid"

    Private Sub GridInit()
        Try
            ' The columns are added in a fixed order, and the FIELDINDEX assignments below are
            ' their positions in that order. Reordering, adding or removing a ColumnAdd call means
            ' renumbering those indices as well.
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_UNIQUE_ID, 0, -1, "", 1)
                .ColumnAdd(FIELDNAME_TITLE, 220, -1, "", 2)
                .ColumnAdd(FIELDNAME_LABEL, 110, -1, "", 2)
                .ColumnAdd(FIELDNAME_LABEL_NUMBER, 60, -1, "", 2)
                .ColumnAdd(FIELDNAME_ARTISTS, 140, -1, "", 2)
                .ColumnAdd(FIELDNAME_TYPE, 90, -1, "", 2)
                .ColumnAdd(FIELDNAME_WEB_RECORD_ID, 60, -1, "", 1 Or 128, "Web ID")
                .ColumnAdd(FIELDNAME_LYRICS_ID, 60, -1, "", 1 Or 128, "Lyrics ID")
                .ColumnAdd(FIELDNAME_LYRICS_YEAR, 50, -1, "", 1 Or 128, "Year")
                .ColumnAdd(FIELDNAME_OLD_CALLS, 50, -1, "", 1 Or 128, "Old Calls")
                .ColumnAdd(FIELDNAME_GOT_MUSIC, 50, -1, "", 512, "Music")
                .ColumnAdd(FIELDNAME_GRAND_SQUARE_FLAG, 50, -1, "", 512, "Grand Square")
                .ColumnAdd(FIELDNAME_TLM, 110, -1, "yyyy-MM-dd HH:mm", 4)
            End With
            ' Each index is the zero-based position of its column in the ColumnAdd sequence above.
            ' For example, FIELDINDEX_TLM = 12 matches the thirteenth column added, FIELDNAME_TLM.
            FIELDINDEX_UNIQUE_ID = 0 : FIELDINDEX_TITLE = 1 : FIELDINDEX_LABEL = 2 : FIELDINDEX_LABEL_NUMBER = 3
            FIELDINDEX_ARTISTS = 4 : FIELDINDEX_TYPE = 5 : FIELDINDEX_WEB_RECORD_ID = 6 : FIELDINDEX_LYRICS_ID = 7
            FIELDINDEX_LYRICS_YEAR = 8 : FIELDINDEX_OLD_CALLS = 9 : FIELDINDEX_GOT_MUSIC = 10 : FIELDINDEX_GRAND_SQUARE_FLAG = 11 : FIELDINDEX_TLM = 12
            XtraGridInitGridView(GridControl1, GRID_SAVE, 64, 3)
            ' GridDataTable is built from the column list, with FIELDNAME_UNIQUE_ID passed as the
            ' key column. GridRowUpdate looks rows up in this table with Rows.Find on that ID.
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUE_ID)
            ' The grid's saved layout under GRID_SAVE is restored after the columns exist, with an
            ' ascending sort on the title passed in as the default.
            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_TITLE, XtraGridSort.Ascending)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from the whole database and focuses the item that was current before.
    ''' </summary>
    Private Sub LoadDataBegin()
        Dim Rec As DatabaseCsdsX.CueSheetRecord
        ' The flag guards against re-entry. DoEvents in the batch loops, or a reload requested
        ' while one is running, would otherwise start a second fill of the same table.
        If LoadDataIpFlag Then Exit Sub
        Try
            LoadDataIpFlag = True
            ' The focused ID is captured only when the grid already has rows. On the first load
            ' the table is empty, so the ID read from the registry in Me_Load is kept and used for
            ' the refocus below.
            If XtraGridDataTableRowCount(GridControl1) > 0 Then CueSheetUniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            LoadDataRecordset = CueSheetDatabase.GetAllRecords(0)
            LoadDataNRec = CueSheetDatabase.NRec
            LoadDataIRec = 0
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            If LoadDataRecordset IsNot Nothing Then
                Do While Not LoadDataRecordset.EOF
                    LoadDataIRec += 1
                    Rec = CueSheetDatabase.CueSheetRecFromRecordset(LoadDataRecordset, 0)
                    ' NewRowFlag True skips the Rows.Find lookup, so each record read gets a new
                    ' row. SelectFlag False avoids moving the focus once per row.
                    GridRowUpdate(True, Rec, False)
                    LoadDataRecordset.MoveNext()
                Loop
                RecordsetClose(LoadDataRecordset)
            End If
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' The earlier item is refocused if it is still in the table; otherwise the first row
            ' is focused. An empty table leaves nothing focused.
            If CueSheetUniqueId > 0 AndAlso XtraGridContainsUniqueId(GridControl1, CueSheetUniqueId) Then
                XtraGridSelectByUniqueId(GridControl1, CueSheetUniqueId, 0)
            ElseIf GridDataTable.Rows.Count > 0 Then
                XtraGridSelectFirstRow(GridControl1)
            End If
            Text = "Square Dance Cue Sheet Database  --  " & Plural(GridDataTable.Rows.Count, "item", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            ' The flag is cleared before AfterNavigate is called below, because AfterNavigate does
            ' nothing while LoadDataIpFlag is set.
            LoadDataIpFlag = False
        End Try
        AfterNavigate()
        ' This completes a close that Me_FormClosing refused while this load, or a batch update
        ' ending in it, was running.
        If UnloadMeFlag Then Close()
    End Sub

    ''' <summary>
    ''' Puts one record in the grid: a new row when NewRowFlag is set, otherwise the row with its
    ''' UniqueId is updated (and added when missing). SelectFlag focuses the row afterwards.
    ''' </summary>
    Private Sub GridRowUpdate(ByVal NewRowFlag As Boolean, ByRef Rec As DatabaseCsdsX.CueSheetRecord, ByVal SelectFlag As Boolean)
        Dim Row As DataRow = Nothing
        Try
            ' Records without a positive unique ID are never put in the grid. The call also does
            ' nothing before GridInit has created the table.
            If Rec.UniqueId <= 0 OrElse GridDataTable Is Nothing Then Exit Sub
            ' When the lookup finds no row, a new one is added below even though NewRowFlag is
            ' False. An update of an item not yet shown therefore inserts it.
            If Not NewRowFlag Then Row = GridDataTable.Rows.Find(Rec.UniqueId)
            If Row Is Nothing Then
                Row = GridDataTable.NewRow()
                Row(FIELDNAME_UNIQUE_ID) = Rec.UniqueId
                GridDataTable.Rows.Add(Row)
            End If
            ' HTML entities are removed from the stored title and artists so the grid shows plain
            ' text.
            Row(FIELDNAME_TITLE) = HtmlEntitiesRemove(Rec.Title.Trim)
            Row(FIELDNAME_LABEL) = MusicLabels.IdToLabelName(Rec.LabelId, 4)
            Row(FIELDNAME_LABEL_NUMBER) = Rec.LabelNumber.Trim
            Row(FIELDNAME_ARTISTS) = HtmlEntitiesRemove(Rec.ArtistsList.Trim)
            Row(FIELDNAME_TYPE) = Rec.WebTypeId.ToString
            Row(FIELDNAME_WEB_RECORD_ID) = Rec.WebRecordId
            Row(FIELDNAME_LYRICS_ID) = Rec.LyricsId
            Row(FIELDNAME_LYRICS_YEAR) = Rec.LyricsYear
            Row(FIELDNAME_OLD_CALLS) = Rec.NOldCall
            ' The Music column is True only when the music database holds an item with this label
            ' and label number. While no music database is loaded, MeMusicUniqueId returns -1 and
            ' the column is False.
            Row(FIELDNAME_GOT_MUSIC) = MeMusicUniqueId(Rec) > 0
            Row(FIELDNAME_GRAND_SQUARE_FLAG) = Rec.GrandSquareFlag
            ' Date.MinValue marks a record with no modification time, and the cell is left empty
            ' (DBNull) instead of showing year 1.
            If Rec.LastModified = Date.MinValue Then Row(FIELDNAME_TLM) = DBNull.Value Else Row(FIELDNAME_TLM) = Rec.LastModified
            If SelectFlag Then XtraGridSelectByUniqueId(GridControl1, Rec.UniqueId, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AfterNavigate()
        ' Focus, row count and selection changes can each arrive many times per user action.
        ' Restarting the timer turns them into one tick after they stop. During load the work is
        ' left to LoadDataBegin, which calls this again at its end.
        If FormLoadIpFlag OrElse LoadDataIpFlag Then Exit Sub
        TimerAfterNavigate.Stop()
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        ' The timer is stopped first, so each burst of navigation events gives exactly one
        ' refresh.
        TimerAfterNavigate.Stop()
        Try
            Dim UniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            Dim HasItem As Boolean = UniqueId > 0
            ' The label shows the web record ID of the focused row, not its local unique ID, and
            ' is cleared when no row is focused.
            lblUniqueId.Text = If(HasItem, "ID: " & XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_WEB_RECORD_ID), "")
            ' Only the view, lyrics and play buttons need a focused item. The find and customize
            ' buttons stay enabled.
            For Each I As Integer In {IM.VIEW_HTML, IM.VIEW_RTF, IM.VIEW_LYRICS, IM.MUSIC_PLAY}
                TbButtonEnable(Toolbar1, TB(I), HasItem)
            Next I
            ' Option 0 lets RefreshPreview skip the redraw when the focused item is the one
            ' already shown, for example after a selection change that kept the same focused row.
            RefreshPreview(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        Dim Rec As DatabaseCsdsX.CueSheetRecord
        ' Without a focused item every command in the context menu would have no target, so the
        ' menu is not opened at all.
        If XtraGridGetUniqueIdOfFocusedRow(GridControl1) <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Rec = MeFocusedRec()
        ' Each context-menu item is enabled only when the focused record has what it needs:
        ' lyrics, a matching music item, or a web record.
        mnuViewLyrics2.Enabled = Rec.LyricsId > 0
        mnuHiddenLoad.Enabled = MeMusicUniqueId(Rec) > 0
        mnuHiddenPlay.Enabled = mnuHiddenLoad.Enabled
        mnuViewOnWeb2.Enabled = Rec.WebRecordId > 0
    End Sub

#End Region

#Region "Preview and views"

    ''' <summary>
    ''' Writes the HTML page of the focused cue sheet (PREVIEW_FILENAME in the temp folder, with
    ''' the style sheet beside it) and shows it in the preview pane. Bit 1 of OptionMask redraws
    ''' even when the item has not changed.
    ''' </summary>
    Friend Sub RefreshPreview(ByVal OptionMask As Integer)
        ' The static value survives between calls and starts at -1, which no real item uses. The
        ' first call therefore always draws.
        Static LastUniqueId As Integer = -1
        Dim ErrorFlag As Boolean
        Try
            ' When the pane is hidden, LastUniqueId is not updated. Showing the pane again calls
            ' this with option 1, so the current item is drawn anyway.
            If Not ShowPreviewPaneFlag OrElse FormLoadIpFlag OrElse UnloadIpFlag Then Exit Sub
            Dim UniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' Example: if item 57 is shown and item 57 is still focused, a call with option 0
            ' returns here. A call with option 1, or while PreviewFtt is still set, rewrites and
            ' reloads the page.
            If UniqueId = LastUniqueId AndAlso (OptionMask And 1) = 0 AndAlso Not PreviewFtt Then Exit Sub
            PreviewFtt = False
            LastUniqueId = UniqueId
            Dim PreviewPathname As String = FolderAndFilename(TempFolder, PREVIEW_FILENAME)
            Dim Page As String
            ' With no focused item an empty page is still written and loaded, which clears the
            ' previous cue sheet from the pane.
            If UniqueId <= 0 Then
                Page = "<HTML><BODY></BODY></HTML>"
            Else
                Dim Rec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.RecFromUniqueId(UniqueId)
                Page = CueSheetTextFromRec(Rec, CUESHEET_TYPE_HTML, PreviewFontSize, 0)
                CueSheetCssFileCreate()
                Dim CssPathname As String = FolderAndFilename(CueSheetFolder, CSS_FILENAME)
                ' The copy overwrites any older style sheet in the temp folder, so changes made
                ' through Colors and fonts reach the next preview.
                If ExistFile(CssPathname) Then IO.File.Copy(CssPathname, FolderAndFilename(TempFolder, CSS_FILENAME), True)
            End If
            FileContentsWriteString(PreviewPathname, Page, ErrorFlag)
            ' If the page cannot be written, the pane keeps showing whatever was loaded before.
            If ErrorFlag Then Exit Sub
            Try
                WebBrowserPreview.Navigate(New Uri(PreviewPathname))
            Catch ex As Exception
                ' Without a browser engine (Mono) the pane stays blank; the page is still written.
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub WebBrowserPreview_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowserPreview.DocumentCompleted
        ' Keyboard navigation stays with the grid after the page loads.
        If Not UnloadIpFlag AndAlso ContainsFocus Then GridControl1.Focus()
    End Sub

    Private Function MeFocusedRec() As DatabaseCsdsX.CueSheetRecord
        ' With no focused row, the ID passed is 0 or less. Every caller checks Rec.UniqueId <= 0
        ' as its sign that there is no item.
        Return CueSheetDatabase.RecFromUniqueId(XtraGridGetUniqueIdOfFocusedRow(GridControl1))
    End Function

    ''' <summary>
    ''' Shows the focused cue sheet: ViewType 0 in the user's style (RTF or HTML), 1 HTML, 2 RTF,
    ''' 3 text, 4 the raw stored text.
    ''' </summary>
    Private Sub MeViewCueSheet(ByVal ViewType As Integer)
        Dim Pathname As String = ""
        Dim CreatedFlag As Boolean
        Dim CsType As Integer
        Try
            Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
            If Rec.UniqueId <= 0 Then Exit Sub
            ' ViewType 4 shows the stored Text as it is, with no conversion, under the title and
            ' web ID, and no file is created.
            If ViewType = 4 Then
                MyTextViewer(-1, -1, MyMsgBox2X.MMB2.SQUARE_SHEET, "Raw cue sheet data", HtmlEntitiesRemove(Rec.Title.Trim) & "  --  ID: " & Rec.WebRecordId, Rec.Text, "", 0, 0, 0)
                Exit Sub
            End If
            Select Case ViewType
                Case 1 : CsType = CUESHEET_TYPE_HTML
                Case 2 : CsType = CUESHEET_TYPE_RTF
                Case 3 : CsType = CUESHEET_TYPE_TEXT
                ' ViewType 0, and any other number not handled above, follows the user's
                ' RTF-or-HTML setting.
                Case Else : CsType = If(CueSheetsUseRtfFlag, CUESHEET_TYPE_RTF, CUESHEET_TYPE_HTML)
            End Select
            CueSheetCreateFile(Rec, CreatedFlag, CsType, Pathname, 1)
            ' When the file could not be created, nothing is shown, and no message is raised here.
            If Not CreatedFlag Then Exit Sub
            MusicDocumentView(Pathname, HtmlEntitiesRemove(Rec.Title.Trim), EnumDocViewType.SquareCue, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeViewLyrics()
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        If Rec.UniqueId <= 0 Then Exit Sub
        ' The message is only reachable from the toolbar or main menu. The context-menu item is
        ' disabled for records without lyrics.
        If Rec.LyricsId <= 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("This cue sheet has no lyrics.")
            Exit Sub
        End If
        LyricsViewByLyricsId(Rec.LyricsId, 1)
    End Sub

    Private Sub MeViewOnWeb(ByVal Url As String)
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        ' Items that did not come from the web have no web record ID, so nothing is opened and no
        ' message is shown.
        If Rec.WebRecordId <= 0 Then Exit Sub
        ShellRoutX.ShellOpenUrl(Url & Rec.WebRecordId)
    End Sub

#End Region

#Region "Find, delete, web"

    Private Sub MeFindText()
        ' The last search string is kept in the registry and offered again as the starting text.
        Dim SearchStr As String = RegistryReadString(REG_SEARCHSTR, "")
        Dim ModifiedFlag As Boolean
        Dim Found As New List(Of Integer)
        Try
            BigEditString("Find Text within Cue Sheet", SearchStr, 200, EnumBigEditIconIndex.TEXT, ModifiedFlag, 1, "Text to find")
            SearchStr = SearchStr.Trim
            ' Cancelling the prompt, or entering only blanks, ends the search without saving the
            ' string.
            If Not ModifiedFlag OrElse SearchStr.Length = 0 Then Exit Sub
            RegistryWriteString(REG_SEARCHSTR, SearchStr)
            Dim rst As DAO.Recordset = CueSheetDatabase.GetAllRecords(1)
            If rst Is Nothing Then Exit Sub
            Do While Not rst.EOF
                Dim Rec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.CueSheetRecFromRecordset(rst, 0)
                ' The match is an ordinal, case-insensitive substring test on the text and title
                ' joined by a space. A phrase that runs from the end of the text into the start of
                ' the title also counts as found.
                If (Rec.Text & " " & Rec.Title).IndexOf(SearchStr, StringComparison.OrdinalIgnoreCase) >= 0 Then Found.Add(Rec.UniqueId)
                rst.MoveNext()
            Loop
            RecordsetClose(rst)
            If Found.Count = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("'" & SearchStr & "' was not found.")
                Exit Sub
            End If
            ' Every matching cue sheet is selected and the first match, in database order, gets
            ' the focus.
            XtraGridSelectByArrayUniqueId(GridControl1, Found.ToArray, 0, 0, Found.Count - 1)
            XtraGridSetRowFocusByUniqueId(GridControl1, Found(0))
            MyMsgBox2NoReturn("'" & SearchStr & "' was found in " & Plural(Found.Count, "cue sheet", 1) & ".", MsgBoxStyle.OkOnly, Text)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Finds a cue sheet by its web ID (or, failing that, its unique ID).</summary>
    Private Sub MeFindById()
        ' The prompt starts at the focused row's web ID, or 0 when there is none or it is
        ' negative.
        Dim Id As Integer = Math.Max(XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_WEB_RECORD_ID), 0)
        Dim OkayFlag As Boolean
        AskInt32("Find by ID", "Cue sheet ID", Id, OkayFlag, 1, Integer.MaxValue, 0)
        If Not OkayFlag Then Exit Sub
        ' Rows are scanned in table order, not in the grid's sorted order. The first row with this
        ' web ID is selected.
        For Each Row As DataRow In GridDataTable.Rows
            If CInt(Row(FIELDNAME_WEB_RECORD_ID)) = Id Then
                XtraGridSelectByUniqueId(GridControl1, CInt(Row(FIELDNAME_UNIQUE_ID)), 0)
                Exit Sub
            End If
        Next Row
        ' When no web ID matches, the number is tried as a local unique ID, so either kind of ID
        ' can be typed.
        If XtraGridContainsUniqueId(GridControl1, Id) Then
            XtraGridSelectByUniqueId(GridControl1, Id, 0)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("Cue sheet ID " & Id & " was not found.")
        End If
    End Sub

    Private Sub MeItemDeleteAsk()
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        If Rec.UniqueId <= 0 Then Exit Sub
        ' DefaultButton2 makes Cancel the default, so pressing Enter in the prompt does not
        ' delete.
        If MyMsgBox2("Delete cue sheet" & vbCrLf & vbCrLf & HtmlEntitiesRemove(Rec.Title.Trim) & "  --  ID: " & Rec.WebRecordId & " ?",
                     MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.DATABASE) <> MsgBoxResult.Ok Then Exit Sub
        MeItemDelete()
    End Sub

    Private Sub MeClearContents()
        If Not LastChanceRout.OkayToClearDatabase(Me, "Square Dance Cue Sheet Database", MyMsgBox2X.MMB2.DATABASE, 0) Then Exit Sub
        ' The table is reloaded after clearing, so the grid, the window title and the item count
        ' show the emptied database.
        CueSheetDatabase.ClearContents()
        LoadDataBegin()
    End Sub

    ''' <summary>
    ''' Updates every cue sheet that came from the web and adds those of the web's list
    ''' ("Count;WebRecordId,Modified;...") not held here, then reloads the grid.
    ''' </summary>
    Private Sub MeAutoUpdateFromWeb()
        Dim Ids As New List(Of Integer)
        Dim ErrorFlag As Boolean
        Try
            If Not WebMiscRout.GotInternetConnection("CueSheet.AutoUpdateFromWeb", True) Then Exit Sub
            ' The web IDs of cue sheets already held are listed first, so every one of them is
            ' refreshed.
            For Each Row As DataRow In GridDataTable.Rows
                If CInt(Row(FIELDNAME_WEB_RECORD_ID)) > 0 Then Ids.Add(CInt(Row(FIELDNAME_WEB_RECORD_ID)))
            Next Row
            ' The web list is fetched before any update is made. A failed fetch ends the command
            ' with the database untouched and the grid not reloaded.
            Dim WebList As String = WebMiscRout.GetUrlContentsText(HTTP_CEDERNET & "recorddb/csds_get_cuesheet_info.php", ErrorFlag, 0, 100, "", "")
            If ErrorFlag Then Exit Sub
            ' Skip(1) drops the leading count. For "3;101,a;102,b;103,c" the items are "101,a",
            ' "102,b" and "103,c", and the leading number of each is taken as the web ID. An empty
            ' item after a trailing ";" gives 0 and is skipped by the test below.
            For Each Item As String In WebList.Split(";"c).Skip(1)
                Dim Id As Integer = NetMisc.ValInt32(Item)
                ' IDs already in the list are not added twice. The modified part of each entry is
                ' not compared, so every listed ID is downloaded again.
                If Id > 0 AndAlso Not Ids.Contains(Id) Then Ids.Add(Id)
            Next Item
            ' UpdateIpFlag makes Me_FormClosing defer a close until the Finally block and the
            ' reload below have run.
            UpdateIpFlag = True
            With InProgressControl1
                .IpMessage = "Auto update from web..."
                .CancelButtonVisible = True
                .CancelMsgboxCaption = Text
                .CancelPrompt = "Abort update from web?"
                .CounterValue = 0
                ' The gauge maximum is at least 1, so an empty ID list still gives the progress
                ' control a valid range.
                .GaugeMaxValue = Math.Max(Ids.Count, 1)
                .BeginControl()
            End With
            For I As Integer = 0 To Ids.Count - 1
                ' Cancelling stops at the next item. Items already updated stay updated, and the
                ' grid is still reloaded below.
                If InProgressControl1.IsCancelled Then Exit For
                CueSheetDatabase.UpdateOneItemFromWeb(Ids(I), False, 0)
                InProgressControl1.CounterValue = I + 1
                ' DoEvents lets the progress control repaint and its cancel button respond between
                ' downloads.
                NetMisc.DoEvents()
            Next I
            InProgressControl1.EndControl()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            UpdateIpFlag = False
        End Try
        ' The reload sits outside the Try, so it runs after success, cancel or error alike. It
        ' also carries out a close that was deferred during the update.
        LoadDataBegin()
    End Sub

    ''' <summary>Downloads one cue sheet by its web ID and adds it to the database.</summary>
    Private Sub MeGetItemFromWeb()
        Dim Id As Integer = 0
        Dim OkayFlag As Boolean
        ' The prompt starts at 0, but the lower bound of 1 means only a positive web ID can be
        ' accepted.
        AskInt32("Download from Web by ID", "Cue sheet ID", Id, OkayFlag, 1, Integer.MaxValue, 0)
        If Not OkayFlag Then Exit Sub
        If Not WebMiscRout.GotInternetConnection("CueSheet.GetItemFromWeb", True) Then Exit Sub
        CueSheetDatabase.UpdateOneItemFromWeb(Id, True, 0)
        LoadDataBegin()
        ' After the reload, the row with the downloaded web ID is focused. The loop does not stop
        ' at a match, so if two rows share the ID the last one in table order wins.
        For Each Row As DataRow In GridDataTable.Rows
            If CInt(Row(FIELDNAME_WEB_RECORD_ID)) = Id Then XtraGridSelectByUniqueId(GridControl1, CInt(Row(FIELDNAME_UNIQUE_ID)), 0)
        Next Row
    End Sub

    ''' <summary>Marks the focused cue sheet for the next web update (Tools, Web Update).</summary>
    Private Sub MeItemUploadToWeb()
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        If Rec.UniqueId <= 0 Then Exit Sub
        ' Only the flag is set and the record written back. The upload itself is done by the web
        ' update named in the message.
        Rec.NeedToUpdateToWebFlag = True
        CueSheetDatabase.PutRecByUniqueId(Rec.UniqueId, Rec)
        MyMsgBox2NoReturn("ID " & Rec.WebRecordId & " will be sent by the next web update.", MsgBoxStyle.OkOnly, Text)
    End Sub

#End Region

#Region "Validation"

    ''' <summary>Validates the FIGUREs (or OMCs, bit 64) of the focused cue sheet interactively.</summary>
    Private Sub MeValidateItem(ByVal OptionMask As Short)
        Dim OutStr As String = ""
        Dim SuccessFlag As Boolean
        Dim UniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If UniqueId <= 0 Then Exit Sub
        ' Bit 1 is added for a single item. MeValidateAll passes the caller's mask unchanged.
        MeValidateChoreography2(UniqueId, OutStr, SuccessFlag, OptionMask Or 1S)
        ' Validation may change the stored record, so its row is rebuilt from the database and the
        ' preview is forced to redraw.
        GridRowUpdate(False, CueSheetDatabase.RecFromUniqueId(UniqueId), False)
        RefreshPreview(1)
    End Sub

    ''' <summary>
    ''' Validates the FIGUREs (or OMCs, bit 64) of every cue sheet and shows the report.
    ''' </summary>
    Private Sub MeValidateAll(ByVal OptionMask As Short)
        Dim OutStr As String = ""
        Dim SuccessFlag As Boolean
        Try
            ' The Vc fields hold the state of one batch run: options, counts and the report text.
            ' They are reset here at the start of every run.
            VcOptionMask = OptionMask
            VcProcessOmcsFlag = (OptionMask And 64) <> 0
            VcWhatStr = If(VcProcessOmcsFlag, "OMC", "FIGURE")
            VcTotalOut = ""
            VcGoodCount = 0
            VcProcessedCount = 0
            VcNRec = GridDataTable.Rows.Count
            Dim Ids As New List(Of Integer)
            ' The IDs are copied into a list before the loop. The loop then works on a fixed set
            ' even though DoEvents lets the grid run other code between items.
            For Each Row As DataRow In GridDataTable.Rows
                Ids.Add(CInt(Row(FIELDNAME_UNIQUE_ID)))
            Next Row
            UpdateIpFlag = True
            With InProgressControl1
                .IpMessage = "Validating " & VcWhatStr & "s..."
                .CancelButtonVisible = True
                .CounterValue = 0
                .GaugeMaxValue = Math.Max(VcNRec, 1)
                .BeginControl()
            End With
            For VcIRec = 1 To Ids.Count
                If InProgressControl1.IsCancelled Then Exit For
                MeValidateChoreography2(Ids(VcIRec - 1), OutStr, SuccessFlag, VcOptionMask)
                VcProcessedCount += 1
                ' The report's heading counts validated and processed items separately. Example:
                ' 40 cue sheets processed with 37 successes shows "37 of 40 cue sheets validated".
                If SuccessFlag Then VcGoodCount += 1
                VcTotalOut &= OutStr
                InProgressControl1.CounterValue = VcIRec
                NetMisc.DoEvents()
            Next VcIRec
            InProgressControl1.EndControl()
            MyTextViewer(-1, -1, MyMsgBox2X.MMB2.SQUARE_SHEET, "Validate All " & VcWhatStr & "s",
                         VcGoodCount & " of " & Plural(VcProcessedCount, "cue sheet", 1) & " validated", VcTotalOut, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            UpdateIpFlag = False
        End Try
        ' The grid is reloaded after the report, so changes made during validation appear. The
        ' reload also completes any close deferred by UpdateIpFlag.
        LoadDataBegin()
    End Sub

    ''' <summary>Selects the cue sheets with an OMC whose progression is unknown (validated as 3).</summary>
    Private Sub MeSelectBadOmcs()
        Dim Found As New List(Of Integer)
        Dim rst As DAO.Recordset = CueSheetDatabase.GetAllRecords(1)
        If rst Is Nothing Then Exit Sub
        Do While Not rst.EOF
            Dim R As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.CueSheetRecFromRecordset(rst, 0)
            ' A cue sheet is selected when any of its five OMC progressions holds 3.
            If {R.Omc1Progression, R.Omc2Progression, R.Omc3Progression, R.Omc4Progression, R.Omc5Progression}.Contains(3) Then Found.Add(R.UniqueId)
            rst.MoveNext()
        Loop
        RecordsetClose(rst)
        If Found.Count = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("No OMC has a bad progression.")
            Exit Sub
        End If
        XtraGridSelectByArrayUniqueId(GridControl1, Found.ToArray, 0, 0, Found.Count - 1)
        XtraGridSetRowFocusByUniqueId(GridControl1, Found(0))
        MyMsgBox2NoReturn(Plural(Found.Count, "cue sheet", 1) & " with a bad OMC progression selected.", MsgBoxStyle.OkOnly, Text)
    End Sub

    ''' <summary>Shows the C-tag calls of the focused cue sheet and what they parse to.</summary>
    Private Sub MeParseCTags()
        Dim UnknownStr As String = ""
        Dim NHandl As Integer
        ' The parser fills Handl with up to NHandl call handles from the start of the array, and
        ' HandleListToCallListFormatted reads those entries back.
        Dim Handl(500) As Short
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        If Rec.UniqueId <= 0 Then Exit Sub
        ' The C-tag calls of the stored text are pulled out first, and only that text is parsed.
        ' The window title is passed along with it.
        Dim Calls As String = PARSROUTX.CTagsAltContentOnly(Rec.Text, Text)
        PARSROUTX.ParseTextString(Calls, UnknownStr, NHandl, Handl, 5)
        Dim Body As String = Calls & vbCrLf & vbCrLf & "--- parsed ---" & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1)
        ' Tokens the parser could not match to a call are listed after the parsed calls.
        If UnknownStr.Length > 0 Then Body &= vbCrLf & vbCrLf & "Unknown tokens: " & UnknownStr
        MyTextViewer(-1, -1, MyMsgBox2X.MMB2.SQUARE_SHEET, "Parse C-Tags", HtmlEntitiesRemove(Rec.Title.Trim) & "  --  ID: " & Rec.WebRecordId, Body, "", 0, 0, 0)
    End Sub

#End Region

#Region "Music"

    Private Function MeMusicUniqueId(ByRef Rec As DatabaseCsdsX.CueSheetRecord) As Integer
        ' The music item is found by the record's label ID and label number. The result is -1 when
        ' there is no record or no music database is loaded.
        If Rec.UniqueId <= 0 OrElse MusicDatabase Is Nothing Then Return -1
        Return MusicDatabase.UniqueIdFromLabelAndNumber(Rec.LabelId, Rec.LabelNumber)
    End Function

    ''' <summary>The music database item of the focused cue sheet; 0 after a message when none.</summary>
    Private Function MeFocusedMusicUniqueId() As Integer
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeFocusedRec()
        If Rec.UniqueId <= 0 Then Return 0
        Dim MusicUniqueId As Integer = MeMusicUniqueId(Rec)
        ' Every music command in this window goes through this check, so each shows the same
        ' message when the cue sheet's record has no music.
        If MusicUniqueId <= 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("No music in the Music Database for " & MusicLabels.IdToLabelName(Rec.LabelId, 4) & "-" & Rec.LabelNumber.Trim & ".")
            Return 0
        End If
        Return MusicUniqueId
    End Function

    Private Sub MeMusicLoad()
        Dim Id As Integer = MeFocusedMusicUniqueId()
        If Id > 0 Then MusicLoadFromUniqueId(Id, 0)
    End Sub

    Private Sub MeMusicPlay()
        Dim Id As Integer = MeFocusedMusicUniqueId()
        If Id > 0 Then MusicPlayViaUniqueId(Id)
    End Sub

    Private Sub MeListen()
        Dim Id As Integer = MeFocusedMusicUniqueId()
        If Id <= 0 Then Exit Sub
        MusicTestPlay(Text, Id)
        ' The focus goes back to the grid after the test play, so arrow keys keep moving through
        ' the cue sheets.
        GridControl1.Focus()
    End Sub

    Private Sub MeMusicQueueAdd()
        Dim SuccessFlag As Boolean
        Dim Id As Integer = MeFocusedMusicUniqueId()
        If Id > 0 Then MusicQueue.AddItem(Id, SuccessFlag, 0)
    End Sub

    Private Sub MeQuickListAdd()
        Dim AddedFlag As Boolean
        Dim Id As Integer = MeFocusedMusicUniqueId()
        If Id > 0 Then MusicQuick.AddItem(Me, Id, AddedFlag, 2)
    End Sub

#End Region

#Region "Toolbar, help"

    Private Sub ToolbarInitialize()
        Try
            ' The buttons are added in the order of the IM values, and TbAdd stores each button's
            ' Tag in its TB slot. The HTML and RTF buttons share one image.
            TbInit(Toolbar1, MasterImageList, TB)
            TbAdd(Toolbar1, TB(IM.VIEW_HTML), 38, "View cue sheet (HTML format)")
            TbAdd(Toolbar1, TB(IM.VIEW_RTF), 38, "View cue sheet (RTF format)")
            TbAdd(Toolbar1, TB(IM.VIEW_LYRICS), 39, "View lyrics")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.FIND_TEXT), 33, "Find text within cue sheet")
            TbAdd(Toolbar1, TB(IM.FIND_ID), 138, "Find by ID")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.MUSIC_PLAY), 48, "Play music for item")
            TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            ' The toolbar is shrunk to fit its buttons once they have all been added.
            TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' The static flag ignores toolbar clicks that arrive while the command from an earlier
        ' click is still running, for example through DoEvents or a modal prompt.
        Static InHere As Boolean
        If InHere Then Exit Sub
        InHere = True
        ' The clicked item's Tag is read as a number and compared with the TB slots. A separator
        ' or an item without a matching Tag falls through every Case and does nothing.
        Select Case CInt(Val(eventArgs.ClickedItem.Tag))
            Case TB(IM.VIEW_HTML) : MeViewCueSheet(1)
            Case TB(IM.VIEW_RTF) : MeViewCueSheet(2)
            Case TB(IM.VIEW_LYRICS) : MeViewLyrics()
            Case TB(IM.FIND_TEXT) : MeFindText()
            Case TB(IM.FIND_ID) : MeFindById()
            Case TB(IM.MUSIC_PLAY) : MeMusicPlay()
            Case TB(IM.GRID_CUSTOMIZE) : MeGridCustomize()
        End Select
        InHere = False
    End Sub

    Private Sub MeHelp()
        MyMsgBox2NoReturn("Square Dance Cue Sheet Database" & vbCrLf & vbCrLf &
            "The database holds " & Plural(CueSheetDatabase.NRec, "cue sheet", 1) & "." & vbCrLf & vbCrLf &
            "Double-click an item (or use the View menu) to see its cue sheet, F12 to listen to its music," & vbCrLf &
            "and Tools to find a cue sheet by ID or by text.  Cue sheets come from the cue sheet web site" & vbCrLf &
            "(File, Auto update from web).  The HTML style is set in Preview Pane, Colors and fonts." & vbCrLf & vbCrLf &
            CueSheetDatabase.Pathname, MsgBoxStyle.OkOnly, mnuAbout.Text, MyMsgBox2X.MMB2.SQUARE_SHEET)
    End Sub

    ''' <summary>The star marks a cue sheet may use, and the call each one parses to.</summary>
    Private Sub MeHelpSpecialStars()
        Dim Sb As New System.Text.StringBuilder
        Dim UnknownStr As String = ""
        Dim NHandl As Integer
        Dim Handl(20) As Short
        ' Each star string is parsed like cue sheet text, and the call name it maps to is shown,
        ' or "(not a call)" when the parser returns no handles.
        For Each Stars As String In {"*", "**", "***", "****"}
            Dim S As String = Stars
            PARSROUTX.ParseTextString(S, UnknownStr, NHandl, Handl, 5)
            ' PadRight(6) lines the call names up in one column after stars up to four characters
            ' long.
            Sb.AppendLine(Stars.PadRight(6) & If(NHandl > 0, PARSROUTX.HandleListToCallName(Handl, NHandl), "(not a call)"))
        Next Stars
        MyTextViewer(-1, -1, MyMsgBox2X.MMB2.SQUARE_SHEET, "Special Stars", "Stars in cue sheet calls", Sb.ToString, "", 0, 0, 0)
    End Sub

#End Region

#Region "Menus and buttons"

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    Private Sub cmdListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        MeListen()
    End Sub
    Private Sub cmdPreviewClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
        ShowPreviewPaneFlag = False
        UpdatePreviewVisibility()
    End Sub
    Private Sub cmdPreviewOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
        ShowPreviewPaneFlag = True
        UpdatePreviewVisibility()
    End Sub
    Private Sub mnuDisplayShowPreviewPane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
        ShowPreviewPaneFlag = Not ShowPreviewPaneFlag
        UpdatePreviewVisibility()
    End Sub
    Private Sub mnuDisplayFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisplayFontSize.Click
        MePreviewFontSize()
    End Sub
    Private Sub mnuColorsAndFonts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColorsAndFonts.Click
        CssEditStyleSheet()
    End Sub
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Close()
    End Sub
    Private Sub mnuDatabaseProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click
        CueSheetDatabase.ShowFileProperties()
    End Sub
    Private Sub mnuClearContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearContents.Click
        MeClearContents()
    End Sub
    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        MeItemDeleteAsk()
    End Sub
    Private Sub mnuFindByID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindByID.Click
        MeFindById()
    End Sub
    Private Sub mnuFindText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindText.Click
        MeFindText()
    End Sub
    Private Sub mnuViewCueSheetHtml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewCueSheetHtml.Click, mnuViewCueSheetHtml2.Click
        MeViewCueSheet(1)
    End Sub
    Private Sub mnuViewCueSheetRtf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewCueSheetRtf.Click, mnuViewCueSheetRtf2.Click
        MeViewCueSheet(2)
    End Sub
    Private Sub mnuViewCueSheetTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewCueSheetTxt.Click, mnuViewCueSheetTxt2.Click
        MeViewCueSheet(3)
    End Sub
    Private Sub mnuViewRawCueSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewRawCueSheet.Click, mnuViewRawCueSheet2.Click
        MeViewCueSheet(4)
    End Sub
    Private Sub mnuViewLyrics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLyrics.Click, mnuViewLyrics2.Click
        MeViewLyrics()
    End Sub
    Private Sub mnuViewOnWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewOnWeb.Click, mnuViewOnWeb2.Click
        MeViewOnWeb(URL_CUESHEET_VIEW)
    End Sub
    Private Sub mnuEditOnWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditOnWeb.Click, mnuEditItemOnWeb2.Click
        MeViewOnWeb(URL_CUESHEET_EDIT)
    End Sub
    Private Sub mnuAutoUpdateFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoUpdateFromWeb.Click
        MeAutoUpdateFromWeb()
    End Sub
    Private Sub mnuToolsGetSpecificItemFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsGetSpecificItemFromWeb.Click
        MeGetItemFromWeb()
    End Sub
    Private Sub mnuUpdateCurrentItemFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateCurrentItemFromWeb.Click, mnuUpdateCurrentItemFromWeb2.Click
        MeItemDownloadFromWeb()
    End Sub
    Private Sub mnuUpdateCurrentItemToWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateCurrentItemToWeb.Click, mnuUpdateCurrentItemToWeb2.Click
        MeItemUploadToWeb()
    End Sub
    Private Sub mnuValidateOmc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateOmc.Click, mnuValidateOmc2.Click
        MeValidateItem(64)
    End Sub
    Private Sub mnuValidateFigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateFigure.Click, mnuValidateFigure2.Click
        MeValidateItem(0)
    End Sub
    Private Sub mnuValidateAllOmcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateAllOmcs.Click
        MeValidateAll(64)
    End Sub
    Private Sub mnuValidateAllFigures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateAllFigures.Click
        MeValidateAll(0)
    End Sub
    Private Sub mnuValidateAllThisItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateAllThisItem.Click
        ' The figures are validated before the OMCs, and each pass rebuilds the row and redraws
        ' the preview.
        MeValidateItem(0)
        MeValidateItem(64)
    End Sub
    Private Sub mnuNorleniaCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNorleniaCheckAll.Click
        ' These are two full batch runs, each with its own report window and grid reload.
        MeValidateAll(0)
        MeValidateAll(64)
    End Sub
    Private Sub mnuBadOmcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBadOmcs.Click
        MeSelectBadOmcs()
    End Sub
    Private Sub mnuToolsTreeviewOmcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsTreeviewOmcs.Click
        ' Each click opens a new tree view window; FiguresFlag chooses between OMC and FIGURE
        ' sections.
        Dim Frm As New frmCueSheetTreeView With {.FiguresFlag = False}
        Frm.Show()
    End Sub
    Private Sub mnuToolsTreeviewFigures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsTreeviewFigures.Click
        Dim Frm As New frmCueSheetTreeView With {.FiguresFlag = True}
        Frm.Show()
    End Sub
    Private Sub mnuParseCTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParseCTags.Click, mnuParseCTags2.Click
        MeParseCTags()
    End Sub
    Private Sub mnuEditParseDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditParseDatabase.Click
        Dim ModifiedFlag As Boolean
        ParseDatabaseEdit(ModifiedFlag)
    End Sub
    Private Sub mnuParseTextString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParseTextString.Click
        ' The parse window is reused while it is loaded and not disposed. Otherwise a new one is
        ' created before it is made visible.
        If Not ParseStrLoadedFlag OrElse FormParseStr Is Nothing OrElse FormParseStr.IsDisposed Then FormParseStr = New frmParseStr
        FormEnsureVisible(ParseStrLoadedFlag, FormParseStr)
    End Sub
    Private Sub mnuSeqDatabaseFromOmcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeqDatabaseFromOmcs.Click
        MeSectionsToTextFile(True)
    End Sub
    Private Sub mnuSeqDatabaseFromFigures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeqDatabaseFromFigures.Click
        MeSectionsToTextFile(False)
    End Sub
    Private Sub mnuHelpSpecialStars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSpecialStars.Click
        MeHelpSpecialStars()
    End Sub
    Private Sub mnuHiddenLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenLoad.Click, mnuMusicLoad.Click
        MeMusicLoad()
    End Sub
    Private Sub mnuHiddenPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHiddenPlay.Click, mnuMusicPlay.Click
        MeMusicPlay()
    End Sub
    Private Sub mnuAddItemToMusicQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemToMusicQueue.Click
        MeMusicQueueAdd()
    End Sub
    Private Sub mnuAddItemToQuickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemToQuickList.Click
        MeQuickListAdd()
    End Sub
    Private Sub mnuCsdsMusicPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
        MusicPlayerSetFocus()
    End Sub
    Private Sub mnuRoundCueSheetDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueDatabaseShow()
    End Sub
    Private Sub mnuLyricsDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub
    Private Sub mnuMusicHistoryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicHistoryList.Click
        MusicHistoryShow()
    End Sub
    Private Sub mnuMusicCompositeHistoryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicCompositeHistoryList.Click
        MusicCompositeHistoryShow()
    End Sub
    Private Sub mnuMusicQuickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicQuickList.Click
        QuickListShow()
    End Sub
    Private Sub mnuMusicDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicDatabaseSetFocus()
    End Sub
    Private Sub mnuMusicSpecialEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicSpecialEventsShow()
    End Sub
    Private Sub mnuMusicQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicQueue.Click
        MusicQueueShow()
    End Sub
    Private Sub mnuMusicLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMusicLabels.Click
        MusicLabels.ShowWindow()
    End Sub
    Private Sub mnuDefinitionDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefinitionDatabase.Click
        DefinitionDatabaseShow()
    End Sub

    ''' <summary>
    ''' Writes the calls of every OMC (or FIGURE) section, one section per block, to a text file in
    ''' the output folder and shows it; the file can then be imported as a sequence database.
    ''' </summary>
    Private Sub MeSectionsToTextFile(ByVal OmcFlag As Boolean)
        Dim Sb As New System.Text.StringBuilder
        Dim NSections As Integer, Count As Integer
        Dim Heads() As String = Nothing, Bodies() As String = Nothing
        Dim ErrorFlag As Boolean
        Try
            Dim rst As DAO.Recordset = CueSheetDatabase.GetAllRecords(1)
            If rst Is Nothing Then Exit Sub
            Do While Not rst.EOF
                Dim Rec As DatabaseCsdsX.CueSheetRecord = CueSheetDatabase.CueSheetRecFromRecordset(rst, 0)
                ' CueSheetExtractSections fills Heads and Bodies for indices 1 through NSections,
                ' which is why the loop below starts at 1.
                CueSheetExtractSections(Rec.Text, NSections, Heads, Bodies)
                For I As Integer = 1 To NSections
                    ' Only sections whose heading is recognised as an OMC (or as a FIGURE) are
                    ' written; the other sections of the cue sheet are skipped.
                    If If(OmcFlag, CsIsOMC(Heads(I)), CsIsFigure(Heads(I))) Then
                        Dim Calls As String = PARSROUTX.CTagsAltContentOnly(Bodies(I), Text)
                        ' Sections with no calls are skipped and left out of the count.
                        If Calls.Trim.Length = 0 Then Continue For
                        Count += 1
                        ' Each block opens with a bracketed line naming the cue sheet, its web ID
                        ' and the section heading, followed by the calls and a blank line.
                        Sb.AppendLine("(" & HtmlEntitiesRemove(Rec.Title.Trim) & "  --  ID: " & Rec.WebRecordId & "  --  " & Heads(I) & ")")
                        Sb.AppendLine(Calls)
                        Sb.AppendLine()
                    End If
                Next I
                rst.MoveNext()
            Loop
            RecordsetClose(rst)
            ' The file name is fixed for each kind, so every run overwrites the output of the
            ' previous run.
            Dim Pathname As String = FolderAndFilename(OutputFolder, If(OmcFlag, "CueSheetOmcs.txt", "CueSheetFigures.txt"))
            FileContentsWriteString(Pathname, Sb.ToString, ErrorFlag)
            If ErrorFlag Then Exit Sub
            ' The viewer's heading gives the number of sections written and the file's full path.
            MyTextViewer(-1, -1, MyMsgBox2X.MMB2.SQUARE_SHEET, Text, Plural(Count, If(OmcFlag, "OMC", "FIGURE"), 1) & "  --  " & Pathname, Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

End Class
