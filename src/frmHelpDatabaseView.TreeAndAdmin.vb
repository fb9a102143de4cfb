Imports System.Text

''' <summary>
''' The rest of the help database view: start and close, the tree of pages and images, the history,
''' links inside the pages, the toolbar and the menus.
''' </summary>
Partial Friend Class frmHelpDatabaseView

    Private Enum IM
        BACK
        FORWARD
        FIND_ON_PAGE
        FIND_ALL
        PRINT
        ZOOM_IN
        ZOOM_OUT
        ZOOM_100
        REFRESH
        COPY
        HELP
        CLOSE
    End Enum

    ''' <summary>Indexes into LocalImageList.</summary>
    Private Enum LIL
        HELP = 0
        BACK = 1
        FORWARD = 2
        PRINT = 3
        FIND_ON_PAGE = 6
        FIND_ALL = 7
        REFRESH = 8
        ZOOM_OUT = 12
        ZOOM_IN = 13
        CLOSE = 14
        COPY = 17
        ZOOM_100 = 33
    End Enum

    ''' <summary>
    ''' Capacity of the history. HistoryList is sized 0 to 50 and used from index 1, and the Go menu
    ''' is trimmed to the same count.
    ''' </summary>
    Private Const DEFAULT_MAX_N_HISTORY As Integer = 50

#Region "Start and close"

    ''' <summary>
    ''' Load wires the handlers and restores saved settings from the registry. It builds the
    ''' toolbar, then fills the id list before the tree, so the first show in Me_Activated finds
    ''' both ready.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ' The form icon comes from the LIL.HELP slot of LocalImageList, the same image as the
            ' About button.
            SetPictureRout.FormSetIconFromImageList(Me, LocalImageList, LIL.HELP, 0)
            Text = HelpDatabase.FormCaption
            ' An empty caption from HelpDatabase falls back to a fixed title.
            If Text.Length = 0 Then Text = "Help Database"
            TreeView1.ImageList = TreeViewImageList
            TreeView1.DrawMode = TreeViewDrawMode.Normal
            TreeView1.LabelEdit = False
            ' With the browser's own menu turned off below, a right click on a page opens
            ' ContextMenuStrip1 and its admin and image items.
            WebBrowser1.ContextMenuStrip = ContextMenuStrip1
            ' A failure setting these two properties is swallowed so that the rest of the load
            ' still runs.
            Try
                WebBrowser1.IsWebBrowserContextMenuEnabled = False
                WebBrowser1.AllowWebBrowserDrop = False
            Catch ex1 As Exception ' a browser without an engine may not have these
            End Try

            ' The menu items whose handlers carry no Handles clause.
            AddHandler mnuZoom100.Click, AddressOf mnuZoom100_Click
            AddHandler mnuPopupImageView.Click, AddressOf mnuPopupImageView_Click
            AddHandler mnuImageView.Click, AddressOf mnuImageView_Click
            AddHandler mnuTurnOffAdministratorMode.Click, AddressOf mnuTurnOffAdministratorMode_Click
            AddHandler mnuPopupImageSaveAs.Click, AddressOf mnuPopupImageSaveAs_Click
            AddHandler mnuPopupUpdateItemFromWeb.Click, AddressOf mnuPopupUpdateItemFromWeb_Click
            AddHandler mnuUpdateItemFromWeb.Click, AddressOf mnuUpdateItemFromWeb_Click
            AddHandler TimerEnable.Tick, AddressOf TimerEnable_Tick
            AddHandler mnuAdminNewHtmlPage.Click, AddressOf mnuAdminNewHtmlPage_Click
            AddHandler cmdAdminCopyLink.Click, AddressOf cmdAdminCopyLink_Click
            AddHandler mnuFindInAllPages.Click, AddressOf mnuFindInAllPages_Click

            ' The history starts empty. HistoryPtr 0 means no current entry, and entries live in
            ' slots 1 to MaxNHistory.
            MaxNHistory = DEFAULT_MAX_N_HISTORY
            ReDim HistoryList(MaxNHistory)
            NHistory = 0
            HistoryPtr = 0

            ' The tree font is stored as an invariant string, the same form FontConverter writes
            ' on close. An empty or unreadable value keeps the designer font.
            Dim FontStr As String = RegistryReadString(REG_TREEVIEW_FONT, "")
            If FontStr.Length > 0 Then
                Try
                    TreeView1.Font = CType(New FontConverter().ConvertFromInvariantString(FontStr), Font)
                Catch ex1 As Exception
                End Try
            End If
            ' Zoom is read in the range 25 to 400 percent, default 100. The sort is read in the
            ' range 0 to 2, default 0.
            ZoomPercent = RegistryReadInt32WithRange(REG_BROWSER_ZOOM_PERCENT, 25, 400, 100)
            AdminTreeviewSort = CType(RegistryReadInt32WithRange(REG_ADMIN_SORT, 0, 2, 0), EnumAdminSort)
            ' Without edit rights the tree is always sorted by title, whatever the registry holds.
            If Not AllowEditFlag Then AdminTreeviewSort = EnumAdminSort.Title
            AfterSortByChange()

            ' A blank HTML file in the temp folder is the page shown when no item is shown.
            ' MeNavigateToBlank creates it again if it has gone.
            BlankPathname = FolderAndFilename(CSDS1.HtmlTempFolder, BLANK_FILENAME)
            HtmlCreateBlankFile(BlankPathname, "")

            ' The toolbar is built before anything that enables its buttons by TB values, such as
            ' UpdateNavButtons.
            ToolbarInitialize()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Name, 0)
            ' The splitter position is read in the range 56 to 2000, default 300. Resize1 then
            ' pulls it back inside the window if needed.
            panelResizeRL.Left = RegistryReadInt32WithRange(REG_RESIZE_PANEL_LEFT, 56, 2000, 300)
            UpdateAdminFunctions()

            ' MeRefresh runs before TreeViewPopulate. With no node selected yet it only fills
            ' HelpList, MinId and MaxId; the tree is then built from the database.
            MeRefresh()
            TreeViewPopulate()
            Resize1()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' On first activation (or first showing, where no window manager activates the form): the
    ''' update from the web when the caller asked for it, then the item the caller named, or else the
    ''' last one seen.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        ' ThisFormFtt lets only the first Activated or Shown event do the work. It is cleared at
        ' once, so whichever event comes second returns here.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        Try
            ' The flag is cleared before the update so that it cannot run twice. After it, the id
            ' list and tree are rebuilt from the updated database.
            If DoAutoUpdateFlag Then
                DoAutoUpdateFlag = False
                HelpDatabase.AutoUpdateFromWeb(Me)
                MeRefresh()
                TreeViewPopulate()
            End If
            ' An InitialUniqueId above zero is the item the caller asked for. Otherwise the id
            ' saved on close is used, but only if the rebuilt tree still has a node with that key.
            ' For example, if saved id 42 has since been removed, Find returns nothing, Id becomes
            ' -1 and the blank page is shown.
            Dim Id As Integer = InitialUniqueId
            If Id <= 0 Then
                Id = RegistryReadInt32(REG_LAST_UNIQUE_ID, -1)
                If TreeView1.Nodes.Find(KEY_CHILD & Id, True).Length = 0 Then Id = -1
            End If
            If Id > 0 Then
                ShowUniqueId(Id)
            Else
                MeNavigateToBlank()
                UpdateNavButtons()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Settings are written back in the same forms load reads them. The font goes through the same
    ''' converter, so it round-trips.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            RegistryWriteString(REG_TREEVIEW_FONT, New FontConverter().ConvertToInvariantString(TreeView1.Font))
            RegistryWriteInt32(REG_RESIZE_PANEL_LEFT, panelResizeRL.Left)
            RegistryWriteInt32(REG_BROWSER_ZOOM_PERCENT, ZoomPercent)
            ' An external page leaves NavUniqueId at -1 and is not saved, so the last help item
            ' shown is still the one reopened next time.
            If NavUniqueId > 0 Then RegistryWriteInt32(REG_LAST_UNIQUE_ID, NavUniqueId)
            ' The sort is saved only in administrator mode, matching load, where other users
            ' always get the title sort.
            If AllowEditFlag Then RegistryWriteInt32(REG_ADMIN_SORT, AdminTreeviewSort)
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' e.Handled is set only when MeHotKey recognized the keys.
        If MeHotKey(e.KeyData) Then e.Handled = True
    End Sub

    Private Sub WebBrowser1_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles WebBrowser1.PreviewKeyDown
        ' The browser gets keys before the form, so the same shortcuts are checked here.
        ' PreviewKeyDownEventArgs has no Handled property, so the result is dropped.
        MeHotKey(e.KeyData)
    End Sub

    ''' <summary>Alt+Left back, Alt+Right forward, F5 refresh, Ctrl+F find, Ctrl+P print.</summary>
    Private Function MeHotKey(ByVal KeyData As Keys) As Boolean
        ' KeyData includes the modifiers, so each case matches that exact combination. Ctrl+F
        ' starts a find, but Ctrl+Shift+F falls to Case Else and returns False.
        Select Case KeyData
            Case Keys.Alt Or Keys.Left : HistoryBack()
            Case Keys.Alt Or Keys.Right : HistoryForward()
            Case Keys.F5 : MeRefresh()
            Case Keys.Control Or Keys.F : MeFindOnPage()
            Case Keys.Control Or Keys.P : MePrint()
            Case Else : Return False
        End Select
        Return True
    End Function

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' When minimized, the client area is empty, so layout waits until the window is restored.
        If WindowState = FormWindowState.Minimized Then Exit Sub
        Resize1()
    End Sub

    ''' <summary>
    ''' Toolbar under the menu, the admin panel beside it, then the tree, splitter and browser (by
    ''' Resize2).
    ''' </summary>
    Private Sub Resize1()
        Try
            ' ScaleWidth and LocalScaleWidth both take the client width here, before Resize2 lays
            ' out the rest.
            ScaleWidth = ClientRectangle.Width
            ScaleHeight = ClientRectangle.Height
            LocalScaleWidth = ScaleWidth
            Toolbar1.Location = New Point(0, MainMenu1.Bottom)
            ToolbarWidth = Toolbar1.Width
            ' panelAdmin sits 8 pixels right of the toolbar, on the same top line, just under the
            ' menu.
            panelAdmin.Location = New Point(ToolbarWidth + 8, Toolbar1.Top)
            ' Keeps at least 56 pixels right of the splitter. At a client width of 400, a Left of
            ' 500 becomes 344. At a width of 100 the limit of 44 is raised to the 56 floor.
            If panelResizeRL.Left > LocalScaleWidth - 56 Then panelResizeRL.Left = Math.Max(56, LocalScaleWidth - 56)
            Resize2()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Buttons appear in the order they are added, each tied to the menu item that does the same
    ''' thing. The TB(IM...) value given here is what Toolbar1_ItemClicked matches.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, LocalImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.BACK), LIL.BACK, "Back  (Alt+Left Arrow)", mnuBack)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FORWARD), LIL.FORWARD, "Forward  (Alt+Right Arrow)", mnuForward)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FIND_ON_PAGE), LIL.FIND_ON_PAGE, "Find on this page  (Ctrl+F)", mnuFindOnThisPage)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FIND_ALL), LIL.FIND_ALL, "Find in all pages", mnuFindInAllPages)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PRINT), LIL.PRINT, "Print  (Ctrl+P)", mnuPrint)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.ZOOM_IN), LIL.ZOOM_IN, "Zoom in", mnuZoomIn)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.ZOOM_OUT), LIL.ZOOM_OUT, "Zoom out", mnuZoomOut)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.ZOOM_100), LIL.ZOOM_100, "Zoom 100%", mnuZoom100)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.REFRESH), LIL.REFRESH, "Refresh  (F5)", mnuRefresh)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.COPY), LIL.COPY, "Copy", mnuEditCopy)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.HELP), LIL.HELP, "About the help database", mnuAbout)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CLOSE), LIL.CLOSE, "Close", mnuClose)
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Items with no Tag are ignored. For the rest, Val turns the Tag into the number compared
        ' with the TB entries below.
        If e.ClickedItem.Tag Is Nothing Then Exit Sub
        Select Case Val(e.ClickedItem.Tag)
            Case TB(IM.BACK) : HistoryBack()
            Case TB(IM.FORWARD) : HistoryForward()
            Case TB(IM.FIND_ON_PAGE) : MeFindOnPage()
            Case TB(IM.FIND_ALL) : MeFindGlobal()
            Case TB(IM.PRINT) : MePrint()
            ' Zoom in and out pass a direction of +1 or -1 to MeZoom.
            Case TB(IM.ZOOM_IN) : MeZoom(1)
            Case TB(IM.ZOOM_OUT) : MeZoom(-1)
            Case TB(IM.ZOOM_100) : MeZoom100()
            Case TB(IM.REFRESH) : MeRefresh()
            Case TB(IM.COPY) : WebBrowserCopyToClipboard(WebBrowser1)
            Case TB(IM.HELP) : MeHelp()
            Case TB(IM.CLOSE) : Close()
        End Select
    End Sub

