<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListManager
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.List1 = New System.Windows.Forms.ListBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.List1.SetBounds(12, 12, 260, 260)
        Me.List1.Name = "List1"
        Me.lblDescription.SetBounds(12, 278, 360, 20)
        Me.lblDescription.Name = "lblDescription"
        Dim Y As Integer = 12
        For Each B As System.Windows.Forms.Button In New System.Windows.Forms.Button() {cmdSelect, cmdNew, cmdEdit, cmdView, cmdDelete, cmdCancel}
            B.SetBounds(284, Y, 88, 26)
            Y += 34
        Next
        Me.cmdSelect.Text = "&Select"
        Me.cmdNew.Text = "&New..."
        Me.cmdEdit.Text = "&Edit..."
        Me.cmdView.Text = "&View..."
        Me.cmdDelete.Text = "&Delete"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.cmdSelect
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 306)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {List1, lblDescription, cmdSelect, cmdNew, cmdEdit, cmdView, cmdDelete, cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmListManager"
        Me.Text = "List Manager"
        Me.ResumeLayout(False)
    End Sub
End Class
