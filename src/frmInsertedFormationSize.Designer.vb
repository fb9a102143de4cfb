<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInsertedFormationSize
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
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents lblPrompt As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Picture1 = New System.Windows.Forms.PictureBox
Me.lblPrompt = New System.Windows.Forms.Label
Me.cmdCancel = New System.Windows.Forms.Button
Me.cmdOK = New System.Windows.Forms.Button
Me.cmdReset = New System.Windows.Forms.Button
Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'Picture1
'
Me.Picture1.BackColor = System.Drawing.Color.White
Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Picture1.Location = New System.Drawing.Point(232, 30)
Me.Picture1.Margin = New System.Windows.Forms.Padding(4)
Me.Picture1.Name = "Picture1"
Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Picture1.Size = New System.Drawing.Size(387, 174)
Me.Picture1.TabIndex = 4
Me.Picture1.TabStop = False
'
'lblPrompt
'
Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPrompt.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblPrompt.Location = New System.Drawing.Point(11, 30)
Me.lblPrompt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblPrompt.Name = "lblPrompt"
Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPrompt.Size = New System.Drawing.Size(225, 21)
Me.lblPrompt.TabIndex = 0
Me.lblPrompt.Text = "Select formation size:"
Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.Location = New System.Drawing.Point(505, 220)
Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
Me.cmdCancel.TabIndex = 4
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.UseVisualStyleBackColor = False
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.Location = New System.Drawing.Point(376, 220)
Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.Size = New System.Drawing.Size(108, 31)
Me.cmdOK.TabIndex = 3
Me.cmdOK.Text = "&OK"
Me.cmdOK.UseVisualStyleBackColor = False
'
'cmdReset
'
Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
Me.cmdReset.Location = New System.Drawing.Point(15, 220)
Me.cmdReset.Margin = New System.Windows.Forms.Padding(4)
Me.cmdReset.Name = "cmdReset"
Me.cmdReset.Size = New System.Drawing.Size(108, 31)
Me.cmdReset.TabIndex = 2
Me.cmdReset.Text = "&Reset"
Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdReset.UseVisualStyleBackColor = False
'
'NumericUpDown1
'
Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.NumericUpDown1.Location = New System.Drawing.Point(70, 91)
Me.NumericUpDown1.Name = "NumericUpDown1"
Me.NumericUpDown1.Size = New System.Drawing.Size(88, 30)
Me.NumericUpDown1.TabIndex = 6
'
'frmInsertedFormationSize
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(636, 270)
Me.Controls.Add(Me.NumericUpDown1)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.cmdReset)
Me.Controls.Add(Me.Picture1)
Me.Controls.Add(Me.lblPrompt)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 22)
Me.Margin = New System.Windows.Forms.Padding(4)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmInsertedFormationSize"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "frmInsertedFormationSize"
CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdReset As System.Windows.Forms.Button
	Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
#End Region 
End Class
