<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindWhat
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblFind As System.Windows.Forms.Label
    Public WithEvents comboFind As System.Windows.Forms.ComboBox
    Public WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFind = New System.Windows.Forms.Label
        Me.comboFind = New System.Windows.Forms.ComboBox
        Me.chkMatchCase = New System.Windows.Forms.CheckBox
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblFind
        '
        Me.lblFind.AutoSize = True
        Me.lblFind.Location = New System.Drawing.Point(12, 15)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.TabIndex = 0
        Me.lblFind.Text = "Fi&nd what:"
        '
        'comboFind
        '
        Me.comboFind.Location = New System.Drawing.Point(80, 12)
        Me.comboFind.Name = "comboFind"
        Me.comboFind.Size = New System.Drawing.Size(220, 21)
        Me.comboFind.TabIndex = 1
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.Location = New System.Drawing.Point(80, 42)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.TabIndex = 2
        Me.chkMatchCase.Text = "Match &case"
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(312, 10)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(90, 25)
        Me.cmdPrevious.TabIndex = 4
        Me.cmdPrevious.Text = "Find &Previous"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(312, 38)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(90, 25)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.Text = "Find N&ext"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(312, 66)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmFindWhat
        '
        Me.AcceptButton = Me.cmdNext
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(414, 101)
        Me.Controls.Add(Me.lblFind)
        Me.Controls.Add(Me.comboFind)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindWhat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFindWhat"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
