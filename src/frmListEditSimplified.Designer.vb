<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListEditSimplified
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblList = New System.Windows.Forms.Label
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblList.SetBounds(12, 8, 400, 20)
        Me.lblList.Name = "lblList"
        Me.CheckedListBox1.SetBounds(12, 32, 400, 400)
        Me.CheckedListBox1.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.cmdOK.SetBounds(244, 440, 80, 26)
        Me.cmdOK.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdCancel.SetBounds(332, 440, 80, 26)
        Me.cmdCancel.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(424, 474)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblList, CheckedListBox1, cmdOK, cmdCancel})
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmListEditSimplified"
        Me.Text = "List - Simplified Editor"
        Me.ResumeLayout(False)
    End Sub
End Class
