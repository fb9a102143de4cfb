Partial Class frmMusicHistory
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicHistory))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdListen = New System.Windows.Forms.Button()
        Me.cmdAddToQueue = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoadMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddItemToMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashArfff = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddItemToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddGridToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEI = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGemaReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShortReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMrs = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQO = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRemoveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIOQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSelectInvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCsdsMusicPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIQO = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQQT = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQOQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreviewComments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGridReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIQQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyMusicFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListViewList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEIIE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelCurrentItem = New System.Windows.Forms.Panel()
        Me.lblCurrentItem = New System.Windows.Forms.Label()
        Me.lblCurrentLabelAndRec = New System.Windows.Forms.Label()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.lblCurrentComments = New System.Windows.Forms.Label()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.panelCheckboxes = New System.Windows.Forms.Panel()
        Me.chkCloseWindowWhenLoaded = New System.Windows.Forms.CheckBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupComments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupListen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRemoveItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewProperties2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddItemToQuickList2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupMusicQueueAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupCopyMusicFilesToFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.MusicControl1 = New csds2.MusicControl()
        Me.NowPlayingControl1 = New csds2.NowPlayingControl()
        Me.InProgressControl1 = New csds2.InProgressControl()
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button()
        Me.cmdGridExpandAll = New System.Windows.Forms.Button()
        Me.MainMenu1.SuspendLayout()
        Me.panelCurrentItem.SuspendLayout()
        Me.panelCheckboxes.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdListen
        '
        Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListen.Location = New System.Drawing.Point(67, 491)
        Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListen.Name = "cmdListen"
        Me.cmdListen.Size = New System.Drawing.Size(131, 31)
        Me.cmdListen.TabIndex = 49
        Me.cmdListen.Text = " F12 - Listen"
        Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdListen, "Listen to selected item")
        Me.cmdListen.UseVisualStyleBackColor = False
        '
        'cmdAddToQueue
        '
        Me.cmdAddToQueue.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddToQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddToQueue.Location = New System.Drawing.Point(405, 414)
        Me.cmdAddToQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddToQueue.Name = "cmdAddToQueue"
        Me.cmdAddToQueue.Size = New System.Drawing.Size(108, 50)
        Me.cmdAddToQueue.TabIndex = 44
        Me.cmdAddToQueue.Text = "Add to Queue"
        Me.cmdAddToQueue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAddToQueue, "Add selected item(s) to music queue")
        Me.cmdAddToQueue.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEditTop, Me.mnuMusic, Me.mnuGrid, Me.mnuTools, Me.mnuView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(819, 28)
        Me.MainMenu1.TabIndex = 17
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoadMusic, Me.ToolStripMenuItem6, Me.mnuAddItemToMusicQueue, Me.mnuDashArfff, Me.mnuAddItemToQuickList, Me.mnuAddGridToQuickList, Me.ToolStripMenuItem1, Me.mnuPreferences, Me.mnuDashIEI, Me.mnuGemaReport, Me.mnuShortReport, Me.mnuDashIIQQ, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuLoadMusic
        '
        Me.mnuLoadMusic.Name = "mnuLoadMusic"
        Me.mnuLoadMusic.Size = New System.Drawing.Size(340, 24)
        Me.mnuLoadMusic.Text = "Load Music"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(337, 6)
        '
        'mnuAddItemToMusicQueue
        '
        Me.mnuAddItemToMusicQueue.Name = "mnuAddItemToMusicQueue"
        Me.mnuAddItemToMusicQueue.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddItemToMusicQueue.Text = "Add item(s) to Music Queue"
        '
        'mnuDashArfff
        '
        Me.mnuDashArfff.Name = "mnuDashArfff"
        Me.mnuDashArfff.Size = New System.Drawing.Size(337, 6)
        '
        'mnuAddItemToQuickList
        '
        Me.mnuAddItemToQuickList.Name = "mnuAddItemToQuickList"
        Me.mnuAddItemToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddItemToQuickList.Text = "Add item(s) to Music Quick List"
        '
        'mnuAddGridToQuickList
        '
        Me.mnuAddGridToQuickList.Name = "mnuAddGridToQuickList"
        Me.mnuAddGridToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddGridToQuickList.Text = "Add all items in grid to Music Quick List"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(337, 6)
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Size = New System.Drawing.Size(340, 24)
        Me.mnuPreferences.Text = "Preferences..."
        '
        'mnuDashIEI
        '
        Me.mnuDashIEI.Name = "mnuDashIEI"
        Me.mnuDashIEI.Size = New System.Drawing.Size(337, 6)
        '
        'mnuGemaReport
        '
        Me.mnuGemaReport.Name = "mnuGemaReport"
        Me.mnuGemaReport.Size = New System.Drawing.Size(340, 24)
        Me.mnuGemaReport.Text = "GEMA Report"
        '
        'mnuShortReport
        '
        Me.mnuShortReport.Name = "mnuShortReport"
        Me.mnuShortReport.Size = New System.Drawing.Size(340, 24)
        Me.mnuShortReport.Text = "Short Report"
        '
        'mnuDashIIQQ
        '
        Me.mnuDashIIQQ.Name = "mnuDashIIQQ"
        Me.mnuDashIIQQ.Size = New System.Drawing.Size(337, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(340, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuEditTop
        '
        Me.mnuEditTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewItem, Me.mnuDashMrs, Me.mnuEditItem, Me.mnuDashQQO, Me.mnuRemoveItem, Me.mnuDashIOQ, Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuEditSelectInvert})
        Me.mnuEditTop.Name = "mnuEditTop"
        Me.mnuEditTop.Size = New System.Drawing.Size(47, 24)
        Me.mnuEditTop.Text = "&Edit"
        '
        'mnuNewItem
        '
        Me.mnuNewItem.Name = "mnuNewItem"
        Me.mnuNewItem.Size = New System.Drawing.Size(291, 24)
        Me.mnuNewItem.Text = "Add items from Music Database"
        '
        'mnuDashMrs
        '
        Me.mnuDashMrs.Name = "mnuDashMrs"
        Me.mnuDashMrs.Size = New System.Drawing.Size(288, 6)
        '
        'mnuEditItem
        '
        Me.mnuEditItem.Name = "mnuEditItem"
        Me.mnuEditItem.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditItem.Text = "&Edit selected item"
        '
        'mnuDashQQO
        '
        Me.mnuDashQQO.Name = "mnuDashQQO"
        Me.mnuDashQQO.Size = New System.Drawing.Size(288, 6)
        '
        'mnuRemoveItem
        '
        Me.mnuRemoveItem.Name = "mnuRemoveItem"
        Me.mnuRemoveItem.Size = New System.Drawing.Size(291, 24)
        Me.mnuRemoveItem.Text = "Remove selected item(s)"
        '
        'mnuDashIOQ
        '
        Me.mnuDashIOQ.Name = "mnuDashIOQ"
        Me.mnuDashIOQ.Size = New System.Drawing.Size(288, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'mnuEditSelectNone
        '
        Me.mnuEditSelectNone.Name = "mnuEditSelectNone"
        Me.mnuEditSelectNone.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditSelectNone.Text = "Select &None"
        '
        'mnuEditSelectInvert
        '
        Me.mnuEditSelectInvert.Name = "mnuEditSelectInvert"
        Me.mnuEditSelectInvert.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditSelectInvert.Text = "Select Invert"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCsdsMusicPlayer, Me.mnuDashIQO, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuDashQQQT, Me.mnuMusicQuickList, Me.mnuMusicDatabase, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.mnuDashQOQ, Me.mnuMusicCompositeHistoryList, Me.ToolStripMenuItem3, Me.mnuMusicLabels})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "&Music"
        '
        'mnuCsdsMusicPlayer
        '
        Me.mnuCsdsMusicPlayer.Name = "mnuCsdsMusicPlayer"
        Me.mnuCsdsMusicPlayer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuCsdsMusicPlayer.Size = New System.Drawing.Size(359, 24)
        Me.mnuCsdsMusicPlayer.Text = "CSDS Music Player"
        '
        'mnuDashIQO
        '
        Me.mnuDashIQO.Name = "mnuDashIQO"
        Me.mnuDashIQO.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSquareCueSheetDatabase
        '
        Me.mnuSquareCueSheetDatabase.Name = "mnuSquareCueSheetDatabase"
        Me.mnuSquareCueSheetDatabase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuSquareCueSheetDatabase.Size = New System.Drawing.Size(359, 24)
        Me.mnuSquareCueSheetDatabase.Text = "Square Dance Cue Sheet Database"
        '
        'mnuRoundCueSheetDatabase
        '
        Me.mnuRoundCueSheetDatabase.Name = "mnuRoundCueSheetDatabase"
        Me.mnuRoundCueSheetDatabase.Size = New System.Drawing.Size(359, 24)
        Me.mnuRoundCueSheetDatabase.Text = "Round Dance Cue Sheet Database"
        '
        'mnuLyricsDatabase
        '
        Me.mnuLyricsDatabase.Name = "mnuLyricsDatabase"
        Me.mnuLyricsDatabase.Size = New System.Drawing.Size(359, 24)
        Me.mnuLyricsDatabase.Text = "Lyrics Database"
        '
        'mnuDashQQQT
        '
        Me.mnuDashQQQT.Name = "mnuDashQQQT"
        Me.mnuDashQQQT.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicQuickList.Text = "Quick List"
        '
        'mnuMusicDatabase
        '
        Me.mnuMusicDatabase.Name = "mnuMusicDatabase"
        Me.mnuMusicDatabase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuMusicDatabase.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicDatabase.Text = "Music Database"
        '
        'mnuMusicSpecialEvents
        '
        Me.mnuMusicSpecialEvents.Name = "mnuMusicSpecialEvents"
        Me.mnuMusicSpecialEvents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuMusicSpecialEvents.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicSpecialEvents.Text = "Special Events"
        '
        'mnuMusicQueue
        '
        Me.mnuMusicQueue.Name = "mnuMusicQueue"
        Me.mnuMusicQueue.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuMusicQueue.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicQueue.Text = "Music Queue"
        '
        'mnuDashQOQ
        '
        Me.mnuDashQOQ.Name = "mnuDashQOQ"
        Me.mnuDashQOQ.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize, Me.mnuPreviewComments, Me.ToolStripMenuItem2, Me.mnuGridReport})
        Me.mnuGrid.Name = "mnuGrid"
        Me.mnuGrid.Size = New System.Drawing.Size(49, 24)
        Me.mnuGrid.Text = "&Grid"
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(202, 24)
        Me.mnuGridCustomize.Text = "Customize"
        '
        'mnuPreviewComments
        '
        Me.mnuPreviewComments.Name = "mnuPreviewComments"
        Me.mnuPreviewComments.Size = New System.Drawing.Size(202, 24)
        Me.mnuPreviewComments.Text = "Preview comments"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(199, 6)
        '
        'mnuGridReport
        '
        Me.mnuGridReport.Name = "mnuGridReport"
        Me.mnuGridReport.Size = New System.Drawing.Size(202, 24)
        Me.mnuGridReport.Text = "Report"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClearList, Me.mnuDashIIQQQ, Me.mnuCopyMusicFiles})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuClearList
        '
        Me.mnuClearList.Name = "mnuClearList"
        Me.mnuClearList.Size = New System.Drawing.Size(256, 24)
        Me.mnuClearList.Text = "Clear the history list"
        '
        'mnuDashIIQQQ
        '
        Me.mnuDashIIQQQ.Name = "mnuDashIIQQQ"
        Me.mnuDashIIQQQ.Size = New System.Drawing.Size(253, 6)
        '
        'mnuCopyMusicFiles
        '
        Me.mnuCopyMusicFiles.Name = "mnuCopyMusicFiles"
        Me.mnuCopyMusicFiles.Size = New System.Drawing.Size(256, 24)
        Me.mnuCopyMusicFiles.Text = "Copy music files to folder..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListViewList, Me.mnuDashIEIIE, Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuDashQQE, Me.mnuViewProperties})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuListViewList
        '
        Me.mnuListViewList.Name = "mnuListViewList"
        Me.mnuListViewList.Size = New System.Drawing.Size(269, 24)
        Me.mnuListViewList.Text = "Title, Label and Number only"
        '
        'mnuDashIEIIE
        '
        Me.mnuDashIEIIE.Name = "mnuDashIEIIE"
        Me.mnuDashIEIIE.Size = New System.Drawing.Size(266, 6)
        '
        'mnuViewCueSheet
        '
        Me.mnuViewCueSheet.Name = "mnuViewCueSheet"
        Me.mnuViewCueSheet.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuViewCueSheet.Size = New System.Drawing.Size(269, 24)
        Me.mnuViewCueSheet.Text = "&Cue sheet"
        '
        'mnuViewLyrics
        '
        Me.mnuViewLyrics.Name = "mnuViewLyrics"
        Me.mnuViewLyrics.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuViewLyrics.Size = New System.Drawing.Size(269, 24)
        Me.mnuViewLyrics.Text = "&Lyrics"
        '
        'mnuDashQQE
        '
        Me.mnuDashQQE.Name = "mnuDashQQE"
        Me.mnuDashQQE.Size = New System.Drawing.Size(266, 6)
        '
        'mnuViewProperties
        '
        Me.mnuViewProperties.Name = "mnuViewProperties"
        Me.mnuViewProperties.Size = New System.Drawing.Size(269, 24)
        Me.mnuViewProperties.Text = "&Properties of item"
        '
        'panelCurrentItem
        '
        Me.panelCurrentItem.BackColor = System.Drawing.SystemColors.Info
        Me.panelCurrentItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentItem)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentLabelAndRec)
        Me.panelCurrentItem.Controls.Add(Me.lblArtist)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentComments)
        Me.panelCurrentItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCurrentItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCurrentItem.Location = New System.Drawing.Point(0, 89)
        Me.panelCurrentItem.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCurrentItem.Name = "panelCurrentItem"
        Me.panelCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCurrentItem.Size = New System.Drawing.Size(619, 26)
        Me.panelCurrentItem.TabIndex = 16
        Me.panelCurrentItem.TabStop = True
        '
        'lblCurrentItem
        '
        Me.lblCurrentItem.AutoSize = True
        Me.lblCurrentItem.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentItem.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblCurrentItem.Location = New System.Drawing.Point(11, 0)
        Me.lblCurrentItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentItem.Name = "lblCurrentItem"
        Me.lblCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentItem.Size = New System.Drawing.Size(128, 20)
        Me.lblCurrentItem.TabIndex = 17
        Me.lblCurrentItem.Text = "lblCurrentItem"
        '
        'lblCurrentLabelAndRec
        '
        Me.lblCurrentLabelAndRec.AutoSize = True
        Me.lblCurrentLabelAndRec.BackColor = System.Drawing.SystemColors.Info
        Me.lblCurrentLabelAndRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentLabelAndRec.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblCurrentLabelAndRec.Location = New System.Drawing.Point(299, 2)
        Me.lblCurrentLabelAndRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentLabelAndRec.Name = "lblCurrentLabelAndRec"
        Me.lblCurrentLabelAndRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentLabelAndRec.Size = New System.Drawing.Size(154, 17)
        Me.lblCurrentLabelAndRec.TabIndex = 18
        Me.lblCurrentLabelAndRec.Text = "lblCurrentLabelAndRec"
        '
        'lblArtist
        '
        Me.lblArtist.AutoSize = True
        Me.lblArtist.BackColor = System.Drawing.SystemColors.Info
        Me.lblArtist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArtist.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblArtist.Location = New System.Drawing.Point(149, 2)
        Me.lblArtist.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArtist.Size = New System.Drawing.Size(54, 17)
        Me.lblArtist.TabIndex = 19
        Me.lblArtist.Text = "lblArtist"
        '
        'lblCurrentComments
        '
        Me.lblCurrentComments.AutoSize = True
        Me.lblCurrentComments.BackColor = System.Drawing.SystemColors.Info
        Me.lblCurrentComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentComments.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblCurrentComments.Location = New System.Drawing.Point(480, 2)
        Me.lblCurrentComments.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentComments.Name = "lblCurrentComments"
        Me.lblCurrentComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentComments.Size = New System.Drawing.Size(135, 17)
        Me.lblCurrentComments.TabIndex = 20
        Me.lblCurrentComments.Text = "lblCurrentComments"
        Me.lblCurrentComments.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 2
        '
        'panelCheckboxes
        '
        Me.panelCheckboxes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelCheckboxes.Controls.Add(Me.chkCloseWindowWhenLoaded)
        Me.panelCheckboxes.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCheckboxes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCheckboxes.Location = New System.Drawing.Point(21, 414)
        Me.panelCheckboxes.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCheckboxes.Name = "panelCheckboxes"
        Me.panelCheckboxes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCheckboxes.Size = New System.Drawing.Size(268, 23)
        Me.panelCheckboxes.TabIndex = 3
        '
        'chkCloseWindowWhenLoaded
        '
        Me.chkCloseWindowWhenLoaded.BackColor = System.Drawing.Color.Transparent
        Me.chkCloseWindowWhenLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCloseWindowWhenLoaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCloseWindowWhenLoaded.Location = New System.Drawing.Point(0, 0)
        Me.chkCloseWindowWhenLoaded.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCloseWindowWhenLoaded.Name = "chkCloseWindowWhenLoaded"
        Me.chkCloseWindowWhenLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCloseWindowWhenLoaded.Size = New System.Drawing.Size(257, 21)
        Me.chkCloseWindowWhenLoaded.TabIndex = 4
        Me.chkCloseWindowWhenLoaded.Text = "Close window after load music"
        Me.chkCloseWindowWhenLoaded.UseVisualStyleBackColor = False
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblHelp.Location = New System.Drawing.Point(373, 138)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp.Size = New System.Drawing.Size(99, 31)
        Me.lblHelp.TabIndex = 1
        Me.lblHelp.Text = "lblHelp"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(589, 223)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(179, 114)
        Me.GridControl1.TabIndex = 42
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupComments, Me.mnuPopupFlags, Me.mnuPopupRating, Me.ToolStripSeparator1, Me.mnuPopupEdit, Me.ToolStripSeparator2, Me.mnuPopupListen, Me.mnuPopupPlay, Me.ToolStripSeparator3, Me.mnuRemoveItem2, Me.ToolStripSeparator4, Me.mnuViewProperties2, Me.ToolStripSeparator5, Me.mnuAddItemToQuickList2, Me.mnuPopupMusicQueueAdd, Me.ToolStripMenuItem4, Me.mnuPopupCopyMusicFilesToFolder})
        Me.ContextMenuGrid.Name = "ContextMenuGridPopup"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(257, 304)
        '
        'mnuPopupComments
        '
        Me.mnuPopupComments.Name = "mnuPopupComments"
        Me.mnuPopupComments.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupComments.Text = "Comments..."
        '
        'mnuPopupFlags
        '
        Me.mnuPopupFlags.Name = "mnuPopupFlags"
        Me.mnuPopupFlags.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupFlags.Text = "Genre Flags..."
        '
        'mnuPopupRating
        '
        Me.mnuPopupRating.Name = "mnuPopupRating"
        Me.mnuPopupRating.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupRating.Text = "Rating..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupEdit
        '
        Me.mnuPopupEdit.Name = "mnuPopupEdit"
        Me.mnuPopupEdit.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupEdit.Text = "Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupListen
        '
        Me.mnuPopupListen.Name = "mnuPopupListen"
        Me.mnuPopupListen.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupListen.Text = "Listen"
        '
        'mnuPopupPlay
        '
        Me.mnuPopupPlay.Name = "mnuPopupPlay"
        Me.mnuPopupPlay.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupPlay.Text = "Play"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(253, 6)
        '
        'mnuRemoveItem2
        '
        Me.mnuRemoveItem2.Name = "mnuRemoveItem2"
        Me.mnuRemoveItem2.Size = New System.Drawing.Size(256, 24)
        Me.mnuRemoveItem2.Text = "Remove from Grid"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(253, 6)
        '
        'mnuViewProperties2
        '
        Me.mnuViewProperties2.Name = "mnuViewProperties2"
        Me.mnuViewProperties2.Size = New System.Drawing.Size(256, 24)
        Me.mnuViewProperties2.Text = "Properties"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuAddItemToQuickList2
        '
        Me.mnuAddItemToQuickList2.Name = "mnuAddItemToQuickList2"
        Me.mnuAddItemToQuickList2.Size = New System.Drawing.Size(256, 24)
        Me.mnuAddItemToQuickList2.Text = "Add to Quick List"
        '
        'mnuPopupMusicQueueAdd
        '
        Me.mnuPopupMusicQueueAdd.Name = "mnuPopupMusicQueueAdd"
        Me.mnuPopupMusicQueueAdd.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupMusicQueueAdd.Text = "Add to Music Queue"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupCopyMusicFilesToFolder
        '
        Me.mnuPopupCopyMusicFilesToFolder.Name = "mnuPopupCopyMusicFilesToFolder"
        Me.mnuPopupCopyMusicFilesToFolder.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupCopyMusicFilesToFolder.Text = "Copy music files to folder..."
        '
        'GridView1
        '
        Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(639, 433)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 43
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.Location = New System.Drawing.Point(523, 414)
        Me.cmdLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(108, 50)
        Me.cmdLoad.TabIndex = 45
        Me.cmdLoad.Text = "&Load Music"
        Me.cmdLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(244, 539)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 59)
        Me.MusicControl1.TabIndex = 46
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(287, 489)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 47
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'InProgressControl1
        '
        Me.InProgressControl1.BackColor = System.Drawing.SystemColors.Window
        Me.InProgressControl1.BorderVisible = True
        Me.InProgressControl1.CancelButtonVisible = True
        Me.InProgressControl1.CancelMsgboxCaption = ""
        Me.InProgressControl1.CancelPrompt = "Cancel processing?"
        Me.InProgressControl1.ConfirmCancel = True
        Me.InProgressControl1.CounterValue = 0
        Me.InProgressControl1.GaugeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InProgressControl1.GaugePercent = 0
        Me.InProgressControl1.GaugeVisible = True
        Me.InProgressControl1.HalfWidth = False
        Me.InProgressControl1.HourglassCursor = False
        Me.InProgressControl1.IpMessage = ""
        Me.InProgressControl1.IpMsgFontBold = False
        Me.InProgressControl1.IpMsgFontSize = 10.0!
        Me.InProgressControl1.IpMsgUseReverseVideo = False
        Me.InProgressControl1.IsCancelled = True
        Me.InProgressControl1.Location = New System.Drawing.Point(17, 207)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 48
        Me.InProgressControl1.Visible = False
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(735, 140)
        Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridCollapseAll.TabIndex = 130
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'cmdGridExpandAll
        '
        Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(693, 140)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'frmMusicHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(819, 656)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.cmdListen)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdAddToQueue)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.panelCurrentItem)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.panelCheckboxes)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 26)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMusicHistory"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Music History List"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelCurrentItem.ResumeLayout(False)
        Me.panelCurrentItem.PerformLayout()
        Me.panelCheckboxes.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
