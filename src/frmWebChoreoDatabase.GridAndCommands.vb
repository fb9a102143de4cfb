Imports DevExpress.XtraGrid
Imports System.Text

''' <summary>
''' The web choreography window: grid and preview of WebChoreo.mdb, the toolbar, the item
''' commands of its menus, and the administrator's clean-up, parse and proofread passes.
''' </summary>
Partial Public Class frmWebChoreoDatabase

    ''' <summary>
    ''' Callers append the numeric record ID straight after the first two addresses, which end in an
    ''' empty query value. The other two are opened or fetched as they stand.
    ''' </summary>
    Const URL_EDIT_ITEM As String = "https://www.choreodata.example/choreodb/csds_edit.php?RecordId="
    Const URL_GET_RECORD As String = "https://www.choreodata.example/choreodb/csds_update_get_record.php?RecordId="
    Const URL_ADMIN_PAGE As String = "https://www.choreodata.example/choreodb/admin.php"
    Const URL_ADMIN_UPDATE_FILES As String = "https://www.choreodata.example/choreodb/admin_update_files.php"

#Region "Form events"

    ''' <summary>
    ''' Saves the window state under the same key names the form uses elsewhere. The two global
    ''' resets sit after the Try, so the form is marked closed and its reference dropped even when
    ''' saving a setting throws.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Set first so that RefreshPreview, which checks this flag, does nothing while the
            ' controls are being torn down.
            UnloadIpFlag = True
            ' When no row has focus, the default -1 is what gets stored.
            RegistryX.RegistryWriteInt32(REG_WEB_RECORDID, XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_KEYID, -1))
            RegistryX.RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewPaneFlag)
            RegistryX.RegistryWriteInt32(REG_PREVIEW_FONT_SIZE, PreviewFontSize)
            ' MeResize never makes the pane wider than panelContainer.Width, so the saved size is
            ' the pane size the user last left.
            RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
            RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' The global flag and reference are cleared outside the Try, so a failed save cannot leave
        ' them pointing at a closed form.
        WebChoreoDatabaseLoadedFlag = False
        FormWebChoreoDatabase = Nothing
    End Sub

    ''' <summary>
    ''' The timer stops itself before loading, so the load runs only once even if it takes longer
    ''' than the interval. LoadDataBegin also returns at once when a load is already running.
    ''' </summary>
    Private Sub TimerFtt_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerFtt.Tick
        TimerFtt.Stop()
        LoadDataBegin()
    End Sub

    ''' <summary>
    ''' While FormLoadIpFlag is True, resizes are ignored. MeResize checks the same flag, so this
    ''' test only saves the call.
    ''' </summary>
    Private Sub panelContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelContainer.Resize
        If Not FormLoadIpFlag Then MeResize()
    End Sub

    ''' <summary>
    ''' Toolbar under the menu, Close at the bottom right, the preview pane on the right (when
    ''' shown) and the grid in what is left.
    ''' </summary>
    Private Sub MeResize()
        Try
            ' A minimized window reports a near-zero client size. Laying out then would shrink
            ' every control, so the last layout is kept instead.
            If FormLoadIpFlag OrElse WindowState = FormWindowState.Minimized Then Exit Sub
            Dim W As Integer = ClientSize.Width
            Dim H As Integer = ClientSize.Height
            ' The toolbar spans the full width right under the menu. The admin-page button sits 4
            ' px from the right edge on that same row, over the toolbar.
            Toolbar1.SetBounds(0, MainMenu1.Bottom, W, Toolbar1.Height)
            cmdAdminPage.SetBounds(W - cmdAdminPage.Width - 4, MainMenu1.Bottom, cmdAdminPage.Width, cmdAdminPage.Height)
            ' The Close button sits 4 px above the bottom edge. The ID label lines up with it, 4
            ' px below its top.
            Dim ButtonTop As Integer = H - cmdClose.Height - 4
            cmdClose.SetBounds(W - cmdClose.Width - 4, ButtonTop, cmdClose.Width, cmdClose.Height)
            lblUniqueId.Left = 4 : lblUniqueId.Top = ButtonTop + 4
            ' The grid starts 2 px below whichever is lower, the toolbar or the admin-page button.
            GridTop = Math.Max(Toolbar1.Bottom, cmdAdminPage.Bottom) + 2
            GridLeft = 0
            ' For example, with H = 600 and a Close button 24 px high, ButtonTop is 572. With
            ' GridTop = 60, the grid is 572 - 4 - 60 = 508 high. A tiny window still gets a 40 px
            ' grid.
            GridHeight = Math.Max(ButtonTop - 4 - GridTop, 40)
            GridWidth = W
            If ShowPreviewPaneFlag Then
                ' The pane keeps its current width but leaves at least 100 px for the grid, and is
                ' never narrower than 67 px. With W = 800 and a 300 px pane, the pane stays 300
                ' and the grid gets 800 - 300 - 2 = 498. With W = 150, the pane becomes max(50,
                ' 67) = 67.
                Dim PanelWidth As Integer = Math.Min(panelContainer.Width, Math.Max(W - 100, 67))
                panelContainer.SetBounds(W - PanelWidth, GridTop, PanelWidth, GridHeight)
                ' The rich text box fills the pane's client area. The progression button is then
                ' placed 2 px inside the pane's top-right corner, on top of the text.
                rtfPreview.SetBounds(0, 0, panelContainer.ClientSize.Width, panelContainer.ClientSize.Height)
                cmdShowProgression.Left = panelContainer.ClientSize.Width - cmdShowProgression.Width - 2
                cmdShowProgression.Top = 2
                GridWidth = W - PanelWidth - 2
                ' The close-pane button sits just left of the pane at the grid's top edge, so it
                ' covers the grid's top-right corner.
                cmdPreviewClose.SetBounds(panelContainer.Left - cmdPreviewClose.Width, GridTop, cmdPreviewClose.Width, cmdPreviewClose.Height)
            Else
                ' With no pane, the grid takes the full width, and the open-pane button sits at
                ' its top-right corner.
                cmdPreviewOpen.SetBounds(W - cmdPreviewOpen.Width, GridTop, cmdPreviewOpen.Width, cmdPreviewOpen.Height)
            End If
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            ' The progress control is inset 20 px on each side and 40 px below the grid top. It is
            ' never narrower than 100 px.
            InProgressControl1.SetBounds(GridLeft + 20, GridTop + 40, Math.Max(GridWidth - 40, 100), InProgressControl1.Height)
            ' Called last so the expand and collapse buttons follow the grid's new bounds.
            XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' One flag drives the pane, both toggle buttons and the menu check mark. The layout is redone
    ''' before the preview is filled, so the text is written into a pane that already has its size.
    ''' </summary>
    Private Sub UpdatePreviewVisibility()
        panelContainer.Visible = ShowPreviewPaneFlag
        cmdPreviewClose.Visible = ShowPreviewPaneFlag
        cmdPreviewOpen.Visible = Not ShowPreviewPaneFlag
        mnuDisplayShowPreviewPane.Checked = ShowPreviewPaneFlag
        MeResize()
        If ShowPreviewPaneFlag Then RefreshPreview()
    End Sub

    ''' <summary>
    ''' The preview is redrawn only when the dialog reports a change. RefreshPreview applies the new
    ''' size, with a floor of 6.
    ''' </summary>
    Private Sub MePreviewFontSize()
        Dim ModifiedFlag As Boolean
        FontSizeChangeX.FontSizeChange(PreviewFontSize, rtfPreview.Font.Name, "Preview Pane", "Font size", ModifiedFlag)
        If ModifiedFlag Then RefreshPreview()
    End Sub

    Private Sub cmdPreviewOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
        ShowPreviewPaneFlag = True
        UpdatePreviewVisibility()
    End Sub

    Private Sub cmdPreviewClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
        ShowPreviewPaneFlag = False
        UpdatePreviewVisibility()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' The column list must exist before the grid table is built from it. The key column comes
    ''' first and is the one passed as the unique ID.
    ''' </summary>
    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_KEYID, 50, -1, "", 1)
                .ColumnAdd(FIELDNAME_TEXT, 300, -1, "", 2)
                .ColumnAdd(FIELDNAME_SEQ_TYPE_IND, 110, -1, "", 2, "Type")
                .ColumnAdd(FIELDNAME_LEVEL_IND, 50, -1, "", 2, "Level")
                .ColumnAdd(FIELDNAME_DIFFICULTY_IND, 60, -1, "", 2, "Difficulty")
                .ColumnAdd(FIELDNAME_SUBMITTED_BY, 110, -1, "", 2, "Submitted by")
                .ColumnAdd(FIELDNAME_PROOFREAD, 50, -1, "", 512)
                .ColumnAdd(FIELDNAME_LEVEL_VALIDATED, 50, -1, "", 512, "Level validated")
                .ColumnAdd(FIELDNAME_VIC_THUMBS, 40, -1, "", 1 Or 128, "Thumbs")
                .ColumnAdd(FIELDNAME_GIMMICK_FLAG, 40, -1, "", 512)
                .ColumnAdd(FIELDNAME_COMPLETE_DANCE_FLAG, 40, -1, "", 512)
                .ColumnAdd(FIELDNAME_ASYMMETRIC_FLAG, 40, -1, "", 512)
                .ColumnAdd(FIELDNAME_N_TEXT_LINE, 40, -1, "", 1 Or 128, "Lines")
                .ColumnAdd(FIELDNAME_HANDLE_LIST, 80, -1, "", 2, "Handle list")
                .ColumnAdd(FIELDNAME_COMMENTS, 120, -1, "", 2)
                .ColumnAdd(FIELDNAME_EXTERNAL_COMMENTS, 120, -1, "", 2, "External comments")
                .ColumnAdd(FIELDNAME_MOD_DATE, 110, -1, "yyyy-MM-dd HH:mm", 4)
                .ColumnAdd(FIELDNAME_CREATE_DATE, 110, -1, "yyyy-MM-dd HH:mm", 4)
            End With
            XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 1 Or 64, 3)
            ' GridRowUpdate looks rows up with DataRowCollection.Find. That call needs the
            ' returned table to have a primary key, and FIELDNAME_KEYID is passed here as that
            ' key.
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_KEYID)
            ' The saved layout is read after the columns exist, under GRID_SAVE, the same name
            ' Me_FormClosed writes to.
            XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_KEYID, XtraGridSort.Ascending)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from WebChoreo.mdb and focuses the record that was current before (or the
    ''' one saved at the last close). clsWebChoreoDatabase calls it after a web update.
    ''' </summary>
    Friend Sub LoadDataBegin()
        Dim Rec As DatabaseCsdsX.ChoreoRecord
        ' TryDoEvents in the loop below pumps messages, so a timer tick or menu click could call
        ' in again. This flag turns such a nested call away.
        If LoadDataIpFlag Then Exit Sub
        Try
            LoadDataIpFlag = True
            ' The focused ID is remembered before the rows are rebuilt. On an empty grid (the
            ' first load), WebRecordId keeps its value, and the current value is also the default
            ' when no row has focus.
            If GridDataTable.Rows.Count > 0 Then WebRecordId = XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_KEYID, WebRecordId)
            LoadDataRecordset = WebChoreoDatabase.GetAllRecords(0)
            LoadDataNRec = WebChoreoDatabase.NRec
            LoadDataIRec = 0
            LoadDataClassRefresh = New clsRefresh
            ' PopulateBefore and PopulateAfter bracket the row updates done in the loop.
            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)
            If LoadDataRecordset IsNot Nothing Then
                Do While Not LoadDataRecordset.EOF
                    LoadDataIRec += 1
                    ' Messages are pumped once every 200 records, so a 1000-record load yields
                    ' five times.
                    If LoadDataIRec Mod 200 = 0 Then LoadDataClassRefresh.TryDoEvents()
                    Rec = WebChoreoDatabase.ChoreoRecFromRecordset(LoadDataRecordset)
                    ' GridRowUpdate finds rows by ID, so a record whose row already exists is
                    ' updated in place rather than added again.
                    GridRowUpdate(Rec)
                    LoadDataRecordset.MoveNext()
                Loop
                ' Only a recordset that was actually returned is closed.
                RecordsetClose(LoadDataRecordset)
            End If
            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' The earlier focus is restored only when that ID is positive and still in the grid.
            ' Otherwise the first row is focused, and an empty grid focuses nothing.
            If WebRecordId > 0 AndAlso XtraGridRout1X.XtraGridContainsUniqueId(GridControl1, WebRecordId) Then
                XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, WebRecordId, 0)
            ElseIf GridDataTable.Rows.Count > 0 Then
                XtraGridRout1X.XtraGridSelectFirstRow(GridControl1)
            End If
            ' The caption shows the row count, passed through PluralX.Plural.
            Text = "Web Choreo Database  --  " & PluralX.Plural(GridDataTable.Rows.Count, "item", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            ' These are cleared in Finally, so a failed load still lets the next LoadDataBegin
            ' run.
            LoadDataClassRefresh = Nothing
            LoadDataIpFlag = False
        End Try
        ' This must come after the flag is cleared, because AfterNavigate does nothing while
        ' LoadDataIpFlag is True.
        AfterNavigate()
        ' When UnloadMeFlag is set, the close is carried out only now, after the recordset loop
        ' has finished.
        If UnloadMeFlag Then Close()
    End Sub

    ''' <summary>
    ''' Adds the record's row, or updates it when its ID is already in the grid.
    ''' </summary>
    Private Sub GridRowUpdate(ByRef Rec As DatabaseCsdsX.ChoreoRecord)
        ' Records with an ID of 0 or less never get a row. The Nothing test covers a grid table
        ' that GridInit did not create.
        If Rec.RecordId <= 0 OrElse GridDataTable Is Nothing Then Exit Sub
        ' A new row receives its key before Rows.Add, because the key column is the table's
        ' primary key.
        Dim Row As DataRow = GridDataTable.Rows.Find(Rec.RecordId)
        If Row Is Nothing Then
            Row = GridDataTable.NewRow()
            Row(FIELDNAME_KEYID) = Rec.RecordId
            GridDataTable.Rows.Add(Row)
        End If
        ' The grid shows the text flattened onto one line by MeSingleLine.
        Row(FIELDNAME_TEXT) = MeSingleLine(Rec.Text)
        Row(FIELDNAME_SEQ_TYPE_IND) = ChoreoDbSeqTypeIndToStr(Rec.SeqTypeInd)
        Row(FIELDNAME_LEVEL_IND) = WebLevelRout.WebLevelStrFromWebLevelInd(Rec.WebLevelInd)
        Row(FIELDNAME_DIFFICULTY_IND) = ChoreoDbDifficultyIndToStr(Rec.DifficultyInd)
        Row(FIELDNAME_SUBMITTED_BY) = WebChoreoDatabase.AuthorIdToAuthorName(Rec.SubmittedBy)
        ' Only a stored 1 counts as True for the proofread and level-validated check columns. Any
        ' other number shows as False.
        Row(FIELDNAME_PROOFREAD) = (Rec.CheckedByNorlenia = 1)
        Row(FIELDNAME_LEVEL_VALIDATED) = (Rec.LevelValidated = 1)
        ' Negative thumb counts show as 0.
        Row(FIELDNAME_VIC_THUMBS) = Math.Max(Rec.VicThumbs, 0)
        Row(FIELDNAME_GIMMICK_FLAG) = Rec.IsGimmick
        Row(FIELDNAME_COMPLETE_DANCE_FLAG) = Rec.IsCompleteDance
        Row(FIELDNAME_ASYMMETRIC_FLAG) = Rec.IsAsymmetric
        Row(FIELDNAME_N_TEXT_LINE) = Rec.NTextLine
        Row(FIELDNAME_HANDLE_LIST) = Rec.HandleList
        Row(FIELDNAME_COMMENTS) = Rec.Comments
        Row(FIELDNAME_EXTERNAL_COMMENTS) = Rec.ExternalComments
        ' Date.MinValue means no date. DBNull leaves the cell empty instead of showing year 1. The
        ' creation date below follows the same rule.
        If Rec.ModDateTime = Date.MinValue Then Row(FIELDNAME_MOD_DATE) = DBNull.Value Else Row(FIELDNAME_MOD_DATE) = Rec.ModDateTime
        If Rec.CreateDateTime = Date.MinValue Then Row(FIELDNAME_CREATE_DATE) = DBNull.Value Else Row(FIELDNAME_CREATE_DATE) = Rec.CreateDateTime
    End Sub

    ''' <summary>
    ''' The text on one line, its lines joined by SINGLE_LINE_DELIMITER.
    ''' </summary>
    Private Function MeSingleLine(ByVal Text As String) As String
        ' Element 0 of the extracted lines is skipped. Lines {x, "A", "B"} become "A .. B", and an
        ' array holding only element 0 gives an empty string.
        Dim Lines() As String = ExtractTextLines(CTagsReplaceWithAlt(Text), 1 Or 4)
        Return String.Join(SINGLE_LINE_DELIMITER, Lines, 1, Lines.Length - 1)
    End Function

    Private Function CTagsReplaceWithAlt(ByVal Text As String) As String
        Return PARSROUTX.CTagsConvert(Text)
    End Function

    ''' <summary>
    ''' Returns 0 when no row has focus. Callers test for values of 0 or less.
    ''' </summary>
    Private Function MeFocusedId() As Integer
        Return XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_KEYID, 0)
    End Function

    ''' <summary>
    ''' The focused record; RecordId is -1 when there is none.
    ''' </summary>
    Private Function MeFocusedRec() As DatabaseCsdsX.ChoreoRecord
        ' Without a focused ID, a record with RecordId -1 is returned, so callers need only test
        ' RecordId <= 0 and never look the record up.
        Dim Id As Integer = MeFocusedId()
        If Id <= 0 Then
            Dim Rec As New DatabaseCsdsX.ChoreoRecord
            Rec.RecordId = -1
            Return Rec
        End If
        Return WebChoreoDatabase.GetRecByChoreoId(Id)
    End Function

    ''' <summary>
    ''' Each call restarts the timer, so a burst of focus changes (a held arrow key, say) leads to a
    ''' single refresh once the interval passes. Nothing is done during a form load or data load.
    ''' </summary>
    Private Sub AfterNavigate()
        If FormLoadIpFlag OrElse LoadDataIpFlag Then Exit Sub
        TimerAfterNavigate.Stop()
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        TimerAfterNavigate.Stop()
        Try
            Dim Id As Integer = MeFocusedId()
            ' The label is cleared when no record has focus.
            lblUniqueId.Text = If(Id > 0, "ID: " & Id, "")
            ' Every toolbar button except Find by ID, Customize grid and New sequence is enabled
            ' only while a record has focus. Those three work without one.
            For I As Integer = 0 To IM.dimension - 1
                If I <> IM.FIND_BY_ID AndAlso I <> IM.GRID_CUSTOMIZE AndAlso I <> IM.NEW_GRAPHICS Then ToolbarRoutX.TbButtonEnable(Toolbar1, TB(I), Id > 0)
            Next I
            RefreshPreview()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the focused record in the preview pane: its lines, then the comments and details.
    ''' </summary>
    Private Sub RefreshPreview()
        Try
            ' The preview stays as it is while hidden, loading or closing.
            If Not ShowPreviewPaneFlag OrElse FormLoadIpFlag OrElse UnloadIpFlag Then Exit Sub
            ' The pane is cleared before the record test, so when nothing has focus it ends up
            ' empty rather than showing the last record.
            rtfPreview.Clear()
            ' A font size of 0 (never set) or anything below 6 is raised to 6 points.
            rtfPreview.Font = New Font(rtfPreview.Font.FontFamily, Math.Max(PreviewFontSize, 6))
            Dim Rec As DatabaseCsdsX.ChoreoRecord = MeFocusedRec()
            If Rec.RecordId <= 0 Then Exit Sub
            ' This extraction uses option 0, where every other caller passes 1 Or 4. Display
            ' starts at element 1, as everywhere else.
            Dim Lines() As String = ExtractTextLines(CTagsReplaceWithAlt(Rec.Text), 0)
            For L As Integer = 1 To Lines.Length - 1
                RtfWriter.AppendLine(Lines(L), HorizontalAlignment.Left)
            Next L
            ' A blank line separates the sequence from the comments. Each comment block is added
            ' only when it holds more than spaces.
            RtfWriter.AppendLine("", HorizontalAlignment.Left)
            If Rec.Comments.Trim.Length > 0 Then RtfWriter.AppendLine(Rec.Comments.Trim, HorizontalAlignment.Left)
            If Rec.ExternalComments.Trim.Length > 0 Then RtfWriter.AppendLine(Rec.ExternalComments.Trim, HorizontalAlignment.Left)
            ' The closing line has the form: type -- level -- author name -- ID.
            RtfWriter.AppendLine(ChoreoDbSeqTypeIndToStr(Rec.SeqTypeInd) & "  --  " & WebLevelRout.WebLevelStrFromWebLevelInd(Rec.WebLevelInd) & _
                                 "  --  " & WebChoreoDatabase.AuthorIdToAuthorName(Rec.SubmittedBy) & "  --  ID: " & Rec.RecordId, HorizontalAlignment.Left)
            ' The caret returns to the start after the pane is filled.
            rtfPreview.SelectionStart = 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Focus, row-count and selection changes all go through the AfterNavigate debounce rather than
    ''' refreshing straight away.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' Grouping changes can show or hide the group buttons, so they are placed again here.
    ''' </summary>
    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridRout1X.XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridRout1X.XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    ''' <summary>
    ''' The grid context menu does not open unless a record has focus.
    ''' </summary>
    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        If MeFocusedId() <= 0 Then e.Cancel = True
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        XtraGridCustomize(GridControl1, MeGridInfo, "Web Choreo Database", CSDS1.OutputFolder)
    End Sub

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' TbInit is given the TB array, and each TbAdd uses the TB entry at an IM index.
    ''' Toolbar1_ItemClicked compares click tags against those same entries.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            TbInit(Toolbar1, MasterImageList, TB)
            TbAdd(Toolbar1, TB(IM.EXPORT), 24, "Export to sequence database")
            TbAdd(Toolbar1, TB(IM.PRINT), 8, "Print")
            TbAdd(Toolbar1, TB(IM.PROGRESSION), 124, "Show progression")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.NEW_GRAPHICS), 62, "New sequence [Graphics]")
            TbAdd(Toolbar1, TB(IM.PROOFREAD_GRAPHICS), 62, "Proofread [Graphics]")
            TbAdd(Toolbar1, TB(IM.PARSE), 33, "Parse item")
            TbAdd(Toolbar1, TB(IM.HANDLE_LIST), 33, "Handle list")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.FIND_BY_ID), 138, "Find by ID")
            TbAdd(Toolbar1, TB(IM.VIEW_ELLAVAN_DOT_NET), 235, "View item on web")
            ' The edit-on-web and delete buttons are added only when PrivateMenusVisible is True.
            If PrivateMenusVisible Then
                TbAdd(Toolbar1, TB(IM.EDIT_WEB), 235, "<Edit item on web>")
                TbAdd(Toolbar1, TB(IM.DELETE), 9, "<Delete item>")
            End If
            TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            ' The toolbar is shrunk once all buttons are added.
            TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' The static flag ignores toolbar clicks that arrive while a command is still running, for
        ' example through messages pumped during a long pass.
        Static InHere As Boolean
        If InHere Then Exit Sub
        InHere = True
        ' Val turns a tag without a number into 0. The first Case whose TB entry matches is the
        ' one run.
        Select Case CInt(Val(eventArgs.ClickedItem.Tag))
            Case TB(IM.EXPORT) : MeExport()
            Case TB(IM.PRINT) : MePrint()
            Case TB(IM.PROGRESSION) : MeShowProgression()
            Case TB(IM.NEW_GRAPHICS) : MeNewSequenceGraphics()
            Case TB(IM.PROOFREAD_GRAPHICS) : MeProofreadGraphics()
            Case TB(IM.PARSE) : MeParseItem()
            Case TB(IM.HANDLE_LIST) : MeHandleList()
            Case TB(IM.FIND_BY_ID) : MeFindById()
            Case TB(IM.VIEW_ELLAVAN_DOT_NET) : MeViewOnWeb()
            Case TB(IM.EDIT_WEB) : MeEditWeb()
            Case TB(IM.DELETE) : MeItemDelete()
            Case TB(IM.GRID_CUSTOMIZE) : mnuGridCustomize_Click(Nothing, Nothing)
        End Select
        InHere = False
    End Sub

#End Region

#Region "Item commands"

    ''' <summary>
    ''' The lines of the focused record with C-tags replaced, from index 1 (nothing when there is
    ''' no focused record).
    ''' </summary>
    Private Function MeFocusedLines(ByRef Rec As DatabaseCsdsX.ChoreoRecord) As String()
        ' Rec is filled even when nothing has focus, with RecordId -1. A Nothing result tells the
        ' caller to stop.
        Rec = MeFocusedRec()
        If Rec.RecordId <= 0 Then Return Nothing
        Return ExtractTextLines(CTagsReplaceWithAlt(Rec.Text), 1 Or 4)
    End Function

    Private Sub MeCopyText()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        If Lines Is Nothing Then Exit Sub
        ' Lines from element 1 on are joined with CRLF, plus a final CRLF. Passing True to
        ' SetDataObject keeps the text on the clipboard after the program exits.
        Clipboard.SetDataObject(String.Join(vbCrLf, Lines, 1, Lines.Length - 1) & vbCrLf, True)
    End Sub

    ''' <summary>
    ''' Adds the focused record to the sequence database WEB-CHOR (created when missing) through
    ''' the sequence import of an at-sign text file.
    ''' </summary>
    Private Sub MeExport()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim ErrorFlag As Boolean
        Dim DbHdl As New clsSeqDatabase
        If Lines Is Nothing Then Exit Sub
        Try
            ' The text goes to a temporary file in the HTML temp folder, named after the sequence
            ' database. A closing line holding only "@" suits the at-sign import format passed
            ' below.
            Dim TempFile As String = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, SEQ_DB_NAME & ".tmp")
            FileRoutX.FileContentsWriteString(TempFile, String.Join(vbCrLf, Lines, 1, Lines.Length - 1) & vbCrLf & "@" & vbCrLf, ErrorFlag)
            ' When the write fails, the method stops before any database is created or opened.
            If ErrorFlag Then Exit Sub
            ' The database is created only when its file is missing. When creation fails, nothing
            ' is imported.
            If Not ExistFile(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SEQ_DB_NAME)) Then
                SeqMdbRout.SeqMdbCreateDatabase(SEQ_DB_NAME, Ier)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            End If
            DbHdl.DatabaseOpen(SEQ_DB_NAME, 1, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            ' This flag is set before the import call so the import shows its confirmation.
            SeqImportX.SeqImportShowConfirmationFlag = True
            SeqImportX.SeqImportFromTextFile(SeqImportX.EnumSeqImportFormType.WebChoreoDb, Me, DbHdl, SeqImportX.SIT_FROM_TEXT_FILE_AT_SIGN, TempFile, "", ErrorFlag)
            ' The database is closed and the temp file deleted once the import returns.
            DbHdl.DatabaseClose()
            FileRoutX.FileDelete(TempFile, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MePrint()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        If Lines Is Nothing Then Exit Sub
        ' The Using block disposes the off-screen rich text box after printing. Its font comes
        ' from the preview, so the printout uses the pane's font and size.
        Using Rtb As New RichTextBox
            Rtb.Font = rtfPreview.Font
            Rtb.Text = "Web Choreo ID " & Rec.RecordId & vbCrLf & vbCrLf & String.Join(vbCrLf, Lines, 1, Lines.Length - 1)
            RichTextBoxPrintNewX.RichTextBoxPrintNew("Web Choreo ID " & Rec.RecordId, Rtb, 0)
        End Using
    End Sub

    ''' <summary>
    ''' The start of a record's sequence type: squared set, zero box or zero line, with the
    ''' dancers its type calls for.
    ''' </summary>
    Private Function MeStartState(ByRef Rec As DatabaseCsdsX.ChoreoRecord) As DatabaseCsdsX.StateDataRecord
        ' Every type starts by default from a squared set of 8 dancers. Zero-line types start from
        ' a zero line and zero-box types from a zero box. Six-couple and hex types get 12 dancers,
        ' and two-couple types get 4. For example, a zero-box-to-zero-line record starts from a
        ' zero box with 8 dancers.
        Dim ModuleFrom As Integer = MT_STATIC_SET
        Dim NDancer As Integer = 8
        Select Case Rec.SeqTypeInd
            Case CHOREODB_SEQTYPE_ZL_TO_RESOLVE, CHOREODB_SEQTYPE_ZL_TO_ZL, CHOREODB_SEQTYPE_ZL_TO_ZB : ModuleFrom = MT_ZERO_LINE
            Case CHOREODB_SEQTYPE_ZB_TO_RESOLVE, CHOREODB_SEQTYPE_ZB_TO_ZL, CHOREODB_SEQTYPE_ZB_TO_ZB : ModuleFrom = MT_ZERO_BOX
            Case CHOREODB_SEQTYPE_SIX_COUPLE_RECTANGLE, CHOREODB_SEQTYPE_HEX : NDancer = 12
            Case CHOREODB_SEQTYPE_TWO_COUPLE : NDancer = 4
        End Select
        ' Only squared-set starts pass the hex flag, and it is True only for the hex type.
        If ModuleFrom = MT_STATIC_SET Then Return StateDataRoutinesX.StateDataSquareUp(NDancer, 0, Rec.SeqTypeInd = CHOREODB_SEQTYPE_HEX, False, 0)
        Return StateDataRoutinesX.StateDataSquareUp(NDancer, StateDataRoutinesX.SquareUpParameterFromModuleType(ModuleFrom), False, False, 0)
    End Function

    Private Sub MeShowProgression()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        ' Room for handles 0 through 80.
        Dim Handl(80) As Short
        Dim NHandl, FailLine As Integer
        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
        Dim ErrorStr As String = ""
        If Lines Is Nothing Then Exit Sub
        Try
            Dim Start As DatabaseCsdsX.StateDataRecord = MeStartState(Rec)
            ' The text runs from the chosen start. The progression window then receives the states
            ' and the failing line with its error text.
            PINDSEQX.SeqTextExecute(Start, Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, ErrorStr, False)
            ShowProgressionX.ProgressionShow(Me, "Progression - Web Choreo ID " & Rec.RecordId, Start, Lines, States, FailLine, ErrorStr)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeNewSequenceGraphics()
        ' A one-element array with a count of 0 opens the graphics window with no text.
        Dim NoLines(0) As String
        PRFROUTX.ProofreadSnippet("", NoLines, 0)
    End Sub

    Private Sub MeProofreadGraphics()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        If Lines Is Nothing Then Exit Sub
        Dim TextArray(Lines.Length - 2) As String
        Array.Copy(Lines, 1, TextArray, 0, Lines.Length - 1)
        PRFROUTX.ProofreadSnippet("Web Choreo ID " & Rec.RecordId, TextArray, TextArray.Length)
    End Sub

    ''' <summary>
    ''' Parses each line of the focused record and shows the calls found and the words not known.
    ''' </summary>
    Private Sub MeParseItem()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim Lines() As String = MeFocusedLines(Rec)
        Dim Handl(80) As Short
        Dim NHandl As Integer
        Dim Unknown As String = ""
        Dim Sb As New StringBuilder
        If Lines Is Nothing Then Exit Sub
        ' Each line is parsed on its own. Each gets a "3: text" line, the calls found or "(no
        ' calls)", and any unknown words.
        For L As Integer = 1 To Lines.Length - 1
            Dim S As String = Lines(L)
            PARSROUTX.ParseTextString(S, Unknown, NHandl, Handl, 1)
            Sb.AppendLine(L & ": " & Lines(L))
            Sb.AppendLine("   " & If(NHandl > 0, PARSROUTX.HandleListToCallName(Handl, NHandl), "(no calls)"))
            If Unknown.Trim.Length > 0 Then Sb.AppendLine("   Unknown: " & Unknown.Trim)
        Next L
        MyTextViewer(-1, -1, MMB2.NONE, "Parse Item", "Web Choreo ID " & Rec.RecordId, Sb.ToString, "", 0, 0, 0)
    End Sub

    Private Sub MeHandleList()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = MeFocusedRec()
        If Rec.RecordId <= 0 Then Exit Sub
        ' The array's slot 0 is filler, so the count passed is Length - 1. An empty stored list
        ' gives a count of 0.
        Dim Handl() As Short = MeHandleListParse(Rec.HandleList)
        HandleListFormattedToMsgBox("Web Choreo ID " & Rec.RecordId, Handl, Handl.Length - 1)
    End Sub

    ''' <summary>
    ''' A stored handle list ("12,40,7") as a 1-based handle array.
    ''' </summary>
    Private Function MeHandleListParse(ByVal HandleList As String) As Short()
        Dim Items As New List(Of Short)
        ' Slot 0 is a placeholder, so the handles start at index 1, as in the engine arrays, which
        ' ProofOneItem reads from index 1.
        Items.Add(0)
        For Each S As String In If(HandleList, "").Split(","c)
            ' Blank pieces are skipped, so "12,,7" gives {0, 12, 7}. Val reads a leading number,
            ' so " 40" gives 40 and "x" gives 0. A value outside the Short range makes CShort
            ' throw.
            If S.Trim.Length > 0 Then Items.Add(CShort(Val(S)))
        Next S
        Return Items.ToArray
    End Function

    Private Sub MeFindById()
        ' The box starts at the focused ID, or 0 when nothing has focus. It accepts 1 up to
        ' Integer.MaxValue.
        Dim Id As Integer = Math.Max(MeFocusedId(), 0)
        Dim OkayFlag As Boolean
        AskInt32("Find by ID", "Web Choreo ID", Id, OkayFlag, 1, Integer.MaxValue, 0)
        If Not OkayFlag Then Exit Sub
        ' Only rows now in the grid are searched.
        If XtraGridRout1X.XtraGridContainsUniqueId(GridControl1, Id) Then
            XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, Id, 0)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("Web Choreo ID " & Id & " was not found.")
        End If
    End Sub

    Private Sub MeViewOnWeb()
        Dim Id As Integer = MeFocusedId()
        If Id > 0 Then CsdsMisc2X.ViewWebChoreoId(Id)
    End Sub

    Private Sub MeEditWeb()
        Dim Id As Integer = MeFocusedId()
        ' The ID is appended to the edit address, and the result goes through WebUrlMap before it
        ' is opened.
        If Id > 0 Then ShellOpenUrl(WebMiscRout.WebUrlMap(URL_EDIT_ITEM & Id))
    End Sub

    ''' <summary>
    ''' Deletes the focused record from WebChoreo.mdb after asking (administrator only).
    ''' </summary>
    Private Sub MeItemDelete()
        ' Menu items call this as well as the toolbar, so the administrator check is repeated
        ' here.
        If Not PrivateMenusVisible Then Exit Sub
        Dim Id As Integer = MeFocusedId()
        If Id <= 0 Then Exit Sub
        If MyMsgBox2Owner(Me, "Delete Web Choreo ID " & Id & "?", MsgBoxStyle.YesNo, "Delete Item", MMB2.NONE) <> MsgBoxResult.Yes Then Exit Sub
        ' The record is removed from the local database, then from the grid. AfterNavigate then
        ' refreshes the label and preview for whichever row takes focus.
        WebChoreoDatabase.DeleteByChoreoId(Id)
        XtraGridRout1X.XtraGridDeleteRowByUniqueId(GridControl1, Id)
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' Fetches the focused record from the web and stores it, as the auto update does for each
    ''' newer record.
    ''' </summary>
    Private Sub MeUpdateItemFromWeb()
        Dim Id As Integer = MeFocusedId()
        Dim ErrorFlag As Boolean
        If Id <= 0 Then Exit Sub
        If Not GotInternetConnection("WebChoreoDb.UpdateItemFromWeb", True) Then Exit Sub
        Dim Data As String = GetUrlContentsText(URL_GET_RECORD & Id, ErrorFlag, 0, 100, "", "")
        If ErrorFlag Then Exit Sub
        ' All real line breaks are removed first, so only the literal <crlf> markers split lines.
        ' "===a<crlf>b" becomes "===a", CRLF, "b".
        Data = Data.Replace(vbCr, "").Replace(vbLf, "").Replace("<crlf>", vbCrLf)
        ' A valid answer starts with "===". Any other answer is shown to the user as received.
        If Mid(Data, 1, 3) <> "===" Then
            MyMsgBox2X.MyMsgBoxExclamation("Web Choreo ID " & Id & " not found on the web." & vbCrLf & vbCrLf & Data)
            Exit Sub
        End If
        ' The text after the "===" marker is fed in one line at a time, with trailing blanks
        ' trimmed.
        For Each CurLine As String In Split(Mid(Data, 4), vbCrLf)
            WebChoreoDatabase.UpdateOneLine(CurLine.TrimEnd, Id, Data, True)
        Next CurLine
        Dim Rec As DatabaseCsdsX.ChoreoRecord = WebChoreoDatabase.GetRecByChoreoId(Id)
        ' The grid row and preview are refreshed from the record just stored.
        GridRowUpdate(Rec)
        RefreshPreview()
    End Sub