#End Region

#Region "Records and tree"

    ''' <summary>A title as shown: the quote escapes undone, trailing dash and blanks removed.</summary>
    Private Function CleanHelpTitle(ByVal Title As String) As String
        ' A Nothing title becomes an empty string, so callers can test Length directly.
        If Title Is Nothing Then Return ""
        ' The stored quote replacements are turned back into ' and " before RemoveTrailingDash
        ' runs. Trim then removes blanks at either end.
        Title = Title.Replace(clsHelpDatabase.SINGLE_QUOTE_REPLACEMENT, "'").Replace(clsHelpDatabase.DOUBLE_QUOTE_REPLACEMENT, Chr(34))
        Return RemoveTrailingDash(Title).Trim
    End Function

    ''' <summary>
    ''' The HTML link to a page: &lt;A HREF="UNIQUEID_LINK42"&gt;Title&lt;/A&gt;. WebBrowser1_Navigating shows the
    ''' page instead of going to the web.
    ''' </summary>
    Private Function UniqueIdLink(ByVal UniqueId As Integer, ByVal Title As String) As String
        ' Example: id 42 and title Intro give <A HREF="UNIQUEID_LINK42">Intro</A>, with the value
        ' of UNIQUEID_LINK in place of its name. The title goes in unchanged.
        Return "<A HREF=" & Chr(34) & UNIQUEID_LINK & UniqueId & Chr(34) & ">" & Title & "</A>"
    End Function

    ''' <summary>
    ''' The fields of the current row. The HTML text is decoded; an image keeps its bytes (decoded)
    ''' in ByteArray and, in Base64, in DataBlob, the form the web copy uses.
    ''' </summary>
    Private Function MeGetFieldsFromRecordSet(ByVal Rs As dao.Recordset) As FullRecord
        ' The reader helpers supply defaults for empty fields: -1 for the id, zero for numbers,
        ' empty text and False.
        Dim R As New FullRecord
        With R
            .UniqueId = RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID)
            .ProgramId = RsGet_Int32OrZero(Rs, HELP_DATABASE_PROGRAM_ID)
            .DataType = RsGet_Int32OrZero(Rs, HELP_DATABASE_DATATYPE)
            .HelpTitle = RsGet_TextOrEmpty(Rs, HELP_DATABASE_TITLE)
            .ImageWidth = RsGet_Int32OrZero(Rs, HELP_DATABASE_IMAGE_WIDTH)
            .ImageHeight = RsGet_Int32OrZero(Rs, HELP_DATABASE_IMAGE_HEIGHT)
            .ModDateTime = RsGet_Date(Rs, HELP_DATABASE_MOD_DATE_TIME)
            .DirtyFlag = RsGet_BooleanOrFalse(Rs, HELP_DATABASE_PC_DIRTY_FLAG)
            .DoneFlag = RsGet_BooleanOrFalse(Rs, HELP_DATABASE_DONE_FLAG)
            ' Data types from HELP_DATATYPE_JPG to HELP_DATATYPE_ICO are treated as images. Any
            ' other value, HTML included, is read as encoded text.
            Select Case .DataType
                Case HELP_DATATYPE_JPG To HELP_DATATYPE_ICO
                    .ByteArray = RsGet_ByteArrayMemo(Rs, HELP_DATABASE_DATABLOB)
                    ' A missing blob becomes an empty array, so decoding and Base64 still run and
                    ' DataBlob ends up an empty string.
                    If .ByteArray Is Nothing Then .ByteArray = New Byte() {}
                    ' The bytes are decoded in place with HelpDbPassword, the reverse of the
                    ' EncodeByteArray step in MeImageFileToRecord.
                    DecodeByteArray(.ByteArray, HelpDbPassword)
                    .DataBlob = Convert.ToBase64String(.ByteArray)
                Case Else
                    ' Non-image records get an empty ByteArray, which MeImageSaveAs and MeRunPaint
                    ' treat as nothing to write.
                    .ByteArray = New Byte() {}
                    .DataBlob = DecodeString(RsGet_TextOrEmpty(Rs, HELP_DATABASE_DATABLOB), HelpDbPassword, "")
            End Select
            ' IsValidFlag marks that the fields were read. The upload and image methods check it
            ' before using the record.
            .IsValidFlag = True
        End With
        Return R
    End Function

    ''' <summary>The HelpDb row of one id, opened for reading or editing.</summary>
    Private Function MeOpenById(ByVal UniqueId As Integer) As dao.Recordset
        ' A temporary parameterized query selects the row, so the id is bound as a parameter
        ' rather than pasted into the SQL. The caller closes the recordset, and EOF means the id
        ' has no row.
        Dim Qd As dao.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_HELP_DATA & " WHERE UniqueId = [pId]")
        Qd.Parameters("pId").Value = UniqueId
        Return Qd.OpenRecordset()
    End Function

    ''' <summary>
    ''' Reads the list of titles and ids again (MinId and MaxId bound Find by ID), then shows the
    ''' current item again.
    ''' </summary>
    Private Sub MeRefresh()
        Try
            Dim Flag As Boolean
            Dim Rs As dao.Recordset = RecordsetOpenSql(dbs, "SELECT UniqueId, Title FROM " & TABLE_HELP_DATA & " ORDER BY UniqueId", Flag, 0)
            ' Flag reports a failed open, in which case the list and the view stay as they were.
            If Flag Then Exit Sub
            NHelpList = 0
            ' HelpList is used from index 1. RecordCount may be below the real number of rows, so
            ' the array also grows as it fills. With RecordCount 2 it holds indexes 0 to 2, and
            ' the third row widens it to 0 to 13.
            ReDim HelpList(Math.Max(Rs.RecordCount, 1))
            MinId = 0
            MaxId = 0
            Do While Not Rs.EOF
                NHelpList += 1
                If NHelpList > HelpList.Length - 1 Then ReDim Preserve HelpList(NHelpList + 10)
                HelpList(NHelpList).Id = RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID)
                HelpList(NHelpList).Name = CleanHelpTitle(RsGet_TextOrEmpty(Rs, HELP_DATABASE_TITLE))
                ' Rows come in id order, so the first row sets MinId. MaxId starts at 0 and only
                ' grows, so with no positive id it stays 0.
                If NHelpList = 1 OrElse HelpList(NHelpList).Id < MinId Then MinId = HelpList(NHelpList).Id
                If HelpList(NHelpList).Id > MaxId Then MaxId = HelpList(NHelpList).Id
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)

            ' If an item is still selected, it is shown again from the fresh data.
            ' HistoryMoveIpFlag is raised meanwhile so that HistoryAdd adds no entry, and its old
            ' value is put back afterwards.
            If NavUniqueId > 0 AndAlso TreeView1.SelectedNode IsNot Nothing Then
                Dim SaveFlag As Boolean = HistoryMoveIpFlag
                ' TempCurNode is cleared before NodeClick, as in ShowUniqueId and the double
                ' click, whenever the same node is to be shown again.
                TempCurNode = Nothing
                HistoryMoveIpFlag = True
                NodeClick()
                HistoryMoveIpFlag = SaveFlag
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Two roots, the HTML pages and (for the administrator) the images, each item keyed
    ''' KEY_CHILD &amp; id. Changed items are red, done items get a check in administrator mode.
    ''' </summary>
    Private Sub TreeViewPopulate()
        ' SkipNodeClickFlag is raised for the rebuild. It is restored after the Try to the value
        ' saved here, so it comes back even when an error is caught, and a nested caller keeps its
        ' own setting.
        Dim SaveSkip As Boolean = SkipNodeClickFlag
        Try
            SkipNodeClickFlag = True
            Dim OrderBy As String
            ' Sort 0, or any value not listed, orders by title. Last modified puts the newest
            ' first.
            Select Case AdminTreeviewSort
                Case EnumAdminSort.UniqueId : OrderBy = "UniqueId"
                Case EnumAdminSort.LastModified : OrderBy = "ModDateTime DESC"
                Case Else : OrderBy = "Title"
            End Select
            Dim Flag As Boolean
            Dim Rs As dao.Recordset = RecordsetOpenSql(dbs, "SELECT UniqueId, Title, DataType, DirtyFlag, DoneFlag FROM " & TABLE_HELP_DATA & " ORDER BY " & OrderBy, Flag, 0)
            ' If the query fails, the tree is left as it was.
            If Flag Then Exit Try

            TreeView1.BeginUpdate()
            TreeView1.Nodes.Clear()
            ' Clearing the nodes drops any node held in TempCurNode, so it is reset along with
            ' them.
            TempCurNode = Nothing
            Dim RootHtml As TreeNode = TreeView1.Nodes.Add(KEY_ROOT_HTML, "Help", TVIL_BOOK_CLOSED, TVIL_BOOK_OPEN)
            Dim RootImage As TreeNode = Nothing
            ' The Images root exists only in administrator mode. Without it, image rows find no
            ' parent and are skipped below.
            If AllowEditFlag Then RootImage = TreeView1.Nodes.Add(KEY_ROOT_IMAGE, "Images", TVIL_BOOK_CLOSED, TVIL_BOOK_OPEN)

            Do While Not Rs.EOF
                Dim Id As Integer = RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID)
                Dim Title As String = CleanHelpTitle(RsGet_TextOrEmpty(Rs, HELP_DATABASE_TITLE))
                ' An empty title shows as <no name>, so no node is blank.
                If Title.Length = 0 Then Title = "<no name>"
                Dim Parent As TreeNode = RootHtml
                If RsGet_Int32OrZero(Rs, HELP_DATABASE_DATATYPE) <> HELP_DATATYPE_HTML Then Parent = RootImage
                If Parent IsNot Nothing Then
                    ' When sorting by id, an administrator sees the id first: id 42 titled Intro
                    ' shows as "42 - Intro".
                    If AllowEditFlag AndAlso AdminTreeviewSort = EnumAdminSort.UniqueId Then Title = Id & " - " & Title
                    Dim Ic As Integer = TVIL_DOCUMENT
                    Dim N As TreeNode
                    ' The changed mark wins over the done mark. A done check appears only in
                    ' administrator mode, and only changed nodes are drawn in COLOR_DIRTY.
                    If RsGet_BooleanOrFalse(Rs, HELP_DATABASE_PC_DIRTY_FLAG) Then
                        Ic = TVIL_DIRTY
                    ElseIf AllowEditFlag AndAlso RsGet_BooleanOrFalse(Rs, HELP_DATABASE_DONE_FLAG) Then
                        Ic = TVIL_GREEN_CHECK
                    End If
                    ' The key KEY_CHILD & id is what ShowUniqueId, Me_Activated and the double
                    ' click search for or test.
                    N = Parent.Nodes.Add(KEY_CHILD & Id, Title, Ic, Ic)
                    If Ic = TVIL_DIRTY Then N.ForeColor = COLOR_DIRTY
                End If
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            ' Only the Help root is opened; the Images root starts closed.
            RootHtml.Expand()
            TreeView1.EndUpdate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        SkipNodeClickFlag = SaveSkip
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        NodeClick()
    End Sub

    Private Sub TreeView1_AfterExpandCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterExpand, TreeView1.AfterCollapse
        ' Only nodes with children, the two roots, switch between the open and closed book images.
        If e.Node.Nodes.Count = 0 Then Exit Sub
        Dim Ic As Integer = If(e.Node.IsExpanded, TVIL_BOOK_OPEN, TVIL_BOOK_CLOSED)
        e.Node.ImageIndex = Ic
        e.Node.SelectedImageIndex = Ic
    End Sub

    ''' <summary>A double click shows the item again (and edits it in administrator mode).</summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TreeView1.DoubleClick
        ' Nothing happens when no node is selected or a root is selected; only nodes keyed with
        ' KEY_CHILD are items.
        If TreeView1.SelectedNode Is Nothing OrElse Not TreeView1.SelectedNode.Name.StartsWith(KEY_CHILD) Then Exit Sub
        ' An administrator double-clicking an HTML page opens it for editing. Otherwise, images
        ' included, the item is shown again.
        If AllowEditFlag AndAlso Not CurItemIsImageFlag Then
            MeEditHtml()
        Else
            TempCurNode = Nothing
            NodeClick()
        End If
    End Sub

    ''' <summary>Selects the item of an id in the tree and shows it.</summary>
    Private Sub ShowUniqueId(ByVal UniqueId As Integer)
        Try
            ' The search covers all levels, since items sit under the roots.
            Dim Nodes() As TreeNode = TreeView1.Nodes.Find(KEY_CHILD & UniqueId, True)
            ' An id with no node gives a message and leaves the view unchanged. This includes an
            ' image id when the Images root was not built.
            If Nodes.Length = 0 Then
                MyMsgBox2OwnerNoReturn(Me, "ID not found: " & UniqueId, MsgBoxStyle.OkOnly, "Help", MMB2.HELP, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            TempCurNode = Nothing
            ' Assigning the node that is already selected raises no AfterSelect, so NodeClick is
            ' called directly in that case. Otherwise AfterSelect calls it.
            If TreeView1.SelectedNode Is Nodes(0) Then
                NodeClick()
            Else
                TreeView1.SelectedNode = Nodes(0)
            End If
            ' EnsureVisible expands the parent and scrolls so the node can be seen.
            Nodes(0).EnsureVisible()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeNavigateToBlank()
        Dim ErrFlag As Boolean
        ' The blank page is not external, so the Navigated event that follows adds nothing to the
        ' history.
        IsExternalFlag = False
        If Not ExistFile(BlankPathname) Then HtmlCreateBlankFile(BlankPathname, "")
        WebBrowserNavigate(WebBrowser1, BlankPathname, ErrFlag, 0)
    End Sub

    ''' <summary>
    ''' A new id from the web copy of the database, which reserves an empty row for it; -1 when the
    ''' server gives none.
    ''' </summary>
    Private Function GetNewUniqueId() As Integer
        Try
            Dim FailFlag As Boolean
            ' The server is asked for an id for this program. Only the trimmed body of its reply
            ' is read as the number.
            Dim Html As String = GetUrlContentsText("https://www.helpserver.example/helpdb/new_unique_id.php?ProgramId=" & HelpDatabase.HelpDbProgramId, FailFlag, 0, 100, "", "")
            ' A failed request returns -1 without a message. A reply that is not a positive number
            ' is shown and its value returned, so callers test for <= 0.
            If FailFlag Then Return -1
            Dim Id As Integer = ValInt32(Html.Trim)
            If Id <= 0 Then MsgBox("No new ID from the web: " & Html)
            Return Id
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

#End Region

#Region "History"

    ''' <summary>
    ''' Adds what is shown after the current entry and drops the entries ahead of it. Nothing is added
    ''' while moving through the history, nor a repeat of the current entry.
    ''' </summary>
    Private Sub HistoryAdd(ByVal UniqueId As Integer, ByVal IdStr As String, ByVal TitleStr As String, ByVal SearchStr As String, Optional ByVal Url As String = "")
        Try
            ' Nothing is added while Back, Forward or a refresh moves through the history, or when
            ' a page opened from the history arrives.
            If HistoryMoveIpFlag OrElse NavByHistoryFlag Then Exit Sub
            ' A repeat of the current entry (same id, search and URL) is dropped. With HistoryPtr
            ' 0 there is no entry to compare.
            If HistoryPtr > 0 Then
                With HistoryList(HistoryPtr)
                    If .UniqueId = UniqueId AndAlso .SearchStr = SearchStr AndAlso .Url = Url Then Exit Sub
                End With
            End If
            ' When the history is full, entries 2 to 50 slide down to slots 1 to 49 and the
            ' pointer steps back. With the default 50 the new entry still lands in slot 50, and
            ' the oldest entry is lost.
            If HistoryPtr >= MaxNHistory Then
                Array.Copy(HistoryList, 2, HistoryList, 1, MaxNHistory - 1)
                HistoryPtr = MaxNHistory - 1
            End If
            ' Adding after going back cuts off the forward part. With 5 entries and HistoryPtr at
            ' 3, the new entry takes slot 4 and NHistory becomes 4.
            HistoryPtr += 1
            NHistory = HistoryPtr
            With HistoryList(HistoryPtr)
                .UniqueId = UniqueId
                .ScrollTop = 0
                .SearchStr = SearchStr
                .Url = Url
            End With

            ' The Go menu lists the most recent items first.
            Dim Item As New ToolStripMenuItem(If(IdStr.Length > 0, TitleStr & "  (" & IdStr & ")", TitleStr))
            ' The Tag holds the entry that mnuHistoryItem_Click reads back.
            Item.Tag = HistoryList(HistoryPtr)
            AddHandler Item.Click, AddressOf mnuHistoryItem_Click
            ' The newest item goes on top, and the loop removes the oldest items at the bottom
            ' beyond MaxNHistory.
            mnuHistory.DropDownItems.Insert(0, Item)
            Do While mnuHistory.DropDownItems.Count > MaxNHistory
                mnuHistory.DropDownItems.RemoveAt(mnuHistory.DropDownItems.Count - 1)
            Loop
            UpdateNavButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuHistoryItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim H As HistoryRecord = CType(CType(sender, ToolStripMenuItem).Tag, HistoryRecord)
        ' A positive id is a page or image, 0 is a search whose text is kept in SearchStr, and
        ' HISTORY_EXTERNAL_LINK is a web page kept in Url. Other values do nothing.
        Select Case H.UniqueId
            ' HistoryPtr is not moved here, and unlike HistoryForward, neither HistoryMoveIpFlag
            ' nor NavByHistoryFlag is set.
            Case Is > 0 : ShowUniqueId(H.UniqueId)
            Case 0 : MeFindGlobal2(H.SearchStr)
            Case HISTORY_EXTERNAL_LINK
                Dim NavErrorFlag As Boolean
                WebBrowserNavigate(WebBrowser1, H.Url, NavErrorFlag, 1)
        End Select
    End Sub

    Private Sub HistoryForward()
        Try
            ' Nothing happens at the newest entry.
            If HistoryPtr >= NHistory Then Exit Sub
            ' HistoryMoveIpFlag stops the showing below from adding history. It is cleared at the
            ' end, and also in the Catch, so an error does not block later additions.
            HistoryMoveIpFlag = True
            HistoryTopLineSave("HistoryForward")
            HistoryPtr += 1
            ' NavUniqueId takes the entry's id, which is 0 for a search and HISTORY_EXTERNAL_LINK
            ' for a web page.
            NavUniqueId = HistoryList(HistoryPtr).UniqueId
            Select Case NavUniqueId
                Case Is > 0 : ShowUniqueId(NavUniqueId)
                Case 0 : MeFindGlobal2(HistoryList(HistoryPtr).SearchStr)
                Case HISTORY_EXTERNAL_LINK
                    Dim NavErrorFlag As Boolean
                    ' The browser's Navigated event comes after this method has cleared
                    ' HistoryMoveIpFlag, so NavByHistoryFlag tells WebBrowser1_Navigated to clear
                    ' it instead of adding an entry.
                    NavByHistoryFlag = True
                    WebBrowserNavigate(WebBrowser1, HistoryList(HistoryPtr).Url, NavErrorFlag, 1)
            End Select
            HistoryTopLineRestore()
            HistoryMoveIpFlag = False
            UpdateNavButtons()
        Catch ex As Exception
            HistoryMoveIpFlag = False
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateNavButtons()
        ' Back needs an entry before the current one, and Forward needs one after it. With 3
        ' entries and HistoryPtr 1, Back is off and Forward is on.
        Dim BackOk As Boolean = HistoryPtr > 1
        Dim ForwardOk As Boolean = HistoryPtr < NHistory
        mnuBack.Enabled = BackOk
        mnuForward.Enabled = ForwardOk
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.BACK), BackOk)
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.FORWARD), ForwardOk)
        mnuHistory.Enabled = mnuHistory.DropDownItems.Count > 0
        ' The admin panel depends on the current item, so it is updated along with the buttons.
        UpdatePanelAdmin()
    End Sub

    Private Sub mnuBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBack.Click
        HistoryBack()
        UpdateNavButtons()
    End Sub

    Private Sub mnuForward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuForward.Click
        HistoryForward()
    End Sub

