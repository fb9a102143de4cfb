<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSnapEditRec2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents comboPriority As System.Windows.Forms.ComboBox
    Public WithEvents txtTag As System.Windows.Forms.TextBox
    Public WithEvents comboMinNBeat As System.Windows.Forms.ComboBox
    Public WithEvents comboMaxNBeat As System.Windows.Forms.ComboBox
    Public WithEvents lblPriority As System.Windows.Forms.Label
    Public WithEvents lblNBeats As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblTag As System.Windows.Forms.Label
    Public WithEvents panelFields As System.Windows.Forms.GroupBox
    Public WithEvents chkProtected As System.Windows.Forms.CheckBox
    Public WithEvents chkNoFuzzy As System.Windows.Forms.CheckBox
    Public WithEvents chkNonStandard As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Public WithEvents panelFlagsTop As System.Windows.Forms.GroupBox
    Public WithEvents lblError As System.Windows.Forms.Label
    Public WithEvents lblPrompt As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkProtected = New System.Windows.Forms.CheckBox()
        Me.chkNoFuzzy = New System.Windows.Forms.CheckBox()
        Me.chkNonStandard = New System.Windows.Forms.CheckBox()
        Me.chkPrivate = New System.Windows.Forms.CheckBox()
        Me.panelFields = New System.Windows.Forms.GroupBox()
        Me.cmdHelpFields = New System.Windows.Forms.Button()
        Me.comboPriority = New System.Windows.Forms.ComboBox()
        Me.txtTag = New System.Windows.Forms.TextBox()
        Me.comboMinNBeat = New System.Windows.Forms.ComboBox()
        Me.comboMaxNBeat = New System.Windows.Forms.ComboBox()
        Me.lblPriority = New System.Windows.Forms.Label()
        Me.lblNBeats = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblTag = New System.Windows.Forms.Label()
        Me.panelFlagsTop = New System.Windows.Forms.GroupBox()
        Me.chkAftCircular = New System.Windows.Forms.CheckBox()
        Me.chkBefCircular = New System.Windows.Forms.CheckBox()
        Me.cmdFlagsTopHelp = New System.Windows.Forms.Button()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.cmdYes = New System.Windows.Forms.Button()
        Me.cmdNo = New System.Windows.Forms.Button()
        Me.cmdReEdit = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.panelFields.SuspendLayout()
        Me.panelFlagsTop.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelButton.SuspendLayout()
        Me.SuspendLayout()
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
        'panelFields
        '
        Me.panelFields.BackColor = System.Drawing.Color.Transparent
        Me.panelFields.Controls.Add(Me.cmdHelpFields)
        Me.panelFields.Controls.Add(Me.comboPriority)
        Me.panelFields.Controls.Add(Me.txtTag)
        Me.panelFields.Controls.Add(Me.comboMinNBeat)
        Me.panelFields.Controls.Add(Me.comboMaxNBeat)
        Me.panelFields.Controls.Add(Me.lblPriority)
        Me.panelFields.Controls.Add(Me.lblNBeats)
        Me.panelFields.Controls.Add(Me.lblTo)
        Me.panelFields.Controls.Add(Me.lblTag)
        Me.panelFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFields.Location = New System.Drawing.Point(8, 0)
        Me.panelFields.Name = "panelFields"
        Me.panelFields.Padding = New System.Windows.Forms.Padding(0)
        Me.panelFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFields.Size = New System.Drawing.Size(185, 96)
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
        'panelFlagsTop
        '
        Me.panelFlagsTop.BackColor = System.Drawing.Color.Transparent
        Me.panelFlagsTop.Controls.Add(Me.chkAftCircular)
        Me.panelFlagsTop.Controls.Add(Me.chkBefCircular)
        Me.panelFlagsTop.Controls.Add(Me.cmdFlagsTopHelp)
        Me.panelFlagsTop.Controls.Add(Me.chkProtected)
        Me.panelFlagsTop.Controls.Add(Me.chkNoFuzzy)
        Me.panelFlagsTop.Controls.Add(Me.chkNonStandard)
        Me.panelFlagsTop.Controls.Add(Me.chkPrivate)
        Me.panelFlagsTop.ForeColor = System.Drawing.Color.Black
        Me.panelFlagsTop.Location = New System.Drawing.Point(408, 0)
        Me.panelFlagsTop.Name = "panelFlagsTop"
        Me.panelFlagsTop.Padding = New System.Windows.Forms.Padding(0)
        Me.panelFlagsTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFlagsTop.Size = New System.Drawing.Size(121, 136)
        Me.panelFlagsTop.TabIndex = 1
        Me.panelFlagsTop.TabStop = False
        '
        'chkAftCircular
        '
        Me.chkAftCircular.BackColor = System.Drawing.Color.Transparent
        Me.chkAftCircular.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAftCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAftCircular.Location = New System.Drawing.Point(16, 112)
        Me.chkAftCircular.Name = "chkAftCircular"
        Me.chkAftCircular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAftCircular.Size = New System.Drawing.Size(105, 17)
        Me.chkAftCircular.TabIndex = 74
        Me.chkAftCircular.Text = "Aft Circular"
        Me.chkAftCircular.UseVisualStyleBackColor = False
        '
        'chkBefCircular
        '
        Me.chkBefCircular.BackColor = System.Drawing.Color.Transparent
        Me.chkBefCircular.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBefCircular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBefCircular.Location = New System.Drawing.Point(16, 92)
        Me.chkBefCircular.Name = "chkBefCircular"
        Me.chkBefCircular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBefCircular.Size = New System.Drawing.Size(105, 17)
        Me.chkBefCircular.TabIndex = 73
        Me.chkBefCircular.Text = "Bef Circular"
        Me.chkBefCircular.UseVisualStyleBackColor = False
        '
        'cmdFlagsTopHelp
        '
        Me.cmdFlagsTopHelp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdFlagsTopHelp.Location = New System.Drawing.Point(92, 8)
        Me.cmdFlagsTopHelp.Name = "cmdFlagsTopHelp"
        Me.cmdFlagsTopHelp.Size = New System.Drawing.Size(25, 25)
        Me.cmdFlagsTopHelp.TabIndex = 1
        Me.cmdFlagsTopHelp.UseVisualStyleBackColor = False
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblError.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblError.Location = New System.Drawing.Point(240, 312)
        Me.lblError.Name = "lblError"
        Me.lblError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblError.Size = New System.Drawing.Size(41, 15)
        Me.lblError.TabIndex = 2
        Me.lblError.Text = "lblError"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPrompt
        '
        Me.lblPrompt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrompt.Location = New System.Drawing.Point(40, 336)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrompt.Size = New System.Drawing.Size(449, 25)
        Me.lblPrompt.TabIndex = 3
        Me.lblPrompt.Text = "Save changes to record?"
        Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdYes
        '
        Me.cmdYes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdYes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdYes.Location = New System.Drawing.Point(3, 4)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(81, 25)
        Me.cmdYes.TabIndex = 0
        Me.cmdYes.Text = "  &Yes"
        Me.cmdYes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdYes.UseVisualStyleBackColor = False
        '
        'cmdNo
        '
        Me.cmdNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNo.Location = New System.Drawing.Point(101, 3)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(81, 25)
        Me.cmdNo.TabIndex = 1
        Me.cmdNo.Text = "  &No"
        Me.cmdNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNo.UseVisualStyleBackColor = False
        '
        'cmdReEdit
        '
        Me.cmdReEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReEdit.Location = New System.Drawing.Point(198, 3)
        Me.cmdReEdit.Name = "cmdReEdit"
        Me.cmdReEdit.Size = New System.Drawing.Size(81, 25)
        Me.cmdReEdit.TabIndex = 2
        Me.cmdReEdit.Text = " &Re-Edit"
        Me.cmdReEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReEdit.UseVisualStyleBackColor = False
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(8, 112)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(401, 197)
        Me.GridControl1.TabIndex = 47
        Me.GridControl1.TabStop = False
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedRow = False
        '
        'PanelButton
        '
        Me.PanelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelButton.Controls.Add(Me.cmdReEdit)
        Me.PanelButton.Controls.Add(Me.cmdYes)
        Me.PanelButton.Controls.Add(Me.cmdNo)
        Me.PanelButton.Location = New System.Drawing.Point(150, 364)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(282, 32)
        Me.PanelButton.TabIndex = 48
        '
        'frmSnapEditRec2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(628, 419)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.panelFields)
        Me.Controls.Add(Me.panelFlagsTop)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.lblPrompt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(226, 138)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSnapEditRec2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Snapshot Record"
        Me.panelFields.ResumeLayout(False)
        Me.panelFields.PerformLayout()
        Me.panelFlagsTop.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelButton.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdYes As System.Windows.Forms.Button
    Friend WithEvents cmdNo As System.Windows.Forms.Button
    Friend WithEvents cmdReEdit As System.Windows.Forms.Button
    Friend WithEvents cmdHelpFields As System.Windows.Forms.Button
    Friend WithEvents cmdFlagsTopHelp As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Public WithEvents chkBefCircular As System.Windows.Forms.CheckBox
    Public WithEvents chkAftCircular As System.Windows.Forms.CheckBox
End Class
