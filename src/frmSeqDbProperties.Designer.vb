<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqDbProperties
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents lblMaxLevel As System.Windows.Forms.Label
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblSeqType As System.Windows.Forms.Label
    Public WithEvents comboSeqType As System.Windows.Forms.ComboBox
    Public WithEvents lblModuleFrom As System.Windows.Forms.Label
    Public WithEvents comboModuleFrom As System.Windows.Forms.ComboBox
    Public WithEvents lblModuleTo As System.Windows.Forms.Label
    Public WithEvents comboModuleTo As System.Windows.Forms.ComboBox
    Public WithEvents lblDifficulty As System.Windows.Forms.Label
    Public WithEvents comboDifficulty As System.Windows.Forms.ComboBox
    Public WithEvents lblNDancer As System.Windows.Forms.Label
    Public WithEvents UpDownNDancer As System.Windows.Forms.NumericUpDown
    Public WithEvents chkIgnore As System.Windows.Forms.CheckBox
    Public WithEvents chkAsym As System.Windows.Forms.CheckBox
    Public WithEvents chkIntro As System.Windows.Forms.CheckBox
    Public WithEvents chkWorkshop As System.Windows.Forms.CheckBox
    Public WithEvents chkHex As System.Windows.Forms.CheckBox
    Public WithEvents lblComments As System.Windows.Forms.Label
    Public WithEvents txtComments As System.Windows.Forms.TextBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblMaxLevel = New System.Windows.Forms.Label()
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox()
        Me.lblSeqType = New System.Windows.Forms.Label()
        Me.comboSeqType = New System.Windows.Forms.ComboBox()
        Me.lblModuleFrom = New System.Windows.Forms.Label()
        Me.comboModuleFrom = New System.Windows.Forms.ComboBox()
        Me.lblModuleTo = New System.Windows.Forms.Label()
        Me.comboModuleTo = New System.Windows.Forms.ComboBox()
        Me.lblDifficulty = New System.Windows.Forms.Label()
        Me.comboDifficulty = New System.Windows.Forms.ComboBox()
        Me.lblNDancer = New System.Windows.Forms.Label()
        Me.UpDownNDancer = New System.Windows.Forms.NumericUpDown()
        Me.chkIgnore = New System.Windows.Forms.CheckBox()
        Me.chkAsym = New System.Windows.Forms.CheckBox()
        Me.chkIntro = New System.Windows.Forms.CheckBox()
        Me.chkWorkshop = New System.Windows.Forms.CheckBox()
        Me.chkHex = New System.Windows.Forms.CheckBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.UpDownNDancer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(12, 9)
        Me.lblName.Name = "lblName"
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(12, 40)
        Me.lblDescription.Text = "Description"
        Me.txtDescription.Location = New System.Drawing.Point(110, 37)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(330, 20)
        Me.txtDescription.TabIndex = 0
        Me.lblMaxLevel.AutoSize = True
        Me.lblMaxLevel.Location = New System.Drawing.Point(12, 70)
        Me.lblMaxLevel.Text = "Maximum level"
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Location = New System.Drawing.Point(110, 67)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.Size = New System.Drawing.Size(120, 21)
        Me.comboMaxLevel.TabIndex = 1
        Me.lblSeqType.AutoSize = True
        Me.lblSeqType.Location = New System.Drawing.Point(12, 100)
        Me.lblSeqType.Text = "Type"
        Me.comboSeqType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboSeqType.Location = New System.Drawing.Point(110, 97)
        Me.comboSeqType.Name = "comboSeqType"
        Me.comboSeqType.Size = New System.Drawing.Size(200, 21)
        Me.comboSeqType.TabIndex = 2
        Me.lblModuleFrom.AutoSize = True
        Me.lblModuleFrom.Location = New System.Drawing.Point(12, 130)
        Me.lblModuleFrom.Text = "Module from"
        Me.comboModuleFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboModuleFrom.Location = New System.Drawing.Point(110, 127)
        Me.comboModuleFrom.Name = "comboModuleFrom"
        Me.comboModuleFrom.Size = New System.Drawing.Size(150, 21)
        Me.comboModuleFrom.TabIndex = 3
        Me.lblModuleTo.AutoSize = True
        Me.lblModuleTo.Location = New System.Drawing.Point(270, 130)
        Me.lblModuleTo.Text = "to"
        Me.comboModuleTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboModuleTo.Location = New System.Drawing.Point(290, 127)
        Me.comboModuleTo.Name = "comboModuleTo"
        Me.comboModuleTo.Size = New System.Drawing.Size(150, 21)
        Me.comboModuleTo.TabIndex = 4
        Me.lblDifficulty.AutoSize = True
        Me.lblDifficulty.Location = New System.Drawing.Point(12, 160)
        Me.lblDifficulty.Text = "Difficulty"
        Me.comboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDifficulty.Location = New System.Drawing.Point(110, 157)
        Me.comboDifficulty.Name = "comboDifficulty"
        Me.comboDifficulty.Size = New System.Drawing.Size(150, 21)
        Me.comboDifficulty.TabIndex = 5
        Me.lblNDancer.AutoSize = True
        Me.lblNDancer.Location = New System.Drawing.Point(270, 160)
        Me.lblNDancer.Text = "Dancers"
        Me.UpDownNDancer.Location = New System.Drawing.Point(330, 157)
        Me.UpDownNDancer.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.UpDownNDancer.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.UpDownNDancer.Name = "UpDownNDancer"
        Me.UpDownNDancer.Size = New System.Drawing.Size(60, 20)
        Me.UpDownNDancer.TabIndex = 6
        Me.UpDownNDancer.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.chkIgnore.AutoSize = True
        Me.chkIgnore.Location = New System.Drawing.Point(12, 190)
        Me.chkIgnore.Name = "chkIgnore"
        Me.chkIgnore.TabIndex = 7
        Me.chkIgnore.Text = "Ignore this database in searches"
        Me.chkAsym.AutoSize = True
        Me.chkAsym.Location = New System.Drawing.Point(250, 190)
        Me.chkAsym.Name = "chkAsym"
        Me.chkAsym.TabIndex = 8
        Me.chkAsym.Text = "Asymmetric"
        Me.chkIntro.AutoSize = True
        Me.chkIntro.Location = New System.Drawing.Point(12, 213)
        Me.chkIntro.Name = "chkIntro"
        Me.chkIntro.TabIndex = 9
        Me.chkIntro.Text = "Introductions"
        Me.chkWorkshop.AutoSize = True
        Me.chkWorkshop.Location = New System.Drawing.Point(130, 213)
        Me.chkWorkshop.Name = "chkWorkshop"
        Me.chkWorkshop.TabIndex = 10
        Me.chkWorkshop.Text = "Workshop"
        Me.chkHex.AutoSize = True
        Me.chkHex.Location = New System.Drawing.Point(250, 213)
        Me.chkHex.Name = "chkHex"
        Me.chkHex.TabIndex = 11
        Me.chkHex.Text = "Hexagon"
        Me.lblComments.AutoSize = True
        Me.lblComments.Location = New System.Drawing.Point(12, 243)
        Me.lblComments.Text = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(12, 261)
        Me.txtComments.MaxLength = 300
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(428, 70)
        Me.txtComments.TabIndex = 12
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(12, 340)
        Me.lblInfo.Name = "lblInfo"
        Me.cmdOK.Location = New System.Drawing.Point(268, 370)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(359, 370)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "&Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(452, 407)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.lblDescription, Me.txtDescription, Me.lblMaxLevel, _
            Me.comboMaxLevel, Me.lblSeqType, Me.comboSeqType, Me.lblModuleFrom, Me.comboModuleFrom, Me.lblModuleTo, Me.comboModuleTo, _
            Me.lblDifficulty, Me.comboDifficulty, Me.lblNDancer, Me.UpDownNDancer, Me.chkIgnore, Me.chkAsym, Me.chkIntro, _
            Me.chkWorkshop, Me.chkHex, Me.lblComments, Me.txtComments, Me.lblInfo, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqDbProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.UpDownNDancer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
