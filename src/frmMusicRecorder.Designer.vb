<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicRecorder
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents TimerPoll As System.Windows.Forms.Timer
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lstPlayed As System.Windows.Forms.ListBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdCopy As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim BR As System.Windows.Forms.AnchorStyles = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.components = New System.ComponentModel.Container
        Me.TimerPoll = New System.Windows.Forms.Timer(Me.components)
        Me.lblState = New System.Windows.Forms.Label With {.Name = "lblState", .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(460, 28), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right}
        Me.lstPlayed = New System.Windows.Forms.ListBox With {.Name = "lstPlayed", .IntegralHeight = False, .Location = New System.Drawing.Point(12, 48), .Size = New System.Drawing.Size(460, 250), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right}
        Me.cmdClear = New System.Windows.Forms.Button With {.Name = "cmdClear", .Text = "Clear", .Location = New System.Drawing.Point(197, 308), .Size = New System.Drawing.Size(85, 28), .Anchor = BR}
        Me.cmdCopy = New System.Windows.Forms.Button With {.Name = "cmdCopy", .Text = "Copy", .Location = New System.Drawing.Point(292, 308), .Size = New System.Drawing.Size(85, 28), .Anchor = BR}
        Me.cmdClose = New System.Windows.Forms.Button With {.Name = "cmdClose", .Text = "Close", .Location = New System.Drawing.Point(387, 308), .Size = New System.Drawing.Size(85, 28), .Anchor = BR}
        Me.SuspendLayout()
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(484, 348)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblState, Me.lstPlayed, Me.cmdClear, Me.cmdCopy, Me.cmdClose})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmMusicRecorder"
        Me.Text = "Music Recorder"
        Me.ResumeLayout(False)
    End Sub
End Class
