<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRatings
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents cmdDefaults As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdDefaults = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.cmdDefaults.Location = New System.Drawing.Point(12, 176)
        Me.cmdDefaults.Size = New System.Drawing.Size(85, 28)
        Me.cmdDefaults.Text = "Defaults"
        Me.cmdDefaults.Name = "cmdDefaults"
        Me.cmdOK.Location = New System.Drawing.Point(128, 176)
        Me.cmdOK.Size = New System.Drawing.Size(85, 28)
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Name = "cmdOK"
        Me.cmdCancel.Location = New System.Drawing.Point(223, 176)
        Me.cmdCancel.Size = New System.Drawing.Size(85, 28)
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Name = "cmdCancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(320, 216)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdDefaults, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRatings"
        Me.Text = "Music Ratings"
        Me.ResumeLayout(False)
    End Sub
End Class
