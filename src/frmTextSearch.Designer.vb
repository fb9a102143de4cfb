<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextSearch
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblFind As System.Windows.Forms.Label
    Public WithEvents txtFind As System.Windows.Forms.TextBox
    Public WithEvents lblReplace As System.Windows.Forms.Label
    Public WithEvents txtReplace As System.Windows.Forms.TextBox
    Public WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cmdFind As System.Windows.Forms.Button
    Public WithEvents cmdView As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFind = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.lblReplace = New System.Windows.Forms.Label()
        Me.txtReplace = New System.Windows.Forms.TextBox()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblFind.AutoSize = True
        Me.lblFind.Location = New System.Drawing.Point(12, 15)
        Me.lblFind.Text = "Find what"
        Me.txtFind.Location = New System.Drawing.Point(100, 12)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(380, 20)
        Me.txtFind.TabIndex = 0
        Me.lblReplace.AutoSize = True
        Me.lblReplace.Location = New System.Drawing.Point(12, 43)
        Me.lblReplace.Text = "Replace with"
        Me.txtReplace.Location = New System.Drawing.Point(100, 40)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(380, 20)
        Me.txtReplace.TabIndex = 1
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.Location = New System.Drawing.Point(100, 66)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.TabIndex = 2
        Me.chkMatchCase.Text = "Match &case"
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 92)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(560, 264)
        Me.lstResults.TabIndex = 3
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 366)
        Me.lblStatus.Name = "lblStatus"
        Me.cmdFind.Location = New System.Drawing.Point(491, 10)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(81, 25)
        Me.cmdFind.TabIndex = 4
        Me.cmdFind.Text = "&Find"
        Me.cmdView.Location = New System.Drawing.Point(400, 362)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(81, 25)
        Me.cmdView.TabIndex = 5
        Me.cmdView.Text = "&View"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(491, 362)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        Me.AcceptButton = Me.cmdFind
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(584, 399)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFind, Me.txtFind, Me.lblReplace, Me.txtReplace, Me.chkMatchCase, _
            Me.lstResults, Me.lblStatus, Me.cmdFind, Me.cmdView, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTextSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
