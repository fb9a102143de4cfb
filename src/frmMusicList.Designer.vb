<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicList
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lvItems As System.Windows.Forms.ListView
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents cmdLoad As System.Windows.Forms.Button
    Public WithEvents cmdRemove As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim TR As System.Windows.Forms.AnchorStyles = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lvItems = New System.Windows.Forms.ListView With {.Name = "lvItems", .View = System.Windows.Forms.View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(560, 330), .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right}
        Me.lvItems.Columns.Add("Title", 240)
        Me.lvItems.Columns.Add("Label", 100)
        Me.lvItems.Columns.Add("Artist", 140)
        Me.lvItems.Columns.Add("Length", 60)
        Me.lblCount = New System.Windows.Forms.Label With {.Name = "lblCount", .Location = New System.Drawing.Point(12, 350), .Size = New System.Drawing.Size(300, 20), .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left}
        Me.cmdLoad = New System.Windows.Forms.Button With {.Name = "cmdLoad", .Text = "Load", .Location = New System.Drawing.Point(584, 12), .Size = New System.Drawing.Size(85, 28), .Anchor = TR}
        Me.cmdRemove = New System.Windows.Forms.Button With {.Name = "cmdRemove", .Text = "Remove", .Location = New System.Drawing.Point(584, 48), .Size = New System.Drawing.Size(85, 28), .Anchor = TR}
        Me.cmdUp = New System.Windows.Forms.Button With {.Name = "cmdUp", .Text = "Up", .Location = New System.Drawing.Point(584, 84), .Size = New System.Drawing.Size(85, 28), .Anchor = TR}
        Me.cmdDown = New System.Windows.Forms.Button With {.Name = "cmdDown", .Text = "Down", .Location = New System.Drawing.Point(584, 120), .Size = New System.Drawing.Size(85, 28), .Anchor = TR}
        Me.cmdClear = New System.Windows.Forms.Button With {.Name = "cmdClear", .Text = "Clear", .Location = New System.Drawing.Point(584, 156), .Size = New System.Drawing.Size(85, 28), .Anchor = TR}
        Me.cmdClose = New System.Windows.Forms.Button With {.Name = "cmdClose", .Text = "Close", .Location = New System.Drawing.Point(584, 314), .Size = New System.Drawing.Size(85, 28), .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right}
        Me.SuspendLayout()
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(681, 376)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lvItems, Me.lblCount, Me.cmdLoad, Me.cmdRemove, Me.cmdUp, Me.cmdDown, Me.cmdClear, Me.cmdClose})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmMusicList"
        Me.Text = "Music"
        Me.ResumeLayout(False)
    End Sub
End Class
