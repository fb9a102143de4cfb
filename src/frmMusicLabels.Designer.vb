<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicLabels
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lvLabels As System.Windows.Forms.ListView
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents cmdPrivate As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim BR As System.Windows.Forms.AnchorStyles = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.lvLabels = New System.Windows.Forms.ListView With {.Name = "lvLabels", .View = System.Windows.Forms.View.Details, .FullRowSelect = True, .Sorting = System.Windows.Forms.SortOrder.Ascending, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(660, 380), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right}
        Me.lvLabels.Columns.Add("Label", 200)
        Me.lvLabels.Columns.Add("Abbreviations", 140)
        Me.lvLabels.Columns.Add("Owner", 140)
        Me.lvLabels.Columns.Add("Notes", 160)
        Me.lblCount = New System.Windows.Forms.Label With {.Name = "lblCount", .Location = New System.Drawing.Point(12, 408), .Size = New System.Drawing.Size(300, 20), .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left}
        Me.cmdPrivate = New System.Windows.Forms.Button With {.Name = "cmdPrivate", .Text = "Private Labels...", .Location = New System.Drawing.Point(462, 402), .Size = New System.Drawing.Size(115, 28), .Anchor = BR}
        Me.cmdClose = New System.Windows.Forms.Button With {.Name = "cmdClose", .Text = "Close", .Location = New System.Drawing.Point(587, 402), .Size = New System.Drawing.Size(85, 28), .Anchor = BR}
        Me.SuspendLayout()
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(684, 442)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lvLabels, Me.lblCount, Me.cmdPrivate, Me.cmdClose})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmMusicLabels"
        Me.Text = "Music Labels"
        Me.ResumeLayout(False)
    End Sub
End Class
