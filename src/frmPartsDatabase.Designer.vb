<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartsDatabase
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblHandle As System.Windows.Forms.Label
    Friend WithEvents txtHandle As System.Windows.Forms.TextBox
    Friend WithEvents lblCallName As System.Windows.Forms.Label
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents numPartNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPartText As System.Windows.Forms.TextBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.lblHandle = New System.Windows.Forms.Label
        Me.txtHandle = New System.Windows.Forms.TextBox
        Me.lblCallName = New System.Windows.Forms.Label
        Me.lblPartNumber = New System.Windows.Forms.Label
        Me.numPartNumber = New System.Windows.Forms.NumericUpDown
        Me.txtPartText = New System.Windows.Forms.TextBox
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.ListView1.SetBounds(12, 12, 330, 380)
        Me.ListView1.Anchor = CType(7, System.Windows.Forms.AnchorStyles)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("Handle", 55)
        Me.ListView1.Columns.Add("Call", 170)
        Me.ListView1.Columns.Add("Part", 40)
        Me.lblHandle.SetBounds(354, 14, 60, 20)
        Me.lblHandle.Text = "Handle"
        Me.txtHandle.SetBounds(420, 12, 70, 22)
        Me.lblCallName.SetBounds(498, 14, 200, 20)
        Me.lblPartNumber.SetBounds(354, 44, 60, 20)
        Me.lblPartNumber.Text = "Part"
        Me.numPartNumber.SetBounds(420, 42, 60, 22)
        Me.numPartNumber.Minimum = 1
        Me.numPartNumber.Maximum = 9
        Me.txtPartText.SetBounds(354, 74, 344, 318)
        Me.txtPartText.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.txtPartText.Multiline = True
        Dim X As Integer = 354
        For Each B As System.Windows.Forms.Button In New System.Windows.Forms.Button() {cmdNew, cmdSave, cmdDelete, cmdClose}
            B.SetBounds(X, 400, 80, 26)
            B.Anchor = CType(6, System.Windows.Forms.AnchorStyles)
            X += 86
        Next
        Me.cmdNew.Text = "&New"
        Me.cmdSave.Text = "&Save"
        Me.cmdDelete.Text = "&Delete"
        Me.cmdClose.Text = "&Close"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(710, 434)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {ListView1, lblHandle, txtHandle, lblCallName, lblPartNumber, numPartNumber, txtPartText, cmdNew, cmdSave, cmdDelete, cmdClose})
        Me.Name = "frmPartsDatabase"
        Me.Text = "Parts Database"
        Me.ResumeLayout(False)
    End Sub
End Class
