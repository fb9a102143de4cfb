Partial Friend Class frmSeqEditText
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSaveChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEEW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIEEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddToDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveToAnotherDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashUPDO = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashAOA = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQIQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeSeqNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeSeqEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashBeforeSeqHistoryList = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashBeforeSameDb = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSameDbNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSameDbSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSameDbPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSameDbNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEditEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDash2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInsertFormation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProblemSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEeek = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSwapHeadsSides = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashTTT = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatesForThisSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWordWrap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDasheQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHandlesToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuShowProgression2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddToDance2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpload2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInsertFormation2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProblemSeq2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSwapHeadsSides2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditClear2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseSequence2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatesForThisSequence2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelList = New System.Windows.Forms.Panel()
        Me.ToolbarList2 = New System.Windows.Forms.ToolStrip()
        Me.comboListName = New System.Windows.Forms.ComboBox()
        Me.lblListName = New System.Windows.Forms.Label()
        Me.lblSdFormat = New System.Windows.Forms.Label()
        Me.GroupBoxlSeqAttributes = New System.Windows.Forms.GroupBox()
        Me.chkPrintList = New System.Windows.Forms.CheckBox()
        Me.chkStar = New System.Windows.Forms.CheckBox()
        Me.comboDifficulty = New System.Windows.Forms.ComboBox()
        Me.comboRating = New System.Windows.Forms.ComboBox()
        Me.lblDifficulty = New System.Windows.Forms.Label()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.ContextMenuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupHelpEditSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupHelpSpecialCharacters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupHelpSpecialStars = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCallerlabList = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.panelList.SuspendLayout()
        Me.GroupBoxlSeqAttributes.SuspendLayout()
        Me.ContextMenuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuEdit, Me.mnuFormat, Me.mnuView, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(1002, 28)
        Me.MainMenu1.TabIndex = 12
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditSaveChanges, Me.mnuDashIEEW, Me.mnuShowProgression, Me.ToolStripMenuItem3, Me.mnuPrint, Me.mnuDashIIEEE, Me.mnuAddToDance, Me.mnuMoveToAnotherDatabase, Me.mnuDashUPDO, Me.mnuUpload, Me.mnuDashAOA, Me.mnuProperties, Me.mnuDashQIQQ, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuEditSaveChanges
        '
        Me.mnuEditSaveChanges.Name = "mnuEditSaveChanges"
        Me.mnuEditSaveChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuEditSaveChanges.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditSaveChanges.Text = "Save changes"
        '
        'mnuDashIEEW
        '
        Me.mnuDashIEEW.Name = "mnuDashIEEW"
        Me.mnuDashIEEW.Size = New System.Drawing.Size(372, 6)
        '
        'mnuShowProgression
        '
        Me.mnuShowProgression.Name = "mnuShowProgression"
        Me.mnuShowProgression.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProgression.Text = "Show progression"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint.Text = "Print..."
        '
        'mnuDashIIEEE
        '
        Me.mnuDashIIEEE.Name = "mnuDashIIEEE"
        Me.mnuDashIIEEE.Size = New System.Drawing.Size(372, 6)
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
        'mnuDashUPDO
        '
        Me.mnuDashUPDO.Name = "mnuDashUPDO"
        Me.mnuDashUPDO.Size = New System.Drawing.Size(372, 6)
        '
        'mnuUpload
        '
        Me.mnuUpload.Name = "mnuUpload"
        Me.mnuUpload.Size = New System.Drawing.Size(375, 24)
        Me.mnuUpload.Text = "Upload to ellavan.net Choreography Database"
        '
        'mnuDashAOA
        '
        Me.mnuDashAOA.Name = "mnuDashAOA"
        Me.mnuDashAOA.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProperties
        '
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(375, 24)
        Me.mnuProperties.Text = "Properties"
        '
        'mnuDashQIQQ
        '
        Me.mnuDashQIQQ.Name = "mnuDashQIQQ"
        Me.mnuDashQIQQ.Size = New System.Drawing.Size(372, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(375, 24)
        Me.mnuClose.Text = "Close"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChangeSeqNew, Me.mnuChangeSeqEdit, Me.mnuDashBeforeSeqHistoryList, Me.mnuSeqHistoryList, Me.mnuDashBeforeSameDb, Me.mnuSameDbNew, Me.mnuSameDbSelect, Me.mnuSameDbPrevious, Me.mnuSameDbNext})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "Navigate"
        '
        'mnuChangeSeqNew
        '
        Me.mnuChangeSeqNew.Name = "mnuChangeSeqNew"
        Me.mnuChangeSeqNew.Size = New System.Drawing.Size(341, 24)
        Me.mnuChangeSeqNew.Text = "New sequence  [Text]"
        '
        'mnuChangeSeqEdit
        '
        Me.mnuChangeSeqEdit.Name = "mnuChangeSeqEdit"
        Me.mnuChangeSeqEdit.Size = New System.Drawing.Size(341, 24)
        Me.mnuChangeSeqEdit.Text = "Edit sequence  [Text]"
        '
        'mnuDashBeforeSeqHistoryList
        '
        Me.mnuDashBeforeSeqHistoryList.Name = "mnuDashBeforeSeqHistoryList"
        Me.mnuDashBeforeSeqHistoryList.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSeqHistoryList
        '
        Me.mnuSeqHistoryList.Name = "mnuSeqHistoryList"
        Me.mnuSeqHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuSeqHistoryList.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqHistoryList.Text = "Recent sequence"
        '
        'mnuDashBeforeSameDb
        '
        Me.mnuDashBeforeSameDb.Name = "mnuDashBeforeSameDb"
        Me.mnuDashBeforeSameDb.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSameDbNew
        '
        Me.mnuSameDbNew.Name = "mnuSameDbNew"
        Me.mnuSameDbNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuSameDbNew.Size = New System.Drawing.Size(341, 24)
        Me.mnuSameDbNew.Text = "New sequence - same database"
        '
        'mnuSameDbSelect
        '
        Me.mnuSameDbSelect.Name = "mnuSameDbSelect"
        Me.mnuSameDbSelect.Size = New System.Drawing.Size(341, 24)
        Me.mnuSameDbSelect.Text = "Specific sequence - same database"
        '
        'mnuSameDbPrevious
        '
        Me.mnuSameDbPrevious.Name = "mnuSameDbPrevious"
        Me.mnuSameDbPrevious.Size = New System.Drawing.Size(341, 24)
        Me.mnuSameDbPrevious.Text = "Previous sequence - same database"
        '
        'mnuSameDbNext
        '
        Me.mnuSameDbNext.Name = "mnuSameDbNext"
        Me.mnuSameDbNext.Size = New System.Drawing.Size(341, 24)
        Me.mnuSameDbNext.Text = "Next sequence - same database"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.mnuEditRestore, Me.ToolStripMenuItem1, Me.mnuEditSelectAll, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuDashEditEE, Me.mnuEditClear, Me.mnuEditDash2, Me.mnuEditInsertFormation, Me.mnuEditDash, Me.mnuProblemSeq, Me.mnuDashEeek, Me.mnuSwapHeadsSides, Me.mnuDashTTT, Me.mnuParseSequence, Me.ToolStripMenuItem2, Me.mnuDatesForThisSequence})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(235, 24)
        Me.mnuUndo.Text = "Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.Size = New System.Drawing.Size(235, 24)
        Me.mnuRedo.Text = "Redo"
        '
        'mnuEditRestore
        '
        Me.mnuEditRestore.Name = "mnuEditRestore"
        Me.mnuEditRestore.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditRestore.Text = "Restore (since last save)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditCut.Text = "Cu&t"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuDashEditEE
        '
        Me.mnuDashEditEE.Name = "mnuDashEditEE"
        Me.mnuDashEditEE.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditClear
        '
        Me.mnuEditClear.Name = "mnuEditClear"
        Me.mnuEditClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEditClear.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditClear.Text = "Clea&r"
        '
        'mnuEditDash2
        '
        Me.mnuEditDash2.Name = "mnuEditDash2"
        Me.mnuEditDash2.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditInsertFormation
        '
        Me.mnuEditInsertFormation.Name = "mnuEditInsertFormation"
        Me.mnuEditInsertFormation.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditInsertFormation.Text = "I&nsert formation"
        '
        'mnuEditDash
        '
        Me.mnuEditDash.Name = "mnuEditDash"
        Me.mnuEditDash.Size = New System.Drawing.Size(232, 6)
        '
        'mnuProblemSeq
        '
        Me.mnuProblemSeq.Name = "mnuProblemSeq"
        Me.mnuProblemSeq.Size = New System.Drawing.Size(235, 24)
        Me.mnuProblemSeq.Text = "Problems"
        '
        'mnuDashEeek
        '
        Me.mnuDashEeek.Name = "mnuDashEeek"
        Me.mnuDashEeek.Size = New System.Drawing.Size(232, 6)
        '
        'mnuSwapHeadsSides
        '
        Me.mnuSwapHeadsSides.Name = "mnuSwapHeadsSides"
        Me.mnuSwapHeadsSides.Size = New System.Drawing.Size(235, 24)
        Me.mnuSwapHeadsSides.Text = "Swap heads and sides"
        '
        'mnuDashTTT
        '
        Me.mnuDashTTT.Name = "mnuDashTTT"
        Me.mnuDashTTT.Size = New System.Drawing.Size(232, 6)
        '
        'mnuParseSequence
        '
        Me.mnuParseSequence.Name = "mnuParseSequence"
        Me.mnuParseSequence.Size = New System.Drawing.Size(235, 24)
        Me.mnuParseSequence.Text = "Parse sequence"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(232, 6)
        '
        'mnuDatesForThisSequence
        '
        Me.mnuDatesForThisSequence.Name = "mnuDatesForThisSequence"
        Me.mnuDatesForThisSequence.Size = New System.Drawing.Size(235, 24)
        Me.mnuDatesForThisSequence.Text = "Dates for this sequence"
        '
        'mnuFormat
        '
        Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWordWrap, Me.mnuFont})
        Me.mnuFormat.Name = "mnuFormat"
        Me.mnuFormat.Size = New System.Drawing.Size(68, 24)
        Me.mnuFormat.Text = "&Format"
        '
        'mnuWordWrap
        '
        Me.mnuWordWrap.Name = "mnuWordWrap"
        Me.mnuWordWrap.Size = New System.Drawing.Size(154, 24)
        Me.mnuWordWrap.Text = "Word Wrap"
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Size = New System.Drawing.Size(154, 24)
        Me.mnuFont.Text = "&Font..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewList, Me.mnuDasheQQ, Me.mnuHandlesToClipboard, Me.mnuTextToClipboard, Me.ToolStripMenuItem11, Me.mnuViewCallerlabList})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewList
        '
        Me.mnuViewList.Name = "mnuViewList"
        Me.mnuViewList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuViewList.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewList.Text = "&List"
        '
        'mnuDasheQQ
        '
        Me.mnuDasheQQ.Name = "mnuDasheQQ"
        Me.mnuDasheQQ.Size = New System.Drawing.Size(328, 6)
        '
        'mnuHandlesToClipboard
        '
        Me.mnuHandlesToClipboard.Name = "mnuHandlesToClipboard"
        Me.mnuHandlesToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuHandlesToClipboard.Size = New System.Drawing.Size(331, 24)
        Me.mnuHandlesToClipboard.Text = "<Copy Handles to Clipboard>"
        '
        'mnuTextToClipboard
        '
        Me.mnuTextToClipboard.Name = "mnuTextToClipboard"
        Me.mnuTextToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuTextToClipboard.Size = New System.Drawing.Size(331, 24)
        Me.mnuTextToClipboard.Text = "Copy Text to Clipboard"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "&Help"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 356)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1002, 22)
        Me.StatusStrip1.TabIndex = 4
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(30, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 111)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ShowSelectionMargin = True
        Me.RichTextBox1.Size = New System.Drawing.Size(640, 148)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowProgression2, Me.ToolStripMenuItem4, Me.mnuPrint2, Me.mnuAddToDance2, Me.mnuUpload2, Me.ToolStripMenuItem5, Me.mnuEditInsertFormation2, Me.mnuProblemSeq2, Me.mnuSwapHeadsSides2, Me.ToolStripMenuItem6, Me.mnuEditCut2, Me.mnuEditCopy2, Me.mnuEditPaste2, Me.ToolStripMenuItem7, Me.mnuEditClear2, Me.ToolStripMenuItem8, Me.mnuProperties2, Me.ToolStripMenuItem9, Me.mnuParseSequence2, Me.ToolStripMenuItem10, Me.mnuDatesForThisSequence2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(376, 382)
        '
        'mnuShowProgression2
        '
        Me.mnuShowProgression2.Name = "mnuShowProgression2"
        Me.mnuShowProgression2.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProgression2.Text = "Show progression"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPrint2
        '
        Me.mnuPrint2.Name = "mnuPrint2"
        Me.mnuPrint2.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint2.Text = "Print..."
        '
        'mnuAddToDance2
        '
        Me.mnuAddToDance2.Name = "mnuAddToDance2"
        Me.mnuAddToDance2.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToDance2.Text = "Add sequence to dance"
        '
        'mnuUpload2
        '
        Me.mnuUpload2.Name = "mnuUpload2"
        Me.mnuUpload2.Size = New System.Drawing.Size(375, 24)
        Me.mnuUpload2.Text = "Upload to ellavan.net Choreography Database"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(372, 6)
        '
        'mnuEditInsertFormation2
        '
        Me.mnuEditInsertFormation2.Name = "mnuEditInsertFormation2"
        Me.mnuEditInsertFormation2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditInsertFormation2.Text = "Insert picture of formation"
        '
        'mnuProblemSeq2
        '
        Me.mnuProblemSeq2.Name = "mnuProblemSeq2"
        Me.mnuProblemSeq2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProblemSeq2.Text = "Problems"
        '
        'mnuSwapHeadsSides2
        '
        Me.mnuSwapHeadsSides2.Name = "mnuSwapHeadsSides2"
        Me.mnuSwapHeadsSides2.Size = New System.Drawing.Size(375, 24)
        Me.mnuSwapHeadsSides2.Text = "Swap heads and sides"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(372, 6)
        '
        'mnuEditCut2
        '
        Me.mnuEditCut2.Name = "mnuEditCut2"
        Me.mnuEditCut2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditCut2.Text = "Cut"
        '
        'mnuEditCopy2
        '
        Me.mnuEditCopy2.Name = "mnuEditCopy2"
        Me.mnuEditCopy2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditCopy2.Text = "Copy"
        '
        'mnuEditPaste2
        '
        Me.mnuEditPaste2.Name = "mnuEditPaste2"
        Me.mnuEditPaste2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditPaste2.Text = "Paste"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(372, 6)
        '
        'mnuEditClear2
        '
        Me.mnuEditClear2.Name = "mnuEditClear2"
        Me.mnuEditClear2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditClear2.Text = "Clear contents of sequence"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProperties2
        '
        Me.mnuProperties2.Name = "mnuProperties2"
        Me.mnuProperties2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProperties2.Text = "Properties"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(372, 6)
        '
        'mnuParseSequence2
        '
        Me.mnuParseSequence2.Name = "mnuParseSequence2"
        Me.mnuParseSequence2.Size = New System.Drawing.Size(375, 24)
        Me.mnuParseSequence2.Text = "Parse sequence"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(372, 6)
        '
        'mnuDatesForThisSequence2
        '
        Me.mnuDatesForThisSequence2.Name = "mnuDatesForThisSequence2"
        Me.mnuDatesForThisSequence2.Size = New System.Drawing.Size(375, 24)
        Me.mnuDatesForThisSequence2.Text = "Dates for this sequence"
        '
        'panelList
        '
        Me.panelList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelList.Controls.Add(Me.ToolbarList2)
        Me.panelList.Controls.Add(Me.comboListName)
        Me.panelList.Controls.Add(Me.lblListName)
        Me.panelList.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelList.Location = New System.Drawing.Point(0, 69)
        Me.panelList.Margin = New System.Windows.Forms.Padding(4)
        Me.panelList.Name = "panelList"
        Me.panelList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelList.Size = New System.Drawing.Size(324, 34)
        Me.panelList.TabIndex = 5
        '
        'ToolbarList2
        '
        Me.ToolbarList2.CanOverflow = False
        Me.ToolbarList2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarList2.Location = New System.Drawing.Point(198, 3)
        Me.ToolbarList2.Name = "ToolbarList2"
        Me.ToolbarList2.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarList2.TabIndex = 10
        '
        'comboListName
        '
        Me.comboListName.BackColor = System.Drawing.SystemColors.Window
        Me.comboListName.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboListName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboListName.Location = New System.Drawing.Point(53, 2)
        Me.comboListName.Margin = New System.Windows.Forms.Padding(4)
        Me.comboListName.Name = "comboListName"
        Me.comboListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboListName.Size = New System.Drawing.Size(133, 28)
        Me.comboListName.Sorted = True
        Me.comboListName.TabIndex = 7
        '
        'lblListName
        '
        Me.lblListName.BackColor = System.Drawing.Color.Transparent
        Me.lblListName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblListName.Location = New System.Drawing.Point(1, 9)
        Me.lblListName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblListName.Name = "lblListName"
        Me.lblListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListName.Size = New System.Drawing.Size(44, 21)
        Me.lblListName.TabIndex = 9
        Me.lblListName.Text = "&List"
        Me.lblListName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSdFormat
        '
        Me.lblSdFormat.AutoSize = True
        Me.lblSdFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSdFormat.ForeColor = System.Drawing.Color.Red
        Me.lblSdFormat.Location = New System.Drawing.Point(844, 119)
        Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSdFormat.Name = "lblSdFormat"
        Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSdFormat.Size = New System.Drawing.Size(82, 19)
        Me.lblSdFormat.TabIndex = 2
        Me.lblSdFormat.Text = " SD-format "
        Me.lblSdFormat.Visible = False
        '
        'GroupBoxlSeqAttributes
        '
        Me.GroupBoxlSeqAttributes.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.chkPrintList)
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.chkStar)
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.comboDifficulty)
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.comboRating)
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.lblDifficulty)
        Me.GroupBoxlSeqAttributes.Controls.Add(Me.lblRating)
        Me.GroupBoxlSeqAttributes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxlSeqAttributes.Location = New System.Drawing.Point(336, 63)
        Me.GroupBoxlSeqAttributes.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxlSeqAttributes.Name = "GroupBoxlSeqAttributes"
        Me.GroupBoxlSeqAttributes.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxlSeqAttributes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxlSeqAttributes.Size = New System.Drawing.Size(631, 41)
        Me.GroupBoxlSeqAttributes.TabIndex = 13
        Me.GroupBoxlSeqAttributes.TabStop = False
        '
        'chkPrintList
        '
        Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintList.Location = New System.Drawing.Point(512, 15)
        Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrintList.Name = "chkPrintList"
        Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintList.Size = New System.Drawing.Size(116, 21)
        Me.chkPrintList.TabIndex = 6
        Me.chkPrintList.Text = "In print list"
        Me.chkPrintList.UseVisualStyleBackColor = False
        '
        'chkStar
        '
        Me.chkStar.BackColor = System.Drawing.Color.Transparent
        Me.chkStar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStar.Location = New System.Drawing.Point(437, 15)
        Me.chkStar.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStar.Name = "chkStar"
        Me.chkStar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStar.Size = New System.Drawing.Size(65, 21)
        Me.chkStar.TabIndex = 5
        Me.chkStar.TabStop = False
        Me.chkStar.Text = "S&tar"
        Me.chkStar.UseVisualStyleBackColor = False
        '
        'comboDifficulty
        '
        Me.comboDifficulty.BackColor = System.Drawing.SystemColors.Window
        Me.comboDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDifficulty.Location = New System.Drawing.Point(85, 10)
        Me.comboDifficulty.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDifficulty.Name = "comboDifficulty"
        Me.comboDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDifficulty.Size = New System.Drawing.Size(128, 24)
        Me.comboDifficulty.TabIndex = 2
        '
        'comboRating
        '
        Me.comboRating.BackColor = System.Drawing.SystemColors.Window
        Me.comboRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboRating.Location = New System.Drawing.Point(299, 12)
        Me.comboRating.Margin = New System.Windows.Forms.Padding(4)
        Me.comboRating.Name = "comboRating"
        Me.comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboRating.Size = New System.Drawing.Size(117, 24)
        Me.comboRating.TabIndex = 4
        '
        'lblDifficulty
        '
        Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
        Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDifficulty.Location = New System.Drawing.Point(0, 15)
        Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDifficulty.Name = "lblDifficulty"
        Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDifficulty.Size = New System.Drawing.Size(76, 21)
        Me.lblDifficulty.TabIndex = 1
        Me.lblDifficulty.Text = "&Difficulty"
        Me.lblDifficulty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRating
        '
        Me.lblRating.BackColor = System.Drawing.Color.Transparent
        Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRating.Location = New System.Drawing.Point(223, 15)
        Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRating.Size = New System.Drawing.Size(67, 21)
        Me.lblRating.TabIndex = 3
        Me.lblRating.Text = "Ratin&g"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContextMenuHelp
        '
        Me.ContextMenuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupHelpEditSeq, Me.mnuPopupHelpSpecialCharacters, Me.mnuPopupHelpSpecialStars})
        Me.ContextMenuHelp.Name = "PopupHelp"
        Me.ContextMenuHelp.Size = New System.Drawing.Size(214, 76)
        '
        'mnuPopupHelpEditSeq
        '
        Me.mnuPopupHelpEditSeq.Name = "mnuPopupHelpEditSeq"
        Me.mnuPopupHelpEditSeq.Size = New System.Drawing.Size(213, 24)
        Me.mnuPopupHelpEditSeq.Text = "Edit Sequence [Text]"
        '
        'mnuPopupHelpSpecialCharacters
        '
        Me.mnuPopupHelpSpecialCharacters.Name = "mnuPopupHelpSpecialCharacters"
        Me.mnuPopupHelpSpecialCharacters.Size = New System.Drawing.Size(213, 24)
        Me.mnuPopupHelpSpecialCharacters.Text = "Special Characters"
        '
        'mnuPopupHelpSpecialStars
        '
        Me.mnuPopupHelpSpecialStars.Name = "mnuPopupHelpSpecialStars"
        Me.mnuPopupHelpSpecialStars.Size = New System.Drawing.Size(213, 24)
        Me.mnuPopupHelpSpecialStars.Text = "Special Stars"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(328, 6)
        '
        'mnuViewCallerlabList
        '
        Me.mnuViewCallerlabList.Name = "mnuViewCallerlabList"
        Me.mnuViewCallerlabList.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewCallerlabList.Text = "Callerlab List..."
        '
        'frmSeqEditText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1002, 378)
        Me.Controls.Add(Me.GroupBoxlSeqAttributes)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.panelList)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.lblSdFormat)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(271, 202)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSeqEditText"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Sequence"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.panelList.ResumeLayout(False)
        Me.panelList.PerformLayout()
        Me.GroupBoxlSeqAttributes.ResumeLayout(False)
        Me.ContextMenuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
