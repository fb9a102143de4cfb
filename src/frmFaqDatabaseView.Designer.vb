<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaqDatabaseView
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblShortTitle As System.Windows.Forms.Label
    Friend WithEvents txtShortTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents txtQuestion As System.Windows.Forms.TextBox
    Friend WithEvents lblAnswer As System.Windows.Forms.Label
    Friend WithEvents txtAnswer As System.Windows.Forms.TextBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.lblShortTitle = New System.Windows.Forms.Label
        Me.txtShortTitle = New System.Windows.Forms.TextBox
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.lblAnswer = New System.Windows.Forms.Label
        Me.txtAnswer = New System.Windows.Forms.TextBox
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.ListView1.SetBounds(12, 12, 260, 420)
        Me.ListView1.Anchor = CType(7, System.Windows.Forms.AnchorStyles)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("ID", 45)
        Me.ListView1.Columns.Add("Title", 200)
        Me.lblShortTitle.SetBounds(284, 14, 70, 20)
        Me.lblShortTitle.Text = "Title"
        Me.txtShortTitle.SetBounds(360, 12, 320, 22)
        Me.txtShortTitle.Anchor = CType(13, System.Windows.Forms.AnchorStyles)
        Me.lblQuestion.SetBounds(284, 44, 70, 20)
        Me.lblQuestion.Text = "Question"
        Me.txtQuestion.SetBounds(360, 42, 320, 60)
        Me.txtQuestion.Anchor = CType(13, System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.Multiline = True
        Me.lblAnswer.SetBounds(284, 112, 70, 20)
        Me.lblAnswer.Text = "Answer"
        Me.txtAnswer.SetBounds(360, 110, 320, 322)
        Me.txtAnswer.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.txtAnswer.Multiline = True
        Me.txtAnswer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Dim X As Integer = 360
        For Each B As System.Windows.Forms.Button In New System.Windows.Forms.Button() {cmdNew, cmdSave, cmdDelete, cmdClose}
            B.SetBounds(X, 440, 76, 26)
            B.Anchor = CType(6, System.Windows.Forms.AnchorStyles)
            X += 82
        Next
        Me.cmdNew.Text = "&New"
        Me.cmdSave.Text = "&Save"
        Me.cmdDelete.Text = "&Delete"
        Me.cmdClose.Text = "&Close"
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(692, 474)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {ListView1, lblShortTitle, txtShortTitle, lblQuestion, txtQuestion, lblAnswer, txtAnswer, cmdNew, cmdSave, cmdDelete, cmdClose})
        Me.Name = "frmFaqDatabaseView"
        Me.Text = "FAQ Database"
        Me.ResumeLayout(False)
    End Sub
End Class
