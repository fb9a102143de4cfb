<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecifyRange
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
    Public WithEvents lblRange As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.NumericUpDownMax = New System.Windows.Forms.NumericUpDown()
		Me.NumericUpDownMin = New System.Windows.Forms.NumericUpDown()
		Me.cmdCurrentUpper = New System.Windows.Forms.Button()
		Me.cmdMaximum = New System.Windows.Forms.Button()
		Me.cmdCurrentLower = New System.Windows.Forms.Button()
		Me.cmdMinimum = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.lblRange = New System.Windows.Forms.Label()
		Me.lblTo = New System.Windows.Forms.Label()
		Me.lblHeader = New System.Windows.Forms.Label()
		Me.lblHeader2 = New System.Windows.Forms.Label()
		Me.lblHeader1 = New System.Windows.Forms.Label()
		Me.lblHidden = New System.Windows.Forms.Label()
		CType(Me.NumericUpDownMax, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NumericUpDownMin, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'NumericUpDownMax
		'
		Me.NumericUpDownMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NumericUpDownMax.Location = New System.Drawing.Point(57, 96)
		Me.NumericUpDownMax.Name = "NumericUpDownMax"
		Me.NumericUpDownMax.Size = New System.Drawing.Size(94, 22)
		Me.NumericUpDownMax.TabIndex = 10
		'
		'NumericUpDownMin
		'
		Me.NumericUpDownMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NumericUpDownMin.Location = New System.Drawing.Point(57, 56)
		Me.NumericUpDownMin.Name = "NumericUpDownMin"
		Me.NumericUpDownMin.Size = New System.Drawing.Size(94, 22)
		Me.NumericUpDownMin.TabIndex = 4
		'
		'cmdCurrentUpper
		'
		Me.cmdCurrentUpper.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCurrentUpper.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCurrentUpper.Location = New System.Drawing.Point(165, 94)
		Me.cmdCurrentUpper.Name = "cmdCurrentUpper"
		Me.cmdCurrentUpper.Size = New System.Drawing.Size(41, 25)
		Me.cmdCurrentUpper.TabIndex = 8
		Me.cmdCurrentUpper.TabStop = False
		Me.cmdCurrentUpper.Text = "Cur"
		Me.cmdCurrentUpper.UseVisualStyleBackColor = True
		'
		'cmdMaximum
		'
		Me.cmdMaximum.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMaximum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMaximum.Location = New System.Drawing.Point(205, 94)
		Me.cmdMaximum.Name = "cmdMaximum"
		Me.cmdMaximum.Size = New System.Drawing.Size(41, 25)
		Me.cmdMaximum.TabIndex = 9
		Me.cmdMaximum.TabStop = False
		Me.cmdMaximum.Text = "Max"
		Me.cmdMaximum.UseVisualStyleBackColor = True
		'
		'cmdCurrentLower
		'
		Me.cmdCurrentLower.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCurrentLower.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCurrentLower.Location = New System.Drawing.Point(205, 54)
		Me.cmdCurrentLower.Name = "cmdCurrentLower"
		Me.cmdCurrentLower.Size = New System.Drawing.Size(41, 25)
		Me.cmdCurrentLower.TabIndex = 3
		Me.cmdCurrentLower.TabStop = False
		Me.cmdCurrentLower.Text = "Cur"
		Me.cmdCurrentLower.UseVisualStyleBackColor = True
		'
		'cmdMinimum
		'
		Me.cmdMinimum.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMinimum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMinimum.Location = New System.Drawing.Point(165, 54)
		Me.cmdMinimum.Name = "cmdMinimum"
		Me.cmdMinimum.Size = New System.Drawing.Size(41, 25)
		Me.cmdMinimum.TabIndex = 2
		Me.cmdMinimum.TabStop = False
		Me.cmdMinimum.Text = "Min"
		Me.cmdMinimum.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(191, 156)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 12
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(287, 156)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 13
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'lblRange
		'
		Me.lblRange.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblRange.AutoSize = True
		Me.lblRange.BackColor = System.Drawing.Color.Transparent
		Me.lblRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRange.Location = New System.Drawing.Point(57, 130)
		Me.lblRange.Name = "lblRange"
		Me.lblRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRange.Size = New System.Drawing.Size(49, 13)
		Me.lblRange.TabIndex = 11
		Me.lblRange.Text = "lblRange"
		Me.lblRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblTo
		'
		Me.lblTo.BackColor = System.Drawing.Color.Transparent
		Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTo.Location = New System.Drawing.Point(72, 78)
		Me.lblTo.Name = "lblTo"
		Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTo.Size = New System.Drawing.Size(79, 17)
		Me.lblTo.TabIndex = 5
		Me.lblTo.Text = "to"
		Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblHeader
		'
		Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblHeader.AutoSize = True
		Me.lblHeader.BackColor = System.Drawing.SystemColors.Control
		Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader.Location = New System.Drawing.Point(12, 14)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader.Size = New System.Drawing.Size(68, 16)
		Me.lblHeader.TabIndex = 0
		Me.lblHeader.Text = "lblHeader"
		Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblHeader2
		'
		Me.lblHeader2.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblHeader2.Location = New System.Drawing.Point(12, 100)
		Me.lblHeader2.Name = "lblHeader2"
		Me.lblHeader2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader2.Size = New System.Drawing.Size(90, 18)
		Me.lblHeader2.TabIndex = 6
		Me.lblHeader2.Text = "Stop"
		'
		'lblHeader1
		'
		Me.lblHeader1.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblHeader1.Location = New System.Drawing.Point(12, 60)
		Me.lblHeader1.Name = "lblHeader1"
		Me.lblHeader1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader1.Size = New System.Drawing.Size(90, 18)
		Me.lblHeader1.TabIndex = 1
		Me.lblHeader1.Text = "Start"
		'
		'lblHidden
		'
		Me.lblHidden.AutoSize = True
		Me.lblHidden.Location = New System.Drawing.Point(284, 78)
		Me.lblHidden.Name = "lblHidden"
		Me.lblHidden.Size = New System.Drawing.Size(51, 13)
		Me.lblHidden.TabIndex = 7
		Me.lblHidden.Text = "lblHidden"
		'
		'frmSpecifyRange
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(380, 193)
		Me.Controls.Add(Me.lblHidden)
		Me.Controls.Add(Me.lblRange)
		Me.Controls.Add(Me.cmdCurrentUpper)
		Me.Controls.Add(Me.cmdMaximum)
		Me.Controls.Add(Me.NumericUpDownMax)
		Me.Controls.Add(Me.lblHeader2)
		Me.Controls.Add(Me.cmdCurrentLower)
		Me.Controls.Add(Me.NumericUpDownMin)
		Me.Controls.Add(Me.cmdMinimum)
		Me.Controls.Add(Me.lblHeader1)
		Me.Controls.Add(Me.lblTo)
		Me.Controls.Add(Me.lblHeader)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(121, 152)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSpecifyRange"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmSpecifyRange"
		CType(Me.NumericUpDownMax, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.NumericUpDownMin, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdMinimum As System.Windows.Forms.Button
    Friend WithEvents cmdCurrentUpper As System.Windows.Forms.Button
    Friend WithEvents cmdMaximum As System.Windows.Forms.Button
    Friend WithEvents cmdCurrentLower As System.Windows.Forms.Button
    Friend WithEvents NumericUpDownMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownMin As System.Windows.Forms.NumericUpDown
    Public WithEvents lblHeader2 As System.Windows.Forms.Label
    Public WithEvents lblHeader1 As System.Windows.Forms.Label
    Friend WithEvents lblHidden As System.Windows.Forms.Label
#End Region
End Class
