Partial Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicLoad))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip
        Me.cmdListen = New System.Windows.Forms.Button
        Me.cmdAddToQueue = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoadMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddItemToMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIQO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddItemToQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddGridToQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIEI = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIOO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectInvert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectRandomRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCsdsMusicPlayer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashOWO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQQOO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQOIQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreviewComments = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGridReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyMusicFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWebUploadClips = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsElsatecUpdateSql = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWebUploadRatingBpmDuration = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsRenameMusicFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsClearGenreFlags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsSetGenreFlags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsSetBalance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListViewList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashOAOAO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQTRI = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.panelCurrentItem = New System.Windows.Forms.Panel
        Me.lblCurrentComments = New System.Windows.Forms.Label
        Me.lblArtist = New System.Windows.Forms.Label
        Me.lblCurrentLabelAndRec = New System.Windows.Forms.Label
        Me.lblCurrentItem = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.panelCheckboxes = New System.Windows.Forms.Panel
        Me.chkCloseWindowWhenLoaded = New System.Windows.Forms.CheckBox
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip
        Me.mnuPopupComments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupFlags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupRating = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearGenreFlags2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetGenreFlags2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupListen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupPlay = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupQuickListAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupMusicQueueAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupCopyMusicFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.MusicControl1 = New MusicControl
        Me.NowPlayingControl1 = New NowPlayingControl
        Me.InProgressControl1 = New InProgressControl
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer
        Me.panelFilterButton = New System.Windows.Forms.Panel
        Me.lblHiddenFilter = New System.Windows.Forms.Label
        Me.lblFilter = New System.Windows.Forms.Label
        Me.ContextMenuFilterButton = New System.Windows.Forms.ContextMenuStrip
        Me.mnuFilterButtonSetToGridFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonInvoke = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonEditCaption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonSwap = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterColorBackground = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilterColorText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilterColorUseDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterSortByTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.MainMenu1.SuspendLayout()
        Me.panelCurrentItem.SuspendLayout()
        Me.panelCheckboxes.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilterButton.SuspendLayout()
        Me.ContextMenuFilterButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdListen
        '
        Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListen.Location = New System.Drawing.Point(16, 521)
        Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListen.Name = "cmdListen"
        Me.cmdListen.Size = New System.Drawing.Size(131, 31)
        Me.cmdListen.TabIndex = 58
        Me.cmdListen.Text = " F12 - Listen"
        Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdListen, "Listen to selected item")
        Me.cmdListen.UseVisualStyleBackColor = False
        '
        'cmdAddToQueue
        '
        Me.cmdAddToQueue.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddToQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddToQueue.Location = New System.Drawing.Point(405, 482)
        Me.cmdAddToQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddToQueue.Name = "cmdAddToQueue"
        Me.cmdAddToQueue.Size = New System.Drawing.Size(108, 50)
        Me.cmdAddToQueue.TabIndex = 53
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
        Me.MainMenu1.Size = New System.Drawing.Size(796, 28)
        Me.MainMenu1.TabIndex = 50
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoadMusic, Me.ToolStripMenuItem1, Me.mnuAddItemToMusicQueue, Me.mnuDashIQO, Me.mnuAddItemToQuickList, Me.mnuAddGridToQuickList, Me.ToolStripMenuItem2, Me.mnuPreferences, Me.mnuDashIEI, Me.mnuFileClose})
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
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(337, 6)
        '
        'mnuAddItemToMusicQueue
        '
        Me.mnuAddItemToMusicQueue.Name = "mnuAddItemToMusicQueue"
        Me.mnuAddItemToMusicQueue.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddItemToMusicQueue.Text = "Add item(s) to Music Queue"
        '
        'mnuDashIQO
        '
        Me.mnuDashIQO.Name = "mnuDashIQO"
        Me.mnuDashIQO.Size = New System.Drawing.Size(337, 6)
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
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(337, 6)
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
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(340, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuEditTop
        '
        Me.mnuEditTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditItem, Me.mnuDashIIOO, Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuEditSelectInvert, Me.mnuSelectRandomRow})
        Me.mnuEditTop.Name = "mnuEditTop"
        Me.mnuEditTop.Size = New System.Drawing.Size(47, 24)
        Me.mnuEditTop.Text = "&Edit"
        '
        'mnuEditItem
        '
        Me.mnuEditItem.Name = "mnuEditItem"
        Me.mnuEditItem.Size = New System.Drawing.Size(262, 24)
        Me.mnuEditItem.Text = "&Edit selected item"
        '
        'mnuDashIIOO
        '
        Me.mnuDashIIOO.Name = "mnuDashIIOO"
        Me.mnuDashIIOO.Size = New System.Drawing.Size(259, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(262, 24)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'mnuEditSelectNone
        '
        Me.mnuEditSelectNone.Name = "mnuEditSelectNone"
        Me.mnuEditSelectNone.Size = New System.Drawing.Size(262, 24)
        Me.mnuEditSelectNone.Text = "Select &None"
        '
        'mnuEditSelectInvert
        '
        Me.mnuEditSelectInvert.Name = "mnuEditSelectInvert"
        Me.mnuEditSelectInvert.Size = New System.Drawing.Size(262, 24)
        Me.mnuEditSelectInvert.Text = "Select Invert"
        '
        'mnuSelectRandomRow
        '
        Me.mnuSelectRandomRow.Name = "mnuSelectRandomRow"
        Me.mnuSelectRandomRow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuSelectRandomRow.Size = New System.Drawing.Size(262, 24)
        Me.mnuSelectRandomRow.Text = "Select Random Row"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCsdsMusicPlayer, Me.mnuDashOWO, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuDashQQOO, Me.mnuMusicHistoryList, Me.mnuMusicQuickList, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.ToolStripMenuItem9, Me.mnuMusicCompositeHistoryList, Me.mnuDashQOIQ, Me.mnuMusicLabels})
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
        'mnuDashOWO
        '
        Me.mnuDashOWO.Name = "mnuDashOWO"
        Me.mnuDashOWO.Size = New System.Drawing.Size(356, 6)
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
        'mnuDashQQOO
        '
        Me.mnuDashQQOO.Name = "mnuDashQQOO"
        Me.mnuDashQQOO.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicHistoryList.Text = "History List"
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicQuickList.Text = "Quick List"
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
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuDashQOIQ
        '
        Me.mnuDashQOIQ.Name = "mnuDashQOIQ"
        Me.mnuDashQOIQ.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize, Me.mnuPreviewComments, Me.ToolStripMenuItem12, Me.mnuGridReport})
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
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(199, 6)
        '
        'mnuGridReport
        '
        Me.mnuGridReport.Name = "mnuGridReport"
        Me.mnuGridReport.Size = New System.Drawing.Size(202, 24)
        Me.mnuGridReport.Text = "Report"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyMusicFiles, Me.mnuWebUploadClips, Me.mnuToolsElsatecUpdateSql, Me.mnuWebUploadRatingBpmDuration, Me.ToolStripMenuItem10, Me.mnuToolsRenameMusicFiles, Me.ToolStripMenuItem11, Me.mnuToolsClearGenreFlags, Me.mnuToolsSetGenreFlags, Me.ToolStripMenuItem14, Me.mnuToolsSetBalance})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuCopyMusicFiles
        '
        Me.mnuCopyMusicFiles.Name = "mnuCopyMusicFiles"
        Me.mnuCopyMusicFiles.Size = New System.Drawing.Size(351, 24)
        Me.mnuCopyMusicFiles.Text = "Copy music files to folder..."
        '
        'mnuWebUploadClips
        '
        Me.mnuWebUploadClips.Name = "mnuWebUploadClips"
        Me.mnuWebUploadClips.Size = New System.Drawing.Size(351, 24)
        Me.mnuWebUploadClips.Text = "<Web Upload Clips of Selected Files>"
        '
        'mnuToolsElsatecUpdateSql
        '
        Me.mnuToolsElsatecUpdateSql.Name = "mnuToolsElsatecUpdateSql"
        Me.mnuToolsElsatecUpdateSql.Size = New System.Drawing.Size(351, 24)
        Me.mnuToolsElsatecUpdateSql.Text = "<Elsatec Update SQL>"
        '
        'mnuWebUploadRatingBpmDuration
        '
        Me.mnuWebUploadRatingBpmDuration.Name = "mnuWebUploadRatingBpmDuration"
        Me.mnuWebUploadRatingBpmDuration.Size = New System.Drawing.Size(351, 24)
        Me.mnuWebUploadRatingBpmDuration.Text = "<Upload Rating, Bpm, Duration TO web>"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(348, 6)
        '
        'mnuToolsRenameMusicFiles
        '
        Me.mnuToolsRenameMusicFiles.Name = "mnuToolsRenameMusicFiles"
        Me.mnuToolsRenameMusicFiles.Size = New System.Drawing.Size(351, 24)
        Me.mnuToolsRenameMusicFiles.Text = "Rename music files..."
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(348, 6)
        '
        'mnuToolsClearGenreFlags
        '
        Me.mnuToolsClearGenreFlags.Name = "mnuToolsClearGenreFlags"
        Me.mnuToolsClearGenreFlags.Size = New System.Drawing.Size(351, 24)
        Me.mnuToolsClearGenreFlags.Text = "Clear Genre Flag(s) for selected items"
        '
        'mnuToolsSetGenreFlags
        '
        Me.mnuToolsSetGenreFlags.Name = "mnuToolsSetGenreFlags"
        Me.mnuToolsSetGenreFlags.Size = New System.Drawing.Size(351, 24)
        Me.mnuToolsSetGenreFlags.Text = "Set Genre Flag(s) for selected items"
        '
        'mnuToolsSetBalance
        '
        Me.mnuToolsSetBalance.Name = "mnuToolsSetBalance"
        Me.mnuToolsSetBalance.Size = New System.Drawing.Size(351, 24)
        Me.mnuToolsSetBalance.Text = "Set Balance Preset for selected items"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListViewList, Me.mnuDashOAOAO, Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuDashQTRI, Me.mnuViewProperties})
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
        'mnuDashOAOAO
        '
        Me.mnuDashOAOAO.Name = "mnuDashOAOAO"
        Me.mnuDashOAOAO.Size = New System.Drawing.Size(266, 6)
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
        'mnuDashQTRI
        '
        Me.mnuDashQTRI.Name = "mnuDashQTRI"
        Me.mnuDashQTRI.Size = New System.Drawing.Size(266, 6)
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
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentComments)
        Me.panelCurrentItem.Controls.Add(Me.lblArtist)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentLabelAndRec)
        Me.panelCurrentItem.Controls.Add(Me.lblCurrentItem)
        Me.panelCurrentItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCurrentItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCurrentItem.Location = New System.Drawing.Point(35, 143)
        Me.panelCurrentItem.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCurrentItem.Name = "panelCurrentItem"
        Me.panelCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCurrentItem.Size = New System.Drawing.Size(619, 26)
        Me.panelCurrentItem.TabIndex = 49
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
        Me.lblCurrentComments.TabIndex = 53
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
        Me.lblArtist.TabIndex = 52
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
        Me.lblCurrentLabelAndRec.TabIndex = 51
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
        Me.lblCurrentItem.TabIndex = 50
        Me.lblCurrentItem.Text = "lblCurrentItem"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 33
        '
        'panelCheckboxes
        '
        Me.panelCheckboxes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelCheckboxes.Controls.Add(Me.chkCloseWindowWhenLoaded)
        Me.panelCheckboxes.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCheckboxes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCheckboxes.Location = New System.Drawing.Point(11, 463)
        Me.panelCheckboxes.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCheckboxes.Name = "panelCheckboxes"
        Me.panelCheckboxes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCheckboxes.Size = New System.Drawing.Size(279, 25)
        Me.panelCheckboxes.TabIndex = 39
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
        Me.chkCloseWindowWhenLoaded.TabIndex = 40
        Me.chkCloseWindowWhenLoaded.Text = "Close window after load music"
        Me.chkCloseWindowWhenLoaded.UseVisualStyleBackColor = False
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(35, 194)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(532, 192)
        Me.GridControl1.TabIndex = 51
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupComments, Me.mnuPopupFlags, Me.mnuPopupRating, Me.mnuClearGenreFlags2, Me.mnuSetGenreFlags2, Me.ToolStripSeparator1, Me.mnuPopupEdit, Me.ToolStripSeparator2, Me.mnuPopupListen, Me.mnuPopupLoad, Me.mnuPopupPlay, Me.ToolStripSeparator3, Me.mnuPopupProperties, Me.ToolStripSeparator5, Me.mnuPopupQuickListAdd, Me.mnuPopupMusicQueueAdd, Me.ToolStripMenuItem13, Me.mnuPopupCopyMusicFiles})
        Me.ContextMenuGrid.Name = "ContextMenuGridPopup"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(326, 346)
        '
        'mnuPopupComments
        '
        Me.mnuPopupComments.Name = "mnuPopupComments"
        Me.mnuPopupComments.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupComments.Text = "Comments..."
        '
        'mnuPopupFlags
        '
        Me.mnuPopupFlags.Name = "mnuPopupFlags"
        Me.mnuPopupFlags.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupFlags.Text = "Genre Flags..."
        '
        'mnuPopupRating
        '
        Me.mnuPopupRating.Name = "mnuPopupRating"
        Me.mnuPopupRating.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupRating.Text = "Rating..."
        '
        'mnuClearGenreFlags2
        '
        Me.mnuClearGenreFlags2.Name = "mnuClearGenreFlags2"
        Me.mnuClearGenreFlags2.Size = New System.Drawing.Size(325, 24)
        Me.mnuClearGenreFlags2.Text = "Clear Genre Flag(s) for selected items"
        '
        'mnuSetGenreFlags2
        '
        Me.mnuSetGenreFlags2.Name = "mnuSetGenreFlags2"
        Me.mnuSetGenreFlags2.Size = New System.Drawing.Size(325, 24)
        Me.mnuSetGenreFlags2.Text = "Set Genre Flag(s) for selected items"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(322, 6)
        '
        'mnuPopupEdit
        '
        Me.mnuPopupEdit.Name = "mnuPopupEdit"
        Me.mnuPopupEdit.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupEdit.Text = "Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(322, 6)
        '
        'mnuPopupListen
        '
        Me.mnuPopupListen.Name = "mnuPopupListen"
        Me.mnuPopupListen.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupListen.Text = "Listen"
        '
        'mnuPopupLoad
        '
        Me.mnuPopupLoad.Name = "mnuPopupLoad"
        Me.mnuPopupLoad.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupLoad.Text = "Load"
        '
        'mnuPopupPlay
        '
        Me.mnuPopupPlay.Name = "mnuPopupPlay"
        Me.mnuPopupPlay.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupPlay.Text = "Play"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(322, 6)
        '
        'mnuPopupProperties
        '
        Me.mnuPopupProperties.Name = "mnuPopupProperties"
        Me.mnuPopupProperties.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupProperties.Text = "Properties"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(322, 6)
        '
        'mnuPopupQuickListAdd
        '
        Me.mnuPopupQuickListAdd.Name = "mnuPopupQuickListAdd"
        Me.mnuPopupQuickListAdd.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupQuickListAdd.Text = "Add to Quick List"
        '
        'mnuPopupMusicQueueAdd
        '
        Me.mnuPopupMusicQueueAdd.Name = "mnuPopupMusicQueueAdd"
        Me.mnuPopupMusicQueueAdd.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupMusicQueueAdd.Text = "Add to Music Queue"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(322, 6)
        '
        'mnuPopupCopyMusicFiles
        '
        Me.mnuPopupCopyMusicFiles.Name = "mnuPopupCopyMusicFiles"
        Me.mnuPopupCopyMusicFiles.Size = New System.Drawing.Size(325, 24)
        Me.mnuPopupCopyMusicFiles.Text = "Copy music files to folder..."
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
        Me.cmdClose.Location = New System.Drawing.Point(649, 482)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 52
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.Location = New System.Drawing.Point(523, 482)
        Me.cmdLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(108, 50)
        Me.cmdLoad.TabIndex = 54
        Me.cmdLoad.Text = "&Load Music"
        Me.cmdLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(469, 394)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 59)
        Me.MusicControl1.TabIndex = 55
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(11, 394)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 56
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
        Me.InProgressControl1.Location = New System.Drawing.Point(109, 177)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 57
        Me.InProgressControl1.Visible = False
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'panelFilterButton
        '
        Me.panelFilterButton.BackColor = System.Drawing.Color.Transparent
        Me.panelFilterButton.Controls.Add(Me.lblHiddenFilter)
        Me.panelFilterButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilterButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFilterButton.Location = New System.Drawing.Point(233, 33)
        Me.panelFilterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFilterButton.Name = "panelFilterButton"
        Me.panelFilterButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilterButton.Size = New System.Drawing.Size(524, 60)
        Me.panelFilterButton.TabIndex = 119
        '
        'lblHiddenFilter
        '
        Me.lblHiddenFilter.AutoSize = True
        Me.lblHiddenFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lblHiddenFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenFilter.Location = New System.Drawing.Point(376, 11)
        Me.lblHiddenFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenFilter.Name = "lblHiddenFilter"
        Me.lblHiddenFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenFilter.Size = New System.Drawing.Size(98, 17)
        Me.lblHiddenFilter.TabIndex = 121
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
        Me.lblFilter.Location = New System.Drawing.Point(443, 97)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(105, 31)
        Me.lblFilter.TabIndex = 120
        Me.lblFilter.Text = "lblFilter"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ContextMenuFilterButton
        '
        Me.ContextMenuFilterButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilterButtonSetToGridFilter, Me.ToolStripMenuItem6, Me.mnuFilterButtonInvoke, Me.ToolStripMenuItem4, Me.mnuFilterButtonEditCaption, Me.ToolStripMenuItem3, Me.mnuFilterButtonClear, Me.ToolStripMenuItem5, Me.mnuFilterButtonSwap, Me.ToolStripMenuItem7, Me.mnuFilterColorBackground, Me.mnuFilterColorText, Me.mnuFilterColorUseDefault, Me.ToolStripMenuItem8, Me.mnuFilterSortByTitle})
        Me.ContextMenuFilterButton.Name = "ContextMenuFilterButton"
        Me.ContextMenuFilterButton.Size = New System.Drawing.Size(277, 256)
        '
        'mnuFilterButtonSetToGridFilter
        '
        Me.mnuFilterButtonSetToGridFilter.Name = "mnuFilterButtonSetToGridFilter"
        Me.mnuFilterButtonSetToGridFilter.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonSetToGridFilter.Text = "Set to current filter"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonInvoke
        '
        Me.mnuFilterButtonInvoke.Name = "mnuFilterButtonInvoke"
        Me.mnuFilterButtonInvoke.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonInvoke.Text = "Apply filter"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonEditCaption
        '
        Me.mnuFilterButtonEditCaption.Name = "mnuFilterButtonEditCaption"
        Me.mnuFilterButtonEditCaption.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonEditCaption.Text = "Edit caption"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonClear
        '
        Me.mnuFilterButtonClear.Name = "mnuFilterButtonClear"
        Me.mnuFilterButtonClear.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonClear.Text = "Clear filter"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(273, 6)
        '
        'mnuFilterButtonSwap
        '
        Me.mnuFilterButtonSwap.Name = "mnuFilterButtonSwap"
        Me.mnuFilterButtonSwap.Size = New System.Drawing.Size(276, 24)
        Me.mnuFilterButtonSwap.Text = "Swap this button with another"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(273, 6)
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
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(273, 6)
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
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(693, 313)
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
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(652, 313)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(348, 6)
        '
        'frmMusicLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(796, 560)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.panelFilterButton)
        Me.Controls.Add(Me.cmdListen)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdAddToQueue)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.panelCheckboxes)
        Me.Controls.Add(Me.panelCurrentItem)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 32)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMusicLoad"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Music Database"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelCurrentItem.ResumeLayout(False)
        Me.panelCurrentItem.PerformLayout()
        Me.panelCheckboxes.ResumeLayout(False)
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
