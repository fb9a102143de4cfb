Partial Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSqdbRangeDisplay))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdNoGrouping = New System.Windows.Forms.Button
        Me.cmdTryACall = New System.Windows.Forms.Button
        Me.cmdFindViaCallWithPrefix = New System.Windows.Forms.Button
        Me.cmdFindViaSnapshot = New System.Windows.Forms.Button
        Me.cmdClearCall = New System.Windows.Forms.Button
        Me.cmdAfterOpen = New System.Windows.Forms.Button
        Me.cmdAfterClose = New System.Windows.Forms.Button
        Me.cmdShowProgression = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddRec = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyTextToClipboard = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefUseAndInsert = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUseAndInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashREM = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRemoveRecFromList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashDeleteAll = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUnDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefExit = New System.Windows.Forms.ToolStripSeparator
        Me.mnuProofread = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSnippetGraphics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashJIO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHidden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHiddenUse2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHiddenDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHiddenEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHiddenParse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHiddenProofread = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHiddenDash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHiddenDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChangeDb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashAftChangeDatabase = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRedoFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBeforeFind = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFindPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsGenerateGetoutsFromCurrentPosition = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsMS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsPlus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsA1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsA2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsC1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsC2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsC3A = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsC3B = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsReplaceText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUseNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUseQuickie = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewProgression = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashVE = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewBitmapBefore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBitmapAfter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewSnapshot = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashLimitOnLevel = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLimitOnLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDash33 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.rtfPreviousCall = New System.Windows.Forms.RichTextBox
        Me.panelFindVia = New System.Windows.Forms.Panel
        Me.panelGrouping = New System.Windows.Forms.Panel
        Me.panelNSelected = New System.Windows.Forms.Panel
        Me.lblNSelected = New System.Windows.Forms.Label
        Me.panelLevel = New System.Windows.Forms.Panel
        Me.cmdC3B = New System.Windows.Forms.Button
        Me.cmdC3A = New System.Windows.Forms.Button
        Me.cmdC2 = New System.Windows.Forms.Button
        Me.cmdMainstream = New System.Windows.Forms.Button
        Me.cmdC1 = New System.Windows.Forms.Button
        Me.cmdPlus = New System.Windows.Forms.Button
        Me.cmdA2 = New System.Windows.Forms.Button
        Me.cmdA1 = New System.Windows.Forms.Button
        Me.panelLowerButtons = New System.Windows.Forms.Panel
        Me.cmdUseAndInsert = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.panelDeleted = New System.Windows.Forms.Panel
        Me.lblDeleted = New System.Windows.Forms.Label
        Me.panelResolve = New System.Windows.Forms.Panel
        Me.cmdHome = New System.Windows.Forms.Button
        Me.cmdRLG = New System.Windows.Forms.Button
        Me.cmdLA = New System.Windows.Forms.Button
        Me.cmdProm = New System.Windows.Forms.Button
        Me.TimerUse = New System.Windows.Forms.Timer(Me.components)
        Me.panelTryCall = New System.Windows.Forms.Panel
        Me.PictureBefore = New System.Windows.Forms.PictureBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.GroupBoxCurrentRecord = New System.Windows.Forms.GroupBox
        Me.cmdProofread = New System.Windows.Forms.Button
        Me.chkPrivate = New System.Windows.Forms.CheckBox
        Me.lblLevelHeader = New System.Windows.Forms.Label
        Me.lblLevelValue = New System.Windows.Forms.Label
        Me.lblUseCountHeader = New System.Windows.Forms.Label
        Me.lblUseCount = New System.Windows.Forms.Label
        Me.lblAuthorHeader = New System.Windows.Forms.Label
        Me.lblLastLevelValue = New System.Windows.Forms.Label
        Me.lblLastLevelHeader = New System.Windows.Forms.Label
        Me.lblProofValue = New System.Windows.Forms.Label
        Me.lblQuickieValue = New System.Windows.Forms.Label
        Me.lblProofHeader = New System.Windows.Forms.Label
        Me.lblQuickieHeader = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblAuthorValue = New System.Windows.Forms.Label
        Me.lblDateValue = New System.Windows.Forms.Label
        Me.txtPermNumber = New System.Windows.Forms.TextBox
        Me.chkLimitOnLevel = New System.Windows.Forms.CheckBox
        Me.lblRecordNumber2 = New System.Windows.Forms.Label
        Me.lblMasterID = New System.Windows.Forms.Label
        Me.lblPreviousCall = New System.Windows.Forms.Label
        Me.lblRecordNumber = New System.Windows.Forms.Label
        Me.lblPreviousCallHeader = New System.Windows.Forms.Label
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuViewProgression2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditRecord2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRecord2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyTextToClipboard2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuProofread2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSnippetGraphics2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParse2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRemoveRecFromList2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewBitmapBefore2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewBitmapAfter2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.PictureAfter = New System.Windows.Forms.PictureBox
        Me.lblHelpRed = New System.Windows.Forms.Label
        Me.lblHelpBold = New System.Windows.Forms.Label
        Me.lblHelpItalic = New System.Windows.Forms.Label
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.lblAfter = New System.Windows.Forms.Label
        Me.lblHiddenError = New System.Windows.Forms.Label
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.cmdNorleniaGenerateAll = New System.Windows.Forms.Button
        Me.MainMenu1.SuspendLayout()
        Me.panelFindVia.SuspendLayout()
        Me.panelGrouping.SuspendLayout()
        Me.panelNSelected.SuspendLayout()
        Me.panelLevel.SuspendLayout()
        Me.panelLowerButtons.SuspendLayout()
        Me.panelDeleted.SuspendLayout()
        Me.panelResolve.SuspendLayout()
        Me.panelTryCall.SuspendLayout()
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxCurrentRecord.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdNoGrouping
        '
        Me.cmdNoGrouping.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdNoGrouping.Location = New System.Drawing.Point(0, 0)
        Me.cmdNoGrouping.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNoGrouping.Name = "cmdNoGrouping"
        Me.cmdNoGrouping.Size = New System.Drawing.Size(33, 31)
        Me.cmdNoGrouping.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.cmdNoGrouping, "Turn off grouping")
        Me.cmdNoGrouping.UseVisualStyleBackColor = False
        '
        'cmdTryACall
        '
        Me.cmdTryACall.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTryACall.Location = New System.Drawing.Point(0, 0)
        Me.cmdTryACall.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTryACall.Name = "cmdTryACall"
        Me.cmdTryACall.Size = New System.Drawing.Size(33, 31)
        Me.cmdTryACall.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.cmdTryACall, "Execute a call (before the Getout)")
        Me.cmdTryACall.UseVisualStyleBackColor = False
        '
        'cmdFindViaCallWithPrefix
        '
        Me.cmdFindViaCallWithPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindViaCallWithPrefix.Location = New System.Drawing.Point(0, 0)
        Me.cmdFindViaCallWithPrefix.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFindViaCallWithPrefix.Name = "cmdFindViaCallWithPrefix"
        Me.cmdFindViaCallWithPrefix.Size = New System.Drawing.Size(108, 31)
        Me.cmdFindViaCallWithPrefix.TabIndex = 75
        Me.cmdFindViaCallWithPrefix.Text = "Prefix+Call"
        Me.cmdFindViaCallWithPrefix.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFindViaCallWithPrefix, "Find calls (via Prefix + Call)")
        Me.cmdFindViaCallWithPrefix.UseVisualStyleBackColor = False
        '
        'cmdFindViaSnapshot
        '
        Me.cmdFindViaSnapshot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindViaSnapshot.Location = New System.Drawing.Point(128, 0)
        Me.cmdFindViaSnapshot.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFindViaSnapshot.Name = "cmdFindViaSnapshot"
        Me.cmdFindViaSnapshot.Size = New System.Drawing.Size(108, 31)
        Me.cmdFindViaSnapshot.TabIndex = 76
        Me.cmdFindViaSnapshot.Text = "Snapshot"
        Me.cmdFindViaSnapshot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFindViaSnapshot, "Find calls (via Snapshot Database)")
        Me.cmdFindViaSnapshot.UseVisualStyleBackColor = False
        '
        'cmdClearCall
        '
        Me.cmdClearCall.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClearCall.Location = New System.Drawing.Point(33, 0)
        Me.cmdClearCall.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearCall.Name = "cmdClearCall"
        Me.cmdClearCall.Size = New System.Drawing.Size(33, 31)
        Me.cmdClearCall.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.cmdClearCall, "Clear added calls")
        Me.cmdClearCall.UseVisualStyleBackColor = False
        '
        'cmdAfterOpen
        '
        Me.cmdAfterOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterOpen.Image = CType(resources.GetObject("cmdAfterOpen.Image"), System.Drawing.Image)
        Me.cmdAfterOpen.Location = New System.Drawing.Point(600, 491)
        Me.cmdAfterOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterOpen.Name = "cmdAfterOpen"
        Me.cmdAfterOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterOpen.TabIndex = 76
        Me.cmdAfterOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterOpen, "Show after picture")
        Me.cmdAfterOpen.UseVisualStyleBackColor = False
        '
        'cmdAfterClose
        '
        Me.cmdAfterClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterClose.Image = CType(resources.GetObject("cmdAfterClose.Image"), System.Drawing.Image)
        Me.cmdAfterClose.Location = New System.Drawing.Point(563, 491)
        Me.cmdAfterClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterClose.Name = "cmdAfterClose"
        Me.cmdAfterClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterClose.TabIndex = 75
        Me.cmdAfterClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterClose, "Hide after picture")
        Me.cmdAfterClose.UseVisualStyleBackColor = False
        '
        'cmdShowProgression
        '
        Me.cmdShowProgression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowProgression.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowProgression.Image = CType(resources.GetObject("cmdShowProgression.Image"), System.Drawing.Image)
        Me.cmdShowProgression.Location = New System.Drawing.Point(637, 491)
        Me.cmdShowProgression.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShowProgression.Name = "cmdShowProgression"
        Me.cmdShowProgression.Size = New System.Drawing.Size(29, 27)
        Me.cmdShowProgression.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.cmdShowProgression, "Show Progression")
        Me.cmdShowProgression.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuFind, Me.mnuGrid, Me.mnuTools, Me.mnuUse, Me.mnuView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(884, 28)
        Me.MainMenu1.TabIndex = 73
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddRec, Me.mnuEditRecord, Me.mnuViewRecord, Me.mnuCopyTextToClipboard, Me.mnuDashBefUseAndInsert, Me.mnuUseAndInsert, Me.mnuDashREM, Me.mnuRemoveRecFromList, Me.mnuDelete, Me.mnuDashDeleteAll, Me.mnuDeleteAll, Me.mnuUnDeleteAll, Me.mnuDashBefExit, Me.mnuProofread, Me.mnuEditSnippetGraphics, Me.mnuParse, Me.mnuDashJIO, Me.mnuClose, Me.mnuHidden})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuAddRec
        '
        Me.mnuAddRec.Name = "mnuAddRec"
        Me.mnuAddRec.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuAddRec.Size = New System.Drawing.Size(298, 24)
        Me.mnuAddRec.Text = "New record"
        '
        'mnuEditRecord
        '
        Me.mnuEditRecord.Name = "mnuEditRecord"
        Me.mnuEditRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditRecord.Size = New System.Drawing.Size(298, 24)
        Me.mnuEditRecord.Text = "Edit selected record"
        '
        'mnuViewRecord
        '
        Me.mnuViewRecord.Name = "mnuViewRecord"
        Me.mnuViewRecord.Size = New System.Drawing.Size(298, 24)
        Me.mnuViewRecord.Text = "View selected record"
        '
        'mnuCopyTextToClipboard
        '
        Me.mnuCopyTextToClipboard.Name = "mnuCopyTextToClipboard"
        Me.mnuCopyTextToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuCopyTextToClipboard.Size = New System.Drawing.Size(298, 24)
        Me.mnuCopyTextToClipboard.Text = "Copy text to clipboard"
        '
        'mnuDashBefUseAndInsert
        '
        Me.mnuDashBefUseAndInsert.Name = "mnuDashBefUseAndInsert"
        Me.mnuDashBefUseAndInsert.Size = New System.Drawing.Size(295, 6)
        '
        'mnuUseAndInsert
        '
        Me.mnuUseAndInsert.Name = "mnuUseAndInsert"
        Me.mnuUseAndInsert.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuUseAndInsert.Size = New System.Drawing.Size(298, 24)
        Me.mnuUseAndInsert.Text = "Use and Insert"
        '
        'mnuDashREM
        '
        Me.mnuDashREM.Name = "mnuDashREM"
        Me.mnuDashREM.Size = New System.Drawing.Size(295, 6)
        '
        'mnuRemoveRecFromList
        '
        Me.mnuRemoveRecFromList.Name = "mnuRemoveRecFromList"
        Me.mnuRemoveRecFromList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRemoveRecFromList.Size = New System.Drawing.Size(298, 24)
        Me.mnuRemoveRecFromList.Text = "Remove from list"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete.Size = New System.Drawing.Size(298, 24)
        Me.mnuDelete.Text = "Toggle delete"
        '
        'mnuDashDeleteAll
        '
        Me.mnuDashDeleteAll.Name = "mnuDashDeleteAll"
        Me.mnuDashDeleteAll.Size = New System.Drawing.Size(295, 6)
        '
        'mnuDeleteAll
        '
        Me.mnuDeleteAll.Name = "mnuDeleteAll"
        Me.mnuDeleteAll.Size = New System.Drawing.Size(298, 24)
        Me.mnuDeleteAll.Text = "<Delete all records>"
        '
        'mnuUnDeleteAll
        '
        Me.mnuUnDeleteAll.Name = "mnuUnDeleteAll"
        Me.mnuUnDeleteAll.Size = New System.Drawing.Size(298, 24)
        Me.mnuUnDeleteAll.Text = "<Un-delete all records>"
        '
        'mnuDashBefExit
        '
        Me.mnuDashBefExit.Name = "mnuDashBefExit"
        Me.mnuDashBefExit.Size = New System.Drawing.Size(295, 6)
        '
        'mnuProofread
        '
        Me.mnuProofread.Name = "mnuProofread"
        Me.mnuProofread.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuProofread.Size = New System.Drawing.Size(298, 24)
        Me.mnuProofread.Text = FIELDNAME_PROOFREAD
        '
        'mnuEditSnippetGraphics
        '
        Me.mnuEditSnippetGraphics.Name = "mnuEditSnippetGraphics"
        Me.mnuEditSnippetGraphics.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuEditSnippetGraphics.Size = New System.Drawing.Size(298, 24)
        Me.mnuEditSnippetGraphics.Text = "Proofread Snippet  [Graphics]"
        '
        'mnuParse
        '
        Me.mnuParse.Name = "mnuParse"
        Me.mnuParse.Size = New System.Drawing.Size(298, 24)
        Me.mnuParse.Text = "&Parse"
        '
        'mnuDashJIO
        '
        Me.mnuDashJIO.Name = "mnuDashJIO"
        Me.mnuDashJIO.Size = New System.Drawing.Size(295, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(298, 24)
        Me.mnuClose.Text = "&Close"
        '
        'mnuHidden
        '
        Me.mnuHidden.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenUse2, Me.mnuHiddenDash1, Me.mnuHiddenEdit, Me.mnuHiddenParse, Me.mnuHiddenProofread, Me.mnuHiddenDash2, Me.mnuHiddenDelete})
        Me.mnuHidden.Name = "mnuHidden"
        Me.mnuHidden.Size = New System.Drawing.Size(298, 24)
        Me.mnuHidden.Text = "Hidden"
        Me.mnuHidden.Visible = False
        '
        'mnuHiddenUse2
        '
        Me.mnuHiddenUse2.Name = "mnuHiddenUse2"
        Me.mnuHiddenUse2.Size = New System.Drawing.Size(171, 24)
        Me.mnuHiddenUse2.Text = "&Use and insert"
        '
        'mnuHiddenDash1
        '
        Me.mnuHiddenDash1.Name = "mnuHiddenDash1"
        Me.mnuHiddenDash1.Size = New System.Drawing.Size(168, 6)
        '
        'mnuHiddenEdit
        '
        Me.mnuHiddenEdit.Name = "mnuHiddenEdit"
        Me.mnuHiddenEdit.Size = New System.Drawing.Size(171, 24)
        Me.mnuHiddenEdit.Text = "Edit"
        '
        'mnuHiddenParse
        '
        Me.mnuHiddenParse.Name = "mnuHiddenParse"
        Me.mnuHiddenParse.Size = New System.Drawing.Size(171, 24)
        Me.mnuHiddenParse.Text = "Parse"
        '
        'mnuHiddenProofread
        '
        Me.mnuHiddenProofread.Name = "mnuHiddenProofread"
        Me.mnuHiddenProofread.Size = New System.Drawing.Size(171, 24)
        Me.mnuHiddenProofread.Text = FIELDNAME_PROOFREAD
        '
        'mnuHiddenDash2
        '
        Me.mnuHiddenDash2.Name = "mnuHiddenDash2"
        Me.mnuHiddenDash2.Size = New System.Drawing.Size(168, 6)
        '
        'mnuHiddenDelete
        '
        Me.mnuHiddenDelete.Name = "mnuHiddenDelete"
        Me.mnuHiddenDelete.Size = New System.Drawing.Size(171, 24)
        Me.mnuHiddenDelete.Text = "Toggle delete"
        '
        'mnuFind
        '
        Me.mnuFind.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChangeDb, Me.mnuDashAftChangeDatabase, Me.mnuRedoFind, Me.mnuDashBeforeFind, Me.mnuFindPrev, Me.mnuFindNext})
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(49, 24)
        Me.mnuFind.Text = "&Find"
        '
        'mnuChangeDb
        '
        Me.mnuChangeDb.Name = "mnuChangeDb"
        Me.mnuChangeDb.Size = New System.Drawing.Size(224, 24)
        Me.mnuChangeDb.Text = "&Database"
        '
        'mnuDashAftChangeDatabase
        '
        Me.mnuDashAftChangeDatabase.Name = "mnuDashAftChangeDatabase"
        Me.mnuDashAftChangeDatabase.Size = New System.Drawing.Size(221, 6)
        '
        'mnuRedoFind
        '
        Me.mnuRedoFind.Name = "mnuRedoFind"
        Me.mnuRedoFind.Size = New System.Drawing.Size(224, 24)
        Me.mnuRedoFind.Text = "&Change search criteria"
        '
        'mnuDashBeforeFind
        '
        Me.mnuDashBeforeFind.Name = "mnuDashBeforeFind"
        Me.mnuDashBeforeFind.Size = New System.Drawing.Size(221, 6)
        '
        'mnuFindPrev
        '
        Me.mnuFindPrev.Name = "mnuFindPrev"
        Me.mnuFindPrev.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuFindPrev.Size = New System.Drawing.Size(224, 24)
        Me.mnuFindPrev.Text = "Previous perm #"
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuFindNext.Size = New System.Drawing.Size(224, 24)
        Me.mnuFindNext.Text = "Next perm #"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize})
        Me.mnuGrid.Name = "mnuGrid"
        Me.mnuGrid.Size = New System.Drawing.Size(49, 24)
        Me.mnuGrid.Text = "Grid"
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(147, 24)
        Me.mnuGridCustomize.Text = "Customize"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsGenerateGetoutsFromCurrentPosition, Me.mnuToolsReplaceText})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(76, 24)
        Me.mnuTools.Text = "<Tools>"
        '
        'mnuToolsGenerateGetoutsFromCurrentPosition
        '
        Me.mnuToolsGenerateGetoutsFromCurrentPosition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsMS, Me.mnuToolsPlus, Me.mnuToolsA1, Me.mnuToolsA2, Me.mnuToolsC1, Me.mnuToolsC2, Me.mnuToolsC3A, Me.mnuToolsC3B, Me.ToolStripMenuItem6, Me.mnuToolsAll, Me.ToolStripMenuItem1, Me.mnuToolsSelect})
        Me.mnuToolsGenerateGetoutsFromCurrentPosition.Name = "mnuToolsGenerateGetoutsFromCurrentPosition"
        Me.mnuToolsGenerateGetoutsFromCurrentPosition.Size = New System.Drawing.Size(212, 24)
        Me.mnuToolsGenerateGetoutsFromCurrentPosition.Text = "<Generate getouts>"
        '
        'mnuToolsMS
        '
        Me.mnuToolsMS.Name = "mnuToolsMS"
        Me.mnuToolsMS.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsMS.Text = LEVEL_MS
        '
        'mnuToolsPlus
        '
        Me.mnuToolsPlus.Name = "mnuToolsPlus"
        Me.mnuToolsPlus.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsPlus.Text = LEVEL_PL
        '
        'mnuToolsA1
        '
        Me.mnuToolsA1.Name = "mnuToolsA1"
        Me.mnuToolsA1.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsA1.Text = LEVEL_A1
        '
        'mnuToolsA2
        '
        Me.mnuToolsA2.Name = "mnuToolsA2"
        Me.mnuToolsA2.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsA2.Text = LEVEL_A2
        '
        'mnuToolsC1
        '
        Me.mnuToolsC1.Name = "mnuToolsC1"
        Me.mnuToolsC1.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsC1.Text = LEVEL_C1
        '
        'mnuToolsC2
        '
        Me.mnuToolsC2.Name = "mnuToolsC2"
        Me.mnuToolsC2.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsC2.Text = LEVEL_C2
        '
        'mnuToolsC3A
        '
        Me.mnuToolsC3A.Name = "mnuToolsC3A"
        Me.mnuToolsC3A.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsC3A.Text = LEVEL_C3A
        '
        'mnuToolsC3B
        '
        Me.mnuToolsC3B.Name = "mnuToolsC3B"
        Me.mnuToolsC3B.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsC3B.Text = LEVEL_C3B
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(216, 6)
        '
        'mnuToolsAll
        '
        Me.mnuToolsAll.Name = "mnuToolsAll"
        Me.mnuToolsAll.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsAll.Text = "All Levels - Except C4"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(216, 6)
        '
        'mnuToolsSelect
        '
        Me.mnuToolsSelect.Name = "mnuToolsSelect"
        Me.mnuToolsSelect.Size = New System.Drawing.Size(219, 24)
        Me.mnuToolsSelect.Text = "Select Level..."
        '
        'mnuToolsReplaceText
        '
        Me.mnuToolsReplaceText.Name = "mnuToolsReplaceText"
        Me.mnuToolsReplaceText.Size = New System.Drawing.Size(212, 24)
        Me.mnuToolsReplaceText.Text = "<Replace text>"
        '
        'mnuUse
        '
        Me.mnuUse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUseNormal, Me.mnuUseQuickie})
        Me.mnuUse.Name = "mnuUse"
        Me.mnuUse.Size = New System.Drawing.Size(45, 24)
        Me.mnuUse.Text = "&Use"
        '
        'mnuUseNormal
        '
        Me.mnuUseNormal.Name = "mnuUseNormal"
        Me.mnuUseNormal.Size = New System.Drawing.Size(222, 24)
        Me.mnuUseNormal.Text = "Use normally"
        '
        'mnuUseQuickie
        '
        Me.mnuUseQuickie.Name = "mnuUseQuickie"
        Me.mnuUseQuickie.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.mnuUseQuickie.Size = New System.Drawing.Size(222, 24)
        Me.mnuUseQuickie.Text = "Use as quickie"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewProgression, Me.mnuDashVE, Me.mnuViewBitmapBefore, Me.mnuViewBitmapAfter, Me.ToolStripMenuItem7, Me.mnuViewSnapshot, Me.mnuDashLimitOnLevel, Me.mnuLimitOnLevel, Me.mnuDash33, Me.mnuRefresh})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewProgression
        '
        Me.mnuViewProgression.Name = "mnuViewProgression"
        Me.mnuViewProgression.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewProgression.Size = New System.Drawing.Size(225, 24)
        Me.mnuViewProgression.Text = "Show progression"
        '
        'mnuDashVE
        '
        Me.mnuDashVE.Name = "mnuDashVE"
        Me.mnuDashVE.Size = New System.Drawing.Size(222, 6)
        '
        'mnuViewBitmapBefore
        '
        Me.mnuViewBitmapBefore.Name = "mnuViewBitmapBefore"
        Me.mnuViewBitmapBefore.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewBitmapBefore.Size = New System.Drawing.Size(225, 24)
        Me.mnuViewBitmapBefore.Text = "&Before bitmap"
        '
        'mnuViewBitmapAfter
        '
        Me.mnuViewBitmapAfter.Name = "mnuViewBitmapAfter"
        Me.mnuViewBitmapAfter.Size = New System.Drawing.Size(225, 24)
        Me.mnuViewBitmapAfter.Text = "&After bitmap"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(222, 6)
        '
        'mnuViewSnapshot
        '
        Me.mnuViewSnapshot.Name = "mnuViewSnapshot"
        Me.mnuViewSnapshot.Size = New System.Drawing.Size(225, 24)
        Me.mnuViewSnapshot.Text = "Snapshot record"
        '
        'mnuDashLimitOnLevel
        '
        Me.mnuDashLimitOnLevel.Name = "mnuDashLimitOnLevel"
        Me.mnuDashLimitOnLevel.Size = New System.Drawing.Size(222, 6)
        '
        'mnuLimitOnLevel
        '
        Me.mnuLimitOnLevel.Name = "mnuLimitOnLevel"
        Me.mnuLimitOnLevel.Size = New System.Drawing.Size(225, 24)
        Me.mnuLimitOnLevel.Text = "mnuLimitOnLevel"
        '
        'mnuDash33
        '
        Me.mnuDash33.Name = "mnuDash33"
        Me.mnuDash33.Size = New System.Drawing.Size(222, 6)
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRefresh.Size = New System.Drawing.Size(225, 24)
        Me.mnuRefresh.Text = "Refresh"
        '
        'rtfPreviousCall
        '
        Me.rtfPreviousCall.Location = New System.Drawing.Point(223, 209)
        Me.rtfPreviousCall.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfPreviousCall.Multiline = False
        Me.rtfPreviousCall.Name = "rtfPreviousCall"
        Me.rtfPreviousCall.ReadOnly = True
        Me.rtfPreviousCall.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfPreviousCall.Size = New System.Drawing.Size(149, 30)
        Me.rtfPreviousCall.TabIndex = 71
        Me.rtfPreviousCall.TabStop = False
        Me.rtfPreviousCall.Text = "rtfPreviousCall"
        '
        'panelFindVia
        '
        Me.panelFindVia.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFindVia.Controls.Add(Me.cmdFindViaCallWithPrefix)
        Me.panelFindVia.Controls.Add(Me.cmdFindViaSnapshot)
        Me.panelFindVia.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFindVia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFindVia.Location = New System.Drawing.Point(171, 542)
        Me.panelFindVia.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFindVia.Name = "panelFindVia"
        Me.panelFindVia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFindVia.Size = New System.Drawing.Size(236, 31)
        Me.panelFindVia.TabIndex = 68
        Me.panelFindVia.Text = "panelFindVia"
        '
        'panelGrouping
        '
        Me.panelGrouping.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelGrouping.Controls.Add(Me.cmdNoGrouping)
        Me.panelGrouping.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelGrouping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelGrouping.Location = New System.Drawing.Point(17, 288)
        Me.panelGrouping.Margin = New System.Windows.Forms.Padding(4)
        Me.panelGrouping.Name = "panelGrouping"
        Me.panelGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelGrouping.Size = New System.Drawing.Size(44, 31)
        Me.panelGrouping.TabIndex = 66
        '
        'panelNSelected
        '
        Me.panelNSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelNSelected.Controls.Add(Me.lblNSelected)
        Me.panelNSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelNSelected.Location = New System.Drawing.Point(32, 187)
        Me.panelNSelected.Margin = New System.Windows.Forms.Padding(4)
        Me.panelNSelected.Name = "panelNSelected"
        Me.panelNSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNSelected.Size = New System.Drawing.Size(215, 21)
        Me.panelNSelected.TabIndex = 61
        '
        'lblNSelected
        '
        Me.lblNSelected.AutoSize = True
        Me.lblNSelected.BackColor = System.Drawing.Color.Transparent
        Me.lblNSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSelected.Location = New System.Drawing.Point(0, 0)
        Me.lblNSelected.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNSelected.Name = "lblNSelected"
        Me.lblNSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNSelected.Size = New System.Drawing.Size(87, 17)
        Me.lblNSelected.TabIndex = 62
        Me.lblNSelected.Text = "lblNSelected"
        '
        'panelLevel
        '
        Me.panelLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelLevel.Controls.Add(Me.cmdC3B)
        Me.panelLevel.Controls.Add(Me.cmdC3A)
        Me.panelLevel.Controls.Add(Me.cmdC2)
        Me.panelLevel.Controls.Add(Me.cmdMainstream)
        Me.panelLevel.Controls.Add(Me.cmdC1)
        Me.panelLevel.Controls.Add(Me.cmdPlus)
        Me.panelLevel.Controls.Add(Me.cmdA2)
        Me.panelLevel.Controls.Add(Me.cmdA1)
        Me.panelLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelLevel.Location = New System.Drawing.Point(351, 290)
        Me.panelLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.panelLevel.Name = "panelLevel"
        Me.panelLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLevel.Size = New System.Drawing.Size(529, 31)
        Me.panelLevel.TabIndex = 47
        '
        'cmdC3B
        '
        Me.cmdC3B.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3B.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3B.Location = New System.Drawing.Point(377, 0)
        Me.cmdC3B.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3B.Name = "cmdC3B"
        Me.cmdC3B.Size = New System.Drawing.Size(51, 31)
        Me.cmdC3B.TabIndex = 90
        Me.cmdC3B.Text = LEVEL_C3B
        Me.cmdC3B.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdC3B.UseVisualStyleBackColor = False
        '
        'cmdC3A
        '
        Me.cmdC3A.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3A.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3A.Location = New System.Drawing.Point(318, 1)
        Me.cmdC3A.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3A.Name = "cmdC3A"
        Me.cmdC3A.Size = New System.Drawing.Size(51, 31)
        Me.cmdC3A.TabIndex = 89
        Me.cmdC3A.Text = LEVEL_C3A
        Me.cmdC3A.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdC3A.UseVisualStyleBackColor = False
        '
        'cmdC2
        '
        Me.cmdC2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC2.Location = New System.Drawing.Point(264, 1)
        Me.cmdC2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC2.Name = "cmdC2"
        Me.cmdC2.Size = New System.Drawing.Size(45, 31)
        Me.cmdC2.TabIndex = 88
        Me.cmdC2.Text = LEVEL_C2
        Me.cmdC2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdC2.UseVisualStyleBackColor = False
        '
        'cmdMainstream
        '
        Me.cmdMainstream.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMainstream.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMainstream.Location = New System.Drawing.Point(4, 0)
        Me.cmdMainstream.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMainstream.Name = "cmdMainstream"
        Me.cmdMainstream.Size = New System.Drawing.Size(45, 31)
        Me.cmdMainstream.TabIndex = 83
        Me.cmdMainstream.Text = LEVEL_MS
        Me.cmdMainstream.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMainstream.UseVisualStyleBackColor = False
        '
        'cmdC1
        '
        Me.cmdC1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC1.Location = New System.Drawing.Point(216, 1)
        Me.cmdC1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC1.Name = "cmdC1"
        Me.cmdC1.Size = New System.Drawing.Size(45, 31)
        Me.cmdC1.TabIndex = 87
        Me.cmdC1.Text = LEVEL_C1
        Me.cmdC1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdC1.UseVisualStyleBackColor = False
        '
        'cmdPlus
        '
        Me.cmdPlus.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlus.Location = New System.Drawing.Point(58, 0)
        Me.cmdPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPlus.Name = "cmdPlus"
        Me.cmdPlus.Size = New System.Drawing.Size(45, 31)
        Me.cmdPlus.TabIndex = 84
        Me.cmdPlus.Text = LEVEL_PL
        Me.cmdPlus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPlus.UseVisualStyleBackColor = False
        '
        'cmdA2
        '
        Me.cmdA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA2.Location = New System.Drawing.Point(163, 1)
        Me.cmdA2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA2.Name = "cmdA2"
        Me.cmdA2.Size = New System.Drawing.Size(45, 31)
        Me.cmdA2.TabIndex = 86
        Me.cmdA2.Text = LEVEL_A2
        Me.cmdA2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdA2.UseVisualStyleBackColor = False
        '
        'cmdA1
        '
        Me.cmdA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA1.Location = New System.Drawing.Point(110, 0)
        Me.cmdA1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA1.Name = "cmdA1"
        Me.cmdA1.Size = New System.Drawing.Size(45, 31)
        Me.cmdA1.TabIndex = 85
        Me.cmdA1.Text = LEVEL_A1
        Me.cmdA1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdA1.UseVisualStyleBackColor = False
        '
        'panelLowerButtons
        '
        Me.panelLowerButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelLowerButtons.Controls.Add(Me.cmdUseAndInsert)
        Me.panelLowerButtons.Controls.Add(Me.cmdClose)
        Me.panelLowerButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLowerButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelLowerButtons.Location = New System.Drawing.Point(555, 561)
        Me.panelLowerButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.panelLowerButtons.Name = "panelLowerButtons"
        Me.panelLowerButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLowerButtons.Size = New System.Drawing.Size(289, 31)
        Me.panelLowerButtons.TabIndex = 44
        Me.panelLowerButtons.Text = "panelLowerButtons"
        '
        'cmdUseAndInsert
        '
        Me.cmdUseAndInsert.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUseAndInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUseAndInsert.Location = New System.Drawing.Point(0, 0)
        Me.cmdUseAndInsert.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUseAndInsert.Name = "cmdUseAndInsert"
        Me.cmdUseAndInsert.Size = New System.Drawing.Size(161, 31)
        Me.cmdUseAndInsert.TabIndex = 77
        Me.cmdUseAndInsert.Text = "&Use and Insert"
        Me.cmdUseAndInsert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdUseAndInsert.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(181, 0)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 67
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'panelDeleted
        '
        Me.panelDeleted.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDeleted.Controls.Add(Me.lblDeleted)
        Me.panelDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDeleted.ForeColor = System.Drawing.Color.Red
        Me.panelDeleted.Location = New System.Drawing.Point(0, 148)
        Me.panelDeleted.Margin = New System.Windows.Forms.Padding(4)
        Me.panelDeleted.Name = "panelDeleted"
        Me.panelDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDeleted.Size = New System.Drawing.Size(460, 34)
        Me.panelDeleted.TabIndex = 42
        Me.panelDeleted.Text = "panelDeleted"
        '
        'lblDeleted
        '
        Me.lblDeleted.BackColor = System.Drawing.Color.Transparent
        Me.lblDeleted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeleted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleted.ForeColor = System.Drawing.Color.Red
        Me.lblDeleted.Location = New System.Drawing.Point(0, 0)
        Me.lblDeleted.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeleted.Name = "lblDeleted"
        Me.lblDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleted.Size = New System.Drawing.Size(460, 34)
        Me.lblDeleted.TabIndex = 43
        Me.lblDeleted.Text = "RECORD MARKED AS DELETED"
        Me.lblDeleted.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelResolve
        '
        Me.panelResolve.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelResolve.Controls.Add(Me.cmdHome)
        Me.panelResolve.Controls.Add(Me.cmdRLG)
        Me.panelResolve.Controls.Add(Me.cmdLA)
        Me.panelResolve.Controls.Add(Me.cmdProm)
        Me.panelResolve.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelResolve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelResolve.Location = New System.Drawing.Point(85, 288)
        Me.panelResolve.Margin = New System.Windows.Forms.Padding(4)
        Me.panelResolve.Name = "panelResolve"
        Me.panelResolve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelResolve.Size = New System.Drawing.Size(257, 31)
        Me.panelResolve.TabIndex = 34
        '
        'cmdHome
        '
        Me.cmdHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHome.Location = New System.Drawing.Point(4, 0)
        Me.cmdHome.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(63, 31)
        Me.cmdHome.TabIndex = 78
        Me.cmdHome.Text = "Home"
        Me.cmdHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHome.UseVisualStyleBackColor = False
        '
        'cmdRLG
        '
        Me.cmdRLG.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRLG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRLG.Location = New System.Drawing.Point(201, 0)
        Me.cmdRLG.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdRLG.Name = "cmdRLG"
        Me.cmdRLG.Size = New System.Drawing.Size(55, 31)
        Me.cmdRLG.TabIndex = 81
        Me.cmdRLG.Text = "RLG"
        Me.cmdRLG.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRLG.UseVisualStyleBackColor = False
        '
        'cmdLA
        '
        Me.cmdLA.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLA.Location = New System.Drawing.Point(73, 0)
        Me.cmdLA.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLA.Name = "cmdLA"
        Me.cmdLA.Size = New System.Drawing.Size(55, 31)
        Me.cmdLA.TabIndex = 79
        Me.cmdLA.Text = "LA"
        Me.cmdLA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLA.UseVisualStyleBackColor = False
        '
        'cmdProm
        '
        Me.cmdProm.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProm.Location = New System.Drawing.Point(136, 0)
        Me.cmdProm.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdProm.Name = "cmdProm"
        Me.cmdProm.Size = New System.Drawing.Size(57, 31)
        Me.cmdProm.TabIndex = 80
        Me.cmdProm.Text = "Prom"
        Me.cmdProm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProm.UseVisualStyleBackColor = False
        '
        'TimerUse
        '
        Me.TimerUse.Interval = 250
        '
        'panelTryCall
        '
        Me.panelTryCall.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelTryCall.Controls.Add(Me.cmdClearCall)
        Me.panelTryCall.Controls.Add(Me.cmdTryACall)
        Me.panelTryCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTryCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelTryCall.Location = New System.Drawing.Point(149, 236)
        Me.panelTryCall.Margin = New System.Windows.Forms.Padding(4)
        Me.panelTryCall.Name = "panelTryCall"
        Me.panelTryCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTryCall.Size = New System.Drawing.Size(65, 31)
        Me.panelTryCall.TabIndex = 27
        '
        'PictureBefore
        '
        Me.PictureBefore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBefore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBefore.Location = New System.Drawing.Point(85, 98)
        Me.PictureBefore.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBefore.Name = "PictureBefore"
        Me.PictureBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureBefore.Size = New System.Drawing.Size(33, 31)
        Me.PictureBefore.TabIndex = 19
        Me.PictureBefore.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(384, 49)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(448, 128)
        Me.RichTextBox1.TabIndex = 18
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(269, 49)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 15
        '
        'GroupBoxCurrentRecord
        '
        Me.GroupBoxCurrentRecord.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxCurrentRecord.Controls.Add(Me.cmdProofread)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.chkPrivate)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblLevelHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblLevelValue)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblUseCountHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblUseCount)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblAuthorHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblLastLevelValue)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblLastLevelHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblProofValue)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblQuickieValue)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblProofHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblQuickieHeader)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblDate)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblAuthorValue)
        Me.GroupBoxCurrentRecord.Controls.Add(Me.lblDateValue)
        Me.GroupBoxCurrentRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxCurrentRecord.Location = New System.Drawing.Point(422, 339)
        Me.GroupBoxCurrentRecord.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxCurrentRecord.Name = "GroupBoxCurrentRecord"
        Me.GroupBoxCurrentRecord.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxCurrentRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxCurrentRecord.Size = New System.Drawing.Size(449, 113)
        Me.GroupBoxCurrentRecord.TabIndex = 2
        Me.GroupBoxCurrentRecord.TabStop = False
        '
        'cmdProofread
        '
        Me.cmdProofread.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProofread.Location = New System.Drawing.Point(288, 69)
        Me.cmdProofread.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdProofread.Name = "cmdProofread"
        Me.cmdProofread.Size = New System.Drawing.Size(85, 26)
        Me.cmdProofread.TabIndex = 60
        Me.cmdProofread.Text = FIELDNAME_PROOFREAD
        Me.cmdProofread.UseVisualStyleBackColor = False
        '
        'chkPrivate
        '
        Me.chkPrivate.BackColor = System.Drawing.Color.Transparent
        Me.chkPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrivate.Location = New System.Drawing.Point(290, 10)
        Me.chkPrivate.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrivate.Name = "chkPrivate"
        Me.chkPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivate.Size = New System.Drawing.Size(148, 21)
        Me.chkPrivate.TabIndex = 13
        Me.chkPrivate.Text = "&Private record"
        Me.chkPrivate.UseVisualStyleBackColor = False
        '
        'lblLevelHeader
        '
        Me.lblLevelHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevelHeader.Location = New System.Drawing.Point(0, 10)
        Me.lblLevelHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelHeader.Name = "lblLevelHeader"
        Me.lblLevelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelHeader.Size = New System.Drawing.Size(100, 21)
        Me.lblLevelHeader.TabIndex = 59
        Me.lblLevelHeader.Text = "Level  ="
        Me.lblLevelHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLevelValue
        '
        Me.lblLevelValue.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevelValue.Location = New System.Drawing.Point(104, 10)
        Me.lblLevelValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelValue.Name = "lblLevelValue"
        Me.lblLevelValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelValue.Size = New System.Drawing.Size(97, 21)
        Me.lblLevelValue.TabIndex = 58
        Me.lblLevelValue.Text = "lblLevelValue"
        '
        'lblUseCountHeader
        '
        Me.lblUseCountHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblUseCountHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseCountHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUseCountHeader.Location = New System.Drawing.Point(267, 30)
        Me.lblUseCountHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUseCountHeader.Name = "lblUseCountHeader"
        Me.lblUseCountHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseCountHeader.Size = New System.Drawing.Size(129, 21)
        Me.lblUseCountHeader.TabIndex = 32
        Me.lblUseCountHeader.Text = "Use  ="
        Me.lblUseCountHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUseCount
        '
        Me.lblUseCount.BackColor = System.Drawing.Color.Transparent
        Me.lblUseCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUseCount.Location = New System.Drawing.Point(405, 30)
        Me.lblUseCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUseCount.Name = "lblUseCount"
        Me.lblUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseCount.Size = New System.Drawing.Size(33, 21)
        Me.lblUseCount.TabIndex = 31
        Me.lblUseCount.Text = "lblUseCount"
        Me.lblUseCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAuthorHeader
        '
        Me.lblAuthorHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblAuthorHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthorHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuthorHeader.Location = New System.Drawing.Point(0, 70)
        Me.lblAuthorHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAuthorHeader.Name = "lblAuthorHeader"
        Me.lblAuthorHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthorHeader.Size = New System.Drawing.Size(100, 21)
        Me.lblAuthorHeader.TabIndex = 12
        Me.lblAuthorHeader.Text = "Author  ="
        Me.lblAuthorHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLastLevelValue
        '
        Me.lblLastLevelValue.BackColor = System.Drawing.Color.Transparent
        Me.lblLastLevelValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLevelValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLastLevelValue.Location = New System.Drawing.Point(104, 31)
        Me.lblLastLevelValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastLevelValue.Name = "lblLastLevelValue"
        Me.lblLastLevelValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLevelValue.Size = New System.Drawing.Size(151, 21)
        Me.lblLastLevelValue.TabIndex = 10
        Me.lblLastLevelValue.Text = "lblLastLevelValue"
        '
        'lblLastLevelHeader
        '
        Me.lblLastLevelHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLastLevelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastLevelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLastLevelHeader.Location = New System.Drawing.Point(0, 30)
        Me.lblLastLevelHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastLevelHeader.Name = "lblLastLevelHeader"
        Me.lblLastLevelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastLevelHeader.Size = New System.Drawing.Size(100, 21)
        Me.lblLastLevelHeader.TabIndex = 9
        Me.lblLastLevelHeader.Text = "Used at  ="
        Me.lblLastLevelHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProofValue
        '
        Me.lblProofValue.AutoSize = True
        Me.lblProofValue.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblProofValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProofValue.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblProofValue.Location = New System.Drawing.Point(405, 70)
        Me.lblProofValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProofValue.Name = "lblProofValue"
        Me.lblProofValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProofValue.Size = New System.Drawing.Size(92, 17)
        Me.lblProofValue.TabIndex = 8
        Me.lblProofValue.Text = "lblProofValue"
        Me.lblProofValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQuickieValue
        '
        Me.lblQuickieValue.BackColor = System.Drawing.Color.Transparent
        Me.lblQuickieValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuickieValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQuickieValue.Location = New System.Drawing.Point(405, 50)
        Me.lblQuickieValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuickieValue.Name = "lblQuickieValue"
        Me.lblQuickieValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuickieValue.Size = New System.Drawing.Size(33, 21)
        Me.lblQuickieValue.TabIndex = 7
        Me.lblQuickieValue.Text = "lblQuickieValue"
        Me.lblQuickieValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProofHeader
        '
        Me.lblProofHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblProofHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProofHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblProofHeader.Location = New System.Drawing.Point(299, 70)
        Me.lblProofHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProofHeader.Name = "lblProofHeader"
        Me.lblProofHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProofHeader.Size = New System.Drawing.Size(97, 21)
        Me.lblProofHeader.TabIndex = 6
        Me.lblProofHeader.Text = "Proofread  ="
        Me.lblProofHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQuickieHeader
        '
        Me.lblQuickieHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblQuickieHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuickieHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQuickieHeader.Location = New System.Drawing.Point(267, 50)
        Me.lblQuickieHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuickieHeader.Name = "lblQuickieHeader"
        Me.lblQuickieHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuickieHeader.Size = New System.Drawing.Size(129, 21)
        Me.lblQuickieHeader.TabIndex = 5
        Me.lblQuickieHeader.Text = "Quick use ="
        Me.lblQuickieHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDate.Location = New System.Drawing.Point(0, 50)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(100, 21)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Date ="
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAuthorValue
        '
        Me.lblAuthorValue.BackColor = System.Drawing.Color.Transparent
        Me.lblAuthorValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthorValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuthorValue.Location = New System.Drawing.Point(104, 70)
        Me.lblAuthorValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAuthorValue.Name = "lblAuthorValue"
        Me.lblAuthorValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthorValue.Size = New System.Drawing.Size(225, 21)
        Me.lblAuthorValue.TabIndex = 11
        Me.lblAuthorValue.Text = "lblAuthorValue"
        '
        'lblDateValue
        '
        Me.lblDateValue.BackColor = System.Drawing.Color.Transparent
        Me.lblDateValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDateValue.Location = New System.Drawing.Point(104, 51)
        Me.lblDateValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateValue.Name = "lblDateValue"
        Me.lblDateValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateValue.Size = New System.Drawing.Size(161, 31)
        Me.lblDateValue.TabIndex = 3
        Me.lblDateValue.Text = "lblDateValue"
        '
        'txtPermNumber
        '
        Me.txtPermNumber.AcceptsReturn = True
        Me.txtPermNumber.BackColor = System.Drawing.SystemColors.Control
        Me.txtPermNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPermNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPermNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPermNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPermNumber.Location = New System.Drawing.Point(17, 49)
        Me.txtPermNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPermNumber.MaxLength = 0
        Me.txtPermNumber.Name = "txtPermNumber"
        Me.txtPermNumber.ReadOnly = True
        Me.txtPermNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPermNumber.Size = New System.Drawing.Size(279, 19)
        Me.txtPermNumber.TabIndex = 22
        Me.txtPermNumber.TabStop = False
        Me.txtPermNumber.Text = "txtPermNumber"
        '
        'chkLimitOnLevel
        '
        Me.chkLimitOnLevel.BackColor = System.Drawing.Color.Transparent
        Me.chkLimitOnLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimitOnLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLimitOnLevel.Location = New System.Drawing.Point(11, 571)
        Me.chkLimitOnLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLimitOnLevel.Name = "chkLimitOnLevel"
        Me.chkLimitOnLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimitOnLevel.Size = New System.Drawing.Size(332, 21)
        Me.chkLimitOnLevel.TabIndex = 26
        Me.chkLimitOnLevel.Text = "chkLimitOnLevel"
        Me.chkLimitOnLevel.UseVisualStyleBackColor = False
        '
        'lblRecordNumber2
        '
        Me.lblRecordNumber2.AutoSize = True
        Me.lblRecordNumber2.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordNumber2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecordNumber2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecordNumber2.Location = New System.Drawing.Point(21, 69)
        Me.lblRecordNumber2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecordNumber2.Name = "lblRecordNumber2"
        Me.lblRecordNumber2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordNumber2.Size = New System.Drawing.Size(126, 17)
        Me.lblRecordNumber2.TabIndex = 63
        Me.lblRecordNumber2.Text = "lblRecordNumber2"
        '
        'lblMasterID
        '
        Me.lblMasterID.AutoSize = True
        Me.lblMasterID.BackColor = System.Drawing.Color.Transparent
        Me.lblMasterID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMasterID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasterID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMasterID.Location = New System.Drawing.Point(747, 30)
        Me.lblMasterID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMasterID.Name = "lblMasterID"
        Me.lblMasterID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMasterID.Size = New System.Drawing.Size(78, 17)
        Me.lblMasterID.TabIndex = 57
        Me.lblMasterID.Text = "lblMasterID"
        Me.lblMasterID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPreviousCall
        '
        Me.lblPreviousCall.AutoSize = True
        Me.lblPreviousCall.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreviousCall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreviousCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreviousCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPreviousCall.Location = New System.Drawing.Point(224, 236)
        Me.lblPreviousCall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPreviousCall.Name = "lblPreviousCall"
        Me.lblPreviousCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreviousCall.Size = New System.Drawing.Size(102, 19)
        Me.lblPreviousCall.TabIndex = 41
        Me.lblPreviousCall.Text = "lblPreviousCall"
        '
        'lblRecordNumber
        '
        Me.lblRecordNumber.AutoSize = True
        Me.lblRecordNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblRecordNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecordNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecordNumber.Location = New System.Drawing.Point(384, 30)
        Me.lblRecordNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecordNumber.Name = "lblRecordNumber"
        Me.lblRecordNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordNumber.Size = New System.Drawing.Size(118, 17)
        Me.lblRecordNumber.TabIndex = 33
        Me.lblRecordNumber.Text = "lblRecordNumber"
        '
        'lblPreviousCallHeader
        '
        Me.lblPreviousCallHeader.AutoSize = True
        Me.lblPreviousCallHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviousCallHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreviousCallHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviousCallHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPreviousCallHeader.Location = New System.Drawing.Point(21, 236)
        Me.lblPreviousCallHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPreviousCallHeader.Name = "lblPreviousCallHeader"
        Me.lblPreviousCallHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreviousCallHeader.Size = New System.Drawing.Size(120, 17)
        Me.lblPreviousCallHeader.TabIndex = 1
        Me.lblPreviousCallHeader.Text = "Previous call = "
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(111, 390)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(392, 121)
        Me.GridControl1.TabIndex = 74
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewProgression2, Me.ToolStripMenuItem2, Me.mnuEditRecord2, Me.mnuViewRecord2, Me.mnuCopyTextToClipboard2, Me.ToolStripMenuItem3, Me.mnuProofread2, Me.mnuEditSnippetGraphics2, Me.mnuParse2, Me.ToolStripMenuItem4, Me.mnuRemoveRecFromList2, Me.mnuDelete2, Me.ToolStripMenuItem5, Me.mnuViewBitmapBefore2, Me.mnuViewBitmapAfter2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(299, 292)
        '
        'mnuViewProgression2
        '
        Me.mnuViewProgression2.Name = "mnuViewProgression2"
        Me.mnuViewProgression2.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewProgression2.Size = New System.Drawing.Size(298, 24)
        Me.mnuViewProgression2.Text = "Show progression"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(295, 6)
        '
        'mnuEditRecord2
        '
        Me.mnuEditRecord2.Name = "mnuEditRecord2"
        Me.mnuEditRecord2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditRecord2.Size = New System.Drawing.Size(298, 24)
        Me.mnuEditRecord2.Text = "Edit record"
        '
        'mnuViewRecord2
        '
        Me.mnuViewRecord2.Name = "mnuViewRecord2"
        Me.mnuViewRecord2.Size = New System.Drawing.Size(298, 24)
        Me.mnuViewRecord2.Text = "View record"
        '
        'mnuCopyTextToClipboard2
        '
        Me.mnuCopyTextToClipboard2.Name = "mnuCopyTextToClipboard2"
        Me.mnuCopyTextToClipboard2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuCopyTextToClipboard2.Size = New System.Drawing.Size(298, 24)
        Me.mnuCopyTextToClipboard2.Text = "Copy text to clipboard"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(295, 6)
        '
        'mnuProofread2
        '
        Me.mnuProofread2.Name = "mnuProofread2"
        Me.mnuProofread2.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuProofread2.Size = New System.Drawing.Size(298, 24)
        Me.mnuProofread2.Text = FIELDNAME_PROOFREAD
        '
        'mnuEditSnippetGraphics2
        '
        Me.mnuEditSnippetGraphics2.Name = "mnuEditSnippetGraphics2"
        Me.mnuEditSnippetGraphics2.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuEditSnippetGraphics2.Size = New System.Drawing.Size(298, 24)
        Me.mnuEditSnippetGraphics2.Text = "Proofread Snippet  [Graphics]"
        '
        'mnuParse2
        '
        Me.mnuParse2.Name = "mnuParse2"
        Me.mnuParse2.Size = New System.Drawing.Size(298, 24)
        Me.mnuParse2.Text = "Parse"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(295, 6)
        '
        'mnuRemoveRecFromList2
        '
        Me.mnuRemoveRecFromList2.Name = "mnuRemoveRecFromList2"
        Me.mnuRemoveRecFromList2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRemoveRecFromList2.Size = New System.Drawing.Size(298, 24)
        Me.mnuRemoveRecFromList2.Text = "Remove from list"
        '
        'mnuDelete2
        '
        Me.mnuDelete2.Name = "mnuDelete2"
        Me.mnuDelete2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete2.Size = New System.Drawing.Size(298, 24)
        Me.mnuDelete2.Text = "Toggle delete"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(295, 6)
        '
        'mnuViewBitmapBefore2
        '
        Me.mnuViewBitmapBefore2.Name = "mnuViewBitmapBefore2"
        Me.mnuViewBitmapBefore2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewBitmapBefore2.Size = New System.Drawing.Size(298, 24)
        Me.mnuViewBitmapBefore2.Text = "Before bitmap"
        '
        'mnuViewBitmapAfter2
        '
        Me.mnuViewBitmapAfter2.Name = "mnuViewBitmapAfter2"
        Me.mnuViewBitmapAfter2.Size = New System.Drawing.Size(298, 24)
        Me.mnuViewBitmapAfter2.Text = "After bitmap"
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
        'PictureAfter
        '
        Me.PictureAfter.BackColor = System.Drawing.Color.White
        Me.PictureAfter.Location = New System.Drawing.Point(149, 80)
        Me.PictureAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureAfter.Name = "PictureAfter"
        Me.PictureAfter.Size = New System.Drawing.Size(133, 60)
        Me.PictureAfter.TabIndex = 83
        Me.PictureAfter.TabStop = False
        '
        'lblHelpRed
        '
        Me.lblHelpRed.AutoSize = True
        Me.lblHelpRed.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpRed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpRed.ForeColor = System.Drawing.Color.Red
        Me.lblHelpRed.Location = New System.Drawing.Point(145, 351)
        Me.lblHelpRed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpRed.Name = "lblHelpRed"
        Me.lblHelpRed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpRed.Size = New System.Drawing.Size(97, 17)
        Me.lblHelpRed.TabIndex = 86
        Me.lblHelpRed.Text = "Red = deleted"
        '
        'lblHelpBold
        '
        Me.lblHelpBold.AutoSize = True
        Me.lblHelpBold.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpBold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelpBold.Location = New System.Drawing.Point(28, 351)
        Me.lblHelpBold.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpBold.Name = "lblHelpBold"
        Me.lblHelpBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpBold.Size = New System.Drawing.Size(109, 17)
        Me.lblHelpBold.TabIndex = 85
        Me.lblHelpBold.Text = "Bold = private"
        '
        'lblHelpItalic
        '
        Me.lblHelpItalic.AutoSize = True
        Me.lblHelpItalic.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpItalic.ForeColor = System.Drawing.Color.Black
        Me.lblHelpItalic.Location = New System.Drawing.Point(252, 351)
        Me.lblHelpItalic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpItalic.Name = "lblHelpItalic"
        Me.lblHelpItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpItalic.Size = New System.Drawing.Size(138, 17)
        Me.lblHelpItalic.TabIndex = 87
        Me.lblHelpItalic.Text = "Italic = not proofread"
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'lblAfter
        '
        Me.lblAfter.BackColor = System.Drawing.Color.Transparent
        Me.lblAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAfter.ForeColor = System.Drawing.Color.Black
        Me.lblAfter.Location = New System.Drawing.Point(155, 98)
        Me.lblAfter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAfter.Name = "lblAfter"
        Me.lblAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAfter.Size = New System.Drawing.Size(44, 21)
        Me.lblAfter.TabIndex = 88
        Me.lblAfter.Text = "After"
        '
        'lblHiddenError
        '
        Me.lblHiddenError.AutoSize = True
        Me.lblHiddenError.Location = New System.Drawing.Point(732, 510)
        Me.lblHiddenError.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenError.Name = "lblHiddenError"
        Me.lblHiddenError.Size = New System.Drawing.Size(99, 17)
        Me.lblHiddenError.TabIndex = 78
        Me.lblHiddenError.Text = "lblHiddenError"
        Me.lblHiddenError.Visible = False
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(484, 518)
        Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridCollapseAll.TabIndex = 132
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'cmdGridExpandAll
        '
        Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(443, 518)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 131
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'cmdNorleniaGenerateAll
        '
        Me.cmdNorleniaGenerateAll.BackColor = System.Drawing.Color.Yellow
        Me.cmdNorleniaGenerateAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNorleniaGenerateAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdNorleniaGenerateAll.Location = New System.Drawing.Point(306, 31)
        Me.cmdNorleniaGenerateAll.Name = "cmdNorleniaGenerateAll"
        Me.cmdNorleniaGenerateAll.Size = New System.Drawing.Size(249, 32)
        Me.cmdNorleniaGenerateAll.TabIndex = 134
        Me.cmdNorleniaGenerateAll.Text = "NORLENIA - Generate All Levels"
        Me.cmdNorleniaGenerateAll.UseVisualStyleBackColor = False
        '
        'frmSqdbRangeDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(884, 615)
        Me.Controls.Add(Me.cmdNorleniaGenerateAll)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdShowProgression)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.lblHiddenError)
        Me.Controls.Add(Me.lblAfter)
        Me.Controls.Add(Me.GroupBoxCurrentRecord)
        Me.Controls.Add(Me.lblHelpItalic)
        Me.Controls.Add(Me.lblHelpRed)
        Me.Controls.Add(Me.lblHelpBold)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.cmdAfterOpen)
        Me.Controls.Add(Me.cmdAfterClose)
        Me.Controls.Add(Me.rtfPreviousCall)
        Me.Controls.Add(Me.panelFindVia)
        Me.Controls.Add(Me.panelGrouping)
        Me.Controls.Add(Me.panelNSelected)
        Me.Controls.Add(Me.panelLevel)
        Me.Controls.Add(Me.panelLowerButtons)
        Me.Controls.Add(Me.panelDeleted)
        Me.Controls.Add(Me.panelResolve)
        Me.Controls.Add(Me.panelTryCall)
        Me.Controls.Add(Me.PictureBefore)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.txtPermNumber)
        Me.Controls.Add(Me.chkLimitOnLevel)
        Me.Controls.Add(Me.lblRecordNumber2)
        Me.Controls.Add(Me.lblMasterID)
        Me.Controls.Add(Me.lblPreviousCall)
        Me.Controls.Add(Me.lblRecordNumber)
        Me.Controls.Add(Me.lblPreviousCallHeader)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.PictureAfter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(340, 272)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSqdbRangeDisplay"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Getin/Getout Range Display"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelFindVia.ResumeLayout(False)
        Me.panelGrouping.ResumeLayout(False)
        Me.panelNSelected.ResumeLayout(False)
        Me.panelNSelected.PerformLayout()
        Me.panelLevel.ResumeLayout(False)
        Me.panelLowerButtons.ResumeLayout(False)
        Me.panelDeleted.ResumeLayout(False)
        Me.panelResolve.ResumeLayout(False)
        Me.panelTryCall.ResumeLayout(False)
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxCurrentRecord.ResumeLayout(False)
        Me.GroupBoxCurrentRecord.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
