Partial Class frmSnapEditRec

    ' No designer file of this form survives. This one creates the controls that its code
    ' declares, in a plain layout; Form_Resize places them and the arrays are made in code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkBefCircular = New System.Windows.Forms.CheckBox() With {.Name = "chkBefCircular", .Text = "Before circular", .Location = New System.Drawing.Point(124, 44), .Size = New System.Drawing.Size(131, 20), .AutoSize = True}
        Me.chkAftCircular = New System.Windows.Forms.CheckBox() With {.Name = "chkAftCircular", .Text = "After circular", .Location = New System.Drawing.Point(8, 70), .Size = New System.Drawing.Size(124, 20), .AutoSize = True}
        Me.chkMoverCircular = New System.Windows.Forms.CheckBox() With {.Name = "chkMoverCircular", .Text = "Mover circular", .Location = New System.Drawing.Point(138, 70), .Size = New System.Drawing.Size(124, 20), .AutoSize = True}
        Me.chkMoverAsymmetric = New System.Windows.Forms.CheckBox() With {.Name = "chkMoverAsymmetric", .Text = "Mover asymmetric", .Location = New System.Drawing.Point(8, 96), .Size = New System.Drawing.Size(138, 20), .AutoSize = True}
        Me.optFacingDown = New System.Windows.Forms.RadioButton() With {.Name = "optFacingDown", .Text = "Down", .Location = New System.Drawing.Point(146, 18), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingRight = New System.Windows.Forms.RadioButton() With {.Name = "optFacingRight", .Text = "Right", .Location = New System.Drawing.Point(34, 70), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingVert = New System.Windows.Forms.RadioButton() With {.Name = "optFacingVert", .Text = "Vertical", .Location = New System.Drawing.Point(34, 44), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingAny = New System.Windows.Forms.RadioButton() With {.Name = "optFacingAny", .Text = "Any", .Location = New System.Drawing.Point(34, 96), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingLeft = New System.Windows.Forms.RadioButton() With {.Name = "optFacingLeft", .Text = "Left", .Location = New System.Drawing.Point(146, 44), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingHori = New System.Windows.Forms.RadioButton() With {.Name = "optFacingHori", .Text = "Horizontal", .Location = New System.Drawing.Point(146, 70), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.optFacingUp = New System.Windows.Forms.RadioButton() With {.Name = "optFacingUp", .Text = "Up", .Location = New System.Drawing.Point(34, 18), .Size = New System.Drawing.Size(80, 20), .AutoSize = True}
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip() With {.Name = "Toolbar1"}
        Me.lblBigHeader = New System.Windows.Forms.Label() With {.Name = "lblBigHeader", .Text = "", .Location = New System.Drawing.Point(8, 213), .Size = New System.Drawing.Size(300, 17)}
        Me.cmdSetAll = New System.Windows.Forms.Button() With {.Name = "cmdSetAll", .Text = "Set all", .Location = New System.Drawing.Point(93, 18), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdActive = New System.Windows.Forms.Button() With {.Name = "cmdActive", .Text = "Active...", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(79, 23)}
        Me.cmdInvertAll = New System.Windows.Forms.Button() With {.Name = "cmdInvertAll", .Text = "Invert", .Location = New System.Drawing.Point(8, 47), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdClearAll = New System.Windows.Forms.Button() With {.Name = "cmdClearAll", .Text = "Clear all", .Location = New System.Drawing.Point(174, 18), .Size = New System.Drawing.Size(79, 23)}
        Me.cmdSmallHeader = New System.Windows.Forms.Button() With {.Name = "cmdSmallHeader", .Text = "Before", .Location = New System.Drawing.Point(314, 213), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdMove0 = New System.Windows.Forms.Button() With {.Name = "cmdMove0", .Text = "↖", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove1 = New System.Windows.Forms.Button() With {.Name = "cmdMove1", .Text = "↑", .Location = New System.Drawing.Point(46, 18), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove2 = New System.Windows.Forms.Button() With {.Name = "cmdMove2", .Text = "↗", .Location = New System.Drawing.Point(84, 18), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove3 = New System.Windows.Forms.Button() With {.Name = "cmdMove3", .Text = "←", .Location = New System.Drawing.Point(8, 56), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove4 = New System.Windows.Forms.Button() With {.Name = "cmdMove4", .Text = "•", .Location = New System.Drawing.Point(46, 56), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove5 = New System.Windows.Forms.Button() With {.Name = "cmdMove5", .Text = "→", .Location = New System.Drawing.Point(84, 56), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove6 = New System.Windows.Forms.Button() With {.Name = "cmdMove6", .Text = "↙", .Location = New System.Drawing.Point(8, 94), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove7 = New System.Windows.Forms.Button() With {.Name = "cmdMove7", .Text = "↓", .Location = New System.Drawing.Point(46, 94), .Size = New System.Drawing.Size(32, 32)}
        Me.cmdMove8 = New System.Windows.Forms.Button() With {.Name = "cmdMove8", .Text = "↘", .Location = New System.Drawing.Point(84, 94), .Size = New System.Drawing.Size(32, 32)}
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuFacing = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuFacing"}
        Me.mnuFacingUp = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingUp", .Text = "Up"}
        Me.mnuFacingDown = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingDown", .Text = "Down"}
        Me.mnuFacingVertical = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingVertical", .Text = "Vertical"}
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem1"}
        Me.mnuFacingRight = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingRight", .Text = "Right"}
        Me.mnuFacingLeft = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingLeft", .Text = "Left"}
        Me.mnuFacingHorizontal = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingHorizontal", .Text = "Horizontal"}
        Me.mnuDashSpotC = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashSpotC"}
        Me.mnuFacingAny = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFacingAny", .Text = "Any"}
        Me.ContextMenuActive = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuActive"}
        Me.mnuActiveAll = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveAll", .Text = "All"}
        Me.mnuActiveNone = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveNone", .Text = "None"}
        Me.mnuActiveInvert = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveInvert", .Text = "Invert"}
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem3"}
        Me.mnuActiveBoys = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveBoys", .Text = "Boys"}
        Me.mnuActiveGirls = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveGirls", .Text = "Girls"}
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem4"}
        Me.mnuActiveHeads = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveHeads", .Text = "Heads"}
        Me.mnuActiveSides = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveSides", .Text = "Sides"}
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem5"}
        Me.mnuActiveHeadCorners = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveHeadCorners", .Text = "Head corners"}
        Me.mnuActiveSideCorners = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveSideCorners", .Text = "Side corners"}
        Me.ComboDancer = New System.Windows.Forms.ComboBox() With {.Name = "ComboDancer", .Location = New System.Drawing.Point(533, 56), .Size = New System.Drawing.Size(180, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem6"}
        Me.mnuGraphicDancersOnOff = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuGraphicDancersOnOff", .Text = "Graphic dancers"}
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem7"}
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuZoomIn", .Text = "Zoom in"}
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuZoomOut", .Text = "Zoom out"}
        Me.ImageListNose = New System.Windows.Forms.ImageList(Me.components)
        Me.pictDown = New System.Windows.Forms.PictureBox() With {.Name = "pictDown", .Location = New System.Drawing.Point(120, 18), .Size = New System.Drawing.Size(20, 20)}
        Me.pictAny = New System.Windows.Forms.PictureBox() With {.Name = "pictAny", .Location = New System.Drawing.Point(8, 96), .Size = New System.Drawing.Size(20, 20)}
        Me.pictVert = New System.Windows.Forms.PictureBox() With {.Name = "pictVert", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(20, 20)}
        Me.pictUp = New System.Windows.Forms.PictureBox() With {.Name = "pictUp", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(20, 20)}
        Me.mnuEditBefore = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditBefore", .Text = "Before..."}
        Me.mnuEditAfter = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditAfter", .Text = "After..."}
        Me.mnuDashSpotA = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashSpotA"}
        Me.mnuExecuteCall = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuExecuteCall", .Text = "Execute call..."}
        Me.mnuResetAll = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuResetAll", .Text = "Reset all"}
        Me.mnuSetAftertoBefore = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSetAftertoBefore", .Text = "Set after to before"}
        Me.mnuMirrorIt = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuMirrorIt", .Text = "Mirror"}
        Me.mnuRotate90CW = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuRotate90CW", .Text = "Rotate 90 clockwise"}
        Me.mnuDashII3 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashII3"}
        Me.mnuClearBeforeRoll = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuClearBeforeRoll", .Text = "Clear before roll"}
        Me.mnuDashSpotB = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashSpotB"}
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuClose", .Text = "Close"}
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEdit", .Text = "&Edit"}
        Me.mnuDisplayDancers = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuDisplayDancers", .Text = "Dancers"}
        Me.mnuDisplayDancersDash = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDisplayDancersDash"}
        Me.mnuDisplayGrid = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuDisplayGrid", .Text = "Grid"}
        Me.mnuDashGoober = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashGoober"}
        Me.mnuUsePopUp = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuUsePopUp", .Text = "Use pop-up"}
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuDisplay", .Text = "&Display"}
        Me.mnuViewBeforeBitmap = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuViewBeforeBitmap", .Text = "Before bitmap"}
        Me.mnuViewAfterBitmap = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuViewAfterBitmap", .Text = "After bitmap"}
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuView", .Text = "&View"}
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip() With {.Name = "MainMenu1"}
        Me.comboPriority = New System.Windows.Forms.ComboBox() With {.Name = "comboPriority", .Location = New System.Drawing.Point(72, 18), .Size = New System.Drawing.Size(60, 21)}
        Me.txtTag = New System.Windows.Forms.TextBox() With {.Name = "txtTag", .Location = New System.Drawing.Point(184, 18), .Size = New System.Drawing.Size(138, 20)}
        Me.comboMinNBeat = New System.Windows.Forms.ComboBox() With {.Name = "comboMinNBeat", .Location = New System.Drawing.Point(72, 44), .Size = New System.Drawing.Size(60, 21)}
        Me.comboMaxNBeat = New System.Windows.Forms.ComboBox() With {.Name = "comboMaxNBeat", .Location = New System.Drawing.Point(162, 44), .Size = New System.Drawing.Size(60, 21)}
        Me.lblPriority = New System.Windows.Forms.Label() With {.Name = "lblPriority", .Text = "Priority", .Location = New System.Drawing.Point(8, 20), .Size = New System.Drawing.Size(60, 17), .AutoSize = True}
        Me.lblNBeats = New System.Windows.Forms.Label() With {.Name = "lblNBeats", .Text = "Beats", .Location = New System.Drawing.Point(8, 46), .Size = New System.Drawing.Size(60, 17), .AutoSize = True}
        Me.lblTo = New System.Windows.Forms.Label() With {.Name = "lblTo", .Text = "to", .Location = New System.Drawing.Point(138, 46), .Size = New System.Drawing.Size(20, 17), .AutoSize = True}
        Me.lblTag = New System.Windows.Forms.Label() With {.Name = "lblTag", .Text = "Tag", .Location = New System.Drawing.Point(150, 20), .Size = New System.Drawing.Size(30, 17), .AutoSize = True}
        Me.GroupBoxFields = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFields", .Text = "Fields", .Location = New System.Drawing.Point(344, 83), .Size = New System.Drawing.Size(330, 75)}
        Me.rtfHidden = New System.Windows.Forms.RichTextBox() With {.Name = "rtfHidden", .Location = New System.Drawing.Point(550, 789), .Size = New System.Drawing.Size(100, 40), .Visible = False}
        Me.GroupBoxMoveIt = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxMoveIt", .Text = "Move", .Location = New System.Drawing.Point(280, 519), .Size = New System.Drawing.Size(130, 134)}
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureLarge = New System.Windows.Forms.PictureBox() With {.Name = "PictureLarge", .Location = New System.Drawing.Point(395, 213), .Size = New System.Drawing.Size(300, 300), .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        Me.PictureSmall = New System.Windows.Forms.PictureBox() With {.Name = "PictureSmall", .Location = New System.Drawing.Point(8, 519), .Size = New System.Drawing.Size(120, 120), .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        Me.ToolbarSelect = New System.Windows.Forms.ToolStrip() With {.Name = "ToolbarSelect", .Dock = System.Windows.Forms.DockStyle.None}
        Me.GroupBoxActive = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxActive", .Text = "Active", .Location = New System.Drawing.Point(214, 789), .Size = New System.Drawing.Size(330, 78)}
        Me.optRollRight = New System.Windows.Forms.RadioButton() With {.Name = "optRollRight", .Text = "Right", .Location = New System.Drawing.Point(128, 18), .Size = New System.Drawing.Size(61, 20), .AutoSize = True}
        Me.optRollZero = New System.Windows.Forms.RadioButton() With {.Name = "optRollZero", .Text = "None", .Location = New System.Drawing.Point(68, 18), .Size = New System.Drawing.Size(54, 20), .AutoSize = True}
        Me.optRollLeft = New System.Windows.Forms.RadioButton() With {.Name = "optRollLeft", .Text = "Left", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(54, 20), .AutoSize = True}
        Me.optRollInherit = New System.Windows.Forms.RadioButton() With {.Name = "optRollInherit", .Text = "Inherit", .Location = New System.Drawing.Point(195, 18), .Size = New System.Drawing.Size(75, 20), .AutoSize = True}
        Me.optRollFlowOrLeft = New System.Windows.Forms.RadioButton() With {.Name = "optRollFlowOrLeft", .Text = "Flow or left", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.optRollFlowOrRight = New System.Windows.Forms.RadioButton() With {.Name = "optRollFlowOrRight", .Text = "Flow or right", .Location = New System.Drawing.Point(124, 44), .Size = New System.Drawing.Size(117, 20), .AutoSize = True}
        Me.GroupBoxRoll = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxRoll", .Text = "Roll", .Location = New System.Drawing.Point(250, 659), .Size = New System.Drawing.Size(330, 72)}
        Me.GroupBoxFacing = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFacing", .Text = "Facing", .Location = New System.Drawing.Point(8, 659), .Size = New System.Drawing.Size(236, 124)}
        Me.opt45Plus = New System.Windows.Forms.RadioButton() With {.Name = "opt45Plus", .Text = "+45", .Location = New System.Drawing.Point(100, 18), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.opt45Zero = New System.Windows.Forms.RadioButton() With {.Name = "opt45Zero", .Text = "0", .Location = New System.Drawing.Point(61, 18), .Size = New System.Drawing.Size(33, 20), .AutoSize = True}
        Me.opt45Minus = New System.Windows.Forms.RadioButton() With {.Name = "opt45Minus", .Text = "-45", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.GroupBox45 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox45", .Text = "45 degrees", .Location = New System.Drawing.Point(8, 789), .Size = New System.Drawing.Size(200, 46)}
        Me.chkPrivate = New System.Windows.Forms.CheckBox() With {.Name = "chkPrivate", .Text = "Private", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(75, 20), .AutoSize = True}
        Me.chkProtected = New System.Windows.Forms.CheckBox() With {.Name = "chkProtected", .Text = "Protected", .Location = New System.Drawing.Point(89, 18), .Size = New System.Drawing.Size(89, 20), .AutoSize = True}
        Me.chkNoFuzzy = New System.Windows.Forms.CheckBox() With {.Name = "chkNoFuzzy", .Text = "No fuzzy", .Location = New System.Drawing.Point(184, 18), .Size = New System.Drawing.Size(82, 20), .AutoSize = True}
        Me.chkNonStandard = New System.Windows.Forms.CheckBox() With {.Name = "chkNonStandard", .Text = "Non-standard", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.GroupBoxFlagsTop = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFlagsTop", .Text = "Flags", .Location = New System.Drawing.Point(8, 83), .Size = New System.Drawing.Size(330, 124)}
        Me.lblFacingHelp = New System.Windows.Forms.Label() With {.Name = "lblFacingHelp", .Text = "", .Location = New System.Drawing.Point(416, 519), .Size = New System.Drawing.Size(220, 17)}
        Me.lblSelectedDancerHeader = New System.Windows.Forms.Label() With {.Name = "lblSelectedDancerHeader", .Text = "Selected dancer", .Location = New System.Drawing.Point(414, 56), .Size = New System.Drawing.Size(113, 17), .AutoSize = True}
        Me.pictHori = New System.Windows.Forms.PictureBox() With {.Name = "pictHori", .Location = New System.Drawing.Point(120, 70), .Size = New System.Drawing.Size(20, 20)}
        Me.pictLeft = New System.Windows.Forms.PictureBox() With {.Name = "pictLeft", .Location = New System.Drawing.Point(120, 44), .Size = New System.Drawing.Size(20, 20)}
        Me.pictRight = New System.Windows.Forms.PictureBox() With {.Name = "pictRight", .Location = New System.Drawing.Point(8, 70), .Size = New System.Drawing.Size(20, 20)}
        Me.PictureBox1 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox1", .Location = New System.Drawing.Point(134, 519), .Size = New System.Drawing.Size(48, 48)}
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem2"}
        Me.cmdHexAdjust = New System.Windows.Forms.Button() With {.Name = "cmdHexAdjust", .Text = "Hex adjust", .Location = New System.Drawing.Point(188, 519), .Size = New System.Drawing.Size(86, 23)}
        Me.lblLargeHeader = New System.Windows.Forms.Label() With {.Name = "lblLargeHeader", .Text = "", .Location = New System.Drawing.Point(8, 56), .Size = New System.Drawing.Size(400, 17)}
        Me.ContextMenuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuHelp"}
        Me.mnuPopupHelpEdit = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupHelpEdit", .Text = "Help on editing"}
        Me.mnuPopupHelpFields = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupHelpFields", .Text = "Help on fields"}
        Me.mnuDashBeforeCenter4 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashBeforeCenter4"}
        Me.mnuActiveCenter4 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveCenter4", .Text = "Center 4"}
        Me.mnuActiveOuter4 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuActiveOuter4", .Text = "Outer 4"}
        Me.SuspendLayout()
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuView, Me.mnuDisplay})
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditBefore, Me.mnuEditAfter, Me.mnuDashSpotA, Me.mnuExecuteCall, Me.mnuResetAll, Me.mnuSetAftertoBefore, Me.mnuMirrorIt, Me.mnuRotate90CW, Me.mnuDashII3, Me.mnuClearBeforeRoll, Me.mnuDashSpotB, Me.mnuClose})
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewBeforeBitmap, Me.mnuViewAfterBitmap})
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayDancers, Me.mnuDisplayDancersDash, Me.mnuDisplayGrid, Me.mnuDashGoober, Me.mnuUsePopUp, Me.ToolStripMenuItem6, Me.mnuGraphicDancersOnOff, Me.ToolStripMenuItem7, Me.mnuZoomIn, Me.mnuZoomOut})
        Me.ContextMenuFacing.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFacingUp, Me.mnuFacingDown, Me.mnuFacingVertical, Me.ToolStripMenuItem1, Me.mnuFacingRight, Me.mnuFacingLeft, Me.mnuFacingHorizontal, Me.mnuDashSpotC, Me.mnuFacingAny})
        Me.ContextMenuActive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActiveAll, Me.mnuActiveNone, Me.mnuActiveInvert, Me.ToolStripMenuItem3, Me.mnuActiveBoys, Me.mnuActiveGirls, Me.ToolStripMenuItem4, Me.mnuActiveHeads, Me.mnuActiveSides, Me.ToolStripMenuItem5, Me.mnuActiveHeadCorners, Me.mnuActiveSideCorners, Me.mnuDashBeforeCenter4, Me.mnuActiveCenter4, Me.mnuActiveOuter4})
        Me.ContextMenuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupHelpEdit, Me.ToolStripMenuItem2, Me.mnuPopupHelpFields})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLargeHeader, Me.lblSelectedDancerHeader, Me.ComboDancer, Me.ToolbarSelect, Me.GroupBoxFlagsTop, Me.GroupBoxFields, Me.lblBigHeader, Me.cmdSmallHeader, Me.PictureLarge, Me.PictureSmall, Me.PictureBox1, Me.cmdHexAdjust, Me.GroupBoxMoveIt, Me.lblFacingHelp, Me.GroupBoxFacing, Me.GroupBoxRoll, Me.GroupBox45, Me.GroupBoxActive, Me.rtfHidden, Me.Toolbar1, Me.MainMenu1})
        Me.GroupBoxFlagsTop.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkPrivate, Me.chkProtected, Me.chkNoFuzzy, Me.chkNonStandard, Me.chkBefCircular, Me.chkAftCircular, Me.chkMoverCircular, Me.chkMoverAsymmetric})
        Me.GroupBoxFields.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPriority, Me.comboPriority, Me.lblTag, Me.txtTag, Me.lblNBeats, Me.comboMinNBeat, Me.lblTo, Me.comboMaxNBeat})
        Me.GroupBoxMoveIt.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdMove0, Me.cmdMove1, Me.cmdMove2, Me.cmdMove3, Me.cmdMove4, Me.cmdMove5, Me.cmdMove6, Me.cmdMove7, Me.cmdMove8})
        Me.GroupBoxFacing.Controls.AddRange(New System.Windows.Forms.Control() {Me.pictUp, Me.optFacingUp, Me.pictDown, Me.optFacingDown, Me.pictVert, Me.optFacingVert, Me.pictLeft, Me.optFacingLeft, Me.pictRight, Me.optFacingRight, Me.pictHori, Me.optFacingHori, Me.pictAny, Me.optFacingAny})
        Me.GroupBoxRoll.Controls.AddRange(New System.Windows.Forms.Control() {Me.optRollLeft, Me.optRollZero, Me.optRollRight, Me.optRollInherit, Me.optRollFlowOrLeft, Me.optRollFlowOrRight})
        Me.GroupBox45.Controls.AddRange(New System.Windows.Forms.Control() {Me.opt45Minus, Me.opt45Zero, Me.opt45Plus})
        Me.GroupBoxActive.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdActive, Me.cmdSetAll, Me.cmdClearAll, Me.cmdInvertAll})
        Me.GroupBoxFacing.ContextMenuStrip = Me.ContextMenuFacing
        Me.GroupBoxActive.ContextMenuStrip = Me.ContextMenuActive
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu1
        Me.ClientSize = New System.Drawing.Size(760, 883)
        Me.Name = "frmSnapEditRec"
        Me.Text = "Edit Snapshot Record"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
