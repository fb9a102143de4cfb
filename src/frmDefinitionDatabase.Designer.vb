<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefinitionDatabase
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblCallName As System.Windows.Forms.Label
    Friend WithEvents txtCallName As System.Windows.Forms.TextBox
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents comboSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblHandle As System.Windows.Forms.Label
    Friend WithEvents txtHandle As System.Windows.Forms.TextBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.lblCallName = New System.Windows.Forms.Label
        Me.txtCallName = New System.Windows.Forms.TextBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.comboSource = New System.Windows.Forms.ComboBox
        Me.lblHandle = New System.Windows.Forms.Label
        Me.txtHandle = New System.Windows.Forms.TextBox
        Me.txtText = New System.Windows.Forms.TextBox
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.ListView1.SetBounds(12, 12, 300, 420)
        Me.ListView1.Anchor = CType(7, System.Windows.Forms.AnchorStyles)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("ID", 45)
        Me.ListView1.Columns.Add("Call", 170)
        Me.ListView1.Columns.Add("Handle", 60)
        Me.lblCallName.SetBounds(324, 14, 70, 20)
        Me.lblCallName.Text = "Call"
        Me.txtCallName.SetBounds(400, 12, 260, 22)
        Me.lblSource.SetBounds(324, 44, 70, 20)
        Me.lblSource.Text = "Source"
        Me.comboSource.SetBounds(400, 42, 180, 22)
        Me.comboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lblHandle.SetBounds(324, 74, 70, 20)
        Me.lblHandle.Text = "Handle"
        Me.txtHandle.SetBounds(400, 72, 80, 22)
        Me.txtText.SetBounds(324, 104, 336, 328)
        Me.txtText.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.txtText.Multiline = True
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Dim X As Integer = 324
        For Each B As System.Windows.Forms.Button In New System.Windows.Forms.Button() {cmdNew, cmdSave, cmdDelete, cmdClose}
            B.SetBounds(X, 440, 80, 26)
            B.Anchor = CType(6, System.Windows.Forms.AnchorStyles)
            X += 86
        Next
        Me.cmdNew.Text = "&New"
        Me.cmdSave.Text = "&Save"
        Me.cmdDelete.Text = "&Delete"
        Me.cmdClose.Text = "&Close"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(672, 474)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {ListView1, lblCallName, txtCallName, lblSource, comboSource, lblHandle, txtHandle, txtText, cmdNew, cmdSave, cmdDelete, cmdClose})
        Me.Name = "frmDefinitionDatabase"
        Me.Text = "Definition Database"
        Me.ResumeLayout(False)
    End Sub
End Class
