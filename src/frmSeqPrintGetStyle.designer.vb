<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqPrintGetStyle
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
	Public WithEvents chkPromptForFilename As System.Windows.Forms.CheckBox
	Public WithEvents optAsciiFile As System.Windows.Forms.RadioButton
	Public WithEvents optRtfFile As System.Windows.Forms.RadioButton
	Public WithEvents optRtfPrinter As System.Windows.Forms.RadioButton
	Public WithEvents optNormal As System.Windows.Forms.RadioButton
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents lblHeaderToFile As System.Windows.Forms.Label
	Public WithEvents lblHeaderToPrinter As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkPromptForFilename = New System.Windows.Forms.CheckBox
		Me.optAsciiFile = New System.Windows.Forms.RadioButton
		Me.optRtfFile = New System.Windows.Forms.RadioButton
		Me.optRtfPrinter = New System.Windows.Forms.RadioButton
		Me.optNormal = New System.Windows.Forms.RadioButton
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.lblHeaderToFile = New System.Windows.Forms.Label
		Me.lblHeaderToPrinter = New System.Windows.Forms.Label
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdPreview = New System.Windows.Forms.Button
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.chkPromptForFilename.BackColor = System.Drawing.Color.Transparent
		Me.chkPromptForFilename.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPromptForFilename.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPromptForFilename.Location = New System.Drawing.Point(43, 207)
		Me.chkPromptForFilename.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPromptForFilename.Name = "chkPromptForFilename"
		Me.chkPromptForFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPromptForFilename.Size = New System.Drawing.Size(204, 21)
		Me.chkPromptForFilename.TabIndex = 9
		Me.chkPromptForFilename.Text = "Prompt for filename"
		Me.chkPromptForFilename.UseVisualStyleBackColor = False
		Me.optAsciiFile.BackColor = System.Drawing.Color.Transparent
		Me.optAsciiFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAsciiFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAsciiFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAsciiFile.Location = New System.Drawing.Point(43, 167)
		Me.optAsciiFile.Margin = New System.Windows.Forms.Padding(4)
		Me.optAsciiFile.Name = "optAsciiFile"
		Me.optAsciiFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAsciiFile.Size = New System.Drawing.Size(140, 21)
		Me.optAsciiFile.TabIndex = 8
		Me.optAsciiFile.TabStop = True
		Me.optAsciiFile.Text = "ASCII to File"
		Me.optAsciiFile.UseVisualStyleBackColor = False
		Me.optRtfFile.BackColor = System.Drawing.Color.Transparent
		Me.optRtfFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.optRtfFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optRtfFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRtfFile.Location = New System.Drawing.Point(43, 138)
		Me.optRtfFile.Margin = New System.Windows.Forms.Padding(4)
		Me.optRtfFile.Name = "optRtfFile"
		Me.optRtfFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optRtfFile.Size = New System.Drawing.Size(172, 21)
		Me.optRtfFile.TabIndex = 7
		Me.optRtfFile.TabStop = True
		Me.optRtfFile.Text = "RTF Color to File"
		Me.optRtfFile.UseVisualStyleBackColor = False
		Me.optRtfPrinter.BackColor = System.Drawing.Color.Transparent
		Me.optRtfPrinter.Cursor = System.Windows.Forms.Cursors.Default
		Me.optRtfPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optRtfPrinter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRtfPrinter.Location = New System.Drawing.Point(43, 69)
		Me.optRtfPrinter.Margin = New System.Windows.Forms.Padding(4)
		Me.optRtfPrinter.Name = "optRtfPrinter"
		Me.optRtfPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optRtfPrinter.Size = New System.Drawing.Size(140, 21)
		Me.optRtfPrinter.TabIndex = 3
		Me.optRtfPrinter.TabStop = True
		Me.optRtfPrinter.Text = "RTF Color"
		Me.optRtfPrinter.UseVisualStyleBackColor = False
		Me.optNormal.BackColor = System.Drawing.Color.Transparent
		Me.optNormal.Cursor = System.Windows.Forms.Cursors.Default
		Me.optNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optNormal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optNormal.Location = New System.Drawing.Point(43, 39)
		Me.optNormal.Margin = New System.Windows.Forms.Padding(4)
		Me.optNormal.Name = "optNormal"
		Me.optNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optNormal.Size = New System.Drawing.Size(140, 21)
		Me.optNormal.TabIndex = 2
		Me.optNormal.TabStop = True
		Me.optNormal.Text = "Normal"
		Me.optNormal.UseVisualStyleBackColor = False
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Location = New System.Drawing.Point(11, 39)
		Me.Image1.Margin = New System.Windows.Forms.Padding(4)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(21, 20)
		Me.Image1.TabIndex = 10
		Me.Image1.TabStop = False
		Me.lblHeaderToFile.BackColor = System.Drawing.Color.Transparent
		Me.lblHeaderToFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeaderToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeaderToFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeaderToFile.Location = New System.Drawing.Point(11, 108)
		Me.lblHeaderToFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeaderToFile.Name = "lblHeaderToFile"
		Me.lblHeaderToFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeaderToFile.Size = New System.Drawing.Size(183, 21)
		Me.lblHeaderToFile.TabIndex = 6
		Me.lblHeaderToFile.Text = "to File"
		Me.lblHeaderToPrinter.BackColor = System.Drawing.Color.Transparent
		Me.lblHeaderToPrinter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeaderToPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeaderToPrinter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeaderToPrinter.Location = New System.Drawing.Point(11, 10)
		Me.lblHeaderToPrinter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeaderToPrinter.Name = "lblHeaderToPrinter"
		Me.lblHeaderToPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeaderToPrinter.Size = New System.Drawing.Size(193, 21)
		Me.lblHeaderToPrinter.TabIndex = 1
		Me.lblHeaderToPrinter.Text = "to Printer"
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(171, 247)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 11
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Location = New System.Drawing.Point(41, 247)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 10
		Me.cmdOK.Text = "  &OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.cmdPreview.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreview.Location = New System.Drawing.Point(171, 28)
		Me.cmdPreview.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreview.Name = "cmdPreview"
		Me.cmdPreview.Size = New System.Drawing.Size(108, 31)
		Me.cmdPreview.TabIndex = 4
		Me.cmdPreview.Text = " Preview"
		Me.cmdPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdPreview.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(299, 293)
		Me.Controls.Add(Me.cmdPreview)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.chkPromptForFilename)
		Me.Controls.Add(Me.optAsciiFile)
		Me.Controls.Add(Me.optRtfFile)
		Me.Controls.Add(Me.optRtfPrinter)
		Me.Controls.Add(Me.optNormal)
		Me.Controls.Add(Me.Image1)
		Me.Controls.Add(Me.lblHeaderToFile)
		Me.Controls.Add(Me.lblHeaderToPrinter)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 17)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSeqPrintGetStyle"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmSeqPrintGetStyle"
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
#End Region 
End Class
