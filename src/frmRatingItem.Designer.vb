<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRatingItem
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.comboRating = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblTitle.Size = New System.Drawing.Size(300, 36)
        Me.lblTitle.Name = "lblTitle"
        Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboRating.Location = New System.Drawing.Point(12, 54)
        Me.comboRating.Size = New System.Drawing.Size(300, 24)
        Me.comboRating.Name = "comboRating"
        Me.cmdOK.Location = New System.Drawing.Point(132, 92)
        Me.cmdOK.Size = New System.Drawing.Size(85, 28)
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Name = "cmdOK"
        Me.cmdCancel.Location = New System.Drawing.Point(227, 92)
        Me.cmdCancel.Size = New System.Drawing.Size(85, 28)
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Name = "cmdCancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(324, 132)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitle, Me.comboRating, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRatingItem"
        Me.Text = "Rating"
        Me.ResumeLayout(False)
    End Sub
End Class
