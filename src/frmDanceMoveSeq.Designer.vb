<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDanceMoveSeq
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents listFrames As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxPosition As System.Windows.Forms.GroupBox
    Friend WithEvents optTop As System.Windows.Forms.RadioButton
    Friend WithEvents optAbove As System.Windows.Forms.RadioButton
    Friend WithEvents optBelow As System.Windows.Forms.RadioButton
    Friend WithEvents optBottom As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHeader = New System.Windows.Forms.Label() : Me.lblFrom = New System.Windows.Forms.Label() : Me.lblTo = New System.Windows.Forms.Label()
        Me.listFrames = New System.Windows.Forms.ListBox() : Me.GroupBoxPosition = New System.Windows.Forms.GroupBox()
        Me.optTop = New System.Windows.Forms.RadioButton() : Me.optAbove = New System.Windows.Forms.RadioButton()
        Me.optBelow = New System.Windows.Forms.RadioButton() : Me.optBottom = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button() : Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblHeader.SetBounds(12, 10, 420, 20)
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblFrom.SetBounds(12, 34, 420, 20)
        Me.lblTo.SetBounds(12, 58, 200, 20) : Me.lblTo.Text = "To frame:"
        Me.listFrames.SetBounds(12, 80, 260, 270) : Me.listFrames.IntegralHeight = False
        Me.GroupBoxPosition.SetBounds(284, 76, 148, 136) : Me.GroupBoxPosition.Text = "Position"
        Me.optTop.SetBounds(10, 22, 130, 24) : Me.optTop.Text = "First"
        Me.optAbove.SetBounds(10, 48, 130, 24) : Me.optAbove.Text = "Before current"
        Me.optBelow.SetBounds(10, 74, 130, 24) : Me.optBelow.Text = "After current"
        Me.optBottom.SetBounds(10, 100, 130, 24) : Me.optBottom.Text = "Last"
        Me.GroupBoxPosition.Controls.AddRange(New System.Windows.Forms.Control() {Me.optTop, Me.optAbove, Me.optBelow, Me.optBottom})
        Me.cmdOK.SetBounds(284, 286, 148, 28) : Me.cmdOK.Text = "OK"
        Me.cmdCancel.SetBounds(284, 320, 148, 28) : Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHeader, Me.lblFrom, Me.lblTo, Me.listFrames, Me.GroupBoxPosition, Me.cmdOK, Me.cmdCancel})
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(444, 362)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False : Me.MinimizeBox = False : Me.ShowInTaskbar = False
        Me.Name = "frmDanceMoveSeq"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Move Sequence"
        Me.ResumeLayout(False)
    End Sub
End Class
