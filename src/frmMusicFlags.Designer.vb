<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicFlags
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lstFlags As System.Windows.Forms.ListBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstFlags = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lstFlags.Location = New System.Drawing.Point(12, 12)
        Me.lstFlags.Size = New System.Drawing.Size(280, 300)
        Me.lstFlags.IntegralHeight = False
        Me.lstFlags.Name = "lstFlags"
        Me.cmdAdd.Location = New System.Drawing.Point(304, 12)
        Me.cmdAdd.Size = New System.Drawing.Size(90, 28)
        Me.cmdAdd.Text = "Add..."
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdEdit.Location = New System.Drawing.Point(304, 48)
        Me.cmdEdit.Size = New System.Drawing.Size(90, 28)
        Me.cmdEdit.Text = "Edit..."
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdDelete.Location = New System.Drawing.Point(304, 84)
        Me.cmdDelete.Size = New System.Drawing.Size(90, 28)
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdClose.Location = New System.Drawing.Point(304, 284)
        Me.cmdClose.Size = New System.Drawing.Size(90, 28)
        Me.cmdClose.Text = "Close"
        Me.cmdClose.Name = "cmdClose"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(406, 324)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstFlags, Me.cmdAdd, Me.cmdEdit, Me.cmdDelete, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmMusicFlags"
        Me.Text = "Music Genre Flags"
        Me.ResumeLayout(False)
    End Sub
End Class
