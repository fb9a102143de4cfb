Imports csds2
Partial Class frmMusicQuicklist
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicQuicklist))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkRemoveWhenLoaded = New System.Windows.Forms.CheckBox
        Me.cmdListen = New System.Windows.Forms.Button
        Me.cmdAddToQueue = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLoadMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddItemToMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashFileHistory = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashMrs = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditComments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditGenreFlags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRating = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQQO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditRemoveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMoveTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashEdit = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditShuffle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectInvert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectRandomRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCsdsMusicPlayer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIQO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQOQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreviewComments = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGridReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditClearList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQQOF = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCopyMusicFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashOOOII = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExportToFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsTagReaderTest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListViewList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashZAQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQQE = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.panelCurrentItem = New System.Windows.Forms.Panel
        Me.lblCurrentItem = New System.Windows.Forms.Label
        Me.lblCurrentLabelAndRec = New System.Windows.Forms.Label
        Me.lblArtist = New System.Windows.Forms.Label
        Me.lblCurrentComments = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.panelCheckboxes = New System.Windows.Forms.Panel
        Me.chkCloseWindowWhenLoaded = New System.Windows.Forms.CheckBox
        Me.chkPlaylistMode = New System.Windows.Forms.CheckBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.lblHiddenFilter = New System.Windows.Forms.Label
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupComments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupFlags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupRating = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupListen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupPlay = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMoveTop2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveUp2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveSelect2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveDown2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveBottom2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupRemoveFromGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupMusicQueueAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.InProgressControl1 = New InProgressControl
        Me.NowPlayingControl1 = New NowPlayingControl
        Me.MusicControl1 = New MusicControl
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.panelFilterButton = New System.Windows.Forms.Panel
        Me.ContextMenuFilterButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilterButtonSetToGridFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonInvoke = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonEditCaption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterButtonSwap = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterColorBackground = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilterColorText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilterColorUseDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilterSortByTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupCopyMusicFilesToFolder = New System.Windows.Forms.ToolStripMenuItem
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
        'chkRemoveWhenLoaded
        '
        Me.chkRemoveWhenLoaded.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveWhenLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveWhenLoaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveWhenLoaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRemoveWhenLoaded.Location = New System.Drawing.Point(0, 20)
        Me.chkRemoveWhenLoaded.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRemoveWhenLoaded.Name = "chkRemoveWhenLoaded"
        Me.chkRemoveWhenLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRemoveWhenLoaded.Size = New System.Drawing.Size(289, 21)
        Me.chkRemoveWhenLoaded.TabIndex = 40
        Me.chkRemoveWhenLoaded.Text = "Remove on load or add to queue"
        Me.ToolTip1.SetToolTip(Me.chkRemoveWhenLoaded, "Remove item from list if loaded in music player or added to music queue")
        Me.chkRemoveWhenLoaded.UseVisualStyleBackColor = False
        '
        'cmdListen
        '
        Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListen.Location = New System.Drawing.Point(308, 395)
        Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListen.Name = "cmdListen"
        Me.cmdListen.Size = New System.Drawing.Size(131, 31)
        Me.cmdListen.TabIndex = 63
        Me.cmdListen.Text = " F12 - Listen"
        Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdListen, "Listen to selected item")
        Me.cmdListen.UseVisualStyleBackColor = False
        '
        'cmdAddToQueue
        '
        Me.cmdAddToQueue.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddToQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddToQueue.Location = New System.Drawing.Point(529, 394)
        Me.cmdAddToQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddToQueue.Name = "cmdAddToQueue"
        Me.cmdAddToQueue.Size = New System.Drawing.Size(108, 50)
        Me.cmdAddToQueue.TabIndex = 58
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
        Me.MainMenu1.Size = New System.Drawing.Size(980, 28)
        Me.MainMenu1.TabIndex = 55
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuLoadMusic, Me.ToolStripMenuItem2, Me.mnuAddItemToMusicQueue, Me.mnuFileDash2, Me.mnuFileEdit, Me.mnuFileRename, Me.mnuFileCopy, Me.mnuFileDelete, Me.ToolStripMenuItem8, Me.mnuPreferences, Me.mnuFileDash1, Me.mnuFileHistoryPlaceHolder, Me.mnuDashFileHistory, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileNew.Text = "&New quick list"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileOpen.Text = "&Open quick list..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(260, 6)
        '
        'mnuLoadMusic
        '
        Me.mnuLoadMusic.Name = "mnuLoadMusic"
        Me.mnuLoadMusic.Size = New System.Drawing.Size(263, 24)
        Me.mnuLoadMusic.Text = "Load Music"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(260, 6)
        '
        'mnuAddItemToMusicQueue
        '
        Me.mnuAddItemToMusicQueue.Name = "mnuAddItemToMusicQueue"
        Me.mnuAddItemToMusicQueue.Size = New System.Drawing.Size(263, 24)
        Me.mnuAddItemToMusicQueue.Text = "Add item(s) to Music Queue"
        '
        'mnuFileDash2
        '
        Me.mnuFileDash2.Name = "mnuFileDash2"
        Me.mnuFileDash2.Size = New System.Drawing.Size(260, 6)
        '
        'mnuFileEdit
        '
        Me.mnuFileEdit.Name = "mnuFileEdit"
        Me.mnuFileEdit.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileEdit.Text = "&Edit Info for quick list"
        '
        'mnuFileRename
        '
        Me.mnuFileRename.Name = "mnuFileRename"
        Me.mnuFileRename.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileRename.Text = "Rename this quick list"
        '
        'mnuFileCopy
        '
        Me.mnuFileCopy.Name = "mnuFileCopy"
        Me.mnuFileCopy.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileCopy.Text = "&Copy this quick list"
        '
        'mnuFileDelete
        '
        Me.mnuFileDelete.Name = "mnuFileDelete"
        Me.mnuFileDelete.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileDelete.Text = "&Delete this quick list"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(260, 6)
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Size = New System.Drawing.Size(263, 24)
        Me.mnuPreferences.Text = "Preferences..."
        '
        'mnuFileDash1
        '
        Me.mnuFileDash1.Name = "mnuFileDash1"
        Me.mnuFileDash1.Size = New System.Drawing.Size(260, 6)
        '
        'mnuFileHistoryPlaceHolder
        '
        Me.mnuFileHistoryPlaceHolder.Name = "mnuFileHistoryPlaceHolder"
        Me.mnuFileHistoryPlaceHolder.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileHistoryPlaceHolder.Text = "mnuFileHistoryPlaceHolder"
        '
        'mnuDashFileHistory
        '
        Me.mnuDashFileHistory.Name = "mnuDashFileHistory"
        Me.mnuDashFileHistory.Size = New System.Drawing.Size(260, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(263, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuEditTop
        '
        Me.mnuEditTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewItem, Me.mnuDashMrs, Me.mnuEditItem, Me.ToolStripMenuItem10, Me.mnuEditComments, Me.mnuEditGenreFlags, Me.mnuEditRating, Me.mnuDashQQO, Me.mnuEditRemoveItem, Me.ToolStripMenuItem7, Me.mnuMoveTop, Me.mnuMoveUp, Me.mnuMoveSelect, Me.mnuMoveDown, Me.mnuMoveBottom, Me.mnuDashEdit, Me.mnuEditShuffle, Me.mnuDashQ, Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuEditSelectInvert, Me.mnuSelectRandomRow})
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
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(288, 6)
        '
        'mnuEditComments
        '
        Me.mnuEditComments.Name = "mnuEditComments"
        Me.mnuEditComments.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditComments.Text = "Comments..."
        '
        'mnuEditGenreFlags
        '
        Me.mnuEditGenreFlags.Name = "mnuEditGenreFlags"
        Me.mnuEditGenreFlags.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditGenreFlags.Text = "Genre Flags..."
        '
        'mnuEditRating
        '
        Me.mnuEditRating.Name = "mnuEditRating"
        Me.mnuEditRating.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditRating.Text = "Rating..."
        '
        'mnuDashQQO
        '
        Me.mnuDashQQO.Name = "mnuDashQQO"
        Me.mnuDashQQO.Size = New System.Drawing.Size(288, 6)
        '
        'mnuEditRemoveItem
        '
        Me.mnuEditRemoveItem.Name = "mnuEditRemoveItem"
        Me.mnuEditRemoveItem.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditRemoveItem.Text = "&Remove selected item(s)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(288, 6)
        '
        'mnuMoveTop
        '
        Me.mnuMoveTop.Name = "mnuMoveTop"
        Me.mnuMoveTop.Size = New System.Drawing.Size(291, 24)
        Me.mnuMoveTop.Text = "Move to top of list"
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(291, 24)
        Me.mnuMoveUp.Text = "Move up one position"
        '
        'mnuMoveSelect
        '
        Me.mnuMoveSelect.Name = "mnuMoveSelect"
        Me.mnuMoveSelect.Size = New System.Drawing.Size(291, 24)
        Me.mnuMoveSelect.Text = "Move to specified position"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(291, 24)
        Me.mnuMoveDown.Text = "Move down one position"
        '
        'mnuMoveBottom
        '
        Me.mnuMoveBottom.Name = "mnuMoveBottom"
        Me.mnuMoveBottom.Size = New System.Drawing.Size(291, 24)
        Me.mnuMoveBottom.Text = "Move to bottom of list"
        '
        'mnuDashEdit
        '
        Me.mnuDashEdit.Name = "mnuDashEdit"
        Me.mnuDashEdit.Size = New System.Drawing.Size(288, 6)
        '
        'mnuEditShuffle
        '
        Me.mnuEditShuffle.Name = "mnuEditShuffle"
        Me.mnuEditShuffle.Size = New System.Drawing.Size(291, 24)
        Me.mnuEditShuffle.Text = "Shuffle items within list"
        '
        'mnuDashQ
        '
        Me.mnuDashQ.Name = "mnuDashQ"
        Me.mnuDashQ.Size = New System.Drawing.Size(288, 6)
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
        'mnuSelectRandomRow
        '
        Me.mnuSelectRandomRow.Name = "mnuSelectRandomRow"
        Me.mnuSelectRandomRow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuSelectRandomRow.Size = New System.Drawing.Size(291, 24)
        Me.mnuSelectRandomRow.Text = "Select Random Row"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCsdsMusicPlayer, Me.mnuDashIQO, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuMusicDash1, Me.mnuMusicHistoryList, Me.mnuMusicDatabase, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.ToolStripMenuItem14, Me.mnuMusicCompositeHistoryList, Me.mnuDashQOQ, Me.mnuMusicLabels})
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
        'mnuMusicDash1
        '
        Me.mnuMusicDash1.Name = "mnuMusicDash1"
        Me.mnuMusicDash1.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicHistoryList.Text = "History List"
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
        'mnuDashQOQ
        '
        Me.mnuDashQOQ.Name = "mnuDashQOQ"
        Me.mnuDashQOQ.Size = New System.Drawing.Size(356, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(359, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize, Me.mnuPreviewComments, Me.ToolStripMenuItem15, Me.mnuGridReport})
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
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(199, 6)
        '
        'mnuGridReport
        '
        Me.mnuGridReport.Name = "mnuGridReport"
        Me.mnuGridReport.Size = New System.Drawing.Size(202, 24)
        Me.mnuGridReport.Text = "Report"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditClearList, Me.mnuDashQQOF, Me.mnuCopyMusicFiles, Me.mnuDashOOOII, Me.mnuExportToFile, Me.mnuImportFromFile, Me.ToolStripMenuItem13, Me.mnuToolsTagReaderTest})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuEditClearList
        '
        Me.mnuEditClearList.Name = "mnuEditClearList"
        Me.mnuEditClearList.Size = New System.Drawing.Size(288, 24)
        Me.mnuEditClearList.Text = "&Clear the quick list"
        '
        'mnuDashQQOF
        '
        Me.mnuDashQQOF.Name = "mnuDashQQOF"
        Me.mnuDashQQOF.Size = New System.Drawing.Size(285, 6)
        '
        'mnuCopyMusicFiles
        '
        Me.mnuCopyMusicFiles.Name = "mnuCopyMusicFiles"
        Me.mnuCopyMusicFiles.Size = New System.Drawing.Size(288, 24)
        Me.mnuCopyMusicFiles.Text = "Copy music files to folder..."
        '
        'mnuDashOOOII
        '
        Me.mnuDashOOOII.Name = "mnuDashOOOII"
        Me.mnuDashOOOII.Size = New System.Drawing.Size(285, 6)
        '
        'mnuExportToFile
        '
        Me.mnuExportToFile.Name = "mnuExportToFile"
        Me.mnuExportToFile.Size = New System.Drawing.Size(288, 24)
        Me.mnuExportToFile.Text = "Export music quick list to file"
        '
        'mnuImportFromFile
        '
        Me.mnuImportFromFile.Name = "mnuImportFromFile"
        Me.mnuImportFromFile.Size = New System.Drawing.Size(288, 24)
        Me.mnuImportFromFile.Text = "Import music quick list from file"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(285, 6)
        '
        'mnuToolsTagReaderTest
        '
        Me.mnuToolsTagReaderTest.Name = "mnuToolsTagReaderTest"
        Me.mnuToolsTagReaderTest.Size = New System.Drawing.Size(288, 24)
        Me.mnuToolsTagReaderTest.Text = "<Id3TagReader test>"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListViewList, Me.mnuDashZAQ, Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuDashQQE, Me.mnuViewProperties})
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
        'mnuDashZAQ
        '
        Me.mnuDashZAQ.Name = "mnuDashZAQ"
        Me.mnuDashZAQ.Size = New System.Drawing.Size(266, 6)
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
        Me.panelCurrentItem.Location = New System.Drawing.Point(212, 118)
        Me.panelCurrentItem.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCurrentItem.Name = "panelCurrentItem"
        Me.panelCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCurrentItem.Size = New System.Drawing.Size(619, 26)
        Me.panelCurrentItem.TabIndex = 49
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
        Me.lblCurrentItem.TabIndex = 53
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
        Me.lblCurrentLabelAndRec.TabIndex = 52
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
        Me.lblArtist.TabIndex = 51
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
        Me.lblCurrentComments.TabIndex = 50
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
        Me.Toolbar1.TabIndex = 33
        '
        'panelCheckboxes
        '
        Me.panelCheckboxes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelCheckboxes.Controls.Add(Me.chkCloseWindowWhenLoaded)
        Me.panelCheckboxes.Controls.Add(Me.chkPlaylistMode)
        Me.panelCheckboxes.Controls.Add(Me.chkRemoveWhenLoaded)
        Me.panelCheckboxes.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCheckboxes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCheckboxes.Location = New System.Drawing.Point(11, 394)
        Me.panelCheckboxes.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCheckboxes.Name = "panelCheckboxes"
        Me.panelCheckboxes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCheckboxes.Size = New System.Drawing.Size(289, 60)
        Me.panelCheckboxes.TabIndex = 39
        '
        'chkCloseWindowWhenLoaded
        '
        Me.chkCloseWindowWhenLoaded.BackColor = System.Drawing.Color.Transparent
        Me.chkCloseWindowWhenLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCloseWindowWhenLoaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCloseWindowWhenLoaded.Location = New System.Drawing.Point(0, 39)
        Me.chkCloseWindowWhenLoaded.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCloseWindowWhenLoaded.Name = "chkCloseWindowWhenLoaded"
        Me.chkCloseWindowWhenLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCloseWindowWhenLoaded.Size = New System.Drawing.Size(279, 21)
        Me.chkCloseWindowWhenLoaded.TabIndex = 42
        Me.chkCloseWindowWhenLoaded.Text = "Close window after load music"
        Me.chkCloseWindowWhenLoaded.UseVisualStyleBackColor = False
        '
        'chkPlaylistMode
        '
        Me.chkPlaylistMode.BackColor = System.Drawing.Color.Transparent
        Me.chkPlaylistMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlaylistMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlaylistMode.Location = New System.Drawing.Point(0, 0)
        Me.chkPlaylistMode.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPlaylistMode.Name = "chkPlaylistMode"
        Me.chkPlaylistMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlaylistMode.Size = New System.Drawing.Size(279, 21)
        Me.chkPlaylistMode.TabIndex = 41
        Me.chkPlaylistMode.Text = "Use as playlist"
        Me.chkPlaylistMode.UseVisualStyleBackColor = False
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFilter.Location = New System.Drawing.Point(331, 148)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(105, 31)
        Me.lblFilter.TabIndex = 32
        Me.lblFilter.Text = "lblFilter"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(515, 153)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(435, 192)
        Me.GridControl1.TabIndex = 56
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupComments, Me.mnuPopupFlags, Me.mnuPopupRating, Me.ToolStripSeparator1, Me.mnuPopupEdit, Me.ToolStripSeparator2, Me.mnuPopupListen, Me.mnuPopupPlay, Me.ToolStripSeparator3, Me.mnuMoveTop2, Me.mnuMoveUp2, Me.mnuMoveSelect2, Me.mnuMoveDown2, Me.mnuMoveBottom2, Me.ToolStripMenuItem11, Me.mnuPopupRemoveFromGrid, Me.ToolStripSeparator4, Me.mnuPopupProperties, Me.ToolStripSeparator5, Me.mnuPopupMusicQueueAdd, Me.ToolStripMenuItem16, Me.mnuPopupCopyMusicFilesToFolder})
        Me.ContextMenuGrid.Name = "ContextMenuGridPopup"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(257, 428)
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
        'mnuMoveTop2
        '
        Me.mnuMoveTop2.Name = "mnuMoveTop2"
        Me.mnuMoveTop2.Size = New System.Drawing.Size(256, 24)
        Me.mnuMoveTop2.Text = "Move to top of list"
        '
        'mnuMoveUp2
        '
        Me.mnuMoveUp2.Name = "mnuMoveUp2"
        Me.mnuMoveUp2.Size = New System.Drawing.Size(256, 24)
        Me.mnuMoveUp2.Text = "Move up one position"
        '
        'mnuMoveSelect2
        '
        Me.mnuMoveSelect2.Name = "mnuMoveSelect2"
        Me.mnuMoveSelect2.Size = New System.Drawing.Size(256, 24)
        Me.mnuMoveSelect2.Text = "Move to specified position"
        '
        'mnuMoveDown2
        '
        Me.mnuMoveDown2.Name = "mnuMoveDown2"
        Me.mnuMoveDown2.Size = New System.Drawing.Size(256, 24)
        Me.mnuMoveDown2.Text = "Move down one position"
        '
        'mnuMoveBottom2
        '
        Me.mnuMoveBottom2.Name = "mnuMoveBottom2"
        Me.mnuMoveBottom2.Size = New System.Drawing.Size(256, 24)
        Me.mnuMoveBottom2.Text = "Move to bottom of list"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupRemoveFromGrid
        '
        Me.mnuPopupRemoveFromGrid.Name = "mnuPopupRemoveFromGrid"
        Me.mnuPopupRemoveFromGrid.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupRemoveFromGrid.Text = "Remove from Grid"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupProperties
        '
        Me.mnuPopupProperties.Name = "mnuPopupProperties"
        Me.mnuPopupProperties.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupProperties.Text = "Properties"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupMusicQueueAdd
        '
        Me.mnuPopupMusicQueueAdd.Name = "mnuPopupMusicQueueAdd"
        Me.mnuPopupMusicQueueAdd.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupMusicQueueAdd.Text = "Add to Music Queue"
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
        Me.cmdClose.Location = New System.Drawing.Point(841, 414)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 57
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.Location = New System.Drawing.Point(647, 394)
        Me.cmdLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(108, 50)
        Me.cmdLoad.TabIndex = 59
        Me.cmdLoad.Text = "&Load Music"
        Me.cmdLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLoad.UseVisualStyleBackColor = True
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
        Me.InProgressControl1.Location = New System.Drawing.Point(39, 190)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 60
        Me.InProgressControl1.Visible = False
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(212, 364)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 61
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(348, 433)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 59)
        Me.MusicControl1.TabIndex = 62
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
        Me.panelFilterButton.Location = New System.Drawing.Point(425, 50)
        Me.panelFilterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFilterButton.Name = "panelFilterButton"
        Me.panelFilterButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilterButton.Size = New System.Drawing.Size(524, 60)
        Me.panelFilterButton.TabIndex = 118
        '
        'ContextMenuFilterButton
        '
        Me.ContextMenuFilterButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilterButtonSetToGridFilter, Me.ToolStripMenuItem6, Me.mnuFilterButtonInvoke, Me.ToolStripMenuItem4, Me.mnuFilterButtonEditCaption, Me.ToolStripMenuItem3, Me.mnuFilterButtonClear, Me.ToolStripMenuItem5, Me.mnuFilterButtonSwap, Me.ToolStripMenuItem9, Me.mnuFilterColorBackground, Me.mnuFilterColorText, Me.mnuFilterColorUseDefault, Me.ToolStripMenuItem12, Me.mnuFilterSortByTitle})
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
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(273, 6)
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
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(308, 57)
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
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(267, 57)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupCopyMusicFilesToFolder
        '
        Me.mnuPopupCopyMusicFilesToFolder.Name = "mnuPopupCopyMusicFilesToFolder"
        Me.mnuPopupCopyMusicFilesToFolder.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupCopyMusicFilesToFolder.Text = "Copy music files to folder..."
        '
        'frmMusicQuicklist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(980, 500)
        Me.Controls.Add(Me.panelCurrentItem)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.panelFilterButton)
        Me.Controls.Add(Me.cmdListen)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdAddToQueue)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.panelCheckboxes)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 25)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMusicQuicklist"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Music Quick List"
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
