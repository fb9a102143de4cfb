<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqFindById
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
    Public WithEvents comboDatabase As System.Windows.Forms.ComboBox
	Public WithEvents rtfSeqText As System.Windows.Forms.RichTextBox
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblIndex As System.Windows.Forms.Label
	Public WithEvents lblParse As System.Windows.Forms.Label
	Public WithEvents lblDateStr As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip
        Me.comboDatabase = New System.Windows.Forms.ComboBox
        Me.rtfSeqText = New System.Windows.Forms.RichTextBox
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblIndex = New System.Windows.Forms.Label
        Me.lblParse = New System.Windows.Forms.Label
        Me.lblDateStr = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.cmdFontSize = New System.Windows.Forms.Button
        Me.lblRange = New System.Windows.Forms.Label
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'comboDatabase
        '
        Me.comboDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabase.Location = New System.Drawing.Point(107, 10)
        Me.comboDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabase.Size = New System.Drawing.Size(409, 28)
        Me.comboDatabase.Sorted = True
        Me.comboDatabase.TabIndex = 1
        '
        'rtfSeqText
        '
        Me.rtfSeqText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfSeqText.BackColor = System.Drawing.Color.White
        Me.rtfSeqText.Location = New System.Drawing.Point(14, 133)
        Me.rtfSeqText.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfSeqText.Name = "rtfSeqText"
        Me.rtfSeqText.ReadOnly = True
        Me.rtfSeqText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSeqText.Size = New System.Drawing.Size(499, 179)
        Me.rtfSeqText.TabIndex = 9
        Me.rtfSeqText.TabStop = False
        Me.rtfSeqText.Text = "rtfSeqText"
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Location = New System.Drawing.Point(11, 15)
        Me.lblDatabase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(87, 21)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "&Database"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIndex
        '
        Me.lblIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex.Location = New System.Drawing.Point(21, 54)
        Me.lblIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndex.Size = New System.Drawing.Size(76, 21)
        Me.lblIndex.TabIndex = 2
        Me.lblIndex.Text = "&Index"
        Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblParse
        '
        Me.lblParse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblParse.AutoSize = True
        Me.lblParse.BackColor = System.Drawing.Color.Transparent
        Me.lblParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParse.Location = New System.Drawing.Point(453, 112)
        Me.lblParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParse.Name = "lblParse"
        Me.lblParse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParse.Size = New System.Drawing.Size(59, 17)
        Me.lblParse.TabIndex = 8
        Me.lblParse.Text = "lblParse"
        '
        'lblDateStr
        '
        Me.lblDateStr.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStr.Location = New System.Drawing.Point(8, 114)
        Me.lblDateStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStr.Name = "lblDateStr"
        Me.lblDateStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStr.Size = New System.Drawing.Size(268, 21)
        Me.lblDateStr.TabIndex = 7
        Me.lblDateStr.Text = "lblDateStr"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(404, 320)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(274, 320)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(105, 52)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(141, 26)
        Me.NumericUpDown1.TabIndex = 3
        '
        'Toolbar1
        '
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(261, 52)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 12
        '
        'cmdFontSize
        '
        Me.cmdFontSize.Location = New System.Drawing.Point(407, 52)
        Me.cmdFontSize.Name = "cmdFontSize"
        Me.cmdFontSize.Size = New System.Drawing.Size(108, 31)
        Me.cmdFontSize.TabIndex = 13
        Me.cmdFontSize.Text = "Font Size"
        Me.cmdFontSize.UseVisualStyleBackColor = True
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.BackColor = System.Drawing.Color.Transparent
        Me.lblRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRange.Location = New System.Drawing.Point(104, 82)
        Me.lblRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRange.Size = New System.Drawing.Size(74, 20)
        Me.lblRange.TabIndex = 14
        Me.lblRange.Text = "lblRange"
        '
        'frmSeqFindById
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(525, 364)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.cmdFontSize)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.rtfSeqText)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.lblParse)
        Me.Controls.Add(Me.lblDateStr)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 28)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqFindById"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find by Sequence ID"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
	Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdFontSize As System.Windows.Forms.Button
    Public WithEvents lblRange As System.Windows.Forms.Label
#End Region
End Class
