<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListView
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblList = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblList.SetBounds(12, 8, 460, 20)
        Me.lblList.Name = "lblList"
        Me.ListView1.SetBounds(12, 32, 460, 380)
        Me.ListView1.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Columns.Add("Call", 280)
        Me.ListView1.Columns.Add("Level", 60)
        Me.ListView1.Columns.Add("Use count", 80)
        Me.cmdClose.SetBounds(392, 420, 80, 26)
        Me.cmdClose.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "&Close"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(484, 454)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblList, ListView1, cmdClose})
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmListView"
        Me.Text = "View List"
        Me.ResumeLayout(False)
    End Sub
End Class
