<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelAmbiguous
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
	Public WithEvents comboLabelList As System.Windows.Forms.ComboBox
	Public WithEvents optSelect As System.Windows.Forms.RadioButton
	Public WithEvents GroupBoxSelect As System.Windows.Forms.GroupBox
	Public WithEvents lblFuture As System.Windows.Forms.Label
	Public WithEvents lblFilename As System.Windows.Forms.Label
	Public WithEvents lblTop As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.GroupBoxSelect = New System.Windows.Forms.GroupBox
		Me.cmdNone = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.comboLabelList = New System.Windows.Forms.ComboBox
		Me.optSelect = New System.Windows.Forms.RadioButton
		Me.lblFuture = New System.Windows.Forms.Label
		Me.lblFilename = New System.Windows.Forms.Label
		Me.lblTop = New System.Windows.Forms.Label
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.GroupBoxSelect.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBoxSelect
		'
		Me.GroupBoxSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GroupBoxSelect.Controls.Add(Me.cmdNone)
		Me.GroupBoxSelect.Controls.Add(Me.cmdOK)
		Me.GroupBoxSelect.Controls.Add(Me.comboLabelList)
		Me.GroupBoxSelect.Controls.Add(Me.optSelect)
		Me.GroupBoxSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxSelect.Location = New System.Drawing.Point(21, 98)
		Me.GroupBoxSelect.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxSelect.Name = "GroupBoxSelect"
		Me.GroupBoxSelect.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxSelect.Size = New System.Drawing.Size(375, 218)
		Me.GroupBoxSelect.TabIndex = 2
		Me.GroupBoxSelect.TabStop = False
		Me.GroupBoxSelect.Text = "Select a Label"
		'
		'cmdNone
		'
		Me.cmdNone.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNone.Location = New System.Drawing.Point(200, 167)
		Me.cmdNone.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdNone.Name = "cmdNone"
		Me.cmdNone.Size = New System.Drawing.Size(108, 31)
		Me.cmdNone.TabIndex = 4
		Me.cmdNone.Text = "&None"
		Me.cmdNone.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Location = New System.Drawing.Point(71, 167)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'comboLabelList
		'
		Me.comboLabelList.BackColor = System.Drawing.SystemColors.Window
		Me.comboLabelList.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboLabelList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboLabelList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboLabelList.Location = New System.Drawing.Point(53, 89)
		Me.comboLabelList.Margin = New System.Windows.Forms.Padding(4)
		Me.comboLabelList.Name = "comboLabelList"
		Me.comboLabelList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboLabelList.Size = New System.Drawing.Size(297, 28)
		Me.comboLabelList.TabIndex = 1
		'
		'optSelect
		'
		Me.optSelect.BackColor = System.Drawing.Color.Transparent
		Me.optSelect.Cursor = System.Windows.Forms.Cursors.Default
		Me.optSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSelect.Location = New System.Drawing.Point(32, 59)
		Me.optSelect.Margin = New System.Windows.Forms.Padding(4)
		Me.optSelect.Name = "optSelect"
		Me.optSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optSelect.Size = New System.Drawing.Size(311, 21)
		Me.optSelect.TabIndex = 0
		Me.optSelect.TabStop = True
		Me.optSelect.Text = "Select label from list"
		Me.optSelect.UseVisualStyleBackColor = False
		'
		'lblFuture
		'
		Me.lblFuture.BackColor = System.Drawing.SystemColors.Info
		Me.lblFuture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFuture.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFuture.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblFuture.Location = New System.Drawing.Point(21, 335)
		Me.lblFuture.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFuture.Name = "lblFuture"
		Me.lblFuture.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFuture.Size = New System.Drawing.Size(375, 41)
		Me.lblFuture.TabIndex = 3
		Me.lblFuture.Text = "lblFuture"
		Me.lblFuture.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblFilename
		'
		Me.lblFilename.BackColor = System.Drawing.Color.Transparent
		Me.lblFilename.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFilename.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilename.Location = New System.Drawing.Point(22, 49)
		Me.lblFilename.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFilename.Name = "lblFilename"
		Me.lblFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilename.Size = New System.Drawing.Size(374, 45)
		Me.lblFilename.TabIndex = 1
		Me.lblFilename.Text = "lblFilename"
		'
		'lblTop
		'
		Me.lblTop.BackColor = System.Drawing.Color.Transparent
		Me.lblTop.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTop.Location = New System.Drawing.Point(21, 20)
		Me.lblTop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTop.Name = "lblTop"
		Me.lblTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTop.Size = New System.Drawing.Size(375, 21)
		Me.lblTop.TabIndex = 0
		Me.lblTop.Text = "lblTop"
		'
		'cmdHelp
		'
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Location = New System.Drawing.Point(105, 379)
		Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(204, 31)
		Me.cmdHelp.TabIndex = 4
		Me.cmdHelp.Text = "How to name music files"
		Me.cmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdHelp.UseVisualStyleBackColor = False
		'
		'frmLabelAmbiguous
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(416, 423)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.GroupBoxSelect)
		Me.Controls.Add(Me.lblFuture)
		Me.Controls.Add(Me.lblFilename)
		Me.Controls.Add(Me.lblTop)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 29)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmLabelAmbiguous"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Ambiguous Label Abbreviation"
		Me.GroupBoxSelect.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
#End Region
End Class
