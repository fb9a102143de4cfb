<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseBackupParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkDoubleSpace = New System.Windows.Forms.CheckBox()
        Me.chkMysqlStyle = New System.Windows.Forms.CheckBox()
        Me.chkSkipVersionTable = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkDoubleSpace
        '
        Me.chkDoubleSpace.AutoSize = True
        Me.chkDoubleSpace.Location = New System.Drawing.Point(24, 22)
        Me.chkDoubleSpace.Name = "chkDoubleSpace"
        Me.chkDoubleSpace.Size = New System.Drawing.Size(98, 17)
        Me.chkDoubleSpace.TabIndex = 0
        Me.chkDoubleSpace.Text = "Double-spaced"
        Me.chkDoubleSpace.UseVisualStyleBackColor = True
        '
        'chkMysqlStyle
        '
        Me.chkMysqlStyle.AutoSize = True
        Me.chkMysqlStyle.Location = New System.Drawing.Point(24, 45)
        Me.chkMysqlStyle.Name = "chkMysqlStyle"
        Me.chkMysqlStyle.Size = New System.Drawing.Size(87, 17)
        Me.chkMysqlStyle.TabIndex = 1
        Me.chkMysqlStyle.Text = "MYSQL style"
        Me.chkMysqlStyle.UseVisualStyleBackColor = True
        '
        'chkSkipVersionTable
        '
        Me.chkSkipVersionTable.AutoSize = True
        Me.chkSkipVersionTable.Location = New System.Drawing.Point(24, 68)
        Me.chkSkipVersionTable.Name = "chkSkipVersionTable"
        Me.chkSkipVersionTable.Size = New System.Drawing.Size(122, 17)
        Me.chkSkipVersionTable.TabIndex = 2
        Me.chkSkipVersionTable.Text = "Skip ""VersionTable"""
        Me.chkSkipVersionTable.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(133, 103)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(36, 103)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmDatabaseBackupParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 140)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkSkipVersionTable)
        Me.Controls.Add(Me.chkMysqlStyle)
        Me.Controls.Add(Me.chkDoubleSpace)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatabaseBackupParameters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SQL for Backup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDoubleSpace As System.Windows.Forms.CheckBox
    Friend WithEvents chkMysqlStyle As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipVersionTable As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