#End Region

#Region "Passes over all records"

    ''' <summary>
    ''' Runs the record's lines through the engine from the start of its type. SuccessFlag is True
    ''' when every line executes; HandleList gets the handles of all lines ("12,40,7"), and each
    ''' failure is written to PaOutStr.
    ''' </summary>
    Private Sub ProofOneItem(ByRef Rec As DatabaseCsdsX.ChoreoRecord, ByRef SuccessFlag As Boolean, ByRef HandleList As String)
        Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
        Dim NHandl, FailLine As Integer
        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
        Dim ErrorStr As String = ""
        ' The failure result is set before the Try, so an early exit or exception reports failure
        ' with an empty list.
        SuccessFlag = False
        HandleList = String.Empty
        Try
            If Rec.RecordId <= 0 Then Exit Sub
            Dim Lines() As String = ExtractTextLines(CTagsReplaceWithAlt(Rec.Text), 1 Or 4)
            ' The start state goes into the shared field PaCurStateData, which is then handed to
            ' the engine.
            PaCurStateData = MeStartState(Rec)
            PINDSEQX.SeqTextExecute(PaCurStateData, Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, ErrorStr, False)
            Dim Items As New List(Of String)
            ' Handles 1 through NHandl are joined. Handl(1..3) = 12, 40, 7 gives "12,40,7".
            For I As Integer = 1 To NHandl
                Items.Add(Handl(I).ToString)
            Next I
            HandleList = String.Join(",", Items)
            ' A FailLine of 0 or less means every line executed.
            SuccessFlag = (FailLine <= 0)
            If Not SuccessFlag AndAlso PaOutStr IsNot Nothing Then
                ' A failure is logged only while a pass has PaOutStr set up, with the failing
                ' line's text taken from Lines(FailLine).
                PaOutStr.AppendLine("Record ID " & Rec.RecordId & ", line " & FailLine & ": " & Lines(FailLine))
                PaOutStr.AppendLine("   " & ErrorStr)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sends changed fields of one record to the web database (web execute SQL; all values are
    ''' integers or an integer list) and stores them locally. Counts the record in PaCount.
    ''' </summary>
    Private Sub MeUpdateWeb(ByRef Rec As DatabaseCsdsX.ChoreoRecord, ByVal SetSql As String)
        Dim ErrorFlag As Boolean
        Dim ResultStr As String = String.Empty
        ' CleanUpGotConnectionFlag stops the whole pass. Once a password prompt is cancelled or a
        ' statement fails, it turns False, every later call returns here, and MePassOverAll's loop
        ' ends.
        If Not CleanUpGotConnectionFlag Then Exit Sub
        ' The password is asked for only when none is set yet, so a pass prompts at most once.
        If Not WebExecSql.WebExecSql.PasswordIsSet() Then
            If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then
                CleanUpGotConnectionFlag = False
                Exit Sub
            End If
        End If
        ' Only SetSql and the record ID are put into the statement, with the record chosen by
        ' ChoreoId.
        WebExecSql.WebExecSql.ExecuteSqlStr(Me, Text, "UPDATE ChoreoDb SET " & SetSql & " WHERE ChoreoId = " & Rec.RecordId, ErrorFlag, ResultStr, 0)
        If ErrorFlag Then
            CleanUpGotConnectionFlag = False
            Exit Sub
        End If
        ' The local copy is stored only after the web update succeeds. PaCount counts those
        ' successes.
        WebChoreoDatabase.PutRec(Rec)
        PaCount += 1
        If PaOutStr IsNot Nothing Then PaOutStr.AppendLine("Record ID " & Rec.RecordId & " updated: " & SetSql)
    End Sub

    ''' <summary>
    ''' The loop shared by the three passes: each record of GetAllRecords(OptionMask) goes to
    ''' DoOne, under a progress window; the results are listed unless All Three runs.
    ''' </summary>
    Private Sub MePassOverAll(ByVal Caption As String, ByVal OptionMask As Integer, ByVal DoOne As Action(Of DatabaseCsdsX.ChoreoRecord))
        Try
            ' The shared pass state is reset so that counts and output never carry over from an
            ' earlier pass.
            PaCount = 0
            PaIRec = 0
            PaOutStr = New StringBuilder
            ' Without a connection, the pass ends before any record is read or any window shown.
            CleanUpGotConnectionFlag = GotInternetConnection("WebChoreoDb." & Caption, True)
            If Not CleanUpGotConnectionFlag Then Exit Sub
            PaRecordset = WebChoreoDatabase.GetAllRecords(OptionMask)
            ThreeInProgress = New clsInProgress
            With ThreeInProgress
                .SetCallingForm(Me)
                .FormCaption = "Web Choreo Database"
                .IpMessage = Caption & "..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                ' The gauge maximum is at least 1, so an empty recordset still gets a valid range.
                .GaugeMaxValue = Math.Max(PaRecordset.RecordCount, 1)
                .MakeModal = True
                .BeginForm()
            End With
            ' The loop ends at the last record, on Cancel, or once MeUpdateWeb has cleared the
            ' connection flag.
            Do While Not PaRecordset.EOF AndAlso Not ThreeInProgress.IsCancelled AndAlso CleanUpGotConnectionFlag
                ThreeInProgress.TryDoEvents()
                PaIRec += 1
                ' Each record is read from the recordset and handed to the pass's own check.
                DoOne(WebChoreoDatabase.ChoreoRecFromRecordset(PaRecordset))
                ThreeInProgress.GaugeValue = PaIRec
                ThreeInProgress.CounterValue = PaCount
                PaRecordset.MoveNext()
            Loop
            RecordsetClose(PaRecordset)
            ThreeInProgress.EndForm()
            ThreeInProgress = Nothing
            ' The summary line shows the records processed and the count updated.
            PaOutStr.AppendLine(PluralX.Plural(PaIRec, "record", 512) & "processed, " & PaCount & " updated.")
            ' When AllThreeFlag is set, the result viewer and the reload are skipped. Otherwise
            ' the grid reloads only if some record changed.
            If Not AllThreeFlag Then MyTextViewer(-1, -1, MMB2.NONE, Caption, "", PaOutStr.ToString, "", 0, 0, 0)
            If PaCount > 0 AndAlso Not AllThreeFlag Then LoadDataBegin()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clean up: the stored line count must match the text's lines.
    ''' </summary>
    Private Sub CleanUpAllBegin()
        MePassOverAll("Clean up records", 0, _
            Sub(Rec As DatabaseCsdsX.ChoreoRecord)
                ' The count leaves out element 0. Nine extracted elements give N = 8, and a stored
                ' 7 sends "NTextLine = 8".
                Dim N As Integer = ExtractTextLines(CTagsReplaceWithAlt(Rec.Text), 1 Or 4).Length - 1
                If N <> Rec.NTextLine Then
                    Rec.NTextLine = N
                    MeUpdateWeb(Rec, "NTextLine = " & N)
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Parse: the stored handle list must be the one the engine finds.
    ''' </summary>
    Private Sub ParseAllBegin()
        MePassOverAll("Parse records", 0, _
            Sub(Rec As DatabaseCsdsX.ChoreoRecord)
                Dim SuccessFlag As Boolean
                Dim HandleList As String = ""
                ProofOneItem(Rec, SuccessFlag, HandleList)
                ' An empty list never replaces the stored one, and an unchanged list makes no web
                ' call. A partly failed run can still store the handles found before the failure.
                If HandleList.Length > 0 AndAlso HandleList <> Rec.HandleList Then
                    Rec.HandleList = HandleList
                    MeUpdateWeb(Rec, "HandleList = '" & HandleList & "'")
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Proofread: records not yet proofread that now run through are marked proofread.
    ''' </summary>
    Private Sub ProofAllBegin()
        ' This pass passes option 1 to GetAllRecords.
        MePassOverAll("Proofread records", 1, _
            Sub(Rec As DatabaseCsdsX.ChoreoRecord)
                Dim SuccessFlag As Boolean
                Dim HandleList As String = ""
                ProofOneItem(Rec, SuccessFlag, HandleList)
                ' Only a record whose every line executed is marked proofread, and its handle list
                ' is stored in the same statement.
                If SuccessFlag Then
                    Rec.CheckedByNorlenia = 1
                    Rec.HandleList = HandleList
                    MeUpdateWeb(Rec, "CheckedByNorlenia = 1, HandleList = '" & HandleList & "'")
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Lists records whose handle list holds calls above their level.
    ''' </summary>
    Private Sub MeValidateHandleListVsLevel()
        Dim Sb As New StringBuilder
        Dim Rst As dao.Recordset = WebChoreoDatabase.GetAllRecords(0)
        Do While Not Rst.EOF
            Dim Rec As DatabaseCsdsX.ChoreoRecord = WebChoreoDatabase.ChoreoRecFromRecordset(Rst)
            Dim Handl() As Short = MeHandleListParse(Rec.HandleList)
            ' Records with no stored handles yield only the slot-0 placeholder and are skipped.
            If Handl.Length > 1 Then
                Dim Lev As Integer = WebLevelRout.WebLevelIndFromHandleList(Handl, Handl.Length - 1)
                ' A record is listed when the level index found from its handles is greater than
                ' its stored level index.
                If Lev > Rec.WebLevelInd Then Sb.AppendLine("Record ID " & Rec.RecordId & ": " & WebLevelRout.WebLevelStrFromWebLevelInd(Rec.WebLevelInd) & _
                                                              ", calls at " & WebLevelRout.WebLevelStrFromWebLevelInd(Lev))
            End If
            Rst.MoveNext()
        Loop
        RecordsetClose(Rst)
        MyTextViewer(-1, -1, MMB2.NONE, "Validate Handle List vs Level", "", If(Sb.Length > 0, Sb.ToString, "No record is above its level."), "", 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Lists the squared-set records whose first line starts with the sides.
    ''' </summary>
    Private Sub MeFindSequencesStartingWithSides()
        Dim Sb As New StringBuilder
        Dim Rst As dao.Recordset = WebChoreoDatabase.GetAllRecords(0)
        Do While Not Rst.EOF
            Dim Rec As DatabaseCsdsX.ChoreoRecord = WebChoreoDatabase.ChoreoRecFromRecordset(Rst)
            Dim Lines() As String = ExtractTextLines(CTagsReplaceWithAlt(Rec.Text), 1 Or 4)
            ' The test checks every record's first line (element 1) for the prefix "side",
            ' ignoring case, so "Sides" and "SIDE" both match.
            If Lines.Length > 1 AndAlso Lines(1).StartsWith("side", StringComparison.OrdinalIgnoreCase) Then Sb.AppendLine("Record ID " & Rec.RecordId & ": " & Lines(1))
            Rst.MoveNext()
        Loop
        RecordsetClose(Rst)
        MyTextViewer(-1, -1, MMB2.NONE, "Sequences starting with Sides", "", If(Sb.Length > 0, Sb.ToString, "None found."), "", 0, 0, 0)
    End Sub

#End Region

#Region "Menus and buttons"

    ''' <summary>
    ''' Pairs of menu items share one handler, so both entries run the same command method.
    ''' </summary>
    Private Sub mnuCopyTextToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyTextToClipboard.Click, mnuCopyTextToClipboard2.Click
        MeCopyText()
    End Sub
    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click, mnuExport2.Click
        MeExport()
    End Sub
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, mnuPrint2.Click
        MePrint()
    End Sub
    ''' <summary>
    ''' The preview pane's progression button leads here too.
    ''' </summary>
    Private Sub mnuShowProgression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click, mnuShowProgression2.Click, cmdShowProgression.Click
        MeShowProgression()
    End Sub
    Private Sub mnuNewSequenceGraphics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewSequenceGraphics.Click
        MeNewSequenceGraphics()
    End Sub
    Private Sub mnuProofreadGraphics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProofreadGraphics.Click, mnuProofreadGraphics2.Click
        MeProofreadGraphics()
    End Sub
    Private Sub mnuParseItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParseItem.Click, mnuParseItem2.Click
        MeParseItem()
    End Sub
    Private Sub mnuHandleList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHandleList.Click, mnuHandleList2.Click
        MeHandleList()
    End Sub
    Private Sub mnuFindByID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindByID.Click
        MeFindById()
    End Sub
    Private Sub mnuViewOnWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewOnWeb.Click, mnuViewOnWeb2.Click
        MeViewOnWeb()
    End Sub
    Private Sub mnuEditOnWeb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditOnWeb2.Click
        MeEditWeb()
    End Sub
    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click, mnuDeleteItem2.Click
        MeItemDelete()
    End Sub
    Private Sub mnuUpdateItemFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateItemFromWeb.Click, mnuUpdateItemFromWeb2.Click
        MeUpdateItemFromWeb()
    End Sub
    Private Sub mnuUpdateAuthorTableFromWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateAuthorTableFromWeb.Click
        Dim ModifiedFlag As Boolean
        WebChoreoDatabase.PopulateAuthorTable(Me, ModifiedFlag)
        ' The grid shows author names looked up at load, so it reloads only when the author table
        ' changed.
        If ModifiedFlag Then LoadDataBegin()
    End Sub
    Private Sub mnuDatabaseProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click
        WebChoreoDatabase.ShowFileProperties()
    End Sub
    Private Sub mnuCleanUpAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCleanUpAll.Click
        CleanUpAllBegin()
    End Sub
    Private Sub mnuParseRecordsAndUpdateWebIfNecessary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParseRecordsAndUpdateWebIfNecessary.Click
        ParseAllBegin()
    End Sub
    Private Sub mnuProofreadAllNonproofread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProofreadAllNonproofread.Click
        ProofAllBegin()
    End Sub
    Private Sub mnuValidateHandleListVsLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuValidateHandleListVsLevel.Click
        MeValidateHandleListVsLevel()
    End Sub
    Private Sub mnuFindSequencesStartingWithSides_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindSequencesStartingWithSides.Click
        MeFindSequencesStartingWithSides()
    End Sub
    Private Sub mnuEditParseDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditParseDatabase.Click
        Dim ModifiedFlag As Boolean
        ParseDatabaseEdit(ModifiedFlag)
    End Sub
    Private Sub mnuEditListDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditListDatabase.Click
        Using Frm As New frmListDatabaseEdit
            Frm.ShowDialog(Me)
        End Using
    End Sub
    Private Sub mnuParseTextString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParseTextString.Click
        ' A new form is made when none was loaded or the old one is gone or disposed. Otherwise
        ' the open one is brought forward.
        If Not ParseStrLoadedFlag OrElse FormParseStr Is Nothing OrElse FormParseStr.IsDisposed Then FormParseStr = New frmParseStr
        FormEnsureVisible(ParseStrLoadedFlag, FormParseStr)
    End Sub
    Private Sub mnuToolsUpdateWebSeqDatabases_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsUpdateWebSeqDatabases.Click
        UpdateWebSeqDatabases()
    End Sub

    ''' <summary>
    ''' Asks the web site to rebuild its administrator files and shows its answer.
    ''' </summary>
    Private Sub mnuToolsUpdateAdminWebFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsUpdateAdminWebFiles.Click
        Dim ErrorFlag As Boolean
        If Not GotInternetConnection("WebChoreoDb.UpdateAdminWebFiles", True) Then Exit Sub
        Dim Result As String = GetUrlContentsText(URL_ADMIN_UPDATE_FILES, ErrorFlag, 0, 100, "", "")
        ' The site's answer is shown only when the fetch succeeded.
        If Not ErrorFlag Then MyTextViewer(-1, -1, MMB2.NONE, "Update Admin Web Files", "", Result, "", 0, 0, 0)
    End Sub

    Private Sub cmdAdminPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdminPage.Click
        ShellOpenUrl(WebMiscRout.WebUrlMap(URL_ADMIN_PAGE))
    End Sub

#End Region

End Class
