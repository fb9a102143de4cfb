<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContraCallsDatabase
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblFormation As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFormation = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblFormation.SetBounds(12, 8, 560, 20)
        Me.ListView1.SetBounds(12, 32, 560, 360)
        Me.ListView1.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("ID", 50)
        Me.ListView1.Columns.Add("Call", 220)
        Me.ListView1.Columns.Add("Abbreviation", 90)
        Me.ListView1.Columns.Add("Beats", 50)
        Me.ListView1.Columns.Add("Start formation", 140)
        Dim X As Integer = 12
        For Each B As System.Windows.Forms.Button In New System.Windows.Forms.Button() {cmdSelect, cmdNew, cmdEdit, cmdDelete, cmdClose}
            B.SetBounds(X, 400, 80, 26)
            B.Anchor = CType(6, System.Windows.Forms.AnchorStyles)
            X += 88
        Next
        Me.cmdSelect.Text = "&Select"
        Me.cmdNew.Text = "&New..."
        Me.cmdEdit.Text = "&Edit..."
        Me.cmdDelete.Text = "&Delete"
        Me.cmdClose.Text = "&Close"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(584, 434)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblFormation, ListView1, cmdSelect, cmdNew, cmdEdit, cmdDelete, cmdClose})
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmContraCallsDatabase"
        Me.Text = "Contra Calls Database"
        Me.ResumeLayout(False)
    End Sub
End Class
