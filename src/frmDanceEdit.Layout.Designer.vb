Partial Friend Class frmDanceEdit
Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanceEdit))
Me.ComboSightList = New System.Windows.Forms.ComboBox
Me.cmdSightCallHelp = New System.Windows.Forms.Button
Me.MainMenu1 = New System.Windows.Forms.MenuStrip
Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDashFAW = New System.Windows.Forms.ToolStripSeparator
Me.mnuShowAllSeqDatabases = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDashGGE = New System.Windows.Forms.ToolStripSeparator
Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator
Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
Me.mnuTemplate = New System.Windows.Forms.ToolStripMenuItem
Me.mnuConvertTemplateFiles = New System.Windows.Forms.ToolStripMenuItem
Me.mnuTemplateManager = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
Me.mnuTemplateImport = New System.Windows.Forms.ToolStripMenuItem
Me.mnuTemplateHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDashOOQQ = New System.Windows.Forms.ToolStripSeparator
Me.mnuTemplateExport = New System.Windows.Forms.ToolStripMenuItem
Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
Me.mnuShuffleAll = New System.Windows.Forms.ToolStripMenuItem
Me.mnuSortAll = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
Me.mnuClearAllFrames = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
Me.mnuToolsFramesEnumerate = New System.Windows.Forms.ToolStripMenuItem
Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
Me.mnuHowToCreateADance = New System.Windows.Forms.ToolStripMenuItem
Me.ToolbarTop = New System.Windows.Forms.ToolStrip
Me.PanelEndingBottom = New System.Windows.Forms.Panel
Me.cmdSkipCheckDup = New System.Windows.Forms.Button
Me.cmdSkipDateFilter = New System.Windows.Forms.Button
Me.PanelEndingTop = New System.Windows.Forms.Panel
Me.lblEndingDanceFile = New System.Windows.Forms.Label
Me.lblEndingDanceName = New System.Windows.Forms.Label
Me.InProgressControl1 = New csds2.InProgressControl
Me.ToolbarLocation = New System.Windows.Forms.ToolStrip
Me.comboLocation = New System.Windows.Forms.ComboBox
Me.comboGroup = New System.Windows.Forms.ComboBox
Me.comboQuickList = New System.Windows.Forms.ComboBox
Me.PanelUpperRight = New System.Windows.Forms.Panel
Me.UpDownDateNew = New System.Windows.Forms.NumericUpDown
Me.imageHeaderFile = New System.Windows.Forms.PictureBox
Me.imageHeaderDate = New System.Windows.Forms.PictureBox
Me.lblDayOfWeek = New System.Windows.Forms.Label
Me.lblHeaderFile = New System.Windows.Forms.Label
Me.lblDanceFile = New System.Windows.Forms.Label
Me.lblHeaderDate = New System.Windows.Forms.Label
Me.lblDate = New System.Windows.Forms.Label
Me.txtDanceDescription = New System.Windows.Forms.TextBox
Me.ToolbarDate = New System.Windows.Forms.ToolStrip
Me.SSTab1 = New System.Windows.Forms.TabControl
Me.SSTabNotUsed = New System.Windows.Forms.TabPage
Me.PanelNotUsed = New System.Windows.Forms.Panel
Me.cmdScrollBottom = New System.Windows.Forms.Button
Me.lblScrollTopLeft = New System.Windows.Forms.Label
Me.SSTabUsed = New System.Windows.Forms.TabPage
Me.cmdUsedSequencesExportToDate = New System.Windows.Forms.Button
Me.ToolbarUsed = New System.Windows.Forms.ToolStrip
Me.txtUsedList = New System.Windows.Forms.TextBox
Me.lblUsedList = New System.Windows.Forms.Label
Me.SSTabHeld = New System.Windows.Forms.TabPage
Me.ToolbarHeld = New System.Windows.Forms.ToolStrip
Me.txtHeldList = New System.Windows.Forms.TextBox
Me.lblHeldList = New System.Windows.Forms.Label
Me.SSTabSightCall = New System.Windows.Forms.TabPage
Me.panelSightCall = New System.Windows.Forms.Panel
Me.cmdSightSelectByLevel = New System.Windows.Forms.Button
Me.GroupBoxSightGetout = New System.Windows.Forms.GroupBox
Me.PictureGetout = New System.Windows.Forms.PictureBox
Me.comboSightGetout = New System.Windows.Forms.ComboBox
Me.comboGetoutMaxLevel = New System.Windows.Forms.ComboBox
Me.comboGetoutMinLevel = New System.Windows.Forms.ComboBox
Me.lblSightGetoutFrom = New System.Windows.Forms.Label
Me.lblHeaderA = New System.Windows.Forms.Label
Me.lblHeaderB = New System.Windows.Forms.Label
Me.GroupBoxSightList = New System.Windows.Forms.GroupBox
Me.ToolbarSightCall = New System.Windows.Forms.ToolStrip
Me.lblSightList = New System.Windows.Forms.Label
Me.lblDocumentHelp2 = New System.Windows.Forms.Label
Me.SSTabDocuments = New System.Windows.Forms.TabPage
Me.panelDocuments = New System.Windows.Forms.Panel
Me.ToolbarDocuments = New System.Windows.Forms.ToolStrip
Me.GridDocuments = New DevExpress.XtraGrid.GridControl
Me.PopupDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.mnuDocumentRemove2 = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
Me.mnuDocumentTitleEdit2 = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
Me.mnuDocumentView2 = New System.Windows.Forms.ToolStripMenuItem
Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView
Me.cmdListAdd = New System.Windows.Forms.Button
Me.lblDocumentHelp = New System.Windows.Forms.Label
Me.SSTabTimer = New System.Windows.Forms.TabPage
Me.panelTimer = New System.Windows.Forms.Panel
Me.GroupBoxTimerTip = New System.Windows.Forms.GroupBox
Me.UpDownSecondsTip = New System.Windows.Forms.NumericUpDown
Me.UpDownMinutesTip = New System.Windows.Forms.NumericUpDown
Me.lblColon0 = New System.Windows.Forms.Label
Me.lblSecondsTip = New System.Windows.Forms.Label
Me.lblMinutesTip = New System.Windows.Forms.Label
Me.GroupBoxTimerBreak = New System.Windows.Forms.GroupBox
Me.UpDownSecondsBreak = New System.Windows.Forms.NumericUpDown
Me.UpDownMinutesBreak = New System.Windows.Forms.NumericUpDown
Me.lblMinutesBreak = New System.Windows.Forms.Label
Me.lblSecondsBreak = New System.Windows.Forms.Label
Me.lblColon1 = New System.Windows.Forms.Label
Me.SSTabDisplay = New System.Windows.Forms.TabPage
Me.panelDisplay = New System.Windows.Forms.Panel
Me.GroupBoxScreenFormat = New System.Windows.Forms.GroupBox
Me.optScreenFormatFull = New System.Windows.Forms.RadioButton
Me.optScreenFormatSplit = New System.Windows.Forms.RadioButton
Me.optScreenFormatNormal = New System.Windows.Forms.RadioButton
Me.imageHeaderFull = New System.Windows.Forms.PictureBox
Me.imageHeaderSplit = New System.Windows.Forms.PictureBox
Me.imageHeaderNormal = New System.Windows.Forms.PictureBox
Me.GroupBoxDisplayFlags = New System.Windows.Forms.GroupBox
Me.chkDisplayFlagShowEmptyFrames = New System.Windows.Forms.CheckBox
Me.SSTabCallFilter = New System.Windows.Forms.TabPage
Me.panelCallFilter = New System.Windows.Forms.Panel
Me.cmdViewSeqsWithSelectedCalls = New System.Windows.Forms.Button
Me.cmdKeepInDance = New System.Windows.Forms.Button
Me.cmdCallFilterByList = New System.Windows.Forms.Button
Me.ToolbarCallFilter = New System.Windows.Forms.ToolStrip
Me.GridCallFilter = New DevExpress.XtraGrid.GridControl
Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
Me.cmdCallFilterStart = New System.Windows.Forms.Button
Me.cmdRemoveFromDance = New System.Windows.Forms.Button
Me.SSTabDateFilter = New System.Windows.Forms.TabPage
Me.panelDateFilter = New System.Windows.Forms.Panel
Me.cmdDateFilterNYears = New System.Windows.Forms.Button
Me.lblNYears = New System.Windows.Forms.Label
Me.lblDateHelp = New System.Windows.Forms.Label
Me.lblDateGridNSelected = New System.Windows.Forms.Label
Me.ToolbarDateFilter = New System.Windows.Forms.ToolStrip
Me.GridDateFilter = New DevExpress.XtraGrid.GridControl
Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView
Me.GroupBoxDateButtons = New System.Windows.Forms.GroupBox
Me.cmdDateImport = New System.Windows.Forms.Button
Me.cmdDateInvert = New System.Windows.Forms.Button
Me.cmdDateReset = New System.Windows.Forms.Button
Me.cmdDateEdit = New System.Windows.Forms.Button
Me.cmdDateClearAll = New System.Windows.Forms.Button
Me.cmdDateSetAll = New System.Windows.Forms.Button
Me.lblDatesExcludeHeader = New System.Windows.Forms.Label
Me.SSTabSeqFilter = New System.Windows.Forms.TabPage
Me.panelSeqFilter = New System.Windows.Forms.Panel
Me.chkRating5 = New System.Windows.Forms.CheckBox
Me.chkRating4 = New System.Windows.Forms.CheckBox
Me.chkRating3 = New System.Windows.Forms.CheckBox
Me.chkRating2 = New System.Windows.Forms.CheckBox
Me.chkRating1 = New System.Windows.Forms.CheckBox
Me.chkRating0 = New System.Windows.Forms.CheckBox
Me.cmdSaveAsDefault = New System.Windows.Forms.Button
Me.GroupBoxProblemSeqs = New System.Windows.Forms.GroupBox
Me.cmdEditUserDefinedProblem14 = New System.Windows.Forms.Button
Me.cmdEditUserDefinedProblem13 = New System.Windows.Forms.Button
Me.cmdEditUserDefinedProblem12 = New System.Windows.Forms.Button
Me.cmdEditUserDefinedProblem11 = New System.Windows.Forms.Button
Me.cmdEditUserDefinedProblem10 = New System.Windows.Forms.Button
Me.cmdEditUserDefinedProblem9 = New System.Windows.Forms.Button
Me.cmdProblemClear = New System.Windows.Forms.Button
Me.cmdProblemSet = New System.Windows.Forms.Button
Me.lblF9 = New System.Windows.Forms.Label
Me.lblF1 = New System.Windows.Forms.Label
Me.lblF6 = New System.Windows.Forms.Label
Me.lblF5 = New System.Windows.Forms.Label
Me.lblF4 = New System.Windows.Forms.Label
Me.lblF3 = New System.Windows.Forms.Label
Me.lblF2 = New System.Windows.Forms.Label
Me.lblF7 = New System.Windows.Forms.Label
Me.lblF8 = New System.Windows.Forms.Label
Me.lblF10 = New System.Windows.Forms.Label
Me.lblF11 = New System.Windows.Forms.Label
Me.lblF12 = New System.Windows.Forms.Label
Me.chkExcludeNotProof = New System.Windows.Forms.CheckBox
Me.chkExcludeEmpty = New System.Windows.Forms.CheckBox
Me.chkExcludeByLevel = New System.Windows.Forms.CheckBox
Me.lblHeaderSequenceFilter = New System.Windows.Forms.Label
Me.SSTabOtherFields = New System.Windows.Forms.TabPage
Me.panelOtherFields = New System.Windows.Forms.Panel
Me.cmdSharedProgramWithEdit = New System.Windows.Forms.Button
Me.txtSharedProgramWith = New System.Windows.Forms.TextBox
Me.cmdNotesEdit = New System.Windows.Forms.Button
Me.cmdOtherExpensesEdit = New System.Windows.Forms.Button
Me.txtOtherExpenses = New System.Windows.Forms.TextBox
Me.txtNotes = New System.Windows.Forms.TextBox
Me.chkWithSpouse = New System.Windows.Forms.CheckBox
Me.txtPerDiemLocation = New System.Windows.Forms.TextBox
Me.lblPerDiemLocation = New System.Windows.Forms.Label
Me.txtPerDiemDays = New System.Windows.Forms.TextBox
Me.lblPerDiemDays = New System.Windows.Forms.Label
Me.txtNumberOfSquares = New System.Windows.Forms.TextBox
Me.txtIncome = New System.Windows.Forms.TextBox
Me.txtPlaneFare = New System.Windows.Forms.TextBox
Me.txtLodgingCost = New System.Windows.Forms.TextBox
Me.txtMileage = New System.Windows.Forms.TextBox
Me.lblNumberOfSquares = New System.Windows.Forms.Label
Me.lblIncome = New System.Windows.Forms.Label
Me.lblPlaneFare = New System.Windows.Forms.Label
Me.lblLodgingCost = New System.Windows.Forms.Label
Me.lblMileage = New System.Windows.Forms.Label
Me.ToolbarGroup = New System.Windows.Forms.ToolStrip
Me.ToolbarQuick = New System.Windows.Forms.ToolStrip
Me.imageHeaderClub = New System.Windows.Forms.PictureBox
Me.imageHeaderLocation = New System.Windows.Forms.PictureBox
Me.imageHeaderDescription = New System.Windows.Forms.PictureBox
Me.imageHeaderQuicklist = New System.Windows.Forms.PictureBox
Me.lblHeaderQuicklist = New System.Windows.Forms.Label
Me.lblHeaderLocation = New System.Windows.Forms.Label
Me.lblHeaderClub = New System.Windows.Forms.Label
Me.lblHeaderDescription = New System.Windows.Forms.Label
Me.cmdClose = New System.Windows.Forms.Button
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.comboLevel = New System.Windows.Forms.ComboBox
Me.lblHeaderLevel = New System.Windows.Forms.Label
Me.MainMenu1.SuspendLayout()
Me.PanelEndingBottom.SuspendLayout()
Me.PanelEndingTop.SuspendLayout()
Me.PanelUpperRight.SuspendLayout()
CType(Me.UpDownDateNew, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderFile, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderDate, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SSTab1.SuspendLayout()
Me.SSTabNotUsed.SuspendLayout()
Me.PanelNotUsed.SuspendLayout()
Me.SSTabUsed.SuspendLayout()
Me.SSTabHeld.SuspendLayout()
Me.SSTabSightCall.SuspendLayout()
Me.panelSightCall.SuspendLayout()
Me.GroupBoxSightGetout.SuspendLayout()
CType(Me.PictureGetout, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBoxSightList.SuspendLayout()
Me.SSTabDocuments.SuspendLayout()
Me.panelDocuments.SuspendLayout()
CType(Me.GridDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
Me.PopupDocuments.SuspendLayout()
CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SSTabTimer.SuspendLayout()
Me.panelTimer.SuspendLayout()
Me.GroupBoxTimerTip.SuspendLayout()
CType(Me.UpDownSecondsTip, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.UpDownMinutesTip, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBoxTimerBreak.SuspendLayout()
CType(Me.UpDownSecondsBreak, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.UpDownMinutesBreak, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SSTabDisplay.SuspendLayout()
Me.panelDisplay.SuspendLayout()
Me.GroupBoxScreenFormat.SuspendLayout()
CType(Me.imageHeaderFull, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderSplit, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderNormal, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBoxDisplayFlags.SuspendLayout()
Me.SSTabCallFilter.SuspendLayout()
Me.panelCallFilter.SuspendLayout()
CType(Me.GridCallFilter, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SSTabDateFilter.SuspendLayout()
Me.panelDateFilter.SuspendLayout()
CType(Me.GridDateFilter, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBoxDateButtons.SuspendLayout()
Me.SSTabSeqFilter.SuspendLayout()
Me.panelSeqFilter.SuspendLayout()
Me.GroupBoxProblemSeqs.SuspendLayout()
Me.SSTabOtherFields.SuspendLayout()
Me.panelOtherFields.SuspendLayout()
CType(Me.imageHeaderClub, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderLocation, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderDescription, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imageHeaderQuicklist, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'ComboSightList
'
Me.ComboSightList.BackColor = System.Drawing.SystemColors.Window
Me.ComboSightList.Cursor = System.Windows.Forms.Cursors.Default
Me.ComboSightList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.ComboSightList.ForeColor = System.Drawing.SystemColors.WindowText
Me.ComboSightList.Location = New System.Drawing.Point(107, 33)
Me.ComboSightList.Margin = New System.Windows.Forms.Padding(4)
Me.ComboSightList.Name = "ComboSightList"
Me.ComboSightList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ComboSightList.Size = New System.Drawing.Size(168, 28)
Me.ComboSightList.Sorted = True
Me.ComboSightList.TabIndex = 73
'
'cmdSightCallHelp
'
Me.cmdSightCallHelp.BackColor = System.Drawing.SystemColors.Control
Me.cmdSightCallHelp.Location = New System.Drawing.Point(495, 16)
Me.cmdSightCallHelp.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSightCallHelp.Name = "cmdSightCallHelp"
Me.cmdSightCallHelp.Size = New System.Drawing.Size(33, 31)
Me.cmdSightCallHelp.TabIndex = 197
Me.cmdSightCallHelp.UseVisualStyleBackColor = False
'
'MainMenu1
'
Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTemplate, Me.mnuTools, Me.mnuHelp})
Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
Me.MainMenu1.Name = "MainMenu1"
Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
Me.MainMenu1.Size = New System.Drawing.Size(929, 28)
Me.MainMenu1.TabIndex = 218
'
'mnuFile
'
Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuDashFAW, Me.mnuShowAllSeqDatabases, Me.mnuDashGGE, Me.mnuSave, Me.mnuDash1, Me.mnuClose})
Me.mnuFile.Name = "mnuFile"
Me.mnuFile.Size = New System.Drawing.Size(44, 24)
Me.mnuFile.Text = "&File"
'
'mnuFileOpen
'
Me.mnuFileOpen.Name = "mnuFileOpen"
Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
Me.mnuFileOpen.Size = New System.Drawing.Size(271, 24)
Me.mnuFileOpen.Text = "&Open..."
'
'mnuDashFAW
'
Me.mnuDashFAW.Name = "mnuDashFAW"
Me.mnuDashFAW.Size = New System.Drawing.Size(268, 6)
'
'mnuShowAllSeqDatabases
'
Me.mnuShowAllSeqDatabases.Name = "mnuShowAllSeqDatabases"
Me.mnuShowAllSeqDatabases.Size = New System.Drawing.Size(271, 24)
Me.mnuShowAllSeqDatabases.Text = "Show all sequence databases"
'
'mnuDashGGE
'
Me.mnuDashGGE.Name = "mnuDashGGE"
Me.mnuDashGGE.Size = New System.Drawing.Size(268, 6)
'
'mnuSave
'
Me.mnuSave.Name = "mnuSave"
Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
Me.mnuSave.Size = New System.Drawing.Size(271, 24)
Me.mnuSave.Text = "Save changes"
'
'mnuDash1
'
Me.mnuDash1.Name = "mnuDash1"
Me.mnuDash1.Size = New System.Drawing.Size(268, 6)
'
'mnuClose
'
Me.mnuClose.Name = "mnuClose"
Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
Me.mnuClose.Size = New System.Drawing.Size(271, 24)
Me.mnuClose.Text = "Close"
'
'mnuTemplate
'
Me.mnuTemplate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConvertTemplateFiles, Me.mnuTemplateManager, Me.ToolStripMenuItem1, Me.mnuTemplateImport, Me.mnuTemplateHistoryPlaceHolder, Me.mnuDashOOQQ, Me.mnuTemplateExport})
Me.mnuTemplate.Name = "mnuTemplate"
Me.mnuTemplate.Size = New System.Drawing.Size(83, 24)
Me.mnuTemplate.Text = "Template"
'
'mnuConvertTemplateFiles
'
Me.mnuConvertTemplateFiles.Name = "mnuConvertTemplateFiles"
Me.mnuConvertTemplateFiles.Size = New System.Drawing.Size(307, 24)
Me.mnuConvertTemplateFiles.Text = "Move template files into Database"
'
'mnuTemplateManager
'
Me.mnuTemplateManager.Name = "mnuTemplateManager"
Me.mnuTemplateManager.Size = New System.Drawing.Size(307, 24)
Me.mnuTemplateManager.Text = "Dance Template Manager"
'
'ToolStripMenuItem1
'
Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
Me.ToolStripMenuItem1.Size = New System.Drawing.Size(304, 6)
'
'mnuTemplateImport
'
Me.mnuTemplateImport.Name = "mnuTemplateImport"
Me.mnuTemplateImport.Size = New System.Drawing.Size(307, 24)
Me.mnuTemplateImport.Text = "Read template"
'
'mnuTemplateHistoryPlaceHolder
'
Me.mnuTemplateHistoryPlaceHolder.Name = "mnuTemplateHistoryPlaceHolder"
Me.mnuTemplateHistoryPlaceHolder.Size = New System.Drawing.Size(307, 24)
Me.mnuTemplateHistoryPlaceHolder.Text = "TemplateHistory"
'
'mnuDashOOQQ
'
Me.mnuDashOOQQ.Name = "mnuDashOOQQ"
Me.mnuDashOOQQ.Size = New System.Drawing.Size(304, 6)
'
'mnuTemplateExport
'
Me.mnuTemplateExport.Name = "mnuTemplateExport"
Me.mnuTemplateExport.Size = New System.Drawing.Size(307, 24)
Me.mnuTemplateExport.Text = "Save template"
'
'mnuTools
'
Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShuffleAll, Me.mnuSortAll, Me.ToolStripMenuItem2, Me.mnuClearAllFrames, Me.ToolStripMenuItem5, Me.mnuToolsFramesEnumerate})
Me.mnuTools.Name = "mnuTools"
Me.mnuTools.Size = New System.Drawing.Size(56, 24)
Me.mnuTools.Text = "Tools"
'
'mnuShuffleAll
'
Me.mnuShuffleAll.Name = "mnuShuffleAll"
Me.mnuShuffleAll.Size = New System.Drawing.Size(353, 24)
Me.mnuShuffleAll.Text = "Shuffle all frames - except Used and Held"
'
'mnuSortAll
'
Me.mnuSortAll.Name = "mnuSortAll"
Me.mnuSortAll.Size = New System.Drawing.Size(353, 24)
Me.mnuSortAll.Text = "Sort all frames - except Used and Held"
'
'ToolStripMenuItem2
'
Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
Me.ToolStripMenuItem2.Size = New System.Drawing.Size(350, 6)
'
'mnuClearAllFrames
'
Me.mnuClearAllFrames.Name = "mnuClearAllFrames"
Me.mnuClearAllFrames.Size = New System.Drawing.Size(353, 24)
Me.mnuClearAllFrames.Text = "Clear all frames - except Used and Held"
'
'ToolStripMenuItem5
'
Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
Me.ToolStripMenuItem5.Size = New System.Drawing.Size(350, 6)
'
'mnuToolsFramesEnumerate
'
Me.mnuToolsFramesEnumerate.Name = "mnuToolsFramesEnumerate"
Me.mnuToolsFramesEnumerate.Size = New System.Drawing.Size(353, 24)
Me.mnuToolsFramesEnumerate.Text = "Enumerate frames into F1,F2,F3..."
'
'mnuHelp
'
Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHowToCreateADance})
Me.mnuHelp.Name = "mnuHelp"
Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
Me.mnuHelp.Text = "Help"
'
'mnuHowToCreateADance
'
Me.mnuHowToCreateADance.Name = "mnuHowToCreateADance"
Me.mnuHowToCreateADance.Size = New System.Drawing.Size(232, 24)
Me.mnuHowToCreateADance.Text = "How to Create a Dance"
'
'ToolbarTop
'
Me.ToolbarTop.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarTop.AutoSize = False
Me.ToolbarTop.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarTop.Location = New System.Drawing.Point(67, 30)
Me.ToolbarTop.Name = "ToolbarTop"
Me.ToolbarTop.Size = New System.Drawing.Size(67, 31)
Me.ToolbarTop.TabIndex = 213
'
'PanelEndingBottom
'
Me.PanelEndingBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.PanelEndingBottom.Controls.Add(Me.cmdSkipCheckDup)
Me.PanelEndingBottom.Controls.Add(Me.cmdSkipDateFilter)
Me.PanelEndingBottom.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelEndingBottom.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelEndingBottom.Location = New System.Drawing.Point(624, 199)
Me.PanelEndingBottom.Margin = New System.Windows.Forms.Padding(4)
Me.PanelEndingBottom.Name = "PanelEndingBottom"
Me.PanelEndingBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelEndingBottom.Size = New System.Drawing.Size(215, 90)
Me.PanelEndingBottom.TabIndex = 210
Me.PanelEndingBottom.Text = "PanelEndingBottom"
'
'cmdSkipCheckDup
'
Me.cmdSkipCheckDup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdSkipCheckDup.Location = New System.Drawing.Point(12, 48)
Me.cmdSkipCheckDup.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSkipCheckDup.Name = "cmdSkipCheckDup"
Me.cmdSkipCheckDup.Size = New System.Drawing.Size(193, 31)
Me.cmdSkipCheckDup.TabIndex = 220
Me.cmdSkipCheckDup.Text = " Skip duplicate check"
Me.cmdSkipCheckDup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdSkipCheckDup.UseVisualStyleBackColor = True
'
'cmdSkipDateFilter
'
Me.cmdSkipDateFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdSkipDateFilter.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.cmdSkipDateFilter.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSkipDateFilter.Name = "cmdSkipDateFilter"
Me.cmdSkipDateFilter.Size = New System.Drawing.Size(193, 31)
Me.cmdSkipDateFilter.TabIndex = 219
Me.cmdSkipDateFilter.Text = " Skip date filter"
Me.cmdSkipDateFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdSkipDateFilter.UseVisualStyleBackColor = True
'
'PanelEndingTop
'
Me.PanelEndingTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelEndingTop.Controls.Add(Me.lblEndingDanceFile)
Me.PanelEndingTop.Controls.Add(Me.lblEndingDanceName)
Me.PanelEndingTop.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelEndingTop.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelEndingTop.Location = New System.Drawing.Point(874, 192)
Me.PanelEndingTop.Margin = New System.Windows.Forms.Padding(4)
Me.PanelEndingTop.Name = "PanelEndingTop"
Me.PanelEndingTop.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelEndingTop.Size = New System.Drawing.Size(577, 139)
Me.PanelEndingTop.TabIndex = 205
'
'lblEndingDanceFile
'
Me.lblEndingDanceFile.AutoSize = True
Me.lblEndingDanceFile.BackColor = System.Drawing.Color.Transparent
Me.lblEndingDanceFile.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEndingDanceFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEndingDanceFile.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEndingDanceFile.Location = New System.Drawing.Point(135, 32)
Me.lblEndingDanceFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblEndingDanceFile.Name = "lblEndingDanceFile"
Me.lblEndingDanceFile.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEndingDanceFile.Size = New System.Drawing.Size(248, 31)
Me.lblEndingDanceFile.TabIndex = 207
Me.lblEndingDanceFile.Text = "lblEndingDanceFile"
Me.lblEndingDanceFile.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblEndingDanceName
'
Me.lblEndingDanceName.AutoSize = True
Me.lblEndingDanceName.BackColor = System.Drawing.Color.Transparent
Me.lblEndingDanceName.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEndingDanceName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEndingDanceName.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEndingDanceName.Location = New System.Drawing.Point(164, 75)
Me.lblEndingDanceName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblEndingDanceName.Name = "lblEndingDanceName"
Me.lblEndingDanceName.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEndingDanceName.Size = New System.Drawing.Size(170, 20)
Me.lblEndingDanceName.TabIndex = 206
Me.lblEndingDanceName.Text = "lblEndingDanceName"
Me.lblEndingDanceName.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'InProgressControl1
'
Me.InProgressControl1.Anchor = System.Windows.Forms.AnchorStyles.None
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
Me.InProgressControl1.Location = New System.Drawing.Point(200, 200)
Me.InProgressControl1.LowerText = ""
Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
Me.InProgressControl1.Name = "InProgressControl1"
Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
Me.InProgressControl1.TabIndex = 220
Me.InProgressControl1.Visible = False
'
'ToolbarLocation
'
Me.ToolbarLocation.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarLocation.CanOverflow = False
Me.ToolbarLocation.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarLocation.Location = New System.Drawing.Point(527, 108)
Me.ToolbarLocation.Name = "ToolbarLocation"
Me.ToolbarLocation.Size = New System.Drawing.Size(111, 25)
Me.ToolbarLocation.TabIndex = 31
'
'comboLocation
'
Me.comboLocation.BackColor = System.Drawing.SystemColors.Window
Me.comboLocation.Cursor = System.Windows.Forms.Cursors.Default
Me.comboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.comboLocation.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboLocation.Location = New System.Drawing.Point(167, 107)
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
Me.comboGroup.Location = New System.Drawing.Point(167, 137)
Me.comboGroup.Margin = New System.Windows.Forms.Padding(4)
Me.comboGroup.Name = "comboGroup"
Me.comboGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboGroup.Size = New System.Drawing.Size(352, 28)
Me.comboGroup.TabIndex = 5
'
'comboQuickList
'
Me.comboQuickList.BackColor = System.Drawing.SystemColors.Window
Me.comboQuickList.Cursor = System.Windows.Forms.Cursors.Default
Me.comboQuickList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboQuickList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.comboQuickList.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboQuickList.Location = New System.Drawing.Point(167, 166)
Me.comboQuickList.Margin = New System.Windows.Forms.Padding(4)
Me.comboQuickList.Name = "comboQuickList"
Me.comboQuickList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboQuickList.Size = New System.Drawing.Size(352, 28)
Me.comboQuickList.TabIndex = 7
'
'PanelUpperRight
'
Me.PanelUpperRight.BackColor = System.Drawing.Color.Transparent
Me.PanelUpperRight.Controls.Add(Me.UpDownDateNew)
Me.PanelUpperRight.Controls.Add(Me.imageHeaderFile)
Me.PanelUpperRight.Controls.Add(Me.imageHeaderDate)
Me.PanelUpperRight.Controls.Add(Me.lblDayOfWeek)
Me.PanelUpperRight.Controls.Add(Me.lblHeaderFile)
Me.PanelUpperRight.Controls.Add(Me.lblDanceFile)
Me.PanelUpperRight.Controls.Add(Me.lblHeaderDate)
Me.PanelUpperRight.Controls.Add(Me.lblDate)
Me.PanelUpperRight.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelUpperRight.ForeColor = System.Drawing.SystemColors.WindowText
Me.PanelUpperRight.Location = New System.Drawing.Point(688, 87)
Me.PanelUpperRight.Margin = New System.Windows.Forms.Padding(4)
Me.PanelUpperRight.Name = "PanelUpperRight"
Me.PanelUpperRight.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelUpperRight.Size = New System.Drawing.Size(225, 70)
Me.PanelUpperRight.TabIndex = 21
'
'UpDownDateNew
'
Me.UpDownDateNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.UpDownDateNew.Location = New System.Drawing.Point(199, 0)
Me.UpDownDateNew.Margin = New System.Windows.Forms.Padding(4)
Me.UpDownDateNew.MaximumSize = New System.Drawing.Size(23, 0)
Me.UpDownDateNew.MinimumSize = New System.Drawing.Size(23, 0)
Me.UpDownDateNew.Name = "UpDownDateNew"
Me.UpDownDateNew.Size = New System.Drawing.Size(23, 41)
Me.UpDownDateNew.TabIndex = 38
'
'imageHeaderFile
'
Me.imageHeaderFile.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderFile.Location = New System.Drawing.Point(0, 30)
Me.imageHeaderFile.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderFile.Name = "imageHeaderFile"
Me.imageHeaderFile.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderFile.TabIndex = 30
Me.imageHeaderFile.TabStop = False
'
'imageHeaderDate
'
Me.imageHeaderDate.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderDate.Location = New System.Drawing.Point(0, 0)
Me.imageHeaderDate.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderDate.Name = "imageHeaderDate"
Me.imageHeaderDate.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderDate.TabIndex = 31
Me.imageHeaderDate.TabStop = False
'
'lblDayOfWeek
'
Me.lblDayOfWeek.BackColor = System.Drawing.SystemColors.Window
Me.lblDayOfWeek.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDayOfWeek.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblDayOfWeek.Location = New System.Drawing.Point(99, 20)
Me.lblDayOfWeek.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDayOfWeek.Name = "lblDayOfWeek"
Me.lblDayOfWeek.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDayOfWeek.Size = New System.Drawing.Size(108, 17)
Me.lblDayOfWeek.TabIndex = 26
Me.lblDayOfWeek.Text = "lblDayOfWeek"
Me.lblDayOfWeek.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblHeaderFile
'
Me.lblHeaderFile.AutoSize = True
Me.lblHeaderFile.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderFile.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderFile.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeaderFile.Location = New System.Drawing.Point(60, 48)
Me.lblHeaderFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderFile.Name = "lblHeaderFile"
Me.lblHeaderFile.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderFile.Size = New System.Drawing.Size(34, 16)
Me.lblHeaderFile.TabIndex = 24
Me.lblHeaderFile.Text = "File"
Me.lblHeaderFile.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblDanceFile
'
Me.lblDanceFile.BackColor = System.Drawing.SystemColors.Control
Me.lblDanceFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDanceFile.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDanceFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDanceFile.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDanceFile.Location = New System.Drawing.Point(96, 44)
Me.lblDanceFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDanceFile.Name = "lblDanceFile"
Me.lblDanceFile.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDanceFile.Size = New System.Drawing.Size(129, 23)
Me.lblDanceFile.TabIndex = 23
Me.lblDanceFile.Text = "MMMMMMMM"
'
'lblHeaderDate
'
Me.lblHeaderDate.AutoSize = True
Me.lblHeaderDate.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderDate.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderDate.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderDate.Location = New System.Drawing.Point(53, TAB_OTHER_FIELDS)
Me.lblHeaderDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderDate.Name = "lblHeaderDate"
Me.lblHeaderDate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderDate.Size = New System.Drawing.Size(40, 16)
Me.lblHeaderDate.TabIndex = 22
Me.lblHeaderDate.Text = "Date"
Me.lblHeaderDate.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblDate
'
Me.lblDate.BackColor = System.Drawing.SystemColors.Window
Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDate.Location = New System.Drawing.Point(96, 0)
Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDate.Name = "lblDate"
Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDate.Size = New System.Drawing.Size(108, 38)
Me.lblDate.TabIndex = 25
Me.lblDate.Text = "lblDate"
Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'txtDanceDescription
'
Me.txtDanceDescription.AcceptsReturn = True
Me.txtDanceDescription.BackColor = System.Drawing.SystemColors.Window
Me.txtDanceDescription.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtDanceDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtDanceDescription.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDanceDescription.Location = New System.Drawing.Point(167, 78)
Me.txtDanceDescription.Margin = New System.Windows.Forms.Padding(4)
Me.txtDanceDescription.MaxLength = 0
Me.txtDanceDescription.Name = "txtDanceDescription"
Me.txtDanceDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtDanceDescription.Size = New System.Drawing.Size(416, 26)
Me.txtDanceDescription.TabIndex = 1
Me.txtDanceDescription.Text = "txtDanceDescription"
'
'ToolbarDate
'
Me.ToolbarDate.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarDate.CanOverflow = False
Me.ToolbarDate.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarDate.Location = New System.Drawing.Point(315, 30)
Me.ToolbarDate.Name = "ToolbarDate"
Me.ToolbarDate.Size = New System.Drawing.Size(111, 25)
Me.ToolbarDate.TabIndex = 11
'
'SSTab1
'
Me.SSTab1.Anchor = System.Windows.Forms.AnchorStyles.None
Me.SSTab1.Controls.Add(Me.SSTabNotUsed)
Me.SSTab1.Controls.Add(Me.SSTabUsed)
Me.SSTab1.Controls.Add(Me.SSTabHeld)
Me.SSTab1.Controls.Add(Me.SSTabSightCall)
Me.SSTab1.Controls.Add(Me.SSTabDocuments)
Me.SSTab1.Controls.Add(Me.SSTabTimer)
Me.SSTab1.Controls.Add(Me.SSTabDisplay)
Me.SSTab1.Controls.Add(Me.SSTabCallFilter)
Me.SSTab1.Controls.Add(Me.SSTabDateFilter)
Me.SSTab1.Controls.Add(Me.SSTabSeqFilter)
Me.SSTab1.Controls.Add(Me.SSTabOtherFields)
Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SSTab1.ItemSize = New System.Drawing.Size(42, 22)
Me.SSTab1.Location = New System.Drawing.Point(11, 313)
Me.SSTab1.Margin = New System.Windows.Forms.Padding(4)
Me.SSTab1.Name = "SSTab1"
Me.SSTab1.SelectedIndex = 0
Me.SSTab1.Size = New System.Drawing.Size(897, 554)
Me.SSTab1.TabIndex = 8
'
'SSTabNotUsed
'
Me.SSTabNotUsed.Controls.Add(Me.PanelNotUsed)
Me.SSTabNotUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SSTabNotUsed.Location = New System.Drawing.Point(4, 26)
Me.SSTabNotUsed.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabNotUsed.Name = "SSTabNotUsed"
Me.SSTabNotUsed.Size = New System.Drawing.Size(889, 524)
Me.SSTabNotUsed.TabIndex = 0
Me.SSTabNotUsed.Text = "Not used"
'
'PanelNotUsed
'
Me.PanelNotUsed.Anchor = System.Windows.Forms.AnchorStyles.None
Me.PanelNotUsed.AutoScroll = True
Me.PanelNotUsed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelNotUsed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.PanelNotUsed.Controls.Add(Me.cmdScrollBottom)
Me.PanelNotUsed.Controls.Add(Me.lblScrollTopLeft)
Me.PanelNotUsed.Location = New System.Drawing.Point(31, 0)
Me.PanelNotUsed.Margin = New System.Windows.Forms.Padding(4)
Me.PanelNotUsed.Name = "PanelNotUsed"
Me.PanelNotUsed.Size = New System.Drawing.Size(644, 393)
Me.PanelNotUsed.TabIndex = 14
'
'cmdScrollBottom
'
Me.cmdScrollBottom.Location = New System.Drawing.Point(156, 361)
Me.cmdScrollBottom.Margin = New System.Windows.Forms.Padding(4)
Me.cmdScrollBottom.Name = "cmdScrollBottom"
Me.cmdScrollBottom.Size = New System.Drawing.Size(100, TAB_OTHER_FIELDS)
Me.cmdScrollBottom.TabIndex = 2
Me.cmdScrollBottom.Text = "Button1"
Me.cmdScrollBottom.UseVisualStyleBackColor = True
'
'lblScrollTopLeft
'
Me.lblScrollTopLeft.AutoSize = True
Me.lblScrollTopLeft.BackColor = System.Drawing.Color.Fuchsia
Me.lblScrollTopLeft.Location = New System.Drawing.Point(0, 0)
Me.lblScrollTopLeft.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblScrollTopLeft.Name = "lblScrollTopLeft"
Me.lblScrollTopLeft.Size = New System.Drawing.Size(126, 20)
Me.lblScrollTopLeft.TabIndex = 0
Me.lblScrollTopLeft.Text = "lblScrollTopLeft"
'
'SSTabUsed
'
Me.SSTabUsed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
Me.SSTabUsed.Controls.Add(Me.cmdUsedSequencesExportToDate)
Me.SSTabUsed.Controls.Add(Me.ToolbarUsed)
Me.SSTabUsed.Controls.Add(Me.txtUsedList)
Me.SSTabUsed.Controls.Add(Me.lblUsedList)
Me.SSTabUsed.Location = New System.Drawing.Point(4, 26)
Me.SSTabUsed.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabUsed.Name = "SSTabUsed"
Me.SSTabUsed.Size = New System.Drawing.Size(889, 524)
Me.SSTabUsed.TabIndex = 1
Me.SSTabUsed.Text = "Used"
'
'cmdUsedSequencesExportToDate
'
Me.cmdUsedSequencesExportToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdUsedSequencesExportToDate.Location = New System.Drawing.Point(357, TAB_OTHER_FIELDS)
Me.cmdUsedSequencesExportToDate.Margin = New System.Windows.Forms.Padding(4)
Me.cmdUsedSequencesExportToDate.Name = "cmdUsedSequencesExportToDate"
Me.cmdUsedSequencesExportToDate.Size = New System.Drawing.Size(256, 28)
Me.cmdUsedSequencesExportToDate.TabIndex = 13
Me.cmdUsedSequencesExportToDate.Text = "Add 'Used Sequences' to a Date"
Me.cmdUsedSequencesExportToDate.UseVisualStyleBackColor = True
'
'ToolbarUsed
'
Me.ToolbarUsed.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarUsed.CanOverflow = False
Me.ToolbarUsed.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarUsed.Location = New System.Drawing.Point(181, 11)
Me.ToolbarUsed.Name = "ToolbarUsed"
Me.ToolbarUsed.Size = New System.Drawing.Size(111, 25)
Me.ToolbarUsed.TabIndex = 12
'
'txtUsedList
'
Me.txtUsedList.AcceptsReturn = True
Me.txtUsedList.BackColor = System.Drawing.SystemColors.Window
Me.txtUsedList.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtUsedList.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtUsedList.Location = New System.Drawing.Point(21, 46)
Me.txtUsedList.Margin = New System.Windows.Forms.Padding(4)
Me.txtUsedList.MaxLength = 0
Me.txtUsedList.Multiline = True
Me.txtUsedList.Name = "txtUsedList"
Me.txtUsedList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtUsedList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtUsedList.Size = New System.Drawing.Size(768, 261)
Me.txtUsedList.TabIndex = TAB_OTHER_FIELDS
Me.txtUsedList.Text = "txtUsedList"
'
'lblUsedList
'
Me.lblUsedList.AutoSize = True
Me.lblUsedList.BackColor = System.Drawing.Color.Transparent
Me.lblUsedList.Cursor = System.Windows.Forms.Cursors.Default
Me.lblUsedList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblUsedList.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblUsedList.Location = New System.Drawing.Point(17, 11)
Me.lblUsedList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblUsedList.Name = "lblUsedList"
Me.lblUsedList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblUsedList.Size = New System.Drawing.Size(126, 16)
Me.lblUsedList.TabIndex = 9
Me.lblUsedList.Text = "Used &sequences"
'
'SSTabHeld
'
Me.SSTabHeld.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
Me.SSTabHeld.Controls.Add(Me.ToolbarHeld)
Me.SSTabHeld.Controls.Add(Me.txtHeldList)
Me.SSTabHeld.Controls.Add(Me.lblHeldList)
Me.SSTabHeld.Location = New System.Drawing.Point(4, 26)
Me.SSTabHeld.Name = "SSTabHeld"
Me.SSTabHeld.Size = New System.Drawing.Size(889, 524)
Me.SSTabHeld.TabIndex = TAB_OTHER_FIELDS
Me.SSTabHeld.Text = "Held"
'
'ToolbarHeld
'
Me.ToolbarHeld.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarHeld.CanOverflow = False
Me.ToolbarHeld.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarHeld.Location = New System.Drawing.Point(181, 11)
Me.ToolbarHeld.Name = "ToolbarHeld"
Me.ToolbarHeld.Size = New System.Drawing.Size(111, 25)
Me.ToolbarHeld.TabIndex = 15
'
'txtHeldList
'
Me.txtHeldList.AcceptsReturn = True
Me.txtHeldList.BackColor = System.Drawing.SystemColors.Window
Me.txtHeldList.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtHeldList.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtHeldList.Location = New System.Drawing.Point(21, 46)
Me.txtHeldList.Margin = New System.Windows.Forms.Padding(4)
Me.txtHeldList.MaxLength = 0
Me.txtHeldList.Multiline = True
Me.txtHeldList.Name = "txtHeldList"
Me.txtHeldList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtHeldList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtHeldList.Size = New System.Drawing.Size(768, 261)
Me.txtHeldList.TabIndex = 14
Me.txtHeldList.Text = "txtHeldList"
'
'lblHeldList
'
Me.lblHeldList.AutoSize = True
Me.lblHeldList.BackColor = System.Drawing.Color.Transparent
Me.lblHeldList.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeldList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeldList.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeldList.Location = New System.Drawing.Point(17, 11)
Me.lblHeldList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeldList.Name = "lblHeldList"
Me.lblHeldList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeldList.Size = New System.Drawing.Size(122, 16)
Me.lblHeldList.TabIndex = 13
Me.lblHeldList.Text = "Held &sequences"
'
'SSTabSightCall
'
Me.SSTabSightCall.Controls.Add(Me.panelSightCall)
Me.SSTabSightCall.Location = New System.Drawing.Point(4, 26)
Me.SSTabSightCall.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabSightCall.Name = "SSTabSightCall"
Me.SSTabSightCall.Size = New System.Drawing.Size(889, 524)
Me.SSTabSightCall.TabIndex = 2
Me.SSTabSightCall.Text = " Sight Call"
'
'panelSightCall
'
Me.panelSightCall.AutoScroll = True
Me.panelSightCall.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelSightCall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelSightCall.Controls.Add(Me.cmdSightSelectByLevel)
Me.panelSightCall.Controls.Add(Me.cmdSightCallHelp)
Me.panelSightCall.Controls.Add(Me.GroupBoxSightGetout)
Me.panelSightCall.Controls.Add(Me.GroupBoxSightList)
Me.panelSightCall.Controls.Add(Me.lblDocumentHelp2)
Me.panelSightCall.Cursor = System.Windows.Forms.Cursors.Default
Me.panelSightCall.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelSightCall.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelSightCall.Margin = New System.Windows.Forms.Padding(4)
Me.panelSightCall.Name = "panelSightCall"
Me.panelSightCall.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelSightCall.Size = New System.Drawing.Size(864, 374)
Me.panelSightCall.TabIndex = 71
Me.panelSightCall.TabStop = True
'
'cmdSightSelectByLevel
'
Me.cmdSightSelectByLevel.BackColor = System.Drawing.SystemColors.Control
Me.cmdSightSelectByLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSightSelectByLevel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdSightSelectByLevel.Location = New System.Drawing.Point(21, 56)
Me.cmdSightSelectByLevel.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSightSelectByLevel.Name = "cmdSightSelectByLevel"
Me.cmdSightSelectByLevel.Size = New System.Drawing.Size(209, 31)
Me.cmdSightSelectByLevel.TabIndex = 221
Me.cmdSightSelectByLevel.Text = "Select List by Level"
Me.cmdSightSelectByLevel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdSightSelectByLevel.UseVisualStyleBackColor = False
'
'GroupBoxSightGetout
'
Me.GroupBoxSightGetout.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxSightGetout.Controls.Add(Me.PictureGetout)
Me.GroupBoxSightGetout.Controls.Add(Me.comboSightGetout)
Me.GroupBoxSightGetout.Controls.Add(Me.comboGetoutMaxLevel)
Me.GroupBoxSightGetout.Controls.Add(Me.comboGetoutMinLevel)
Me.GroupBoxSightGetout.Controls.Add(Me.lblSightGetoutFrom)
Me.GroupBoxSightGetout.Controls.Add(Me.lblHeaderA)
Me.GroupBoxSightGetout.Controls.Add(Me.lblHeaderB)
Me.GroupBoxSightGetout.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxSightGetout.Location = New System.Drawing.Point(21, 218)
Me.GroupBoxSightGetout.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxSightGetout.Name = "GroupBoxSightGetout"
Me.GroupBoxSightGetout.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxSightGetout.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxSightGetout.Size = New System.Drawing.Size(603, 129)
Me.GroupBoxSightGetout.TabIndex = 76
Me.GroupBoxSightGetout.TabStop = False
Me.GroupBoxSightGetout.Text = "Getout"
'
'PictureGetout
'
Me.PictureGetout.BackColor = System.Drawing.Color.White
Me.PictureGetout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.PictureGetout.Cursor = System.Windows.Forms.Cursors.Default
Me.PictureGetout.ForeColor = System.Drawing.SystemColors.ControlText
Me.PictureGetout.Location = New System.Drawing.Point(337, 25)
Me.PictureGetout.Margin = New System.Windows.Forms.Padding(4)
Me.PictureGetout.Name = "PictureGetout"
Me.PictureGetout.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PictureGetout.Size = New System.Drawing.Size(181, 69)
Me.PictureGetout.TabIndex = 83
Me.PictureGetout.TabStop = False
'
'comboSightGetout
'
Me.comboSightGetout.BackColor = System.Drawing.SystemColors.Window
Me.comboSightGetout.Cursor = System.Windows.Forms.Cursors.Default
Me.comboSightGetout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboSightGetout.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboSightGetout.Location = New System.Drawing.Point(107, 30)
Me.comboSightGetout.Margin = New System.Windows.Forms.Padding(4)
Me.comboSightGetout.Name = "comboSightGetout"
Me.comboSightGetout.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboSightGetout.Size = New System.Drawing.Size(213, 28)
Me.comboSightGetout.TabIndex = 78
'
'comboGetoutMaxLevel
'
Me.comboGetoutMaxLevel.BackColor = System.Drawing.SystemColors.Window
Me.comboGetoutMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
Me.comboGetoutMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboGetoutMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboGetoutMaxLevel.Location = New System.Drawing.Point(235, 69)
Me.comboGetoutMaxLevel.Margin = New System.Windows.Forms.Padding(4)
Me.comboGetoutMaxLevel.Name = "comboGetoutMaxLevel"
Me.comboGetoutMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboGetoutMaxLevel.Size = New System.Drawing.Size(85, 28)
Me.comboGetoutMaxLevel.TabIndex = 82
'
'comboGetoutMinLevel
'
Me.comboGetoutMinLevel.BackColor = System.Drawing.SystemColors.Window
Me.comboGetoutMinLevel.Cursor = System.Windows.Forms.Cursors.Default
Me.comboGetoutMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboGetoutMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboGetoutMinLevel.Location = New System.Drawing.Point(107, 69)
Me.comboGetoutMinLevel.Margin = New System.Windows.Forms.Padding(4)
Me.comboGetoutMinLevel.Name = "comboGetoutMinLevel"
Me.comboGetoutMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboGetoutMinLevel.Size = New System.Drawing.Size(85, 28)
Me.comboGetoutMinLevel.TabIndex = 80
'
'lblSightGetoutFrom
'
Me.lblSightGetoutFrom.BackColor = System.Drawing.Color.Transparent
Me.lblSightGetoutFrom.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSightGetoutFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSightGetoutFrom.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblSightGetoutFrom.Location = New System.Drawing.Point(53, 34)
Me.lblSightGetoutFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblSightGetoutFrom.Name = "lblSightGetoutFrom"
Me.lblSightGetoutFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSightGetoutFrom.Size = New System.Drawing.Size(55, 21)
Me.lblSightGetoutFrom.TabIndex = 77
Me.lblSightGetoutFrom.Text = "&From"
'
'lblHeaderA
'
Me.lblHeaderA.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderA.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderA.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeaderA.Location = New System.Drawing.Point(192, 74)
Me.lblHeaderA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderA.Name = "lblHeaderA"
Me.lblHeaderA.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderA.Size = New System.Drawing.Size(44, 21)
Me.lblHeaderA.TabIndex = 81
Me.lblHeaderA.Text = "to"
Me.lblHeaderA.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblHeaderB
'
Me.lblHeaderB.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderB.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderB.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeaderB.Location = New System.Drawing.Point(53, 74)
Me.lblHeaderB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderB.Name = "lblHeaderB"
Me.lblHeaderB.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderB.Size = New System.Drawing.Size(55, 21)
Me.lblHeaderB.TabIndex = 79
Me.lblHeaderB.Text = "&Level"
'
'GroupBoxSightList
'
Me.GroupBoxSightList.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxSightList.Controls.Add(Me.ComboSightList)
Me.GroupBoxSightList.Controls.Add(Me.ToolbarSightCall)
Me.GroupBoxSightList.Controls.Add(Me.lblSightList)
Me.GroupBoxSightList.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxSightList.Location = New System.Drawing.Point(21, 110)
Me.GroupBoxSightList.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxSightList.Name = "GroupBoxSightList"
Me.GroupBoxSightList.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxSightList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxSightList.Size = New System.Drawing.Size(603, 90)
Me.GroupBoxSightList.TabIndex = 72
Me.GroupBoxSightList.TabStop = False
Me.GroupBoxSightList.Text = "List"
'
'ToolbarSightCall
'
Me.ToolbarSightCall.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarSightCall.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarSightCall.Location = New System.Drawing.Point(294, 33)
Me.ToolbarSightCall.Name = "ToolbarSightCall"
Me.ToolbarSightCall.Size = New System.Drawing.Size(111, 25)
Me.ToolbarSightCall.TabIndex = 74
'
'lblSightList
'
Me.lblSightList.AutoSize = True
Me.lblSightList.BackColor = System.Drawing.Color.Transparent
Me.lblSightList.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSightList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSightList.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblSightList.Location = New System.Drawing.Point(53, 37)
Me.lblSightList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblSightList.Name = "lblSightList"
Me.lblSightList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSightList.Size = New System.Drawing.Size(33, 16)
Me.lblSightList.TabIndex = 75
Me.lblSightList.Text = "&List"
'
'lblDocumentHelp2
'
Me.lblDocumentHelp2.AutoSize = True
Me.lblDocumentHelp2.BackColor = System.Drawing.SystemColors.Info
Me.lblDocumentHelp2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDocumentHelp2.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDocumentHelp2.ForeColor = System.Drawing.SystemColors.InfoText
Me.lblDocumentHelp2.Location = New System.Drawing.Point(21, 20)
Me.lblDocumentHelp2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDocumentHelp2.Name = "lblDocumentHelp2"
Me.lblDocumentHelp2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDocumentHelp2.Size = New System.Drawing.Size(390, 22)
Me.lblDocumentHelp2.TabIndex = 149
Me.lblDocumentHelp2.Text = " Sight Call is enabled only when a List is selected. "
'
'SSTabDocuments
'
Me.SSTabDocuments.Controls.Add(Me.panelDocuments)
Me.SSTabDocuments.Location = New System.Drawing.Point(4, 26)
Me.SSTabDocuments.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabDocuments.Name = "SSTabDocuments"
Me.SSTabDocuments.Size = New System.Drawing.Size(889, 524)
Me.SSTabDocuments.TabIndex = 3
Me.SSTabDocuments.Text = " Documents"
'
'panelDocuments
'
Me.panelDocuments.AutoScroll = True
Me.panelDocuments.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelDocuments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelDocuments.Controls.Add(Me.ToolbarDocuments)
Me.panelDocuments.Controls.Add(Me.GridDocuments)
Me.panelDocuments.Controls.Add(Me.cmdListAdd)
Me.panelDocuments.Controls.Add(Me.lblDocumentHelp)
Me.panelDocuments.Cursor = System.Windows.Forms.Cursors.Default
Me.panelDocuments.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelDocuments.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelDocuments.Margin = New System.Windows.Forms.Padding(4)
Me.panelDocuments.Name = "panelDocuments"
Me.panelDocuments.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelDocuments.Size = New System.Drawing.Size(843, 532)
Me.panelDocuments.TabIndex = 123
Me.panelDocuments.TabStop = True
'
'ToolbarDocuments
'
Me.ToolbarDocuments.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarDocuments.Location = New System.Drawing.Point(16, 106)
Me.ToolbarDocuments.Name = "ToolbarDocuments"
Me.ToolbarDocuments.Size = New System.Drawing.Size(111, 25)
Me.ToolbarDocuments.TabIndex = 224
'
'GridDocuments
'
Me.GridDocuments.ContextMenuStrip = Me.PopupDocuments
Me.GridDocuments.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
Me.GridDocuments.Location = New System.Drawing.Point(16, 156)
Me.GridDocuments.LookAndFeel.SkinName = "Seven Classic"
Me.GridDocuments.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
Me.GridDocuments.LookAndFeel.UseDefaultLookAndFeel = False
Me.GridDocuments.MainView = Me.GridView3
Me.GridDocuments.Margin = New System.Windows.Forms.Padding(4)
Me.GridDocuments.Name = "GridDocuments"
Me.GridDocuments.Size = New System.Drawing.Size(649, 303)
Me.GridDocuments.TabIndex = 223
Me.GridDocuments.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
'
'PopupDocuments
'
Me.PopupDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentRemove2, Me.ToolStripMenuItem3, Me.mnuDocumentTitleEdit2, Me.ToolStripMenuItem4, Me.mnuDocumentView2})
Me.PopupDocuments.Name = "PopupDocuments"
Me.PopupDocuments.Size = New System.Drawing.Size(138, 88)
'
'mnuDocumentRemove2
'
Me.mnuDocumentRemove2.Name = "mnuDocumentRemove2"
Me.mnuDocumentRemove2.Size = New System.Drawing.Size(137, 24)
Me.mnuDocumentRemove2.Text = "Remove"
'
'ToolStripMenuItem3
'
Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
Me.ToolStripMenuItem3.Size = New System.Drawing.Size(134, 6)
'
'mnuDocumentTitleEdit2
'
Me.mnuDocumentTitleEdit2.Name = "mnuDocumentTitleEdit2"
Me.mnuDocumentTitleEdit2.Size = New System.Drawing.Size(137, 24)
Me.mnuDocumentTitleEdit2.Text = "Edit Title"
'
'ToolStripMenuItem4
'
Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
Me.ToolStripMenuItem4.Size = New System.Drawing.Size(134, 6)
'
'mnuDocumentView2
'
Me.mnuDocumentView2.Name = "mnuDocumentView2"
Me.mnuDocumentView2.Size = New System.Drawing.Size(137, 24)
Me.mnuDocumentView2.Text = "View"
'
'GridView3
'
Me.GridView3.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView3.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView3.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView3.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
Me.GridView3.Appearance.EvenRow.Options.UseBackColor = True
Me.GridView3.Appearance.EvenRow.Options.UseBorderColor = True
Me.GridView3.Appearance.EvenRow.Options.UseForeColor = True
Me.GridView3.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
Me.GridView3.GridControl = Me.GridDocuments
Me.GridView3.Name = "GridView3"
Me.GridView3.OptionsCustomization.AllowFilter = False
Me.GridView3.OptionsCustomization.AllowSort = False
Me.GridView3.OptionsView.AllowHtmlDrawHeaders = True
'
'cmdListAdd
'
Me.cmdListAdd.BackColor = System.Drawing.SystemColors.Control
Me.cmdListAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdListAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdListAdd.Location = New System.Drawing.Point(16, 52)
Me.cmdListAdd.Margin = New System.Windows.Forms.Padding(4)
Me.cmdListAdd.Name = "cmdListAdd"
Me.cmdListAdd.Size = New System.Drawing.Size(124, 31)
Me.cmdListAdd.TabIndex = 220
Me.cmdListAdd.Text = "&Add List"
Me.cmdListAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdListAdd.UseVisualStyleBackColor = False
'
'lblDocumentHelp
'
Me.lblDocumentHelp.AutoSize = True
Me.lblDocumentHelp.BackColor = System.Drawing.SystemColors.Info
Me.lblDocumentHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDocumentHelp.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDocumentHelp.ForeColor = System.Drawing.SystemColors.InfoText
Me.lblDocumentHelp.Location = New System.Drawing.Point(16, 20)
Me.lblDocumentHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDocumentHelp.Name = "lblDocumentHelp"
Me.lblDocumentHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDocumentHelp.Size = New System.Drawing.Size(140, 22)
Me.lblDocumentHelp.TabIndex = 150
Me.lblDocumentHelp.Text = "lblDocumentHelp"
'
'SSTabTimer
'
Me.SSTabTimer.Controls.Add(Me.panelTimer)
Me.SSTabTimer.Location = New System.Drawing.Point(4, 26)
Me.SSTabTimer.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabTimer.Name = "SSTabTimer"
Me.SSTabTimer.Size = New System.Drawing.Size(889, 524)
Me.SSTabTimer.TabIndex = 4
Me.SSTabTimer.Text = "Timer"
'
'panelTimer
'
Me.panelTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelTimer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelTimer.Controls.Add(Me.GroupBoxTimerTip)
Me.panelTimer.Controls.Add(Me.GroupBoxTimerBreak)
Me.panelTimer.Cursor = System.Windows.Forms.Cursors.Default
Me.panelTimer.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelTimer.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelTimer.Margin = New System.Windows.Forms.Padding(4)
Me.panelTimer.Name = "panelTimer"
Me.panelTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelTimer.Size = New System.Drawing.Size(779, 315)
Me.panelTimer.TabIndex = 54
Me.panelTimer.TabStop = True
'
'GroupBoxTimerTip
'
Me.GroupBoxTimerTip.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxTimerTip.Controls.Add(Me.UpDownSecondsTip)
Me.GroupBoxTimerTip.Controls.Add(Me.UpDownMinutesTip)
Me.GroupBoxTimerTip.Controls.Add(Me.lblColon0)
Me.GroupBoxTimerTip.Controls.Add(Me.lblSecondsTip)
Me.GroupBoxTimerTip.Controls.Add(Me.lblMinutesTip)
Me.GroupBoxTimerTip.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxTimerTip.Location = New System.Drawing.Point(21, 20)
Me.GroupBoxTimerTip.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxTimerTip.Name = "GroupBoxTimerTip"
Me.GroupBoxTimerTip.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxTimerTip.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxTimerTip.Size = New System.Drawing.Size(231, 139)
Me.GroupBoxTimerTip.TabIndex = 55
Me.GroupBoxTimerTip.TabStop = False
Me.GroupBoxTimerTip.Text = "Tip"
'
'UpDownSecondsTip
'
Me.UpDownSecondsTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.UpDownSecondsTip.Location = New System.Drawing.Point(132, 64)
Me.UpDownSecondsTip.Margin = New System.Windows.Forms.Padding(4)
Me.UpDownSecondsTip.Name = "UpDownSecondsTip"
Me.UpDownSecondsTip.Size = New System.Drawing.Size(71, 37)
Me.UpDownSecondsTip.TabIndex = 188
'
'UpDownMinutesTip
'
Me.UpDownMinutesTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.UpDownMinutesTip.Location = New System.Drawing.Point(25, 64)
Me.UpDownMinutesTip.Margin = New System.Windows.Forms.Padding(4)
Me.UpDownMinutesTip.Name = "UpDownMinutesTip"
Me.UpDownMinutesTip.Size = New System.Drawing.Size(71, 37)
Me.UpDownMinutesTip.TabIndex = 187
'
'lblColon0
'
Me.lblColon0.BackColor = System.Drawing.Color.Transparent
Me.lblColon0.Cursor = System.Windows.Forms.Cursors.Default
Me.lblColon0.Font = New System.Drawing.Font("Courier New", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblColon0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblColon0.Location = New System.Drawing.Point(96, 59)
Me.lblColon0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblColon0.Name = "lblColon0"
Me.lblColon0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblColon0.Size = New System.Drawing.Size(33, 48)
Me.lblColon0.TabIndex = 69
Me.lblColon0.Text = ":"
Me.lblColon0.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblSecondsTip
'
Me.lblSecondsTip.BackColor = System.Drawing.Color.Transparent
Me.lblSecondsTip.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSecondsTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSecondsTip.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblSecondsTip.Location = New System.Drawing.Point(128, 37)
Me.lblSecondsTip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblSecondsTip.Name = "lblSecondsTip"
Me.lblSecondsTip.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSecondsTip.Size = New System.Drawing.Size(76, 21)
Me.lblSecondsTip.TabIndex = 59
Me.lblSecondsTip.Text = "&Seconds"
Me.lblSecondsTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblMinutesTip
'
Me.lblMinutesTip.BackColor = System.Drawing.Color.Transparent
Me.lblMinutesTip.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMinutesTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblMinutesTip.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblMinutesTip.Location = New System.Drawing.Point(21, 37)
Me.lblMinutesTip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblMinutesTip.Name = "lblMinutesTip"
Me.lblMinutesTip.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMinutesTip.Size = New System.Drawing.Size(76, 21)
Me.lblMinutesTip.TabIndex = 56
Me.lblMinutesTip.Text = "&Minutes"
Me.lblMinutesTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'GroupBoxTimerBreak
'
Me.GroupBoxTimerBreak.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxTimerBreak.Controls.Add(Me.UpDownSecondsBreak)
Me.GroupBoxTimerBreak.Controls.Add(Me.UpDownMinutesBreak)
Me.GroupBoxTimerBreak.Controls.Add(Me.lblMinutesBreak)
Me.GroupBoxTimerBreak.Controls.Add(Me.lblSecondsBreak)
Me.GroupBoxTimerBreak.Controls.Add(Me.lblColon1)
Me.GroupBoxTimerBreak.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxTimerBreak.Location = New System.Drawing.Point(288, 20)
Me.GroupBoxTimerBreak.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxTimerBreak.Name = "GroupBoxTimerBreak"
Me.GroupBoxTimerBreak.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxTimerBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxTimerBreak.Size = New System.Drawing.Size(231, 139)
Me.GroupBoxTimerBreak.TabIndex = 62
Me.GroupBoxTimerBreak.TabStop = False
Me.GroupBoxTimerBreak.Text = "Break"
'
'UpDownSecondsBreak
'
Me.UpDownSecondsBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.UpDownSecondsBreak.Location = New System.Drawing.Point(132, 64)
Me.UpDownSecondsBreak.Margin = New System.Windows.Forms.Padding(4)
Me.UpDownSecondsBreak.Name = "UpDownSecondsBreak"
Me.UpDownSecondsBreak.Size = New System.Drawing.Size(71, 37)
Me.UpDownSecondsBreak.TabIndex = 205
'
'UpDownMinutesBreak
'
Me.UpDownMinutesBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.UpDownMinutesBreak.Location = New System.Drawing.Point(27, 64)
Me.UpDownMinutesBreak.Margin = New System.Windows.Forms.Padding(4)
Me.UpDownMinutesBreak.Name = "UpDownMinutesBreak"
Me.UpDownMinutesBreak.Size = New System.Drawing.Size(71, 37)
Me.UpDownMinutesBreak.TabIndex = 204
'
'lblMinutesBreak
'
Me.lblMinutesBreak.BackColor = System.Drawing.Color.Transparent
Me.lblMinutesBreak.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMinutesBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblMinutesBreak.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblMinutesBreak.Location = New System.Drawing.Point(21, 37)
Me.lblMinutesBreak.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblMinutesBreak.Name = "lblMinutesBreak"
Me.lblMinutesBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMinutesBreak.Size = New System.Drawing.Size(76, 21)
Me.lblMinutesBreak.TabIndex = 63
Me.lblMinutesBreak.Text = "&Minutes"
Me.lblMinutesBreak.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblSecondsBreak
'
Me.lblSecondsBreak.BackColor = System.Drawing.Color.Transparent
Me.lblSecondsBreak.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSecondsBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSecondsBreak.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblSecondsBreak.Location = New System.Drawing.Point(128, 37)
Me.lblSecondsBreak.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblSecondsBreak.Name = "lblSecondsBreak"
Me.lblSecondsBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSecondsBreak.Size = New System.Drawing.Size(76, 21)
Me.lblSecondsBreak.TabIndex = 66
Me.lblSecondsBreak.Text = "&Seconds"
Me.lblSecondsBreak.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblColon1
'
Me.lblColon1.BackColor = System.Drawing.Color.Transparent
Me.lblColon1.Cursor = System.Windows.Forms.Cursors.Default
Me.lblColon1.Font = New System.Drawing.Font("Courier New", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblColon1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblColon1.Location = New System.Drawing.Point(96, 59)
Me.lblColon1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblColon1.Name = "lblColon1"
Me.lblColon1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblColon1.Size = New System.Drawing.Size(33, 48)
Me.lblColon1.TabIndex = 70
Me.lblColon1.Text = ":"
Me.lblColon1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'SSTabDisplay
'
Me.SSTabDisplay.Controls.Add(Me.panelDisplay)
Me.SSTabDisplay.Location = New System.Drawing.Point(4, 26)
Me.SSTabDisplay.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabDisplay.Name = "SSTabDisplay"
Me.SSTabDisplay.Size = New System.Drawing.Size(889, 524)
Me.SSTabDisplay.TabIndex = 5
Me.SSTabDisplay.Text = " Display"
'
'panelDisplay
'
Me.panelDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelDisplay.Controls.Add(Me.GroupBoxScreenFormat)
Me.panelDisplay.Controls.Add(Me.GroupBoxDisplayFlags)
Me.panelDisplay.Cursor = System.Windows.Forms.Cursors.Default
Me.panelDisplay.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelDisplay.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelDisplay.Margin = New System.Windows.Forms.Padding(4)
Me.panelDisplay.Name = "panelDisplay"
Me.panelDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelDisplay.Size = New System.Drawing.Size(779, 315)
Me.panelDisplay.TabIndex = 47
Me.panelDisplay.TabStop = True
'
'GroupBoxScreenFormat
'
Me.GroupBoxScreenFormat.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxScreenFormat.Controls.Add(Me.optScreenFormatFull)
Me.GroupBoxScreenFormat.Controls.Add(Me.optScreenFormatSplit)
Me.GroupBoxScreenFormat.Controls.Add(Me.optScreenFormatNormal)
Me.GroupBoxScreenFormat.Controls.Add(Me.imageHeaderFull)
Me.GroupBoxScreenFormat.Controls.Add(Me.imageHeaderSplit)
Me.GroupBoxScreenFormat.Controls.Add(Me.imageHeaderNormal)
Me.GroupBoxScreenFormat.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxScreenFormat.Location = New System.Drawing.Point(21, 20)
Me.GroupBoxScreenFormat.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxScreenFormat.Name = "GroupBoxScreenFormat"
Me.GroupBoxScreenFormat.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxScreenFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxScreenFormat.Size = New System.Drawing.Size(172, 129)
Me.GroupBoxScreenFormat.TabIndex = 50
Me.GroupBoxScreenFormat.TabStop = False
Me.GroupBoxScreenFormat.Text = "Screen Format"
'
'optScreenFormatFull
'
Me.optScreenFormatFull.BackColor = System.Drawing.Color.Transparent
Me.optScreenFormatFull.Cursor = System.Windows.Forms.Cursors.Default
Me.optScreenFormatFull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optScreenFormatFull.ForeColor = System.Drawing.SystemColors.ControlText
Me.optScreenFormatFull.Location = New System.Drawing.Point(53, 89)
Me.optScreenFormatFull.Margin = New System.Windows.Forms.Padding(4)
Me.optScreenFormatFull.Name = "optScreenFormatFull"
Me.optScreenFormatFull.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optScreenFormatFull.Size = New System.Drawing.Size(108, 21)
Me.optScreenFormatFull.TabIndex = 53
Me.optScreenFormatFull.TabStop = True
Me.optScreenFormatFull.Text = "Full"
Me.optScreenFormatFull.UseVisualStyleBackColor = False
'
'optScreenFormatSplit
'
Me.optScreenFormatSplit.BackColor = System.Drawing.Color.Transparent
Me.optScreenFormatSplit.Cursor = System.Windows.Forms.Cursors.Default
Me.optScreenFormatSplit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optScreenFormatSplit.ForeColor = System.Drawing.SystemColors.ControlText
Me.optScreenFormatSplit.Location = New System.Drawing.Point(53, 59)
Me.optScreenFormatSplit.Margin = New System.Windows.Forms.Padding(4)
Me.optScreenFormatSplit.Name = "optScreenFormatSplit"
Me.optScreenFormatSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optScreenFormatSplit.Size = New System.Drawing.Size(108, 21)
Me.optScreenFormatSplit.TabIndex = 52
Me.optScreenFormatSplit.TabStop = True
Me.optScreenFormatSplit.Text = "Split"
Me.optScreenFormatSplit.UseVisualStyleBackColor = False
'
'optScreenFormatNormal
'
Me.optScreenFormatNormal.BackColor = System.Drawing.Color.Transparent
Me.optScreenFormatNormal.Cursor = System.Windows.Forms.Cursors.Default
Me.optScreenFormatNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optScreenFormatNormal.ForeColor = System.Drawing.SystemColors.ControlText
Me.optScreenFormatNormal.Location = New System.Drawing.Point(53, 30)
Me.optScreenFormatNormal.Margin = New System.Windows.Forms.Padding(4)
Me.optScreenFormatNormal.Name = "optScreenFormatNormal"
Me.optScreenFormatNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optScreenFormatNormal.Size = New System.Drawing.Size(108, 21)
Me.optScreenFormatNormal.TabIndex = 51
Me.optScreenFormatNormal.TabStop = True
Me.optScreenFormatNormal.Text = "Normal"
Me.optScreenFormatNormal.UseVisualStyleBackColor = False
'
'imageHeaderFull
'
Me.imageHeaderFull.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderFull.Location = New System.Drawing.Point(21, 89)
Me.imageHeaderFull.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderFull.Name = "imageHeaderFull"
Me.imageHeaderFull.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderFull.TabIndex = 54
Me.imageHeaderFull.TabStop = False
'
'imageHeaderSplit
'
Me.imageHeaderSplit.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderSplit.Location = New System.Drawing.Point(21, 59)
Me.imageHeaderSplit.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderSplit.Name = "imageHeaderSplit"
Me.imageHeaderSplit.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderSplit.TabIndex = 55
Me.imageHeaderSplit.TabStop = False
'
'imageHeaderNormal
'
Me.imageHeaderNormal.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderNormal.Location = New System.Drawing.Point(21, 30)
Me.imageHeaderNormal.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderNormal.Name = "imageHeaderNormal"
Me.imageHeaderNormal.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderNormal.TabIndex = 56
Me.imageHeaderNormal.TabStop = False
'
'GroupBoxDisplayFlags
'
Me.GroupBoxDisplayFlags.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxDisplayFlags.Controls.Add(Me.chkDisplayFlagShowEmptyFrames)
Me.GroupBoxDisplayFlags.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxDisplayFlags.Location = New System.Drawing.Point(213, 20)
Me.GroupBoxDisplayFlags.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxDisplayFlags.Name = "GroupBoxDisplayFlags"
Me.GroupBoxDisplayFlags.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxDisplayFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxDisplayFlags.Size = New System.Drawing.Size(396, 129)
Me.GroupBoxDisplayFlags.TabIndex = 48
Me.GroupBoxDisplayFlags.TabStop = False
Me.GroupBoxDisplayFlags.Text = "Flags"
'
'chkDisplayFlagShowEmptyFrames
'
Me.chkDisplayFlagShowEmptyFrames.BackColor = System.Drawing.Color.Transparent
Me.chkDisplayFlagShowEmptyFrames.Cursor = System.Windows.Forms.Cursors.Default
Me.chkDisplayFlagShowEmptyFrames.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkDisplayFlagShowEmptyFrames.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkDisplayFlagShowEmptyFrames.Location = New System.Drawing.Point(32, 30)
Me.chkDisplayFlagShowEmptyFrames.Margin = New System.Windows.Forms.Padding(4)
Me.chkDisplayFlagShowEmptyFrames.Name = "chkDisplayFlagShowEmptyFrames"
Me.chkDisplayFlagShowEmptyFrames.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkDisplayFlagShowEmptyFrames.Size = New System.Drawing.Size(311, 21)
Me.chkDisplayFlagShowEmptyFrames.TabIndex = 49
Me.chkDisplayFlagShowEmptyFrames.Text = "Show empty sequence frames"
Me.chkDisplayFlagShowEmptyFrames.UseVisualStyleBackColor = False
'
'SSTabCallFilter
'
Me.SSTabCallFilter.Controls.Add(Me.panelCallFilter)
Me.SSTabCallFilter.Location = New System.Drawing.Point(4, 26)
Me.SSTabCallFilter.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabCallFilter.Name = "SSTabCallFilter"
Me.SSTabCallFilter.Size = New System.Drawing.Size(889, 524)
Me.SSTabCallFilter.TabIndex = 6
Me.SSTabCallFilter.Text = " Call Filter"
'
'panelCallFilter
'
Me.panelCallFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelCallFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelCallFilter.Controls.Add(Me.cmdViewSeqsWithSelectedCalls)
Me.panelCallFilter.Controls.Add(Me.cmdKeepInDance)
Me.panelCallFilter.Controls.Add(Me.cmdCallFilterByList)
Me.panelCallFilter.Controls.Add(Me.ToolbarCallFilter)
Me.panelCallFilter.Controls.Add(Me.GridCallFilter)
Me.panelCallFilter.Controls.Add(Me.cmdCallFilterStart)
Me.panelCallFilter.Controls.Add(Me.cmdRemoveFromDance)
Me.panelCallFilter.Cursor = System.Windows.Forms.Cursors.Default
Me.panelCallFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelCallFilter.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelCallFilter.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelCallFilter.Margin = New System.Windows.Forms.Padding(4)
Me.panelCallFilter.Name = "panelCallFilter"
Me.panelCallFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelCallFilter.Size = New System.Drawing.Size(779, 414)
Me.panelCallFilter.TabIndex = 197
Me.panelCallFilter.TabStop = True
'
'cmdViewSeqsWithSelectedCalls
'
Me.cmdViewSeqsWithSelectedCalls.BackColor = System.Drawing.SystemColors.Control
Me.cmdViewSeqsWithSelectedCalls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdViewSeqsWithSelectedCalls.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdViewSeqsWithSelectedCalls.Location = New System.Drawing.Point(422, 97)
Me.cmdViewSeqsWithSelectedCalls.Margin = New System.Windows.Forms.Padding(4)
Me.cmdViewSeqsWithSelectedCalls.Name = "cmdViewSeqsWithSelectedCalls"
Me.cmdViewSeqsWithSelectedCalls.Size = New System.Drawing.Size(259, 31)
Me.cmdViewSeqsWithSelectedCalls.TabIndex = 227
Me.cmdViewSeqsWithSelectedCalls.Text = "Sequences with Selected Calls"
Me.cmdViewSeqsWithSelectedCalls.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdViewSeqsWithSelectedCalls.UseVisualStyleBackColor = True
'
'cmdKeepInDance
'
Me.cmdKeepInDance.BackColor = System.Drawing.SystemColors.Control
Me.cmdKeepInDance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdKeepInDance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdKeepInDance.Location = New System.Drawing.Point(530, TAB_OTHER_FIELDS)
Me.cmdKeepInDance.Margin = New System.Windows.Forms.Padding(4)
Me.cmdKeepInDance.Name = "cmdKeepInDance"
Me.cmdKeepInDance.Size = New System.Drawing.Size(108, 31)
Me.cmdKeepInDance.TabIndex = 225
Me.cmdKeepInDance.Text = "Keep"
Me.cmdKeepInDance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdKeepInDance.UseVisualStyleBackColor = False
'
'cmdCallFilterByList
'
Me.cmdCallFilterByList.BackColor = System.Drawing.SystemColors.Control
Me.cmdCallFilterByList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCallFilterByList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdCallFilterByList.Location = New System.Drawing.Point(317, TAB_OTHER_FIELDS)
Me.cmdCallFilterByList.Margin = New System.Windows.Forms.Padding(4)
Me.cmdCallFilterByList.Name = "cmdCallFilterByList"
Me.cmdCallFilterByList.Size = New System.Drawing.Size(233, 31)
Me.cmdCallFilterByList.TabIndex = 224
Me.cmdCallFilterByList.Text = "Select calls NOT on list"
Me.cmdCallFilterByList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdCallFilterByList.UseVisualStyleBackColor = True
'
'ToolbarCallFilter
'
Me.ToolbarCallFilter.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarCallFilter.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarCallFilter.Location = New System.Drawing.Point(145, TAB_OTHER_FIELDS)
Me.ToolbarCallFilter.Name = "ToolbarCallFilter"
Me.ToolbarCallFilter.Size = New System.Drawing.Size(111, 25)
Me.ToolbarCallFilter.TabIndex = 202
'
'GridCallFilter
'
Me.GridCallFilter.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
Me.GridCallFilter.Location = New System.Drawing.Point(23, 48)
Me.GridCallFilter.LookAndFeel.SkinName = "Seven Classic"
Me.GridCallFilter.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
Me.GridCallFilter.LookAndFeel.UseDefaultLookAndFeel = False
Me.GridCallFilter.MainView = Me.GridView1
Me.GridCallFilter.Margin = New System.Windows.Forms.Padding(4)
Me.GridCallFilter.Name = "GridCallFilter"
Me.GridCallFilter.Size = New System.Drawing.Size(363, 252)
Me.GridCallFilter.TabIndex = 198
Me.GridCallFilter.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
Me.GridView1.GridControl = Me.GridCallFilter
Me.GridView1.Name = "GridView1"
Me.GridView1.OptionsCustomization.AllowFilter = False
Me.GridView1.OptionsCustomization.AllowSort = False
Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
'
'cmdCallFilterStart
'
Me.cmdCallFilterStart.BackColor = System.Drawing.SystemColors.Control
Me.cmdCallFilterStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCallFilterStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdCallFilterStart.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.cmdCallFilterStart.Margin = New System.Windows.Forms.Padding(4)
Me.cmdCallFilterStart.Name = "cmdCallFilterStart"
Me.cmdCallFilterStart.Size = New System.Drawing.Size(131, 31)
Me.cmdCallFilterStart.TabIndex = 222
Me.cmdCallFilterStart.Text = "Start Scan"
Me.cmdCallFilterStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdCallFilterStart.UseVisualStyleBackColor = True
'
'cmdRemoveFromDance
'
Me.cmdRemoveFromDance.BackColor = System.Drawing.SystemColors.Control
Me.cmdRemoveFromDance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdRemoveFromDance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdRemoveFromDance.Location = New System.Drawing.Point(559, TAB_OTHER_FIELDS)
Me.cmdRemoveFromDance.Margin = New System.Windows.Forms.Padding(4)
Me.cmdRemoveFromDance.Name = "cmdRemoveFromDance"
Me.cmdRemoveFromDance.Size = New System.Drawing.Size(200, 31)
Me.cmdRemoveFromDance.TabIndex = 223
Me.cmdRemoveFromDance.Text = "Remove from Dance"
Me.cmdRemoveFromDance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdRemoveFromDance.UseVisualStyleBackColor = False
'
'SSTabDateFilter
'
Me.SSTabDateFilter.Controls.Add(Me.panelDateFilter)
Me.SSTabDateFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SSTabDateFilter.Location = New System.Drawing.Point(4, 26)
Me.SSTabDateFilter.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabDateFilter.Name = "SSTabDateFilter"
Me.SSTabDateFilter.Size = New System.Drawing.Size(889, 524)
Me.SSTabDateFilter.TabIndex = 7
Me.SSTabDateFilter.Text = " Date Filter"
'
'panelDateFilter
'
Me.panelDateFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelDateFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelDateFilter.Controls.Add(Me.cmdDateFilterNYears)
Me.panelDateFilter.Controls.Add(Me.lblNYears)
Me.panelDateFilter.Controls.Add(Me.lblDateHelp)
Me.panelDateFilter.Controls.Add(Me.lblDateGridNSelected)
Me.panelDateFilter.Controls.Add(Me.ToolbarDateFilter)
Me.panelDateFilter.Controls.Add(Me.GridDateFilter)
Me.panelDateFilter.Controls.Add(Me.GroupBoxDateButtons)
Me.panelDateFilter.Controls.Add(Me.lblDatesExcludeHeader)
Me.panelDateFilter.Cursor = System.Windows.Forms.Cursors.Default
Me.panelDateFilter.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelDateFilter.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelDateFilter.Margin = New System.Windows.Forms.Padding(4)
Me.panelDateFilter.Name = "panelDateFilter"
Me.panelDateFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelDateFilter.Size = New System.Drawing.Size(864, 441)
Me.panelDateFilter.TabIndex = 35
Me.panelDateFilter.TabStop = True
'
'cmdDateFilterNYears
'
Me.cmdDateFilterNYears.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateFilterNYears.Location = New System.Drawing.Point(823, 338)
Me.cmdDateFilterNYears.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateFilterNYears.Name = "cmdDateFilterNYears"
Me.cmdDateFilterNYears.Size = New System.Drawing.Size(33, 31)
Me.cmdDateFilterNYears.TabIndex = 207
Me.cmdDateFilterNYears.UseVisualStyleBackColor = False
'
'lblNYears
'
Me.lblNYears.AutoSize = True
Me.lblNYears.BackColor = System.Drawing.Color.Transparent
Me.lblNYears.Cursor = System.Windows.Forms.Cursors.Default
Me.lblNYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblNYears.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblNYears.Location = New System.Drawing.Point(684, 345)
Me.lblNYears.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblNYears.Name = "lblNYears"
Me.lblNYears.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblNYears.Size = New System.Drawing.Size(81, 20)
Me.lblNYears.TabIndex = 206
Me.lblNYears.Text = "lblNYears"
'
'lblDateHelp
'
Me.lblDateHelp.AutoSize = True
Me.lblDateHelp.BackColor = System.Drawing.Color.Transparent
Me.lblDateHelp.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDateHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDateHelp.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDateHelp.Location = New System.Drawing.Point(133, 310)
Me.lblDateHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDateHelp.Name = "lblDateHelp"
Me.lblDateHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDateHelp.Size = New System.Drawing.Size(453, 17)
Me.lblDateHelp.TabIndex = 205
Me.lblDateHelp.Text = "To toggle selection, click on checkbox, double-click row, or press Enter"
'
'lblDateGridNSelected
'
Me.lblDateGridNSelected.AutoSize = True
Me.lblDateGridNSelected.BackColor = System.Drawing.Color.Transparent
Me.lblDateGridNSelected.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDateGridNSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDateGridNSelected.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDateGridNSelected.Location = New System.Drawing.Point(697, TAB_OTHER_FIELDS)
Me.lblDateGridNSelected.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDateGridNSelected.Name = "lblDateGridNSelected"
Me.lblDateGridNSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDateGridNSelected.Size = New System.Drawing.Size(144, 17)
Me.lblDateGridNSelected.TabIndex = 204
Me.lblDateGridNSelected.Text = "lblDateGridNSelected"
'
'ToolbarDateFilter
'
Me.ToolbarDateFilter.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarDateFilter.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarDateFilter.Location = New System.Drawing.Point(467, 58)
Me.ToolbarDateFilter.Name = "ToolbarDateFilter"
Me.ToolbarDateFilter.Size = New System.Drawing.Size(111, 25)
Me.ToolbarDateFilter.TabIndex = 203
'
'GridDateFilter
'
Me.GridDateFilter.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
Me.GridDateFilter.Location = New System.Drawing.Point(16, 39)
Me.GridDateFilter.LookAndFeel.SkinName = "Seven Classic"
Me.GridDateFilter.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
Me.GridDateFilter.LookAndFeel.UseDefaultLookAndFeel = False
Me.GridDateFilter.MainView = Me.GridView2
Me.GridDateFilter.Margin = New System.Windows.Forms.Padding(4)
Me.GridDateFilter.Name = "GridDateFilter"
Me.GridDateFilter.Size = New System.Drawing.Size(649, 250)
Me.GridDateFilter.TabIndex = 199
Me.GridDateFilter.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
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
Me.GridView2.GridControl = Me.GridDateFilter
Me.GridView2.Name = "GridView2"
Me.GridView2.OptionsCustomization.AllowFilter = False
Me.GridView2.OptionsCustomization.AllowSort = False
Me.GridView2.OptionsView.AllowHtmlDrawHeaders = True
'
'GroupBoxDateButtons
'
Me.GroupBoxDateButtons.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateImport)
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateInvert)
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateReset)
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateEdit)
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateClearAll)
Me.GroupBoxDateButtons.Controls.Add(Me.cmdDateSetAll)
Me.GroupBoxDateButtons.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxDateButtons.Location = New System.Drawing.Point(688, 28)
Me.GroupBoxDateButtons.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxDateButtons.Name = "GroupBoxDateButtons"
Me.GroupBoxDateButtons.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxDateButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxDateButtons.Size = New System.Drawing.Size(155, 298)
Me.GroupBoxDateButtons.TabIndex = 36
Me.GroupBoxDateButtons.TabStop = False
'
'cmdDateImport
'
Me.cmdDateImport.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateImport.Location = New System.Drawing.Point(23, 20)
Me.cmdDateImport.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateImport.Name = "cmdDateImport"
Me.cmdDateImport.Size = New System.Drawing.Size(108, 31)
Me.cmdDateImport.TabIndex = 228
Me.cmdDateImport.Text = " Import"
Me.cmdDateImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateImport.UseVisualStyleBackColor = False
'
'cmdDateInvert
'
Me.cmdDateInvert.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateInvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateInvert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateInvert.Location = New System.Drawing.Point(24, 213)
Me.cmdDateInvert.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateInvert.Name = "cmdDateInvert"
Me.cmdDateInvert.Size = New System.Drawing.Size(108, 31)
Me.cmdDateInvert.TabIndex = 227
Me.cmdDateInvert.Text = " Invert"
Me.cmdDateInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateInvert.UseVisualStyleBackColor = False
'
'cmdDateReset
'
Me.cmdDateReset.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateReset.Location = New System.Drawing.Point(24, 251)
Me.cmdDateReset.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateReset.Name = "cmdDateReset"
Me.cmdDateReset.Size = New System.Drawing.Size(108, 31)
Me.cmdDateReset.TabIndex = 226
Me.cmdDateReset.Text = " Reset"
Me.cmdDateReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateReset.UseVisualStyleBackColor = False
'
'cmdDateEdit
'
Me.cmdDateEdit.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateEdit.Location = New System.Drawing.Point(24, 82)
Me.cmdDateEdit.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateEdit.Name = "cmdDateEdit"
Me.cmdDateEdit.Size = New System.Drawing.Size(108, 31)
Me.cmdDateEdit.TabIndex = 225
Me.cmdDateEdit.Text = " Edit Date"
Me.cmdDateEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateEdit.UseVisualStyleBackColor = False
'
'cmdDateClearAll
'
Me.cmdDateClearAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateClearAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateClearAll.Location = New System.Drawing.Point(23, 175)
Me.cmdDateClearAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateClearAll.Name = "cmdDateClearAll"
Me.cmdDateClearAll.Size = New System.Drawing.Size(108, 31)
Me.cmdDateClearAll.TabIndex = 224
Me.cmdDateClearAll.Text = " Clear All"
Me.cmdDateClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateClearAll.UseVisualStyleBackColor = False
'
'cmdDateSetAll
'
Me.cmdDateSetAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdDateSetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDateSetAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDateSetAll.Location = New System.Drawing.Point(24, 137)
Me.cmdDateSetAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdDateSetAll.Name = "cmdDateSetAll"
Me.cmdDateSetAll.Size = New System.Drawing.Size(108, 31)
Me.cmdDateSetAll.TabIndex = 223
Me.cmdDateSetAll.Text = " Set All"
Me.cmdDateSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdDateSetAll.UseVisualStyleBackColor = False
'
'lblDatesExcludeHeader
'
Me.lblDatesExcludeHeader.AutoSize = True
Me.lblDatesExcludeHeader.BackColor = System.Drawing.Color.Transparent
Me.lblDatesExcludeHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDatesExcludeHeader.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDatesExcludeHeader.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDatesExcludeHeader.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.lblDatesExcludeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDatesExcludeHeader.Name = "lblDatesExcludeHeader"
Me.lblDatesExcludeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDatesExcludeHeader.Size = New System.Drawing.Size(418, 24)
Me.lblDatesExcludeHeader.TabIndex = 45
Me.lblDatesExcludeHeader.Text = "Exclude sequences used on selected dates"
'
'SSTabSeqFilter
'
Me.SSTabSeqFilter.Controls.Add(Me.panelSeqFilter)
Me.SSTabSeqFilter.Location = New System.Drawing.Point(4, 26)
Me.SSTabSeqFilter.Margin = New System.Windows.Forms.Padding(4)
Me.SSTabSeqFilter.Name = "SSTabSeqFilter"
Me.SSTabSeqFilter.Size = New System.Drawing.Size(889, 524)
Me.SSTabSeqFilter.TabIndex = 8
Me.SSTabSeqFilter.Text = " Sequence Filter"
'
'panelSeqFilter
'
Me.panelSeqFilter.AutoScroll = True
Me.panelSeqFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelSeqFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelSeqFilter.Controls.Add(Me.chkRating5)
Me.panelSeqFilter.Controls.Add(Me.chkRating4)
Me.panelSeqFilter.Controls.Add(Me.chkRating3)
Me.panelSeqFilter.Controls.Add(Me.chkRating2)
Me.panelSeqFilter.Controls.Add(Me.chkRating1)
Me.panelSeqFilter.Controls.Add(Me.chkRating0)
Me.panelSeqFilter.Controls.Add(Me.cmdSaveAsDefault)
Me.panelSeqFilter.Controls.Add(Me.GroupBoxProblemSeqs)
Me.panelSeqFilter.Controls.Add(Me.chkExcludeNotProof)
Me.panelSeqFilter.Controls.Add(Me.chkExcludeEmpty)
Me.panelSeqFilter.Controls.Add(Me.chkExcludeByLevel)
Me.panelSeqFilter.Controls.Add(Me.lblHeaderSequenceFilter)
Me.panelSeqFilter.Cursor = System.Windows.Forms.Cursors.Default
Me.panelSeqFilter.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelSeqFilter.Location = New System.Drawing.Point(16, 16)
Me.panelSeqFilter.Margin = New System.Windows.Forms.Padding(4)
Me.panelSeqFilter.Name = "panelSeqFilter"
Me.panelSeqFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelSeqFilter.Size = New System.Drawing.Size(748, 507)
Me.panelSeqFilter.TabIndex = 84
Me.panelSeqFilter.TabStop = True
'
'chkRating5
'
Me.chkRating5.BackColor = System.Drawing.Color.Transparent
Me.chkRating5.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating5.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating5.Location = New System.Drawing.Point(589, 108)
Me.chkRating5.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating5.Name = "chkRating5"
Me.chkRating5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating5.Size = New System.Drawing.Size(151, 31)
Me.chkRating5.TabIndex = 226
Me.chkRating5.Text = "Rating = 5"
Me.chkRating5.UseVisualStyleBackColor = False
'
'chkRating4
'
Me.chkRating4.BackColor = System.Drawing.Color.Transparent
Me.chkRating4.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating4.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating4.Location = New System.Drawing.Point(589, 79)
Me.chkRating4.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating4.Name = "chkRating4"
Me.chkRating4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating4.Size = New System.Drawing.Size(151, 31)
Me.chkRating4.TabIndex = 225
Me.chkRating4.Text = "Rating = 4"
Me.chkRating4.UseVisualStyleBackColor = False
'
'chkRating3
'
Me.chkRating3.BackColor = System.Drawing.Color.Transparent
Me.chkRating3.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating3.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating3.Location = New System.Drawing.Point(589, 49)
Me.chkRating3.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating3.Name = "chkRating3"
Me.chkRating3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating3.Size = New System.Drawing.Size(151, 31)
Me.chkRating3.TabIndex = 224
Me.chkRating3.Text = "Rating = 3"
Me.chkRating3.UseVisualStyleBackColor = False
'
'chkRating2
'
Me.chkRating2.BackColor = System.Drawing.Color.Transparent
Me.chkRating2.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating2.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating2.Location = New System.Drawing.Point(419, 108)
Me.chkRating2.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating2.Name = "chkRating2"
Me.chkRating2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating2.Size = New System.Drawing.Size(151, 31)
Me.chkRating2.TabIndex = 223
Me.chkRating2.Text = "Rating = 2"
Me.chkRating2.UseVisualStyleBackColor = False
'
'chkRating1
'
Me.chkRating1.BackColor = System.Drawing.Color.Transparent
Me.chkRating1.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating1.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating1.Location = New System.Drawing.Point(419, 79)
Me.chkRating1.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating1.Name = "chkRating1"
Me.chkRating1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating1.Size = New System.Drawing.Size(151, 31)
Me.chkRating1.TabIndex = 222
Me.chkRating1.Text = "Rating = 1"
Me.chkRating1.UseVisualStyleBackColor = False
'
'chkRating0
'
Me.chkRating0.BackColor = System.Drawing.Color.Transparent
Me.chkRating0.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRating0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRating0.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRating0.Location = New System.Drawing.Point(419, 49)
Me.chkRating0.Margin = New System.Windows.Forms.Padding(4)
Me.chkRating0.Name = "chkRating0"
Me.chkRating0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRating0.Size = New System.Drawing.Size(151, 31)
Me.chkRating0.TabIndex = 221
Me.chkRating0.Text = "Not Rated"
Me.chkRating0.UseVisualStyleBackColor = False
'
'cmdSaveAsDefault
'
Me.cmdSaveAsDefault.BackColor = System.Drawing.SystemColors.Control
Me.cmdSaveAsDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSaveAsDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdSaveAsDefault.Location = New System.Drawing.Point(193, 447)
Me.cmdSaveAsDefault.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSaveAsDefault.Name = "cmdSaveAsDefault"
Me.cmdSaveAsDefault.Size = New System.Drawing.Size(376, 31)
Me.cmdSaveAsDefault.TabIndex = 220
Me.cmdSaveAsDefault.Text = "Save above settings as default for New Dance"
Me.cmdSaveAsDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdSaveAsDefault.UseVisualStyleBackColor = False
'
'GroupBoxProblemSeqs
'
Me.GroupBoxProblemSeqs.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem14)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem13)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem12)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem11)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem10)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdEditUserDefinedProblem9)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdProblemClear)
Me.GroupBoxProblemSeqs.Controls.Add(Me.cmdProblemSet)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF9)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF1)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF6)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF5)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF4)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF3)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF2)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF7)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF8)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF10)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF11)
Me.GroupBoxProblemSeqs.Controls.Add(Me.lblF12)
Me.GroupBoxProblemSeqs.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxProblemSeqs.Location = New System.Drawing.Point(32, 148)
Me.GroupBoxProblemSeqs.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxProblemSeqs.Name = "GroupBoxProblemSeqs"
Me.GroupBoxProblemSeqs.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxProblemSeqs.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxProblemSeqs.Size = New System.Drawing.Size(695, 281)
Me.GroupBoxProblemSeqs.TabIndex = 85
Me.GroupBoxProblemSeqs.TabStop = False
Me.GroupBoxProblemSeqs.Text = "&Problem sequences "
'
'cmdEditUserDefinedProblem14
'
Me.cmdEditUserDefinedProblem14.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem14.Image = CType(resources.GetObject("cmdEditUserDefinedProblem14.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem14.Location = New System.Drawing.Point(349, 233)
Me.cmdEditUserDefinedProblem14.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem14.Name = "cmdEditUserDefinedProblem14"
Me.cmdEditUserDefinedProblem14.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem14.TabIndex = 227
Me.cmdEditUserDefinedProblem14.UseVisualStyleBackColor = False
'
'cmdEditUserDefinedProblem13
'
Me.cmdEditUserDefinedProblem13.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem13.Image = CType(resources.GetObject("cmdEditUserDefinedProblem13.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem13.Location = New System.Drawing.Point(349, 203)
Me.cmdEditUserDefinedProblem13.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem13.Name = "cmdEditUserDefinedProblem13"
Me.cmdEditUserDefinedProblem13.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem13.TabIndex = 226
Me.cmdEditUserDefinedProblem13.UseVisualStyleBackColor = False
'
'cmdEditUserDefinedProblem12
'
Me.cmdEditUserDefinedProblem12.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem12.Image = CType(resources.GetObject("cmdEditUserDefinedProblem12.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem12.Location = New System.Drawing.Point(349, 174)
Me.cmdEditUserDefinedProblem12.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem12.Name = "cmdEditUserDefinedProblem12"
Me.cmdEditUserDefinedProblem12.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem12.TabIndex = 225
Me.cmdEditUserDefinedProblem12.UseVisualStyleBackColor = False
'
'cmdEditUserDefinedProblem11
'
Me.cmdEditUserDefinedProblem11.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem11.Image = CType(resources.GetObject("cmdEditUserDefinedProblem11.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem11.Location = New System.Drawing.Point(349, 144)
Me.cmdEditUserDefinedProblem11.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem11.Name = "cmdEditUserDefinedProblem11"
Me.cmdEditUserDefinedProblem11.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem11.TabIndex = 224
Me.cmdEditUserDefinedProblem11.UseVisualStyleBackColor = False
'
'cmdEditUserDefinedProblem10
'
Me.cmdEditUserDefinedProblem10.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem10.Image = CType(resources.GetObject("cmdEditUserDefinedProblem10.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem10.Location = New System.Drawing.Point(349, 114)
Me.cmdEditUserDefinedProblem10.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem10.Name = "cmdEditUserDefinedProblem10"
Me.cmdEditUserDefinedProblem10.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem10.TabIndex = 223
Me.cmdEditUserDefinedProblem10.UseVisualStyleBackColor = False
'
'cmdEditUserDefinedProblem9
'
Me.cmdEditUserDefinedProblem9.BackColor = System.Drawing.SystemColors.ButtonFace
Me.cmdEditUserDefinedProblem9.Image = CType(resources.GetObject("cmdEditUserDefinedProblem9.Image"), System.Drawing.Image)
Me.cmdEditUserDefinedProblem9.Location = New System.Drawing.Point(349, 84)
Me.cmdEditUserDefinedProblem9.Margin = New System.Windows.Forms.Padding(4)
Me.cmdEditUserDefinedProblem9.Name = "cmdEditUserDefinedProblem9"
Me.cmdEditUserDefinedProblem9.Size = New System.Drawing.Size(28, 26)
Me.cmdEditUserDefinedProblem9.TabIndex = 222
Me.cmdEditUserDefinedProblem9.UseVisualStyleBackColor = False
'
'cmdProblemClear
'
Me.cmdProblemClear.BackColor = System.Drawing.SystemColors.Control
Me.cmdProblemClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdProblemClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdProblemClear.Location = New System.Drawing.Point(577, 0)
Me.cmdProblemClear.Margin = New System.Windows.Forms.Padding(4)
Me.cmdProblemClear.Name = "cmdProblemClear"
Me.cmdProblemClear.Size = New System.Drawing.Size(107, 31)
Me.cmdProblemClear.TabIndex = 221
Me.cmdProblemClear.Text = " Clear All"
Me.cmdProblemClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdProblemClear.UseVisualStyleBackColor = False
'
'cmdProblemSet
'
Me.cmdProblemSet.BackColor = System.Drawing.SystemColors.Control
Me.cmdProblemSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdProblemSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdProblemSet.Location = New System.Drawing.Point(463, 0)
Me.cmdProblemSet.Margin = New System.Windows.Forms.Padding(4)
Me.cmdProblemSet.Name = "cmdProblemSet"
Me.cmdProblemSet.Size = New System.Drawing.Size(107, 31)
Me.cmdProblemSet.TabIndex = 220
Me.cmdProblemSet.Text = " Set All"
Me.cmdProblemSet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdProblemSet.UseVisualStyleBackColor = False
'
'lblF9
'
Me.lblF9.BackColor = System.Drawing.Color.Transparent
Me.lblF9.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF9.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF9.Location = New System.Drawing.Point(383, 59)
Me.lblF9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF9.Name = "lblF9"
Me.lblF9.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF9.Size = New System.Drawing.Size(33, 21)
Me.lblF9.TabIndex = 114
Me.lblF9.Text = "F9"
Me.lblF9.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF1
'
Me.lblF1.BackColor = System.Drawing.Color.Transparent
Me.lblF1.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF1.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF1.Location = New System.Drawing.Point(21, 30)
Me.lblF1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF1.Name = "lblF1"
Me.lblF1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF1.Size = New System.Drawing.Size(33, 21)
Me.lblF1.TabIndex = 113
Me.lblF1.Text = "F1"
Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF6
'
Me.lblF6.BackColor = System.Drawing.Color.Transparent
Me.lblF6.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF6.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF6.Location = New System.Drawing.Point(21, 177)
Me.lblF6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF6.Name = "lblF6"
Me.lblF6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF6.Size = New System.Drawing.Size(33, 21)
Me.lblF6.TabIndex = 112
Me.lblF6.Text = "F6"
Me.lblF6.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF5
'
Me.lblF5.BackColor = System.Drawing.Color.Transparent
Me.lblF5.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF5.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF5.Location = New System.Drawing.Point(21, 148)
Me.lblF5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF5.Name = "lblF5"
Me.lblF5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF5.Size = New System.Drawing.Size(33, 21)
Me.lblF5.TabIndex = 111
Me.lblF5.Text = "F5"
Me.lblF5.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF4
'
Me.lblF4.BackColor = System.Drawing.Color.Transparent
Me.lblF4.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF4.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF4.Location = New System.Drawing.Point(21, 118)
Me.lblF4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF4.Name = "lblF4"
Me.lblF4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF4.Size = New System.Drawing.Size(33, 21)
Me.lblF4.TabIndex = 110
Me.lblF4.Text = "F4"
Me.lblF4.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF3
'
Me.lblF3.BackColor = System.Drawing.Color.Transparent
Me.lblF3.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF3.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF3.Location = New System.Drawing.Point(21, 89)
Me.lblF3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF3.Name = "lblF3"
Me.lblF3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF3.Size = New System.Drawing.Size(33, 21)
Me.lblF3.TabIndex = 109
Me.lblF3.Text = "F3"
Me.lblF3.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF2
'
Me.lblF2.BackColor = System.Drawing.Color.Transparent
Me.lblF2.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF2.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF2.Location = New System.Drawing.Point(21, 59)
Me.lblF2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF2.Name = "lblF2"
Me.lblF2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF2.Size = New System.Drawing.Size(33, 21)
Me.lblF2.TabIndex = 108
Me.lblF2.Text = "F2"
Me.lblF2.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF7
'
Me.lblF7.BackColor = System.Drawing.Color.Transparent
Me.lblF7.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF7.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF7.Location = New System.Drawing.Point(21, 207)
Me.lblF7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF7.Name = "lblF7"
Me.lblF7.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF7.Size = New System.Drawing.Size(33, 21)
Me.lblF7.TabIndex = 107
Me.lblF7.Text = "F7"
Me.lblF7.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF8
'
Me.lblF8.BackColor = System.Drawing.Color.Transparent
Me.lblF8.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF8.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF8.Location = New System.Drawing.Point(21, 236)
Me.lblF8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF8.Name = "lblF8"
Me.lblF8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF8.Size = New System.Drawing.Size(33, 21)
Me.lblF8.TabIndex = 106
Me.lblF8.Text = "F8"
Me.lblF8.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblF10
'
Me.lblF10.BackColor = System.Drawing.Color.Transparent
Me.lblF10.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF10.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF10.Location = New System.Drawing.Point(376, 89)
Me.lblF10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF10.Name = "lblF10"
Me.lblF10.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF10.Size = New System.Drawing.Size(43, 21)
Me.lblF10.TabIndex = 105
Me.lblF10.Text = "F10"
Me.lblF10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'lblF11
'
Me.lblF11.BackColor = System.Drawing.Color.Transparent
Me.lblF11.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF11.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF11.Location = New System.Drawing.Point(376, 118)
Me.lblF11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF11.Name = "lblF11"
Me.lblF11.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF11.Size = New System.Drawing.Size(43, 21)
Me.lblF11.TabIndex = 104
Me.lblF11.Text = "F11"
Me.lblF11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'lblF12
'
Me.lblF12.BackColor = System.Drawing.Color.Transparent
Me.lblF12.Cursor = System.Windows.Forms.Cursors.Default
Me.lblF12.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblF12.Location = New System.Drawing.Point(376, 148)
Me.lblF12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblF12.Name = "lblF12"
Me.lblF12.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblF12.Size = New System.Drawing.Size(43, 21)
Me.lblF12.TabIndex = 103
Me.lblF12.Text = "F12"
Me.lblF12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'chkExcludeNotProof
'
Me.chkExcludeNotProof.BackColor = System.Drawing.Color.Transparent
Me.chkExcludeNotProof.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcludeNotProof.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcludeNotProof.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcludeNotProof.Location = New System.Drawing.Point(57, 49)
Me.chkExcludeNotProof.Margin = New System.Windows.Forms.Padding(4)
Me.chkExcludeNotProof.Name = "chkExcludeNotProof"
Me.chkExcludeNotProof.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcludeNotProof.Size = New System.Drawing.Size(339, 31)
Me.chkExcludeNotProof.TabIndex = 115
Me.chkExcludeNotProof.Text = "Not-proofread sequences"
Me.chkExcludeNotProof.UseVisualStyleBackColor = False
'
'chkExcludeEmpty
'
Me.chkExcludeEmpty.BackColor = System.Drawing.Color.Transparent
Me.chkExcludeEmpty.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcludeEmpty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcludeEmpty.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcludeEmpty.Location = New System.Drawing.Point(57, 108)
Me.chkExcludeEmpty.Margin = New System.Windows.Forms.Padding(4)
Me.chkExcludeEmpty.Name = "chkExcludeEmpty"
Me.chkExcludeEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcludeEmpty.Size = New System.Drawing.Size(316, 31)
Me.chkExcludeEmpty.TabIndex = 116
Me.chkExcludeEmpty.Text = "Empty sequences"
Me.chkExcludeEmpty.UseVisualStyleBackColor = False
'
'chkExcludeByLevel
'
Me.chkExcludeByLevel.BackColor = System.Drawing.Color.Transparent
Me.chkExcludeByLevel.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcludeByLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcludeByLevel.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcludeByLevel.Location = New System.Drawing.Point(57, 79)
Me.chkExcludeByLevel.Margin = New System.Windows.Forms.Padding(4)
Me.chkExcludeByLevel.Name = "chkExcludeByLevel"
Me.chkExcludeByLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcludeByLevel.Size = New System.Drawing.Size(391, 31)
Me.chkExcludeByLevel.TabIndex = 118
Me.chkExcludeByLevel.Text = "Sequences parsed above maximum level"
Me.chkExcludeByLevel.UseVisualStyleBackColor = False
'
'lblHeaderSequenceFilter
'
Me.lblHeaderSequenceFilter.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderSequenceFilter.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderSequenceFilter.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderSequenceFilter.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeaderSequenceFilter.Location = New System.Drawing.Point(21, 15)
Me.lblHeaderSequenceFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderSequenceFilter.Name = "lblHeaderSequenceFilter"
Me.lblHeaderSequenceFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderSequenceFilter.Size = New System.Drawing.Size(631, 31)
Me.lblHeaderSequenceFilter.TabIndex = 119
Me.lblHeaderSequenceFilter.Text = "Exclude the following sequences:"
'
'SSTabOtherFields
'
Me.SSTabOtherFields.BackColor = System.Drawing.SystemColors.Control
Me.SSTabOtherFields.Controls.Add(Me.panelOtherFields)
Me.SSTabOtherFields.Location = New System.Drawing.Point(4, 26)
Me.SSTabOtherFields.Name = "SSTabOtherFields"
Me.SSTabOtherFields.Size = New System.Drawing.Size(889, 524)
Me.SSTabOtherFields.TabIndex = 9
Me.SSTabOtherFields.Text = "Other Fields"
'
'panelOtherFields
'
Me.panelOtherFields.Anchor = System.Windows.Forms.AnchorStyles.None
Me.panelOtherFields.AutoScroll = True
Me.panelOtherFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelOtherFields.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.panelOtherFields.Controls.Add(Me.cmdSharedProgramWithEdit)
Me.panelOtherFields.Controls.Add(Me.txtSharedProgramWith)
Me.panelOtherFields.Controls.Add(Me.cmdNotesEdit)
Me.panelOtherFields.Controls.Add(Me.cmdOtherExpensesEdit)
Me.panelOtherFields.Controls.Add(Me.txtOtherExpenses)
Me.panelOtherFields.Controls.Add(Me.txtNotes)
Me.panelOtherFields.Controls.Add(Me.chkWithSpouse)
Me.panelOtherFields.Controls.Add(Me.txtPerDiemLocation)
Me.panelOtherFields.Controls.Add(Me.lblPerDiemLocation)
Me.panelOtherFields.Controls.Add(Me.txtPerDiemDays)
Me.panelOtherFields.Controls.Add(Me.lblPerDiemDays)
Me.panelOtherFields.Controls.Add(Me.txtNumberOfSquares)
Me.panelOtherFields.Controls.Add(Me.txtIncome)
Me.panelOtherFields.Controls.Add(Me.txtPlaneFare)
Me.panelOtherFields.Controls.Add(Me.txtLodgingCost)
Me.panelOtherFields.Controls.Add(Me.txtMileage)
Me.panelOtherFields.Controls.Add(Me.lblNumberOfSquares)
Me.panelOtherFields.Controls.Add(Me.lblIncome)
Me.panelOtherFields.Controls.Add(Me.lblPlaneFare)
Me.panelOtherFields.Controls.Add(Me.lblLodgingCost)
Me.panelOtherFields.Controls.Add(Me.lblMileage)
Me.panelOtherFields.Location = New System.Drawing.Point(11, TAB_OTHER_FIELDS)
Me.panelOtherFields.Margin = New System.Windows.Forms.Padding(4)
Me.panelOtherFields.Name = "panelOtherFields"
Me.panelOtherFields.Size = New System.Drawing.Size(800, 393)
Me.panelOtherFields.TabIndex = 15
'
'cmdSharedProgramWithEdit
'
Me.cmdSharedProgramWithEdit.BackColor = System.Drawing.SystemColors.Control
Me.cmdSharedProgramWithEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSharedProgramWithEdit.Location = New System.Drawing.Point(285, 96)
Me.cmdSharedProgramWithEdit.Margin = New System.Windows.Forms.Padding(4)
Me.cmdSharedProgramWithEdit.Name = "cmdSharedProgramWithEdit"
Me.cmdSharedProgramWithEdit.Size = New System.Drawing.Size(132, 50)
Me.cmdSharedProgramWithEdit.TabIndex = 50
Me.cmdSharedProgramWithEdit.Text = "Shared Program With"
Me.cmdSharedProgramWithEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdSharedProgramWithEdit.UseVisualStyleBackColor = True
'
'txtSharedProgramWith
'
Me.txtSharedProgramWith.AcceptsReturn = True
Me.txtSharedProgramWith.BackColor = System.Drawing.SystemColors.Window
Me.txtSharedProgramWith.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSharedProgramWith.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtSharedProgramWith.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSharedProgramWith.Location = New System.Drawing.Point(425, 96)
Me.txtSharedProgramWith.Margin = New System.Windows.Forms.Padding(4)
Me.txtSharedProgramWith.MaxLength = 0
Me.txtSharedProgramWith.Multiline = True
Me.txtSharedProgramWith.Name = "txtSharedProgramWith"
Me.txtSharedProgramWith.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSharedProgramWith.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtSharedProgramWith.Size = New System.Drawing.Size(348, 76)
Me.txtSharedProgramWith.TabIndex = 51
Me.txtSharedProgramWith.Text = "txtSharedProgramWith"
'
'cmdNotesEdit
'
Me.cmdNotesEdit.BackColor = System.Drawing.SystemColors.Control
Me.cmdNotesEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNotesEdit.Location = New System.Drawing.Point(285, 180)
Me.cmdNotesEdit.Margin = New System.Windows.Forms.Padding(4)
Me.cmdNotesEdit.Name = "cmdNotesEdit"
Me.cmdNotesEdit.Size = New System.Drawing.Size(132, 50)
Me.cmdNotesEdit.TabIndex = 52
Me.cmdNotesEdit.Text = "Notes"
Me.cmdNotesEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdNotesEdit.UseVisualStyleBackColor = True
'
'cmdOtherExpensesEdit
'
Me.cmdOtherExpensesEdit.BackColor = System.Drawing.SystemColors.Control
Me.cmdOtherExpensesEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOtherExpensesEdit.Location = New System.Drawing.Point(285, 12)
Me.cmdOtherExpensesEdit.Margin = New System.Windows.Forms.Padding(4)
Me.cmdOtherExpensesEdit.Name = "cmdOtherExpensesEdit"
Me.cmdOtherExpensesEdit.Size = New System.Drawing.Size(132, 50)
Me.cmdOtherExpensesEdit.TabIndex = 48
Me.cmdOtherExpensesEdit.Text = "Other Expenses"
Me.cmdOtherExpensesEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdOtherExpensesEdit.UseVisualStyleBackColor = True
'
'txtOtherExpenses
'
Me.txtOtherExpenses.AcceptsReturn = True
Me.txtOtherExpenses.BackColor = System.Drawing.SystemColors.Window
Me.txtOtherExpenses.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtOtherExpenses.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtOtherExpenses.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtOtherExpenses.Location = New System.Drawing.Point(425, 12)
Me.txtOtherExpenses.Margin = New System.Windows.Forms.Padding(4)
Me.txtOtherExpenses.MaxLength = 0
Me.txtOtherExpenses.Multiline = True
Me.txtOtherExpenses.Name = "txtOtherExpenses"
Me.txtOtherExpenses.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtOtherExpenses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtOtherExpenses.Size = New System.Drawing.Size(348, 76)
Me.txtOtherExpenses.TabIndex = 49
Me.txtOtherExpenses.Text = "txtOtherExpenses" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
'
'txtNotes
'
Me.txtNotes.AcceptsReturn = True
Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtNotes.Location = New System.Drawing.Point(425, 180)
Me.txtNotes.Margin = New System.Windows.Forms.Padding(4)
Me.txtNotes.MaxLength = 0
Me.txtNotes.Multiline = True
Me.txtNotes.Name = "txtNotes"
Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtNotes.Size = New System.Drawing.Size(348, 76)
Me.txtNotes.TabIndex = 53
Me.txtNotes.Text = "txtNotes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
'
'chkWithSpouse
'
Me.chkWithSpouse.AutoSize = True
Me.chkWithSpouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkWithSpouse.Location = New System.Drawing.Point(23, 287)
Me.chkWithSpouse.Margin = New System.Windows.Forms.Padding(4)
Me.chkWithSpouse.Name = "chkWithSpouse"
Me.chkWithSpouse.Size = New System.Drawing.Size(110, 21)
Me.chkWithSpouse.TabIndex = 47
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
Me.txtPerDiemLocation.Location = New System.Drawing.Point(118, 241)
Me.txtPerDiemLocation.Margin = New System.Windows.Forms.Padding(4)
Me.txtPerDiemLocation.MaxLength = 0
Me.txtPerDiemLocation.Name = "txtPerDiemLocation"
Me.txtPerDiemLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPerDiemLocation.Size = New System.Drawing.Size(121, 26)
Me.txtPerDiemLocation.TabIndex = 46
Me.txtPerDiemLocation.Text = "txtPerDiemLocation"
'
'lblPerDiemLocation
'
Me.lblPerDiemLocation.BackColor = System.Drawing.Color.Transparent
Me.lblPerDiemLocation.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPerDiemLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPerDiemLocation.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPerDiemLocation.Location = New System.Drawing.Point(23, 241)
Me.lblPerDiemLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblPerDiemLocation.Name = "lblPerDiemLocation"
Me.lblPerDiemLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPerDiemLocation.Size = New System.Drawing.Size(96, 34)
Me.lblPerDiemLocation.TabIndex = 45
Me.lblPerDiemLocation.Text = "Location per Diem"
'
'txtPerDiemDays
'
Me.txtPerDiemDays.AcceptsReturn = True
Me.txtPerDiemDays.BackColor = System.Drawing.SystemColors.Window
Me.txtPerDiemDays.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPerDiemDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtPerDiemDays.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPerDiemDays.Location = New System.Drawing.Point(118, 203)
Me.txtPerDiemDays.Margin = New System.Windows.Forms.Padding(4)
Me.txtPerDiemDays.MaxLength = 8
Me.txtPerDiemDays.Name = "txtPerDiemDays"
Me.txtPerDiemDays.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPerDiemDays.Size = New System.Drawing.Size(121, 26)
Me.txtPerDiemDays.TabIndex = 44
Me.txtPerDiemDays.Text = "txtPerDiemDays"
'
'lblPerDiemDays
'
Me.lblPerDiemDays.BackColor = System.Drawing.Color.Transparent
Me.lblPerDiemDays.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPerDiemDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPerDiemDays.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPerDiemDays.Location = New System.Drawing.Point(23, 200)
Me.lblPerDiemDays.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblPerDiemDays.Name = "lblPerDiemDays"
Me.lblPerDiemDays.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPerDiemDays.Size = New System.Drawing.Size(96, 34)
Me.lblPerDiemDays.TabIndex = 43
Me.lblPerDiemDays.Text = "Days per Diem"
'
'txtNumberOfSquares
'
Me.txtNumberOfSquares.AcceptsReturn = True
Me.txtNumberOfSquares.BackColor = System.Drawing.SystemColors.Window
Me.txtNumberOfSquares.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtNumberOfSquares.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtNumberOfSquares.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtNumberOfSquares.Location = New System.Drawing.Point(118, 11)
Me.txtNumberOfSquares.Margin = New System.Windows.Forms.Padding(4)
Me.txtNumberOfSquares.MaxLength = 4
Me.txtNumberOfSquares.Name = "txtNumberOfSquares"
Me.txtNumberOfSquares.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtNumberOfSquares.Size = New System.Drawing.Size(121, 26)
Me.txtNumberOfSquares.TabIndex = 34
Me.txtNumberOfSquares.Text = "txtNumberOfS"
'
'txtIncome
'
Me.txtIncome.AcceptsReturn = True
Me.txtIncome.BackColor = System.Drawing.SystemColors.Window
Me.txtIncome.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtIncome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtIncome.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtIncome.Location = New System.Drawing.Point(118, 51)
Me.txtIncome.Margin = New System.Windows.Forms.Padding(4)
Me.txtIncome.MaxLength = 8
Me.txtIncome.Name = "txtIncome"
Me.txtIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtIncome.Size = New System.Drawing.Size(121, 26)
Me.txtIncome.TabIndex = 36
Me.txtIncome.Text = "txtIncome"
'
'txtPlaneFare
'
Me.txtPlaneFare.AcceptsReturn = True
Me.txtPlaneFare.BackColor = System.Drawing.SystemColors.Window
Me.txtPlaneFare.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPlaneFare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtPlaneFare.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPlaneFare.Location = New System.Drawing.Point(118, 90)
Me.txtPlaneFare.Margin = New System.Windows.Forms.Padding(4)
Me.txtPlaneFare.MaxLength = 8
Me.txtPlaneFare.Name = "txtPlaneFare"
Me.txtPlaneFare.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPlaneFare.Size = New System.Drawing.Size(121, 26)
Me.txtPlaneFare.TabIndex = 38
Me.txtPlaneFare.Text = "txtPlaneFare"
'
'txtLodgingCost
'
Me.txtLodgingCost.AcceptsReturn = True
Me.txtLodgingCost.BackColor = System.Drawing.SystemColors.Window
Me.txtLodgingCost.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLodgingCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtLodgingCost.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLodgingCost.Location = New System.Drawing.Point(118, 129)
Me.txtLodgingCost.Margin = New System.Windows.Forms.Padding(4)
Me.txtLodgingCost.MaxLength = 8
Me.txtLodgingCost.Name = "txtLodgingCost"
Me.txtLodgingCost.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLodgingCost.Size = New System.Drawing.Size(121, 26)
Me.txtLodgingCost.TabIndex = 40
Me.txtLodgingCost.Text = "txtLodgingCo"
'
'txtMileage
'
Me.txtMileage.AcceptsReturn = True
Me.txtMileage.BackColor = System.Drawing.SystemColors.Window
Me.txtMileage.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMileage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtMileage.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtMileage.Location = New System.Drawing.Point(118, 169)
Me.txtMileage.Margin = New System.Windows.Forms.Padding(4)
Me.txtMileage.MaxLength = 4
Me.txtMileage.Name = "txtMileage"
Me.txtMileage.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMileage.Size = New System.Drawing.Size(121, 26)
Me.txtMileage.TabIndex = 42
Me.txtMileage.Text = "txtMileage"
'
'lblNumberOfSquares
'
Me.lblNumberOfSquares.BackColor = System.Drawing.Color.Transparent
Me.lblNumberOfSquares.Cursor = System.Windows.Forms.Cursors.Default
Me.lblNumberOfSquares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblNumberOfSquares.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblNumberOfSquares.Location = New System.Drawing.Point(23, 17)
Me.lblNumberOfSquares.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblNumberOfSquares.Name = "lblNumberOfSquares"
Me.lblNumberOfSquares.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblNumberOfSquares.Size = New System.Drawing.Size(103, 27)
Me.lblNumberOfSquares.TabIndex = 33
Me.lblNumberOfSquares.Text = "Squares"
'
'lblIncome
'
Me.lblIncome.BackColor = System.Drawing.Color.Transparent
Me.lblIncome.Cursor = System.Windows.Forms.Cursors.Default
Me.lblIncome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblIncome.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblIncome.Location = New System.Drawing.Point(23, 57)
Me.lblIncome.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblIncome.Name = "lblIncome"
Me.lblIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblIncome.Size = New System.Drawing.Size(103, 30)
Me.lblIncome.TabIndex = 35
Me.lblIncome.Text = "Income"
'
'lblPlaneFare
'
Me.lblPlaneFare.BackColor = System.Drawing.Color.Transparent
Me.lblPlaneFare.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPlaneFare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPlaneFare.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPlaneFare.Location = New System.Drawing.Point(23, 96)
Me.lblPlaneFare.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblPlaneFare.Name = "lblPlaneFare"
Me.lblPlaneFare.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPlaneFare.Size = New System.Drawing.Size(103, 30)
Me.lblPlaneFare.TabIndex = 37
Me.lblPlaneFare.Text = "Plane"
'
'lblLodgingCost
'
Me.lblLodgingCost.BackColor = System.Drawing.Color.Transparent
Me.lblLodgingCost.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLodgingCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblLodgingCost.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblLodgingCost.Location = New System.Drawing.Point(23, 136)
Me.lblLodgingCost.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblLodgingCost.Name = "lblLodgingCost"
Me.lblLodgingCost.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLodgingCost.Size = New System.Drawing.Size(103, 30)
Me.lblLodgingCost.TabIndex = 39
Me.lblLodgingCost.Text = "Lodging"
'
'lblMileage
'
Me.lblMileage.BackColor = System.Drawing.Color.Transparent
Me.lblMileage.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMileage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblMileage.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMileage.Location = New System.Drawing.Point(23, 175)
Me.lblMileage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblMileage.Name = "lblMileage"
Me.lblMileage.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMileage.Size = New System.Drawing.Size(103, 30)
Me.lblMileage.TabIndex = 41
Me.lblMileage.Text = "Mileage"
'
'ToolbarGroup
'
Me.ToolbarGroup.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarGroup.CanOverflow = False
Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarGroup.Location = New System.Drawing.Point(527, 135)
Me.ToolbarGroup.Name = "ToolbarGroup"
Me.ToolbarGroup.Size = New System.Drawing.Size(111, 25)
Me.ToolbarGroup.TabIndex = 30
'
'ToolbarQuick
'
Me.ToolbarQuick.Anchor = System.Windows.Forms.AnchorStyles.None
Me.ToolbarQuick.CanOverflow = False
Me.ToolbarQuick.Dock = System.Windows.Forms.DockStyle.None
Me.ToolbarQuick.Location = New System.Drawing.Point(527, 165)
Me.ToolbarQuick.Name = "ToolbarQuick"
Me.ToolbarQuick.Size = New System.Drawing.Size(111, 25)
Me.ToolbarQuick.TabIndex = 34
'
'imageHeaderClub
'
Me.imageHeaderClub.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderClub.Location = New System.Drawing.Point(32, 138)
Me.imageHeaderClub.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderClub.Name = "imageHeaderClub"
Me.imageHeaderClub.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderClub.TabIndex = 214
Me.imageHeaderClub.TabStop = False
'
'imageHeaderLocation
'
Me.imageHeaderLocation.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderLocation.Location = New System.Drawing.Point(32, 108)
Me.imageHeaderLocation.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderLocation.Name = "imageHeaderLocation"
Me.imageHeaderLocation.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderLocation.TabIndex = 215
Me.imageHeaderLocation.TabStop = False
'
'imageHeaderDescription
'
Me.imageHeaderDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderDescription.Location = New System.Drawing.Point(21, 79)
Me.imageHeaderDescription.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderDescription.Name = "imageHeaderDescription"
Me.imageHeaderDescription.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderDescription.TabIndex = 216
Me.imageHeaderDescription.TabStop = False
'
'imageHeaderQuicklist
'
Me.imageHeaderQuicklist.Cursor = System.Windows.Forms.Cursors.Default
Me.imageHeaderQuicklist.Location = New System.Drawing.Point(32, 167)
Me.imageHeaderQuicklist.Margin = New System.Windows.Forms.Padding(4)
Me.imageHeaderQuicklist.Name = "imageHeaderQuicklist"
Me.imageHeaderQuicklist.Size = New System.Drawing.Size(21, 20)
Me.imageHeaderQuicklist.TabIndex = 217
Me.imageHeaderQuicklist.TabStop = False
'
'lblHeaderQuicklist
'
Me.lblHeaderQuicklist.AutoSize = True
Me.lblHeaderQuicklist.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderQuicklist.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderQuicklist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderQuicklist.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderQuicklist.Location = New System.Drawing.Point(77, 172)
Me.lblHeaderQuicklist.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderQuicklist.Name = "lblHeaderQuicklist"
Me.lblHeaderQuicklist.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderQuicklist.Size = New System.Drawing.Size(77, 16)
Me.lblHeaderQuicklist.TabIndex = 6
Me.lblHeaderQuicklist.Text = "&Quick list "
Me.lblHeaderQuicklist.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblHeaderLocation
'
Me.lblHeaderLocation.AutoSize = True
Me.lblHeaderLocation.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderLocation.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderLocation.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderLocation.Location = New System.Drawing.Point(83, 113)
Me.lblHeaderLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderLocation.Name = "lblHeaderLocation"
Me.lblHeaderLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderLocation.Size = New System.Drawing.Size(72, 16)
Me.lblHeaderLocation.TabIndex = 2
Me.lblHeaderLocation.Text = "&Location "
Me.lblHeaderLocation.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblHeaderClub
'
Me.lblHeaderClub.AutoSize = True
Me.lblHeaderClub.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderClub.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderClub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderClub.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderClub.Location = New System.Drawing.Point(63, 143)
Me.lblHeaderClub.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderClub.Name = "lblHeaderClub"
Me.lblHeaderClub.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderClub.Size = New System.Drawing.Size(92, 16)
Me.lblHeaderClub.TabIndex = 4
Me.lblHeaderClub.Text = "&Group/Club "
Me.lblHeaderClub.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblHeaderDescription
'
Me.lblHeaderDescription.AutoSize = True
Me.lblHeaderDescription.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderDescription.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderDescription.Location = New System.Drawing.Point(63, 84)
Me.lblHeaderDescription.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderDescription.Name = "lblHeaderDescription"
Me.lblHeaderDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderDescription.Size = New System.Drawing.Size(89, 16)
Me.lblHeaderDescription.TabIndex = 0
Me.lblHeaderDescription.Text = "&Description"
Me.lblHeaderDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'cmdClose
'
Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
Me.cmdClose.Location = New System.Drawing.Point(791, 49)
Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
Me.cmdClose.Name = "cmdClose"
Me.cmdClose.Size = New System.Drawing.Size(108, 31)
Me.cmdClose.TabIndex = 219
Me.cmdClose.Text = "  &Close"
Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdClose.UseVisualStyleBackColor = False
'
'comboLevel
'
Me.comboLevel.BackColor = System.Drawing.SystemColors.Window
Me.comboLevel.Cursor = System.Windows.Forms.Cursors.Default
Me.comboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.comboLevel.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboLevel.Location = New System.Drawing.Point(698, 164)
Me.comboLevel.Margin = New System.Windows.Forms.Padding(4)
Me.comboLevel.Name = "comboLevel"
Me.comboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboLevel.Size = New System.Drawing.Size(84, 28)
Me.comboLevel.TabIndex = 222
'
'lblHeaderLevel
'
Me.lblHeaderLevel.AutoSize = True
Me.lblHeaderLevel.BackColor = System.Drawing.Color.Transparent
Me.lblHeaderLevel.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeaderLevel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHeaderLevel.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblHeaderLevel.Location = New System.Drawing.Point(643, 171)
Me.lblHeaderLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHeaderLevel.Name = "lblHeaderLevel"
Me.lblHeaderLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeaderLevel.Size = New System.Drawing.Size(47, 16)
Me.lblHeaderLevel.TabIndex = 221
Me.lblHeaderLevel.Text = CF_LEVEL
Me.lblHeaderLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'frmDanceEdit
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(929, 923)
Me.Controls.Add(Me.comboLevel)
Me.Controls.Add(Me.lblHeaderLevel)
Me.Controls.Add(Me.PanelEndingTop)
Me.Controls.Add(Me.InProgressControl1)
Me.Controls.Add(Me.cmdClose)
Me.Controls.Add(Me.ToolbarTop)
Me.Controls.Add(Me.PanelEndingBottom)
Me.Controls.Add(Me.ToolbarLocation)
Me.Controls.Add(Me.comboLocation)
Me.Controls.Add(Me.comboGroup)
Me.Controls.Add(Me.comboQuickList)
Me.Controls.Add(Me.PanelUpperRight)
Me.Controls.Add(Me.txtDanceDescription)
Me.Controls.Add(Me.ToolbarDate)
Me.Controls.Add(Me.SSTab1)
Me.Controls.Add(Me.ToolbarGroup)
Me.Controls.Add(Me.ToolbarQuick)
Me.Controls.Add(Me.imageHeaderClub)
Me.Controls.Add(Me.imageHeaderLocation)
Me.Controls.Add(Me.imageHeaderDescription)
Me.Controls.Add(Me.imageHeaderQuicklist)
Me.Controls.Add(Me.lblHeaderQuicklist)
Me.Controls.Add(Me.lblHeaderLocation)
Me.Controls.Add(Me.lblHeaderClub)
Me.Controls.Add(Me.lblHeaderDescription)
Me.Controls.Add(Me.MainMenu1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(309, 190)
Me.Margin = New System.Windows.Forms.Padding(4)
Me.MinimizeBox = False
Me.Name = "frmDanceEdit"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Edit Dance"
Me.MainMenu1.ResumeLayout(False)
Me.MainMenu1.PerformLayout()
Me.PanelEndingBottom.ResumeLayout(False)
Me.PanelEndingTop.ResumeLayout(False)
Me.PanelEndingTop.PerformLayout()
Me.PanelUpperRight.ResumeLayout(False)
Me.PanelUpperRight.PerformLayout()
CType(Me.UpDownDateNew, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderFile, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderDate, System.ComponentModel.ISupportInitialize).EndInit()
Me.SSTab1.ResumeLayout(False)
Me.SSTabNotUsed.ResumeLayout(False)
Me.PanelNotUsed.ResumeLayout(False)
Me.PanelNotUsed.PerformLayout()
Me.SSTabUsed.ResumeLayout(False)
Me.SSTabUsed.PerformLayout()
Me.SSTabHeld.ResumeLayout(False)
Me.SSTabHeld.PerformLayout()
Me.SSTabSightCall.ResumeLayout(False)
Me.panelSightCall.ResumeLayout(False)
Me.panelSightCall.PerformLayout()
Me.GroupBoxSightGetout.ResumeLayout(False)
CType(Me.PictureGetout, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBoxSightList.ResumeLayout(False)
Me.GroupBoxSightList.PerformLayout()
Me.SSTabDocuments.ResumeLayout(False)
Me.panelDocuments.ResumeLayout(False)
Me.panelDocuments.PerformLayout()
CType(Me.GridDocuments, System.ComponentModel.ISupportInitialize).EndInit()
Me.PopupDocuments.ResumeLayout(False)
CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
Me.SSTabTimer.ResumeLayout(False)
Me.panelTimer.ResumeLayout(False)
Me.GroupBoxTimerTip.ResumeLayout(False)
CType(Me.UpDownSecondsTip, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.UpDownMinutesTip, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBoxTimerBreak.ResumeLayout(False)
CType(Me.UpDownSecondsBreak, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.UpDownMinutesBreak, System.ComponentModel.ISupportInitialize).EndInit()
Me.SSTabDisplay.ResumeLayout(False)
Me.panelDisplay.ResumeLayout(False)
Me.GroupBoxScreenFormat.ResumeLayout(False)
CType(Me.imageHeaderFull, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderSplit, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderNormal, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBoxDisplayFlags.ResumeLayout(False)
Me.SSTabCallFilter.ResumeLayout(False)
Me.panelCallFilter.ResumeLayout(False)
Me.panelCallFilter.PerformLayout()
CType(Me.GridCallFilter, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
Me.SSTabDateFilter.ResumeLayout(False)
Me.panelDateFilter.ResumeLayout(False)
Me.panelDateFilter.PerformLayout()
CType(Me.GridDateFilter, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBoxDateButtons.ResumeLayout(False)
Me.SSTabSeqFilter.ResumeLayout(False)
Me.panelSeqFilter.ResumeLayout(False)
Me.GroupBoxProblemSeqs.ResumeLayout(False)
Me.SSTabOtherFields.ResumeLayout(False)
Me.panelOtherFields.ResumeLayout(False)
Me.panelOtherFields.PerformLayout()
CType(Me.imageHeaderClub, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderLocation, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderDescription, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imageHeaderQuicklist, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
#End Region
End Class
