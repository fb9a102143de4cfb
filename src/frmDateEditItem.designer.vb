Partial Class frmDateEditItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDateEditItem))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdImportFromDance = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSaveChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashHiThere = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUsedSequences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQAA = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddSequencesViaBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditByItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashAddFrom = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSort = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUsedSequencesClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFonteEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDastT = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReplaceDatabaseAndIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFreqCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicImportFromHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddToMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddAllToQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExportToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarTop = New System.Windows.Forms.ToolStrip()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolbarSeq = New System.Windows.Forms.ToolStrip()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdListen = New System.Windows.Forms.Button()
        Me.ToolbarMusic = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupComments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupQuickListAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupMusicQueueAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.cmdSharedProgramWith = New System.Windows.Forms.Button()
        Me.txtSharedProgramWith = New System.Windows.Forms.TextBox()
        Me.cmdNotes = New System.Windows.Forms.Button()
        Me.cmdOtherExpenses = New System.Windows.Forms.Button()
        Me.cmdContractDetails = New System.Windows.Forms.Button()
        Me.cmdContactInfo = New System.Windows.Forms.Button()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.txtOtherExpenses = New System.Windows.Forms.TextBox()
        Me.txtContract = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.chkWithSpouse = New System.Windows.Forms.CheckBox()
        Me.txtPerDiemLocation = New System.Windows.Forms.TextBox()
        Me.lblPerDiemLocation = New System.Windows.Forms.Label()
        Me.txtPerIDiemDays = New System.Windows.Forms.TextBox()
        Me.lblPerDiemDays = New System.Windows.Forms.Label()
        Me.txtNumberOfSquares = New System.Windows.Forms.TextBox()
        Me.txtIncome = New System.Windows.Forms.TextBox()
        Me.txtPlaneFare = New System.Windows.Forms.TextBox()
        Me.txtLodgingCost = New System.Windows.Forms.TextBox()
        Me.txtMileage = New System.Windows.Forms.TextBox()
        Me.lblNumberOfSquares = New System.Windows.Forms.Label()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.lblPlaneFare = New System.Windows.Forms.Label()
        Me.lblLodgingCost = New System.Windows.Forms.Label()
        Me.lblMileage = New System.Windows.Forms.Label()
        Me.txtLevelStr = New System.Windows.Forms.TextBox()
        Me.lblLevelStr = New System.Windows.Forms.Label()
        Me.panelData = New System.Windows.Forms.Panel()
        Me.FieldImage2 = New System.Windows.Forms.PictureBox()
        Me.FieldImage1 = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.comboLocation = New System.Windows.Forms.ComboBox()
        Me.comboGroup = New System.Windows.Forms.ComboBox()
        Me.ToolbarLocation = New System.Windows.Forms.ToolStrip()
        Me.ToolbarGroup = New System.Windows.Forms.ToolStrip()
        Me.FieldImage0 = New System.Windows.Forms.PictureBox()
        Me.lblHeaderDate = New System.Windows.Forms.Label()
        Me.lblHeaderLocation = New System.Windows.Forms.Label()
        Me.lblHeaderGroup = New System.Windows.Forms.Label()
        Me.lblUniqueId = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyMusicFilesToFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ToolbarMusic.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.panelRight.SuspendLayout()
        Me.panelLeft.SuspendLayout()
        Me.panelData.SuspendLayout()
        CType(Me.FieldImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdImportFromDance
        '
        Me.cmdImportFromDance.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportFromDance.Location = New System.Drawing.Point(24, 196)
        Me.cmdImportFromDance.Name = "cmdImportFromDance"
        Me.cmdImportFromDance.Size = New System.Drawing.Size(170, 63)
        Me.cmdImportFromDance.TabIndex = 55
        Me.cmdImportFromDance.Text = " Import Data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " from Dance(s)"
        Me.ToolTip1.SetToolTip(Me.cmdImportFromDance, "Import used sequences, music history, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and other fields from one or more dances")
        Me.cmdImportFromDance.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatabase, Me.mnuUsedSequences, Me.mnuMusicHistory})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(846, 28)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuDatabase
        '
        Me.mnuDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditSaveChanges, Me.ToolStripMenuItem1, Me.mnuHelp, Me.mnuDashHiThere, Me.mnuClose})
        Me.mnuDatabase.Name = "mnuDatabase"
        Me.mnuDatabase.Size = New System.Drawing.Size(84, 24)
        Me.mnuDatabase.Text = "&Database"
        '
        'mnuEditSaveChanges
        '
        Me.mnuEditSaveChanges.Name = "mnuEditSaveChanges"
        Me.mnuEditSaveChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuEditSaveChanges.Size = New System.Drawing.Size(217, 24)
        Me.mnuEditSaveChanges.Text = "Save changes"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(214, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(217, 24)
        Me.mnuHelp.Text = "Help"
        '
        'mnuDashHiThere
        '
        Me.mnuDashHiThere.Name = "mnuDashHiThere"
        Me.mnuDashHiThere.Size = New System.Drawing.Size(214, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(217, 24)
        Me.mnuClose.Text = "Close"
        '
        'mnuUsedSequences
        '
        Me.mnuUsedSequences.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.ToolStripMenuItem11, Me.mnuEditRestore, Me.mnuDashQQAA, Me.mnuAddSequencesViaBrowser, Me.mnuEditByItem, Me.mnuDashAddFrom, Me.mnuEditSort, Me.mnuDashSort, Me.mnuUsedSequencesClear, Me.mnuDashFonteEE, Me.mnuFont, Me.mnuDastT, Me.mnuSeqImport, Me.mnuReplaceDatabaseAndIndex, Me.mnuFreqCount})
        Me.mnuUsedSequences.Name = "mnuUsedSequences"
        Me.mnuUsedSequences.Size = New System.Drawing.Size(128, 24)
        Me.mnuUsedSequences.Text = "&Used Sequences"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(265, 24)
        Me.mnuUndo.Text = "Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.Size = New System.Drawing.Size(265, 24)
        Me.mnuRedo.Text = "Redo"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(262, 6)
        '
        'mnuEditRestore
        '
        Me.mnuEditRestore.Name = "mnuEditRestore"
        Me.mnuEditRestore.Size = New System.Drawing.Size(265, 24)
        Me.mnuEditRestore.Text = "Restore (since last save)"
        '
        'mnuDashQQAA
        '
        Me.mnuDashQQAA.Name = "mnuDashQQAA"
        Me.mnuDashQQAA.Size = New System.Drawing.Size(262, 6)
        '
        'mnuAddSequencesViaBrowser
        '
        Me.mnuAddSequencesViaBrowser.Name = "mnuAddSequencesViaBrowser"
        Me.mnuAddSequencesViaBrowser.Size = New System.Drawing.Size(265, 24)
        Me.mnuAddSequencesViaBrowser.Text = "Add sequences via browser"
        '
        'mnuEditByItem
        '
        Me.mnuEditByItem.Name = "mnuEditByItem"
        Me.mnuEditByItem.Size = New System.Drawing.Size(265, 24)
        Me.mnuEditByItem.Text = "Edit by Item"
        '
        'mnuDashAddFrom
        '
        Me.mnuDashAddFrom.Name = "mnuDashAddFrom"
        Me.mnuDashAddFrom.Size = New System.Drawing.Size(262, 6)
        '
        'mnuEditSort
        '
        Me.mnuEditSort.Name = "mnuEditSort"
        Me.mnuEditSort.Size = New System.Drawing.Size(265, 24)
        Me.mnuEditSort.Text = "Combine + Sort"
        '
        'mnuDashSort
        '
        Me.mnuDashSort.Name = "mnuDashSort"
        Me.mnuDashSort.Size = New System.Drawing.Size(262, 6)
        '
        'mnuUsedSequencesClear
        '
        Me.mnuUsedSequencesClear.Name = "mnuUsedSequencesClear"
        Me.mnuUsedSequencesClear.Size = New System.Drawing.Size(265, 24)
        Me.mnuUsedSequencesClear.Text = "Clea&r"
        '
        'mnuDashFonteEE
        '
        Me.mnuDashFonteEE.Name = "mnuDashFonteEE"
        Me.mnuDashFonteEE.Size = New System.Drawing.Size(262, 6)
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Size = New System.Drawing.Size(265, 24)
        Me.mnuFont.Text = "&Font..."
        '
        'mnuDastT
        '
        Me.mnuDastT.Name = "mnuDastT"
        Me.mnuDastT.Size = New System.Drawing.Size(262, 6)
        '
        'mnuSeqImport
        '
        Me.mnuSeqImport.Name = "mnuSeqImport"
        Me.mnuSeqImport.Size = New System.Drawing.Size(265, 24)
        Me.mnuSeqImport.Text = "&Import sequence(s)"
        '
        'mnuReplaceDatabaseAndIndex
        '
        Me.mnuReplaceDatabaseAndIndex.Name = "mnuReplaceDatabaseAndIndex"
        Me.mnuReplaceDatabaseAndIndex.Size = New System.Drawing.Size(265, 24)
        Me.mnuReplaceDatabaseAndIndex.Text = "&Replace database and index"
        '
        'mnuFreqCount
        '
        Me.mnuFreqCount.Name = "mnuFreqCount"
        Me.mnuFreqCount.Size = New System.Drawing.Size(265, 24)
        Me.mnuFreqCount.Text = "Frequency count"
        '
        'mnuMusicHistory
        '
        Me.mnuMusicHistory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicImportFromHistoryList, Me.ToolStripMenuItem2, Me.mnuMusicNew, Me.mnuMusicEdit, Me.mnuMusicProperties, Me.mnuMusicRemove, Me.mnuMusicClear, Me.ToolStripMenuItem3, Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuAddToMusicQueue, Me.mnuAddToQuickList, Me.mnuAddAllToQuickList, Me.ToolStripMenuItem4, Me.mnuExportToFile, Me.mnuImportFromFile, Me.ToolStripMenuItem5, Me.mnuMoveTop, Me.mnuMoveUp, Me.mnuMoveDown, Me.mnuMoveBottom, Me.ToolStripMenuItem6, Me.mnuGridCustomize})
        Me.mnuMusicHistory.Name = "mnuMusicHistory"
        Me.mnuMusicHistory.Size = New System.Drawing.Size(110, 24)
        Me.mnuMusicHistory.Text = "Music History"
        '
        'mnuMusicImportFromHistoryList
        '
        Me.mnuMusicImportFromHistoryList.Name = "mnuMusicImportFromHistoryList"
        Me.mnuMusicImportFromHistoryList.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicImportFromHistoryList.Text = "Import all from music history list"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(337, 6)
        '
        'mnuMusicNew
        '
        Me.mnuMusicNew.Name = "mnuMusicNew"
        Me.mnuMusicNew.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicNew.Text = "Add items from Music Database"
        '
        'mnuMusicEdit
        '
        Me.mnuMusicEdit.Name = "mnuMusicEdit"
        Me.mnuMusicEdit.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicEdit.Text = "Edit item within music database"
        '
        'mnuMusicProperties
        '
        Me.mnuMusicProperties.Name = "mnuMusicProperties"
        Me.mnuMusicProperties.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicProperties.Text = "Properties of item"
        '
        'mnuMusicRemove
        '
        Me.mnuMusicRemove.Name = "mnuMusicRemove"
        Me.mnuMusicRemove.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicRemove.Text = "Remove item(s) from list"
        '
        'mnuMusicClear
        '
        Me.mnuMusicClear.Name = "mnuMusicClear"
        Me.mnuMusicClear.Size = New System.Drawing.Size(340, 24)
        Me.mnuMusicClear.Text = "Clear list"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(337, 6)
        '
        'mnuViewCueSheet
        '
        Me.mnuViewCueSheet.Name = "mnuViewCueSheet"
        Me.mnuViewCueSheet.Size = New System.Drawing.Size(340, 24)
        Me.mnuViewCueSheet.Text = "View cue sheet"
        '
        'mnuViewLyrics
        '
        Me.mnuViewLyrics.Name = "mnuViewLyrics"
        Me.mnuViewLyrics.Size = New System.Drawing.Size(340, 24)
        Me.mnuViewLyrics.Text = "View lyrics"
        '
        'mnuAddToMusicQueue
        '
        Me.mnuAddToMusicQueue.Name = "mnuAddToMusicQueue"
        Me.mnuAddToMusicQueue.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddToMusicQueue.Text = "Add item(s) to Music Queue"
        '
        'mnuAddToQuickList
        '
        Me.mnuAddToQuickList.Name = "mnuAddToQuickList"
        Me.mnuAddToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddToQuickList.Text = "Add item(s) to Music Quick List"
        '
        'mnuAddAllToQuickList
        '
        Me.mnuAddAllToQuickList.Name = "mnuAddAllToQuickList"
        Me.mnuAddAllToQuickList.Size = New System.Drawing.Size(340, 24)
        Me.mnuAddAllToQuickList.Text = "Add all items in grid to Music Quick List"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(337, 6)
        '
        'mnuExportToFile
        '
        Me.mnuExportToFile.Name = "mnuExportToFile"
        Me.mnuExportToFile.Size = New System.Drawing.Size(340, 24)
        Me.mnuExportToFile.Text = "Export music list to file"
        '
        'mnuImportFromFile
        '
        Me.mnuImportFromFile.Name = "mnuImportFromFile"
        Me.mnuImportFromFile.Size = New System.Drawing.Size(340, 24)
        Me.mnuImportFromFile.Text = "Import music list from file"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(337, 6)
        '
        'mnuMoveTop
        '
        Me.mnuMoveTop.Name = "mnuMoveTop"
        Me.mnuMoveTop.Size = New System.Drawing.Size(340, 24)
        Me.mnuMoveTop.Text = "Move to top"
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(340, 24)
        Me.mnuMoveUp.Text = "Move up one position"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(340, 24)
        Me.mnuMoveDown.Text = "Move down one position"
        '
        'mnuMoveBottom
        '
        Me.mnuMoveBottom.Name = "mnuMoveBottom"
        Me.mnuMoveBottom.Size = New System.Drawing.Size(340, 24)
        Me.mnuMoveBottom.Text = "Move to bottom"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(337, 6)
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(340, 24)
        Me.mnuGridCustomize.Text = "Customize grid"
        '
        'ToolbarTop
        '
        Me.ToolbarTop.CanOverflow = False
        Me.ToolbarTop.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarTop.Location = New System.Drawing.Point(11, 30)
        Me.ToolbarTop.Name = "ToolbarTop"
        Me.ToolbarTop.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarTop.TabIndex = 0
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabPage0)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 22)
        Me.SSTab1.Location = New System.Drawing.Point(11, 274)
        Me.SSTab1.Margin = New System.Windows.Forms.Padding(4)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(772, 424)
        Me.SSTab1.TabIndex = 4
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.StatusStrip1)
        Me.TabPage0.Controls.Add(Me.ToolbarSeq)
        Me.TabPage0.Controls.Add(Me.RichTextBox1)
        Me.TabPage0.Location = New System.Drawing.Point(4, 26)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(764, 394)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Used Sequences"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 372)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(764, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolbarSeq
        '
        Me.ToolbarSeq.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSeq.CanOverflow = False
        Me.ToolbarSeq.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSeq.Location = New System.Drawing.Point(9, -23)
        Me.ToolbarSeq.Name = "ToolbarSeq"
        Me.ToolbarSeq.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarSeq.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RichTextBox1.Location = New System.Drawing.Point(20, 76)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(640, 148)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdListen)
        Me.TabPage1.Controls.Add(Me.ToolbarMusic)
        Me.TabPage1.Controls.Add(Me.GridControl1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(764, 394)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = " Music History "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cmdListen
        '
        Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdListen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListen.Location = New System.Drawing.Point(9, 350)
        Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListen.Name = "cmdListen"
        Me.cmdListen.Size = New System.Drawing.Size(131, 31)
        Me.cmdListen.TabIndex = 64
        Me.cmdListen.Text = " F12 - Listen"
        Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdListen.UseVisualStyleBackColor = False
        '
        'ToolbarMusic
        '
        Me.ToolbarMusic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarMusic.CanOverflow = False
        Me.ToolbarMusic.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarMusic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolbarMusic.Location = New System.Drawing.Point(109, 31)
        Me.ToolbarMusic.Name = "ToolbarMusic"
        Me.ToolbarMusic.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarMusic.TabIndex = 40
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(79, 113)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(459, 192)
        Me.GridControl1.TabIndex = 42
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupComments, Me.mnuPopupFlags, Me.mnuPopupRating, Me.ToolStripMenuItem7, Me.mnuPopupEdit, Me.ToolStripMenuItem8, Me.mnuPopupRemove, Me.ToolStripMenuItem9, Me.mnuPopupProperties, Me.ToolStripMenuItem10, Me.mnuPopupQuickListAdd, Me.mnuPopupMusicQueueAdd, Me.ToolStripMenuItem12, Me.mnuCopyMusicFilesToFolder})
        Me.ContextMenuGrid.Name = "ContextMenuStrip1"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(257, 272)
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
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupEdit
        '
        Me.mnuPopupEdit.Name = "mnuPopupEdit"
        Me.mnuPopupEdit.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupEdit.Text = "Edit"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupRemove
        '
        Me.mnuPopupRemove.Name = "mnuPopupRemove"
        Me.mnuPopupRemove.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupRemove.Text = "Remove"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupProperties
        '
        Me.mnuPopupProperties.Name = "mnuPopupProperties"
        Me.mnuPopupProperties.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupProperties.Text = "Properties"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(253, 6)
        '
        'mnuPopupQuickListAdd
        '
        Me.mnuPopupQuickListAdd.Name = "mnuPopupQuickListAdd"
        Me.mnuPopupQuickListAdd.Size = New System.Drawing.Size(256, 24)
        Me.mnuPopupQuickListAdd.Text = "Add to Quick List"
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.panelRight)
        Me.TabPage2.Controls.Add(Me.panelLeft)
        Me.TabPage2.Controls.Add(Me.txtLevelStr)
        Me.TabPage2.Controls.Add(Me.lblLevelStr)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(764, 394)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = " Other Fields "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'panelRight
        '
        Me.panelRight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRight.Controls.Add(Me.cmdSharedProgramWith)
        Me.panelRight.Controls.Add(Me.txtSharedProgramWith)
        Me.panelRight.Controls.Add(Me.cmdNotes)
        Me.panelRight.Controls.Add(Me.cmdOtherExpenses)
        Me.panelRight.Controls.Add(Me.cmdContractDetails)
        Me.panelRight.Controls.Add(Me.cmdContactInfo)
        Me.panelRight.Controls.Add(Me.txtContact)
        Me.panelRight.Controls.Add(Me.txtOtherExpenses)
        Me.panelRight.Controls.Add(Me.txtContract)
        Me.panelRight.Controls.Add(Me.txtNotes)
        Me.panelRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelRight.Location = New System.Drawing.Point(323, 84)
        Me.panelRight.Margin = New System.Windows.Forms.Padding(4)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRight.Size = New System.Drawing.Size(407, 326)
        Me.panelRight.TabIndex = 3
        '
        'cmdSharedProgramWith
        '
        Me.cmdSharedProgramWith.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSharedProgramWith.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSharedProgramWith.Location = New System.Drawing.Point(-1, 176)
        Me.cmdSharedProgramWith.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSharedProgramWith.Name = "cmdSharedProgramWith"
        Me.cmdSharedProgramWith.Size = New System.Drawing.Size(132, 50)
        Me.cmdSharedProgramWith.TabIndex = 6
        Me.cmdSharedProgramWith.Text = "Shared Program With"
        Me.cmdSharedProgramWith.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSharedProgramWith.UseVisualStyleBackColor = True
        '
        'txtSharedProgramWith
        '
        Me.txtSharedProgramWith.AcceptsReturn = True
        Me.txtSharedProgramWith.BackColor = System.Drawing.SystemColors.Window
        Me.txtSharedProgramWith.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSharedProgramWith.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSharedProgramWith.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSharedProgramWith.Location = New System.Drawing.Point(139, 176)
        Me.txtSharedProgramWith.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSharedProgramWith.MaxLength = 0
        Me.txtSharedProgramWith.Multiline = True
        Me.txtSharedProgramWith.Name = "txtSharedProgramWith"
        Me.txtSharedProgramWith.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSharedProgramWith.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSharedProgramWith.Size = New System.Drawing.Size(256, 50)
        Me.txtSharedProgramWith.TabIndex = 7
        Me.txtSharedProgramWith.Text = "txtSharedProgramWith"
        '
        'cmdNotes
        '
        Me.cmdNotes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNotes.Location = New System.Drawing.Point(-1, 234)
        Me.cmdNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNotes.Name = "cmdNotes"
        Me.cmdNotes.Size = New System.Drawing.Size(132, 50)
        Me.cmdNotes.TabIndex = 8
        Me.cmdNotes.Text = "Notes"
        Me.cmdNotes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNotes.UseVisualStyleBackColor = True
        '
        'cmdOtherExpenses
        '
        Me.cmdOtherExpenses.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOtherExpenses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOtherExpenses.Location = New System.Drawing.Point(-1, 118)
        Me.cmdOtherExpenses.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOtherExpenses.Name = "cmdOtherExpenses"
        Me.cmdOtherExpenses.Size = New System.Drawing.Size(132, 50)
        Me.cmdOtherExpenses.TabIndex = 4
        Me.cmdOtherExpenses.Text = "Other Expenses"
        Me.cmdOtherExpenses.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOtherExpenses.UseVisualStyleBackColor = True
        '
        'cmdContractDetails
        '
        Me.cmdContractDetails.BackColor = System.Drawing.SystemColors.Control
        Me.cmdContractDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContractDetails.Location = New System.Drawing.Point(-1, 59)
        Me.cmdContractDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdContractDetails.Name = "cmdContractDetails"
        Me.cmdContractDetails.Size = New System.Drawing.Size(132, 50)
        Me.cmdContractDetails.TabIndex = 2
        Me.cmdContractDetails.Text = "Contract Details"
        Me.cmdContractDetails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContractDetails.UseVisualStyleBackColor = True
        '
        'cmdContactInfo
        '
        Me.cmdContactInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdContactInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContactInfo.Location = New System.Drawing.Point(-1, 0)
        Me.cmdContactInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdContactInfo.Name = "cmdContactInfo"
        Me.cmdContactInfo.Size = New System.Drawing.Size(132, 50)
        Me.cmdContactInfo.TabIndex = 0
        Me.cmdContactInfo.Text = "Contact Info"
        Me.cmdContactInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContactInfo.UseVisualStyleBackColor = True
        '
        'txtContact
        '
        Me.txtContact.AcceptsReturn = True
        Me.txtContact.BackColor = System.Drawing.SystemColors.Window
        Me.txtContact.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContact.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContact.Location = New System.Drawing.Point(139, 0)
        Me.txtContact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtContact.MaxLength = 0
        Me.txtContact.Multiline = True
        Me.txtContact.Name = "txtContact"
        Me.txtContact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContact.Size = New System.Drawing.Size(256, 50)
        Me.txtContact.TabIndex = 1
        Me.txtContact.Text = "txtContact" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtOtherExpenses
        '
        Me.txtOtherExpenses.AcceptsReturn = True
        Me.txtOtherExpenses.BackColor = System.Drawing.SystemColors.Window
        Me.txtOtherExpenses.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherExpenses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherExpenses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOtherExpenses.Location = New System.Drawing.Point(139, 118)
        Me.txtOtherExpenses.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOtherExpenses.MaxLength = 0
        Me.txtOtherExpenses.Multiline = True
        Me.txtOtherExpenses.Name = "txtOtherExpenses"
        Me.txtOtherExpenses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherExpenses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherExpenses.Size = New System.Drawing.Size(256, 50)
        Me.txtOtherExpenses.TabIndex = 5
        Me.txtOtherExpenses.Text = "txtOtherExpenses" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtContract
        '
        Me.txtContract.AcceptsReturn = True
        Me.txtContract.BackColor = System.Drawing.SystemColors.Window
        Me.txtContract.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContract.Location = New System.Drawing.Point(139, 59)
        Me.txtContract.Margin = New System.Windows.Forms.Padding(4)
        Me.txtContract.MaxLength = 0
        Me.txtContract.Multiline = True
        Me.txtContract.Name = "txtContract"
        Me.txtContract.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContract.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContract.Size = New System.Drawing.Size(256, 50)
        Me.txtContract.TabIndex = 3
        Me.txtContract.Text = "txtContract" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotes.Location = New System.Drawing.Point(139, 234)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(256, 50)
        Me.txtNotes.TabIndex = 9
        Me.txtNotes.Text = "txtNotes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'panelLeft
        '
        Me.panelLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelLeft.Controls.Add(Me.chkWithSpouse)
        Me.panelLeft.Controls.Add(Me.txtPerDiemLocation)
        Me.panelLeft.Controls.Add(Me.lblPerDiemLocation)
        Me.panelLeft.Controls.Add(Me.txtPerIDiemDays)
        Me.panelLeft.Controls.Add(Me.lblPerDiemDays)
        Me.panelLeft.Controls.Add(Me.txtNumberOfSquares)
        Me.panelLeft.Controls.Add(Me.txtIncome)
        Me.panelLeft.Controls.Add(Me.txtPlaneFare)
        Me.panelLeft.Controls.Add(Me.txtLodgingCost)
        Me.panelLeft.Controls.Add(Me.txtMileage)
        Me.panelLeft.Controls.Add(Me.lblNumberOfSquares)
        Me.panelLeft.Controls.Add(Me.lblIncome)
        Me.panelLeft.Controls.Add(Me.lblPlaneFare)
        Me.panelLeft.Controls.Add(Me.lblLodgingCost)
        Me.panelLeft.Controls.Add(Me.lblMileage)
        Me.panelLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelLeft.Location = New System.Drawing.Point(32, 84)
        Me.panelLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLeft.Size = New System.Drawing.Size(225, 326)
        Me.panelLeft.TabIndex = 2
        '
        'chkWithSpouse
        '
        Me.chkWithSpouse.AutoSize = True
        Me.chkWithSpouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWithSpouse.Location = New System.Drawing.Point(4, 281)
        Me.chkWithSpouse.Margin = New System.Windows.Forms.Padding(4)
        Me.chkWithSpouse.Name = "chkWithSpouse"
        Me.chkWithSpouse.Size = New System.Drawing.Size(110, 21)
        Me.chkWithSpouse.TabIndex = 14
        Me.chkWithSpouse.Text = "With Spouse"
        Me.chkWithSpouse.UseVisualStyleBackColor = True
        '
        'txtPerDiemLocation
        '
        Me.txtPerDiemLocation.AcceptsReturn = True
        Me.txtPerDiemLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtPerDiemLocation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerDiemLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerDiemLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerDiemLocation.Location = New System.Drawing.Point(97, 230)
        Me.txtPerDiemLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPerDiemLocation.MaxLength = 0
        Me.txtPerDiemLocation.Name = "txtPerDiemLocation"
        Me.txtPerDiemLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerDiemLocation.Size = New System.Drawing.Size(121, 26)
        Me.txtPerDiemLocation.TabIndex = 13
        Me.txtPerDiemLocation.Text = "txtPerDiemLocation"
        '
        'lblPerDiemLocation
        '
        Me.lblPerDiemLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblPerDiemLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerDiemLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerDiemLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerDiemLocation.Location = New System.Drawing.Point(2, 230)
        Me.lblPerDiemLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPerDiemLocation.Name = "lblPerDiemLocation"
        Me.lblPerDiemLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerDiemLocation.Size = New System.Drawing.Size(96, 34)
        Me.lblPerDiemLocation.TabIndex = 12
        Me.lblPerDiemLocation.Text = "Location per Diem"
        '
        'txtPerIDiemDays
        '
        Me.txtPerIDiemDays.AcceptsReturn = True
        Me.txtPerIDiemDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtPerIDiemDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerIDiemDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerIDiemDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerIDiemDays.Location = New System.Drawing.Point(97, 192)
        Me.txtPerIDiemDays.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPerIDiemDays.MaxLength = 8
        Me.txtPerIDiemDays.Name = "txtPerIDiemDays"
        Me.txtPerIDiemDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerIDiemDays.Size = New System.Drawing.Size(121, 26)
        Me.txtPerIDiemDays.TabIndex = 11
        Me.txtPerIDiemDays.Text = "txtPerIDiemDays"
        '
        'lblPerDiemDays
        '
        Me.lblPerDiemDays.BackColor = System.Drawing.Color.Transparent
        Me.lblPerDiemDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerDiemDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerDiemDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerDiemDays.Location = New System.Drawing.Point(2, 189)
        Me.lblPerDiemDays.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPerDiemDays.Name = "lblPerDiemDays"
        Me.lblPerDiemDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerDiemDays.Size = New System.Drawing.Size(96, 34)
        Me.lblPerDiemDays.TabIndex = 10
        Me.lblPerDiemDays.Text = "Days per Diem"
        '
        'txtNumberOfSquares
        '
        Me.txtNumberOfSquares.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberOfSquares.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberOfSquares.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberOfSquares.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberOfSquares.Location = New System.Drawing.Point(97, 0)
        Me.txtNumberOfSquares.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumberOfSquares.MaxLength = 4
        Me.txtNumberOfSquares.Name = "txtNumberOfSquares"
        Me.txtNumberOfSquares.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberOfSquares.Size = New System.Drawing.Size(121, 26)
        Me.txtNumberOfSquares.TabIndex = 1
        Me.txtNumberOfSquares.Text = "txtNumberOfS"
        '
        'txtIncome
        '
        Me.txtIncome.AcceptsReturn = True
        Me.txtIncome.BackColor = System.Drawing.SystemColors.Window
        Me.txtIncome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIncome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIncome.Location = New System.Drawing.Point(97, 40)
        Me.txtIncome.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIncome.MaxLength = 8
        Me.txtIncome.Name = "txtIncome"
        Me.txtIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIncome.Size = New System.Drawing.Size(121, 26)
        Me.txtIncome.TabIndex = 3
        Me.txtIncome.Text = "txtIncome"
        '
        'txtPlaneFare
        '
        Me.txtPlaneFare.AcceptsReturn = True
        Me.txtPlaneFare.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlaneFare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlaneFare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaneFare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaneFare.Location = New System.Drawing.Point(97, 79)
        Me.txtPlaneFare.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPlaneFare.MaxLength = 8
        Me.txtPlaneFare.Name = "txtPlaneFare"
        Me.txtPlaneFare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlaneFare.Size = New System.Drawing.Size(121, 26)
        Me.txtPlaneFare.TabIndex = 5
        Me.txtPlaneFare.Text = "txtPlaneFare"
        '
        'txtLodgingCost
        '
        Me.txtLodgingCost.AcceptsReturn = True
        Me.txtLodgingCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtLodgingCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLodgingCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLodgingCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLodgingCost.Location = New System.Drawing.Point(97, 118)
        Me.txtLodgingCost.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLodgingCost.MaxLength = 8
        Me.txtLodgingCost.Name = "txtLodgingCost"
        Me.txtLodgingCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLodgingCost.Size = New System.Drawing.Size(121, 26)
        Me.txtLodgingCost.TabIndex = 7
        Me.txtLodgingCost.Text = "txtLodgingCo"
        '
        'txtMileage
        '
        Me.txtMileage.AcceptsReturn = True
        Me.txtMileage.BackColor = System.Drawing.SystemColors.Window
        Me.txtMileage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMileage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMileage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMileage.Location = New System.Drawing.Point(97, 158)
        Me.txtMileage.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMileage.MaxLength = 4
        Me.txtMileage.Name = "txtMileage"
        Me.txtMileage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMileage.Size = New System.Drawing.Size(121, 26)
        Me.txtMileage.TabIndex = 9
        Me.txtMileage.Text = "txtMileage"
        '
        'lblNumberOfSquares
        '
        Me.lblNumberOfSquares.BackColor = System.Drawing.Color.Transparent
        Me.lblNumberOfSquares.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumberOfSquares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfSquares.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumberOfSquares.Location = New System.Drawing.Point(2, 6)
        Me.lblNumberOfSquares.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumberOfSquares.Name = "lblNumberOfSquares"
        Me.lblNumberOfSquares.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumberOfSquares.Size = New System.Drawing.Size(103, 27)
        Me.lblNumberOfSquares.TabIndex = 0
        Me.lblNumberOfSquares.Text = "Squares"
        '
        'lblIncome
        '
        Me.lblIncome.BackColor = System.Drawing.Color.Transparent
        Me.lblIncome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncome.Location = New System.Drawing.Point(2, 46)
        Me.lblIncome.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIncome.Name = "lblIncome"
        Me.lblIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncome.Size = New System.Drawing.Size(103, 30)
        Me.lblIncome.TabIndex = 2
        Me.lblIncome.Text = "Income"
        '
        'lblPlaneFare
        '
        Me.lblPlaneFare.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaneFare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlaneFare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaneFare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlaneFare.Location = New System.Drawing.Point(2, 85)
        Me.lblPlaneFare.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlaneFare.Name = "lblPlaneFare"
        Me.lblPlaneFare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlaneFare.Size = New System.Drawing.Size(103, 30)
        Me.lblPlaneFare.TabIndex = 4
        Me.lblPlaneFare.Text = "Plane"
        '
        'lblLodgingCost
        '
        Me.lblLodgingCost.BackColor = System.Drawing.Color.Transparent
        Me.lblLodgingCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLodgingCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLodgingCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLodgingCost.Location = New System.Drawing.Point(2, 125)
        Me.lblLodgingCost.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLodgingCost.Name = "lblLodgingCost"
        Me.lblLodgingCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLodgingCost.Size = New System.Drawing.Size(103, 30)
        Me.lblLodgingCost.TabIndex = 6
        Me.lblLodgingCost.Text = "Lodging"
        '
        'lblMileage
        '
        Me.lblMileage.BackColor = System.Drawing.Color.Transparent
        Me.lblMileage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMileage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMileage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMileage.Location = New System.Drawing.Point(2, 164)
        Me.lblMileage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMileage.Name = "lblMileage"
        Me.lblMileage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMileage.Size = New System.Drawing.Size(103, 30)
        Me.lblMileage.TabIndex = 8
        Me.lblMileage.Text = "Mileage"
        '
        'txtLevelStr
        '
        Me.txtLevelStr.AcceptsReturn = True
        Me.txtLevelStr.BackColor = System.Drawing.SystemColors.Window
        Me.txtLevelStr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLevelStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevelStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLevelStr.Location = New System.Drawing.Point(97, 8)
        Me.txtLevelStr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLevelStr.MaxLength = 12
        Me.txtLevelStr.Name = "txtLevelStr"
        Me.txtLevelStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLevelStr.Size = New System.Drawing.Size(348, 26)
        Me.txtLevelStr.TabIndex = 1
        Me.txtLevelStr.Text = "txtLevelStr"
        '
        'lblLevelStr
        '
        Me.lblLevelStr.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelStr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelStr.Location = New System.Drawing.Point(2, 10)
        Me.lblLevelStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelStr.Name = "lblLevelStr"
        Me.lblLevelStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelStr.Size = New System.Drawing.Size(103, 30)
        Me.lblLevelStr.TabIndex = 0
        Me.lblLevelStr.Text = "Level"
        '
        'panelData
        '
        Me.panelData.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelData.Controls.Add(Me.FieldImage2)
        Me.panelData.Controls.Add(Me.FieldImage1)
        Me.panelData.Controls.Add(Me.DateTimePicker1)
        Me.panelData.Controls.Add(Me.comboLocation)
        Me.panelData.Controls.Add(Me.comboGroup)
        Me.panelData.Controls.Add(Me.ToolbarLocation)
        Me.panelData.Controls.Add(Me.ToolbarGroup)
        Me.panelData.Controls.Add(Me.FieldImage0)
        Me.panelData.Controls.Add(Me.lblHeaderDate)
        Me.panelData.Controls.Add(Me.lblHeaderLocation)
        Me.panelData.Controls.Add(Me.lblHeaderGroup)
        Me.panelData.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelData.Location = New System.Drawing.Point(43, 89)
        Me.panelData.Margin = New System.Windows.Forms.Padding(4)
        Me.panelData.Name = "panelData"
        Me.panelData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelData.Size = New System.Drawing.Size(599, 90)
        Me.panelData.TabIndex = 2
        '
        'FieldImage2
        '
        Me.FieldImage2.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldImage2.Location = New System.Drawing.Point(4, 59)
        Me.FieldImage2.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldImage2.Name = "FieldImage2"
        Me.FieldImage2.Size = New System.Drawing.Size(21, 20)
        Me.FieldImage2.TabIndex = 17
        Me.FieldImage2.TabStop = False
        '
        'FieldImage1
        '
        Me.FieldImage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldImage1.Location = New System.Drawing.Point(4, 33)
        Me.FieldImage1.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldImage1.Name = "FieldImage1"
        Me.FieldImage1.Size = New System.Drawing.Size(21, 20)
        Me.FieldImage1.TabIndex = 16
        Me.FieldImage1.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(128, 1)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(4)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(352, 26)
        Me.DateTimePicker1.TabIndex = 1
        '
        'comboLocation
        '
        Me.comboLocation.BackColor = System.Drawing.SystemColors.Window
        Me.comboLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboLocation.Location = New System.Drawing.Point(128, 30)
        Me.comboLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.comboLocation.Name = "comboLocation"
        Me.comboLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboLocation.Size = New System.Drawing.Size(352, 28)
        Me.comboLocation.TabIndex = 3
        '
        'comboGroup
        '
        Me.comboGroup.BackColor = System.Drawing.SystemColors.Window
        Me.comboGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboGroup.Location = New System.Drawing.Point(128, 59)
        Me.comboGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.comboGroup.Name = "comboGroup"
        Me.comboGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboGroup.Size = New System.Drawing.Size(352, 28)
        Me.comboGroup.TabIndex = 6
        '
        'ToolbarLocation
        '
        Me.ToolbarLocation.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarLocation.CanOverflow = False
        Me.ToolbarLocation.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarLocation.Location = New System.Drawing.Point(485, 30)
        Me.ToolbarLocation.Name = "ToolbarLocation"
        Me.ToolbarLocation.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarLocation.TabIndex = 4
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarGroup.CanOverflow = False
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarGroup.Location = New System.Drawing.Point(485, 60)
        Me.ToolbarGroup.Name = "ToolbarGroup"
        Me.ToolbarGroup.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarGroup.TabIndex = 7
        '
        'FieldImage0
        '
        Me.FieldImage0.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldImage0.Location = New System.Drawing.Point(4, 6)
        Me.FieldImage0.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldImage0.Name = "FieldImage0"
        Me.FieldImage0.Size = New System.Drawing.Size(21, 20)
        Me.FieldImage0.TabIndex = 14
        Me.FieldImage0.TabStop = False
        '
        'lblHeaderDate
        '
        Me.lblHeaderDate.AutoSize = True
        Me.lblHeaderDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHeaderDate.Location = New System.Drawing.Point(79, 6)
        Me.lblHeaderDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderDate.Name = "lblHeaderDate"
        Me.lblHeaderDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDate.Size = New System.Drawing.Size(40, 16)
        Me.lblHeaderDate.TabIndex = 0
        Me.lblHeaderDate.Text = "Date"
        Me.lblHeaderDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderLocation
        '
        Me.lblHeaderLocation.AutoSize = True
        Me.lblHeaderLocation.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHeaderLocation.Location = New System.Drawing.Point(48, 36)
        Me.lblHeaderLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderLocation.Name = "lblHeaderLocation"
        Me.lblHeaderLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderLocation.Size = New System.Drawing.Size(68, 16)
        Me.lblHeaderLocation.TabIndex = 2
        Me.lblHeaderLocation.Text = "&Location"
        Me.lblHeaderLocation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderGroup
        '
        Me.lblHeaderGroup.AutoSize = True
        Me.lblHeaderGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHeaderGroup.Location = New System.Drawing.Point(28, 65)
        Me.lblHeaderGroup.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderGroup.Name = "lblHeaderGroup"
        Me.lblHeaderGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderGroup.Size = New System.Drawing.Size(88, 16)
        Me.lblHeaderGroup.TabIndex = 5
        Me.lblHeaderGroup.Text = "&Group/Club"
        Me.lblHeaderGroup.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUniqueId
        '
        Me.lblUniqueId.AutoSize = True
        Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
        Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUniqueId.Location = New System.Drawing.Point(21, 640)
        Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUniqueId.Name = "lblUniqueId"
        Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUniqueId.Size = New System.Drawing.Size(78, 17)
        Me.lblUniqueId.TabIndex = 0
        Me.lblUniqueId.Text = "lblUniqueId"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(253, 6)
        '
        'mnuCopyMusicFilesToFolder
        '
        Me.mnuCopyMusicFilesToFolder.Name = "mnuCopyMusicFilesToFolder"
        Me.mnuCopyMusicFilesToFolder.Size = New System.Drawing.Size(256, 24)
        Me.mnuCopyMusicFilesToFolder.Text = "Copy music files to folder..."
        '
        'frmDateEditItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(846, 759)
        Me.Controls.Add(Me.cmdImportFromDance)
        Me.Controls.Add(Me.ToolbarTop)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.panelData)
        Me.Controls.Add(Me.lblUniqueId)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(273, 159)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmDateEditItem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Date"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ToolbarMusic.ResumeLayout(False)
        Me.ToolbarMusic.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.panelRight.ResumeLayout(False)
        Me.panelRight.PerformLayout()
        Me.panelLeft.ResumeLayout(False)
        Me.panelLeft.PerformLayout()
        Me.panelData.ResumeLayout(False)
        Me.panelData.PerformLayout()
        CType(Me.FieldImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
