<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListEditGeneral
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblLhSide As System.Windows.Forms.Label
    Friend WithEvents comboLhSide As System.Windows.Forms.ComboBox
    Friend WithEvents lblUse As System.Windows.Forms.Label
    Friend WithEvents numMinUse As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMaxUse As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBoxTypes As System.Windows.Forms.GroupBox
    Friend chkType() As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLevels As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblLhSide = New System.Windows.Forms.Label
        Me.comboLhSide = New System.Windows.Forms.ComboBox
        Me.lblUse = New System.Windows.Forms.Label
        Me.numMinUse = New System.Windows.Forms.NumericUpDown
        Me.numMaxUse = New System.Windows.Forms.NumericUpDown
        Me.GroupBoxTypes = New System.Windows.Forms.GroupBox
        Me.cmdLevels = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblDescription.SetBounds(12, 14, 100, 20)
        Me.lblDescription.Text = "Description"
        Me.txtDescription.SetBounds(120, 12, 260, 22)
        Me.txtDescription.Name = "txtDescription"
        Me.lblLhSide.SetBounds(12, 46, 100, 20)
        Me.lblLhSide.Text = "Left column"
        Me.comboLhSide.SetBounds(120, 44, 140, 22)
        Me.comboLhSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLhSide.Name = "comboLhSide"
        Me.lblUse.SetBounds(12, 78, 100, 20)
        Me.lblUse.Text = "Use count range"
        Me.numMinUse.SetBounds(120, 76, 70, 22)
        Me.numMaxUse.SetBounds(200, 76, 70, 22)
        Me.numMinUse.Maximum = 1000
        Me.numMaxUse.Maximum = 1000
        Me.GroupBoxTypes.SetBounds(12, 108, 368, 96)
        Me.GroupBoxTypes.Text = "Call types"
        Dim Names() As String = {"Concept", "Call", "Direction", "Formation", "Identifier", "Pseudocall", "Numeric", "Meta concept"}
        ReDim Me.chkType(7)
        For I As Integer = 0 To 7
            Me.chkType(I) = New System.Windows.Forms.CheckBox
            Me.chkType(I).Text = Names(I)
            Me.chkType(I).SetBounds(10 + (I Mod 4) * 88, 22 + (I \ 4) * 32, 86, 24)
            Me.GroupBoxTypes.Controls.Add(Me.chkType(I))
        Next I
        Me.cmdLevels.SetBounds(12, 216, 120, 26)
        Me.cmdLevels.Text = "Primary &levels..."
        Me.cmdOK.SetBounds(212, 216, 80, 26)
        Me.cmdOK.Text = "OK"
        Me.cmdCancel.SetBounds(300, 216, 80, 26)
        Me.cmdCancel.Text = "Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(392, 254)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblDescription, txtDescription, lblLhSide, comboLhSide, lblUse, numMinUse, numMaxUse, GroupBoxTypes, cmdLevels, cmdOK, cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmListEditGeneral"
        Me.Text = "List - Generalized Editor"
        Me.ResumeLayout(False)
    End Sub
End Class
