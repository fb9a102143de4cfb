Partial Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicEditDb))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddDirectoryWav = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveItemFromDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveItemFromGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefreshGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRenameMusicFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashExit = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddItemToMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQOQI = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddItemToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddGridToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFlagsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLabelsPrivateEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFlags = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash3x = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSaveChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDashIEHH = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMusic1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicTestLoop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashTL = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashOOE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicFilesAddedToday = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicFilesAddedMostRecently = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreviewComments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGridReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddCueSheetsAndLyricsFromDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsFilePathnames = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindNonExistentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindDuplicateFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashItAllAnyway = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsReplaceFolderName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolDashIIWW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsConvertRelative = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsConvertAbsolute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTestExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTestExtractSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsXRefWebNCopies = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsFindScToLearnWoVocals = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsMarkScToLearnVocalsWithToLearn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNorleniaTweakSeveral = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsId3TagReaderTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashToolsB = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClearContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsImportTakeuchi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIWQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCleanUpTitles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTitlesConsistentCapitalization = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsReparseTitleLabelNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsUpdateDateAdded = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsUpdateDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBalancePreset50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsVolumePreset100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsCompareTwoFolders = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFU = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsFindDupLabelAndNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindByID = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashArf = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsClearFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSetFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSetRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashWWQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyMusicFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsExportTitleLabelNumberToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelCurrentItem = New System.Windows.Forms.Panel()
        Me.lblCurrentComments = New System.Windows.Forms.Label()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.lblCurrentLabelAndRec = New System.Windows.Forms.Label()
        Me.lblCurrentItem = New System.Windows.Forms.Label()
        Me.timerEdit = New System.Windows.Forms.Timer(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupComments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupRemoveFromDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRemoveFromGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRenameMusicFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupUpdateDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupQuickListAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupMusicQueueAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupTestLoop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupResetTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupTitleConsistent = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblUniqueId = New System.Windows.Forms.Label()
        Me.NowPlayingControl1 = New csds2.NowPlayingControl()
        Me.InProgressControl1 = New csds2.InProgressControl()
        Me.panelFilterButton = New System.Windows.Forms.Panel()
        Me.lblHiddenFilter = New System.Windows.Forms.Label()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.ContextMenuFilterButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilterButtonSetToGridFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterButtonInvoke = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterButtonEditCaption = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterButtonClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterButtonSwap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterColorBackground = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilterColorText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilterColorUseDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilterSortByTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button()
        Me.cmdGridExpandAll = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupCopyMusicFilesToFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.panelCurrentItem.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilterButton.SuspendLayout()
        Me.ContextMenuFilterButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuMusic, Me.FilterToolStripMenuItem, Me.mnuGrid, Me.mnuTools, Me.mnuView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(845, 28)
        Me.MainMenu1.TabIndex = 51
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuAddDirectoryWav, Me.mnuEditItem, Me.mnuRemoveItemFromDatabase, Me.mnuRemoveItemFromGrid, Me.mnuRefreshGrid, Me.mnuRenameMusicFile, Me.mnuDashExit, Me.mnuAddItemToMusicQueue, Me.mnuDashQOQI, Me.mnuAddItemToQuickList, Me.mnuAddGridToQuickList, Me.mnuDashE, Me.mnuFlagsEdit, Me.mnuLabelsPrivateEdit, Me.mnuDashFlags, Me.mnuSettings, Me.mnuDash3x, Me.mnuFileSaveChanges, Me.mnuFileDashIEHH, Me.mnuDatabaseProperties, Me.mnuClose})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuAdd.Size = New System.Drawing.Size(340, 24)
        Me.mnuAdd.Text = "&Add new music file(s)"
        '
        'mnuAddDirectoryWav
        '
        Me.mnuAddDirectoryWav.Name = "mnuAddDirectoryWav"
        Me.mnuAddDirectoryWav.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddDirectoryWav.Text = "Add new Music Files from Folder..."
        '
        'mnuEditItem
        '
        Me.mnuEditItem.Name = "mnuEditItem"
        Me.mnuEditItem.Size = New System.Drawing.Size(340, 24)
        Me.mnuEditItem.Text = "&Edit item"
        '
        'mnuRemoveItemFromDatabase
        '
        Me.mnuRemoveItemFromDatabase.Name = "mnuRemoveItemFromDatabase"
        Me.mnuRemoveItemFromDatabase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuRemoveItemFromDatabase.Size = New System.Drawing.Size(340, 24)
        Me.mnuRemoveItemFromDatabase.Text = "&Remove item from database"
        '
        'mnuRemoveItemFromGrid
        '
        Me.mnuRemoveItemFromGrid.Name = "mnuRemoveItemFromGrid"
        Me.mnuRemoveItemFromGrid.Size = New System.Drawing.Size(340, 24)
        Me.mnuRemoveItemFromGrid.Text = "Remove item from grid"
        '
        'mnuRefreshGrid
        '
        Me.mnuRefreshGrid.Name = "mnuRefreshGrid"
        Me.mnuRefreshGrid.Size = New System.Drawing.Size(340, 24)
        Me.mnuRefreshGrid.Text = "Refresh grid"
        '
        'mnuRenameMusicFile
        '
        Me.mnuRenameMusicFile.Name = "mnuRenameMusicFile"
        Me.mnuRenameMusicFile.Size = New System.Drawing.Size(340, 24)
        Me.mnuRenameMusicFile.Text = "Rename music file"
        '
        'mnuDashExit
        '
        Me.mnuDashExit.Name = "mnuDashExit"
        Me.mnuDashExit.Size = New System.Drawing.Size(337, 6)
        '
        'mnuAddItemToMusicQueue
        '
        Me.mnuAddItemToMusicQueue.Name = "mnuAddItemToMusicQueue"
        Me.mnuAddItemToMusicQueue.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddItemToMusicQueue.Text = "Add item to Music Queue"
        '
        'mnuDashQOQI
        '
        Me.mnuDashQOQI.Name = "mnuDashQOQI"
        Me.mnuDashQOQI.Size = New System.Drawing.Size(337, 6)
        '
        'mnuAddItemToQuickList
        '
        Me.mnuAddItemToQuickList.Name = "mnuAddItemToQuickList"
        Me.mnuAddItemToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddItemToQuickList.Text = "Add item to Music Quick List"
        '
        'mnuAddGridToQuickList
        '
        Me.mnuAddGridToQuickList.Name = "mnuAddGridToQuickList"
        Me.mnuAddGridToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddGridToQuickList.Text = "Add all items in grid to Music Quick List"
        '
        'mnuDashE
        '
        Me.mnuDashE.Name = "mnuDashE"
        Me.mnuDashE.Size = New System.Drawing.Size(337, 6)
        '
        'mnuFlagsEdit
        '
        Me.mnuFlagsEdit.Name = "mnuFlagsEdit"
        Me.mnuFlagsEdit.Size = New System.Drawing.Size(340, 24)
        Me.mnuFlagsEdit.Text = "&Genre Flags..."
        '
        'mnuLabelsPrivateEdit
        '
        Me.mnuLabelsPrivateEdit.Name = "mnuLabelsPrivateEdit"
        Me.mnuLabelsPrivateEdit.Size = New System.Drawing.Size(340, 24)
        Me.mnuLabelsPrivateEdit.Text = "&Private Labels..."
        '
        'mnuDashFlags
        '
        Me.mnuDashFlags.Name = "mnuDashFlags"
        Me.mnuDashFlags.Size = New System.Drawing.Size(337, 6)
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(340, 24)
        Me.mnuSettings.Text = "Preferences..."
        '
        'mnuDash3x
        '
        Me.mnuDash3x.Name = "mnuDash3x"
        Me.mnuDash3x.Size = New System.Drawing.Size(337, 6)
        '
        'mnuFileSaveChanges
        '
        Me.mnuFileSaveChanges.Name = "mnuFileSaveChanges"
        Me.mnuFileSaveChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveChanges.Size = New System.Drawing.Size(340, 24)
        Me.mnuFileSaveChanges.Text = "&Save changes"
        '
        'mnuFileDashIEHH
        '
        Me.mnuFileDashIEHH.Name = "mnuFileDashIEHH"
        Me.mnuFileDashIEHH.Size = New System.Drawing.Size(337, 6)
        '
        'mnuDatabaseProperties
        '
        Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
        Me.mnuDatabaseProperties.Size = New System.Drawing.Size(340, 24)
        Me.mnuDatabaseProperties.Text = "Database Properties"
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(340, 24)
        Me.mnuClose.Text = "&Close"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicPlayer, Me.mnuDashQQQQ, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuDashMusic1, Me.mnuMusicTestLoop, Me.mnuDashTL, Me.mnuMusicHistoryList, Me.mnuMusicQuickList, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.ToolStripMenuItem14, Me.mnuMusicCompositeHistoryList, Me.mnuDashOOE, Me.mnuMusicLabels})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "&Music"
        '
        'mnuMusicPlayer
        '
        Me.mnuMusicPlayer.Name = "mnuMusicPlayer"
        Me.mnuMusicPlayer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuMusicPlayer.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicPlayer.Text = "CSDS Music &Player"
        '
        'mnuDashQQQQ
        '
        Me.mnuDashQQQQ.Name = "mnuDashQQQQ"
        Me.mnuDashQQQQ.Size = New System.Drawing.Size(356, 6)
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
        'mnuDashMusic1
        '
        Me.mnuDashMusic1.Name = "mnuDashMusic1"
        Me.mnuDashMusic1.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicTestLoop
        '
        Me.mnuMusicTestLoop.Name = "mnuMusicTestLoop"
        Me.mnuMusicTestLoop.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicTestLoop.Text = "Test loop"
        '
        'mnuDashTL
        '
        Me.mnuDashTL.Name = "mnuDashTL"
        Me.mnuDashTL.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicHistoryList.Text = "&History list"
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicQuickList.Text = "&Quick list"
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
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuDashOOE
        '
        Me.mnuDashOOE.Name = "mnuDashOOE"
        Me.mnuDashOOE.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicFilesAddedToday, Me.mnuMusicFilesAddedMostRecently})
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(54, 24)
        Me.FilterToolStripMenuItem.Text = "Filter"
        '
        'mnuMusicFilesAddedToday
        '
        Me.mnuMusicFilesAddedToday.Name = "mnuMusicFilesAddedToday"
        Me.mnuMusicFilesAddedToday.Size = New System.Drawing.Size(250, 24)
        Me.mnuMusicFilesAddedToday.Text = "Music files added today"
        '
        'mnuMusicFilesAddedMostRecently
        '
        Me.mnuMusicFilesAddedMostRecently.Name = "mnuMusicFilesAddedMostRecently"
        Me.mnuMusicFilesAddedMostRecently.Size = New System.Drawing.Size(250, 24)
        Me.mnuMusicFilesAddedMostRecently.Text = "Music files added recently"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize, Me.mnuPreviewComments, Me.ToolStripMenuItem7, Me.mnuGridReport})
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
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(199, 6)
        '
        'mnuGridReport
        '
        Me.mnuGridReport.Name = "mnuGridReport"
        Me.mnuGridReport.Size = New System.Drawing.Size(202, 24)
        Me.mnuGridReport.Text = "Report"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddCueSheetsAndLyricsFromDatabase, Me.ToolStripMenuItem9, Me.mnuToolsFilePathnames, Me.mnuTestExtract, Me.mnuTestExtractSingle, Me.mnuToolsXRefWebNCopies, Me.mnuToolsFindScToLearnWoVocals, Me.mnuToolsMarkScToLearnVocalsWithToLearn, Me.mnuNorleniaTweakSeveral, Me.mnuToolsId3TagReaderTest, Me.mnuDashToolsB, Me.mnuClearContents, Me.mnuExportDatabase, Me.mnuImportDatabase, Me.ToolsImportTakeuchi, Me.mnuDashIWQQ, Me.mnuCleanUpTitles, Me.mnuTitlesConsistentCapitalization, Me.ToolStripMenuItem13, Me.mnuToolsReparseTitleLabelNumber, Me.mnuToolsUpdateDateAdded, Me.mnuToolsUpdateDuration, Me.mnuToolsBalancePreset50, Me.mnuToolsVolumePreset100, Me.mnuToolsCompareTwoFolders, Me.mnuDashFU, Me.mnuToolsFindDupLabelAndNum, Me.mnuFindByID, Me.mnuDashArf, Me.mnuToolsClearFlags, Me.mnuToolsSetFlags, Me.mnuToolsSetRating, Me.mnuDashWWQ, Me.mnuCopyMusicFiles, Me.ToolStripMenuItem11, Me.mnuToolsExportTitleLabelNumberToFile})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuAddCueSheetsAndLyricsFromDatabase
        '
        Me.mnuAddCueSheetsAndLyricsFromDatabase.Name = "mnuAddCueSheetsAndLyricsFromDatabase"
        Me.mnuAddCueSheetsAndLyricsFromDatabase.Size = New System.Drawing.Size(388, 24)
        Me.mnuAddCueSheetsAndLyricsFromDatabase.Text = "Add cue sheets, lyrics, and more..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(385, 6)
        '
        'mnuToolsFilePathnames
        '
        Me.mnuToolsFilePathnames.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindNonExistentFiles, Me.mnuFindDuplicateFiles, Me.mnuDashItAllAnyway, Me.mnuToolsReplaceFolderName, Me.mnuToolDashIIWW, Me.mnuToolsConvertRelative, Me.mnuToolsConvertAbsolute})
        Me.mnuToolsFilePathnames.Name = "mnuToolsFilePathnames"
        Me.mnuToolsFilePathnames.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsFilePathnames.Text = "File pathnames"
        '
        'mnuFindNonExistentFiles
        '
        Me.mnuFindNonExistentFiles.Name = "mnuFindNonExistentFiles"
        Me.mnuFindNonExistentFiles.Size = New System.Drawing.Size(245, 24)
        Me.mnuFindNonExistentFiles.Text = "Find non-existent files"
        '
        'mnuFindDuplicateFiles
        '
        Me.mnuFindDuplicateFiles.Name = "mnuFindDuplicateFiles"
        Me.mnuFindDuplicateFiles.Size = New System.Drawing.Size(245, 24)
        Me.mnuFindDuplicateFiles.Text = "Find duplicate music files"
        '
        'mnuDashItAllAnyway
        '
        Me.mnuDashItAllAnyway.Name = "mnuDashItAllAnyway"
        Me.mnuDashItAllAnyway.Size = New System.Drawing.Size(242, 6)
        '
        'mnuToolsReplaceFolderName
        '
        Me.mnuToolsReplaceFolderName.Name = "mnuToolsReplaceFolderName"
        Me.mnuToolsReplaceFolderName.Size = New System.Drawing.Size(245, 24)
        Me.mnuToolsReplaceFolderName.Text = "Replace Folder Name"
        '
        'mnuToolDashIIWW
        '
        Me.mnuToolDashIIWW.Name = "mnuToolDashIIWW"
        Me.mnuToolDashIIWW.Size = New System.Drawing.Size(242, 6)
        '
        'mnuToolsConvertRelative
        '
        Me.mnuToolsConvertRelative.Name = "mnuToolsConvertRelative"
        Me.mnuToolsConvertRelative.Size = New System.Drawing.Size(245, 24)
        Me.mnuToolsConvertRelative.Text = "Convert to &Relative"
        '
        'mnuToolsConvertAbsolute
        '
        Me.mnuToolsConvertAbsolute.Name = "mnuToolsConvertAbsolute"
        Me.mnuToolsConvertAbsolute.Size = New System.Drawing.Size(245, 24)
        Me.mnuToolsConvertAbsolute.Text = "Convert to &Absolute"
        '
        'mnuTestExtract
        '
        Me.mnuTestExtract.Name = "mnuTestExtract"
        Me.mnuTestExtract.Size = New System.Drawing.Size(388, 24)
        Me.mnuTestExtract.Text = "<Test extract Title, Label, and Number>"
        '
        'mnuTestExtractSingle
        '
        Me.mnuTestExtractSingle.Name = "mnuTestExtractSingle"
        Me.mnuTestExtractSingle.Size = New System.Drawing.Size(388, 24)
        Me.mnuTestExtractSingle.Text = "<Single item Title, Label, and Number>"
        '
        'mnuToolsXRefWebNCopies
        '
        Me.mnuToolsXRefWebNCopies.Name = "mnuToolsXRefWebNCopies"
        Me.mnuToolsXRefWebNCopies.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsXRefWebNCopies.Text = "<XRef Web NCopies>"
        '
        'mnuToolsFindScToLearnWoVocals
        '
        Me.mnuToolsFindScToLearnWoVocals.Name = "mnuToolsFindScToLearnWoVocals"
        Me.mnuToolsFindScToLearnWoVocals.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsFindScToLearnWoVocals.Text = "<Find SC to Learn w/o Vocals>"
        '
        'mnuToolsMarkScToLearnVocalsWithToLearn
        '
        Me.mnuToolsMarkScToLearnVocalsWithToLearn.Name = "mnuToolsMarkScToLearnVocalsWithToLearn"
        Me.mnuToolsMarkScToLearnVocalsWithToLearn.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsMarkScToLearnVocalsWithToLearn.Text = "<Mark SC to Learn Vocals with ""To Learn"">"
        '
        'mnuNorleniaTweakSeveral
        '
        Me.mnuNorleniaTweakSeveral.Name = "mnuNorleniaTweakSeveral"
        Me.mnuNorleniaTweakSeveral.Size = New System.Drawing.Size(388, 24)
        Me.mnuNorleniaTweakSeveral.Text = "Rhythm 701 to 750 --> Rhythm School"
        '
        'mnuToolsId3TagReaderTest
        '
        Me.mnuToolsId3TagReaderTest.Name = "mnuToolsId3TagReaderTest"
        Me.mnuToolsId3TagReaderTest.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsId3TagReaderTest.Text = "Id3TagReader Test"
        '
        'mnuDashToolsB
        '
        Me.mnuDashToolsB.Name = "mnuDashToolsB"
        Me.mnuDashToolsB.Size = New System.Drawing.Size(385, 6)
        '
        'mnuClearContents
        '
        Me.mnuClearContents.Name = "mnuClearContents"
        Me.mnuClearContents.Size = New System.Drawing.Size(388, 24)
        Me.mnuClearContents.Text = "Clear contents of database"
        '
        'mnuExportDatabase
        '
        Me.mnuExportDatabase.Name = "mnuExportDatabase"
        Me.mnuExportDatabase.Size = New System.Drawing.Size(388, 24)
        Me.mnuExportDatabase.Text = "Export (dump database - for backup purposes)"
        '
        'mnuImportDatabase
        '
        Me.mnuImportDatabase.Name = "mnuImportDatabase"
        Me.mnuImportDatabase.Size = New System.Drawing.Size(388, 24)
        Me.mnuImportDatabase.Text = "Import from dump"
        '
        'ToolsImportTakeuchi
        '
        Me.ToolsImportTakeuchi.Name = "ToolsImportTakeuchi"
        Me.ToolsImportTakeuchi.Size = New System.Drawing.Size(388, 24)
        Me.ToolsImportTakeuchi.Text = "Import from Takeuchi SDM file"
        '
        'mnuDashIWQQ
        '
        Me.mnuDashIWQQ.Name = "mnuDashIWQQ"
        Me.mnuDashIWQQ.Size = New System.Drawing.Size(385, 6)
        '
        'mnuCleanUpTitles
        '
        Me.mnuCleanUpTitles.Name = "mnuCleanUpTitles"
        Me.mnuCleanUpTitles.Size = New System.Drawing.Size(388, 24)
        Me.mnuCleanUpTitles.Text = "Titles - clean up"
        '
        'mnuTitlesConsistentCapitalization
        '
        Me.mnuTitlesConsistentCapitalization.Name = "mnuTitlesConsistentCapitalization"
        Me.mnuTitlesConsistentCapitalization.Size = New System.Drawing.Size(388, 24)
        Me.mnuTitlesConsistentCapitalization.Text = "Titles - consistent capitalization"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(385, 6)
        '
        'mnuToolsReparseTitleLabelNumber
        '
        Me.mnuToolsReparseTitleLabelNumber.Name = "mnuToolsReparseTitleLabelNumber"
        Me.mnuToolsReparseTitleLabelNumber.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsReparseTitleLabelNumber.Text = "Re-parse ALL Title+Label+Number"
        '
        'mnuToolsUpdateDateAdded
        '
        Me.mnuToolsUpdateDateAdded.Name = "mnuToolsUpdateDateAdded"
        Me.mnuToolsUpdateDateAdded.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsUpdateDateAdded.Text = "Update date added"
        '
        'mnuToolsUpdateDuration
        '
        Me.mnuToolsUpdateDuration.Name = "mnuToolsUpdateDuration"
        Me.mnuToolsUpdateDuration.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsUpdateDuration.Text = "Update duration"
        '
        'mnuToolsBalancePreset50
        '
        Me.mnuToolsBalancePreset50.Name = "mnuToolsBalancePreset50"
        Me.mnuToolsBalancePreset50.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsBalancePreset50.Text = "Change balance preset to 50"
        '
        'mnuToolsVolumePreset100
        '
        Me.mnuToolsVolumePreset100.Name = "mnuToolsVolumePreset100"
        Me.mnuToolsVolumePreset100.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsVolumePreset100.Text = "Change volume preset to 100"
        '
        'mnuToolsCompareTwoFolders
        '
        Me.mnuToolsCompareTwoFolders.Name = "mnuToolsCompareTwoFolders"
        Me.mnuToolsCompareTwoFolders.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsCompareTwoFolders.Text = "Compare two folders"
        '
        'mnuDashFU
        '
        Me.mnuDashFU.Name = "mnuDashFU"
        Me.mnuDashFU.Size = New System.Drawing.Size(385, 6)
        '
        'mnuToolsFindDupLabelAndNum
        '
        Me.mnuToolsFindDupLabelAndNum.Name = "mnuToolsFindDupLabelAndNum"
        Me.mnuToolsFindDupLabelAndNum.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsFindDupLabelAndNum.Text = "Find duplicates (label + number)"
        '
        'mnuFindByID
        '
        Me.mnuFindByID.Name = "mnuFindByID"
        Me.mnuFindByID.Size = New System.Drawing.Size(388, 24)
        Me.mnuFindByID.Text = "Find by ID"
        '
        'mnuDashArf
        '
        Me.mnuDashArf.Name = "mnuDashArf"
        Me.mnuDashArf.Size = New System.Drawing.Size(385, 6)
        '
        'mnuToolsClearFlags
        '
        Me.mnuToolsClearFlags.Name = "mnuToolsClearFlags"
        Me.mnuToolsClearFlags.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsClearFlags.Text = "Clear genre flag(s)"
        '
        'mnuToolsSetFlags
        '
        Me.mnuToolsSetFlags.Name = "mnuToolsSetFlags"
        Me.mnuToolsSetFlags.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsSetFlags.Text = "Set genre flag(s)"
        '
        'mnuToolsSetRating
        '
        Me.mnuToolsSetRating.Name = "mnuToolsSetRating"
        Me.mnuToolsSetRating.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsSetRating.Text = "Set rating"
        '
        'mnuDashWWQ
        '
        Me.mnuDashWWQ.Name = "mnuDashWWQ"
        Me.mnuDashWWQ.Size = New System.Drawing.Size(385, 6)
        '
        'mnuCopyMusicFiles
        '
        Me.mnuCopyMusicFiles.Name = "mnuCopyMusicFiles"
        Me.mnuCopyMusicFiles.Size = New System.Drawing.Size(388, 24)
        Me.mnuCopyMusicFiles.Text = "Copy music files to folder..."
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(385, 6)
        '
        'mnuToolsExportTitleLabelNumberToFile
        '
        Me.mnuToolsExportTitleLabelNumberToFile.Name = "mnuToolsExportTitleLabelNumberToFile"
        Me.mnuToolsExportTitleLabelNumberToFile.Size = New System.Drawing.Size(388, 24)
        Me.mnuToolsExportTitleLabelNumberToFile.Text = "Export Title-Label-Number to file"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuDashIEEE, Me.mnuProperties})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewCueSheet
        '
        Me.mnuViewCueSheet.Name = "mnuViewCueSheet"
        Me.mnuViewCueSheet.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuViewCueSheet.Size = New System.Drawing.Size(193, 24)
        Me.mnuViewCueSheet.Text = "&Cue sheet"
        '
        'mnuViewLyrics
        '
        Me.mnuViewLyrics.Name = "mnuViewLyrics"
        Me.mnuViewLyrics.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuViewLyrics.Size = New System.Drawing.Size(193, 24)
        Me.mnuViewLyrics.Text = "&Lyrics"
        '
        'mnuDashIEEE
        '
        Me.mnuDashIEEE.Name = "mnuDashIEEE"
        Me.mnuDashIEEE.Size = New System.Drawing.Size(190, 6)
        '
        'mnuProperties
        '
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(193, 24)
        Me.mnuProperties.Text = "&Properties"
        '
        'panelCurrentItem
        '
        Me.panelCurrentItem.BackColor = System.Drawing.SystemColors.Info
        Me.panelCurrentItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentComments)
        Me.panelCurrentItem.Controls.Add(Me.lblArtist)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentLabelAndRec)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentItem)
        Me.panelCurrentItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCurrentItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCurrentItem.Location = New System.Drawing.Point(157, 119)
        Me.panelCurrentItem.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCurrentItem.Name = "panelCurrentItem"
        Me.panelCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCurrentItem.Size = New System.Drawing.Size(619, 26)
        Me.panelCurrentItem.TabIndex = 45
        Me.panelCurrentItem.TabStop = True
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
        Me.lblCurrentComments.TabIndex = 49
        Me.lblCurrentComments.Text = "lblCurrentComments"
        Me.lblCurrentComments.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.lblArtist.TabIndex = 48
        Me.lblArtist.Text = "lblArtist"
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
        Me.lblCurrentLabelAndRec.TabIndex = 47
        Me.lblCurrentLabelAndRec.Text = "lblCurrentLabelAndRec"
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
        Me.lblCurrentItem.TabIndex = 46
        Me.lblCurrentItem.Text = "lblCurrentItem"
        '
        'timerEdit
        '
        Me.timerEdit.Interval = 200
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(559, 241)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(271, 188)
        Me.GridControl1.TabIndex = 42
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupComments, Me.mnuPopupFlags, Me.mnuPopupRating, Me.ToolStripMenuItem1, Me.mnuPopupEdit, Me.ToolStripMenuItem2, Me.mnuPopupPlay, Me.ToolStripMenuItem3, Me.mnuPopupRemoveFromDatabase, Me.mnuPopupRemoveFromGrid, Me.mnuPopupRenameMusicFile, Me.ToolStripMenuItem4, Me.mnuPopupProperties, Me.mnuPopupUpdateDuration, Me.ToolStripMenuItem5, Me.mnuPopupQuickListAdd, Me.mnuPopupMusicQueueAdd, Me.ToolStripMenuItem6, Me.mnuPopupTestLoop, Me.ToolStripMenuItem10, Me.mnuPopupResetTitle, Me.mnuPopupTitleConsistent, Me.ToolStripMenuItem15, Me.mnuPopupCopyMusicFilesToFolder})
        Me.ContextMenuGrid.Name = "ContextMenuGridPopup"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(391, 458)
        '
        'mnuPopupComments
        '
        Me.mnuPopupComments.Name = "mnuPopupComments"
        Me.mnuPopupComments.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupComments.Text = "Comments..."
        '
        'mnuPopupFlags
        '
        Me.mnuPopupFlags.Name = "mnuPopupFlags"
        Me.mnuPopupFlags.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupFlags.Text = "Genre Flags..."
        '
        'mnuPopupRating
        '
        Me.mnuPopupRating.Name = "mnuPopupRating"
        Me.mnuPopupRating.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupRating.Text = "Rating..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupEdit
        '
        Me.mnuPopupEdit.Name = "mnuPopupEdit"
        Me.mnuPopupEdit.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupEdit.Text = "Edit"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupPlay
        '
        Me.mnuPopupPlay.Name = "mnuPopupPlay"
        Me.mnuPopupPlay.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupPlay.Text = "Play"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupRemoveFromDatabase
        '
        Me.mnuPopupRemoveFromDatabase.Name = "mnuPopupRemoveFromDatabase"
        Me.mnuPopupRemoveFromDatabase.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupRemoveFromDatabase.Text = "Remove from Database"
        '
        'mnuPopupRemoveFromGrid
        '
        Me.mnuPopupRemoveFromGrid.Name = "mnuPopupRemoveFromGrid"
        Me.mnuPopupRemoveFromGrid.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupRemoveFromGrid.Text = "Remove from Grid"
        '
        'mnuPopupRenameMusicFile
        '
        Me.mnuPopupRenameMusicFile.Name = "mnuPopupRenameMusicFile"
        Me.mnuPopupRenameMusicFile.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupRenameMusicFile.Text = "Rename Music File"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupProperties
        '
        Me.mnuPopupProperties.Name = "mnuPopupProperties"
        Me.mnuPopupProperties.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupProperties.Text = "Properties"
        '
        'mnuPopupUpdateDuration
        '
        Me.mnuPopupUpdateDuration.Name = "mnuPopupUpdateDuration"
        Me.mnuPopupUpdateDuration.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupUpdateDuration.Text = "Update duration"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupQuickListAdd
        '
        Me.mnuPopupQuickListAdd.Name = "mnuPopupQuickListAdd"
        Me.mnuPopupQuickListAdd.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupQuickListAdd.Text = "Add to Quick List"
        '
        'mnuPopupMusicQueueAdd
        '
        Me.mnuPopupMusicQueueAdd.Name = "mnuPopupMusicQueueAdd"
        Me.mnuPopupMusicQueueAdd.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupMusicQueueAdd.Text = "Add to Music Queue"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupTestLoop
        '
        Me.mnuPopupTestLoop.Name = "mnuPopupTestLoop"
        Me.mnuPopupTestLoop.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupTestLoop.Text = "Test loop"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupResetTitle
        '
        Me.mnuPopupResetTitle.Name = "mnuPopupResetTitle"
        Me.mnuPopupResetTitle.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupResetTitle.Text = "Set title to filename + Skip label determination"
        '
        'mnuPopupTitleConsistent
        '
        Me.mnuPopupTitleConsistent.Name = "mnuPopupTitleConsistent"
        Me.mnuPopupTitleConsistent.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupTitleConsistent.Text = "Title - consistent capitalization"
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
        Me.GridView1.Appearance.FilterPanel.Font = New System.Drawing.Font("Tahoma", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.FilterPanel.Options.UseFont = True
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(119, 50)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 3
        '
        'lblUniqueId
        '
        Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
        Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUniqueId.Location = New System.Drawing.Point(21, 443)
        Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUniqueId.Name = "lblUniqueId"
        Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUniqueId.Size = New System.Drawing.Size(97, 21)
        Me.lblUniqueId.TabIndex = 50
        Me.lblUniqueId.Text = "lblUniqueId"
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(225, 443)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 53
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
        Me.InProgressControl1.Location = New System.Drawing.Point(64, 481)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 55
        Me.InProgressControl1.Visible = False
        '
        'panelFilterButton
        '
        Me.panelFilterButton.BackColor = System.Drawing.Color.Transparent
        Me.panelFilterButton.Controls.Add(Me.lblHiddenFilter)
        Me.panelFilterButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilterButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFilterButton.Location = New System.Drawing.Point(289, 174)
        Me.panelFilterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFilterButton.Name = "panelFilterButton"
        Me.panelFilterButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilterButton.Size = New System.Drawing.Size(524, 60)
        Me.panelFilterButton.TabIndex = 120
        '
        'lblHiddenFilter
        '
        Me.lblHiddenFilter.AutoSize = True
        Me.lblHiddenFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lblHiddenFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenFilter.Location = New System.Drawing.Point(391, 14)
        Me.lblHiddenFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenFilter.Name = "lblHiddenFilter"
        Me.lblHiddenFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenFilter.Size = New System.Drawing.Size(98, 17)
        Me.lblHiddenFilter.TabIndex = 34
        Me.lblHiddenFilter.Text = "lblHiddenFilter"
        Me.lblHiddenFilter.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFilter.Location = New System.Drawing.Point(395, 247)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(105, 31)
        Me.lblFilter.TabIndex = 119
        Me.lblFilter.Text = "lblFilter"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ContextMenuFilterButton
        '
        Me.ContextMenuFilterButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilterButtonSetToGridFilter, Me.ToolStripSeparator1, Me.mnuFilterButtonInvoke, Me.ToolStripSeparator2, Me.mnuFilterButtonEditCaption, Me.ToolStripSeparator3, Me.mnuFilterButtonClear, Me.ToolStripSeparator4, Me.mnuFilterButtonSwap, Me.ToolStripMenuItem8, Me.mnuFilterColorBackground, Me.mnuFilterColorText, Me.mnuFilterColorUseDefault, Me.ToolStripMenuItem12, Me.mnuFilterSortByTitle})
        Me.ContextMenuFilterButton.Name = "ContextMenuFilterButton"
        Me.ContextMenuFilterButton.Size = New System.Drawing.Size(277, 256)
        '
        'mnuFilterButtonSetToGridFilter
        '
        Me.mnuFilterButtonSetToGridFilter.Name = "mnuFilterButtonSetToGridFilter"
        Me.mnuFilterButtonSetToGridFilter.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonSetToGridFilter.Text = "Set to current filter"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonInvoke
        '
        Me.mnuFilterButtonInvoke.Name = "mnuFilterButtonInvoke"
        Me.mnuFilterButtonInvoke.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonInvoke.Text = "Apply filter"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonEditCaption
        '
        Me.mnuFilterButtonEditCaption.Name = "mnuFilterButtonEditCaption"
        Me.mnuFilterButtonEditCaption.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonEditCaption.Text = "Edit caption"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonClear
        '
        Me.mnuFilterButtonClear.Name = "mnuFilterButtonClear"
        Me.mnuFilterButtonClear.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonClear.Text = "Clear filter"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonSwap
        '
        Me.mnuFilterButtonSwap.Name = "mnuFilterButtonSwap"
        Me.mnuFilterButtonSwap.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonSwap.Text = "Swap this button with another"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterColorBackground
        '
        Me.mnuFilterColorBackground.Name = "mnuFilterColorBackground"
        Me.mnuFilterColorBackground.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterColorBackground.Text = "Color - Background"
        '
        'mnuFilterColorText
        '
        Me.mnuFilterColorText.Name = "mnuFilterColorText"
        Me.mnuFilterColorText.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterColorText.Text = "Color - Text"
        '
        'mnuFilterColorUseDefault
        '
        Me.mnuFilterColorUseDefault.Name = "mnuFilterColorUseDefault"
        Me.mnuFilterColorUseDefault.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterColorUseDefault.Text = "Color - Use default"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterSortByTitle
        '
        Me.mnuFilterSortByTitle.Name = "mnuFilterSortByTitle"
        Me.mnuFilterSortByTitle.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterSortByTitle.Text = "Sort by Title"
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(427, 345)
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
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(385, 345)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(387, 6)
        '
        'mnuPopupCopyMusicFilesToFolder
        '
        Me.mnuPopupCopyMusicFilesToFolder.Name = "mnuPopupCopyMusicFilesToFolder"
        Me.mnuPopupCopyMusicFilesToFolder.Size = New System.Drawing.Size(390, 24)
        Me.mnuPopupCopyMusicFilesToFolder.Text = "Copy music files to folder..."
        '
        'frmMusicEditDb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(845, 720)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.panelFilterButton)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.panelCurrentItem)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.lblUniqueId)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(256, 163)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmMusicEditDb"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmMusicEditDb"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelCurrentItem.ResumeLayout(False)
        Me.panelCurrentItem.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFilterButton.ResumeLayout(False)
        Me.panelFilterButton.PerformLayout()
        Me.ContextMenuFilterButton.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