#End Region

#Region "Browser"

    ''' <summary>
    ''' Links to a page id or an image id are shown from the database; other links are followed in
    ''' the browser and kept in the history.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            Dim Url As String = e.Url.ToString
            Dim Id As Integer
            ' The prefix test ignores case, and the number after the prefix is the id:
            ' UNIQUEID_LINK followed by 42 gives 42.
            If Url.StartsWith(UNIQUEID_LINK, StringComparison.OrdinalIgnoreCase) Then
                Id = ValInt32(Url.Substring(UNIQUEID_LINK.Length))
            ElseIf Url.StartsWith(IMAGE_LINK, StringComparison.OrdinalIgnoreCase) Then
                Id = ValInt32(Url.Substring(IMAGE_LINK.Length))
            Else
                ' Local files, the blank page among them, and about: pages load without being
                ' marked external.
                If e.Url.IsFile OrElse Url.StartsWith("about:") Then Exit Sub
                ' Any other link loads in the browser, and IsExternalFlag lets
                ' WebBrowser1_Navigated record it.
                IsExternalFlag = True
                Exit Sub
            End If
            ' Internal links never load in the browser. A positive id is shown from the database;
            ' anything else just stops the navigation.
            e.Cancel = True
            If Id > 0 Then ShowUniqueId(Id)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Only external pages are recorded; the blank page and file pages are skipped.
        If Not IsExternalFlag Then Exit Sub
        If NavByHistoryFlag Then
            NavByHistoryFlag = False
        Else
            ' The URL serves as both the title and the Url of the entry, under the id
            ' HISTORY_EXTERNAL_LINK.
            HistoryAdd(HISTORY_EXTERNAL_LINK, "", e.Url.ToString, "", e.Url.ToString)
        End If
        ' With no database item shown, NavUniqueId -1 disables the item commands and keeps the
        ' page out of the last id saved on close.
        NavUniqueId = -1
        UpdateNavButtons()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' The stored zoom is applied to each loaded document unless it is 100.
        If ZoomPercent <> 100 Then WebBrowserZoomPercent(WebBrowser1, ZoomPercent)
        ' A completed load also clears FindOnPageIpFlag.
        FindOnPageIpFlag = False
    End Sub

    Private Sub MeFindOnPage()
        ' FindOnPageIpFlag is true only while the find runs.
        FindOnPageIpFlag = True
        WebBrowserFindOnPage(WebBrowser1)
        FindOnPageIpFlag = False
    End Sub

    Private Sub MeZoom(ByVal Direction As Integer)
        ' A positive direction zooms in and any other zooms out, with ZoomPercent passed to the
        ' helper. AfterZoom then reflects the current value.
        If Direction > 0 Then WebBrowserZoomIn(WebBrowser1, ZoomPercent) Else WebBrowserZoomOut(WebBrowser1, ZoomPercent)
        AfterZoom()
    End Sub

    Private Sub AfterZoom()
        ' The 100% item is checked, and its button disabled, exactly when the zoom is 100.
        mnuZoom100.Checked = (ZoomPercent = 100)
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.ZOOM_100), ZoomPercent <> 100)
    End Sub

    ''' <summary>The HTML of what is shown, in the text viewer (for the validator: the whole page).</summary>
    Private Sub MeViewSource(ByVal WholePageFlag As Boolean)
        ' WholePageFlag picks the whole document over the inner HTML. The caption carries the id
        ' shown.
        Dim Html As String = If(WholePageFlag, WebBrowserAllHtmlGet(WebBrowser1), WebBrowserInnerHtmlGet(WebBrowser1))
        MyTextViewerOwner(Me, -1, -1, MMB2.HELP, "HTML Source - U=" & NavUniqueId, "", Html, "", 0, 0, 0)
    End Sub

    Private Sub MeViewItemOnWeb()
        ' The link prefix that WebBrowser1_Navigating intercepts is opened here through the shell
        ' instead. Nothing happens when no database item is shown.
        If NavUniqueId > 0 Then ShellOpenUrl(UNIQUEID_LINK & NavUniqueId)
    End Sub

