<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFontAndColors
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
    Public WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents cmdForeColor As System.Windows.Forms.Button
    Friend WithEvents cmdBackColor As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblSample = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.cmdForeColor = New System.Windows.Forms.Button
        Me.cmdBackColor = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSample
        '
        Me.lblSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSample.Location = New System.Drawing.Point(12, 12)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(300, 80)
        Me.lblSample.TabIndex = 0
        Me.lblSample.Text = "AaBbCc 123"
        Me.lblSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdFont
        '
        Me.cmdFont.Location = New System.Drawing.Point(12, 102)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(96, 25)
        Me.cmdFont.TabIndex = 1
        Me.cmdFont.Text = "&Font..."
        '
        'cmdForeColor
        '
        Me.cmdForeColor.Location = New System.Drawing.Point(114, 102)
        Me.cmdForeColor.Name = "cmdForeColor"
        Me.cmdForeColor.Size = New System.Drawing.Size(96, 25)
        Me.cmdForeColor.TabIndex = 2
        Me.cmdForeColor.Text = "&Text Color..."
        '
        'cmdBackColor
        '
        Me.cmdBackColor.Location = New System.Drawing.Point(216, 102)
        Me.cmdBackColor.Name = "cmdBackColor"
        Me.cmdBackColor.Size = New System.Drawing.Size(96, 25)
        Me.cmdBackColor.TabIndex = 3
        Me.cmdBackColor.Text = "&Background..."
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 137)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(231, 137)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmFontAndColors
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(324, 172)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.cmdForeColor)
        Me.Controls.Add(Me.cmdBackColor)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFontAndColors"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFontAndColors"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
