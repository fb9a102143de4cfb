<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqAnother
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
	Public WithEvents optGraphics As System.Windows.Forms.RadioButton
	Public WithEvents optText As System.Windows.Forms.RadioButton
	Public WithEvents GroupBoxEditMode As System.Windows.Forms.GroupBox
	Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
	Public WithEvents chkStar As System.Windows.Forms.CheckBox
	Public WithEvents comboDifficulty As System.Windows.Forms.ComboBox
	Public WithEvents comboRating As System.Windows.Forms.ComboBox
	Public WithEvents lblDifficulty As System.Windows.Forms.Label
	Public WithEvents lblRating As System.Windows.Forms.Label
	Public WithEvents GroupBoxSeqAttributes As System.Windows.Forms.GroupBox
	Public WithEvents panelButtons As System.Windows.Forms.Panel
	Public WithEvents lblSeqId As System.Windows.Forms.Label
	Public WithEvents lblPrompt As System.Windows.Forms.Label
	Public WithEvents lblHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip
        Me.GroupBoxEditMode = New System.Windows.Forms.GroupBox
        Me.optGraphics = New System.Windows.Forms.RadioButton
        Me.optText = New System.Windows.Forms.RadioButton
        Me.GroupBoxSeqAttributes = New System.Windows.Forms.GroupBox
        Me.chkPrintList = New System.Windows.Forms.CheckBox
        Me.chkStar = New System.Windows.Forms.CheckBox
        Me.comboDifficulty = New System.Windows.Forms.ComboBox
        Me.comboRating = New System.Windows.Forms.ComboBox
        Me.lblDifficulty = New System.Windows.Forms.Label
        Me.lblRating = New System.Windows.Forms.Label
        Me.panelButtons = New System.Windows.Forms.Panel
        Me.cmdNo = New System.Windows.Forms.Button
        Me.cmdYes = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdPrior = New System.Windows.Forms.Button
        Me.cmdReEdit = New System.Windows.Forms.Button
        Me.lblSeqId = New System.Windows.Forms.Label
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblSdFormat = New System.Windows.Forms.Label
        Me.GroupBoxEditMode.SuspendLayout()
        Me.GroupBoxSeqAttributes.SuspendLayout()
        Me.panelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxEditMode
        '
        Me.GroupBoxEditMode.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxEditMode.Controls.Add(Me.optGraphics)
        Me.GroupBoxEditMode.Controls.Add(Me.optText)
        Me.GroupBoxEditMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxEditMode.Location = New System.Drawing.Point(11, 108)
        Me.GroupBoxEditMode.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxEditMode.Name = "GroupBoxEditMode"
        Me.GroupBoxEditMode.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxEditMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxEditMode.Size = New System.Drawing.Size(140, 70)
        Me.GroupBoxEditMode.TabIndex = 10
        Me.GroupBoxEditMode.TabStop = False
        Me.GroupBoxEditMode.Text = "Edit mode"
        '
        'optGraphics
        '
        Me.optGraphics.BackColor = System.Drawing.Color.Transparent
        Me.optGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGraphics.Location = New System.Drawing.Point(21, 20)
        Me.optGraphics.Margin = New System.Windows.Forms.Padding(4)
        Me.optGraphics.Name = "optGraphics"
        Me.optGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGraphics.Size = New System.Drawing.Size(108, 21)
        Me.optGraphics.TabIndex = 11
        Me.optGraphics.TabStop = True
        Me.optGraphics.Text = "Graphics"
        Me.optGraphics.UseVisualStyleBackColor = False
        '
        'optText
        '
        Me.optText.BackColor = System.Drawing.Color.Transparent
        Me.optText.Cursor = System.Windows.Forms.Cursors.Default
        Me.optText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optText.Location = New System.Drawing.Point(21, 39)
        Me.optText.Margin = New System.Windows.Forms.Padding(4)
        Me.optText.Name = "optText"
        Me.optText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optText.Size = New System.Drawing.Size(108, 21)
        Me.optText.TabIndex = 12
        Me.optText.TabStop = True
        Me.optText.Text = "Text"
        Me.optText.UseVisualStyleBackColor = False
        '
        'GroupBoxSeqAttributes
        '
        Me.GroupBoxSeqAttributes.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxSeqAttributes.Controls.Add(Me.chkPrintList)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.chkStar)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.comboDifficulty)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.comboRating)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.lblDifficulty)
        Me.GroupBoxSeqAttributes.Controls.Add(Me.lblRating)
        Me.GroupBoxSeqAttributes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSeqAttributes.Location = New System.Drawing.Point(0, -7)
        Me.GroupBoxSeqAttributes.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSeqAttributes.Name = "GroupBoxSeqAttributes"
        Me.GroupBoxSeqAttributes.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxSeqAttributes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxSeqAttributes.Size = New System.Drawing.Size(631, 41)
        Me.GroupBoxSeqAttributes.TabIndex = 0
        Me.GroupBoxSeqAttributes.TabStop = False
        '
        'chkPrintList
        '
        Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintList.Location = New System.Drawing.Point(512, 15)
        Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrintList.Name = "chkPrintList"
        Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintList.Size = New System.Drawing.Size(116, 21)
        Me.chkPrintList.TabIndex = 6
        Me.chkPrintList.Text = "In print list"
        Me.chkPrintList.UseVisualStyleBackColor = False
        '
        'chkStar
        '
        Me.chkStar.BackColor = System.Drawing.Color.Transparent
        Me.chkStar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStar.Location = New System.Drawing.Point(437, 15)
        Me.chkStar.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStar.Name = "chkStar"
        Me.chkStar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStar.Size = New System.Drawing.Size(65, 21)
        Me.chkStar.TabIndex = 5
        Me.chkStar.Text = "S&tar"
        Me.chkStar.UseVisualStyleBackColor = False
        '
        'comboDifficulty
        '
        Me.comboDifficulty.BackColor = System.Drawing.SystemColors.Window
        Me.comboDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDifficulty.Location = New System.Drawing.Point(85, 10)
        Me.comboDifficulty.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDifficulty.Name = "comboDifficulty"
        Me.comboDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDifficulty.Size = New System.Drawing.Size(128, 24)
        Me.comboDifficulty.TabIndex = 2
        '
        'comboRating
        '
        Me.comboRating.BackColor = System.Drawing.SystemColors.Window
        Me.comboRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboRating.Location = New System.Drawing.Point(299, 12)
        Me.comboRating.Margin = New System.Windows.Forms.Padding(4)
        Me.comboRating.Name = "comboRating"
        Me.comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboRating.Size = New System.Drawing.Size(117, 24)
        Me.comboRating.TabIndex = 4
        '
        'lblDifficulty
        '
        Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
        Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDifficulty.Location = New System.Drawing.Point(0, 15)
        Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDifficulty.Name = "lblDifficulty"
        Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDifficulty.Size = New System.Drawing.Size(76, 21)
        Me.lblDifficulty.TabIndex = 1
        Me.lblDifficulty.Text = "&Difficulty"
        Me.lblDifficulty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRating
        '
        Me.lblRating.BackColor = System.Drawing.Color.Transparent
        Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRating.Location = New System.Drawing.Point(223, 15)
        Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRating.Size = New System.Drawing.Size(67, 21)
        Me.lblRating.TabIndex = 3
        Me.lblRating.Text = "Ratin&g"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelButtons.Controls.Add(Me.cmdNo)
        Me.panelButtons.Controls.Add(Me.cmdYes)
        Me.panelButtons.Controls.Add(Me.cmdView)
        Me.panelButtons.Controls.Add(Me.cmdPrior)
        Me.panelButtons.Controls.Add(Me.cmdReEdit)
        Me.panelButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelButtons.Location = New System.Drawing.Point(149, 148)
        Me.panelButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelButtons.Size = New System.Drawing.Size(364, 80)
        Me.panelButtons.TabIndex = 13
        '
        'cmdNo
        '
        Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNo.Location = New System.Drawing.Point(195, 0)
        Me.cmdNo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(108, 31)
        Me.cmdNo.TabIndex = 24
        Me.cmdNo.Text = "  &No"
        Me.cmdNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNo.UseVisualStyleBackColor = False
        '
        'cmdYes
        '
        Me.cmdYes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdYes.Location = New System.Drawing.Point(69, 0)
        Me.cmdYes.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(108, 31)
        Me.cmdYes.TabIndex = 25
        Me.cmdYes.Text = "  &Yes"
        Me.cmdYes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdYes.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdView.Location = New System.Drawing.Point(256, 49)
        Me.cmdView.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(108, 31)
        Me.cmdView.TabIndex = 28
        Me.cmdView.Text = "  &View"
        Me.cmdView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'cmdPrior
        '
        Me.cmdPrior.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrior.Location = New System.Drawing.Point(128, 49)
        Me.cmdPrior.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPrior.Name = "cmdPrior"
        Me.cmdPrior.Size = New System.Drawing.Size(108, 31)
        Me.cmdPrior.TabIndex = 27
        Me.cmdPrior.Text = "  &Recent"
        Me.cmdPrior.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrior.UseVisualStyleBackColor = False
        '
        'cmdReEdit
        '
        Me.cmdReEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReEdit.Location = New System.Drawing.Point(0, 49)
        Me.cmdReEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReEdit.Name = "cmdReEdit"
        Me.cmdReEdit.Size = New System.Drawing.Size(108, 31)
        Me.cmdReEdit.TabIndex = 26
        Me.cmdReEdit.Text = "  Re-&Edit"
        Me.cmdReEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReEdit.UseVisualStyleBackColor = False
        '
        'lblSeqId
        '
        Me.lblSeqId.AutoSize = True
        Me.lblSeqId.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSeqId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqId.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSeqId.Location = New System.Drawing.Point(277, 60)
        Me.lblSeqId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeqId.Name = "lblSeqId"
        Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeqId.Size = New System.Drawing.Size(85, 27)
        Me.lblSeqId.TabIndex = 8
        Me.lblSeqId.Text = "lblSeqId"
        Me.lblSeqId.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPrompt
        '
        Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrompt.Location = New System.Drawing.Point(128, 103)
        Me.lblPrompt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrompt.Size = New System.Drawing.Size(385, 41)
        Me.lblPrompt.TabIndex = 9
        Me.lblPrompt.Text = "lblPrompt"
        Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader.Location = New System.Drawing.Point(128, 39)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader.Size = New System.Drawing.Size(385, 21)
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Text = "lblHeader"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSdFormat
        '
        Me.lblSdFormat.AutoSize = True
        Me.lblSdFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSdFormat.ForeColor = System.Drawing.Color.Red
        Me.lblSdFormat.Location = New System.Drawing.Point(11, 38)
        Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSdFormat.Name = "lblSdFormat"
        Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSdFormat.Size = New System.Drawing.Size(82, 19)
        Me.lblSdFormat.TabIndex = 14
        Me.lblSdFormat.Text = " SD-format "
        '
        'frmSeqAnother
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(631, 242)
        Me.Controls.Add(Me.lblSdFormat)
        Me.Controls.Add(Me.GroupBoxEditMode)
        Me.Controls.Add(Me.GroupBoxSeqAttributes)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.lblSeqId)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.lblHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(302, 284)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqAnother"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Another Sequence?"
        Me.GroupBoxEditMode.ResumeLayout(False)
        Me.GroupBoxSeqAttributes.ResumeLayout(False)
        Me.panelButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Friend WithEvents cmdNo As System.Windows.Forms.Button
    Friend WithEvents cmdYes As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdPrior As System.Windows.Forms.Button
    Friend WithEvents cmdReEdit As System.Windows.Forms.Button
    Public WithEvents lblSdFormat As System.Windows.Forms.Label
#End Region 
End Class
