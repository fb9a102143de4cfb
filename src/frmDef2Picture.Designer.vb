<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDef2Picture
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblCount As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.lblCount = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.lblCount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCount.Height = 20
        Me.lblCount.Name = "lblCount"
        Me.ClientSize = New System.Drawing.Size(720, 440)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblCount)
        Me.Name = "frmDef2Picture"
        Me.Text = "Def2 Pictures"
        Me.ResumeLayout(False)
    End Sub
End Class
