Partial Class frmSnapFindRec

    ' No designer file of this form survives. This one creates the controls that its code
    ' declares, in a plain layout.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTagSearchStr = New System.Windows.Forms.TextBox() With {.Name = "txtTagSearchStr", .Location = New System.Drawing.Point(244, 96), .Size = New System.Drawing.Size(330, 20)}
        Me.txtPartialSearchStr = New System.Windows.Forms.TextBox() With {.Name = "txtPartialSearchStr", .Location = New System.Drawing.Point(244, 44), .Size = New System.Drawing.Size(330, 20)}
        Me.txtPartialHandleList = New System.Windows.Forms.TextBox() With {.Name = "txtPartialHandleList", .Location = New System.Drawing.Point(244, 70), .Size = New System.Drawing.Size(330, 20)}
        Me.txtExactSearchStr = New System.Windows.Forms.TextBox() With {.Name = "txtExactSearchStr", .Location = New System.Drawing.Point(244, 18), .Size = New System.Drawing.Size(330, 20)}
        Me.chkSearchOnExactCall = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnExactCall", .Text = "Exact call", .Location = New System.Drawing.Point(38, 18), .Size = New System.Drawing.Size(200, 20)}
        Me.chkSearchOnPartialCallTxt = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnPartialCallTxt", .Text = "Partial call (text)", .Location = New System.Drawing.Point(38, 44), .Size = New System.Drawing.Size(200, 20)}
        Me.chkSearchOnTag = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnTag", .Text = "Tag", .Location = New System.Drawing.Point(38, 96), .Size = New System.Drawing.Size(200, 20)}
        Me.chkSearchOnPartialCallHdl = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnPartialCallHdl", .Text = "Partial call (handles)", .Location = New System.Drawing.Point(38, 70), .Size = New System.Drawing.Size(200, 20)}
        Me.lblF2 = New System.Windows.Forms.Label() With {.Name = "lblF2", .Text = "F2", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(24, 17)}
        Me.lblF3 = New System.Windows.Forms.Label() With {.Name = "lblF3", .Text = "F3", .Location = New System.Drawing.Point(8, 70), .Size = New System.Drawing.Size(24, 17)}
        Me.lblF4 = New System.Windows.Forms.Label() With {.Name = "lblF4", .Text = "F4", .Location = New System.Drawing.Point(8, 96), .Size = New System.Drawing.Size(24, 17)}
        Me.lblF1 = New System.Windows.Forms.Label() With {.Name = "lblF1", .Text = "F1", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(24, 17)}
        Me.GroupBoxText = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxText", .Text = "Call and tag", .Location = New System.Drawing.Point(8, 6), .Size = New System.Drawing.Size(600, 124)}
        Me.optAsymmetricNo = New System.Windows.Forms.RadioButton() With {.Name = "optAsymmetricNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optAsymmetricYes = New System.Windows.Forms.RadioButton() With {.Name = "optAsymmetricYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnAsymmetric = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnAsymmetric", .Text = "Asymmetric", .Location = New System.Drawing.Point(290, 178), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagAsymmetric = New System.Windows.Forms.Panel() With {.Name = "PanelFlagAsymmetric", .Location = New System.Drawing.Point(446, 178), .Size = New System.Drawing.Size(120, 26)}
        Me.optDeletedYes = New System.Windows.Forms.RadioButton() With {.Name = "optDeletedYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.optDeletedNo = New System.Windows.Forms.RadioButton() With {.Name = "optDeletedNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.chkSearchOnDeleted = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnDeleted", .Text = "Deleted", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(150, 20)}
        Me.panelNBeat = New System.Windows.Forms.Panel() With {.Name = "panelNBeat", .Location = New System.Drawing.Point(164, 90), .Size = New System.Drawing.Size(420, 30)}
        Me.chkSearchOnTlm = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnTlm", .Text = "Last modified", .Location = New System.Drawing.Point(8, 198), .Size = New System.Drawing.Size(150, 20)}
        Me.Label3 = New System.Windows.Forms.Label() With {.Name = "Label3", .Text = "to", .Location = New System.Drawing.Point(140, 4), .Size = New System.Drawing.Size(22, 17), .AutoSize = True}
        Me.panelTLM = New System.Windows.Forms.Panel() With {.Name = "panelTLM", .Location = New System.Drawing.Point(164, 198), .Size = New System.Drawing.Size(420, 30)}
        Me.chkSearchOnLevel = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnLevel", .Text = "Level", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(150, 20)}
        Me.comboLevelBegin = New System.Windows.Forms.ComboBox() With {.Name = "comboLevelBegin", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(140, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.comboLevelEnd = New System.Windows.Forms.ComboBox() With {.Name = "comboLevelEnd", .Location = New System.Drawing.Point(178, 4), .Size = New System.Drawing.Size(140, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label1 = New System.Windows.Forms.Label() With {.Name = "Label1", .Text = "to", .Location = New System.Drawing.Point(150, 4), .Size = New System.Drawing.Size(22, 17), .AutoSize = True}
        Me.panelLevel = New System.Windows.Forms.Panel() With {.Name = "panelLevel", .Location = New System.Drawing.Point(164, 18), .Size = New System.Drawing.Size(420, 30)}
        Me.GroupBoxOtherFields = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxOtherFields", .Text = "Other fields", .Location = New System.Drawing.Point(8, 386), .Size = New System.Drawing.Size(600, 262)}
        Me.cmdCancel = New System.Windows.Forms.Button() With {.Name = "cmdCancel", .Text = "Cancel", .Location = New System.Drawing.Point(89, 654), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdOK = New System.Windows.Forms.Button() With {.Name = "cmdOK", .Text = "OK", .Location = New System.Drawing.Point(8, 654), .Size = New System.Drawing.Size(75, 23)}
        Me.UpDownMaxNDan = New System.Windows.Forms.NumericUpDown() With {.Name = "UpDownMaxNDan", .Location = New System.Drawing.Point(154, 4), .Size = New System.Drawing.Size(60, 20), .Maximum = 99}
        Me.UpDownMinNDan = New System.Windows.Forms.NumericUpDown() With {.Name = "UpDownMinNDan", .Location = New System.Drawing.Point(39, 4), .Size = New System.Drawing.Size(60, 20), .Maximum = 99}
        Me.UpDownMaxNBeat = New System.Windows.Forms.NumericUpDown() With {.Name = "UpDownMaxNBeat", .Location = New System.Drawing.Point(154, 4), .Size = New System.Drawing.Size(60, 20), .Maximum = 9999}
        Me.UpDownMinNBeat = New System.Windows.Forms.NumericUpDown() With {.Name = "UpDownMinNBeat", .Location = New System.Drawing.Point(39, 4), .Size = New System.Drawing.Size(60, 20), .Maximum = 9999}
        Me.dtDateEnd = New System.Windows.Forms.DateTimePicker() With {.Name = "dtDateEnd", .Location = New System.Drawing.Point(168, 4), .Size = New System.Drawing.Size(130, 20)}
        Me.dtDateBegin = New System.Windows.Forms.DateTimePicker() With {.Name = "dtDateBegin", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(130, 20)}
        Me.PanelFlagAftCircular = New System.Windows.Forms.Panel() With {.Name = "PanelFlagAftCircular", .Location = New System.Drawing.Point(446, 210), .Size = New System.Drawing.Size(120, 26)}
        Me.optAftCircularNo = New System.Windows.Forms.RadioButton() With {.Name = "optAftCircularNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optAftCircularYes = New System.Windows.Forms.RadioButton() With {.Name = "optAftCircularYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnAftCircular = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnAftCircular", .Text = "After circular", .Location = New System.Drawing.Point(290, 210), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagBefCircular = New System.Windows.Forms.Panel() With {.Name = "PanelFlagBefCircular", .Location = New System.Drawing.Point(164, 210), .Size = New System.Drawing.Size(120, 26)}
        Me.optBefCircularNo = New System.Windows.Forms.RadioButton() With {.Name = "optBefCircularNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optBefCircularYes = New System.Windows.Forms.RadioButton() With {.Name = "optBefCircularYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnBefCircular = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnBefCircular", .Text = "Before circular", .Location = New System.Drawing.Point(8, 210), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagDeleted = New System.Windows.Forms.Panel() With {.Name = "PanelFlagDeleted", .Location = New System.Drawing.Point(164, 18), .Size = New System.Drawing.Size(120, 26)}
        Me.optGetoutGenNo = New System.Windows.Forms.RadioButton() With {.Name = "optGetoutGenNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optGetoutGenYes = New System.Windows.Forms.RadioButton() With {.Name = "optGetoutGenYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnGetoutGen = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnGetoutGen", .Text = "Getout generated", .Location = New System.Drawing.Point(290, 18), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagGetoutGenerated = New System.Windows.Forms.Panel() With {.Name = "PanelFlagGetoutGenerated", .Location = New System.Drawing.Point(446, 18), .Size = New System.Drawing.Size(120, 26)}
        Me.optHexYes = New System.Windows.Forms.RadioButton() With {.Name = "optHexYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.optHexNo = New System.Windows.Forms.RadioButton() With {.Name = "optHexNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.chkSearchOnHex = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnHex", .Text = "Hex", .Location = New System.Drawing.Point(8, 50), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagHex = New System.Windows.Forms.Panel() With {.Name = "PanelFlagHex", .Location = New System.Drawing.Point(164, 50), .Size = New System.Drawing.Size(120, 26)}
        Me.optMirrorSameNo = New System.Windows.Forms.RadioButton() With {.Name = "optMirrorSameNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optMirrorSameYes = New System.Windows.Forms.RadioButton() With {.Name = "optMirrorSameYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnMirrorSame = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnMirrorSame", .Text = "Mirror same", .Location = New System.Drawing.Point(290, 50), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagMirrorSame = New System.Windows.Forms.Panel() With {.Name = "PanelFlagMirrorSame", .Location = New System.Drawing.Point(446, 50), .Size = New System.Drawing.Size(120, 26)}
        Me.optResolveNo = New System.Windows.Forms.RadioButton() With {.Name = "optResolveNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optResolveYes = New System.Windows.Forms.RadioButton() With {.Name = "optResolveYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnResolve = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnResolve", .Text = "Resolve", .Location = New System.Drawing.Point(8, 82), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagResolve = New System.Windows.Forms.Panel() With {.Name = "PanelFlagResolve", .Location = New System.Drawing.Point(164, 82), .Size = New System.Drawing.Size(120, 26)}
        Me.optSexDepNo = New System.Windows.Forms.RadioButton() With {.Name = "optSexDepNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optSexDepYes = New System.Windows.Forms.RadioButton() With {.Name = "optSexDepYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnSexDep = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnSexDep", .Text = "Sex dependent", .Location = New System.Drawing.Point(290, 82), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagSexDependent = New System.Windows.Forms.Panel() With {.Name = "PanelFlagSexDependent", .Location = New System.Drawing.Point(446, 82), .Size = New System.Drawing.Size(120, 26)}
        Me.optPrivateYes = New System.Windows.Forms.RadioButton() With {.Name = "optPrivateYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.optPrivateNo = New System.Windows.Forms.RadioButton() With {.Name = "optPrivateNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.chkSearchOnPrivate = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnPrivate", .Text = "Private", .Location = New System.Drawing.Point(8, 114), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagPrivate = New System.Windows.Forms.Panel() With {.Name = "PanelFlagPrivate", .Location = New System.Drawing.Point(164, 114), .Size = New System.Drawing.Size(120, 26)}
        Me.optProtectedNo = New System.Windows.Forms.RadioButton() With {.Name = "optProtectedNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optProtectedYes = New System.Windows.Forms.RadioButton() With {.Name = "optProtectedYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnProtected = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnProtected", .Text = "Protected", .Location = New System.Drawing.Point(290, 114), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagProtected = New System.Windows.Forms.Panel() With {.Name = "PanelFlagProtected", .Location = New System.Drawing.Point(446, 114), .Size = New System.Drawing.Size(120, 26)}
        Me.optNoFuzzyNo = New System.Windows.Forms.RadioButton() With {.Name = "optNoFuzzyNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optNoFuzzyYes = New System.Windows.Forms.RadioButton() With {.Name = "optNoFuzzyYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnNoFuzzy = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnNoFuzzy", .Text = "No fuzzy", .Location = New System.Drawing.Point(8, 146), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagNoFuzzy = New System.Windows.Forms.Panel() With {.Name = "PanelFlagNoFuzzy", .Location = New System.Drawing.Point(164, 146), .Size = New System.Drawing.Size(120, 26)}
        Me.optNonStandardNo = New System.Windows.Forms.RadioButton() With {.Name = "optNonStandardNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optNonStandardYes = New System.Windows.Forms.RadioButton() With {.Name = "optNonStandardYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.chkSearchOnNonStandard = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnNonStandard", .Text = "Non-standard", .Location = New System.Drawing.Point(290, 146), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagNonStandard = New System.Windows.Forms.Panel() With {.Name = "PanelFlagNonStandard", .Location = New System.Drawing.Point(446, 146), .Size = New System.Drawing.Size(120, 26)}
        Me.optMasterIdYes = New System.Windows.Forms.RadioButton() With {.Name = "optMasterIdYes", .Text = "Yes", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(47, 20), .AutoSize = True}
        Me.optMasterIdNo = New System.Windows.Forms.RadioButton() With {.Name = "optMasterIdNo", .Text = "No", .Location = New System.Drawing.Point(57, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.chkSearchOnMasterId = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnMasterId", .Text = "Has master ID", .Location = New System.Drawing.Point(8, 178), .Size = New System.Drawing.Size(150, 20)}
        Me.PanelFlagHasMasterId = New System.Windows.Forms.Panel() With {.Name = "PanelFlagHasMasterId", .Location = New System.Drawing.Point(164, 178), .Size = New System.Drawing.Size(120, 26)}
        Me.GroupBoxFlags = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFlags", .Text = "Flags", .Location = New System.Drawing.Point(8, 136), .Size = New System.Drawing.Size(600, 244)}
        Me.chkSearchOnNDan = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnNDan", .Text = "Number of dancers", .Location = New System.Drawing.Point(8, 54), .Size = New System.Drawing.Size(150, 20)}
        Me.chkSearchOnAuthor = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnAuthor", .Text = "Author", .Location = New System.Drawing.Point(8, 126), .Size = New System.Drawing.Size(150, 20)}
        Me.chkAllActiveAtEnd = New System.Windows.Forms.CheckBox() With {.Name = "chkAllActiveAtEnd", .Text = "All active at end", .Location = New System.Drawing.Point(8, 234), .Size = New System.Drawing.Size(145, 20), .AutoSize = True}
        Me.chkSearchOnPriority = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnPriority", .Text = "Priority", .Location = New System.Drawing.Point(8, 162), .Size = New System.Drawing.Size(150, 20)}
        Me.lblMaxNDanHeader = New System.Windows.Forms.Label() With {.Name = "lblMaxNDanHeader", .Text = "Max", .Location = New System.Drawing.Point(105, 4), .Size = New System.Drawing.Size(29, 17), .AutoSize = True}
        Me.lblMinNDan = New System.Windows.Forms.Label() With {.Name = "lblMinNDan", .Text = "Min", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(29, 17), .AutoSize = True}
        Me.lblMaxNDan = New System.Windows.Forms.Label() With {.Name = "lblMaxNDan", .Text = "", .Location = New System.Drawing.Point(140, 4), .Size = New System.Drawing.Size(8, 17), .AutoSize = True}
        Me.panelNDan = New System.Windows.Forms.Panel() With {.Name = "panelNDan", .Location = New System.Drawing.Point(164, 54), .Size = New System.Drawing.Size(420, 30)}
        Me.comboAuthor = New System.Windows.Forms.ComboBox() With {.Name = "comboAuthor", .Location = New System.Drawing.Point(89, 4), .Size = New System.Drawing.Size(140, 21)}
        Me.optAuthorEqual = New System.Windows.Forms.RadioButton() With {.Name = "optAuthorEqual", .Text = "=", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(33, 20), .AutoSize = True}
        Me.optAuthorNotEqual = New System.Windows.Forms.RadioButton() With {.Name = "optAuthorNotEqual", .Text = "<>", .Location = New System.Drawing.Point(43, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.panelAuthor = New System.Windows.Forms.Panel() With {.Name = "panelAuthor", .Location = New System.Drawing.Point(164, 126), .Size = New System.Drawing.Size(420, 30)}
        Me.optPriorityNotEqual = New System.Windows.Forms.RadioButton() With {.Name = "optPriorityNotEqual", .Text = "<>", .Location = New System.Drawing.Point(43, 4), .Size = New System.Drawing.Size(40, 20), .AutoSize = True}
        Me.optPriorityEqual = New System.Windows.Forms.RadioButton() With {.Name = "optPriorityEqual", .Text = "=", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(33, 20), .AutoSize = True}
        Me.comboPriority = New System.Windows.Forms.ComboBox() With {.Name = "comboPriority", .Location = New System.Drawing.Point(89, 4), .Size = New System.Drawing.Size(140, 21)}
        Me.panelPriority = New System.Windows.Forms.Panel() With {.Name = "panelPriority", .Location = New System.Drawing.Point(164, 162), .Size = New System.Drawing.Size(420, 30)}
        Me.chkSearchOnNBeat = New System.Windows.Forms.CheckBox() With {.Name = "chkSearchOnNBeat", .Text = "Number of beats", .Location = New System.Drawing.Point(8, 90), .Size = New System.Drawing.Size(150, 20)}
        Me.lblMaxNBeat = New System.Windows.Forms.Label() With {.Name = "lblMaxNBeat", .Text = "", .Location = New System.Drawing.Point(140, 4), .Size = New System.Drawing.Size(8, 17), .AutoSize = True}
        Me.lblMinNBeat = New System.Windows.Forms.Label() With {.Name = "lblMinNBeat", .Text = "Min", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(29, 17), .AutoSize = True}
        Me.lblMaxNBeatHeader = New System.Windows.Forms.Label() With {.Name = "lblMaxNBeatHeader", .Text = "Max", .Location = New System.Drawing.Point(105, 4), .Size = New System.Drawing.Size(29, 17), .AutoSize = True}
        Me.SuspendLayout()
        Me.PanelFlagDeleted.Controls.AddRange(New System.Windows.Forms.Control() {Me.optDeletedYes, Me.optDeletedNo})
        Me.PanelFlagGetoutGenerated.Controls.AddRange(New System.Windows.Forms.Control() {Me.optGetoutGenYes, Me.optGetoutGenNo})
        Me.PanelFlagHex.Controls.AddRange(New System.Windows.Forms.Control() {Me.optHexYes, Me.optHexNo})
        Me.PanelFlagMirrorSame.Controls.AddRange(New System.Windows.Forms.Control() {Me.optMirrorSameYes, Me.optMirrorSameNo})
        Me.PanelFlagResolve.Controls.AddRange(New System.Windows.Forms.Control() {Me.optResolveYes, Me.optResolveNo})
        Me.PanelFlagSexDependent.Controls.AddRange(New System.Windows.Forms.Control() {Me.optSexDepYes, Me.optSexDepNo})
        Me.PanelFlagPrivate.Controls.AddRange(New System.Windows.Forms.Control() {Me.optPrivateYes, Me.optPrivateNo})
        Me.PanelFlagProtected.Controls.AddRange(New System.Windows.Forms.Control() {Me.optProtectedYes, Me.optProtectedNo})
        Me.PanelFlagNoFuzzy.Controls.AddRange(New System.Windows.Forms.Control() {Me.optNoFuzzyYes, Me.optNoFuzzyNo})
        Me.PanelFlagNonStandard.Controls.AddRange(New System.Windows.Forms.Control() {Me.optNonStandardYes, Me.optNonStandardNo})
        Me.PanelFlagHasMasterId.Controls.AddRange(New System.Windows.Forms.Control() {Me.optMasterIdYes, Me.optMasterIdNo})
        Me.PanelFlagAsymmetric.Controls.AddRange(New System.Windows.Forms.Control() {Me.optAsymmetricYes, Me.optAsymmetricNo})
        Me.PanelFlagBefCircular.Controls.AddRange(New System.Windows.Forms.Control() {Me.optBefCircularYes, Me.optBefCircularNo})
        Me.PanelFlagAftCircular.Controls.AddRange(New System.Windows.Forms.Control() {Me.optAftCircularYes, Me.optAftCircularNo})
        Me.GroupBoxFlags.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSearchOnDeleted, Me.PanelFlagDeleted, Me.chkSearchOnGetoutGen, Me.PanelFlagGetoutGenerated, Me.chkSearchOnHex, Me.PanelFlagHex, Me.chkSearchOnMirrorSame, Me.PanelFlagMirrorSame, Me.chkSearchOnResolve, Me.PanelFlagResolve, Me.chkSearchOnSexDep, Me.PanelFlagSexDependent, Me.chkSearchOnPrivate, Me.PanelFlagPrivate, Me.chkSearchOnProtected, Me.PanelFlagProtected, Me.chkSearchOnNoFuzzy, Me.PanelFlagNoFuzzy, Me.chkSearchOnNonStandard, Me.PanelFlagNonStandard, Me.chkSearchOnMasterId, Me.PanelFlagHasMasterId, Me.chkSearchOnAsymmetric, Me.PanelFlagAsymmetric, Me.chkSearchOnBefCircular, Me.PanelFlagBefCircular, Me.chkSearchOnAftCircular, Me.PanelFlagAftCircular})
        Me.GroupBoxText.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblF1, Me.chkSearchOnExactCall, Me.txtExactSearchStr, Me.lblF2, Me.chkSearchOnPartialCallTxt, Me.txtPartialSearchStr, Me.lblF3, Me.chkSearchOnPartialCallHdl, Me.txtPartialHandleList, Me.lblF4, Me.chkSearchOnTag, Me.txtTagSearchStr})
        Me.GroupBoxOtherFields.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSearchOnLevel, Me.panelLevel, Me.chkSearchOnNDan, Me.panelNDan, Me.chkSearchOnNBeat, Me.panelNBeat, Me.chkSearchOnAuthor, Me.panelAuthor, Me.chkSearchOnPriority, Me.panelPriority, Me.chkSearchOnTlm, Me.panelTLM, Me.chkAllActiveAtEnd})
        Me.panelLevel.Controls.AddRange(New System.Windows.Forms.Control() {Me.comboLevelBegin, Me.Label1, Me.comboLevelEnd})
        Me.panelNDan.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMinNDan, Me.UpDownMinNDan, Me.lblMaxNDanHeader, Me.lblMaxNDan, Me.UpDownMaxNDan})
        Me.panelNBeat.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMinNBeat, Me.UpDownMinNBeat, Me.lblMaxNBeatHeader, Me.lblMaxNBeat, Me.UpDownMaxNBeat})
        Me.panelAuthor.Controls.AddRange(New System.Windows.Forms.Control() {Me.optAuthorEqual, Me.optAuthorNotEqual, Me.comboAuthor})
        Me.panelPriority.Controls.AddRange(New System.Windows.Forms.Control() {Me.optPriorityEqual, Me.optPriorityNotEqual, Me.comboPriority})
        Me.panelTLM.Controls.AddRange(New System.Windows.Forms.Control() {Me.dtDateBegin, Me.Label3, Me.dtDateEnd})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBoxText, Me.GroupBoxFlags, Me.GroupBoxOtherFields, Me.cmdOK, Me.cmdCancel})
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(626, 693)
        Me.Name = "frmSnapFindRec"
        Me.Text = "Find Snapshot Record"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
