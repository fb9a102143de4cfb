Imports csds2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSnapEditCallName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    Public WithEvents chkNonStandard As System.Windows.Forms.CheckBox
    Public WithEvents chkNoFuzzy As System.Windows.Forms.CheckBox
    Public WithEvents chkProtected As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Public WithEvents panelFlagsTop As System.Windows.Forms.GroupBox
    Public WithEvents comboMaxNBeat As System.Windows.Forms.ComboBox
    Public WithEvents comboMinNBeat As System.Windows.Forms.ComboBox
    Public WithEvents txtTag As System.Windows.Forms.TextBox
    Public WithEvents comboPriority As System.Windows.Forms.ComboBox
    Public WithEvents lblTag As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblNBeats As System.Windows.Forms.Label
    Public WithEvents lblPriority As System.Windows.Forms.Label
    Public WithEvents panelFields As System.Windows.Forms.GroupBox
    Public WithEvents txtMirrorName As System.Windows.Forms.TextBox
    Public WithEvents txtCallName As System.Windows.Forms.TextBox
    Public WithEvents chkNone As System.Windows.Forms.CheckBox
    Public WithEvents lblMirrorPrompt As System.Windows.Forms.Label
    Public WithEvents lblPrompt As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNonStandard = New System.Windows.Forms.CheckBox
        Me.chkNoFuzzy = New System.Windows.Forms.CheckBox
        Me.chkProtected = New System.Windows.Forms.CheckBox
        Me.chkPrivate = New System.Windows.Forms.CheckBox
        Me.panelFlagsTop = New System.Windows.Forms.GroupBox
        Me.cmdHelpFlags = New System.Windows.Forms.Button
        Me.panelFields = New System.Windows.Forms.GroupBox
        Me.cmdHelpFields = New System.Windows.Forms.Button
        Me.comboMaxNBeat = New System.Windows.Forms.ComboBox
        Me.comboMinNBeat = New System.Windows.Forms.ComboBox
        Me.txtTag = New System.Windows.Forms.TextBox
        Me.comboPriority = New System.Windows.Forms.ComboBox
        Me.lblTag = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblNBeats = New System.Windows.Forms.Label
        Me.lblPriority = New System.Windows.Forms.Label
        Me.txtMirrorName = New System.Windows.Forms.TextBox
        Me.txtCallName = New System.Windows.Forms.TextBox
        Me.chkNone = New System.Windows.Forms.CheckBox
        Me.lblMirrorPrompt = New System.Windows.Forms.Label
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdRemoveMirror = New System.Windows.Forms.Button
        Me.cmdSame = New System.Windows.Forms.Button
        Me.cmdMirrorReset = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.panelFlagsTop.SuspendLayout()
        Me.panelFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkNonStandard
        '
        Me.chkNonStandard.BackColor = System.Drawing.Color.Transparent
        Me.chkNonStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNonStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNonStandard.Location = New System.Drawing.Point(16, 72)
        Me.chkNonStandard.Name = "chkNonStandard"
        Me.chkNonStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNonStandard.Size = New System.Drawing.Size(105, 17)
        Me.chkNonStandard.TabIndex = 4
        Me.chkNonStandard.Text = "Non-Standard"
        Me.ToolTip1.SetToolTip(Me.chkNonStandard, "Call usage is non-standard")
        Me.chkNonStandard.UseVisualStyleBackColor = False
        '
        'chkNoFuzzy
        '
        Me.chkNoFuzzy.BackColor = System.Drawing.Color.Transparent
        Me.chkNoFuzzy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoFuzzy.Location = New System.Drawing.Point(16, 52)
        Me.chkNoFuzzy.Name = "chkNoFuzzy"
        Me.chkNoFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoFuzzy.Size = New System.Drawing.Size(105, 17)
        Me.chkNoFuzzy.TabIndex = 3
        Me.chkNoFuzzy.Text = "No Fuzzy"
        Me.ToolTip1.SetToolTip(Me.chkNoFuzzy, "Snapshot record will not be used in fuzzy matching")
        Me.chkNoFuzzy.UseVisualStyleBackColor = False
        '
        'chkProtected
        '
        Me.chkProtected.BackColor = System.Drawing.Color.Transparent
        Me.chkProtected.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProtected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProtected.Location = New System.Drawing.Point(16, 32)
        Me.chkProtected.Name = "chkProtected"
        Me.chkProtected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProtected.Size = New System.Drawing.Size(105, 17)
        Me.chkProtected.TabIndex = 2
        Me.chkProtected.Text = "Protected"
        Me.ToolTip1.SetToolTip(Me.chkProtected, "Snapshot record may not be deleted")
        Me.chkProtected.UseVisualStyleBackColor = False
        '
        'chkPrivate
        '
        Me.chkPrivate.BackColor = System.Drawing.Color.Transparent
        Me.chkPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrivate.Location = New System.Drawing.Point(16, 12)
        Me.chkPrivate.Name = "chkPrivate"
        Me.chkPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrivate.Size = New System.Drawing.Size(105, 17)
        Me.chkPrivate.TabIndex = 0
        Me.chkPrivate.Text = "Private"
        Me.ToolTip1.SetToolTip(Me.chkPrivate, "Snapshot record is private")
        Me.chkPrivate.UseVisualStyleBackColor = False
        '
        'panelFlagsTop
        '
        Me.panelFlagsTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFlagsTop.Controls.Add(Me.cmdHelpFlags)
        Me.panelFlagsTop.Controls.Add(Me.chkNonStandard)
        Me.panelFlagsTop.Controls.Add(Me.chkNoFuzzy)
        Me.panelFlagsTop.Controls.Add(Me.chkProtected)
        Me.panelFlagsTop.Controls.Add(Me.chkPrivate)
        Me.panelFlagsTop.ForeColor = System.Drawing.Color.Black
        Me.panelFlagsTop.Location = New System.Drawing.Point(408, 0)
        Me.panelFlagsTop.Name = "panelFlagsTop"
        Me.panelFlagsTop.Padding = New System.Windows.Forms.Padding(0)
        Me.panelFlagsTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFlagsTop.Size = New System.Drawing.Size(121, 93)
        Me.panelFlagsTop.TabIndex = 2
        Me.panelFlagsTop.TabStop = False
        '
        'cmdHelpFlags
        '
        Me.cmdHelpFlags.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdHelpFlags.Location = New System.Drawing.Point(92, 8)
        Me.cmdHelpFlags.Name = "cmdHelpFlags"
        Me.cmdHelpFlags.Size = New System.Drawing.Size(25, 25)
        Me.cmdHelpFlags.TabIndex = 1
        Me.cmdHelpFlags.UseVisualStyleBackColor = False
        '
        'panelFields
        '
        Me.panelFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFields.Controls.Add(Me.cmdHelpFields)
        Me.panelFields.Controls.Add(Me.comboMaxNBeat)
        Me.panelFields.Controls.Add(Me.comboMinNBeat)
        Me.panelFields.Controls.Add(Me.txtTag)
        Me.panelFields.Controls.Add(Me.comboPriority)
        Me.panelFields.Controls.Add(Me.lblTag)
        Me.panelFields.Controls.Add(Me.lblTo)
        Me.panelFields.Controls.Add(Me.lblNBeats)
        Me.panelFields.Controls.Add(Me.lblPriority)
        Me.panelFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFields.Location = New System.Drawing.Point(8, 0)
        Me.panelFields.Name = "panelFields"
        Me.panelFields.Padding = New System.Windows.Forms.Padding(0)
        Me.panelFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFields.Size = New System.Drawing.Size(185, 92)
        Me.panelFields.TabIndex = 0
        Me.panelFields.TabStop = False
        '
        'cmdHelpFields
        '
        Me.cmdHelpFields.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdHelpFields.Location = New System.Drawing.Point(152, 12)
        Me.cmdHelpFields.Name = "cmdHelpFields"
        Me.cmdHelpFields.Size = New System.Drawing.Size(25, 25)
        Me.cmdHelpFields.TabIndex = 2
        Me.cmdHelpFields.UseVisualStyleBackColor = False
        '
        'comboMaxNBeat
        '
        Me.comboMaxNBeat.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxNBeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxNBeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxNBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxNBeat.Location = New System.Drawing.Point(128, 42)
        Me.comboMaxNBeat.Name = "comboMaxNBeat"
        Me.comboMaxNBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxNBeat.Size = New System.Drawing.Size(49, 21)
        Me.comboMaxNBeat.TabIndex = 6
        '
        'comboMinNBeat
        '
        Me.comboMinNBeat.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinNBeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinNBeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinNBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinNBeat.Location = New System.Drawing.Point(56, 42)
        Me.comboMinNBeat.Name = "comboMinNBeat"
        Me.comboMinNBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinNBeat.Size = New System.Drawing.Size(49, 21)
        Me.comboMinNBeat.TabIndex = 4
        '
        'txtTag
        '
        Me.txtTag.AcceptsReturn = True
        Me.txtTag.BackColor = System.Drawing.SystemColors.Window
        Me.txtTag.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTag.Location = New System.Drawing.Point(56, 70)
        Me.txtTag.MaxLength = 0
        Me.txtTag.Name = "txtTag"
        Me.txtTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTag.Size = New System.Drawing.Size(121, 20)
        Me.txtTag.TabIndex = 8
        Me.txtTag.Text = "txtTag"
        '
        'comboPriority
        '
        Me.comboPriority.BackColor = System.Drawing.SystemColors.Window
        Me.comboPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPriority.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboPriority.Location = New System.Drawing.Point(56, 14)
        Me.comboPriority.Name = "comboPriority"
        Me.comboPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboPriority.Size = New System.Drawing.Size(81, 21)
        Me.comboPriority.TabIndex = 1
        '
        'lblTag
        '
        Me.lblTag.BackColor = System.Drawing.Color.Transparent
        Me.lblTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTag.Location = New System.Drawing.Point(8, 72)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTag.Size = New System.Drawing.Size(49, 17)
        Me.lblTag.TabIndex = 7
        Me.lblTag.Text = "Tag"
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(104, 44)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(25, 17)
        Me.lblTo.TabIndex = 5
        Me.lblTo.Text = "to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNBeats
        '
        Me.lblNBeats.BackColor = System.Drawing.Color.Transparent
        Me.lblNBeats.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNBeats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNBeats.Location = New System.Drawing.Point(8, 44)
        Me.lblNBeats.Name = "lblNBeats"
        Me.lblNBeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNBeats.Size = New System.Drawing.Size(49, 17)
        Me.lblNBeats.TabIndex = 3
        Me.lblNBeats.Text = "Beats"
        '
        'lblPriority
        '
        Me.lblPriority.BackColor = System.Drawing.Color.Transparent
        Me.lblPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriority.Location = New System.Drawing.Point(8, 16)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriority.Size = New System.Drawing.Size(49, 17)
        Me.lblPriority.TabIndex = 0
        Me.lblPriority.Text = "Priority"
        '
        'txtMirrorName
        '
        Me.txtMirrorName.AcceptsReturn = True
        Me.txtMirrorName.BackColor = System.Drawing.SystemColors.Window
        Me.txtMirrorName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMirrorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMirrorName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMirrorName.Location = New System.Drawing.Point(8, 240)
        Me.txtMirrorName.MaxLength = 0
        Me.txtMirrorName.Name = "txtMirrorName"
        Me.txtMirrorName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMirrorName.Size = New System.Drawing.Size(521, 22)
        Me.txtMirrorName.TabIndex = 9
        Me.txtMirrorName.Text = "txtMirrorName"
        '
        'txtCallName
        '
        Me.txtCallName.AcceptsReturn = True
        Me.txtCallName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCallName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCallName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCallName.Location = New System.Drawing.Point(8, 152)
        Me.txtCallName.MaxLength = 0
        Me.txtCallName.Name = "txtCallName"
        Me.txtCallName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCallName.Size = New System.Drawing.Size(521, 22)
        Me.txtCallName.TabIndex = 5
        Me.txtCallName.Text = "txtCallName"
        '
        'chkNone
        '
        Me.chkNone.BackColor = System.Drawing.Color.Transparent
        Me.chkNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNone.Location = New System.Drawing.Point(112, 216)
        Me.chkNone.Name = "chkNone"
        Me.chkNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNone.Size = New System.Drawing.Size(57, 17)
        Me.chkNone.TabIndex = 10
        Me.chkNone.Text = "&None"
        Me.chkNone.UseVisualStyleBackColor = False
        '
        'lblMirrorPrompt
        '
        Me.lblMirrorPrompt.AutoSize = True
        Me.lblMirrorPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblMirrorPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMirrorPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMirrorPrompt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMirrorPrompt.Location = New System.Drawing.Point(8, 216)
        Me.lblMirrorPrompt.Name = "lblMirrorPrompt"
        Me.lblMirrorPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMirrorPrompt.Size = New System.Drawing.Size(91, 13)
        Me.lblMirrorPrompt.TabIndex = 8
        Me.lblMirrorPrompt.Text = "lblMirrorPrompt"
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrompt.Location = New System.Drawing.Point(8, 128)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrompt.Size = New System.Drawing.Size(59, 13)
        Me.lblPrompt.TabIndex = 4
        Me.lblPrompt.Text = "lblPrompt"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(447, 297)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(350, 297)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(438, 121)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(91, 25)
        Me.cmdReset.TabIndex = 6
        Me.cmdReset.Text = "&Reset Text"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdRemoveMirror
        '
        Me.cmdRemoveMirror.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveMirror.Location = New System.Drawing.Point(198, 208)
        Me.cmdRemoveMirror.Name = "cmdRemoveMirror"
        Me.cmdRemoveMirror.Size = New System.Drawing.Size(91, 25)
        Me.cmdRemoveMirror.TabIndex = 11
        Me.cmdRemoveMirror.Text = "Remove Mirror"
        Me.cmdRemoveMirror.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRemoveMirror.UseVisualStyleBackColor = False
        '
        'cmdSame
        '
        Me.cmdSame.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSame.Location = New System.Drawing.Point(304, 208)
        Me.cmdSame.Name = "cmdSame"
        Me.cmdSame.Size = New System.Drawing.Size(117, 25)
        Me.cmdSame.TabIndex = 12
        Me.cmdSame.Text = "  &Same as Above"
        Me.cmdSame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSame.UseVisualStyleBackColor = False
        '
        'cmdMirrorReset
        '
        Me.cmdMirrorReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMirrorReset.Location = New System.Drawing.Point(437, 208)
        Me.cmdMirrorReset.Name = "cmdMirrorReset"
        Me.cmdMirrorReset.Size = New System.Drawing.Size(91, 25)
        Me.cmdMirrorReset.TabIndex = 13
        Me.cmdMirrorReset.Text = "Reset Text"
        Me.cmdMirrorReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMirrorReset.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(8, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 3)
        Me.Panel1.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(8, 104)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(520, 3)
        Me.Panel2.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(8, 192)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(520, 3)
        Me.Panel3.TabIndex = 7
        '
        'frmSnapEditCallName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(540, 334)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdMirrorReset)
        Me.Controls.Add(Me.cmdSame)
        Me.Controls.Add(Me.cmdRemoveMirror)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.panelFlagsTop)
        Me.Controls.Add(Me.panelFields)
        Me.Controls.Add(Me.txtMirrorName)
        Me.Controls.Add(Me.txtCallName)
        Me.Controls.Add(Me.chkNone)
        Me.Controls.Add(Me.lblMirrorPrompt)
        Me.Controls.Add(Me.lblPrompt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(99, 194)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSnapEditCallName"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSnapEditCallName"
        Me.panelFlagsTop.ResumeLayout(False)
        Me.panelFields.ResumeLayout(False)
        Me.panelFields.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelpFlags As System.Windows.Forms.Button
    Friend WithEvents cmdHelpFields As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveMirror As System.Windows.Forms.Button
    Friend WithEvents cmdSame As System.Windows.Forms.Button
    Friend WithEvents cmdMirrorReset As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
