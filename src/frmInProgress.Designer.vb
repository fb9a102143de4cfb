<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInProgress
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
	Public WithEvents lblCount As System.Windows.Forms.Label
	Public WithEvents lblIpMessage As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInProgress))
		Me.lblCount = New System.Windows.Forms.Label
		Me.lblIpMessage = New System.Windows.Forms.Label
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.pictProgressBar = New System.Windows.Forms.PictureBox
		Me.lblProgressBar = New System.Windows.Forms.Label
		Me.lblLowerText = New System.Windows.Forms.Label
		CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblCount
		'
		Me.lblCount.BackColor = System.Drawing.Color.Transparent
		Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCount.Location = New System.Drawing.Point(373, 130)
		Me.lblCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCount.Size = New System.Drawing.Size(151, 21)
		Me.lblCount.TabIndex = 3
		Me.lblCount.Text = "lblCount"
		Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblIpMessage
		'
		Me.lblIpMessage.AutoSize = True
		Me.lblIpMessage.BackColor = System.Drawing.SystemColors.Control
		Me.lblIpMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIpMessage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIpMessage.Location = New System.Drawing.Point(21, 10)
		Me.lblIpMessage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblIpMessage.Name = "lblIpMessage"
		Me.lblIpMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIpMessage.Size = New System.Drawing.Size(90, 17)
		Me.lblIpMessage.TabIndex = 2
		Me.lblIpMessage.Text = "lblIpMessage"
		Me.lblIpMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdCancel
		'
		Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
		Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdCancel.Location = New System.Drawing.Point(219, 122)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "  Cancel"
		Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'pictProgressBar
		'
		Me.pictProgressBar.BackColor = System.Drawing.SystemColors.Control
		Me.pictProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pictProgressBar.Location = New System.Drawing.Point(27, 57)
		Me.pictProgressBar.Margin = New System.Windows.Forms.Padding(4)
		Me.pictProgressBar.Name = "pictProgressBar"
		Me.pictProgressBar.Size = New System.Drawing.Size(497, 30)
		Me.pictProgressBar.TabIndex = 31
		Me.pictProgressBar.TabStop = False
		'
		'lblProgressBar
		'
		Me.lblProgressBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblProgressBar.Location = New System.Drawing.Point(35, 64)
		Me.lblProgressBar.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblProgressBar.Name = "lblProgressBar"
		Me.lblProgressBar.Size = New System.Drawing.Size(64, 22)
		Me.lblProgressBar.TabIndex = 32
		'
		'lblLowerText
		'
		Me.lblLowerText.AutoSize = True
		Me.lblLowerText.BackColor = System.Drawing.Color.Transparent
		Me.lblLowerText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLowerText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLowerText.Location = New System.Drawing.Point(21, 95)
		Me.lblLowerText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblLowerText.Name = "lblLowerText"
		Me.lblLowerText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLowerText.Size = New System.Drawing.Size(87, 17)
		Me.lblLowerText.TabIndex = 33
		Me.lblLowerText.Text = "lblLowerText"
		Me.lblLowerText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmInProgress
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(541, 174)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblIpMessage)
		Me.Controls.Add(Me.lblLowerText)
		Me.Controls.Add(Me.lblProgressBar)
		Me.Controls.Add(Me.pictProgressBar)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.cmdCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 20)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInProgress"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "frmInProgress"
		CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents pictProgressBar As System.Windows.Forms.PictureBox
	Friend WithEvents lblProgressBar As System.Windows.Forms.Label
	Friend WithEvents lblLowerText As System.Windows.Forms.Label
#End Region 
End Class
