Partial Class frmSnapViewRec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnapViewRec))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNoFuzzy = New System.Windows.Forms.CheckBox()
        Me.chkNonStandard = New System.Windows.Forms.CheckBox()
        Me.chkPrivate = New System.Windows.Forms.CheckBox()
        Me.chkProtected = New System.Windows.Forms.CheckBox()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.chkGetoutGenerated = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashClooe = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEditDD = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashII = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFindByMasterId = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindByRecordNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFirstRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrevRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrevDispRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastSortedRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashPN = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrevDifferentFirstHandle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextDifferentFirstHandle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashOink = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrevDifferentSecondHandle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextDifferentSecondHandle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMIE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMirrorRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDancers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDancersDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDispTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDispFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewBeforeBitmap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAfterBitmap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeforeFormationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfterFormationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThisRecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsValidateHandleList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsValidateRecordAccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsValidateRecordAccessWithDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGlobalReplaceHandles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelDeleted = New System.Windows.Forms.Panel()
        Me.lblDeleted = New System.Windows.Forms.Label()
        Me.GroupBoxFlagsBottom = New System.Windows.Forms.GroupBox()
        Me.chkSexDependent = New System.Windows.Forms.CheckBox()
        Me.chkMirrorSame = New System.Windows.Forms.CheckBox()
        Me.lblHex = New System.Windows.Forms.Label()
        Me.lblResolve = New System.Windows.Forms.Label()
        Me.lblAsymmetric = New System.Windows.Forms.Label()
        Me.PictureBefore = New System.Windows.Forms.PictureBox()
        Me.PictureAfter = New System.Windows.Forms.PictureBox()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.GroupBoxFlagsTop = New System.Windows.Forms.GroupBox()
        Me.chkAftCircular = New System.Windows.Forms.CheckBox()
        Me.chkBefCircular = New System.Windows.Forms.CheckBox()
        Me.GroupBoxFields = New System.Windows.Forms.GroupBox()
        Me.comboMaxNBeat = New System.Windows.Forms.ComboBox()
        Me.comboMinNBeat = New System.Windows.Forms.ComboBox()
        Me.txtTag = New System.Windows.Forms.TextBox()
        Me.comboPriority = New System.Windows.Forms.ComboBox()
        Me.lblTag = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblNBeats = New System.Windows.Forms.Label()
        Me.lblPriority = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.lblResolvedName = New System.Windows.Forms.Label()
        Me.ImageMax = New System.Windows.Forms.PictureBox()
        Me.lblInvisible = New System.Windows.Forms.Label()
        Me.lblBigHeader = New System.Windows.Forms.Label()
        Me.lblSmallHeader = New System.Windows.Forms.Label()
        Me.ImageMin = New System.Windows.Forms.PictureBox()
        Me.cmdMinMax = New System.Windows.Forms.Button()
        Me.InProgressControl1 = New csds2.InProgressControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuValidateHandleList2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuValidateRecordAccess2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuValidateRecordAccessDebug2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdHexAdjust = New System.Windows.Forms.Button()
        Me.lblMasterId = New System.Windows.Forms.Label()
        Me.ContextMenuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupHelpView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupHelpFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.panelDeleted.SuspendLayout()
        Me.GroupBoxFlagsBottom.SuspendLayout()
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFlagsTop.SuspendLayout()
        Me.GroupBoxFields.SuspendLayout()
        CType(Me.ImageMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkNoFuzzy
        '
        Me.chkNoFuzzy.BackColor = System.Drawing.Color.Transparent
        Me.chkNoFuzzy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoFuzzy.Location = New System.Drawing.Point(21, 64)
        Me.chkNoFuzzy.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNoFuzzy.Name = "chkNoFuzzy"
        Me.chkNoFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoFuzzy.Size = New System.Drawing.Size(140, 21)
        Me.chkNoFuzzy.TabIndex = 3
        Me.chkNoFuzzy.Text = "No Fuzzy"
        Me.ToolTip1.SetToolTip(Me.chkNoFuzzy, "Snapshot record will not be used in fuzzy matching")
        Me.chkNoFuzzy.UseVisualStyleBackColor = False
        '
        'chkNonStandard
        '
        Me.chkNonStandard.BackColor = System.Drawing.Color.Transparent
        Me.chkNonStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNonStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNonStandard.Location = New System.Drawing.Point(21, 89)
        Me.chkNonStandard.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNonStandard.Name = "chkNonStandard"
        Me.chkNonStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNonStandard.Size = New System.Drawing.Size(140, 21)
        Me.chkNonStandard.TabIndex = 4
        Me.chkNonStandard.Text = "Non-Standard"
        Me.ToolTip1.SetToolTip(Me.chkNonStandard, "Call usage is non-standard")
        Me.chkNonStandard.UseVisualStyleBackColor = False
        '
        'chkPrivate
        '
        Me.chkPrivate.BackColor = System.Drawing.Color.Transparent
        Me.chkPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrivate.Location = New System.Drawing.Point(21, 15)
        Me.chkPrivate.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrivate.Name = "chkPrivate"
        Me.chkPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivate.Size = New System.Drawing.Size(140, 21)
        Me.chkPrivate.TabIndex = 0
        Me.chkPrivate.Text = "Private"
        Me.ToolTip1.SetToolTip(Me.chkPrivate, "Snapshot record is private")
        Me.chkPrivate.UseVisualStyleBackColor = False
        '
        'chkProtected
        '
        Me.chkProtected.BackColor = System.Drawing.Color.Transparent
        Me.chkProtected.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProtected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProtected.Location = New System.Drawing.Point(21, 39)
        Me.chkProtected.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProtected.Name = "chkProtected"
        Me.chkProtected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProtected.Size = New System.Drawing.Size(140, 21)
        Me.chkProtected.TabIndex = 2
        Me.chkProtected.Text = "Protected"
        Me.ToolTip1.SetToolTip(Me.chkProtected, "Snapshot record may not be deleted")
        Me.chkProtected.UseVisualStyleBackColor = False
        '
        'lblAuthor
        '
        Me.lblAuthor.AutoSize = True
        Me.lblAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuthor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthor.Location = New System.Drawing.Point(768, 394)
        Me.lblAuthor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthor.Size = New System.Drawing.Size(74, 19)
        Me.lblAuthor.TabIndex = 11
        Me.lblAuthor.Text = " lblAuthor "
        Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblAuthor, "Author of snapshot")
        '
        'chkGetoutGenerated
        '
        Me.chkGetoutGenerated.BackColor = System.Drawing.Color.Transparent
        Me.chkGetoutGenerated.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGetoutGenerated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGetoutGenerated.Location = New System.Drawing.Point(24, 94)
        Me.chkGetoutGenerated.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGetoutGenerated.Name = "chkGetoutGenerated"
        Me.chkGetoutGenerated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGetoutGenerated.Size = New System.Drawing.Size(173, 21)
        Me.chkGetoutGenerated.TabIndex = 6
        Me.chkGetoutGenerated.Text = "Getout generated"
        Me.chkGetoutGenerated.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuFind, Me.mnuChangeRec, Me.mnuDisplay, Me.mnuView, Me.ToolsToolStripMenuItem, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(855, 28)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditData, Me.mnuEditName, Me.mnuDashClooe, Me.mnuClone, Me.mnuDashEditDD, Me.mnuDelete, Me.ToolStripMenuItem1, Me.mnuClose})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditData
        '
        Me.mnuEditData.Name = "mnuEditData"
        Me.mnuEditData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditData.Size = New System.Drawing.Size(223, 24)
        Me.mnuEditData.Text = "&Data"
        '
        'mnuEditName
        '
        Me.mnuEditName.Name = "mnuEditName"
        Me.mnuEditName.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuEditName.Size = New System.Drawing.Size(223, 24)
        Me.mnuEditName.Text = "&Call Name"
        '
        'mnuDashClooe
        '
        Me.mnuDashClooe.Name = "mnuDashClooe"
        Me.mnuDashClooe.Size = New System.Drawing.Size(220, 6)
        '
        'mnuClone
        '
        Me.mnuClone.Name = "mnuClone"
        Me.mnuClone.Size = New System.Drawing.Size(223, 24)
        Me.mnuClone.Text = "Clone this record"
        '
        'mnuDashEditDD
        '
        Me.mnuDashEditDD.Name = "mnuDashEditDD"
        Me.mnuDashEditDD.Size = New System.Drawing.Size(220, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete.Size = New System.Drawing.Size(223, 24)
        Me.mnuDelete.Text = "Toggle delete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(220, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(223, 24)
        Me.mnuClose.Text = "&Close"
        '
        'mnuFind
        '
        Me.mnuFind.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindRec, Me.mnuFindAll, Me.mnuDashII, Me.mnuFindNext, Me.mnuFindPrevious, Me.mnuDashIEW, Me.mnuFindByMasterId, Me.mnuFindByRecordNumber})
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(49, 24)
        Me.mnuFind.Text = "&Find"
        '
        'mnuFindRec
        '
        Me.mnuFindRec.Name = "mnuFindRec"
        Me.mnuFindRec.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindRec.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindRec.Text = "&Find a record"
        '
        'mnuFindAll
        '
        Me.mnuFindAll.Name = "mnuFindAll"
        Me.mnuFindAll.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindAll.Text = "Find All"
        '
        'mnuDashII
        '
        Me.mnuDashII.Name = "mnuDashII"
        Me.mnuDashII.Size = New System.Drawing.Size(220, 6)
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuFindNext.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindNext.Text = "Find next"
        '
        'mnuFindPrevious
        '
        Me.mnuFindPrevious.Name = "mnuFindPrevious"
        Me.mnuFindPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuFindPrevious.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindPrevious.Text = "Find previous"
        '
        'mnuDashIEW
        '
        Me.mnuDashIEW.Name = "mnuDashIEW"
        Me.mnuDashIEW.Size = New System.Drawing.Size(220, 6)
        '
        'mnuFindByMasterId
        '
        Me.mnuFindByMasterId.Name = "mnuFindByMasterId"
        Me.mnuFindByMasterId.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuFindByMasterId.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindByMasterId.Text = "Master ID"
        '
        'mnuFindByRecordNumber
        '
        Me.mnuFindByRecordNumber.Name = "mnuFindByRecordNumber"
        Me.mnuFindByRecordNumber.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFindByRecordNumber.Size = New System.Drawing.Size(223, 24)
        Me.mnuFindByRecordNumber.Text = "Record #"
        '
        'mnuChangeRec
        '
        Me.mnuChangeRec.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFirstRec, Me.mnuPrevRec, Me.mnuNextRec, Me.mnuLastRec, Me.mnuDash1, Me.mnuPrevDispRec, Me.mnuLastSortedRec, Me.mnuDashPN, Me.mnuPrevDifferentFirstHandle, Me.mnuNextDifferentFirstHandle, Me.mnuDashOink, Me.mnuPrevDifferentSecondHandle, Me.mnuNextDifferentSecondHandle, Me.mnuDashMIE, Me.mnuMirrorRec})
        Me.mnuChangeRec.Name = "mnuChangeRec"
        Me.mnuChangeRec.Size = New System.Drawing.Size(81, 24)
        Me.mnuChangeRec.Text = "&Navigate"
        '
        'mnuFirstRec
        '
        Me.mnuFirstRec.Name = "mnuFirstRec"
        Me.mnuFirstRec.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuFirstRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuFirstRec.Text = "First record in database  (Home)"
        '
        'mnuPrevRec
        '
        Me.mnuPrevRec.Name = "mnuPrevRec"
        Me.mnuPrevRec.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuPrevRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuPrevRec.Text = "Previous record  (PgUp)"
        '
        'mnuNextRec
        '
        Me.mnuNextRec.Name = "mnuNextRec"
        Me.mnuNextRec.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuNextRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuNextRec.Text = "Next record  (PgDn)"
        '
        'mnuLastRec
        '
        Me.mnuLastRec.Name = "mnuLastRec"
        Me.mnuLastRec.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuLastRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuLastRec.Text = "Last record in database  (End)"
        '
        'mnuDash1
        '
        Me.mnuDash1.Name = "mnuDash1"
        Me.mnuDash1.Size = New System.Drawing.Size(427, 6)
        '
        'mnuPrevDispRec
        '
        Me.mnuPrevDispRec.Name = "mnuPrevDispRec"
        Me.mnuPrevDispRec.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuPrevDispRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuPrevDispRec.Text = "Previously viewed record"
        '
        'mnuLastSortedRec
        '
        Me.mnuLastSortedRec.Name = "mnuLastSortedRec"
        Me.mnuLastSortedRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuLastSortedRec.Text = "Last sorted record"
        '
        'mnuDashPN
        '
        Me.mnuDashPN.Name = "mnuDashPN"
        Me.mnuDashPN.Size = New System.Drawing.Size(427, 6)
        '
        'mnuPrevDifferentFirstHandle
        '
        Me.mnuPrevDifferentFirstHandle.Name = "mnuPrevDifferentFirstHandle"
        Me.mnuPrevDifferentFirstHandle.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuPrevDifferentFirstHandle.Size = New System.Drawing.Size(430, 24)
        Me.mnuPrevDifferentFirstHandle.Text = "Previous record with different first handle"
        '
        'mnuNextDifferentFirstHandle
        '
        Me.mnuNextDifferentFirstHandle.Name = "mnuNextDifferentFirstHandle"
        Me.mnuNextDifferentFirstHandle.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuNextDifferentFirstHandle.Size = New System.Drawing.Size(430, 24)
        Me.mnuNextDifferentFirstHandle.Text = "Next record with different first handle"
        '
        'mnuDashOink
        '
        Me.mnuDashOink.Name = "mnuDashOink"
        Me.mnuDashOink.Size = New System.Drawing.Size(427, 6)
        '
        'mnuPrevDifferentSecondHandle
        '
        Me.mnuPrevDifferentSecondHandle.Name = "mnuPrevDifferentSecondHandle"
        Me.mnuPrevDifferentSecondHandle.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuPrevDifferentSecondHandle.Size = New System.Drawing.Size(430, 24)
        Me.mnuPrevDifferentSecondHandle.Text = "Previous record with different second handle"
        '
        'mnuNextDifferentSecondHandle
        '
        Me.mnuNextDifferentSecondHandle.Name = "mnuNextDifferentSecondHandle"
        Me.mnuNextDifferentSecondHandle.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuNextDifferentSecondHandle.Size = New System.Drawing.Size(430, 24)
        Me.mnuNextDifferentSecondHandle.Text = "Next record with different second handle"
        '
        'mnuDashMIE
        '
        Me.mnuDashMIE.Name = "mnuDashMIE"
        Me.mnuDashMIE.Size = New System.Drawing.Size(427, 6)
        '
        'mnuMirrorRec
        '
        Me.mnuMirrorRec.Name = "mnuMirrorRec"
        Me.mnuMirrorRec.Size = New System.Drawing.Size(430, 24)
        Me.mnuMirrorRec.Text = "Mirror record"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayDancers, Me.mnuDisplayDancersDash, Me.mnuDisplayGrid, Me.mnuDash4, Me.mnuDispTable, Me.mnuDispFlags})
        Me.mnuDisplay.Name = "mnuDisplay"
        Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
        Me.mnuDisplay.Text = "&Display"
        '
        'mnuDisplayDancers
        '
        Me.mnuDisplayDancers.Name = "mnuDisplayDancers"
        Me.mnuDisplayDancers.Size = New System.Drawing.Size(245, 24)
        Me.mnuDisplayDancers.Text = "Dancer Preferences..."
        '
        'mnuDisplayDancersDash
        '
        Me.mnuDisplayDancersDash.Name = "mnuDisplayDancersDash"
        Me.mnuDisplayDancersDash.Size = New System.Drawing.Size(242, 6)
        '
        'mnuDisplayGrid
        '
        Me.mnuDisplayGrid.Name = "mnuDisplayGrid"
        Me.mnuDisplayGrid.Size = New System.Drawing.Size(245, 24)
        Me.mnuDisplayGrid.Text = "&Grid on/off"
        '
        'mnuDash4
        '
        Me.mnuDash4.Name = "mnuDash4"
        Me.mnuDash4.Size = New System.Drawing.Size(242, 6)
        '
        'mnuDispTable
        '
        Me.mnuDispTable.Name = "mnuDispTable"
        Me.mnuDispTable.Size = New System.Drawing.Size(245, 24)
        Me.mnuDispTable.Text = "&Dancer information table"
        '
        'mnuDispFlags
        '
        Me.mnuDispFlags.Name = "mnuDispFlags"
        Me.mnuDispFlags.Size = New System.Drawing.Size(245, 24)
        Me.mnuDispFlags.Text = "&Flags and author"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewBeforeBitmap, Me.mnuViewAfterBitmap, Me.ToolStripMenuItem2, Me.BeforeFormationDataToolStripMenuItem, Me.AfterFormationDataToolStripMenuItem})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewBeforeBitmap
        '
        Me.mnuViewBeforeBitmap.Name = "mnuViewBeforeBitmap"
        Me.mnuViewBeforeBitmap.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewBeforeBitmap.Size = New System.Drawing.Size(226, 24)
        Me.mnuViewBeforeBitmap.Text = "&Before Bitmap"
        '
        'mnuViewAfterBitmap
        '
        Me.mnuViewAfterBitmap.Name = "mnuViewAfterBitmap"
        Me.mnuViewAfterBitmap.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuViewAfterBitmap.Size = New System.Drawing.Size(226, 24)
        Me.mnuViewAfterBitmap.Text = "&After Bitmap"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(223, 6)
        '
        'BeforeFormationDataToolStripMenuItem
        '
        Me.BeforeFormationDataToolStripMenuItem.Name = "BeforeFormationDataToolStripMenuItem"
        Me.BeforeFormationDataToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.BeforeFormationDataToolStripMenuItem.Text = "Before formation data"
        '
        'AfterFormationDataToolStripMenuItem
        '
        Me.AfterFormationDataToolStripMenuItem.Name = "AfterFormationDataToolStripMenuItem"
        Me.AfterFormationDataToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.AfterFormationDataToolStripMenuItem.Text = "After formation data"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGlobalReplaceHandles, Me.ToolStripMenuItem3, Me.ThisRecordToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(56, 24)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'ThisRecordToolStripMenuItem
        '
        Me.ThisRecordToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsValidateHandleList, Me.ToolStripMenuItem6, Me.mnuToolsValidateRecordAccess, Me.mnuToolsValidateRecordAccessWithDebug})
        Me.ThisRecordToolStripMenuItem.Name = "ThisRecordToolStripMenuItem"
        Me.ThisRecordToolStripMenuItem.Size = New System.Drawing.Size(230, 24)
        Me.ThisRecordToolStripMenuItem.Text = "This record"
        '
        'mnuToolsValidateHandleList
        '
        Me.mnuToolsValidateHandleList.Name = "mnuToolsValidateHandleList"
        Me.mnuToolsValidateHandleList.Size = New System.Drawing.Size(316, 24)
        Me.mnuToolsValidateHandleList.Text = "Validate handle list"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(313, 6)
        '
        'mnuToolsValidateRecordAccess
        '
        Me.mnuToolsValidateRecordAccess.Name = "mnuToolsValidateRecordAccess"
        Me.mnuToolsValidateRecordAccess.Size = New System.Drawing.Size(316, 24)
        Me.mnuToolsValidateRecordAccess.Text = "Validate record access"
        '
        'mnuToolsValidateRecordAccessWithDebug
        '
        Me.mnuToolsValidateRecordAccessWithDebug.Name = "mnuToolsValidateRecordAccessWithDebug"
        Me.mnuToolsValidateRecordAccessWithDebug.Size = New System.Drawing.Size(316, 24)
        Me.mnuToolsValidateRecordAccessWithDebug.Text = "Validate record access - with Debug"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(227, 6)
        '
        'mnuGlobalReplaceHandles
        '
        Me.mnuGlobalReplaceHandles.Name = "mnuGlobalReplaceHandles"
        Me.mnuGlobalReplaceHandles.Size = New System.Drawing.Size(230, 24)
        Me.mnuGlobalReplaceHandles.Text = "Global replace handles"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "Help"
        '
        'panelDeleted
        '
        Me.panelDeleted.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDeleted.Controls.Add(Me.lblDeleted)
        Me.panelDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDeleted.ForeColor = System.Drawing.Color.Red
        Me.panelDeleted.Location = New System.Drawing.Point(0, 276)
        Me.panelDeleted.Margin = New System.Windows.Forms.Padding(4)
        Me.panelDeleted.Name = "panelDeleted"
        Me.panelDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDeleted.Size = New System.Drawing.Size(460, 34)
        Me.panelDeleted.TabIndex = 37
        Me.panelDeleted.Text = "panelDeleted"
        '
        'lblDeleted
        '
        Me.lblDeleted.BackColor = System.Drawing.Color.Transparent
        Me.lblDeleted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleted.ForeColor = System.Drawing.Color.Red
        Me.lblDeleted.Location = New System.Drawing.Point(0, 0)
        Me.lblDeleted.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeleted.Name = "lblDeleted"
        Me.lblDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleted.Size = New System.Drawing.Size(460, 34)
        Me.lblDeleted.TabIndex = 0
        Me.lblDeleted.Text = "RECORD MARKED AS DELETED"
        Me.lblDeleted.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBoxFlagsBottom
        '
        Me.GroupBoxFlagsBottom.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxFlagsBottom.Controls.Add(Me.chkSexDependent)
        Me.GroupBoxFlagsBottom.Controls.Add(Me.chkMirrorSame)
        Me.GroupBoxFlagsBottom.Controls.Add(Me.chkGetoutGenerated)
        Me.GroupBoxFlagsBottom.Controls.Add(Me.lblHex)
        Me.GroupBoxFlagsBottom.Controls.Add(Me.lblResolve)
        Me.GroupBoxFlagsBottom.Controls.Add(Me.lblAsymmetric)
        Me.GroupBoxFlagsBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxFlagsBottom.Location = New System.Drawing.Point(632, 433)
        Me.GroupBoxFlagsBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxFlagsBottom.Name = "GroupBoxFlagsBottom"
        Me.GroupBoxFlagsBottom.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFlagsBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFlagsBottom.Size = New System.Drawing.Size(201, 169)
        Me.GroupBoxFlagsBottom.TabIndex = 12
        Me.GroupBoxFlagsBottom.TabStop = False
        Me.GroupBoxFlagsBottom.Text = "Flags"
        '
        'chkSexDependent
        '
        Me.chkSexDependent.BackColor = System.Drawing.Color.Transparent
        Me.chkSexDependent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSexDependent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSexDependent.Location = New System.Drawing.Point(24, 132)
        Me.chkSexDependent.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSexDependent.Name = "chkSexDependent"
        Me.chkSexDependent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSexDependent.Size = New System.Drawing.Size(173, 21)
        Me.chkSexDependent.TabIndex = 8
        Me.chkSexDependent.Text = "Sex-dependent"
        Me.chkSexDependent.UseVisualStyleBackColor = False
        '
        'chkMirrorSame
        '
        Me.chkMirrorSame.BackColor = System.Drawing.Color.Transparent
        Me.chkMirrorSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMirrorSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMirrorSame.Location = New System.Drawing.Point(24, 113)
        Me.chkMirrorSame.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMirrorSame.Name = "chkMirrorSame"
        Me.chkMirrorSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMirrorSame.Size = New System.Drawing.Size(173, 21)
        Me.chkMirrorSame.TabIndex = 7
        Me.chkMirrorSame.Text = "Mirror same"
        Me.chkMirrorSame.UseVisualStyleBackColor = False
        '
        'lblHex
        '
        Me.lblHex.BackColor = System.Drawing.SystemColors.Window
        Me.lblHex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHex.Location = New System.Drawing.Point(21, 50)
        Me.lblHex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHex.Name = "lblHex"
        Me.lblHex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHex.Size = New System.Drawing.Size(151, 20)
        Me.lblHex.TabIndex = 2
        Me.lblHex.Text = " Hex squares"
        '
        'lblResolve
        '
        Me.lblResolve.BackColor = System.Drawing.SystemColors.Window
        Me.lblResolve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolve.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResolve.Location = New System.Drawing.Point(21, 70)
        Me.lblResolve.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResolve.Name = "lblResolve"
        Me.lblResolve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolve.Size = New System.Drawing.Size(151, 20)
        Me.lblResolve.TabIndex = 4
        Me.lblResolve.Text = " Resolve"
        '
        'lblAsymmetric
        '
        Me.lblAsymmetric.BackColor = System.Drawing.SystemColors.Window
        Me.lblAsymmetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAsymmetric.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAsymmetric.Location = New System.Drawing.Point(21, 30)
        Me.lblAsymmetric.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAsymmetric.Name = "lblAsymmetric"
        Me.lblAsymmetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAsymmetric.Size = New System.Drawing.Size(151, 20)
        Me.lblAsymmetric.TabIndex = 0
        Me.lblAsymmetric.Text = " Asymmetric"
        '
        'PictureBefore
        '
        Me.PictureBefore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBefore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBefore.Location = New System.Drawing.Point(491, 246)
        Me.PictureBefore.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBefore.Name = "PictureBefore"
        Me.PictureBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureBefore.Size = New System.Drawing.Size(44, 60)
        Me.PictureBefore.TabIndex = 16
        Me.PictureBefore.TabStop = False
        '
        'PictureAfter
        '
        Me.PictureAfter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureAfter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureAfter.Location = New System.Drawing.Point(576, 246)
        Me.PictureAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureAfter.Name = "PictureAfter"
        Me.PictureAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureAfter.Size = New System.Drawing.Size(44, 60)
        Me.PictureAfter.TabIndex = 15
        Me.PictureAfter.TabStop = False
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'GroupBoxFlagsTop
        '
        Me.GroupBoxFlagsTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkAftCircular)
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkBefCircular)
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkNoFuzzy)
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkNonStandard)
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkPrivate)
        Me.GroupBoxFlagsTop.Controls.Add(Me.chkProtected)
        Me.GroupBoxFlagsTop.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxFlagsTop.Location = New System.Drawing.Point(683, 20)
        Me.GroupBoxFlagsTop.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxFlagsTop.Name = "GroupBoxFlagsTop"
        Me.GroupBoxFlagsTop.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFlagsTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFlagsTop.Size = New System.Drawing.Size(161, 167)
        Me.GroupBoxFlagsTop.TabIndex = 3
        Me.GroupBoxFlagsTop.TabStop = False
        '
        'chkAftCircular
        '
        Me.chkAftCircular.BackColor = System.Drawing.Color.Transparent
        Me.chkAftCircular.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAftCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAftCircular.Location = New System.Drawing.Point(21, 138)
        Me.chkAftCircular.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAftCircular.Name = "chkAftCircular"
        Me.chkAftCircular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAftCircular.Size = New System.Drawing.Size(140, 21)
        Me.chkAftCircular.TabIndex = 74
        Me.chkAftCircular.Text = "Aft Circular"
        Me.chkAftCircular.UseVisualStyleBackColor = False
        '
        'chkBefCircular
        '
        Me.chkBefCircular.BackColor = System.Drawing.Color.Transparent
        Me.chkBefCircular.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBefCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBefCircular.Location = New System.Drawing.Point(21, 113)
        Me.chkBefCircular.Margin = New System.Windows.Forms.Padding(4)
        Me.chkBefCircular.Name = "chkBefCircular"
        Me.chkBefCircular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBefCircular.Size = New System.Drawing.Size(140, 21)
        Me.chkBefCircular.TabIndex = 73
        Me.chkBefCircular.Text = "Bef Circular"
        Me.chkBefCircular.UseVisualStyleBackColor = False
        '
        'GroupBoxFields
        '
        Me.GroupBoxFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxFields.Controls.Add(Me.comboMaxNBeat)
        Me.GroupBoxFields.Controls.Add(Me.comboMinNBeat)
        Me.GroupBoxFields.Controls.Add(Me.txtTag)
        Me.GroupBoxFields.Controls.Add(Me.comboPriority)
        Me.GroupBoxFields.Controls.Add(Me.lblTag)
        Me.GroupBoxFields.Controls.Add(Me.lblTo)
        Me.GroupBoxFields.Controls.Add(Me.lblNBeats)
        Me.GroupBoxFields.Controls.Add(Me.lblPriority)
        Me.GroupBoxFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxFields.Location = New System.Drawing.Point(11, 59)
        Me.GroupBoxFields.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxFields.Name = "GroupBoxFields"
        Me.GroupBoxFields.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFields.Size = New System.Drawing.Size(247, 113)
        Me.GroupBoxFields.TabIndex = 2
        Me.GroupBoxFields.TabStop = False
        '
        'comboMaxNBeat
        '
        Me.comboMaxNBeat.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxNBeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxNBeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxNBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxNBeat.Location = New System.Drawing.Point(171, 52)
        Me.comboMaxNBeat.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMaxNBeat.Name = "comboMaxNBeat"
        Me.comboMaxNBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxNBeat.Size = New System.Drawing.Size(64, 24)
        Me.comboMaxNBeat.TabIndex = 6
        '
        'comboMinNBeat
        '
        Me.comboMinNBeat.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinNBeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinNBeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinNBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinNBeat.Location = New System.Drawing.Point(75, 52)
        Me.comboMinNBeat.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMinNBeat.Name = "comboMinNBeat"
        Me.comboMinNBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinNBeat.Size = New System.Drawing.Size(64, 24)
        Me.comboMinNBeat.TabIndex = 4
        '
        'txtTag
        '
        Me.txtTag.AcceptsReturn = True
        Me.txtTag.BackColor = System.Drawing.SystemColors.Window
        Me.txtTag.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTag.Location = New System.Drawing.Point(75, 86)
        Me.txtTag.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTag.MaxLength = 0
        Me.txtTag.Name = "txtTag"
        Me.txtTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTag.Size = New System.Drawing.Size(160, 22)
        Me.txtTag.TabIndex = 8
        Me.txtTag.Text = "txtTag"
        '
        'comboPriority
        '
        Me.comboPriority.BackColor = System.Drawing.SystemColors.Window
        Me.comboPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPriority.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboPriority.Location = New System.Drawing.Point(75, 17)
        Me.comboPriority.Margin = New System.Windows.Forms.Padding(4)
        Me.comboPriority.Name = "comboPriority"
        Me.comboPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboPriority.Size = New System.Drawing.Size(107, 24)
        Me.comboPriority.TabIndex = 1
        '
        'lblTag
        '
        Me.lblTag.BackColor = System.Drawing.Color.Transparent
        Me.lblTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTag.Location = New System.Drawing.Point(11, 89)
        Me.lblTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTag.Size = New System.Drawing.Size(65, 21)
        Me.lblTag.TabIndex = 7
        Me.lblTag.Text = "Tag"
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(139, 54)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(33, 21)
        Me.lblTo.TabIndex = 5
        Me.lblTo.Text = "to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNBeats
        '
        Me.lblNBeats.BackColor = System.Drawing.Color.Transparent
        Me.lblNBeats.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNBeats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNBeats.Location = New System.Drawing.Point(11, 54)
        Me.lblNBeats.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNBeats.Name = "lblNBeats"
        Me.lblNBeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNBeats.Size = New System.Drawing.Size(65, 21)
        Me.lblNBeats.TabIndex = 3
        Me.lblNBeats.Text = "Beats"
        '
        'lblPriority
        '
        Me.lblPriority.BackColor = System.Drawing.Color.Transparent
        Me.lblPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriority.Location = New System.Drawing.Point(11, 20)
        Me.lblPriority.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriority.Size = New System.Drawing.Size(65, 21)
        Me.lblPriority.TabIndex = 0
        Me.lblPriority.Text = "Priority"
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(765, 203)
        Me.lblLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(66, 20)
        Me.lblLevel.TabIndex = 6
        Me.lblLevel.Text = "lblLevel"
        Me.lblLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblResolvedName
        '
        Me.lblResolvedName.AutoSize = True
        Me.lblResolvedName.BackColor = System.Drawing.SystemColors.Info
        Me.lblResolvedName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResolvedName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolvedName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResolvedName.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblResolvedName.Location = New System.Drawing.Point(353, 69)
        Me.lblResolvedName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResolvedName.Name = "lblResolvedName"
        Me.lblResolvedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolvedName.Size = New System.Drawing.Size(166, 27)
        Me.lblResolvedName.TabIndex = 4
        Me.lblResolvedName.Text = "lblResolvedName"
        Me.lblResolvedName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImageMax
        '
        Me.ImageMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageMax.Image = CType(resources.GetObject("ImageMax.Image"), System.Drawing.Image)
        Me.ImageMax.Location = New System.Drawing.Point(96, 354)
        Me.ImageMax.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageMax.Name = "ImageMax"
        Me.ImageMax.Size = New System.Drawing.Size(32, 30)
        Me.ImageMax.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageMax.TabIndex = 40
        Me.ImageMax.TabStop = False
        '
        'lblInvisible
        '
        Me.lblInvisible.BackColor = System.Drawing.Color.Transparent
        Me.lblInvisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvisible.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInvisible.Location = New System.Drawing.Point(0, 30)
        Me.lblInvisible.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInvisible.Name = "lblInvisible"
        Me.lblInvisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvisible.Size = New System.Drawing.Size(108, 41)
        Me.lblInvisible.TabIndex = 10
        '
        'lblBigHeader
        '
        Me.lblBigHeader.AutoSize = True
        Me.lblBigHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblBigHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBigHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBigHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBigHeader.Location = New System.Drawing.Point(485, 364)
        Me.lblBigHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBigHeader.Name = "lblBigHeader"
        Me.lblBigHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBigHeader.Size = New System.Drawing.Size(45, 20)
        Me.lblBigHeader.TabIndex = 8
        Me.lblBigHeader.Text = "After"
        Me.lblBigHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSmallHeader
        '
        Me.lblSmallHeader.AutoSize = True
        Me.lblSmallHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSmallHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSmallHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmallHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSmallHeader.Location = New System.Drawing.Point(71, 177)
        Me.lblSmallHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSmallHeader.Name = "lblSmallHeader"
        Me.lblSmallHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSmallHeader.Size = New System.Drawing.Size(59, 20)
        Me.lblSmallHeader.TabIndex = 5
        Me.lblSmallHeader.Text = "Before"
        Me.lblSmallHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImageMin
        '
        Me.ImageMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageMin.Image = CType(resources.GetObject("ImageMin.Image"), System.Drawing.Image)
        Me.ImageMin.Location = New System.Drawing.Point(53, 354)
        Me.ImageMin.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageMin.Name = "ImageMin"
        Me.ImageMin.Size = New System.Drawing.Size(32, 30)
        Me.ImageMin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageMin.TabIndex = 41
        Me.ImageMin.TabStop = False
        '
        'cmdMinMax
        '
        Me.cmdMinMax.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdMinMax.Location = New System.Drawing.Point(11, 353)
        Me.cmdMinMax.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMinMax.Name = "cmdMinMax"
        Me.cmdMinMax.Size = New System.Drawing.Size(33, 31)
        Me.cmdMinMax.TabIndex = 7
        Me.cmdMinMax.UseVisualStyleBackColor = False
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
        Me.InProgressControl1.Location = New System.Drawing.Point(53, 394)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 9
        Me.InProgressControl1.Visible = False
        '
        'GridControl1
        '
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(53, 561)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(273, 73)
        Me.GridControl1.TabIndex = 10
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
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuValidateHandleList2, Me.ToolStripMenuItem4, Me.mnuValidateRecordAccess2, Me.mnuValidateRecordAccessDebug2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(321, 82)
        '
        'mnuValidateHandleList2
        '
        Me.mnuValidateHandleList2.Name = "mnuValidateHandleList2"
        Me.mnuValidateHandleList2.Size = New System.Drawing.Size(320, 24)
        Me.mnuValidateHandleList2.Text = "Validate handle list"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(317, 6)
        '
        'mnuValidateRecordAccess2
        '
        Me.mnuValidateRecordAccess2.Name = "mnuValidateRecordAccess2"
        Me.mnuValidateRecordAccess2.Size = New System.Drawing.Size(320, 24)
        Me.mnuValidateRecordAccess2.Text = "Validate record access"
        '
        'mnuValidateRecordAccessDebug2
        '
        Me.mnuValidateRecordAccessDebug2.Name = "mnuValidateRecordAccessDebug2"
        Me.mnuValidateRecordAccessDebug2.Size = New System.Drawing.Size(320, 24)
        Me.mnuValidateRecordAccessDebug2.Text = "Validate record access  - with Debug"
        '
        'cmdHexAdjust
        '
        Me.cmdHexAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHexAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHexAdjust.Location = New System.Drawing.Point(379, 201)
        Me.cmdHexAdjust.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHexAdjust.Name = "cmdHexAdjust"
        Me.cmdHexAdjust.Size = New System.Drawing.Size(140, 26)
        Me.cmdHexAdjust.TabIndex = 42
        Me.cmdHexAdjust.Text = "F8 - Hex Adjust"
        Me.cmdHexAdjust.UseVisualStyleBackColor = False
        '
        'lblMasterId
        '
        Me.lblMasterId.AutoSize = True
        Me.lblMasterId.BackColor = System.Drawing.SystemColors.Info
        Me.lblMasterId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMasterId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasterId.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblMasterId.Location = New System.Drawing.Point(384, 96)
        Me.lblMasterId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMasterId.Name = "lblMasterId"
        Me.lblMasterId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMasterId.Size = New System.Drawing.Size(107, 25)
        Me.lblMasterId.TabIndex = 43
        Me.lblMasterId.Text = "lblMasterId"
        Me.lblMasterId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuHelp
        '
        Me.ContextMenuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupHelpView, Me.mnuPopupHelpFields})
        Me.ContextMenuHelp.Name = "PopupHelp"
        Me.ContextMenuHelp.Size = New System.Drawing.Size(259, 52)
        '
        'mnuPopupHelpView
        '
        Me.mnuPopupHelpView.Name = "mnuPopupHelpView"
        Me.mnuPopupHelpView.Size = New System.Drawing.Size(258, 24)
        Me.mnuPopupHelpView.Text = "Snapshot - View"
        '
        'mnuPopupHelpFields
        '
        Me.mnuPopupHelpFields.Name = "mnuPopupHelpFields"
        Me.mnuPopupHelpFields.Size = New System.Drawing.Size(258, 24)
        Me.mnuPopupHelpFields.Text = "Snapshot - Fields and Flags"
        '
        'frmSnapViewRec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(855, 638)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.lblMasterId)
        Me.Controls.Add(Me.cmdHexAdjust)
        Me.Controls.Add(Me.lblResolvedName)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.cmdMinMax)
        Me.Controls.Add(Me.GroupBoxFlagsTop)
        Me.Controls.Add(Me.panelDeleted)
        Me.Controls.Add(Me.GroupBoxFlagsBottom)
        Me.Controls.Add(Me.PictureBefore)
        Me.Controls.Add(Me.PictureAfter)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.GroupBoxFields)
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.ImageMax)
        Me.Controls.Add(Me.lblInvisible)
        Me.Controls.Add(Me.lblBigHeader)
        Me.Controls.Add(Me.lblSmallHeader)
        Me.Controls.Add(Me.ImageMin)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(197, 184)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSnapViewRec"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "View Snapshot Record"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelDeleted.ResumeLayout(False)
        Me.GroupBoxFlagsBottom.ResumeLayout(False)
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFlagsTop.ResumeLayout(False)
        Me.GroupBoxFields.ResumeLayout(False)
        Me.GroupBoxFields.PerformLayout()
        CType(Me.ImageMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
