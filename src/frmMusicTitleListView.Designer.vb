<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicTitleListView
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lstTitles As System.Windows.Forms.ListBox
    Public WithEvents cmdLoad As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstTitles = New System.Windows.Forms.ListBox With {.Name = "lstTitles", .IntegralHeight = False, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(560, 380), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, .Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)}
        Me.cmdLoad = New System.Windows.Forms.Button With {.Name = "cmdLoad", .Text = "Load", .Location = New System.Drawing.Point(392, 402), .Size = New System.Drawing.Size(85, 28), .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right}
        Me.cmdClose = New System.Windows.Forms.Button With {.Name = "cmdClose", .Text = "Close", .Location = New System.Drawing.Point(487, 402), .Size = New System.Drawing.Size(85, 28), .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right}
        Me.SuspendLayout()
        Me.AcceptButton = Me.cmdLoad
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(584, 442)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstTitles, Me.cmdLoad, Me.cmdClose})
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmMusicTitleListView"
        Me.Text = "Music Titles"
        Me.ResumeLayout(False)
    End Sub
End Class
