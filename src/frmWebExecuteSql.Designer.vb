<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebExecuteSql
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebExecuteSql))
        Me.lblSql = New System.Windows.Forms.Label()
        Me.txtSql = New System.Windows.Forms.TextBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdExecute = New System.Windows.Forms.Button()
        Me.cmdPassword = New System.Windows.Forms.Button()
        Me.lblPasswordHelp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSql
        '
        Me.lblSql.AutoSize = True
        Me.lblSql.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSql.Location = New System.Drawing.Point(8, 8)
        Me.lblSql.Name = "lblSql"
        Me.lblSql.Size = New System.Drawing.Size(130, 13)
        Me.lblSql.TabIndex = 0
        Me.lblSql.Text = "Enter SQL to Execute"
        '
        'txtSql
        '
        Me.txtSql.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSql.Location = New System.Drawing.Point(8, 24)
        Me.txtSql.Multiline = True
        Me.txtSql.Name = "txtSql"
        Me.txtSql.Size = New System.Drawing.Size(675, 271)
        Me.txtSql.TabIndex = 1
        '
        'cmdClose
        '
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(600, 319)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = " Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdExecute
        '
        Me.cmdExecute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExecute.Location = New System.Drawing.Point(466, 319)
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.Size = New System.Drawing.Size(119, 25)
        Me.cmdExecute.TabIndex = 8
        Me.cmdExecute.Text = "F1:  Execute SQL"
        Me.cmdExecute.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExecute.UseVisualStyleBackColor = True
        '
        'cmdPassword
        '
        Me.cmdPassword.Location = New System.Drawing.Point(8, 319)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(81, 25)
        Me.cmdPassword.TabIndex = 10
        Me.cmdPassword.Text = "Set Password"
        Me.cmdPassword.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPassword.UseVisualStyleBackColor = True
        '
        'lblPasswordHelp
        '
        Me.lblPasswordHelp.AutoSize = True
        Me.lblPasswordHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblPasswordHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasswordHelp.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblPasswordHelp.Location = New System.Drawing.Point(104, 325)
        Me.lblPasswordHelp.Name = "lblPasswordHelp"
        Me.lblPasswordHelp.Size = New System.Drawing.Size(225, 16)
        Me.lblPasswordHelp.TabIndex = 11
        Me.lblPasswordHelp.Text = "=== Password not specified ==="
        '
        'frmWebExecuteSql
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 361)
        Me.Controls.Add(Me.lblPasswordHelp)
        Me.Controls.Add(Me.cmdPassword)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdExecute)
        Me.Controls.Add(Me.txtSql)
        Me.Controls.Add(Me.lblSql)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebExecuteSql"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Web Execute SQL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSql As System.Windows.Forms.Label
    Friend WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents cmdPassword As System.Windows.Forms.Button
    Friend WithEvents lblPasswordHelp As System.Windows.Forms.Label
End Class
