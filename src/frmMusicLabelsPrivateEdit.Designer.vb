<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicLabelsPrivateEdit
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lstLabels As System.Windows.Forms.ListBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstLabels = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lstLabels.Location = New System.Drawing.Point(12, 12)
        Me.lstLabels.Size = New System.Drawing.Size(320, 300)
        Me.lstLabels.IntegralHeight = False
        Me.lstLabels.Name = "lstLabels"
        Me.cmdAdd.Location = New System.Drawing.Point(344, 12)
        Me.cmdAdd.Size = New System.Drawing.Size(90, 28)
        Me.cmdAdd.Text = "Add..."
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdEdit.Location = New System.Drawing.Point(344, 48)
        Me.cmdEdit.Size = New System.Drawing.Size(90, 28)
        Me.cmdEdit.Text = "Edit..."
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdDelete.Location = New System.Drawing.Point(344, 84)
        Me.cmdDelete.Size = New System.Drawing.Size(90, 28)
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdOK.Location = New System.Drawing.Point(344, 248)
        Me.cmdOK.Size = New System.Drawing.Size(90, 28)
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Name = "cmdOK"
        Me.cmdCancel.Location = New System.Drawing.Point(344, 284)
        Me.cmdCancel.Size = New System.Drawing.Size(90, 28)
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Name = "cmdCancel"
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(446, 324)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstLabels, Me.cmdAdd, Me.cmdEdit, Me.cmdDelete, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmMusicLabelsPrivateEdit"
        Me.Text = "Private Music Labels"
        Me.ResumeLayout(False)
    End Sub
End Class
