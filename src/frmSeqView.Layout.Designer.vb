Partial Class frmSeqView
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqView))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDateOpen = New System.Windows.Forms.Button()
        Me.cmdDateClose = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashB = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIQOP = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddToDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveToAnotherDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinThisDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashOther2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDashG = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDateEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesForThisSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashArf = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProblemSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSwapHeadsSides = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOtherDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindBySeqId = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecentSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFirstSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrevSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecifiedSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeFormationSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIRR = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrimarySpacingRoot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrimarySpacingPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashDisplayDates = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayBlankline3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQQW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayMusicControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayAsymmetric = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayAtLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDifficulty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayOutOfRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayNotProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayProblems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplaySeqIdStr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQIQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicDash1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashWIW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashVV = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashView1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHandlesToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewItemOnWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBoxSeqAttributes = New System.Windows.Forms.GroupBox()
        Me.chkPrintList = New System.Windows.Forms.CheckBox()
        Me.chkStar = New System.Windows.Forms.CheckBox()
        Me.comboDifficulty = New System.Windows.Forms.ComboBox()
        Me.comboRating = New System.Windows.Forms.ComboBox()
        Me.lblDifficulty = New System.Windows.Forms.Label()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuViewItemOnWeb2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenShowPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowProgression2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenShowDefinitions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParse2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofread2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClear2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenDateEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesForThisSequence2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProblems2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenAddToDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenMoveToAnotherDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenMoveToWithin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblNumLines = New System.Windows.Forms.Label()
        Me.lblTimer = New System.Windows.Forms.Label()
        Me.lblSdFormat = New System.Windows.Forms.Label()
        Me.lblParse = New System.Windows.Forms.Label()
        Me.lblDateStr = New System.Windows.Forms.Label()
        Me.NowPlayingControl1 = New csds2.NowPlayingControl()
        Me.GridControlDate = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenDateSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenDateEditSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenDateEditAllDatesForSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.MusicControl1 = New csds2.MusicControl()
        Me.ContextMenuButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveThisButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerAfterLoad = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.GroupBoxSeqAttributes.SuspendLayout()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuDate.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDateOpen
        '
        Me.cmdDateOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateOpen.Image = CType(resources.GetObject("cmdDateOpen.Image"), System.Drawing.Image)
        Me.cmdDateOpen.Location = New System.Drawing.Point(768, 551)
        Me.cmdDateOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateOpen.Name = "cmdDateOpen"
        Me.cmdDateOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateOpen.TabIndex = 44
        Me.cmdDateOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateOpen, "Show dates used")
        Me.cmdDateOpen.UseVisualStyleBackColor = False
        '
        'cmdDateClose
        '
        Me.cmdDateClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateClose.Image = CType(resources.GetObject("cmdDateClose.Image"), System.Drawing.Image)
        Me.cmdDateClose.Location = New System.Drawing.Point(729, 551)
        Me.cmdDateClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateClose.Name = "cmdDateClose"
        Me.cmdDateClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateClose.TabIndex = 43
        Me.cmdDateClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateClose, "Hide dates used")
        Me.cmdDateClose.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuPosition, Me.mnuOptions, Me.mnuMusic, Me.mnuView, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(925, 28)
        Me.MainMenu1.TabIndex = 22
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChangeDatabase, Me.mnuDashB, Me.mnuPrint, Me.mnuDashIQOP, Me.mnuAddToDance, Me.mnuMoveToAnotherDatabase, Me.mnuMoveWithinThisDatabase, Me.mnuUpload, Me.mnuDashOther2, Me.mnuPreferences, Me.ToolStripMenuItem6, Me.mnuProperties, Me.mnuFileDashG, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuChangeDatabase
        '
        Me.mnuChangeDatabase.Name = "mnuChangeDatabase"
        Me.mnuChangeDatabase.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuChangeDatabase.Size = New System.Drawing.Size(375, 24)
        Me.mnuChangeDatabase.Text = "&Change database and/or index"
        '
        'mnuDashB
        '
        Me.mnuDashB.Name = "mnuDashB"
        Me.mnuDashB.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuDashIQOP
        '
        Me.mnuDashIQOP.Name = "mnuDashIQOP"
        Me.mnuDashIQOP.Size = New System.Drawing.Size(372, 6)
        '
        'mnuAddToDance
        '
        Me.mnuAddToDance.Name = "mnuAddToDance"
        Me.mnuAddToDance.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToDance.Text = "Add to a dance"
        '
        'mnuMoveToAnotherDatabase
        '
        Me.mnuMoveToAnotherDatabase.Name = "mnuMoveToAnotherDatabase"
        Me.mnuMoveToAnotherDatabase.Size = New System.Drawing.Size(375, 24)
        Me.mnuMoveToAnotherDatabase.Text = "Move sequences to another database"
        '
        'mnuMoveWithinThisDatabase
        '
        Me.mnuMoveWithinThisDatabase.Name = "mnuMoveWithinThisDatabase"
        Me.mnuMoveWithinThisDatabase.Size = New System.Drawing.Size(375, 24)
        Me.mnuMoveWithinThisDatabase.Text = "Move sequences within a database"
        '
        'mnuUpload
        '
        Me.mnuUpload.Name = "mnuUpload"
        Me.mnuUpload.Size = New System.Drawing.Size(375, 24)
        Me.mnuUpload.Text = "Upload to dancesite.example Choreography Database"
        '
        'mnuDashOther2
        '
        Me.mnuDashOther2.Name = "mnuDashOther2"
        Me.mnuDashOther2.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Size = New System.Drawing.Size(375, 24)
        Me.mnuPreferences.Text = "Preferences..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProperties
        '
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(375, 24)
        Me.mnuProperties.Text = "Sequence Properties"
        '
        'mnuFileDashG
        '
        Me.mnuFileDashG.Name = "mnuFileDashG"
        Me.mnuFileDashG.Size = New System.Drawing.Size(372, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(375, 24)
        Me.mnuClose.Text = "&Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditGraphics, Me.mnuEditText, Me.ToolStripMenuItem7, Me.mnuShowProgression, Me.mnuDash, Me.mnuClear, Me.mnuDashIIEE, Me.mnuDateEdit, Me.mnuDatesForThisSequence, Me.mnuDashArf, Me.mnuProblemSeq, Me.mnuSwapHeadsSides, Me.mnuOtherDash, Me.mnuParse, Me.mnuProofread})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditGraphics
        '
        Me.mnuEditGraphics.Name = "mnuEditGraphics"
        Me.mnuEditGraphics.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuEditGraphics.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuEditText
        '
        Me.mnuEditText.Name = "mnuEditText"
        Me.mnuEditText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditText.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditText.Text = "Edit sequence [Text]"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(290, 6)
        '
        'mnuShowProgression
        '
        Me.mnuShowProgression.Name = "mnuShowProgression"
        Me.mnuShowProgression.Size = New System.Drawing.Size(293, 24)
        Me.mnuShowProgression.Text = "Show Progression"
        '
        'mnuDash
        '
        Me.mnuDash.Name = "mnuDash"
        Me.mnuDash.Size = New System.Drawing.Size(290, 6)
        '
        'mnuClear
        '
        Me.mnuClear.Name = "mnuClear"
        Me.mnuClear.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuClear.Size = New System.Drawing.Size(293, 24)
        Me.mnuClear.Text = "Clear contents of sequence"
        '
        'mnuDashIIEE
        '
        Me.mnuDashIIEE.Name = "mnuDashIIEE"
        Me.mnuDashIIEE.Size = New System.Drawing.Size(290, 6)
        '
        'mnuDateEdit
        '
        Me.mnuDateEdit.Name = "mnuDateEdit"
        Me.mnuDateEdit.Size = New System.Drawing.Size(293, 24)
        Me.mnuDateEdit.Text = "Date of sequence"
        '
        'mnuDatesForThisSequence
        '
        Me.mnuDatesForThisSequence.Name = "mnuDatesForThisSequence"
        Me.mnuDatesForThisSequence.Size = New System.Drawing.Size(293, 24)
        Me.mnuDatesForThisSequence.Text = "Dates for this sequence"
        '
        'mnuDashArf
        '
        Me.mnuDashArf.Name = "mnuDashArf"
        Me.mnuDashArf.Size = New System.Drawing.Size(290, 6)
        '
        'mnuProblemSeq
        '
        Me.mnuProblemSeq.Name = "mnuProblemSeq"
        Me.mnuProblemSeq.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuProblemSeq.Size = New System.Drawing.Size(293, 24)
        Me.mnuProblemSeq.Text = "Problems"
        '
        'mnuSwapHeadsSides
        '
        Me.mnuSwapHeadsSides.Name = "mnuSwapHeadsSides"
        Me.mnuSwapHeadsSides.Size = New System.Drawing.Size(293, 24)
        Me.mnuSwapHeadsSides.Text = "Swap heads and sides"
        '
        'mnuOtherDash
        '
        Me.mnuOtherDash.Name = "mnuOtherDash"
        Me.mnuOtherDash.Size = New System.Drawing.Size(290, 6)
        '
        'mnuParse
        '
        Me.mnuParse.Name = "mnuParse"
        Me.mnuParse.Size = New System.Drawing.Size(293, 24)
        Me.mnuParse.Text = "Parse sequence"
        '
        'mnuProofread
        '
        Me.mnuProofread.Name = "mnuProofread"
        Me.mnuProofread.Size = New System.Drawing.Size(293, 24)
        Me.mnuProofread.Text = "Proofread sequence"
        '
        'mnuPosition
        '
        Me.mnuPosition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindText, Me.mnuFindNext, Me.mnuFindBySeqId, Me.mnuFindDash, Me.mnuRecentSequence, Me.ToolStripMenuItem14, Me.mnuFirstSeq, Me.mnuPrevSeq, Me.mnuSpecifiedSeq, Me.mnuNextSeq, Me.mnuLastSeq})
        Me.mnuPosition.Name = "mnuPosition"
        Me.mnuPosition.Size = New System.Drawing.Size(81, 24)
        Me.mnuPosition.Text = "&Navigate"
        '
        'mnuFindText
        '
        Me.mnuFindText.Name = "mnuFindText"
        Me.mnuFindText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindText.Size = New System.Drawing.Size(317, 24)
        Me.mnuFindText.Text = "Find Text String..."
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFindNext.Size = New System.Drawing.Size(317, 24)
        Me.mnuFindNext.Text = "Find Next"
        '
        'mnuFindBySeqId
        '
        Me.mnuFindBySeqId.Name = "mnuFindBySeqId"
        Me.mnuFindBySeqId.Size = New System.Drawing.Size(317, 24)
        Me.mnuFindBySeqId.Text = "Find by Sequence ID"
        '
        'mnuFindDash
        '
        Me.mnuFindDash.Name = "mnuFindDash"
        Me.mnuFindDash.Size = New System.Drawing.Size(314, 6)
        '
        'mnuRecentSequence
        '
        Me.mnuRecentSequence.Name = "mnuRecentSequence"
        Me.mnuRecentSequence.Size = New System.Drawing.Size(317, 24)
        Me.mnuRecentSequence.Text = "Recently edited  sequence"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(314, 6)
        '
        'mnuFirstSeq
        '
        Me.mnuFirstSeq.Name = "mnuFirstSeq"
        Me.mnuFirstSeq.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuFirstSeq.Size = New System.Drawing.Size(317, 24)
        Me.mnuFirstSeq.Text = "First sequence in database"
        '
        'mnuPrevSeq
        '
        Me.mnuPrevSeq.Name = "mnuPrevSeq"
        Me.mnuPrevSeq.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuPrevSeq.Size = New System.Drawing.Size(317, 24)
        Me.mnuPrevSeq.Text = "&Previous sequence"
        '
        'mnuSpecifiedSeq
        '
        Me.mnuSpecifiedSeq.Name = "mnuSpecifiedSeq"
        Me.mnuSpecifiedSeq.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuSpecifiedSeq.Size = New System.Drawing.Size(317, 24)
        Me.mnuSpecifiedSeq.Text = "Specified sequence in database"
        '
        'mnuNextSeq
        '
        Me.mnuNextSeq.Name = "mnuNextSeq"
        Me.mnuNextSeq.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuNextSeq.Size = New System.Drawing.Size(317, 24)
        Me.mnuNextSeq.Text = "&Next sequence"
        '
        'mnuLastSeq
        '
        Me.mnuLastSeq.Name = "mnuLastSeq"
        Me.mnuLastSeq.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuLastSeq.Size = New System.Drawing.Size(317, 24)
        Me.mnuLastSeq.Text = "Last sequence in database"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayColorsAndFonts, Me.mnuChangeFont, Me.mnuChangeFormationSize, Me.mnuDashIIRR, Me.mnuPrimarySpacingRoot, Me.mnuDashDisplayDates, Me.mnuDisplayBlankline3, Me.mnuDashQQW, Me.mnuDisplayMusicControl, Me.ToolStripMenuItem8, Me.mnuDisplayAsymmetric, Me.mnuDisplayAtLevel, Me.mnuDisplayDates, Me.mnuDisplayDifficulty, Me.mnuDisplayOutOfRange, Me.mnuDisplayNotProofread, Me.mnuDisplayProblems, Me.mnuDisplaySeqIdStr})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(70, 24)
        Me.mnuOptions.Text = "&Display"
        '
        'mnuDisplayColorsAndFonts
        '
        Me.mnuDisplayColorsAndFonts.Name = "mnuDisplayColorsAndFonts"
        Me.mnuDisplayColorsAndFonts.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayColorsAndFonts.Text = "&Colors and relative sizes..."
        '
        'mnuChangeFont
        '
        Me.mnuChangeFont.Name = "mnuChangeFont"
        Me.mnuChangeFont.Size = New System.Drawing.Size(297, 24)
        Me.mnuChangeFont.Text = "&Font..."
        '
        'mnuChangeFormationSize
        '
        Me.mnuChangeFormationSize.Name = "mnuChangeFormationSize"
        Me.mnuChangeFormationSize.Size = New System.Drawing.Size(297, 24)
        Me.mnuChangeFormationSize.Text = "Inserted formation size..."
        '
        'mnuDashIIRR
        '
        Me.mnuDashIIRR.Name = "mnuDashIIRR"
        Me.mnuDashIIRR.Size = New System.Drawing.Size(294, 6)
        '
        'mnuPrimarySpacingRoot
        '
        Me.mnuPrimarySpacingRoot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrimarySpacingPlaceHolder})
        Me.mnuPrimarySpacingRoot.Name = "mnuPrimarySpacingRoot"
        Me.mnuPrimarySpacingRoot.Size = New System.Drawing.Size(297, 24)
        Me.mnuPrimarySpacingRoot.Text = "Primary spacing"
        '
        'mnuPrimarySpacingPlaceHolder
        '
        Me.mnuPrimarySpacingPlaceHolder.Name = "mnuPrimarySpacingPlaceHolder"
        Me.mnuPrimarySpacingPlaceHolder.Size = New System.Drawing.Size(262, 24)
        Me.mnuPrimarySpacingPlaceHolder.Text = "PrimarySpacingPlaceHolder"
        '
        'mnuDashDisplayDates
        '
        Me.mnuDashDisplayDates.Name = "mnuDashDisplayDates"
        Me.mnuDashDisplayDates.Size = New System.Drawing.Size(294, 6)
        '
        'mnuDisplayBlankline3
        '
        Me.mnuDisplayBlankline3.Name = "mnuDisplayBlankline3"
        Me.mnuDisplayBlankline3.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayBlankline3.Text = "Blank line every 3 lines"
        '
        'mnuDashQQW
        '
        Me.mnuDashQQW.Name = "mnuDashQQW"
        Me.mnuDashQQW.Size = New System.Drawing.Size(294, 6)
        '
        'mnuDisplayMusicControl
        '
        Me.mnuDisplayMusicControl.Name = "mnuDisplayMusicControl"
        Me.mnuDisplayMusicControl.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayMusicControl.Text = "Music control  (at bottom center)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(294, 6)
        '
        'mnuDisplayAsymmetric
        '
        Me.mnuDisplayAsymmetric.Name = "mnuDisplayAsymmetric"
        Me.mnuDisplayAsymmetric.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayAsymmetric.Text = "Asymmetric"
        '
        'mnuDisplayAtLevel
        '
        Me.mnuDisplayAtLevel.Name = "mnuDisplayAtLevel"
        Me.mnuDisplayAtLevel.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayAtLevel.Text = "Calls at level"
        '
        'mnuDisplayDates
        '
        Me.mnuDisplayDates.Name = "mnuDisplayDates"
        Me.mnuDisplayDates.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayDates.Text = "&Dates"
        '
        'mnuDisplayDifficulty
        '
        Me.mnuDisplayDifficulty.Name = "mnuDisplayDifficulty"
        Me.mnuDisplayDifficulty.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayDifficulty.Text = "Difficult&y  (other than Medium)"
        '
        'mnuDisplayOutOfRange
        '
        Me.mnuDisplayOutOfRange.Name = "mnuDisplayOutOfRange"
        Me.mnuDisplayOutOfRange.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayOutOfRange.Text = "Level warnings"
        '
        'mnuDisplayNotProofread
        '
        Me.mnuDisplayNotProofread.Name = "mnuDisplayNotProofread"
        Me.mnuDisplayNotProofread.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayNotProofread.Text = "Not proofread"
        '
        'mnuDisplayProblems
        '
        Me.mnuDisplayProblems.Name = "mnuDisplayProblems"
        Me.mnuDisplayProblems.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplayProblems.Text = "Problems"
        '
        'mnuDisplaySeqIdStr
        '
        Me.mnuDisplaySeqIdStr.Name = "mnuDisplaySeqIdStr"
        Me.mnuDisplaySeqIdStr.Size = New System.Drawing.Size(297, 24)
        Me.mnuDisplaySeqIdStr.Text = "Sequence ID"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicPlayer, Me.mnuDashQIQ, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuMusicDash1, Me.mnuMusicDatabase, Me.mnuMusicHistoryList, Me.mnuMusicQuickList, Me.ToolStripMenuItem13, Me.mnuMusicCompositeHistoryList, Me.mnuDashWIW, Me.mnuMusicLabels})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "&Music"
        '
        'mnuMusicPlayer
        '
        Me.mnuMusicPlayer.Name = "mnuMusicPlayer"
        Me.mnuMusicPlayer.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicPlayer.Text = "CSDS Music Player"
        '
        'mnuDashQIQ
        '
        Me.mnuDashQIQ.Name = "mnuDashQIQ"
        Me.mnuDashQIQ.Size = New System.Drawing.Size(304, 6)
        '
        'mnuSquareCueSheetDatabase
        '
        Me.mnuSquareCueSheetDatabase.Name = "mnuSquareCueSheetDatabase"
        Me.mnuSquareCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuSquareCueSheetDatabase.Text = "Square Dance Cue Sheet Database"
        '
        'mnuRoundCueSheetDatabase
        '
        Me.mnuRoundCueSheetDatabase.Name = "mnuRoundCueSheetDatabase"
        Me.mnuRoundCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuRoundCueSheetDatabase.Text = "Round Dance Cue Sheet Database"
        '
        'mnuLyricsDatabase
        '
        Me.mnuLyricsDatabase.Name = "mnuLyricsDatabase"
        Me.mnuLyricsDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuLyricsDatabase.Text = "Lyrics Database"
        '
        'mnuMusicDash1
        '
        Me.mnuMusicDash1.Name = "mnuMusicDash1"
        Me.mnuMusicDash1.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicDatabase
        '
        Me.mnuMusicDatabase.Name = "mnuMusicDatabase"
        Me.mnuMusicDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicDatabase.Text = "&Database"
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicHistoryList.Text = "&History List"
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicQuickList.Text = "&Quick List"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuDashWIW
        '
        Me.mnuDashWIW.Name = "mnuDashWIW"
        Me.mnuDashWIW.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewDef, Me.mnuDashVV, Me.mnuViewCueSheet, Me.mnuViewLyrics, Me.mnuDashView1, Me.mnuHandlesToClipboard, Me.mnuTextToClipboard, Me.mnuViewItemOnWeb})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewDef
        '
        Me.mnuViewDef.Name = "mnuViewDef"
        Me.mnuViewDef.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewDef.Text = "Definitions"
        '
        'mnuDashVV
        '
        Me.mnuDashVV.Name = "mnuDashVV"
        Me.mnuDashVV.Size = New System.Drawing.Size(328, 6)
        '
        'mnuViewCueSheet
        '
        Me.mnuViewCueSheet.Name = "mnuViewCueSheet"
        Me.mnuViewCueSheet.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewCueSheet.Text = "&Cue Sheet"
        '
        'mnuViewLyrics
        '
        Me.mnuViewLyrics.Name = "mnuViewLyrics"
        Me.mnuViewLyrics.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewLyrics.Text = "&Lyrics"
        '
        'mnuDashView1
        '
        Me.mnuDashView1.Name = "mnuDashView1"
        Me.mnuDashView1.Size = New System.Drawing.Size(328, 6)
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
        'mnuViewItemOnWeb
        '
        Me.mnuViewItemOnWeb.Name = "mnuViewItemOnWeb"
        Me.mnuViewItemOnWeb.Size = New System.Drawing.Size(331, 24)
        Me.mnuViewItemOnWeb.Text = "View item on web  (www.dancesite.example)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "Help"
        '
        'GroupBoxSeqAttributes
        '
        Me.GroupBoxSeqAttributes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxSeqAttributes.Controls.Add(Me.chkPrintList)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.chkStar)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.comboDifficulty)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.comboRating)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.lblDifficulty)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.lblRating)
        Me.GroupBoxSeqAttributes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSeqAttributes.Location = New System.Drawing.Point(267, 98)
        Me.GroupBoxSeqAttributes.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSeqAttributes.Name = "GroupBoxSeqAttributes"
        Me.GroupBoxSeqAttributes.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxSeqAttributes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxSeqAttributes.Size = New System.Drawing.Size(631, 41)
        Me.GroupBoxSeqAttributes.TabIndex = 14
        Me.GroupBoxSeqAttributes.TabStop = False
        '
        'chkPrintList
        '
        Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintList.Location = New System.Drawing.Point(512, 12)
        Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrintList.Name = "chkPrintList"
        Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintList.Size = New System.Drawing.Size(116, 21)
        Me.chkPrintList.TabIndex = 18
        Me.chkPrintList.Text = "In print list"
        Me.chkPrintList.UseVisualStyleBackColor = False
        '
        'chkStar
        '
        Me.chkStar.BackColor = System.Drawing.Color.Transparent
        Me.chkStar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStar.Location = New System.Drawing.Point(437, 12)
        Me.chkStar.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStar.Name = "chkStar"
        Me.chkStar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStar.Size = New System.Drawing.Size(65, 21)
        Me.chkStar.TabIndex = 17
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
        Me.comboDifficulty.TabIndex = 16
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
        Me.comboRating.TabIndex = 15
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
        Me.lblDifficulty.TabIndex = 20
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
        Me.lblRating.TabIndex = 19
        Me.lblRating.Text = "Ratin&g"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuGrid
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Location = New System.Drawing.Point(11, 138)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(800, 325)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewItemOnWeb2, Me.mnuHiddenShowPosition, Me.ToolStripMenuItem11, Me.mnuShowProgression2, Me.mnuHiddenShowDefinitions, Me.ToolStripMenuItem1, Me.mnuHiddenEditGraphics, Me.mnuHiddenEditText, Me.ToolStripMenuItem12, Me.mnuParse2, Me.mnuProofread2, Me.ToolStripMenuItem2, Me.mnuClear2, Me.ToolStripMenuItem9, Me.mnuHiddenDateEdit, Me.mnuDatesForThisSequence2, Me.ToolStripMenuItem10, Me.mnuProblems2, Me.ToolStripMenuItem3, Me.mnuHiddenPrint, Me.ToolStripMenuItem4, Me.mnuHiddenAddToDance, Me.mnuHiddenMoveToAnotherDatabase, Me.mnuHiddenMoveToWithin, Me.mnuHiddenUpload, Me.ToolStripMenuItem5, Me.mnuProperties2})
        Me.ContextMenuGrid.Name = "ContextMenuStrip1"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(376, 490)
        '
        'mnuViewItemOnWeb2
        '
        Me.mnuViewItemOnWeb2.Name = "mnuViewItemOnWeb2"
        Me.mnuViewItemOnWeb2.Size = New System.Drawing.Size(375, 24)
        Me.mnuViewItemOnWeb2.Text = "View item on web  (www.dancesite.example)"
        '
        'mnuHiddenShowPosition
        '
        Me.mnuHiddenShowPosition.Name = "mnuHiddenShowPosition"
        Me.mnuHiddenShowPosition.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenShowPosition.Text = "Dancers at clicked location"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(372, 6)
        '
        'mnuShowProgression2
        '
        Me.mnuShowProgression2.Name = "mnuShowProgression2"
        Me.mnuShowProgression2.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProgression2.Text = "Show progression"
        '
        'mnuHiddenShowDefinitions
        '
        Me.mnuHiddenShowDefinitions.Name = "mnuHiddenShowDefinitions"
        Me.mnuHiddenShowDefinitions.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenShowDefinitions.Text = "Definitions"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(372, 6)
        '
        'mnuHiddenEditGraphics
        '
        Me.mnuHiddenEditGraphics.Name = "mnuHiddenEditGraphics"
        Me.mnuHiddenEditGraphics.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuHiddenEditText
        '
        Me.mnuHiddenEditText.Name = "mnuHiddenEditText"
        Me.mnuHiddenEditText.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenEditText.Text = "Edit sequence [Text]"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(372, 6)
        '
        'mnuParse2
        '
        Me.mnuParse2.Name = "mnuParse2"
        Me.mnuParse2.Size = New System.Drawing.Size(375, 24)
        Me.mnuParse2.Text = "Parse sequence"
        '
        'mnuProofread2
        '
        Me.mnuProofread2.Name = "mnuProofread2"
        Me.mnuProofread2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProofread2.Text = "Proofread sequence"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(372, 6)
        '
        'mnuClear2
        '
        Me.mnuClear2.Name = "mnuClear2"
        Me.mnuClear2.Size = New System.Drawing.Size(375, 24)
        Me.mnuClear2.Text = "Clear contents of sequence"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(372, 6)
        '
        'mnuHiddenDateEdit
        '
        Me.mnuHiddenDateEdit.Name = "mnuHiddenDateEdit"
        Me.mnuHiddenDateEdit.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenDateEdit.Text = "Date of sequence"
        '
        'mnuDatesForThisSequence2
        '
        Me.mnuDatesForThisSequence2.Name = "mnuDatesForThisSequence2"
        Me.mnuDatesForThisSequence2.Size = New System.Drawing.Size(375, 24)
        Me.mnuDatesForThisSequence2.Text = "Dates for this Sequence"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProblems2
        '
        Me.mnuProblems2.Name = "mnuProblems2"
        Me.mnuProblems2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProblems2.Text = "Problems"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(372, 6)
        '
        'mnuHiddenPrint
        '
        Me.mnuHiddenPrint.Name = "mnuHiddenPrint"
        Me.mnuHiddenPrint.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenPrint.Text = "Print..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(372, 6)
        '
        'mnuHiddenAddToDance
        '
        Me.mnuHiddenAddToDance.Name = "mnuHiddenAddToDance"
        Me.mnuHiddenAddToDance.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenAddToDance.Text = "Add to dance"
        '
        'mnuHiddenMoveToAnotherDatabase
        '
        Me.mnuHiddenMoveToAnotherDatabase.Name = "mnuHiddenMoveToAnotherDatabase"
        Me.mnuHiddenMoveToAnotherDatabase.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenMoveToAnotherDatabase.Text = "Move sequences to another database"
        '
        'mnuHiddenMoveToWithin
        '
        Me.mnuHiddenMoveToWithin.Name = "mnuHiddenMoveToWithin"
        Me.mnuHiddenMoveToWithin.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenMoveToWithin.Text = "Move sequences within a database"
        '
        'mnuHiddenUpload
        '
        Me.mnuHiddenUpload.Name = "mnuHiddenUpload"
        Me.mnuHiddenUpload.Size = New System.Drawing.Size(375, 24)
        Me.mnuHiddenUpload.Text = "Upload to dancesite.example Choreography Database"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProperties2
        '
        Me.mnuProperties2.Name = "mnuProperties2"
        Me.mnuProperties2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProperties2.Text = "Properties"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 607)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(925, 22)
        Me.StatusStrip1.TabIndex = 9
        '
        'lblNumLines
        '
        Me.lblNumLines.AutoSize = True
        Me.lblNumLines.BackColor = System.Drawing.Color.Transparent
        Me.lblNumLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumLines.ForeColor = System.Drawing.Color.Black
        Me.lblNumLines.Location = New System.Drawing.Point(21, 118)
        Me.lblNumLines.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumLines.Name = "lblNumLines"
        Me.lblNumLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumLines.Size = New System.Drawing.Size(85, 17)
        Me.lblNumLines.TabIndex = 21
        Me.lblNumLines.Text = "lblNumLines"
        '
        'lblTimer
        '
        Me.lblTimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer.Location = New System.Drawing.Point(768, 39)
        Me.lblTimer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer.Size = New System.Drawing.Size(108, 30)
        Me.lblTimer.TabIndex = 10
        Me.lblTimer.Text = "59:99"
        Me.lblTimer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSdFormat
        '
        Me.lblSdFormat.AutoSize = True
        Me.lblSdFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSdFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSdFormat.ForeColor = System.Drawing.Color.Red
        Me.lblSdFormat.Location = New System.Drawing.Point(117, 98)
        Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSdFormat.Name = "lblSdFormat"
        Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSdFormat.Size = New System.Drawing.Size(82, 19)
        Me.lblSdFormat.TabIndex = 3
        Me.lblSdFormat.Text = " SD-format "
        '
        'lblParse
        '
        Me.lblParse.AutoSize = True
        Me.lblParse.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParse.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblParse.Location = New System.Drawing.Point(117, 118)
        Me.lblParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParse.Name = "lblParse"
        Me.lblParse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParse.Size = New System.Drawing.Size(59, 17)
        Me.lblParse.TabIndex = 2
        Me.lblParse.Text = "lblParse"
        '
        'lblDateStr
        '
        Me.lblDateStr.AutoSize = True
        Me.lblDateStr.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStr.ForeColor = System.Drawing.Color.Black
        Me.lblDateStr.Location = New System.Drawing.Point(21, 98)
        Me.lblDateStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStr.Name = "lblDateStr"
        Me.lblDateStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStr.Size = New System.Drawing.Size(70, 17)
        Me.lblDateStr.TabIndex = 1
        Me.lblDateStr.Text = "lblDateStr"
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(155, 471)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 45
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'GridControlDate
        '
        Me.GridControlDate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GridControlDate.ContextMenuStrip = Me.ContextMenuDate
        Me.GridControlDate.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Location = New System.Drawing.Point(439, 286)
        Me.GridControlDate.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControlDate.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControlDate.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControlDate.MainView = Me.GridView1
        Me.GridControlDate.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Name = "GridControlDate"
        Me.GridControlDate.Size = New System.Drawing.Size(359, 178)
        Me.GridControlDate.TabIndex = 46
        Me.GridControlDate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
        'GridView1
        '
        Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.GridControl = Me.GridControlDate
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(319, 519)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 41)
        Me.MusicControl1.TabIndex = 47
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
        'frmSeqView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(925, 629)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.cmdDateOpen)
        Me.Controls.Add(Me.GridControlDate)
        Me.Controls.Add(Me.cmdDateClose)
        Me.Controls.Add(Me.GroupBoxSeqAttributes)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblNumLines)
        Me.Controls.Add(Me.lblTimer)
        Me.Controls.Add(Me.lblParse)
        Me.Controls.Add(Me.lblDateStr)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.lblSdFormat)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(34, 120)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSeqView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "View Sequence"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.GroupBoxSeqAttributes.ResumeLayout(False)
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuDate.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuButton.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
