<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqUploadData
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
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.cmdOK = New System.Windows.Forms.Button()
    Me.lblLevel = New System.Windows.Forms.Label()
    Me.lblDifficulty = New System.Windows.Forms.Label()
    Me.lblSeqId = New System.Windows.Forms.Label()
    Me.ComboLevel = New System.Windows.Forms.ComboBox()
    Me.ComboDifficulty = New System.Windows.Forms.ComboBox()
    Me.lblUploadAs = New System.Windows.Forms.Label()
    Me.optAnonymous = New System.Windows.Forms.RadioButton()
    Me.optUserName = New System.Windows.Forms.RadioButton()
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(281, 212)
    Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
    Me.cmdCancel.TabIndex = 10
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'cmdOK
    '
    Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdOK.Location = New System.Drawing.Point(51, 212)
    Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(209, 31)
    Me.cmdOK.TabIndex = 9
    Me.cmdOK.Text = "Upload to dancedb.example"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'lblLevel
    '
    Me.lblLevel.BackColor = System.Drawing.Color.Transparent
    Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLevel.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblLevel.Location = New System.Drawing.Point(13, 50)
    Me.lblLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLevel.Name = "lblLevel"
    Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLevel.Size = New System.Drawing.Size(82, 21)
    Me.lblLevel.TabIndex = 12
    Me.lblLevel.Text = "Level"
    Me.lblLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblDifficulty
    '
    Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
    Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblDifficulty.Location = New System.Drawing.Point(6, 87)
    Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblDifficulty.Name = "lblDifficulty"
    Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDifficulty.Size = New System.Drawing.Size(89, 21)
    Me.lblDifficulty.TabIndex = 13
    Me.lblDifficulty.Text = "Difficulty"
    Me.lblDifficulty.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblSeqId
    '
    Me.lblSeqId.AutoSize = True
    Me.lblSeqId.BackColor = System.Drawing.Color.Transparent
    Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSeqId.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblSeqId.Location = New System.Drawing.Point(13, 9)
    Me.lblSeqId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblSeqId.Name = "lblSeqId"
    Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSeqId.Size = New System.Drawing.Size(83, 25)
    Me.lblSeqId.TabIndex = 14
    Me.lblSeqId.Text = "lblSeqId"
    Me.lblSeqId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ComboLevel
    '
    Me.ComboLevel.BackColor = System.Drawing.SystemColors.Window
    Me.ComboLevel.Cursor = System.Windows.Forms.Cursors.Default
    Me.ComboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ComboLevel.ForeColor = System.Drawing.SystemColors.WindowText
    Me.ComboLevel.Location = New System.Drawing.Point(103, 45)
    Me.ComboLevel.Margin = New System.Windows.Forms.Padding(4)
    Me.ComboLevel.Name = "ComboLevel"
    Me.ComboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ComboLevel.Size = New System.Drawing.Size(181, 28)
    Me.ComboLevel.TabIndex = 15
    '
    'ComboDifficulty
    '
    Me.ComboDifficulty.BackColor = System.Drawing.SystemColors.Window
    Me.ComboDifficulty.Cursor = System.Windows.Forms.Cursors.Default
    Me.ComboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ComboDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
    Me.ComboDifficulty.Location = New System.Drawing.Point(103, 82)
    Me.ComboDifficulty.Margin = New System.Windows.Forms.Padding(4)
    Me.ComboDifficulty.Name = "ComboDifficulty"
    Me.ComboDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ComboDifficulty.Size = New System.Drawing.Size(181, 28)
    Me.ComboDifficulty.TabIndex = 16
    '
    'lblUploadAs
    '
    Me.lblUploadAs.BackColor = System.Drawing.Color.Transparent
    Me.lblUploadAs.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblUploadAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUploadAs.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblUploadAs.Location = New System.Drawing.Point(6, 134)
    Me.lblUploadAs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblUploadAs.Name = "lblUploadAs"
    Me.lblUploadAs.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblUploadAs.Size = New System.Drawing.Size(89, 21)
    Me.lblUploadAs.TabIndex = 17
    Me.lblUploadAs.Text = "Upload As"
    Me.lblUploadAs.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'optAnonymous
    '
    Me.optAnonymous.AutoSize = True
    Me.optAnonymous.Location = New System.Drawing.Point(103, 134)
    Me.optAnonymous.Name = "optAnonymous"
    Me.optAnonymous.Size = New System.Drawing.Size(103, 21)
    Me.optAnonymous.TabIndex = 19
    Me.optAnonymous.TabStop = True
    Me.optAnonymous.Text = "Anonymous"
    Me.optAnonymous.UseVisualStyleBackColor = True
    '
    'optUserName
    '
    Me.optUserName.AutoSize = True
    Me.optUserName.Location = New System.Drawing.Point(103, 161)
    Me.optUserName.Name = "optUserName"
    Me.optUserName.Size = New System.Drawing.Size(116, 21)
    Me.optUserName.TabIndex = 20
    Me.optUserName.TabStop = True
    Me.optUserName.Text = "optUserName"
    Me.optUserName.UseVisualStyleBackColor = True
    '
    'frmSeqUploadData
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(412, 263)
    Me.Controls.Add(Me.optUserName)
    Me.Controls.Add(Me.optAnonymous)
    Me.Controls.Add(Me.lblUploadAs)
    Me.Controls.Add(Me.ComboDifficulty)
    Me.Controls.Add(Me.ComboLevel)
    Me.Controls.Add(Me.lblSeqId)
    Me.Controls.Add(Me.lblDifficulty)
    Me.Controls.Add(Me.lblLevel)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSeqUploadData"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Upload to dancedb.example Choreo Database"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Public WithEvents lblLevel As System.Windows.Forms.Label
  Public WithEvents lblDifficulty As System.Windows.Forms.Label
  Public WithEvents lblSeqId As System.Windows.Forms.Label
  Public WithEvents ComboLevel As System.Windows.Forms.ComboBox
  Public WithEvents ComboDifficulty As System.Windows.Forms.ComboBox
  Public WithEvents lblUploadAs As System.Windows.Forms.Label
  Friend WithEvents optAnonymous As System.Windows.Forms.RadioButton
  Friend WithEvents optUserName As System.Windows.Forms.RadioButton
End Class
