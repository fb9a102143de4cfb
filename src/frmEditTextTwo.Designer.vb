<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditTextTwo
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
    Public WithEvents lblOne As System.Windows.Forms.Label
    Public WithEvents txtOne As System.Windows.Forms.TextBox
    Public WithEvents lblTwo As System.Windows.Forms.Label
    Public WithEvents txtTwo As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblOne = New System.Windows.Forms.Label
        Me.txtOne = New System.Windows.Forms.TextBox
        Me.lblTwo = New System.Windows.Forms.Label
        Me.txtTwo = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOne
        '
        Me.lblOne.AutoSize = True
        Me.lblOne.Location = New System.Drawing.Point(12, 10)
        Me.lblOne.Name = "lblOne"
        Me.lblOne.TabIndex = 0
        Me.lblOne.Text = "lblOne"
        '
        'txtOne
        '
        Me.txtOne.Location = New System.Drawing.Point(12, 28)
        Me.txtOne.Name = "txtOne"
        Me.txtOne.Size = New System.Drawing.Size(376, 20)
        Me.txtOne.TabIndex = 1
        '
        'lblTwo
        '
        Me.lblTwo.AutoSize = True
        Me.lblTwo.Location = New System.Drawing.Point(12, 58)
        Me.lblTwo.Name = "lblTwo"
        Me.lblTwo.TabIndex = 2
        Me.lblTwo.Text = "lblTwo"
        '
        'txtTwo
        '
        Me.txtTwo.Location = New System.Drawing.Point(12, 76)
        Me.txtTwo.Name = "txtTwo"
        Me.txtTwo.Size = New System.Drawing.Size(376, 20)
        Me.txtTwo.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(220, 108)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(307, 108)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmEditTextTwo
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 143)
        Me.Controls.Add(Me.lblOne)
        Me.Controls.Add(Me.txtOne)
        Me.Controls.Add(Me.lblTwo)
        Me.Controls.Add(Me.txtTwo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditTextTwo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmEditTextTwo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
