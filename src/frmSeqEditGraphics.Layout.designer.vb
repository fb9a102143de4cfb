Partial Class frmSeqEditGraphics
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqEditGraphics))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdPreviewOpen = New System.Windows.Forms.Button
		Me.cmdPreviewClose = New System.Windows.Forms.Button
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuUndoAll = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuChangeSeqDash = New System.Windows.Forms.ToolStripSeparator
		Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashAfterAddToDance = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAddToDance = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMoveToAnotherDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashAfterUpload = New System.Windows.Forms.ToolStripSeparator
		Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashAfterFilePrint = New System.Windows.Forms.ToolStripSeparator
		Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashAfterProperties = New System.Windows.Forms.ToolStripSeparator
		Me.mnuParseMe = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashQWQ = New System.Windows.Forms.ToolStripSeparator
		Me.mnuDefinitions = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashWIWI = New System.Windows.Forms.ToolStripSeparator
		Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuChangeSeqNew = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashSeqEditDbHistory = New System.Windows.Forms.ToolStripSeparator
		Me.MnuSeqDbHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuChangeSeqEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashBefSeqHist = New System.Windows.Forms.ToolStripSeparator
		Me.mnuSeqHistoryList = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashOQQQ = New System.Windows.Forms.ToolStripSeparator
		Me.mnuSameDbNew = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSameDbSelect = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSameDbPrevious = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSameDbNext = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuNavigatePreviousNotProofreadSeq = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuNavigateNextNotProofreadSeq = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuProblemSeq = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSwapHeadsSides = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuConverttFromSDFormat = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashOofta = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditInsertNewLine = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCheckerMover = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashWhoa = New System.Windows.Forms.ToolStripSeparator
		Me.mnuHandlesToClipboard = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTextToClipboard = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDatesForThisSequence = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashAddGetout = New System.Windows.Forms.ToolStripSeparator
		Me.mnuPicturesAddAll = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPicturesRemoveAll = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAddGetout = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAddGetin = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashIURE = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditAbbreviationDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditListDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditParseDatabase = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuChangeFont = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDisplayDancers = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuInsertFormationSize = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashItAll = New System.Windows.Forms.ToolStripSeparator
		Me.mnuDispBeforePicture = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDrawGrid = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDisplayShowListPanel = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashGOC = New System.Windows.Forms.ToolStripSeparator
		Me.mnuGetoutCount = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuShowMeViaPrefixAndCall = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuShowMeViaSnapshot = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFindSnapshotAll = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashFindGetout = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFindGetout = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuReplaceWithGetin = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashBefGetoutLimit = New System.Windows.Forms.ToolStripSeparator
		Me.mnuGetoutLimitOnMaxLevel = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuGenerateMoreGetouts = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFlags = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSetAllFlags = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuClearAllFlags = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashEER = New System.Windows.Forms.ToolStripSeparator
		Me.mnuNoExpand = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuNoExtrapolate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuNoSplit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuNoFuzzy = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashDeb = New System.Windows.Forms.ToolStripSeparator
		Me.mnuDebug = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewLastSnapshotUsed = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewLastGetoutUsed = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAhDash = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewList = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashIEGE = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewFormation = New System.Windows.Forms.ToolStripMenuItem
		Me.FormationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDashDancerDebug = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewDancerData = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewDatesUsed = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewLevel = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewSequenceData = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewEcrDebugData = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewCallerlabList = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.panelList = New System.Windows.Forms.Panel
		Me.lblListDescription = New System.Windows.Forms.Label
		Me.panelList2 = New System.Windows.Forms.Panel
		Me.chkSecondaryOutOfRange = New System.Windows.Forms.CheckBox
		Me.chkPrimaryOutOfRange = New System.Windows.Forms.CheckBox
		Me.chkSecondaryInRange = New System.Windows.Forms.CheckBox
		Me.chkPrimaryInRange = New System.Windows.Forms.CheckBox
		Me.lblUseCount = New System.Windows.Forms.Label
		Me.lblListHeader = New System.Windows.Forms.Label
		Me.ToolbarListXX = New System.Windows.Forms.ToolStrip
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl
		Me.ContextMenuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuListEditDefinition = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuListEditUseCount = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuListAddItemToList = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuListRemoveFromList = New System.Windows.Forms.ToolStripMenuItem
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
		Me.GroupBoxSeqAttributes = New System.Windows.Forms.GroupBox
		Me.comboRating = New System.Windows.Forms.ComboBox
		Me.comboDifficulty = New System.Windows.Forms.ComboBox
		Me.chkStar = New System.Windows.Forms.CheckBox
		Me.chkPrintList = New System.Windows.Forms.CheckBox
		Me.lblRating = New System.Windows.Forms.Label
		Me.lblDifficulty = New System.Windows.Forms.Label
		Me.PictureBefore = New System.Windows.Forms.PictureBox
		Me.panelTop = New System.Windows.Forms.Panel
		Me.lblSdFormat = New System.Windows.Forms.Label
		Me.ToolbarList2 = New System.Windows.Forms.ToolStrip
		Me.comboListName = New System.Windows.Forms.ComboBox
		Me.lblListName = New System.Windows.Forms.Label
		Me.panelUpperLeft = New System.Windows.Forms.Panel
		Me.lblSeqId = New System.Windows.Forms.Label
		Me.lblNLines = New System.Windows.Forms.Label
		Me.rtfProcessed = New System.Windows.Forms.RichTextBox
		Me.ContextMenuProcessed = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuPopUpEditText = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuPopupFilePrint = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuPopupTextToClipboard = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuPicturesAddAll2 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPicturesRemoveAll2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAddToDance2 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMoveToAnotherDatabase2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuUpload2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuParseMe2 = New System.Windows.Forms.ToolStripMenuItem
		Me.lblSeqType = New System.Windows.Forms.Label
		Me.panelEditBuffer = New System.Windows.Forms.Panel
		Me.ToolbarEditTop = New System.Windows.Forms.ToolStrip
		Me.panelEditHelp = New System.Windows.Forms.Panel
		Me.lblCurrentItem = New System.Windows.Forms.Label
		Me.ToolbarEditBottom = New System.Windows.Forms.ToolStrip
		Me.rtfEditBuffer = New System.Windows.Forms.RichTextBox
		Me.ContextMenuEditBuffer = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.lblEditBuffer = New System.Windows.Forms.Label
		Me.Toolbar1 = New System.Windows.Forms.ToolStrip
		Me.lblFasr = New System.Windows.Forms.Label
		Me.lblAfter = New System.Windows.Forms.Label
		Me.lblBefore = New System.Windows.Forms.Label
		Me.cmdHelpFasr = New System.Windows.Forms.Button
		Me.cmdResolveToHome = New System.Windows.Forms.Button
		Me.cmdHexAdjust = New System.Windows.Forms.Button
		Me.ContextMenuColors = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuColorPrimaryInRange = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuColorPrimaryOutOfRange = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuColorSecondaryInRange = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuColorSecondaryOutOfRange = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuColorDefault = New System.Windows.Forms.ToolStripMenuItem
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.Button3 = New System.Windows.Forms.Button
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.PanelLeft = New System.Windows.Forms.Panel
		Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
		Me.PanelMain = New System.Windows.Forms.Panel
		Me.cmdJoin = New System.Windows.Forms.Button
		Me.PictureAfter = New System.Windows.Forms.PictureBox
		Me.cmdSplitVert = New System.Windows.Forms.Button
		Me.cmdSplitHori = New System.Windows.Forms.Button
		Me.TimerSplitterUpdate = New System.Windows.Forms.Timer(Me.components)
		Me.ContextMenuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuPopupHelpEditSeq = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPopupHelpSpecialCharacters = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPopupHelpSpecialStars = New System.Windows.Forms.ToolStripMenuItem
		Me.MainMenu1.SuspendLayout()
		Me.panelList.SuspendLayout()
		Me.panelList2.SuspendLayout()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuList.SuspendLayout()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBoxSeqAttributes.SuspendLayout()
		CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelTop.SuspendLayout()
		Me.panelUpperLeft.SuspendLayout()
		Me.ContextMenuProcessed.SuspendLayout()
		Me.panelEditBuffer.SuspendLayout()
		Me.panelEditHelp.SuspendLayout()
		Me.ContextMenuEditBuffer.SuspendLayout()
		Me.ContextMenuColors.SuspendLayout()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.PanelLeft.SuspendLayout()
		Me.SplitContainer2.Panel1.SuspendLayout()
		Me.SplitContainer2.Panel2.SuspendLayout()
		Me.SplitContainer2.SuspendLayout()
		Me.PanelMain.SuspendLayout()
		CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuHelp.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdPreviewOpen
		'
		Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
		Me.cmdPreviewOpen.Location = New System.Drawing.Point(316, 167)
		Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
		Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewOpen.TabIndex = 28
		Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show list")
		Me.cmdPreviewOpen.UseVisualStyleBackColor = False
		'
		'cmdPreviewClose
		'
		Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
		Me.cmdPreviewClose.Location = New System.Drawing.Point(163, 331)
		Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewClose.Name = "cmdPreviewClose"
		Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewClose.TabIndex = 27
		Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide list")
		Me.cmdPreviewClose.UseVisualStyleBackColor = False
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuEdit, Me.mnuDisplay, Me.mnuFind, Me.mnuFlags, Me.mnuView, Me.mnuHelp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
		Me.MainMenu1.Size = New System.Drawing.Size(1067, 28)
		Me.MainMenu1.TabIndex = 0
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndoAll, Me.mnuChangeSeqDash, Me.mnuShowProgression, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuDashAfterAddToDance, Me.mnuAddToDance, Me.mnuMoveToAnotherDatabase, Me.mnuDashAfterUpload, Me.mnuUpload, Me.mnuDashAfterFilePrint, Me.mnuProperties, Me.mnuDashAfterProperties, Me.mnuParseMe, Me.mnuDashQWQ, Me.mnuDefinitions, Me.mnuDashWIWI, Me.mnuClose})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(44, 24)
		Me.mnuFile.Text = "&File"
		'
		'mnuUndoAll
		'
		Me.mnuUndoAll.Name = "mnuUndoAll"
		Me.mnuUndoAll.Size = New System.Drawing.Size(375, 24)
		Me.mnuUndoAll.Text = "Undo all changes to sequence"
		'
		'mnuChangeSeqDash
		'
		Me.mnuChangeSeqDash.Name = "mnuChangeSeqDash"
		Me.mnuChangeSeqDash.Size = New System.Drawing.Size(372, 6)
		'
		'mnuShowProgression
		'
		Me.mnuShowProgression.Name = "mnuShowProgression"
		Me.mnuShowProgression.Size = New System.Drawing.Size(375, 24)
		Me.mnuShowProgression.Text = "Show progression"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(372, 6)
		'
		'mnuFilePrint
		'
		Me.mnuFilePrint.Name = "mnuFilePrint"
		Me.mnuFilePrint.Size = New System.Drawing.Size(375, 24)
		Me.mnuFilePrint.Text = "Print..."
		'
		'mnuDashAfterAddToDance
		'
		Me.mnuDashAfterAddToDance.Name = "mnuDashAfterAddToDance"
		Me.mnuDashAfterAddToDance.Size = New System.Drawing.Size(372, 6)
		'
		'mnuAddToDance
		'
		Me.mnuAddToDance.Name = "mnuAddToDance"
		Me.mnuAddToDance.Size = New System.Drawing.Size(375, 24)
		Me.mnuAddToDance.Text = "Add sequence to a dance"
		'
		'mnuMoveToAnotherDatabase
		'
		Me.mnuMoveToAnotherDatabase.Name = "mnuMoveToAnotherDatabase"
		Me.mnuMoveToAnotherDatabase.Size = New System.Drawing.Size(375, 24)
		Me.mnuMoveToAnotherDatabase.Text = "Move sequence to another database"
		'
		'mnuDashAfterUpload
		'
		Me.mnuDashAfterUpload.Name = "mnuDashAfterUpload"
		Me.mnuDashAfterUpload.Size = New System.Drawing.Size(372, 6)
		'
		'mnuUpload
		'
		Me.mnuUpload.Name = "mnuUpload"
		Me.mnuUpload.Size = New System.Drawing.Size(375, 24)
		Me.mnuUpload.Text = "Upload to choreo.example Choreography Database"
		'
		'mnuDashAfterFilePrint
		'
		Me.mnuDashAfterFilePrint.Name = "mnuDashAfterFilePrint"
		Me.mnuDashAfterFilePrint.Size = New System.Drawing.Size(372, 6)
		'
		'mnuProperties
		'
		Me.mnuProperties.Name = "mnuProperties"
		Me.mnuProperties.Size = New System.Drawing.Size(375, 24)
		Me.mnuProperties.Text = "Properties"
		'
		'mnuDashAfterProperties
		'
		Me.mnuDashAfterProperties.Name = "mnuDashAfterProperties"
		Me.mnuDashAfterProperties.Size = New System.Drawing.Size(372, 6)
		'
		'mnuParseMe
		'
		Me.mnuParseMe.Name = "mnuParseMe"
		Me.mnuParseMe.Size = New System.Drawing.Size(375, 24)
		Me.mnuParseMe.Text = "Parse ME"
		'
		'mnuDashQWQ
		'
		Me.mnuDashQWQ.Name = "mnuDashQWQ"
		Me.mnuDashQWQ.Size = New System.Drawing.Size(372, 6)
		'
		'mnuDefinitions
		'
		Me.mnuDefinitions.Name = "mnuDefinitions"
		Me.mnuDefinitions.Size = New System.Drawing.Size(375, 24)
		Me.mnuDefinitions.Text = "Definitions of Calls and Concepts"
		'
		'mnuDashWIWI
		'
		Me.mnuDashWIWI.Name = "mnuDashWIWI"
		Me.mnuDashWIWI.Size = New System.Drawing.Size(372, 6)
		'
		'mnuClose
		'
		Me.mnuClose.Name = "mnuClose"
		Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnuClose.Size = New System.Drawing.Size(375, 24)
		Me.mnuClose.Text = "&Close"
		'
		'mnuNavigate
		'
		Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChangeSeqNew, Me.mnuDashSeqEditDbHistory, Me.MnuSeqDbHistoryPlaceHolder, Me.mnuChangeSeqEdit, Me.mnuDashBefSeqHist, Me.mnuSeqHistoryList, Me.mnuDashOQQQ, Me.mnuSameDbNew, Me.mnuSameDbSelect, Me.mnuSameDbPrevious, Me.mnuSameDbNext, Me.ToolStripMenuItem6, Me.mnuNavigatePreviousNotProofreadSeq, Me.mnuNavigateNextNotProofreadSeq})
		Me.mnuNavigate.Name = "mnuNavigate"
		Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
		Me.mnuNavigate.Text = "Navigate"
		'
		'mnuChangeSeqNew
		'
		Me.mnuChangeSeqNew.Name = "mnuChangeSeqNew"
		Me.mnuChangeSeqNew.Size = New System.Drawing.Size(434, 24)
		Me.mnuChangeSeqNew.Text = "New sequence  [Graphics]"
		'
		'mnuDashSeqEditDbHistory
		'
		Me.mnuDashSeqEditDbHistory.Name = "mnuDashSeqEditDbHistory"
		Me.mnuDashSeqEditDbHistory.Size = New System.Drawing.Size(431, 6)
		'
		'MnuSeqDbHistoryPlaceHolder
		'
		Me.MnuSeqDbHistoryPlaceHolder.Name = "MnuSeqDbHistoryPlaceHolder"
		Me.MnuSeqDbHistoryPlaceHolder.Size = New System.Drawing.Size(434, 24)
		Me.MnuSeqDbHistoryPlaceHolder.Text = "MnuSeqDbHistoryPlaceHolder"
		'
		'mnuChangeSeqEdit
		'
		Me.mnuChangeSeqEdit.Name = "mnuChangeSeqEdit"
		Me.mnuChangeSeqEdit.Size = New System.Drawing.Size(434, 24)
		Me.mnuChangeSeqEdit.Text = "Edit sequence  [Graphics]"
		'
		'mnuDashBefSeqHist
		'
		Me.mnuDashBefSeqHist.Name = "mnuDashBefSeqHist"
		Me.mnuDashBefSeqHist.Size = New System.Drawing.Size(431, 6)
		'
		'mnuSeqHistoryList
		'
		Me.mnuSeqHistoryList.Name = "mnuSeqHistoryList"
		Me.mnuSeqHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuSeqHistoryList.Size = New System.Drawing.Size(434, 24)
		Me.mnuSeqHistoryList.Text = "Recent sequence"
		'
		'mnuDashOQQQ
		'
		Me.mnuDashOQQQ.Name = "mnuDashOQQQ"
		Me.mnuDashOQQQ.Size = New System.Drawing.Size(431, 6)
		'
		'mnuSameDbNew
		'
		Me.mnuSameDbNew.Name = "mnuSameDbNew"
		Me.mnuSameDbNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.mnuSameDbNew.Size = New System.Drawing.Size(434, 24)
		Me.mnuSameDbNew.Text = "New sequence  - same database"
		'
		'mnuSameDbSelect
		'
		Me.mnuSameDbSelect.Name = "mnuSameDbSelect"
		Me.mnuSameDbSelect.Size = New System.Drawing.Size(434, 24)
		Me.mnuSameDbSelect.Text = "Specific sequence - same database"
		'
		'mnuSameDbPrevious
		'
		Me.mnuSameDbPrevious.Name = "mnuSameDbPrevious"
		Me.mnuSameDbPrevious.Size = New System.Drawing.Size(434, 24)
		Me.mnuSameDbPrevious.Text = "Previous sequence - same database"
		'
		'mnuSameDbNext
		'
		Me.mnuSameDbNext.Name = "mnuSameDbNext"
		Me.mnuSameDbNext.Size = New System.Drawing.Size(434, 24)
		Me.mnuSameDbNext.Text = "Next sequence - same database"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(431, 6)
		'
		'mnuNavigatePreviousNotProofreadSeq
		'
		Me.mnuNavigatePreviousNotProofreadSeq.Name = "mnuNavigatePreviousNotProofreadSeq"
		Me.mnuNavigatePreviousNotProofreadSeq.ShortcutKeys = System.Windows.Forms.Keys.F5
		Me.mnuNavigatePreviousNotProofreadSeq.Size = New System.Drawing.Size(434, 24)
		Me.mnuNavigatePreviousNotProofreadSeq.Text = "Previous not proofread sequence - same database"
		'
		'mnuNavigateNextNotProofreadSeq
		'
		Me.mnuNavigateNextNotProofreadSeq.Name = "mnuNavigateNextNotProofreadSeq"
		Me.mnuNavigateNextNotProofreadSeq.ShortcutKeys = System.Windows.Forms.Keys.F6
		Me.mnuNavigateNextNotProofreadSeq.Size = New System.Drawing.Size(434, 24)
		Me.mnuNavigateNextNotProofreadSeq.Text = "Next not proofread sequence - same database"
		'
		'mnuEdit
		'
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditText, Me.mnuProblemSeq, Me.mnuSwapHeadsSides, Me.mnuConverttFromSDFormat, Me.mnuDashOofta, Me.mnuEditInsertNewLine, Me.mnuEditCheckerMover, Me.mnuDashWhoa, Me.mnuHandlesToClipboard, Me.mnuTextToClipboard, Me.mnuDatesForThisSequence, Me.mnuDashAddGetout, Me.mnuPicturesAddAll, Me.mnuPicturesRemoveAll, Me.ToolStripMenuItem3, Me.mnuAddGetout, Me.mnuAddGetin, Me.mnuDashIURE, Me.mnuEditAbbreviationDatabase, Me.mnuEditListDatabase, Me.mnuEditParseDatabase})
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditText
		'
		Me.mnuEditText.Name = "mnuEditText"
		Me.mnuEditText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
		Me.mnuEditText.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditText.Text = "&Text"
		'
		'mnuProblemSeq
		'
		Me.mnuProblemSeq.Name = "mnuProblemSeq"
		Me.mnuProblemSeq.Size = New System.Drawing.Size(353, 24)
		Me.mnuProblemSeq.Text = "Problems"
		'
		'mnuSwapHeadsSides
		'
		Me.mnuSwapHeadsSides.Name = "mnuSwapHeadsSides"
		Me.mnuSwapHeadsSides.Size = New System.Drawing.Size(353, 24)
		Me.mnuSwapHeadsSides.Text = "Swap heads and sides"
		'
		'mnuConverttFromSDFormat
		'
		Me.mnuConverttFromSDFormat.Name = "mnuConverttFromSDFormat"
		Me.mnuConverttFromSDFormat.Size = New System.Drawing.Size(353, 24)
		Me.mnuConverttFromSDFormat.Text = "Convertt from SD-format to CSDS-format"
		'
		'mnuDashOofta
		'
		Me.mnuDashOofta.Name = "mnuDashOofta"
		Me.mnuDashOofta.Size = New System.Drawing.Size(350, 6)
		'
		'mnuEditInsertNewLine
		'
		Me.mnuEditInsertNewLine.Name = "mnuEditInsertNewLine"
		Me.mnuEditInsertNewLine.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
		Me.mnuEditInsertNewLine.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditInsertNewLine.Text = "Insert new line into Edit Buffer"
		'
		'mnuEditCheckerMover
		'
		Me.mnuEditCheckerMover.Name = "mnuEditCheckerMover"
		Me.mnuEditCheckerMover.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditCheckerMover.Text = "Checker Mover"
		'
		'mnuDashWhoa
		'
		Me.mnuDashWhoa.Name = "mnuDashWhoa"
		Me.mnuDashWhoa.Size = New System.Drawing.Size(350, 6)
		'
		'mnuHandlesToClipboard
		'
		Me.mnuHandlesToClipboard.Name = "mnuHandlesToClipboard"
		Me.mnuHandlesToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
		Me.mnuHandlesToClipboard.Size = New System.Drawing.Size(353, 24)
		Me.mnuHandlesToClipboard.Text = "<Copy Handles to Clipboard>"
		'
		'mnuTextToClipboard
		'
		Me.mnuTextToClipboard.Name = "mnuTextToClipboard"
		Me.mnuTextToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
		Me.mnuTextToClipboard.Size = New System.Drawing.Size(353, 24)
		Me.mnuTextToClipboard.Text = "Copy Text to Clipboard"
		'
		'mnuDatesForThisSequence
		'
		Me.mnuDatesForThisSequence.Name = "mnuDatesForThisSequence"
		Me.mnuDatesForThisSequence.Size = New System.Drawing.Size(353, 24)
		Me.mnuDatesForThisSequence.Text = "Dates for this sequence"
		'
		'mnuDashAddGetout
		'
		Me.mnuDashAddGetout.Name = "mnuDashAddGetout"
		Me.mnuDashAddGetout.Size = New System.Drawing.Size(350, 6)
		'
		'mnuPicturesAddAll
		'
		Me.mnuPicturesAddAll.Name = "mnuPicturesAddAll"
		Me.mnuPicturesAddAll.Size = New System.Drawing.Size(353, 24)
		Me.mnuPicturesAddAll.Text = "Add formation pictures"
		'
		'mnuPicturesRemoveAll
		'
		Me.mnuPicturesRemoveAll.Name = "mnuPicturesRemoveAll"
		Me.mnuPicturesRemoveAll.Size = New System.Drawing.Size(353, 24)
		Me.mnuPicturesRemoveAll.Text = "Remove formation pictures"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(350, 6)
		'
		'mnuAddGetout
		'
		Me.mnuAddGetout.Name = "mnuAddGetout"
		Me.mnuAddGetout.Size = New System.Drawing.Size(353, 24)
		Me.mnuAddGetout.Text = "New Getout"
		'
		'mnuAddGetin
		'
		Me.mnuAddGetin.Name = "mnuAddGetin"
		Me.mnuAddGetin.Size = New System.Drawing.Size(353, 24)
		Me.mnuAddGetin.Text = "New Getin"
		'
		'mnuDashIURE
		'
		Me.mnuDashIURE.Name = "mnuDashIURE"
		Me.mnuDashIURE.Size = New System.Drawing.Size(350, 6)
		'
		'mnuEditAbbreviationDatabase
		'
		Me.mnuEditAbbreviationDatabase.Name = "mnuEditAbbreviationDatabase"
		Me.mnuEditAbbreviationDatabase.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditAbbreviationDatabase.Text = "&Abbreviation database"
		'
		'mnuEditListDatabase
		'
		Me.mnuEditListDatabase.Name = "mnuEditListDatabase"
		Me.mnuEditListDatabase.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditListDatabase.Text = "&List database"
		'
		'mnuEditParseDatabase
		'
		Me.mnuEditParseDatabase.Name = "mnuEditParseDatabase"
		Me.mnuEditParseDatabase.Size = New System.Drawing.Size(353, 24)
		Me.mnuEditParseDatabase.Text = "&Parse database"
		'
		'mnuDisplay
		'
		Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayColorsAndFonts, Me.mnuChangeFont, Me.mnuDisplayDancers, Me.mnuInsertFormationSize, Me.mnuDashItAll, Me.mnuDispBeforePicture, Me.mnuDrawGrid, Me.mnuDisplayShowListPanel, Me.mnuDashGOC, Me.mnuGetoutCount})
		Me.mnuDisplay.Name = "mnuDisplay"
		Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
		Me.mnuDisplay.Text = "&Display"
		'
		'mnuDisplayColorsAndFonts
		'
		Me.mnuDisplayColorsAndFonts.Name = "mnuDisplayColorsAndFonts"
		Me.mnuDisplayColorsAndFonts.Size = New System.Drawing.Size(260, 24)
		Me.mnuDisplayColorsAndFonts.Text = "&Colors and relative sizes..."
		'
		'mnuChangeFont
		'
		Me.mnuChangeFont.Name = "mnuChangeFont"
		Me.mnuChangeFont.Size = New System.Drawing.Size(260, 24)
		Me.mnuChangeFont.Text = "Font..."
		'
		'mnuDisplayDancers
		'
		Me.mnuDisplayDancers.Name = "mnuDisplayDancers"
		Me.mnuDisplayDancers.Size = New System.Drawing.Size(260, 24)
		Me.mnuDisplayDancers.Text = "Dancer Preferences..."
		'
		'mnuInsertFormationSize
		'
		Me.mnuInsertFormationSize.Name = "mnuInsertFormationSize"
		Me.mnuInsertFormationSize.Size = New System.Drawing.Size(260, 24)
		Me.mnuInsertFormationSize.Text = "Inserted formation size..."
		'
		'mnuDashItAll
		'
		Me.mnuDashItAll.Name = "mnuDashItAll"
		Me.mnuDashItAll.Size = New System.Drawing.Size(257, 6)
		'
		'mnuDispBeforePicture
		'
		Me.mnuDispBeforePicture.Name = "mnuDispBeforePicture"
		Me.mnuDispBeforePicture.Size = New System.Drawing.Size(260, 24)
		Me.mnuDispBeforePicture.Text = "&Before picture"
		'
		'mnuDrawGrid
		'
		Me.mnuDrawGrid.Name = "mnuDrawGrid"
		Me.mnuDrawGrid.Size = New System.Drawing.Size(260, 24)
		Me.mnuDrawGrid.Text = "&Grid on/off"
		'
		'mnuDisplayShowListPanel
		'
		Me.mnuDisplayShowListPanel.Name = "mnuDisplayShowListPanel"
		Me.mnuDisplayShowListPanel.Size = New System.Drawing.Size(260, 24)
		Me.mnuDisplayShowListPanel.Text = "List panel"
		'
		'mnuDashGOC
		'
		Me.mnuDashGOC.Name = "mnuDashGOC"
		Me.mnuDashGOC.Size = New System.Drawing.Size(257, 6)
		'
		'mnuGetoutCount
		'
		Me.mnuGetoutCount.Name = "mnuGetoutCount"
		Me.mnuGetoutCount.Size = New System.Drawing.Size(260, 24)
		Me.mnuGetoutCount.Text = "Show getouts after  N  lines"
		'
		'mnuFind
		'
		Me.mnuFind.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowMeViaPrefixAndCall, Me.mnuShowMeViaSnapshot, Me.ToolStripMenuItem7, Me.mnuFindSnapshotAll, Me.mnuDashFindGetout, Me.mnuFindGetout, Me.mnuReplaceWithGetin, Me.mnuDashBefGetoutLimit, Me.mnuGetoutLimitOnMaxLevel, Me.mnuGenerateMoreGetouts})
		Me.mnuFind.Name = "mnuFind"
		Me.mnuFind.Size = New System.Drawing.Size(49, 24)
		Me.mnuFind.Text = "Find"
		'
		'mnuShowMeViaPrefixAndCall
		'
		Me.mnuShowMeViaPrefixAndCall.Name = "mnuShowMeViaPrefixAndCall"
		Me.mnuShowMeViaPrefixAndCall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
		Me.mnuShowMeViaPrefixAndCall.Size = New System.Drawing.Size(357, 24)
		Me.mnuShowMeViaPrefixAndCall.Text = "&Calls (via Prefix + Call)"
		'
		'mnuShowMeViaSnapshot
		'
		Me.mnuShowMeViaSnapshot.Name = "mnuShowMeViaSnapshot"
		Me.mnuShowMeViaSnapshot.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
		Me.mnuShowMeViaSnapshot.Size = New System.Drawing.Size(357, 24)
		Me.mnuShowMeViaSnapshot.Text = "Calls (via Snapshot Database)"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(354, 6)
		'
		'mnuFindSnapshotAll
		'
		Me.mnuFindSnapshotAll.Name = "mnuFindSnapshotAll"
		Me.mnuFindSnapshotAll.Size = New System.Drawing.Size(357, 24)
		Me.mnuFindSnapshotAll.Text = "Snapshot - Find All"
		'
		'mnuDashFindGetout
		'
		Me.mnuDashFindGetout.Name = "mnuDashFindGetout"
		Me.mnuDashFindGetout.Size = New System.Drawing.Size(354, 6)
		'
		'mnuFindGetout
		'
		Me.mnuFindGetout.Name = "mnuFindGetout"
		Me.mnuFindGetout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
		Me.mnuFindGetout.Size = New System.Drawing.Size(357, 24)
		Me.mnuFindGetout.Text = "&Getout"
		'
		'mnuReplaceWithGetin
		'
		Me.mnuReplaceWithGetin.Name = "mnuReplaceWithGetin"
		Me.mnuReplaceWithGetin.Size = New System.Drawing.Size(357, 24)
		Me.mnuReplaceWithGetin.Text = "Getin"
		'
		'mnuDashBefGetoutLimit
		'
		Me.mnuDashBefGetoutLimit.Name = "mnuDashBefGetoutLimit"
		Me.mnuDashBefGetoutLimit.Size = New System.Drawing.Size(354, 6)
		'
		'mnuGetoutLimitOnMaxLevel
		'
		Me.mnuGetoutLimitOnMaxLevel.Name = "mnuGetoutLimitOnMaxLevel"
		Me.mnuGetoutLimitOnMaxLevel.Size = New System.Drawing.Size(357, 24)
		Me.mnuGetoutLimitOnMaxLevel.Text = "Getouts at or below max level only"
		'
		'mnuGenerateMoreGetouts
		'
		Me.mnuGenerateMoreGetouts.Name = "mnuGenerateMoreGetouts"
		Me.mnuGenerateMoreGetouts.Size = New System.Drawing.Size(357, 24)
		Me.mnuGenerateMoreGetouts.Text = "<Generate Getouts from current position>"
		'
		'mnuFlags
		'
		Me.mnuFlags.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetAllFlags, Me.mnuClearAllFlags, Me.mnuDashEER, Me.mnuNoExpand, Me.mnuNoExtrapolate, Me.mnuNoSplit, Me.mnuNoFuzzy, Me.mnuDashDeb, Me.mnuDebug})
		Me.mnuFlags.ForeColor = System.Drawing.Color.Black
		Me.mnuFlags.Name = "mnuFlags"
		Me.mnuFlags.Size = New System.Drawing.Size(55, 24)
		Me.mnuFlags.Text = "Flags"
		'
		'mnuSetAllFlags
		'
		Me.mnuSetAllFlags.Name = "mnuSetAllFlags"
		Me.mnuSetAllFlags.Size = New System.Drawing.Size(197, 24)
		Me.mnuSetAllFlags.Text = "&Set all flags"
		'
		'mnuClearAllFlags
		'
		Me.mnuClearAllFlags.Name = "mnuClearAllFlags"
		Me.mnuClearAllFlags.Size = New System.Drawing.Size(197, 24)
		Me.mnuClearAllFlags.Text = "&Clear all flags"
		'
		'mnuDashEER
		'
		Me.mnuDashEER.Name = "mnuDashEER"
		Me.mnuDashEER.Size = New System.Drawing.Size(194, 6)
		'
		'mnuNoExpand
		'
		Me.mnuNoExpand.Name = "mnuNoExpand"
		Me.mnuNoExpand.Size = New System.Drawing.Size(197, 24)
		Me.mnuNoExpand.Text = "No &expansions"
		'
		'mnuNoExtrapolate
		'
		Me.mnuNoExtrapolate.Name = "mnuNoExtrapolate"
		Me.mnuNoExtrapolate.Size = New System.Drawing.Size(197, 24)
		Me.mnuNoExtrapolate.Text = "No &extrapolations"
		'
		'mnuNoSplit
		'
		Me.mnuNoSplit.Name = "mnuNoSplit"
		Me.mnuNoSplit.Size = New System.Drawing.Size(197, 24)
		Me.mnuNoSplit.Text = "No &split ups"
		'
		'mnuNoFuzzy
		'
		Me.mnuNoFuzzy.Name = "mnuNoFuzzy"
		Me.mnuNoFuzzy.Size = New System.Drawing.Size(197, 24)
		Me.mnuNoFuzzy.Text = "No &fuzzy matches"
		'
		'mnuDashDeb
		'
		Me.mnuDashDeb.Name = "mnuDashDeb"
		Me.mnuDashDeb.Size = New System.Drawing.Size(194, 6)
		'
		'mnuDebug
		'
		Me.mnuDebug.Name = "mnuDebug"
		Me.mnuDebug.Size = New System.Drawing.Size(197, 24)
		Me.mnuDebug.Text = "&Debug mode"
		'
		'mnuView
		'
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewLastSnapshotUsed, Me.mnuViewLastGetoutUsed, Me.mnuAhDash, Me.mnuViewList, Me.mnuDashIEGE, Me.mnuViewFormation, Me.FormationDataToolStripMenuItem, Me.mnuDashDancerDebug, Me.mnuViewDancerData, Me.mnuViewDatesUsed, Me.mnuViewLevel, Me.mnuViewSequenceData, Me.mnuViewEcrDebugData, Me.ToolStripMenuItem14, Me.mnuViewCallerlabList})
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(53, 24)
		Me.mnuView.Text = "&View"
		'
		'mnuViewLastSnapshotUsed
		'
		Me.mnuViewLastSnapshotUsed.Name = "mnuViewLastSnapshotUsed"
		Me.mnuViewLastSnapshotUsed.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnuViewLastSnapshotUsed.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewLastSnapshotUsed.Text = "Last snapshot record used"
		'
		'mnuViewLastGetoutUsed
		'
		Me.mnuViewLastGetoutUsed.Name = "mnuViewLastGetoutUsed"
		Me.mnuViewLastGetoutUsed.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewLastGetoutUsed.Text = "Last GETOUT record used"
		'
		'mnuAhDash
		'
		Me.mnuAhDash.Name = "mnuAhDash"
		Me.mnuAhDash.Size = New System.Drawing.Size(296, 6)
		'
		'mnuViewList
		'
		Me.mnuViewList.Name = "mnuViewList"
		Me.mnuViewList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
		Me.mnuViewList.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewList.Text = "List"
		'
		'mnuDashIEGE
		'
		Me.mnuDashIEGE.Name = "mnuDashIEGE"
		Me.mnuDashIEGE.Size = New System.Drawing.Size(296, 6)
		'
		'mnuViewFormation
		'
		Me.mnuViewFormation.Name = "mnuViewFormation"
		Me.mnuViewFormation.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
		Me.mnuViewFormation.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewFormation.Text = "Formation &bitmap"
		'
		'FormationDataToolStripMenuItem
		'
		Me.FormationDataToolStripMenuItem.Name = "FormationDataToolStripMenuItem"
		Me.FormationDataToolStripMenuItem.Size = New System.Drawing.Size(299, 24)
		Me.FormationDataToolStripMenuItem.Text = "Formation data"
		'
		'mnuDashDancerDebug
		'
		Me.mnuDashDancerDebug.Name = "mnuDashDancerDebug"
		Me.mnuDashDancerDebug.Size = New System.Drawing.Size(296, 6)
		'
		'mnuViewDancerData
		'
		Me.mnuViewDancerData.Name = "mnuViewDancerData"
		Me.mnuViewDancerData.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewDancerData.Text = "Dancer data"
		'
		'mnuViewDatesUsed
		'
		Me.mnuViewDatesUsed.Name = "mnuViewDatesUsed"
		Me.mnuViewDatesUsed.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewDatesUsed.Text = "Dates used"
		'
		'mnuViewLevel
		'
		Me.mnuViewLevel.Name = "mnuViewLevel"
		Me.mnuViewLevel.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewLevel.Text = FIELDNAME_LEVEL
		'
		'mnuViewSequenceData
		'
		Me.mnuViewSequenceData.Name = "mnuViewSequenceData"
		Me.mnuViewSequenceData.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewSequenceData.Text = "Sequence data"
		'
		'mnuViewEcrDebugData
		'
		Me.mnuViewEcrDebugData.Name = "mnuViewEcrDebugData"
		Me.mnuViewEcrDebugData.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewEcrDebugData.Text = "<ECR debug data>"
		'
		'ToolStripMenuItem14
		'
		Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
		Me.ToolStripMenuItem14.Size = New System.Drawing.Size(296, 6)
		'
		'mnuViewCallerlabList
		'
		Me.mnuViewCallerlabList.Name = "mnuViewCallerlabList"
		Me.mnuViewCallerlabList.Size = New System.Drawing.Size(299, 24)
		Me.mnuViewCallerlabList.Text = "Callerlab List..."
		'
		'mnuHelp
		'
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
		Me.mnuHelp.Text = "&Help"
		'
		'panelList
		'
		Me.panelList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.panelList.Controls.Add(Me.lblListDescription)
		Me.panelList.Controls.Add(Me.panelList2)
		Me.panelList.Controls.Add(Me.lblUseCount)
		Me.panelList.Controls.Add(Me.lblListHeader)
		Me.panelList.Controls.Add(Me.ToolbarListXX)
		Me.panelList.Controls.Add(Me.cmdPreviewClose)
		Me.panelList.Controls.Add(Me.GridControl1)
		Me.panelList.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.panelList.Location = New System.Drawing.Point(13, 19)
		Me.panelList.Margin = New System.Windows.Forms.Padding(4)
		Me.panelList.Name = "panelList"
		Me.panelList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelList.Size = New System.Drawing.Size(417, 369)
		Me.panelList.TabIndex = 0
		'
		'lblListDescription
		'
		Me.lblListDescription.AutoSize = True
		Me.lblListDescription.BackColor = System.Drawing.Color.Transparent
		Me.lblListDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblListDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblListDescription.Location = New System.Drawing.Point(123, 11)
		Me.lblListDescription.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblListDescription.Name = "lblListDescription"
		Me.lblListDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblListDescription.Size = New System.Drawing.Size(115, 17)
		Me.lblListDescription.TabIndex = 28
		Me.lblListDescription.Text = "lblListDescription"
		'
		'panelList2
		'
		Me.panelList2.BackColor = System.Drawing.Color.Transparent
		Me.panelList2.Controls.Add(Me.chkSecondaryOutOfRange)
		Me.panelList2.Controls.Add(Me.chkPrimaryOutOfRange)
		Me.panelList2.Controls.Add(Me.chkSecondaryInRange)
		Me.panelList2.Controls.Add(Me.chkPrimaryInRange)
		Me.panelList2.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelList2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelList2.Location = New System.Drawing.Point(0, 82)
		Me.panelList2.Margin = New System.Windows.Forms.Padding(4)
		Me.panelList2.Name = "panelList2"
		Me.panelList2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelList2.Size = New System.Drawing.Size(450, 54)
		Me.panelList2.TabIndex = 3
		'
		'chkSecondaryOutOfRange
		'
		Me.chkSecondaryOutOfRange.BackColor = System.Drawing.Color.Transparent
		Me.chkSecondaryOutOfRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSecondaryOutOfRange.ForeColor = System.Drawing.Color.Black
		Me.chkSecondaryOutOfRange.Location = New System.Drawing.Point(213, 30)
		Me.chkSecondaryOutOfRange.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSecondaryOutOfRange.Name = "chkSecondaryOutOfRange"
		Me.chkSecondaryOutOfRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSecondaryOutOfRange.Size = New System.Drawing.Size(230, 21)
		Me.chkSecondaryOutOfRange.TabIndex = 3
		Me.chkSecondaryOutOfRange.Text = "Secondary+OutOfRange"
		Me.chkSecondaryOutOfRange.UseVisualStyleBackColor = False
		'
		'chkPrimaryOutOfRange
		'
		Me.chkPrimaryOutOfRange.BackColor = System.Drawing.Color.Transparent
		Me.chkPrimaryOutOfRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrimaryOutOfRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPrimaryOutOfRange.ForeColor = System.Drawing.Color.Black
		Me.chkPrimaryOutOfRange.Location = New System.Drawing.Point(11, 30)
		Me.chkPrimaryOutOfRange.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPrimaryOutOfRange.Name = "chkPrimaryOutOfRange"
		Me.chkPrimaryOutOfRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrimaryOutOfRange.Size = New System.Drawing.Size(193, 21)
		Me.chkPrimaryOutOfRange.TabIndex = 2
		Me.chkPrimaryOutOfRange.Text = "Primary+OutOfRange"
		Me.chkPrimaryOutOfRange.UseVisualStyleBackColor = False
		'
		'chkSecondaryInRange
		'
		Me.chkSecondaryInRange.BackColor = System.Drawing.Color.Transparent
		Me.chkSecondaryInRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSecondaryInRange.ForeColor = System.Drawing.Color.Black
		Me.chkSecondaryInRange.Location = New System.Drawing.Point(213, 5)
		Me.chkSecondaryInRange.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSecondaryInRange.Name = "chkSecondaryInRange"
		Me.chkSecondaryInRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSecondaryInRange.Size = New System.Drawing.Size(210, 21)
		Me.chkSecondaryInRange.TabIndex = 1
		Me.chkSecondaryInRange.Text = "Secondary+InRange"
		Me.chkSecondaryInRange.UseVisualStyleBackColor = False
		'
		'chkPrimaryInRange
		'
		Me.chkPrimaryInRange.BackColor = System.Drawing.Color.Transparent
		Me.chkPrimaryInRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrimaryInRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPrimaryInRange.ForeColor = System.Drawing.Color.Black
		Me.chkPrimaryInRange.Location = New System.Drawing.Point(11, 5)
		Me.chkPrimaryInRange.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPrimaryInRange.Name = "chkPrimaryInRange"
		Me.chkPrimaryInRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrimaryInRange.Size = New System.Drawing.Size(183, 21)
		Me.chkPrimaryInRange.TabIndex = 0
		Me.chkPrimaryInRange.Text = "Primary+InRange"
		Me.chkPrimaryInRange.UseVisualStyleBackColor = False
		'
		'lblUseCount
		'
		Me.lblUseCount.AutoSize = True
		Me.lblUseCount.BackColor = System.Drawing.Color.Transparent
		Me.lblUseCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUseCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUseCount.Location = New System.Drawing.Point(24, 28)
		Me.lblUseCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblUseCount.Name = "lblUseCount"
		Me.lblUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUseCount.Size = New System.Drawing.Size(84, 17)
		Me.lblUseCount.TabIndex = 1
		Me.lblUseCount.Text = "lblUseCount"
		'
		'lblListHeader
		'
		Me.lblListHeader.AutoSize = True
		Me.lblListHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblListHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblListHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblListHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblListHeader.Location = New System.Drawing.Point(11, 10)
		Me.lblListHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblListHeader.Name = "lblListHeader"
		Me.lblListHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblListHeader.Size = New System.Drawing.Size(104, 17)
		Me.lblListHeader.TabIndex = 0
		Me.lblListHeader.Text = "lblListHeader"
		'
		'ToolbarListXX
		'
		Me.ToolbarListXX.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarListXX.Location = New System.Drawing.Point(4, 53)
		Me.ToolbarListXX.Name = "ToolbarListXX"
		Me.ToolbarListXX.Size = New System.Drawing.Size(111, 25)
		Me.ToolbarListXX.TabIndex = 2
		'
		'GridControl1
		'
		Me.GridControl1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.GridControl1.ContextMenuStrip = Me.ContextMenuList
		Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Location = New System.Drawing.Point(27, 136)
		Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
		Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
		Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(359, 90)
		Me.GridControl1.TabIndex = 4
		Me.GridControl1.TabStop = False
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		'
		'ContextMenuList
		'
		Me.ContextMenuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListEditDefinition, Me.ToolStripMenuItem9, Me.mnuListEditUseCount, Me.ToolStripMenuItem8, Me.mnuListAddItemToList, Me.mnuListRemoveFromList})
		Me.ContextMenuList.Name = "ContextMenuList"
		Me.ContextMenuList.Size = New System.Drawing.Size(229, 112)
		'
		'mnuListEditDefinition
		'
		Me.mnuListEditDefinition.Name = "mnuListEditDefinition"
		Me.mnuListEditDefinition.Size = New System.Drawing.Size(228, 24)
		Me.mnuListEditDefinition.Text = "View definition"
		'
		'ToolStripMenuItem9
		'
		Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
		Me.ToolStripMenuItem9.Size = New System.Drawing.Size(225, 6)
		'
		'mnuListEditUseCount
		'
		Me.mnuListEditUseCount.Name = "mnuListEditUseCount"
		Me.mnuListEditUseCount.Size = New System.Drawing.Size(228, 24)
		Me.mnuListEditUseCount.Text = "Edit Use Count"
		'
		'ToolStripMenuItem8
		'
		Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
		Me.ToolStripMenuItem8.Size = New System.Drawing.Size(225, 6)
		'
		'mnuListAddItemToList
		'
		Me.mnuListAddItemToList.Name = "mnuListAddItemToList"
		Me.mnuListAddItemToList.Size = New System.Drawing.Size(228, 24)
		Me.mnuListAddItemToList.Text = "Add Item to List"
		'
		'mnuListRemoveFromList
		'
		Me.mnuListRemoveFromList.Name = "mnuListRemoveFromList"
		Me.mnuListRemoveFromList.Size = New System.Drawing.Size(228, 24)
		Me.mnuListRemoveFromList.Text = "Remove Item from List"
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
		Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
		'
		'GroupBoxSeqAttributes
		'
		Me.GroupBoxSeqAttributes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GroupBoxSeqAttributes.Controls.Add(Me.comboRating)
		Me.GroupBoxSeqAttributes.Controls.Add(Me.comboDifficulty)
		Me.GroupBoxSeqAttributes.Controls.Add(Me.chkStar)
		Me.GroupBoxSeqAttributes.Controls.Add(Me.chkPrintList)
		Me.GroupBoxSeqAttributes.Controls.Add(Me.lblRating)
		Me.GroupBoxSeqAttributes.Controls.Add(Me.lblDifficulty)
		Me.GroupBoxSeqAttributes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxSeqAttributes.Location = New System.Drawing.Point(328, 0)
		Me.GroupBoxSeqAttributes.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxSeqAttributes.Name = "GroupBoxSeqAttributes"
		Me.GroupBoxSeqAttributes.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxSeqAttributes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxSeqAttributes.Size = New System.Drawing.Size(643, 31)
		Me.GroupBoxSeqAttributes.TabIndex = 4
		Me.GroupBoxSeqAttributes.TabStop = False
		'
		'comboRating
		'
		Me.comboRating.BackColor = System.Drawing.SystemColors.Window
		Me.comboRating.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboRating.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboRating.Location = New System.Drawing.Point(311, 2)
		Me.comboRating.Margin = New System.Windows.Forms.Padding(4)
		Me.comboRating.Name = "comboRating"
		Me.comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboRating.Size = New System.Drawing.Size(117, 24)
		Me.comboRating.TabIndex = 3
		'
		'comboDifficulty
		'
		Me.comboDifficulty.BackColor = System.Drawing.SystemColors.Window
		Me.comboDifficulty.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboDifficulty.Location = New System.Drawing.Point(97, 2)
		Me.comboDifficulty.Margin = New System.Windows.Forms.Padding(4)
		Me.comboDifficulty.Name = "comboDifficulty"
		Me.comboDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboDifficulty.Size = New System.Drawing.Size(128, 24)
		Me.comboDifficulty.TabIndex = 1
		'
		'chkStar
		'
		Me.chkStar.BackColor = System.Drawing.Color.Transparent
		Me.chkStar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkStar.Location = New System.Drawing.Point(449, 2)
		Me.chkStar.Margin = New System.Windows.Forms.Padding(4)
		Me.chkStar.Name = "chkStar"
		Me.chkStar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStar.Size = New System.Drawing.Size(65, 21)
		Me.chkStar.TabIndex = 4
		Me.chkStar.TabStop = False
		Me.chkStar.Text = "S&tar"
		Me.chkStar.UseVisualStyleBackColor = False
		'
		'chkPrintList
		'
		Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
		Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPrintList.Location = New System.Drawing.Point(524, 2)
		Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPrintList.Name = "chkPrintList"
		Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrintList.Size = New System.Drawing.Size(116, 21)
		Me.chkPrintList.TabIndex = 5
		Me.chkPrintList.Text = "In print list"
		Me.chkPrintList.UseVisualStyleBackColor = False
		'
		'lblRating
		'
		Me.lblRating.BackColor = System.Drawing.Color.Transparent
		Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRating.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRating.Location = New System.Drawing.Point(235, 5)
		Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblRating.Name = "lblRating"
		Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRating.Size = New System.Drawing.Size(67, 21)
		Me.lblRating.TabIndex = 2
		Me.lblRating.Text = "Ratin&g"
		Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblDifficulty
		'
		Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
		Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDifficulty.Location = New System.Drawing.Point(0, 5)
		Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDifficulty.Name = "lblDifficulty"
		Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDifficulty.Size = New System.Drawing.Size(88, 21)
		Me.lblDifficulty.TabIndex = 0
		Me.lblDifficulty.Text = "&Difficulty"
		Me.lblDifficulty.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PictureBefore
		'
		Me.PictureBefore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PictureBefore.Cursor = System.Windows.Forms.Cursors.Default
		Me.PictureBefore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBefore.Location = New System.Drawing.Point(232, 66)
		Me.PictureBefore.Margin = New System.Windows.Forms.Padding(4)
		Me.PictureBefore.Name = "PictureBefore"
		Me.PictureBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PictureBefore.Size = New System.Drawing.Size(44, 60)
		Me.PictureBefore.TabIndex = 20
		Me.PictureBefore.TabStop = False
		'
		'panelTop
		'
		Me.panelTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.panelTop.Controls.Add(Me.lblSdFormat)
		Me.panelTop.Controls.Add(Me.ToolbarList2)
		Me.panelTop.Controls.Add(Me.comboListName)
		Me.panelTop.Controls.Add(Me.lblListName)
		Me.panelTop.Controls.Add(Me.GroupBoxSeqAttributes)
		Me.panelTop.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelTop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelTop.Location = New System.Drawing.Point(15, 66)
		Me.panelTop.Margin = New System.Windows.Forms.Padding(4)
		Me.panelTop.Name = "panelTop"
		Me.panelTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelTop.Size = New System.Drawing.Size(1052, 35)
		Me.panelTop.TabIndex = 2
		'
		'lblSdFormat
		'
		Me.lblSdFormat.AutoSize = True
		Me.lblSdFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSdFormat.ForeColor = System.Drawing.Color.Red
		Me.lblSdFormat.Location = New System.Drawing.Point(979, 7)
		Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSdFormat.Name = "lblSdFormat"
		Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSdFormat.Size = New System.Drawing.Size(82, 19)
		Me.lblSdFormat.TabIndex = 6
		Me.lblSdFormat.Text = " SD-format "
		Me.lblSdFormat.Visible = False
		'
		'ToolbarList2
		'
		Me.ToolbarList2.CanOverflow = False
		Me.ToolbarList2.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarList2.Location = New System.Drawing.Point(211, 1)
		Me.ToolbarList2.Name = "ToolbarList2"
		Me.ToolbarList2.Size = New System.Drawing.Size(111, 25)
		Me.ToolbarList2.TabIndex = 5
		'
		'comboListName
		'
		Me.comboListName.BackColor = System.Drawing.SystemColors.Window
		Me.comboListName.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboListName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.comboListName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboListName.Location = New System.Drawing.Point(52, 0)
		Me.comboListName.Margin = New System.Windows.Forms.Padding(4)
		Me.comboListName.Name = "comboListName"
		Me.comboListName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboListName.Size = New System.Drawing.Size(145, 28)
		Me.comboListName.Sorted = True
		Me.comboListName.TabIndex = 1
		'
		'lblListName
		'
		Me.lblListName.BackColor = System.Drawing.Color.Transparent
		Me.lblListName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblListName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblListName.Location = New System.Drawing.Point(0, 5)
		Me.lblListName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblListName.Name = "lblListName"
		Me.lblListName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblListName.Size = New System.Drawing.Size(44, 21)
		Me.lblListName.TabIndex = 0
		Me.lblListName.Text = "L&ist"
		Me.lblListName.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'panelUpperLeft
		'
		Me.panelUpperLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.panelUpperLeft.Controls.Add(Me.lblSeqId)
		Me.panelUpperLeft.Controls.Add(Me.lblNLines)
		Me.panelUpperLeft.Controls.Add(Me.rtfProcessed)
		Me.panelUpperLeft.Controls.Add(Me.lblSeqType)
		Me.panelUpperLeft.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelUpperLeft.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelUpperLeft.Location = New System.Drawing.Point(8, 8)
		Me.panelUpperLeft.Margin = New System.Windows.Forms.Padding(4)
		Me.panelUpperLeft.Name = "panelUpperLeft"
		Me.panelUpperLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelUpperLeft.Size = New System.Drawing.Size(311, 247)
		Me.panelUpperLeft.TabIndex = 12
		'
		'lblSeqId
		'
		Me.lblSeqId.AutoSize = True
		Me.lblSeqId.BackColor = System.Drawing.Color.Transparent
		Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSeqId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSeqId.Location = New System.Drawing.Point(0, 0)
		Me.lblSeqId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSeqId.Name = "lblSeqId"
		Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSeqId.Size = New System.Drawing.Size(76, 20)
		Me.lblSeqId.TabIndex = 0
		Me.lblSeqId.Text = "lblSeqId"
		'
		'lblNLines
		'
		Me.lblNLines.AutoSize = True
		Me.lblNLines.BackColor = System.Drawing.Color.Transparent
		Me.lblNLines.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNLines.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblNLines.Location = New System.Drawing.Point(203, 0)
		Me.lblNLines.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblNLines.Name = "lblNLines"
		Me.lblNLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNLines.Size = New System.Drawing.Size(79, 20)
		Me.lblNLines.TabIndex = 1
		Me.lblNLines.Text = "lblNLines"
		Me.lblNLines.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'rtfProcessed
		'
		Me.rtfProcessed.BackColor = System.Drawing.Color.White
		Me.rtfProcessed.ContextMenuStrip = Me.ContextMenuProcessed
		Me.rtfProcessed.Cursor = System.Windows.Forms.Cursors.Default
		Me.rtfProcessed.Location = New System.Drawing.Point(0, 24)
		Me.rtfProcessed.Margin = New System.Windows.Forms.Padding(4)
		Me.rtfProcessed.Name = "rtfProcessed"
		Me.rtfProcessed.ReadOnly = True
		Me.rtfProcessed.Size = New System.Drawing.Size(309, 217)
		Me.rtfProcessed.TabIndex = 2
		Me.rtfProcessed.Text = "rtfProcessed"
		'
		'ContextMenuProcessed
		'
		Me.ContextMenuProcessed.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopUpEditText, Me.ToolStripMenuItem1, Me.mnuPopupFilePrint, Me.ToolStripMenuItem5, Me.mnuPopupTextToClipboard, Me.ToolStripMenuItem10, Me.mnuPicturesAddAll2, Me.mnuPicturesRemoveAll2, Me.ToolStripMenuItem11, Me.mnuAddToDance2, Me.mnuMoveToAnotherDatabase2, Me.ToolStripMenuItem12, Me.mnuUpload2, Me.ToolStripMenuItem13, Me.mnuParseMe2})
		Me.ContextMenuProcessed.Name = "ContextMenuRtf"
		Me.ContextMenuProcessed.Size = New System.Drawing.Size(376, 256)
		'
		'mnuPopUpEditText
		'
		Me.mnuPopUpEditText.Name = "mnuPopUpEditText"
		Me.mnuPopUpEditText.Size = New System.Drawing.Size(375, 24)
		Me.mnuPopUpEditText.Text = "Edit text"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(372, 6)
		'
		'mnuPopupFilePrint
		'
		Me.mnuPopupFilePrint.Name = "mnuPopupFilePrint"
		Me.mnuPopupFilePrint.Size = New System.Drawing.Size(375, 24)
		Me.mnuPopupFilePrint.Text = "Print..."
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(372, 6)
		'
		'mnuPopupTextToClipboard
		'
		Me.mnuPopupTextToClipboard.Name = "mnuPopupTextToClipboard"
		Me.mnuPopupTextToClipboard.Size = New System.Drawing.Size(375, 24)
		Me.mnuPopupTextToClipboard.Text = "Copy Text to Clipboard"
		'
		'ToolStripMenuItem10
		'
		Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
		Me.ToolStripMenuItem10.Size = New System.Drawing.Size(372, 6)
		'
		'mnuPicturesAddAll2
		'
		Me.mnuPicturesAddAll2.Name = "mnuPicturesAddAll2"
		Me.mnuPicturesAddAll2.Size = New System.Drawing.Size(375, 24)
		Me.mnuPicturesAddAll2.Text = "Add formation pictures"
		'
		'mnuPicturesRemoveAll2
		'
		Me.mnuPicturesRemoveAll2.Name = "mnuPicturesRemoveAll2"
		Me.mnuPicturesRemoveAll2.Size = New System.Drawing.Size(375, 24)
		Me.mnuPicturesRemoveAll2.Text = "Remove formation pictures"
		'
		'ToolStripMenuItem11
		'
		Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
		Me.ToolStripMenuItem11.Size = New System.Drawing.Size(372, 6)
		'
		'mnuAddToDance2
		'
		Me.mnuAddToDance2.Name = "mnuAddToDance2"
		Me.mnuAddToDance2.Size = New System.Drawing.Size(375, 24)
		Me.mnuAddToDance2.Text = "Add sequence to a dance"
		'
		'mnuMoveToAnotherDatabase2
		'
		Me.mnuMoveToAnotherDatabase2.Name = "mnuMoveToAnotherDatabase2"
		Me.mnuMoveToAnotherDatabase2.Size = New System.Drawing.Size(375, 24)
		Me.mnuMoveToAnotherDatabase2.Text = "Move sequence to another database"
		'
		'ToolStripMenuItem12
		'
		Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
		Me.ToolStripMenuItem12.Size = New System.Drawing.Size(372, 6)
		'
		'mnuUpload2
		'
		Me.mnuUpload2.Name = "mnuUpload2"
		Me.mnuUpload2.Size = New System.Drawing.Size(375, 24)
		Me.mnuUpload2.Text = "Upload to choreo.example Choreography Database"
		'
		'ToolStripMenuItem13
		'
		Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
		Me.ToolStripMenuItem13.Size = New System.Drawing.Size(372, 6)
		'
		'mnuParseMe2
		'
		Me.mnuParseMe2.Name = "mnuParseMe2"
		Me.mnuParseMe2.Size = New System.Drawing.Size(375, 24)
		Me.mnuParseMe2.Text = "Parse ME"
		'
		'lblSeqType
		'
		Me.lblSeqType.AutoSize = True
		Me.lblSeqType.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblSeqType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSeqType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSeqType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSeqType.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblSeqType.Location = New System.Drawing.Point(91, 0)
		Me.lblSeqType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSeqType.Name = "lblSeqType"
		Me.lblSeqType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSeqType.Size = New System.Drawing.Size(93, 22)
		Me.lblSeqType.TabIndex = 5
		Me.lblSeqType.Text = "lblSeqType"
		Me.lblSeqType.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'panelEditBuffer
		'
		Me.panelEditBuffer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.panelEditBuffer.Controls.Add(Me.ToolbarEditTop)
		Me.panelEditBuffer.Controls.Add(Me.panelEditHelp)
		Me.panelEditBuffer.Controls.Add(Me.ToolbarEditBottom)
		Me.panelEditBuffer.Controls.Add(Me.rtfEditBuffer)
		Me.panelEditBuffer.Controls.Add(Me.lblEditBuffer)
		Me.panelEditBuffer.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelEditBuffer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelEditBuffer.Location = New System.Drawing.Point(8, 323)
		Me.panelEditBuffer.Margin = New System.Windows.Forms.Padding(4)
		Me.panelEditBuffer.Name = "panelEditBuffer"
		Me.panelEditBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelEditBuffer.Size = New System.Drawing.Size(311, 188)
		Me.panelEditBuffer.TabIndex = 3
		'
		'ToolbarEditTop
		'
		Me.ToolbarEditTop.CanOverflow = False
		Me.ToolbarEditTop.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarEditTop.Location = New System.Drawing.Point(94, 6)
		Me.ToolbarEditTop.Name = "ToolbarEditTop"
		Me.ToolbarEditTop.Size = New System.Drawing.Size(111, 25)
		Me.ToolbarEditTop.TabIndex = 4
		'
		'panelEditHelp
		'
		Me.panelEditHelp.BackColor = System.Drawing.SystemColors.Info
		Me.panelEditHelp.Controls.Add(Me.lblCurrentItem)
		Me.panelEditHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelEditHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelEditHelp.Location = New System.Drawing.Point(21, 59)
		Me.panelEditHelp.Margin = New System.Windows.Forms.Padding(4)
		Me.panelEditHelp.Name = "panelEditHelp"
		Me.panelEditHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelEditHelp.Size = New System.Drawing.Size(286, 111)
		Me.panelEditHelp.TabIndex = 3
		Me.panelEditHelp.TabStop = True
		'
		'lblCurrentItem
		'
		Me.lblCurrentItem.BackColor = System.Drawing.Color.Transparent
		Me.lblCurrentItem.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCurrentItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCurrentItem.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblCurrentItem.Location = New System.Drawing.Point(4, 3)
		Me.lblCurrentItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblCurrentItem.Name = "lblCurrentItem"
		Me.lblCurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCurrentItem.Size = New System.Drawing.Size(267, 87)
		Me.lblCurrentItem.TabIndex = 0
		Me.lblCurrentItem.Text = "This area is the 'Edit Buffer'.  Type a square dance command then press the Enter " & _
			"key."
		'
		'ToolbarEditBottom
		'
		Me.ToolbarEditBottom.CanOverflow = False
		Me.ToolbarEditBottom.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarEditBottom.Location = New System.Drawing.Point(4, 44)
		Me.ToolbarEditBottom.Name = "ToolbarEditBottom"
		Me.ToolbarEditBottom.Size = New System.Drawing.Size(111, 25)
		Me.ToolbarEditBottom.TabIndex = 0
		'
		'rtfEditBuffer
		'
		Me.rtfEditBuffer.ContextMenuStrip = Me.ContextMenuEditBuffer
		Me.rtfEditBuffer.Location = New System.Drawing.Point(0, 74)
		Me.rtfEditBuffer.Margin = New System.Windows.Forms.Padding(4)
		Me.rtfEditBuffer.Name = "rtfEditBuffer"
		Me.rtfEditBuffer.Size = New System.Drawing.Size(309, 96)
		Me.rtfEditBuffer.TabIndex = 2
		Me.rtfEditBuffer.Text = "rtfEditBuffer"
		'
		'ContextMenuEditBuffer
		'
		Me.ContextMenuEditBuffer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste})
		Me.ContextMenuEditBuffer.Name = "ContextMenuEditBuffer"
		Me.ContextMenuEditBuffer.Size = New System.Drawing.Size(113, 76)
		'
		'mnuEditCut
		'
		Me.mnuEditCut.Name = "mnuEditCut"
		Me.mnuEditCut.Size = New System.Drawing.Size(112, 24)
		Me.mnuEditCut.Text = "Cut"
		'
		'mnuEditCopy
		'
		Me.mnuEditCopy.Name = "mnuEditCopy"
		Me.mnuEditCopy.Size = New System.Drawing.Size(112, 24)
		Me.mnuEditCopy.Text = "Copy"
		'
		'mnuEditPaste
		'
		Me.mnuEditPaste.Name = "mnuEditPaste"
		Me.mnuEditPaste.Size = New System.Drawing.Size(112, 24)
		Me.mnuEditPaste.Text = "Paste"
		'
		'lblEditBuffer
		'
		Me.lblEditBuffer.AutoSize = True
		Me.lblEditBuffer.BackColor = System.Drawing.Color.Transparent
		Me.lblEditBuffer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEditBuffer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEditBuffer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEditBuffer.Location = New System.Drawing.Point(-3, 12)
		Me.lblEditBuffer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEditBuffer.Name = "lblEditBuffer"
		Me.lblEditBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEditBuffer.Size = New System.Drawing.Size(85, 17)
		Me.lblEditBuffer.TabIndex = 1
		Me.lblEditBuffer.Text = "Edit Buffer"
		'
		'Toolbar1
		'
		Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Toolbar1.CanOverflow = False
		Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
		Me.Toolbar1.Location = New System.Drawing.Point(7, 30)
		Me.Toolbar1.Name = "Toolbar1"
		Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
		Me.Toolbar1.TabIndex = 1
		'
		'lblFasr
		'
		Me.lblFasr.AutoSize = True
		Me.lblFasr.BackColor = System.Drawing.Color.Transparent
		Me.lblFasr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFasr.Font = New System.Drawing.Font("Courier New", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFasr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFasr.Location = New System.Drawing.Point(40, 185)
		Me.lblFasr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFasr.Name = "lblFasr"
		Me.lblFasr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFasr.Size = New System.Drawing.Size(62, 41)
		Me.lblFasr.TabIndex = 8
		Me.lblFasr.Text = "03"
		Me.lblFasr.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblAfter
		'
		Me.lblAfter.AutoSize = True
		Me.lblAfter.BackColor = System.Drawing.Color.Transparent
		Me.lblAfter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAfter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAfter.Location = New System.Drawing.Point(164, 127)
		Me.lblAfter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblAfter.Name = "lblAfter"
		Me.lblAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAfter.Size = New System.Drawing.Size(45, 20)
		Me.lblAfter.TabIndex = 7
		Me.lblAfter.Text = "After"
		Me.lblAfter.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblBefore
		'
		Me.lblBefore.AutoSize = True
		Me.lblBefore.BackColor = System.Drawing.Color.Transparent
		Me.lblBefore.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBefore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBefore.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblBefore.Location = New System.Drawing.Point(57, 77)
		Me.lblBefore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblBefore.Name = "lblBefore"
		Me.lblBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBefore.Size = New System.Drawing.Size(59, 20)
		Me.lblBefore.TabIndex = 6
		Me.lblBefore.Text = "Before"
		Me.lblBefore.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdHelpFasr
		'
		Me.cmdHelpFasr.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.cmdHelpFasr.Location = New System.Drawing.Point(113, 185)
		Me.cmdHelpFasr.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHelpFasr.Name = "cmdHelpFasr"
		Me.cmdHelpFasr.Size = New System.Drawing.Size(33, 31)
		Me.cmdHelpFasr.TabIndex = 9
		Me.cmdHelpFasr.UseVisualStyleBackColor = False
		'
		'cmdResolveToHome
		'
		Me.cmdResolveToHome.BackColor = System.Drawing.SystemColors.Control
		Me.cmdResolveToHome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdResolveToHome.Location = New System.Drawing.Point(14, 143)
		Me.cmdResolveToHome.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdResolveToHome.Name = "cmdResolveToHome"
		Me.cmdResolveToHome.Size = New System.Drawing.Size(140, 26)
		Me.cmdResolveToHome.TabIndex = 11
		Me.cmdResolveToHome.Text = "Resolve to Home"
		Me.cmdResolveToHome.UseVisualStyleBackColor = False
		'
		'cmdHexAdjust
		'
		Me.cmdHexAdjust.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHexAdjust.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHexAdjust.Location = New System.Drawing.Point(14, 109)
		Me.cmdHexAdjust.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHexAdjust.Name = "cmdHexAdjust"
		Me.cmdHexAdjust.Size = New System.Drawing.Size(140, 26)
		Me.cmdHexAdjust.TabIndex = 10
		Me.cmdHexAdjust.Text = "F8 - Hex Adjust"
		Me.cmdHexAdjust.UseVisualStyleBackColor = False
		'
		'ContextMenuColors
		'
		Me.ContextMenuColors.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuColorPrimaryInRange, Me.mnuColorPrimaryOutOfRange, Me.mnuColorSecondaryInRange, Me.mnuColorSecondaryOutOfRange, Me.ToolStripMenuItem2, Me.mnuColorDefault})
		Me.ContextMenuColors.Name = "ContextMenuColors"
		Me.ContextMenuColors.Size = New System.Drawing.Size(256, 130)
		'
		'mnuColorPrimaryInRange
		'
		Me.mnuColorPrimaryInRange.Name = "mnuColorPrimaryInRange"
		Me.mnuColorPrimaryInRange.Size = New System.Drawing.Size(255, 24)
		Me.mnuColorPrimaryInRange.Text = "Primary + In Range"
		'
		'mnuColorPrimaryOutOfRange
		'
		Me.mnuColorPrimaryOutOfRange.Name = "mnuColorPrimaryOutOfRange"
		Me.mnuColorPrimaryOutOfRange.Size = New System.Drawing.Size(255, 24)
		Me.mnuColorPrimaryOutOfRange.Text = "Primary + Out Of Range"
		'
		'mnuColorSecondaryInRange
		'
		Me.mnuColorSecondaryInRange.Name = "mnuColorSecondaryInRange"
		Me.mnuColorSecondaryInRange.Size = New System.Drawing.Size(255, 24)
		Me.mnuColorSecondaryInRange.Text = "Secondary + In Range"
		'
		'mnuColorSecondaryOutOfRange
		'
		Me.mnuColorSecondaryOutOfRange.Name = "mnuColorSecondaryOutOfRange"
		Me.mnuColorSecondaryOutOfRange.Size = New System.Drawing.Size(255, 24)
		Me.mnuColorSecondaryOutOfRange.Text = "Secondary + Out Of Range"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(252, 6)
		'
		'mnuColorDefault
		'
		Me.mnuColorDefault.Name = "mnuColorDefault"
		Me.mnuColorDefault.Size = New System.Drawing.Size(255, 24)
		Me.mnuColorDefault.Text = "Reset to default colors"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(51, 265)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(75, 23)
		Me.Button1.TabIndex = 21
		Me.Button1.Text = "MINUS"
		Me.Button1.UseVisualStyleBackColor = True
		Me.Button1.Visible = False
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(155, 265)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(75, 23)
		Me.Button2.TabIndex = 22
		Me.Button2.Text = "PLUS"
		Me.Button2.UseVisualStyleBackColor = True
		Me.Button2.Visible = False
		'
		'Button3
		'
		Me.Button3.Location = New System.Drawing.Point(106, 233)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(75, 23)
		Me.Button3.TabIndex = 23
		Me.Button3.UseVisualStyleBackColor = True
		Me.Button3.Visible = False
		'
		'SplitContainer1
		'
		Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDarkDark
		Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SplitContainer1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SplitContainer1.Location = New System.Drawing.Point(36, 144)
		Me.SplitContainer1.Name = "SplitContainer1"
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.SplitContainer1.Panel1.Controls.Add(Me.PanelLeft)
		Me.SplitContainer1.Panel1MinSize = 120
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Yellow
		Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
		Me.SplitContainer1.Panel2MinSize = 120
		Me.SplitContainer1.Size = New System.Drawing.Size(991, 560)
		Me.SplitContainer1.SplitterDistance = 330
		Me.SplitContainer1.SplitterWidth = 8
		Me.SplitContainer1.TabIndex = 13
		'
		'PanelLeft
		'
		Me.PanelLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PanelLeft.Controls.Add(Me.panelEditBuffer)
		Me.PanelLeft.Controls.Add(Me.panelUpperLeft)
		Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
		Me.PanelLeft.Name = "PanelLeft"
		Me.PanelLeft.Size = New System.Drawing.Size(356, 537)
		Me.PanelLeft.TabIndex = 24
		'
		'SplitContainer2
		'
		Me.SplitContainer2.BackColor = System.Drawing.SystemColors.ControlDarkDark
		Me.SplitContainer2.Location = New System.Drawing.Point(13, 8)
		Me.SplitContainer2.Name = "SplitContainer2"
		'
		'SplitContainer2.Panel1
		'
		Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.SplitContainer2.Panel1.Controls.Add(Me.PanelMain)
		'
		'SplitContainer2.Panel2
		'
		Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.SplitContainer2.Panel2.Controls.Add(Me.panelList)
		Me.SplitContainer2.Size = New System.Drawing.Size(617, 529)
		Me.SplitContainer2.SplitterDistance = 400
		Me.SplitContainer2.SplitterWidth = 8
		Me.SplitContainer2.TabIndex = 14
		'
		'PanelMain
		'
		Me.PanelMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.PanelMain.Controls.Add(Me.cmdJoin)
		Me.PanelMain.Controls.Add(Me.Button3)
		Me.PanelMain.Controls.Add(Me.PictureAfter)
		Me.PanelMain.Controls.Add(Me.cmdSplitVert)
		Me.PanelMain.Controls.Add(Me.cmdResolveToHome)
		Me.PanelMain.Controls.Add(Me.cmdSplitHori)
		Me.PanelMain.Controls.Add(Me.lblAfter)
		Me.PanelMain.Controls.Add(Me.Button1)
		Me.PanelMain.Controls.Add(Me.cmdPreviewOpen)
		Me.PanelMain.Controls.Add(Me.cmdHexAdjust)
		Me.PanelMain.Controls.Add(Me.cmdHelpFasr)
		Me.PanelMain.Controls.Add(Me.lblFasr)
		Me.PanelMain.Controls.Add(Me.Button2)
		Me.PanelMain.Controls.Add(Me.lblBefore)
		Me.PanelMain.Controls.Add(Me.PictureBefore)
		Me.PanelMain.Location = New System.Drawing.Point(11, 19)
		Me.PanelMain.Name = "PanelMain"
		Me.PanelMain.Size = New System.Drawing.Size(371, 494)
		Me.PanelMain.TabIndex = 30
		'
		'cmdJoin
		'
		Me.cmdJoin.BackColor = System.Drawing.SystemColors.Control
		Me.cmdJoin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdJoin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdJoin.Location = New System.Drawing.Point(14, 17)
		Me.cmdJoin.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdJoin.Name = "cmdJoin"
		Me.cmdJoin.Size = New System.Drawing.Size(108, 31)
		Me.cmdJoin.TabIndex = 24
		Me.cmdJoin.Text = " Join"
		Me.cmdJoin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdJoin.UseVisualStyleBackColor = False
		'
		'PictureAfter
		'
		Me.PictureAfter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PictureAfter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureAfter.Cursor = System.Windows.Forms.Cursors.Default
		Me.PictureAfter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureAfter.Location = New System.Drawing.Point(317, 77)
		Me.PictureAfter.Margin = New System.Windows.Forms.Padding(4)
		Me.PictureAfter.Name = "PictureAfter"
		Me.PictureAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PictureAfter.Size = New System.Drawing.Size(43, 59)
		Me.PictureAfter.TabIndex = 29
		Me.PictureAfter.TabStop = False
		'
		'cmdSplitVert
		'
		Me.cmdSplitVert.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSplitVert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSplitVert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdSplitVert.Location = New System.Drawing.Point(280, 17)
		Me.cmdSplitVert.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSplitVert.Name = "cmdSplitVert"
		Me.cmdSplitVert.Size = New System.Drawing.Size(108, 31)
		Me.cmdSplitVert.TabIndex = 26
		Me.cmdSplitVert.Text = " Vert-Split"
		Me.cmdSplitVert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSplitVert.UseVisualStyleBackColor = False
		'
		'cmdSplitHori
		'
		Me.cmdSplitHori.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSplitHori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSplitHori.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdSplitHori.Location = New System.Drawing.Point(146, 17)
		Me.cmdSplitHori.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSplitHori.Name = "cmdSplitHori"
		Me.cmdSplitHori.Size = New System.Drawing.Size(108, 31)
		Me.cmdSplitHori.TabIndex = 25
		Me.cmdSplitHori.Text = " Hori-Split"
		Me.cmdSplitHori.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSplitHori.UseVisualStyleBackColor = False
		'
		'TimerSplitterUpdate
		'
		Me.TimerSplitterUpdate.Interval = 300
		'
		'ContextMenuHelp
		'
		Me.ContextMenuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupHelpEditSeq, Me.mnuPopupHelpSpecialCharacters, Me.mnuPopupHelpSpecialStars})
		Me.ContextMenuHelp.Name = "PopupHelp"
		Me.ContextMenuHelp.Size = New System.Drawing.Size(244, 76)
		'
		'mnuPopupHelpEditSeq
		'
		Me.mnuPopupHelpEditSeq.Name = "mnuPopupHelpEditSeq"
		Me.mnuPopupHelpEditSeq.Size = New System.Drawing.Size(243, 24)
		Me.mnuPopupHelpEditSeq.Text = "Edit Sequence [Graphics]"
		'
		'mnuPopupHelpSpecialCharacters
		'
		Me.mnuPopupHelpSpecialCharacters.Name = "mnuPopupHelpSpecialCharacters"
		Me.mnuPopupHelpSpecialCharacters.Size = New System.Drawing.Size(243, 24)
		Me.mnuPopupHelpSpecialCharacters.Text = "Special Characters"
		'
		'mnuPopupHelpSpecialStars
		'
		Me.mnuPopupHelpSpecialStars.Name = "mnuPopupHelpSpecialStars"
		Me.mnuPopupHelpSpecialStars.Size = New System.Drawing.Size(243, 24)
		Me.mnuPopupHelpSpecialStars.Text = "Special Stars"
		'
		'frmSeqEditGraphics
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(1067, 716)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Controls.Add(Me.Toolbar1)
		Me.Controls.Add(Me.panelTop)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.Color.Black
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(64, 169)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MinimizeBox = False
		Me.Name = "frmSeqEditGraphics"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "frmSeqEditGraphics"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.panelList.ResumeLayout(False)
		Me.panelList.PerformLayout()
		Me.panelList2.ResumeLayout(False)
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuList.ResumeLayout(False)
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBoxSeqAttributes.ResumeLayout(False)
		CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelTop.ResumeLayout(False)
		Me.panelTop.PerformLayout()
		Me.panelUpperLeft.ResumeLayout(False)
		Me.panelUpperLeft.PerformLayout()
		Me.ContextMenuProcessed.ResumeLayout(False)
		Me.panelEditBuffer.ResumeLayout(False)
		Me.panelEditBuffer.PerformLayout()
		Me.panelEditHelp.ResumeLayout(False)
		Me.ContextMenuEditBuffer.ResumeLayout(False)
		Me.ContextMenuColors.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.ResumeLayout(False)
		Me.PanelLeft.ResumeLayout(False)
		Me.SplitContainer2.Panel1.ResumeLayout(False)
		Me.SplitContainer2.Panel2.ResumeLayout(False)
		Me.SplitContainer2.ResumeLayout(False)
		Me.PanelMain.ResumeLayout(False)
		Me.PanelMain.PerformLayout()
		CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuHelp.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
