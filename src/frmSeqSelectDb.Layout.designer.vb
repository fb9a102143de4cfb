Partial Friend Class frmSeqSelectDb
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqSelectDb))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdPreviewClose = New System.Windows.Forms.Button()
		Me.cmdPreviewOpen = New System.Windows.Forms.Button()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuDatabase = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatabaseNew = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewDash = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseBackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashBefExit = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatabaseRename = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatabaseCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuModifyList = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuRefreshDatabaseList = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashProp = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashFileHistory = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSequence = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashHiddenShowPosition = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeqPrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqAddToDance = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqUpload = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqPropertiesEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashPopUpB = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeqDateEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatesForThisSequence = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashOOQ = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeqProblems = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqSwapHeadsSides = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashQQQZZ = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeqDefinitions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqShowPosition = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqColors = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSeqInsertedFormationSize = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPreviewPane = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDisplayShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSeqFontNew = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
		Me.lblSeqId = New System.Windows.Forms.Label()
		Me.lblCurrentDatabase = New System.Windows.Forms.Label()
		Me.timerDoubleClick = New System.Windows.Forms.Timer(Me.components)
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.panelLeft = New System.Windows.Forms.Panel()
		Me.cmdPrior = New System.Windows.Forms.Button()
		Me.panelIndex = New System.Windows.Forms.Panel()
		Me.ToolbarNavigate = New System.Windows.Forms.ToolStrip()
		Me.txtIndex = New System.Windows.Forms.TextBox()
		Me.txtStartIndex = New System.Windows.Forms.TextBox()
		Me.txtEndIndex = New System.Windows.Forms.TextBox()
		Me.lblIndexRange = New System.Windows.Forms.Label()
		Me.lblIndex = New System.Windows.Forms.Label()
		Me.lblEndIndex = New System.Windows.Forms.Label()
		Me.lblStartIndex = New System.Windows.Forms.Label()
		Me.SSTab1 = New System.Windows.Forms.TabControl()
		Me.TabPage0 = New System.Windows.Forms.TabPage()
		Me.ContextMenuDatabaseGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuDatabaseProperties2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseBackgroundColor2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseDelete2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatabaseRename2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDatabaseCopy2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuModifyList2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolbarDatabases = New System.Windows.Forms.ToolStrip()
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
		Me.panelContainer = New System.Windows.Forms.Panel()
		Me.rtfPreview = New System.Windows.Forms.RichTextBox()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.lblDifficulty = New System.Windows.Forms.Label()
		Me.lblRating = New System.Windows.Forms.Label()
		Me.cmdDateOpen = New System.Windows.Forms.Button()
		Me.cmdDateClose = New System.Windows.Forms.Button()
		Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
		Me.ToolbarSequence = New System.Windows.Forms.ToolStrip()
		Me.lblParse = New System.Windows.Forms.Label()
		Me.lblDateStr = New System.Windows.Forms.Label()
		Me.GridControlDate = New DevExpress.XtraGrid.GridControl()
		Me.ContextMenuDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuHiddenDateSettings = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHiddenDateEditSingle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHiddenDateEditAllDatesForSeq = New System.Windows.Forms.ToolStripMenuItem()
		Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
		Me.chkPrintList = New System.Windows.Forms.CheckBox()
		Me.lblSdFormat = New System.Windows.Forms.Label()
		Me.TimerButton = New System.Windows.Forms.Timer(Me.components)
		Me.ContextMenuButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuRemoveThisButton = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.MainMenu1.SuspendLayout()
		Me.panelLeft.SuspendLayout()
		Me.panelIndex.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me.TabPage0.SuspendLayout()
		Me.ContextMenuDatabaseGrid.SuspendLayout()
		Me.ToolbarDatabases.SuspendLayout()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelContainer.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuDate.SuspendLayout()
		CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuButton.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdPreviewClose
		'
		Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
		Me.cmdPreviewClose.Location = New System.Drawing.Point(380, 51)
		Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewClose.Name = "cmdPreviewClose"
		Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewClose.TabIndex = 43
		Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide preview pane")
		Me.cmdPreviewClose.UseVisualStyleBackColor = False
		'
		'cmdPreviewOpen
		'
		Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
		Me.cmdPreviewOpen.Location = New System.Drawing.Point(343, 51)
		Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
		Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewOpen.TabIndex = 44
		Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
		Me.cmdPreviewOpen.UseVisualStyleBackColor = False
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatabase, Me.mnuSequence, Me.mnuDisplay, Me.mnuPreviewPane, Me.mnuGrid})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
		Me.MainMenu1.Size = New System.Drawing.Size(912, 28)
		Me.MainMenu1.TabIndex = 41
		'
		'mnuDatabase
		'
		Me.mnuDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatabaseNew, Me.mnuNewDash, Me.mnuDatabaseProperties, Me.ToolStripMenuItem3, Me.mnuDatabaseBackgroundColor, Me.mnuDashBefExit, Me.mnuDatabaseDelete, Me.mnuDatabaseRename, Me.mnuDatabaseCopy, Me.ToolStripMenuItem6, Me.mnuModifyList, Me.ToolStripMenuItem1, Me.mnuRefreshDatabaseList, Me.mnuDashProp, Me.mnuFileHistoryPlaceHolder, Me.mnuDashFileHistory, Me.mnuClose})
		Me.mnuDatabase.Name = "mnuDatabase"
		Me.mnuDatabase.Size = New System.Drawing.Size(84, 24)
		Me.mnuDatabase.Text = "Data&base"
		'
		'mnuDatabaseNew
		'
		Me.mnuDatabaseNew.Name = "mnuDatabaseNew"
		Me.mnuDatabaseNew.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseNew.Text = "&New"
		'
		'mnuNewDash
		'
		Me.mnuNewDash.Name = "mnuNewDash"
		Me.mnuNewDash.Size = New System.Drawing.Size(255, 6)
		'
		'mnuDatabaseProperties
		'
		Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
		Me.mnuDatabaseProperties.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseProperties.Text = "&Properties"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(255, 6)
		'
		'mnuDatabaseBackgroundColor
		'
		Me.mnuDatabaseBackgroundColor.Name = "mnuDatabaseBackgroundColor"
		Me.mnuDatabaseBackgroundColor.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseBackgroundColor.Text = "Background Color"
		'
		'mnuDashBefExit
		'
		Me.mnuDashBefExit.Name = "mnuDashBefExit"
		Me.mnuDashBefExit.Size = New System.Drawing.Size(255, 6)
		'
		'mnuDatabaseDelete
		'
		Me.mnuDatabaseDelete.Name = "mnuDatabaseDelete"
		Me.mnuDatabaseDelete.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseDelete.Text = "&Delete"
		'
		'mnuDatabaseRename
		'
		Me.mnuDatabaseRename.Name = "mnuDatabaseRename"
		Me.mnuDatabaseRename.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseRename.Text = "&Rename"
		'
		'mnuDatabaseCopy
		'
		Me.mnuDatabaseCopy.Name = "mnuDatabaseCopy"
		Me.mnuDatabaseCopy.Size = New System.Drawing.Size(258, 24)
		Me.mnuDatabaseCopy.Text = "Copy"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(255, 6)
		'
		'mnuModifyList
		'
		Me.mnuModifyList.Name = "mnuModifyList"
		Me.mnuModifyList.Size = New System.Drawing.Size(258, 24)
		Me.mnuModifyList.Text = "Modify List"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(255, 6)
		'
		'mnuRefreshDatabaseList
		'
		Me.mnuRefreshDatabaseList.Name = "mnuRefreshDatabaseList"
		Me.mnuRefreshDatabaseList.Size = New System.Drawing.Size(258, 24)
		Me.mnuRefreshDatabaseList.Text = "Refresh Grid"
		'
		'mnuDashProp
		'
		Me.mnuDashProp.Name = "mnuDashProp"
		Me.mnuDashProp.Size = New System.Drawing.Size(255, 6)
		'
		'mnuFileHistoryPlaceHolder
		'
		Me.mnuFileHistoryPlaceHolder.Name = "mnuFileHistoryPlaceHolder"
		Me.mnuFileHistoryPlaceHolder.Size = New System.Drawing.Size(258, 24)
		Me.mnuFileHistoryPlaceHolder.Text = "mnuFileHistoryPlaceHolder"
		'
		'mnuDashFileHistory
		'
		Me.mnuDashFileHistory.Name = "mnuDashFileHistory"
		Me.mnuDashFileHistory.Size = New System.Drawing.Size(255, 6)
		'
		'mnuClose
		'
		Me.mnuClose.Name = "mnuClose"
		Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnuClose.Size = New System.Drawing.Size(258, 24)
		Me.mnuClose.Text = "&Close"
		'
		'mnuSequence
		'
		Me.mnuSequence.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowProgression, Me.mnuDashHiddenShowPosition, Me.mnuSeqPrint, Me.mnuSeqAddToDance, Me.mnuSeqUpload, Me.mnuSeqProperties, Me.mnuSeqPropertiesEdit, Me.mnuDashPopUpB, Me.mnuSeqDateEdit, Me.mnuDatesForThisSequence, Me.mnuDashOOQ, Me.mnuSeqProblems, Me.mnuSeqSwapHeadsSides, Me.mnuDashQQQZZ, Me.mnuSeqDefinitions, Me.mnuSeqShowPosition})
		Me.mnuSequence.Name = "mnuSequence"
		Me.mnuSequence.Size = New System.Drawing.Size(85, 24)
		Me.mnuSequence.Text = "Seque&nce"
		'
		'mnuShowProgression
		'
		Me.mnuShowProgression.Name = "mnuShowProgression"
		Me.mnuShowProgression.Size = New System.Drawing.Size(375, 24)
		Me.mnuShowProgression.Text = "Show progression"
		'
		'mnuDashHiddenShowPosition
		'
		Me.mnuDashHiddenShowPosition.Name = "mnuDashHiddenShowPosition"
		Me.mnuDashHiddenShowPosition.Size = New System.Drawing.Size(372, 6)
		'
		'mnuSeqPrint
		'
		Me.mnuSeqPrint.Name = "mnuSeqPrint"
		Me.mnuSeqPrint.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqPrint.Text = "Print..."
		'
		'mnuSeqAddToDance
		'
		Me.mnuSeqAddToDance.Name = "mnuSeqAddToDance"
		Me.mnuSeqAddToDance.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqAddToDance.Text = "Add to dance..."
		'
		'mnuSeqUpload
		'
		Me.mnuSeqUpload.Name = "mnuSeqUpload"
		Me.mnuSeqUpload.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqUpload.Text = "Upload to choreo.example Choreography Database"
		'
		'mnuSeqProperties
		'
		Me.mnuSeqProperties.Name = "mnuSeqProperties"
		Me.mnuSeqProperties.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqProperties.Text = "&Properties"
		'
		'mnuSeqPropertiesEdit
		'
		Me.mnuSeqPropertiesEdit.Name = "mnuSeqPropertiesEdit"
		Me.mnuSeqPropertiesEdit.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqPropertiesEdit.Text = "Edit properties"
		'
		'mnuDashPopUpB
		'
		Me.mnuDashPopUpB.Name = "mnuDashPopUpB"
		Me.mnuDashPopUpB.Size = New System.Drawing.Size(372, 6)
		'
		'mnuSeqDateEdit
		'
		Me.mnuSeqDateEdit.Name = "mnuSeqDateEdit"
		Me.mnuSeqDateEdit.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqDateEdit.Text = "Edit date of sequence"
		'
		'mnuDatesForThisSequence
		'
		Me.mnuDatesForThisSequence.Name = "mnuDatesForThisSequence"
		Me.mnuDatesForThisSequence.Size = New System.Drawing.Size(375, 24)
		Me.mnuDatesForThisSequence.Text = "Dates for this sequence"
		'
		'mnuDashOOQ
		'
		Me.mnuDashOOQ.Name = "mnuDashOOQ"
		Me.mnuDashOOQ.Size = New System.Drawing.Size(372, 6)
		'
		'mnuSeqProblems
		'
		Me.mnuSeqProblems.Name = "mnuSeqProblems"
		Me.mnuSeqProblems.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqProblems.Text = "Problems"
		'
		'mnuSeqSwapHeadsSides
		'
		Me.mnuSeqSwapHeadsSides.Name = "mnuSeqSwapHeadsSides"
		Me.mnuSeqSwapHeadsSides.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqSwapHeadsSides.Text = "Swap heads and sides"
		'
		'mnuDashQQQZZ
		'
		Me.mnuDashQQQZZ.Name = "mnuDashQQQZZ"
		Me.mnuDashQQQZZ.Size = New System.Drawing.Size(372, 6)
		'
		'mnuSeqDefinitions
		'
		Me.mnuSeqDefinitions.Name = "mnuSeqDefinitions"
		Me.mnuSeqDefinitions.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqDefinitions.Text = "Definitions"
		'
		'mnuSeqShowPosition
		'
		Me.mnuSeqShowPosition.Name = "mnuSeqShowPosition"
		Me.mnuSeqShowPosition.Size = New System.Drawing.Size(375, 24)
		Me.mnuSeqShowPosition.Text = "Dancers at clicked location"
		'
		'mnuDisplay
		'
		Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqColors, Me.mnuSeqFont, Me.mnuSeqInsertedFormationSize})
		Me.mnuDisplay.Name = "mnuDisplay"
		Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
		Me.mnuDisplay.Text = "Displa&y"
		'
		'mnuSeqColors
		'
		Me.mnuSeqColors.Name = "mnuSeqColors"
		Me.mnuSeqColors.Size = New System.Drawing.Size(246, 24)
		Me.mnuSeqColors.Text = "Colors and relative sizes..."
		'
		'mnuSeqFont
		'
		Me.mnuSeqFont.Name = "mnuSeqFont"
		Me.mnuSeqFont.Size = New System.Drawing.Size(246, 24)
		Me.mnuSeqFont.Text = "Font..."
		'
		'mnuSeqInsertedFormationSize
		'
		Me.mnuSeqInsertedFormationSize.Name = "mnuSeqInsertedFormationSize"
		Me.mnuSeqInsertedFormationSize.Size = New System.Drawing.Size(246, 24)
		Me.mnuSeqInsertedFormationSize.Text = "Inserted formation size..."
		'
		'mnuPreviewPane
		'
		Me.mnuPreviewPane.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayShowPreviewPane, Me.ToolStripMenuItem5, Me.mnuSeqFontNew, Me.mnuDisplayColorsAndFonts})
		Me.mnuPreviewPane.Name = "mnuPreviewPane"
		Me.mnuPreviewPane.Size = New System.Drawing.Size(107, 24)
		Me.mnuPreviewPane.Text = "Preview Pane"
		'
		'mnuDisplayShowPreviewPane
		'
		Me.mnuDisplayShowPreviewPane.Name = "mnuDisplayShowPreviewPane"
		Me.mnuDisplayShowPreviewPane.Size = New System.Drawing.Size(275, 24)
		Me.mnuDisplayShowPreviewPane.Text = "Show preview pane"
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(272, 6)
		'
		'mnuSeqFontNew
		'
		Me.mnuSeqFontNew.Name = "mnuSeqFontNew"
		Me.mnuSeqFontNew.Size = New System.Drawing.Size(275, 24)
		Me.mnuSeqFontNew.Text = "Font..."
		'
		'mnuDisplayColorsAndFonts
		'
		Me.mnuDisplayColorsAndFonts.Name = "mnuDisplayColorsAndFonts"
		Me.mnuDisplayColorsAndFonts.Size = New System.Drawing.Size(275, 24)
		Me.mnuDisplayColorsAndFonts.Text = "Text colors and relative sizes..."
		'
		'mnuGrid
		'
		Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize})
		Me.mnuGrid.Name = "mnuGrid"
		Me.mnuGrid.Size = New System.Drawing.Size(49, 24)
		Me.mnuGrid.Text = "&Grid"
		'
		'mnuGridCustomize
		'
		Me.mnuGridCustomize.Name = "mnuGridCustomize"
		Me.mnuGridCustomize.Size = New System.Drawing.Size(147, 24)
		Me.mnuGridCustomize.Text = "Customize"
		'
		'lblSeqId
		'
		Me.lblSeqId.AutoSize = True
		Me.lblSeqId.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblSeqId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSeqId.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblSeqId.Location = New System.Drawing.Point(421, 480)
		Me.lblSeqId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSeqId.Name = "lblSeqId"
		Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSeqId.Size = New System.Drawing.Size(93, 27)
		Me.lblSeqId.TabIndex = 41
		Me.lblSeqId.Text = "lblSeqId"
		'
		'lblCurrentDatabase
		'
		Me.lblCurrentDatabase.AutoSize = True
		Me.lblCurrentDatabase.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblCurrentDatabase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCurrentDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCurrentDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCurrentDatabase.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblCurrentDatabase.Location = New System.Drawing.Point(83, 480)
		Me.lblCurrentDatabase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblCurrentDatabase.Name = "lblCurrentDatabase"
		Me.lblCurrentDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCurrentDatabase.Size = New System.Drawing.Size(200, 27)
		Me.lblCurrentDatabase.TabIndex = 39
		Me.lblCurrentDatabase.Text = "lblCurrentDatabase"
		'
		'timerDoubleClick
		'
		Me.timerDoubleClick.Interval = 200
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Location = New System.Drawing.Point(628, 480)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 13
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(757, 480)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 14
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'panelLeft
		'
		Me.panelLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.panelLeft.Controls.Add(Me.cmdPrior)
		Me.panelLeft.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelLeft.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelLeft.Location = New System.Drawing.Point(21, 394)
		Me.panelLeft.Margin = New System.Windows.Forms.Padding(4)
		Me.panelLeft.Name = "panelLeft"
		Me.panelLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelLeft.Size = New System.Drawing.Size(284, 60)
		Me.panelLeft.TabIndex = 3
		'
		'cmdPrior
		'
		Me.cmdPrior.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrior.Location = New System.Drawing.Point(0, 20)
		Me.cmdPrior.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPrior.Name = "cmdPrior"
		Me.cmdPrior.Size = New System.Drawing.Size(229, 31)
		Me.cmdPrior.TabIndex = 42
		Me.cmdPrior.Text = " &Select a Recent Sequence"
		Me.cmdPrior.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdPrior.UseVisualStyleBackColor = False
		'
		'panelIndex
		'
		Me.panelIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.panelIndex.Controls.Add(Me.ToolbarNavigate)
		Me.panelIndex.Controls.Add(Me.txtIndex)
		Me.panelIndex.Controls.Add(Me.txtStartIndex)
		Me.panelIndex.Controls.Add(Me.txtEndIndex)
		Me.panelIndex.Controls.Add(Me.lblIndexRange)
		Me.panelIndex.Controls.Add(Me.lblIndex)
		Me.panelIndex.Controls.Add(Me.lblEndIndex)
		Me.panelIndex.Controls.Add(Me.lblStartIndex)
		Me.panelIndex.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelIndex.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelIndex.Location = New System.Drawing.Point(331, 384)
		Me.panelIndex.Margin = New System.Windows.Forms.Padding(4)
		Me.panelIndex.Name = "panelIndex"
		Me.panelIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelIndex.Size = New System.Drawing.Size(279, 82)
		Me.panelIndex.TabIndex = 2
		'
		'ToolbarNavigate
		'
		Me.ToolbarNavigate.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ToolbarNavigate.CanOverflow = False
		Me.ToolbarNavigate.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarNavigate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolbarNavigate.Location = New System.Drawing.Point(64, 52)
		Me.ToolbarNavigate.Name = "ToolbarNavigate"
		Me.ToolbarNavigate.Size = New System.Drawing.Size(102, 25)
		Me.ToolbarNavigate.TabIndex = 63
		'
		'txtIndex
		'
		Me.txtIndex.AcceptsReturn = True
		Me.txtIndex.BackColor = System.Drawing.SystemColors.Window
		Me.txtIndex.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex.HideSelection = False
		Me.txtIndex.Location = New System.Drawing.Point(64, 22)
		Me.txtIndex.Margin = New System.Windows.Forms.Padding(4)
		Me.txtIndex.MaxLength = 6
		Me.txtIndex.Name = "txtIndex"
		Me.txtIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIndex.Size = New System.Drawing.Size(85, 26)
		Me.txtIndex.TabIndex = 8
		'
		'txtStartIndex
		'
		Me.txtStartIndex.AcceptsReturn = True
		Me.txtStartIndex.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartIndex.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStartIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartIndex.Location = New System.Drawing.Point(0, 22)
		Me.txtStartIndex.Margin = New System.Windows.Forms.Padding(4)
		Me.txtStartIndex.MaxLength = 0
		Me.txtStartIndex.Name = "txtStartIndex"
		Me.txtStartIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartIndex.Size = New System.Drawing.Size(85, 26)
		Me.txtStartIndex.TabIndex = 6
		'
		'txtEndIndex
		'
		Me.txtEndIndex.AcceptsReturn = True
		Me.txtEndIndex.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndIndex.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEndIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndIndex.Location = New System.Drawing.Point(107, 22)
		Me.txtEndIndex.Margin = New System.Windows.Forms.Padding(4)
		Me.txtEndIndex.MaxLength = 0
		Me.txtEndIndex.Name = "txtEndIndex"
		Me.txtEndIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndIndex.Size = New System.Drawing.Size(85, 26)
		Me.txtEndIndex.TabIndex = 10
		'
		'lblIndexRange
		'
		Me.lblIndexRange.AutoSize = True
		Me.lblIndexRange.BackColor = System.Drawing.Color.Transparent
		Me.lblIndexRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIndexRange.ForeColor = System.Drawing.SystemColors.MenuText
		Me.lblIndexRange.Location = New System.Drawing.Point(203, 27)
		Me.lblIndexRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblIndexRange.Name = "lblIndexRange"
		Me.lblIndexRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIndexRange.Size = New System.Drawing.Size(46, 17)
		Me.lblIndexRange.TabIndex = 28
		Me.lblIndexRange.Text = "X to Y"
		'
		'lblIndex
		'
		Me.lblIndex.BackColor = System.Drawing.Color.Transparent
		Me.lblIndex.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblIndex.Location = New System.Drawing.Point(53, 0)
		Me.lblIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblIndex.Name = "lblIndex"
		Me.lblIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIndex.Size = New System.Drawing.Size(97, 21)
		Me.lblIndex.TabIndex = 7
		Me.lblIndex.Text = "&Index"
		Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblEndIndex
		'
		Me.lblEndIndex.BackColor = System.Drawing.Color.Transparent
		Me.lblEndIndex.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndIndex.Location = New System.Drawing.Point(107, 0)
		Me.lblEndIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndIndex.Name = "lblEndIndex"
		Me.lblEndIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndIndex.Size = New System.Drawing.Size(87, 21)
		Me.lblEndIndex.TabIndex = 9
		Me.lblEndIndex.Text = "&End index"
		Me.lblEndIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblStartIndex
		'
		Me.lblStartIndex.BackColor = System.Drawing.Color.Transparent
		Me.lblStartIndex.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartIndex.Location = New System.Drawing.Point(0, 0)
		Me.lblStartIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartIndex.Name = "lblStartIndex"
		Me.lblStartIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartIndex.Size = New System.Drawing.Size(91, 21)
		Me.lblStartIndex.TabIndex = 5
		Me.lblStartIndex.Text = "&Start index"
		Me.lblStartIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.TabPage0)
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 22)
		Me.SSTab1.Location = New System.Drawing.Point(11, 59)
		Me.SSTab1.Margin = New System.Windows.Forms.Padding(4)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(796, 316)
		Me.SSTab1.TabIndex = 0
		'
		'TabPage0
		'
		Me.TabPage0.ContextMenuStrip = Me.ContextMenuDatabaseGrid
		Me.TabPage0.Controls.Add(Me.ToolbarDatabases)
		Me.TabPage0.Controls.Add(Me.GridControl1)
		Me.TabPage0.Controls.Add(Me.cmdPreviewClose)
		Me.TabPage0.Controls.Add(Me.cmdPreviewOpen)
		Me.TabPage0.Controls.Add(Me.panelContainer)
		Me.TabPage0.Location = New System.Drawing.Point(4, 26)
		Me.TabPage0.Margin = New System.Windows.Forms.Padding(4)
		Me.TabPage0.Name = "TabPage0"
		Me.TabPage0.Size = New System.Drawing.Size(788, 286)
		Me.TabPage0.TabIndex = 0
		Me.TabPage0.Text = " Databases "
		Me.TabPage0.UseVisualStyleBackColor = True
		'
		'ContextMenuDatabaseGrid
		'
		Me.ContextMenuDatabaseGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatabaseProperties2, Me.ToolStripMenuItem4, Me.mnuDatabaseBackgroundColor2, Me.ToolStripMenuItem2, Me.mnuDatabaseDelete2, Me.mnuDatabaseRename2, Me.mnuDatabaseCopy2, Me.ToolStripMenuItem7, Me.mnuModifyList2})
		Me.ContextMenuDatabaseGrid.Name = "ContextMenuDatabaseGrid"
		Me.ContextMenuDatabaseGrid.Size = New System.Drawing.Size(198, 166)
		'
		'mnuDatabaseProperties2
		'
		Me.mnuDatabaseProperties2.Name = "mnuDatabaseProperties2"
		Me.mnuDatabaseProperties2.Size = New System.Drawing.Size(197, 24)
		Me.mnuDatabaseProperties2.Text = "Properties"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(194, 6)
		'
		'mnuDatabaseBackgroundColor2
		'
		Me.mnuDatabaseBackgroundColor2.Name = "mnuDatabaseBackgroundColor2"
		Me.mnuDatabaseBackgroundColor2.Size = New System.Drawing.Size(197, 24)
		Me.mnuDatabaseBackgroundColor2.Text = "Background Color"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(194, 6)
		'
		'mnuDatabaseDelete2
		'
		Me.mnuDatabaseDelete2.Name = "mnuDatabaseDelete2"
		Me.mnuDatabaseDelete2.Size = New System.Drawing.Size(197, 24)
		Me.mnuDatabaseDelete2.Text = "Delete database"
		'
		'mnuDatabaseRename2
		'
		Me.mnuDatabaseRename2.Name = "mnuDatabaseRename2"
		Me.mnuDatabaseRename2.Size = New System.Drawing.Size(197, 24)
		Me.mnuDatabaseRename2.Text = "Rename database"
		'
		'mnuDatabaseCopy2
		'
		Me.mnuDatabaseCopy2.Name = "mnuDatabaseCopy2"
		Me.mnuDatabaseCopy2.Size = New System.Drawing.Size(197, 24)
		Me.mnuDatabaseCopy2.Text = "Copy database"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(194, 6)
		'
		'mnuModifyList2
		'
		Me.mnuModifyList2.Name = "mnuModifyList2"
		Me.mnuModifyList2.Size = New System.Drawing.Size(197, 24)
		Me.mnuModifyList2.Text = "Modify List"
		'
		'ToolbarDatabases
		'
		Me.ToolbarDatabases.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ToolbarDatabases.CanOverflow = False
		Me.ToolbarDatabases.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarDatabases.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
		Me.ToolbarDatabases.Location = New System.Drawing.Point(9, 12)
		Me.ToolbarDatabases.Name = "ToolbarDatabases"
		Me.ToolbarDatabases.Size = New System.Drawing.Size(35, 25)
		Me.ToolbarDatabases.TabIndex = 21
		'
		'GridControl1
		'
		Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Location = New System.Drawing.Point(356, 103)
		Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
		Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
		Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(401, 158)
		Me.GridControl1.TabIndex = 42
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
		'panelContainer
		'
		Me.panelContainer.BackColor = System.Drawing.Color.White
		Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.panelContainer.Controls.Add(Me.rtfPreview)
		Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelContainer.Location = New System.Drawing.Point(48, 86)
		Me.panelContainer.Margin = New System.Windows.Forms.Padding(4)
		Me.panelContainer.Name = "panelContainer"
		Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelContainer.Size = New System.Drawing.Size(361, 205)
		Me.panelContainer.TabIndex = 42
		Me.panelContainer.TabStop = True
		'
		'rtfPreview
		'
		Me.rtfPreview.BackColor = System.Drawing.Color.White
		Me.rtfPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfPreview.Location = New System.Drawing.Point(11, 10)
		Me.rtfPreview.Margin = New System.Windows.Forms.Padding(4)
		Me.rtfPreview.Name = "rtfPreview"
		Me.rtfPreview.ReadOnly = True
		Me.rtfPreview.RightMargin = 100000
		Me.rtfPreview.Size = New System.Drawing.Size(307, 175)
		Me.rtfPreview.TabIndex = 6
		Me.rtfPreview.Text = "rtfPreview"
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.lblDifficulty)
		Me.TabPage1.Controls.Add(Me.lblRating)
		Me.TabPage1.Controls.Add(Me.cmdDateOpen)
		Me.TabPage1.Controls.Add(Me.cmdDateClose)
		Me.TabPage1.Controls.Add(Me.RichTextBox1)
		Me.TabPage1.Controls.Add(Me.ToolbarSequence)
		Me.TabPage1.Controls.Add(Me.lblParse)
		Me.TabPage1.Controls.Add(Me.lblDateStr)
		Me.TabPage1.Controls.Add(Me.GridControlDate)
		Me.TabPage1.Controls.Add(Me.chkPrintList)
		Me.TabPage1.Controls.Add(Me.lblSdFormat)
		Me.TabPage1.Location = New System.Drawing.Point(4, 26)
		Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(788, 286)
		Me.TabPage1.TabIndex = 1
		Me.TabPage1.Text = " Sequence "
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'lblDifficulty
		'
		Me.lblDifficulty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDifficulty.AutoSize = True
		Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
		Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDifficulty.Location = New System.Drawing.Point(392, 5)
		Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDifficulty.Name = "lblDifficulty"
		Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDifficulty.Size = New System.Drawing.Size(75, 17)
		Me.lblDifficulty.TabIndex = 45
		Me.lblDifficulty.Text = "lblDifficulty"
		'
		'lblRating
		'
		Me.lblRating.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblRating.AutoSize = True
		Me.lblRating.BackColor = System.Drawing.Color.Transparent
		Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRating.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRating.Location = New System.Drawing.Point(401, 21)
		Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblRating.Name = "lblRating"
		Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRating.Size = New System.Drawing.Size(63, 17)
		Me.lblRating.TabIndex = 46
		Me.lblRating.Text = "lblRating"
		Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdDateOpen
		'
		Me.cmdDateOpen.Image = CType(resources.GetObject("cmdDateOpen.Image"), System.Drawing.Image)
		Me.cmdDateOpen.Location = New System.Drawing.Point(560, 14)
		Me.cmdDateOpen.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdDateOpen.Name = "cmdDateOpen"
		Me.cmdDateOpen.Size = New System.Drawing.Size(29, 27)
		Me.cmdDateOpen.TabIndex = 42
		Me.cmdDateOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdDateOpen.UseVisualStyleBackColor = True
		'
		'cmdDateClose
		'
		Me.cmdDateClose.Image = CType(resources.GetObject("cmdDateClose.Image"), System.Drawing.Image)
		Me.cmdDateClose.Location = New System.Drawing.Point(521, 14)
		Me.cmdDateClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdDateClose.Name = "cmdDateClose"
		Me.cmdDateClose.Size = New System.Drawing.Size(29, 27)
		Me.cmdDateClose.TabIndex = 41
		Me.cmdDateClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdDateClose.UseVisualStyleBackColor = True
		'
		'RichTextBox1
		'
		Me.RichTextBox1.BackColor = System.Drawing.Color.White
		Me.RichTextBox1.Location = New System.Drawing.Point(33, 90)
		Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
		Me.RichTextBox1.Name = "RichTextBox1"
		Me.RichTextBox1.ReadOnly = True
		Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.RichTextBox1.Size = New System.Drawing.Size(209, 142)
		Me.RichTextBox1.TabIndex = 16
		Me.RichTextBox1.Text = "RichTextBox1"
		'
		'ToolbarSequence
		'
		Me.ToolbarSequence.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ToolbarSequence.CanOverflow = False
		Me.ToolbarSequence.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarSequence.Location = New System.Drawing.Point(5, 10)
		Me.ToolbarSequence.Name = "ToolbarSequence"
		Me.ToolbarSequence.Size = New System.Drawing.Size(111, 25)
		Me.ToolbarSequence.TabIndex = 22
		'
		'lblParse
		'
		Me.lblParse.AutoSize = True
		Me.lblParse.BackColor = System.Drawing.Color.Transparent
		Me.lblParse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblParse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblParse.Location = New System.Drawing.Point(189, 52)
		Me.lblParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblParse.Name = "lblParse"
		Me.lblParse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblParse.Size = New System.Drawing.Size(70, 20)
		Me.lblParse.TabIndex = 17
		Me.lblParse.Text = "lblParse"
		Me.lblParse.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblDateStr
		'
		Me.lblDateStr.AutoSize = True
		Me.lblDateStr.BackColor = System.Drawing.Color.Transparent
		Me.lblDateStr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDateStr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDateStr.Location = New System.Drawing.Point(11, 52)
		Me.lblDateStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDateStr.Name = "lblDateStr"
		Me.lblDateStr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDateStr.Size = New System.Drawing.Size(84, 20)
		Me.lblDateStr.TabIndex = 19
		Me.lblDateStr.Text = "lblDateStr"
		'
		'GridControlDate
		'
		Me.GridControlDate.ContextMenuStrip = Me.ContextMenuDate
		Me.GridControlDate.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControlDate.Location = New System.Drawing.Point(281, 90)
		Me.GridControlDate.LookAndFeel.SkinName = "Seven Classic"
		Me.GridControlDate.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
		Me.GridControlDate.LookAndFeel.UseDefaultLookAndFeel = False
		Me.GridControlDate.MainView = Me.GridView2
		Me.GridControlDate.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControlDate.Name = "GridControlDate"
		Me.GridControlDate.Size = New System.Drawing.Size(205, 146)
		Me.GridControlDate.TabIndex = 42
		Me.GridControlDate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
		'
		'ContextMenuDate
		'
		Me.ContextMenuDate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenDateSettings, Me.ToolStripSeparator1, Me.mnuHiddenDateEditSingle, Me.mnuHiddenDateEditAllDatesForSeq})
		Me.ContextMenuDate.Name = "ContextMenuDate"
		Me.ContextMenuDate.Size = New System.Drawing.Size(261, 82)
		'
		'mnuHiddenDateSettings
		'
		Me.mnuHiddenDateSettings.Name = "mnuHiddenDateSettings"
		Me.mnuHiddenDateSettings.Size = New System.Drawing.Size(260, 24)
		Me.mnuHiddenDateSettings.Text = "Date settings"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
		'
		'mnuHiddenDateEditSingle
		'
		Me.mnuHiddenDateEditSingle.Name = "mnuHiddenDateEditSingle"
		Me.mnuHiddenDateEditSingle.Size = New System.Drawing.Size(260, 24)
		Me.mnuHiddenDateEditSingle.Text = "Edit date"
		'
		'mnuHiddenDateEditAllDatesForSeq
		'
		Me.mnuHiddenDateEditAllDatesForSeq.Name = "mnuHiddenDateEditAllDatesForSeq"
		Me.mnuHiddenDateEditAllDatesForSeq.Size = New System.Drawing.Size(260, 24)
		Me.mnuHiddenDateEditAllDatesForSeq.Text = "Edit dates for this sequence"
		'
		'GridView2
		'
		Me.GridView2.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView2.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView2.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView2.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.GridView2.Appearance.EvenRow.Options.UseBackColor = True
		Me.GridView2.Appearance.EvenRow.Options.UseBorderColor = True
		Me.GridView2.Appearance.EvenRow.Options.UseForeColor = True
		Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
		Me.GridView2.GridControl = Me.GridControlDate
		Me.GridView2.Name = "GridView2"
		Me.GridView2.OptionsView.AllowHtmlDrawHeaders = True
		'
		'chkPrintList
		'
		Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
		Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrintList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPrintList.Location = New System.Drawing.Point(637, 39)
		Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPrintList.Name = "chkPrintList"
		Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrintList.Size = New System.Drawing.Size(119, 32)
		Me.chkPrintList.TabIndex = 15
		Me.chkPrintList.Text = "In &print list"
		Me.chkPrintList.UseVisualStyleBackColor = False
		'
		'lblSdFormat
		'
		Me.lblSdFormat.AutoSize = True
		Me.lblSdFormat.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSdFormat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblSdFormat.Location = New System.Drawing.Point(648, 10)
		Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSdFormat.Name = "lblSdFormat"
		Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSdFormat.Size = New System.Drawing.Size(99, 22)
		Me.lblSdFormat.TabIndex = 18
		Me.lblSdFormat.Text = " SD-format "
		'
		'TimerButton
		'
		Me.TimerButton.Interval = 200
		'
		'ContextMenuButton
		'
		Me.ContextMenuButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveThisButton})
		Me.ContextMenuButton.Name = "ContextMenuButton"
		Me.ContextMenuButton.Size = New System.Drawing.Size(208, 28)
		'
		'mnuRemoveThisButton
		'
		Me.mnuRemoveThisButton.Name = "mnuRemoveThisButton"
		Me.mnuRemoveThisButton.Size = New System.Drawing.Size(207, 24)
		Me.mnuRemoveThisButton.Text = "Remove this button"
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
		'frmSeqSelectDb
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(912, 543)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.lblSeqId)
		Me.Controls.Add(Me.lblCurrentDatabase)
		Me.Controls.Add(Me.panelLeft)
		Me.Controls.Add(Me.panelIndex)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(227, 218)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MinimizeBox = False
		Me.Name = "frmSeqSelectDb"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Select Sequence Database (And Index)"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.panelLeft.ResumeLayout(False)
		Me.panelIndex.ResumeLayout(False)
		Me.panelIndex.PerformLayout()
		Me.SSTab1.ResumeLayout(False)
		Me.TabPage0.ResumeLayout(False)
		Me.TabPage0.PerformLayout()
		Me.ContextMenuDatabaseGrid.ResumeLayout(False)
		Me.ToolbarDatabases.ResumeLayout(False)
		Me.ToolbarDatabases.PerformLayout()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelContainer.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuDate.ResumeLayout(False)
		CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuButton.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
