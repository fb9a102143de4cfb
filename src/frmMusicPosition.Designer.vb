<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicPosition
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblTimeStr As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTimeStr = New System.Windows.Forms.Label
        Me.cmdSetStart = New System.Windows.Forms.Button
        Me.cmdSetEnd = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTimeStr
        '
        Me.lblTimeStr.AutoSize = True
        Me.lblTimeStr.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTimeStr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeStr.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTimeStr.Location = New System.Drawing.Point(65, 19)
        Me.lblTimeStr.Name = "lblTimeStr"
        Me.lblTimeStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeStr.Size = New System.Drawing.Size(122, 27)
        Me.lblTimeStr.TabIndex = 0
        Me.lblTimeStr.Text = " lblTimeStr "
        Me.lblTimeStr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdSetStart
        '
        Me.cmdSetStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetStart.Location = New System.Drawing.Point(16, 64)
        Me.cmdSetStart.Name = "cmdSetStart"
        Me.cmdSetStart.Size = New System.Drawing.Size(105, 25)
        Me.cmdSetStart.TabIndex = 1
        Me.cmdSetStart.Text = "Set as Loop &Start"
        Me.cmdSetStart.UseVisualStyleBackColor = False
        '
        'cmdSetEnd
        '
        Me.cmdSetEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetEnd.Location = New System.Drawing.Point(137, 64)
        Me.cmdSetEnd.Name = "cmdSetEnd"
        Me.cmdSetEnd.Size = New System.Drawing.Size(105, 25)
        Me.cmdSetEnd.TabIndex = 2
        Me.cmdSetEnd.Text = "Set as Loop &End"
        Me.cmdSetEnd.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(90, 94)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmMusicPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(258, 131)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSetEnd)
        Me.Controls.Add(Me.cmdSetStart)
        Me.Controls.Add(Me.lblTimeStr)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 12)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicPosition"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Music Position"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents cmdSetStart As System.Windows.Forms.Button
	Friend WithEvents cmdSetEnd As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
#End Region
End Class