#End Region

#Region "Administrator"

    Private Sub UpdatePanelAdmin()
        ' Outside administrator mode the panel is hidden and its controls are left as they are.
        panelAdmin.Visible = AllowEditFlag
        If Not AllowEditFlag Then Exit Sub
        ' Commands on an item need a positive NavUniqueId. HTML editing also needs a page, and the
        ' image commands need an image.
        cmdAdminCopyLink.Enabled = NavUniqueId > 0
        cmdAdminEditTitle.Enabled = NavUniqueId > 0
        cmdAdminEditHtml.Enabled = NavUniqueId > 0 AndAlso Not CurItemIsImageFlag
        mnuAdminEditHtml.Enabled = cmdAdminEditHtml.Enabled
        mnuAdminEditTitle.Enabled = NavUniqueId > 0
        mnuAdminReplaceImage.Enabled = CurItemIsImageFlag
        mnuImageProperties.Enabled = CurItemIsImageFlag
        mnuAdminImageData.Enabled = CurItemIsImageFlag
        mnuAdminImageToFile.Enabled = CurItemIsImageFlag
        mnuImageView.Enabled = CurItemIsImageFlag
        mnuAdminRunPaint.Enabled = CurItemIsImageFlag
    End Sub

    ''' <summary>Uploads the item shown; the result is shown when asked for or when it failed.</summary>
    Private Sub MeUploadCurrentRecordToWeb(ByVal ShowResultFlag As Boolean)
        Try
            Dim FullRec As FullRecord = FullRecordGet(NavUniqueId)
            ' An item that could not be read gives no message.
            If Not FullRec.IsValidFlag Then Exit Sub
            Dim Success As Boolean
            Dim Result As String = MeUploadItem(FullRec, Success)
            ' MeToggleDone and MeReplaceImage pass True to MeUpdateTreeViewThisItem right after
            ' marking a row changed. False is passed here after a successful upload, with the
            ' record's done state.
            If Success Then MeUpdateTreeViewThisItem(False, FullRec.DoneFlag)
            ' A failure is always reported; a success only when asked.
            If ShowResultFlag OrElse Not Success Then
                MyMsgBox2OwnerNoReturn(Me, "Upload U=" & NavUniqueId & vbCrLf & vbCrLf & Result, MsgBoxStyle.OkOnly, "Upload", MMB2.HELP, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Uploads every changed item.</summary>
    Private Sub MeUploadAll()
        Try
            Dim Flag As Boolean
            ' Only rows marked changed are sent.
            Dim Rs As dao.Recordset = RecordsetOpenSql(dbs, "SELECT UniqueId FROM " & TABLE_HELP_DATA & " WHERE DirtyFlag = True", Flag, 0)
            If Flag Then Exit Sub
            Dim Ids As New List(Of Integer)
            ' The ids are collected and the recordset closed before any upload, so no upload runs
            ' while the list is open.
            Do While Not Rs.EOF
                Ids.Add(RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID))
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            Dim NOk As Integer
            Dim Failed As New StringBuilder
            ' Example: three changed items with one failing give a count of 2 and one line "U=id
            ' reply". Items that cannot be read are neither counted nor listed.
            For Each Id As Integer In Ids
                Dim FullRec As FullRecord = FullRecordGet(Id)
                If FullRec.IsValidFlag Then
                    Dim Success As Boolean
                    Dim Result As String = MeUploadItem(FullRec, Success)
                    If Success Then NOk += 1 Else Failed.AppendLine("U=" & Id & "  " & Result)
                End If
            Next
            ' The tree is rebuilt once after all uploads, and the current item is shown again.
            TreeViewPopulate()
            If NavUniqueId > 0 Then ShowUniqueId(NavUniqueId)
            MyMsgBox2OwnerNoReturn(Me, Plural(NOk, "item", 1) & " uploaded" & vbCrLf & Failed.ToString, MsgBoxStyle.OkOnly, "Upload All", MMB2.HELP, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Deletes the item shown from the web copy (by the server's script) and from here.</summary>
    Private Sub MeDeleteUniqueIdOnWeb()
        Try
            ' Nothing happens unless a database item is shown.
            If NavUniqueId <= 0 Then Exit Sub
            ' Confirmation comes first, then the password, then the server's delete. The local
            ' copy is removed only if the request did not fail, and without a second confirmation.
            If Not MyMsgBox2X.ConfirmDelete(NavHelpTitle & "  U=" & NavUniqueId & vbCrLf & vbCrLf & "Delete this item on the web and here?", MMB2.HELP, 512, "", 0, "") Then Exit Sub
            If WebExecSql.WebExecSql.PromptForPassword(Me) = False Then Exit Sub
            Dim FailFlag As Boolean
            Dim Html As String = GetUrlContentsText("https://www.helpserver.example/helpdb/delete_unique_id.php?UniqueId=" & NavUniqueId, FailFlag, 0, 100, "", "")
            If FailFlag Then
                MsgBox("Delete on web failed" & vbCrLf & Html)
                Exit Sub
            End If
            MeRemoveItem(False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Removes the item shown from this database.</summary>
    Private Sub MeRemoveItem(ByVal ConfirmFlag As Boolean)
        Try
            ' With ConfirmFlag False, MeDeleteUniqueIdOnWeb skips the question it has already
            ' asked.
            If NavUniqueId <= 0 Then Exit Sub
            If ConfirmFlag AndAlso Not MyMsgBox2X.ConfirmDelete(NavHelpTitle & "  U=" & NavUniqueId & vbCrLf & vbCrLf & "Remove this item?", MMB2.HELP, 512, "", 0, "") Then Exit Sub
            Dim Rs As dao.Recordset = MeOpenById(NavUniqueId)
            ' An id with no row deletes nothing, but the view is still cleared below.
            If Not Rs.EOF Then Rs.Delete()
            RecordsetClose(Rs)
            ' NavUniqueId is set to -1 before MeRefresh, so the removed item is not shown again.
            ' The tree is then rebuilt and the blank page shown.
            NavUniqueId = -1
            MeRefresh()
            TreeViewPopulate()
            MeNavigateToBlank()
            UpdateNavButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeToggleDone()
        Try
            If NavUniqueId <= 0 Then Exit Sub
            Dim Rs As dao.Recordset = MeOpenById(NavUniqueId)
            If Not Rs.EOF Then
                ' The done state is flipped and the row marked changed, so the next upload
                ' includes it.
                Dim Done As Boolean = Not RsGet_BooleanOrFalse(Rs, HELP_DATABASE_DONE_FLAG)
                Rs.Edit()
                RsUpdate_Boolean(Rs, HELP_DATABASE_DONE_FLAG, Done)
                RsUpdate_Boolean(Rs, HELP_DATABASE_PC_DIRTY_FLAG, True)
                Rs.Update()
                ' The tree node is redrawn before the recordset closes. MeRefresh then re-reads
                ' the list and shows the item again.
                MeUpdateTreeViewThisItem(True, Done)
            End If
            RecordsetClose(Rs)
            MeRefresh()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the image shown to a file. OptionMask bit 1 starts in (and remembers) the
    ''' administrator's image folder.
    ''' </summary>
    Private Sub MeImageSaveAs(ByVal OptionMask As Short)
        Try
            Dim FullRec As FullRecord = FullRecordGet(NavUniqueId)
            ' Only a record that was read and has image bytes is written; HTML pages have an empty
            ' ByteArray.
            If Not FullRec.IsValidFlag OrElse FullRec.ByteArray.Length = 0 Then Exit Sub
            ' The extension comes from the MIME subtype, with jpeg shortened to jpg.
            Dim Ext As String = "." & HelpDatabase.DataTypeToMimeType(FullRec.DataType).Replace("jpeg", "jpg")
            ' Bit 1 starts in the remembered image folder; otherwise the dialog starts in the temp
            ' folder.
            Dim Folder As String = If((OptionMask And 1) <> 0, RegistryReadString(REG_HELPDB_IMAGE_FOLDER, GetTempFolder()), GetTempFolder())
            ' The file name is the title without its extension or illegal characters. For a title
            ' logo.png with a subtype of png, the name is logo.png again.
            Dim Pathname As String = FolderAndFilename(Folder, RemoveIllegalFilenameCharacters(FileRoutX.RemoveFileExtension(CleanHelpTitle(FullRec.HelpTitle))) & Ext)
            Dim Ok As Boolean
            ' The user can change the path. Cancel leaves Ok False, and nothing is written.
            GetOutputPathname("Image file", Pathname, Ext.ToUpper, 1, Ok, 0)
            If Not Ok Then Exit Sub
            ByteArrayToFile(FullRec.ByteArray, Pathname, -1)
            ' With bit 1 set, the folder actually chosen is remembered for next time.
            If (OptionMask And 1) <> 0 Then RegistryWriteString(REG_HELPDB_IMAGE_FOLDER, FolderFromPathname(Pathname, 0))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeImageProperties()
        Dim FullRec As FullRecord = FullRecordGet(NavUniqueId)
        ' Only a record that was read and is the current image is described.
        If Not FullRec.IsValidFlag OrElse Not CurItemIsImageFlag Then Exit Sub
        MyMsgBox2OwnerNoReturn(Me, CleanHelpTitle(FullRec.HelpTitle) & vbCrLf & vbCrLf & "ID = " & FullRec.UniqueId & vbCrLf _
            & "Type = " & HelpDatabase.DataTypeToMimeType(FullRec.DataType) & vbCrLf & "Size = " & FullRec.ImageWidth & " x " & FullRec.ImageHeight & vbCrLf _
            & "Bytes = " & FullRec.ByteArray.Length & vbCrLf & "Modified = " & Format(FullRec.ModDateTime, "yyyy-MM-dd HH:mm:ss"), MsgBoxStyle.OkOnly, "Image Properties", MMB2.HELP, 0, 0, 0, "", "", "")
    End Sub

    ''' <summary>
    ''' Puts the bytes, size and type of an image file into a record (new when UniqueId is not
    ''' found) and marks it changed.
    ''' </summary>
    Private Function MeImageFileToRecord(ByVal UniqueId As Integer, ByVal Pathname As String, ByVal Title As String) As Boolean
        ' The type is taken from the path. Anything outside the JPG to ICO range is refused with a
        ' message and False.
        Dim DataType As Integer = HelpDatabase.DataTypeFromPathname(Pathname)
        If DataType < HELP_DATATYPE_JPG OrElse DataType > HELP_DATATYPE_ICO Then
            MsgBox("Not an image file: " & Pathname)
            Return False
        End If
        ' No handler is set here, so errors reading the file or the image reach the caller's
        ' Catch.
        Dim Bytes() As Byte = IO.File.ReadAllBytes(Pathname)
        Dim W, H As Integer
        ' The Image is opened only for its width and height and is disposed at once.
        Using Img As Image = Image.FromFile(Pathname)
            W = Img.Width
            H = Img.Height
        End Using
        ' The bytes are encoded with HelpDbPassword before storage, in the form
        ' MeGetFieldsFromRecordSet decodes.
        EncodeByteArray(Bytes, HelpDbPassword)
        Dim Rs As dao.Recordset = MeOpenById(UniqueId)
        ' A missing id gets a new row with its id, program id, title and done set to False. An
        ' existing row keeps those fields, so a replacement keeps its title.
        If Rs.EOF Then
            Rs.AddNew()
            RsUpdate_Int32(Rs, HELP_DATABASE_UNIQUE_ID, UniqueId)
            RsUpdate_Int32(Rs, HELP_DATABASE_PROGRAM_ID, HelpDatabase.HelpDbProgramId)
            RsUpdate_Text(Rs, HELP_DATABASE_TITLE, Title)
            RsUpdate_Boolean(Rs, HELP_DATABASE_DONE_FLAG, False)
        Else
            Rs.Edit()
        End If
        ' In both cases the type, size, bytes, time and changed mark are written.
        RsUpdate_Int32(Rs, HELP_DATABASE_DATATYPE, DataType)
        RsUpdate_Int32(Rs, HELP_DATABASE_IMAGE_WIDTH, W)
        RsUpdate_Int32(Rs, HELP_DATABASE_IMAGE_HEIGHT, H)
        RsUpdate_ByteArrayMemo(Rs, HELP_DATABASE_DATABLOB, Bytes)
        RsUpdate_Date(Rs, HELP_DATABASE_MOD_DATE_TIME, Now, 0)
        RsUpdate_Boolean(Rs, HELP_DATABASE_PC_DIRTY_FLAG, True)
        Rs.Update()
        RecordsetClose(Rs)
        Return True
    End Function

    ''' <summary>Each chosen image file becomes a new item, with a new id from the web.</summary>
    Private Sub MeAddImages()
        Try
            ' Adding images requires the password before any file is chosen.
            If WebExecSql.WebExecSql.PromptForPassword(Me) = False Then Exit Sub
            Using Dlg As New OpenFileDialog
                Dlg.Multiselect = True
                Dlg.Filter = "Images|*.jpg;*.jpeg;*.gif;*.png;*.bmp;*.ico"
                Dlg.InitialDirectory = RegistryReadString(REG_HELPDB_IMAGE_FOLDER, "")
                If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The chosen paths and counts are kept in the form's Lfs fields, not in locals.
                LfsPathnameArray = Dlg.FileNames
            End Using
            LfsNFile = LfsPathnameArray.Length
            LfsNAdded = 0
            LfsAddedList = ""
            ' The folder of the first file is remembered for the next dialog.
            RegistryWriteString(REG_HELPDB_IMAGE_FOLDER, FolderFromPathname(LfsPathnameArray(0), 0))
            For LfsIFile = 0 To LfsNFile - 1
                ' Each file gets its own id from the server. When none comes, the loop stops and
                ' the remaining files are not added.
                Dim Id As Integer = GetNewUniqueId()
                If Id <= 0 Then Exit For
                ' The file name becomes the title. A file that is not an image is reported and
                ' skipped.
                If MeImageFileToRecord(Id, LfsPathnameArray(LfsIFile), FilenameFromPathname(LfsPathnameArray(LfsIFile))) Then
                    LfsNAdded += 1
                    LfsLastUniqueId = Id
                    LfsAddedList &= "U=" & Id & "  " & FilenameFromPathname(LfsPathnameArray(LfsIFile)) & vbCrLf
                End If
            Next
            ' The list and tree are rebuilt once and the last added image is shown. The summary
            ' lists each added id and file.
            MeRefresh()
            TreeViewPopulate()
            If LfsNAdded > 0 Then ShowUniqueId(LfsLastUniqueId)
            MyMsgBox2OwnerNoReturn(Me, Plural(LfsNAdded, "image", 1) & " added" & vbCrLf & vbCrLf & LfsAddedList, MsgBoxStyle.OkOnly, "Add Images", MMB2.HELP, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeReplaceImage()
        Try
            ' Only an image item can be replaced.
            If Not CurItemIsImageFlag OrElse NavUniqueId <= 0 Then Exit Sub
            ' The dialog starts in the remembered image folder, which is then updated with the
            ' folder picked.
            Dim Pathname As String = RegistryReadString(REG_HELPDB_IMAGE_FOLDER, "")
            Dim Ok, Ro As Boolean
            GetInputPathname("Replacement image", Pathname, "Images|*.jpg;*.jpeg;*.gif;*.png;*.bmp;*.ico", 1, Ok, Ro, 0)
            If Not Ok Then Exit Sub
            RegistryWriteString(REG_HELPDB_IMAGE_FOLDER, FolderFromPathname(Pathname, 0))
            ' The id and title stay. The type, size, bytes and time are replaced, and the item is
            ' marked changed.
            If MeImageFileToRecord(NavUniqueId, Pathname, "") Then
                MeRefresh()
                MeUpdateTreeViewThisItem(True, False)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Opens the image shown in the system's paint program.</summary>
    Private Sub MeRunPaint()
        Dim FullRec As FullRecord = FullRecordGet(NavUniqueId)
        If Not FullRec.IsValidFlag OrElse FullRec.ByteArray.Length = 0 Then Exit Sub
        ' The temp file is named from the id and MIME subtype, e.g. help42.png for image 42 of
        ' subtype png. It is quoted on the command line in case the path has spaces.
        Dim FN As String = FolderAndFilename(GetTempFolder(), "help" & NavUniqueId & "." & HelpDatabase.DataTypeToMimeType(FullRec.DataType))
        ByteArrayToFile(FullRec.ByteArray, FN, -1)
        ShellProgram("mspaint.exe", Chr(34) & FN & Chr(34), 0)
    End Sub

    ''' <summary>Every image with the pages that show it, in the text viewer.</summary>
    Private Sub MeImageCrossReference()
        Try
            Dim Flag As Boolean
            ' All pages are decoded into memory first, then each image is looked up in every page.
            Dim Pages As New List(Of KeyValuePair(Of String, String))
            Dim Rs As dao.Recordset = RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_HELP_DATA & " WHERE DataType = " & HELP_DATATYPE_HTML, Flag, 0)
            If Flag Then Exit Sub
            Do While Not Rs.EOF
                Pages.Add(New KeyValuePair(Of String, String)("U=" & RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID) & "  " & CleanHelpTitle(RsGet_TextOrEmpty(Rs, HELP_DATABASE_TITLE)), DecodeString(RsGet_TextOrEmpty(Rs, HELP_DATABASE_DATABLOB), HelpDbPassword, "")))
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            ' Images are all rows that are not HTML, in id order.
            Rs = RecordsetOpenSql(dbs, "SELECT UniqueId, Title FROM " & TABLE_HELP_DATA & " WHERE DataType <> " & HELP_DATATYPE_HTML & " ORDER BY UniqueId", Flag, 0)
            If Flag Then Exit Sub
            Dim S As New StringBuilder
            Do While Not Rs.EOF
                Dim Id As Integer = RsGet_Int32OrNegOne(Rs, HELP_DATABASE_UNIQUE_ID)
                S.AppendLine("IMG U=" & Id & "  " & CleanHelpTitle(RsGet_TextOrEmpty(Rs, HELP_DATABASE_TITLE)))
                Dim N As Integer = 0
                For Each P As KeyValuePair(Of String, String) In Pages
                    ' A page refers to an image by the text <IMG>id</IMG>. For id 7 this matches
                    ' <IMG>7</IMG> but not <IMG>17</IMG>, and the case must match.
                    If P.Value.Contains("<IMG>" & Id & "</IMG>") Then
                        S.AppendLine("        " & P.Key)
                        N += 1
                    End If
                Next
                ' An image found in no page is listed as NOT REFERENCED.
                If N = 0 Then S.AppendLine("        NOT REFERENCED")
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            MyTextViewerOwner(Me, -1, -1, MMB2.HELP, "Image Cross Reference", "", S.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeDatabaseProperties()
        ' The count and id range are those of the last MeRefresh.
        MyMsgBox2OwnerNoReturn(Me, "Database = " & HelpDatabase.DatabasePathname & vbCrLf & vbCrLf & Plural(NHelpList, "item", 1) _
            & vbCrLf & "IDs " & MinId & " to " & MaxId, MsgBoxStyle.OkOnly, "Help Database Properties", MMB2.HELP, 0, 0, 0, "", "", "")
    End Sub

    Private Sub MeClearDatabase()
        ' Cancel is the default button; only OK clears the database.
        If MyMsgBox2Owner(Me, "Clear contents of the help database?" & vbCrLf & vbCrLf & "(File / Update from Web fills it again)", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MMB2.HELP, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        ' Every row of the table is deleted, and the view is reset as after a removal.
        SqlExecute(dbs, "DELETE FROM " & TABLE_HELP_DATA, 0)
        NavUniqueId = -1
        MeRefresh()
        TreeViewPopulate()
        MeNavigateToBlank()
    End Sub

    Private Sub MeFindById()
        ' The offered id is the last one asked for. If there is none, it is the larger of the
        ' current item and MinId.
        Dim Id As Integer = RegistryReadInt32(REG_FIND_BY_UNIQUE_ID, Math.Max(NavUniqueId, MinId))
        Dim Ok As Boolean
        ' The allowed range is min(MinId, 1) to max(MaxId, 1). Ids 5 to 300 allow 1 to 300; an
        ' empty database allows 0 to 1.
        AskInt32("Find by ID", "Enter ID:", Id, Ok, Math.Min(MinId, 1), Math.Max(MaxId, 1), 0)
        If Not Ok Then Exit Sub
        RegistryWriteInt32(REG_FIND_BY_UNIQUE_ID, Id)
        ' ShowUniqueId reports an id that has no node.
        ShowUniqueId(Id)
    End Sub

    Private Sub MeTreeViewFont()
        Using Dlg As New FontDialog
            Dlg.Font = TreeView1.Font
            ' The font chosen here is saved on close.
            If Dlg.ShowDialog(Me) = DialogResult.OK Then TreeView1.Font = Dlg.Font
        End Using
    End Sub

    Private Sub MeSortBy(ByVal Sort As EnumAdminSort)
        ' AfterSortByChange runs before the rebuild, and the current item is selected again
        ' afterwards.
        AdminTreeviewSort = Sort
        AfterSortByChange()
        TreeViewPopulate()
        If NavUniqueId > 0 Then ShowUniqueId(NavUniqueId)
    End Sub

#End Region

#Region "Menus"

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Item commands need a database item. Edit HTML appears only for a page and Replace Image
        ' only for an image, both in administrator mode.
        Dim Item As Boolean = NavUniqueId > 0
        mnuPopupEditHtml.Visible = AllowEditFlag AndAlso Not CurItemIsImageFlag
        mnuPopupReplaceImage.Visible = AllowEditFlag AndAlso CurItemIsImageFlag
        mnuPopupEditTitle.Enabled = Item
        mnuPopupUploadOneRecord.Enabled = Item
        mnuPopupToggleDone.Enabled = Item
        mnuPopupUpdateItemFromWeb.Enabled = Item
        mnuPopupViewItemOnWeb.Enabled = Item
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdit.Click
        ' Copy is enabled only while text is selected, checked each time the Edit menu is clicked.
        mnuEditCopy.Enabled = WebBrowserTextIsSelected(WebBrowser1)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        MeHelp()
    End Sub

    Private Sub mnuFeedback_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFeedback.Click
        ' The feedback page carries the current id, which is -1 when no item is shown.
        ShellOpenUrl("https://www.helpsite.example/helpdb/feedback?UniqueId=" & NavUniqueId)
    End Sub

    Private Sub mnuOpenHelpWebPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpenHelpWebPage.Click
        ShellOpenUrl("https://www.helpsite.example/helpdb")
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub mnuAutoUpdateFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAutoUpdateFromWeb.Click
        ' After the update, the same reload as on first activation runs, then the current item is
        ' shown again.
        HelpDatabase.AutoUpdateFromWeb(Me)
        MeRefresh()
        TreeViewPopulate()
        If NavUniqueId > 0 Then ShowUniqueId(NavUniqueId)
    End Sub

    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDatabaseProperties.Click
        MeDatabaseProperties()
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCopy.Click
        WebBrowserCopyToClipboard(WebBrowser1)
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSelectAll.Click
        WebBrowserSelectAll(WebBrowser1)
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditSelectNone.Click
        WebBrowserSelectNone(WebBrowser1)
    End Sub

    Private Sub mnuFindOnThisPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindOnThisPage.Click, mnuPopupFindOnThisPage.Click
        MeFindOnPage()
    End Sub

    Private Sub mnuFindByID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindByID.Click
        MeFindById()
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRefresh.Click
        MeRefresh()
    End Sub

    Private Sub mnuZoomIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoomIn.Click
        MeZoom(1)
    End Sub

    Private Sub mnuZoomOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoomOut.Click
        MeZoom(-1)
    End Sub

    Private Sub mnuTreeViewFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTreeViewFont.Click
        MeTreeViewFont()
    End Sub

    Private Sub mnuSortByTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSortByTitle.Click
        MeSortBy(EnumAdminSort.Title)
    End Sub

    Private Sub mnuSortByID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSortByID.Click
        MeSortBy(EnumAdminSort.UniqueId)
    End Sub

    Private Sub mnuSortByLastModified_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSortByLastModified.Click
        MeSortBy(EnumAdminSort.LastModified)
    End Sub

    Private Sub mnuToolsTreeViewDump_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsTreeViewDump.Click
        TreeViewDump(TreeView1, "+", "Help Database Tree", 0)
    End Sub

    Private Sub mnuToolsClearDatabase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsClearDatabase.Click
        MeClearDatabase()
    End Sub

    Private Sub mnuViewSource_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewSource.Click, mnuPopupViewSource.Click
        ' False shows the inner HTML rather than the whole document.
        MeViewSource(False)
    End Sub

    Private Sub mnuHtmlSourceForValidator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHtmlSourceForValidator.Click, mnuPopupHtmlSourceForValidator.Click
        MeViewSource(True)
    End Sub

    Private Sub mnuViewItemOnWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewItemOnWeb.Click, mnuPopupViewItemOnWeb.Click
        MeViewItemOnWeb()
    End Sub

    Private Sub mnuAdminEditHtml_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminEditHtml.Click, mnuPopupEditHtml.Click, cmdAdminEditHtml.Click
        MeEditHtml()
    End Sub

    Private Sub mnuAdminEditTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminEditTitle.Click, mnuPopupEditTitle.Click, cmdAdminEditTitle.Click
        MeEditTitle()
    End Sub

    Private Sub mnuToggleDone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToggleDone.Click, mnuPopupToggleDone.Click
        MeToggleDone()
    End Sub

    Private Sub mnuAdminUploadOneRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminUploadOneRecord.Click, mnuPopupUploadOneRecord.Click
        ' True shows the result even when the upload succeeds.
        MeUploadCurrentRecordToWeb(True)
    End Sub

    Private Sub mnuAdminUploadAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminUploadAll.Click
        MeUploadAll()
    End Sub

    Private Sub mnuAdminAddImages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminAddImages.Click
        MeAddImages()
    End Sub

    Private Sub mnuAdminReplaceImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminReplaceImage.Click, mnuPopupReplaceImage.Click
        MeReplaceImage()
    End Sub

    ''' <summary>
    ''' Three menu items share this handler, the admin image data item among them.
    ''' </summary>
    Private Sub mnuImageProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImageProperties.Click, mnuPopupImageProperties.Click, mnuAdminImageData.Click
        MeImageProperties()
    End Sub

    Private Sub mnuAdminImageToFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminImageToFile.Click
        ' Option bit 1 starts in, and remembers, the administrator's image folder.
        MeImageSaveAs(1)
    End Sub

    Private Sub mnuAdminRunPaint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdminRunPaint.Click, mnuPopupRunPaint.Click
        MeRunPaint()
    End Sub

    Private Sub mnuImageCrossReference_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImageCrossReference.Click
        MeImageCrossReference()
    End Sub

    Private Sub mnuRemoveItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemoveItem.Click
        ' True asks before removing.
        MeRemoveItem(True)
    End Sub

    Private Sub mnuDeleteUniqueIdOnWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeleteUniqueIdOnWeb.Click
        MeDeleteUniqueIdOnWeb()
    End Sub

    Private Sub chkHideAdminInfo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHideAdminInfo.CheckedChanged
        ' MeRefresh shows the current item again after the check changes.
        MeRefresh()
    End Sub

#End Region

End Class
