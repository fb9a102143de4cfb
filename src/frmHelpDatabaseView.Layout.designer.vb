Partial Class frmHelpDatabaseView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelpDatabaseView))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoUpdateFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateItemFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIQIQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashA = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindOnThisPage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindInAllPages = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFindByID = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBack = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuForward = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTreeViewFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBeforeSort = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSortByTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortByID = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortByLastModified = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSource = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHtmlSourceForValidator = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewItemOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsClearDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsTreeViewDump = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashToolsXRef = New System.Windows.Forms.ToolStripSeparator
        Me.mnuImageCrossReference = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFeedback = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdmin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminEditHtml = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminEditTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToggleDone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminUploadOneRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAdminAddImages = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminNewHtmlPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAdminReplaceImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminImageData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminImageToFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminRunPaint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRemoveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdminUploadAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteUniqueIdOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenHelpWebPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTurnOffAdministratorMode = New System.Windows.Forms.ToolStripMenuItem
        Me.panelResizeRL = New System.Windows.Forms.PictureBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.LocalImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TreeViewImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupEditHtml = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupReplaceImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupEditTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupToggleDone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupUploadOneRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOne = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupUpdateItemFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.PopupSpacerBeforeFind = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupFindOnThisPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupViewSource = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupHtmlSourceForValidator = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupViewItemOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.PopupSpacerBeforeImageStuff = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupImageProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupImageSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupImageView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupRunPaint = New System.Windows.Forms.ToolStripMenuItem
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.TimerEnable = New System.Windows.Forms.Timer(Me.components)
        Me.cmdAdminCopyLink = New System.Windows.Forms.Button
        Me.cmdAdminEditHtml = New System.Windows.Forms.Button
        Me.cmdAdminEditTitle = New System.Windows.Forms.Button
        Me.panelAdmin = New System.Windows.Forms.Panel
        Me.chkHideAdminInfo = New System.Windows.Forms.CheckBox
        Me.MainMenu1.SuspendLayout()
        CType(Me.panelResizeRL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.panelAdmin.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuFind, Me.mnuGo, Me.mnuDisplay, Me.mnuView, Me.ToolsToolStripMenuItem, Me.mnuHelp, Me.mnuAdmin})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(1268, 28)
        Me.MainMenu1.TabIndex = 13
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAutoUpdateFromWeb, Me.mnuUpdateItemFromWeb, Me.mnuDashIQIQ, Me.mnuPrint, Me.mnuDashA, Me.mnuDatabaseProperties, Me.ToolStripMenuItem10, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuAutoUpdateFromWeb
        '
        Me.mnuAutoUpdateFromWeb.Name = "mnuAutoUpdateFromWeb"
        Me.mnuAutoUpdateFromWeb.Size = New System.Drawing.Size(299, 24)
        Me.mnuAutoUpdateFromWeb.Text = "Auto update from web"
        '
        'mnuUpdateItemFromWeb
        '
        Me.mnuUpdateItemFromWeb.Name = "mnuUpdateItemFromWeb"
        Me.mnuUpdateItemFromWeb.Size = New System.Drawing.Size(299, 24)
        Me.mnuUpdateItemFromWeb.Text = "Download current item from web"
        '
        'mnuDashIQIQ
        '
        Me.mnuDashIQIQ.Name = "mnuDashIQIQ"
        Me.mnuDashIQIQ.Size = New System.Drawing.Size(296, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(299, 24)
        Me.mnuPrint.Text = "Print..."
        '
        'mnuDashA
        '
        Me.mnuDashA.Name = "mnuDashA"
        Me.mnuDashA.Size = New System.Drawing.Size(296, 6)
        '
        'mnuDatabaseProperties
        '
        Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
        Me.mnuDatabaseProperties.Size = New System.Drawing.Size(299, 24)
        Me.mnuDatabaseProperties.Text = "Database Properties"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(296, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(299, 24)
        Me.mnuClose.Text = "Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuEditCopy})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(192, 24)
        Me.mnuEditSelectAll.Text = "&Select All"
        '
        'mnuEditSelectNone
        '
        Me.mnuEditSelectNone.Name = "mnuEditSelectNone"
        Me.mnuEditSelectNone.Size = New System.Drawing.Size(192, 24)
        Me.mnuEditSelectNone.Text = "Select None"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(192, 24)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuFind
        '
        Me.mnuFind.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindOnThisPage, Me.mnuFindInAllPages, Me.ToolStripMenuItem13, Me.mnuFindByID})
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(49, 24)
        Me.mnuFind.Text = "Find"
        '
        'mnuFindOnThisPage
        '
        Me.mnuFindOnThisPage.Name = "mnuFindOnThisPage"
        Me.mnuFindOnThisPage.Size = New System.Drawing.Size(244, 24)
        Me.mnuFindOnThisPage.Text = "Find on This Page"
        '
        'mnuFindInAllPages
        '
        Me.mnuFindInAllPages.Name = "mnuFindInAllPages"
        Me.mnuFindInAllPages.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindInAllPages.Size = New System.Drawing.Size(244, 24)
        Me.mnuFindInAllPages.Text = "Find in All Pages..."
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(241, 6)
        '
        'mnuFindByID
        '
        Me.mnuFindByID.Name = "mnuFindByID"
        Me.mnuFindByID.Size = New System.Drawing.Size(244, 24)
        Me.mnuFindByID.Text = "Find by ID"
        '
        'mnuGo
        '
        Me.mnuGo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBack, Me.mnuForward, Me.ToolStripMenuItem15, Me.mnuHistory})
        Me.mnuGo.Name = "mnuGo"
        Me.mnuGo.Size = New System.Drawing.Size(81, 24)
        Me.mnuGo.Text = "&Navigate"
        '
        'mnuBack
        '
        Me.mnuBack.Name = "mnuBack"
        Me.mnuBack.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuBack.Size = New System.Drawing.Size(156, 24)
        Me.mnuBack.Text = "&Back"
        '
        'mnuForward
        '
        Me.mnuForward.Name = "mnuForward"
        Me.mnuForward.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuForward.Size = New System.Drawing.Size(156, 24)
        Me.mnuForward.Text = "&Forward"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(153, 6)
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Size = New System.Drawing.Size(156, 24)
        Me.mnuHistory.Text = "History"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRefresh, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoom100, Me.ToolStripMenuItem8, Me.mnuTreeViewFont, Me.mnuDashBeforeSort, Me.mnuSortByTitle, Me.mnuSortByID, Me.mnuSortByLastModified})
        Me.mnuDisplay.Name = "mnuDisplay"
        Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
        Me.mnuDisplay.Text = "&Display"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRefresh.Size = New System.Drawing.Size(220, 24)
        Me.mnuRefresh.Text = "&Refresh"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.ShortcutKeyDisplayString = "Ctrl++"
        Me.mnuZoomIn.Size = New System.Drawing.Size(220, 24)
        Me.mnuZoomIn.Text = "Zoom In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.ShortcutKeyDisplayString = "Ctrl+-"
        Me.mnuZoomOut.Size = New System.Drawing.Size(220, 24)
        Me.mnuZoomOut.Text = "Zoom Out"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Name = "mnuZoom100"
        Me.mnuZoom100.ShortcutKeyDisplayString = "Ctrl+0"
        Me.mnuZoom100.Size = New System.Drawing.Size(220, 24)
        Me.mnuZoom100.Text = "Zoom 100%"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(217, 6)
        '
        'mnuTreeViewFont
        '
        Me.mnuTreeViewFont.Name = "mnuTreeViewFont"
        Me.mnuTreeViewFont.Size = New System.Drawing.Size(220, 24)
        Me.mnuTreeViewFont.Text = "TreeView Font"
        '
        'mnuDashBeforeSort
        '
        Me.mnuDashBeforeSort.Name = "mnuDashBeforeSort"
        Me.mnuDashBeforeSort.Size = New System.Drawing.Size(217, 6)
        '
        'mnuSortByTitle
        '
        Me.mnuSortByTitle.Name = "mnuSortByTitle"
        Me.mnuSortByTitle.Size = New System.Drawing.Size(220, 24)
        Me.mnuSortByTitle.Text = "Sort by Title"
        '
        'mnuSortByID
        '
        Me.mnuSortByID.Name = "mnuSortByID"
        Me.mnuSortByID.Size = New System.Drawing.Size(220, 24)
        Me.mnuSortByID.Text = "Sort by ID"
        '
        'mnuSortByLastModified
        '
        Me.mnuSortByLastModified.Name = "mnuSortByLastModified"
        Me.mnuSortByLastModified.Size = New System.Drawing.Size(220, 24)
        Me.mnuSortByLastModified.Text = "Sort by Last Modified"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewSource, Me.mnuHtmlSourceForValidator, Me.mnuViewItemOnWeb})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "View"
        '
        'mnuViewSource
        '
        Me.mnuViewSource.Name = "mnuViewSource"
        Me.mnuViewSource.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewSource.Text = "<HTML source>"
        '
        'mnuHtmlSourceForValidator
        '
        Me.mnuHtmlSourceForValidator.Name = "mnuHtmlSourceForValidator"
        Me.mnuHtmlSourceForValidator.Size = New System.Drawing.Size(312, 24)
        Me.mnuHtmlSourceForValidator.Text = "<HTML for Validator>"
        '
        'mnuViewItemOnWeb
        '
        Me.mnuViewItemOnWeb.Name = "mnuViewItemOnWeb"
        Me.mnuViewItemOnWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewItemOnWeb.Text = "View item on web  (www.helpsite.example)"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsClearDatabase, Me.ToolStripMenuItem1, Me.mnuToolsTreeViewDump, Me.mnuDashToolsXRef, Me.mnuImageCrossReference})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(56, 24)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'mnuToolsClearDatabase
        '
        Me.mnuToolsClearDatabase.Name = "mnuToolsClearDatabase"
        Me.mnuToolsClearDatabase.Size = New System.Drawing.Size(255, 24)
        Me.mnuToolsClearDatabase.Text = "Clear contents of database"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(252, 6)
        '
        'mnuToolsTreeViewDump
        '
        Me.mnuToolsTreeViewDump.Name = "mnuToolsTreeViewDump"
        Me.mnuToolsTreeViewDump.Size = New System.Drawing.Size(255, 24)
        Me.mnuToolsTreeViewDump.Text = "Tree view dump"
        '
        'mnuDashToolsXRef
        '
        Me.mnuDashToolsXRef.Name = "mnuDashToolsXRef"
        Me.mnuDashToolsXRef.Size = New System.Drawing.Size(252, 6)
        '
        'mnuImageCrossReference
        '
        Me.mnuImageCrossReference.Name = "mnuImageCrossReference"
        Me.mnuImageCrossReference.Size = New System.Drawing.Size(255, 24)
        Me.mnuImageCrossReference.Text = "<Image Cross Reference>"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.ToolStripMenuItem3, Me.mnuFeedback})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(302, 24)
        Me.mnuAbout.Text = "About Help Database"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(299, 6)
        '
        'mnuFeedback
        '
        Me.mnuFeedback.Name = "mnuFeedback"
        Me.mnuFeedback.Size = New System.Drawing.Size(302, 24)
        Me.mnuFeedback.Text = "Send us feedback about this page"
        '
        'mnuAdmin
        '
        Me.mnuAdmin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdminEditHtml, Me.mnuAdminEditTitle, Me.mnuToggleDone, Me.mnuAdminUploadOneRecord, Me.ToolStripMenuItem5, Me.mnuAdminAddImages, Me.mnuAdminNewHtmlPage, Me.ToolStripMenuItem6, Me.mnuAdminReplaceImage, Me.mnuImageProperties, Me.mnuAdminImageData, Me.mnuAdminImageToFile, Me.mnuImageView, Me.mnuAdminRunPaint, Me.ToolStripMenuItem7, Me.mnuRemoveItem, Me.mnuAdminUploadAll, Me.ToolStripMenuItem9, Me.mnuDeleteUniqueIdOnWeb, Me.mnuOpenHelpWebPage, Me.ToolStripMenuItem4, Me.mnuTurnOffAdministratorMode})
        Me.mnuAdmin.Name = "mnuAdmin"
        Me.mnuAdmin.Size = New System.Drawing.Size(112, 24)
        Me.mnuAdmin.Text = "Administrator"
        '
        'mnuAdminEditHtml
        '
        Me.mnuAdminEditHtml.Name = "mnuAdminEditHtml"
        Me.mnuAdminEditHtml.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminEditHtml.Text = "Edit HTML"
        '
        'mnuAdminEditTitle
        '
        Me.mnuAdminEditTitle.Name = "mnuAdminEditTitle"
        Me.mnuAdminEditTitle.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminEditTitle.Text = "Edit Title"
        '
        'mnuToggleDone
        '
        Me.mnuToggleDone.Name = "mnuToggleDone"
        Me.mnuToggleDone.Size = New System.Drawing.Size(352, 24)
        Me.mnuToggleDone.Text = "DONE"
        '
        'mnuAdminUploadOneRecord
        '
        Me.mnuAdminUploadOneRecord.Name = "mnuAdminUploadOneRecord"
        Me.mnuAdminUploadOneRecord.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminUploadOneRecord.Text = "Upload item to web"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(349, 6)
        '
        'mnuAdminAddImages
        '
        Me.mnuAdminAddImages.Name = "mnuAdminAddImages"
        Me.mnuAdminAddImages.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminAddImages.Text = "Add Image(s)"
        '
        'mnuAdminNewHtmlPage
        '
        Me.mnuAdminNewHtmlPage.Name = "mnuAdminNewHtmlPage"
        Me.mnuAdminNewHtmlPage.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminNewHtmlPage.Text = "New HTML page"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(349, 6)
        '
        'mnuAdminReplaceImage
        '
        Me.mnuAdminReplaceImage.Name = "mnuAdminReplaceImage"
        Me.mnuAdminReplaceImage.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminReplaceImage.Text = "Replace Image"
        '
        'mnuImageProperties
        '
        Me.mnuImageProperties.Name = "mnuImageProperties"
        Me.mnuImageProperties.Size = New System.Drawing.Size(352, 24)
        Me.mnuImageProperties.Text = "Image Properties"
        '
        'mnuAdminImageData
        '
        Me.mnuAdminImageData.Name = "mnuAdminImageData"
        Me.mnuAdminImageData.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminImageData.Text = "Image to HTML Image Tag"
        '
        'mnuAdminImageToFile
        '
        Me.mnuAdminImageToFile.Name = "mnuAdminImageToFile"
        Me.mnuAdminImageToFile.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminImageToFile.Text = "Save Image As..."
        '
        'mnuImageView
        '
        Me.mnuImageView.Name = "mnuImageView"
        Me.mnuImageView.Size = New System.Drawing.Size(352, 24)
        Me.mnuImageView.Text = "View Image"
        '
        'mnuAdminRunPaint
        '
        Me.mnuAdminRunPaint.Name = "mnuAdminRunPaint"
        Me.mnuAdminRunPaint.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminRunPaint.Text = "Open with Paint.exe"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(349, 6)
        '
        'mnuRemoveItem
        '
        Me.mnuRemoveItem.Name = "mnuRemoveItem"
        Me.mnuRemoveItem.Size = New System.Drawing.Size(352, 24)
        Me.mnuRemoveItem.Text = "Remove item from PC database"
        '
        'mnuAdminUploadAll
        '
        Me.mnuAdminUploadAll.Name = "mnuAdminUploadAll"
        Me.mnuAdminUploadAll.Size = New System.Drawing.Size(352, 24)
        Me.mnuAdminUploadAll.Text = "Upload ALL records to web"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(349, 6)
        '
        'mnuDeleteUniqueIdOnWeb
        '
        Me.mnuDeleteUniqueIdOnWeb.Name = "mnuDeleteUniqueIdOnWeb"
        Me.mnuDeleteUniqueIdOnWeb.Size = New System.Drawing.Size(352, 24)
        Me.mnuDeleteUniqueIdOnWeb.Text = "Delete item on Web"
        '
        'mnuOpenHelpWebPage
        '
        Me.mnuOpenHelpWebPage.Name = "mnuOpenHelpWebPage"
        Me.mnuOpenHelpWebPage.Size = New System.Drawing.Size(352, 24)
        Me.mnuOpenHelpWebPage.Text = "Web Page - Help Database Complete List"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(349, 6)
        '
        'mnuTurnOffAdministratorMode
        '
        Me.mnuTurnOffAdministratorMode.Name = "mnuTurnOffAdministratorMode"
        Me.mnuTurnOffAdministratorMode.Size = New System.Drawing.Size(352, 24)
        Me.mnuTurnOffAdministratorMode.Text = "Turn Off Administrator Mode"
        '
        'panelResizeRL
        '
        Me.panelResizeRL.BackColor = System.Drawing.Color.Red
        Me.panelResizeRL.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.panelResizeRL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelResizeRL.Location = New System.Drawing.Point(416, 118)
        Me.panelResizeRL.Margin = New System.Windows.Forms.Padding(4)
        Me.panelResizeRL.Name = "panelResizeRL"
        Me.panelResizeRL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelResizeRL.Size = New System.Drawing.Size(5, 454)
        Me.panelResizeRL.TabIndex = 12
        Me.panelResizeRL.TabStop = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(608, 305)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(4)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(321, 395)
        Me.WebBrowser1.TabIndex = 6
        '
        'LocalImageList
        '
        Me.LocalImageList.ImageStream = CType(resources.GetObject("LocalImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LocalImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.LocalImageList.Images.SetKeyName(0, "help1.ico")
        Me.LocalImageList.Images.SetKeyName(1, "")
        Me.LocalImageList.Images.SetKeyName(2, "")
        Me.LocalImageList.Images.SetKeyName(3, "")
        Me.LocalImageList.Images.SetKeyName(4, "EditName16.ico")
        Me.LocalImageList.Images.SetKeyName(5, "EditHtml16.ico")
        Me.LocalImageList.Images.SetKeyName(6, "")
        Me.LocalImageList.Images.SetKeyName(7, "")
        Me.LocalImageList.Images.SetKeyName(8, "")
        Me.LocalImageList.Images.SetKeyName(9, "")
        Me.LocalImageList.Images.SetKeyName(10, "")
        Me.LocalImageList.Images.SetKeyName(11, "")
        Me.LocalImageList.Images.SetKeyName(12, "ZoomOut16.ico")
        Me.LocalImageList.Images.SetKeyName(13, "ZoomIn16.ico")
        Me.LocalImageList.Images.SetKeyName(14, "Close2_16.ico")
        Me.LocalImageList.Images.SetKeyName(15, "help16.ico")
        Me.LocalImageList.Images.SetKeyName(16, "DatabaseProperties16.ico")
        Me.LocalImageList.Images.SetKeyName(17, "Copy16.ico")
        Me.LocalImageList.Images.SetKeyName(18, "feedback16.ico")
        Me.LocalImageList.Images.SetKeyName(19, "Clear16.ico")
        Me.LocalImageList.Images.SetKeyName(20, "ViewHtml16.ico")
        Me.LocalImageList.Images.SetKeyName(21, "DownloadFromWeb16.ico")
        Me.LocalImageList.Images.SetKeyName(22, "Report16new.ico")
        Me.LocalImageList.Images.SetKeyName(23, "replace16.ico")
        Me.LocalImageList.Images.SetKeyName(24, "UploadToWeb16.ico")
        Me.LocalImageList.Images.SetKeyName(25, "Sun16.ico")
        Me.LocalImageList.Images.SetKeyName(26, "xref16.ico")
        Me.LocalImageList.Images.SetKeyName(27, "SelectAll16.ico")
        Me.LocalImageList.Images.SetKeyName(28, "msie16.ico")
        Me.LocalImageList.Images.SetKeyName(29, "properties16.ico")
        Me.LocalImageList.Images.SetKeyName(30, "remove_from_grid16.ico")
        Me.LocalImageList.Images.SetKeyName(31, "Delete16.ico")
        Me.LocalImageList.Images.SetKeyName(32, "SelectNone16.ico")
        Me.LocalImageList.Images.SetKeyName(33, "ZoomDefault16Two.ico")
        Me.LocalImageList.Images.SetKeyName(34, "View16.ico")
        '
        'TreeView1
        '
        Me.TreeView1.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Indent = 15
        Me.TreeView1.LabelEdit = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 118)
        Me.TreeView1.Margin = New System.Windows.Forms.Padding(4)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(376, 453)
        Me.TreeView1.TabIndex = 0
        '
        'TreeViewImageList
        '
        Me.TreeViewImageList.ImageStream = CType(resources.GetObject("TreeViewImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeViewImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TreeViewImageList.Images.SetKeyName(0, "")
        Me.TreeViewImageList.Images.SetKeyName(1, "")
        Me.TreeViewImageList.Images.SetKeyName(2, "")
        Me.TreeViewImageList.Images.SetKeyName(3, "ArrowSolidRight16.ico")
        Me.TreeViewImageList.Images.SetKeyName(4, "Flower16.ico")
        Me.TreeViewImageList.Images.SetKeyName(5, "GreenCheck16.ico")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupEditHtml, Me.mnuPopupReplaceImage, Me.mnuPopupEditTitle, Me.mnuPopupToggleDone, Me.mnuPopupUploadOneRecord, Me.ToolStripMenuItemOne, Me.mnuPopupUpdateItemFromWeb, Me.PopupSpacerBeforeFind, Me.mnuPopupFindOnThisPage, Me.ToolStripMenuItem2, Me.mnuPopupPrint, Me.mnuPopupViewSource, Me.mnuPopupHtmlSourceForValidator, Me.mnuPopupViewItemOnWeb, Me.PopupSpacerBeforeImageStuff, Me.mnuPopupImageProperties, Me.mnuPopupImageSaveAs, Me.mnuPopupImageView, Me.mnuPopupRunPaint})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(313, 388)
        '
        'mnuPopupEditHtml
        '
        Me.mnuPopupEditHtml.Name = "mnuPopupEditHtml"
        Me.mnuPopupEditHtml.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupEditHtml.Text = "<Edit HTML>"
        '
        'mnuPopupReplaceImage
        '
        Me.mnuPopupReplaceImage.Name = "mnuPopupReplaceImage"
        Me.mnuPopupReplaceImage.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupReplaceImage.Text = "<Replace Image>"
        '
        'mnuPopupEditTitle
        '
        Me.mnuPopupEditTitle.Name = "mnuPopupEditTitle"
        Me.mnuPopupEditTitle.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupEditTitle.Text = "<Edit Title>"
        '
        'mnuPopupToggleDone
        '
        Me.mnuPopupToggleDone.Name = "mnuPopupToggleDone"
        Me.mnuPopupToggleDone.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupToggleDone.Text = "<DONE>"
        '
        'mnuPopupUploadOneRecord
        '
        Me.mnuPopupUploadOneRecord.Name = "mnuPopupUploadOneRecord"
        Me.mnuPopupUploadOneRecord.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupUploadOneRecord.Text = "<Upload item to web>"
        '
        'ToolStripMenuItemOne
        '
        Me.ToolStripMenuItemOne.Name = "ToolStripMenuItemOne"
        Me.ToolStripMenuItemOne.Size = New System.Drawing.Size(309, 6)
        '
        'mnuPopupUpdateItemFromWeb
        '
        Me.mnuPopupUpdateItemFromWeb.Name = "mnuPopupUpdateItemFromWeb"
        Me.mnuPopupUpdateItemFromWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupUpdateItemFromWeb.Text = "Download item from web"
        '
        'PopupSpacerBeforeFind
        '
        Me.PopupSpacerBeforeFind.Name = "PopupSpacerBeforeFind"
        Me.PopupSpacerBeforeFind.Size = New System.Drawing.Size(309, 6)
        '
        'mnuPopupFindOnThisPage
        '
        Me.mnuPopupFindOnThisPage.Name = "mnuPopupFindOnThisPage"
        Me.mnuPopupFindOnThisPage.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupFindOnThisPage.Text = "Find on This Page"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(309, 6)
        '
        'mnuPopupPrint
        '
        Me.mnuPopupPrint.Name = "mnuPopupPrint"
        Me.mnuPopupPrint.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupPrint.Text = "&Print..."
        '
        'mnuPopupViewSource
        '
        Me.mnuPopupViewSource.Name = "mnuPopupViewSource"
        Me.mnuPopupViewSource.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupViewSource.Text = "<View HTML source>"
        '
        'mnuPopupHtmlSourceForValidator
        '
        Me.mnuPopupHtmlSourceForValidator.Name = "mnuPopupHtmlSourceForValidator"
        Me.mnuPopupHtmlSourceForValidator.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupHtmlSourceForValidator.Text = "<HTML for Validator>"
        '
        'mnuPopupViewItemOnWeb
        '
        Me.mnuPopupViewItemOnWeb.Name = "mnuPopupViewItemOnWeb"
        Me.mnuPopupViewItemOnWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupViewItemOnWeb.Text = "View item on web  (www.helpsite.example)"
        '
        'PopupSpacerBeforeImageStuff
        '
        Me.PopupSpacerBeforeImageStuff.Name = "PopupSpacerBeforeImageStuff"
        Me.PopupSpacerBeforeImageStuff.Size = New System.Drawing.Size(309, 6)
        '
        'mnuPopupImageProperties
        '
        Me.mnuPopupImageProperties.Name = "mnuPopupImageProperties"
        Me.mnuPopupImageProperties.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupImageProperties.Text = "Image Properties"
        '
        'mnuPopupImageSaveAs
        '
        Me.mnuPopupImageSaveAs.Name = "mnuPopupImageSaveAs"
        Me.mnuPopupImageSaveAs.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupImageSaveAs.Text = "Save Image As..."
        '
        'mnuPopupImageView
        '
        Me.mnuPopupImageView.Name = "mnuPopupImageView"
        Me.mnuPopupImageView.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupImageView.Text = "View Image"
        '
        'mnuPopupRunPaint
        '
        Me.mnuPopupRunPaint.Name = "mnuPopupRunPaint"
        Me.mnuPopupRunPaint.Size = New System.Drawing.Size(312, 24)
        Me.mnuPopupRunPaint.Text = "Open with Paint.exe"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(255, 71)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 14
        '
        'TimerEnable
        '
        Me.TimerEnable.Interval = 1000
        '
        'cmdAdminCopyLink
        '
        Me.cmdAdminCopyLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAdminCopyLink.ForeColor = System.Drawing.Color.Black
        Me.cmdAdminCopyLink.Image = CType(resources.GetObject("cmdAdminCopyLink.Image"), System.Drawing.Image)
        Me.cmdAdminCopyLink.Location = New System.Drawing.Point(393, 0)
        Me.cmdAdminCopyLink.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAdminCopyLink.Name = "cmdAdminCopyLink"
        Me.cmdAdminCopyLink.Size = New System.Drawing.Size(108, 31)
        Me.cmdAdminCopyLink.TabIndex = 16
        Me.cmdAdminCopyLink.Text = " Copy Link"
        Me.cmdAdminCopyLink.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAdminCopyLink.UseVisualStyleBackColor = False
        '
        'cmdAdminEditHtml
        '
        Me.cmdAdminEditHtml.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAdminEditHtml.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdminEditHtml.ForeColor = System.Drawing.Color.Black
        Me.cmdAdminEditHtml.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdminEditHtml.ImageKey = "EditHtml16.ico"
        Me.cmdAdminEditHtml.ImageList = Me.LocalImageList
        Me.cmdAdminEditHtml.Location = New System.Drawing.Point(161, 0)
        Me.cmdAdminEditHtml.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAdminEditHtml.Name = "cmdAdminEditHtml"
        Me.cmdAdminEditHtml.Size = New System.Drawing.Size(108, 31)
        Me.cmdAdminEditHtml.TabIndex = 17
        Me.cmdAdminEditHtml.Text = " HTML"
        Me.cmdAdminEditHtml.UseVisualStyleBackColor = False
        '
        'cmdAdminEditTitle
        '
        Me.cmdAdminEditTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAdminEditTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdminEditTitle.ForeColor = System.Drawing.Color.Black
        Me.cmdAdminEditTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdminEditTitle.ImageKey = "EditName16.ico"
        Me.cmdAdminEditTitle.ImageList = Me.LocalImageList
        Me.cmdAdminEditTitle.Location = New System.Drawing.Point(277, 0)
        Me.cmdAdminEditTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAdminEditTitle.Name = "cmdAdminEditTitle"
        Me.cmdAdminEditTitle.Size = New System.Drawing.Size(108, 31)
        Me.cmdAdminEditTitle.TabIndex = 18
        Me.cmdAdminEditTitle.Text = " Title"
        Me.cmdAdminEditTitle.UseVisualStyleBackColor = False
        '
        'panelAdmin
        '
        Me.panelAdmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelAdmin.Controls.Add(Me.chkHideAdminInfo)
        Me.panelAdmin.Controls.Add(Me.cmdAdminEditHtml)
        Me.panelAdmin.Controls.Add(Me.cmdAdminCopyLink)
        Me.panelAdmin.Controls.Add(Me.cmdAdminEditTitle)
        Me.panelAdmin.Location = New System.Drawing.Point(476, 92)
        Me.panelAdmin.Name = "panelAdmin"
        Me.panelAdmin.Size = New System.Drawing.Size(503, 32)
        Me.panelAdmin.TabIndex = 0
        '
        'chkHideAdminInfo
        '
        Me.chkHideAdminInfo.AutoSize = True
        Me.chkHideAdminInfo.BackColor = System.Drawing.Color.Transparent
        Me.chkHideAdminInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHideAdminInfo.Location = New System.Drawing.Point(0, 6)
        Me.chkHideAdminInfo.Name = "chkHideAdminInfo"
        Me.chkHideAdminInfo.Size = New System.Drawing.Size(129, 21)
        Me.chkHideAdminInfo.TabIndex = 19
        Me.chkHideAdminInfo.Text = "Hide Admin Info"
        Me.chkHideAdminInfo.UseVisualStyleBackColor = False
        '
        'frmHelpDatabaseView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1268, 714)
        Me.Controls.Add(Me.panelAdmin)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.panelResizeRL)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 50)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmHelpDatabaseView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmHelpDatabaseView"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.panelResizeRL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.panelAdmin.ResumeLayout(False)
        Me.panelAdmin.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
