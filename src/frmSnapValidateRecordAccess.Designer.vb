<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSnapValidateRecordAccess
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
	Public WithEvents txtStartRec As System.Windows.Forms.TextBox
	Public WithEvents txtEndRec As System.Windows.Forms.TextBox
	Public WithEvents txtHandle As System.Windows.Forms.TextBox
	Public WithEvents chkLimitOnHandle As System.Windows.Forms.CheckBox
	Public WithEvents chkDeleteDuplicates As System.Windows.Forms.CheckBox
	Public WithEvents chkDeleteSuperfluous As System.Windows.Forms.CheckBox
	Public WithEvents chkShowWhyNot As System.Windows.Forms.CheckBox
	Public WithEvents chkTimeLimit As System.Windows.Forms.CheckBox
	Public WithEvents lblStartRecHeader As System.Windows.Forms.Label
	Public WithEvents lblEndRecHeader As System.Windows.Forms.Label
	Public WithEvents lblNRecInRange As System.Windows.Forms.Label
	Public WithEvents lblHandle As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdMax = New System.Windows.Forms.Button
		Me.cmdSameAsStart = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtStartRec = New System.Windows.Forms.TextBox
		Me.txtEndRec = New System.Windows.Forms.TextBox
		Me.txtHandle = New System.Windows.Forms.TextBox
		Me.chkLimitOnHandle = New System.Windows.Forms.CheckBox
		Me.chkDeleteDuplicates = New System.Windows.Forms.CheckBox
		Me.chkDeleteSuperfluous = New System.Windows.Forms.CheckBox
		Me.chkShowWhyNot = New System.Windows.Forms.CheckBox
		Me.chkTimeLimit = New System.Windows.Forms.CheckBox
		Me.lblStartRecHeader = New System.Windows.Forms.Label
		Me.lblEndRecHeader = New System.Windows.Forms.Label
		Me.lblNRecInRange = New System.Windows.Forms.Label
		Me.lblHandle = New System.Windows.Forms.Label
		Me.chkSkipPrivate = New System.Windows.Forms.CheckBox
		Me.chkSearchOnAuthor = New System.Windows.Forms.CheckBox
		Me.panelAuthor = New System.Windows.Forms.Panel
		Me.comboAuthor = New System.Windows.Forms.ComboBox
		Me.optAuthorEqual = New System.Windows.Forms.RadioButton
		Me.optAuthorNotEqual = New System.Windows.Forms.RadioButton
		Me.panelAuthor.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdMax.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMax.Location = New System.Drawing.Point(296, 59)
		Me.cmdMax.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdMax.Name = "cmdMax"
		Me.cmdMax.Size = New System.Drawing.Size(108, 31)
		Me.cmdMax.TabIndex = 5
		Me.cmdMax.Text = "cmdMax"
		Me.cmdMax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdMax, "Last record in snapshot database")
		Me.cmdMax.UseVisualStyleBackColor = False
		Me.cmdSameAsStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSameAsStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSameAsStart.Location = New System.Drawing.Point(255, 59)
		Me.cmdSameAsStart.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSameAsStart.Name = "cmdSameAsStart"
		Me.cmdSameAsStart.Size = New System.Drawing.Size(33, 31)
		Me.cmdSameAsStart.TabIndex = 4
		Me.cmdSameAsStart.Text = "="
		Me.cmdSameAsStart.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdSameAsStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdSameAsStart, "Set to start record #")
		Me.cmdSameAsStart.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(422, 460)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 18
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Location = New System.Drawing.Point(294, 460)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 17
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.txtStartRec.AcceptsReturn = True
		Me.txtStartRec.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartRec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStartRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartRec.Location = New System.Drawing.Point(139, 20)
		Me.txtStartRec.Margin = New System.Windows.Forms.Padding(4)
		Me.txtStartRec.MaxLength = 10
		Me.txtStartRec.Name = "txtStartRec"
		Me.txtStartRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartRec.Size = New System.Drawing.Size(107, 26)
		Me.txtStartRec.TabIndex = 1
		Me.txtStartRec.Text = "txtStartRe"
		Me.txtEndRec.AcceptsReturn = True
		Me.txtEndRec.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndRec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEndRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndRec.Location = New System.Drawing.Point(139, 59)
		Me.txtEndRec.Margin = New System.Windows.Forms.Padding(4)
		Me.txtEndRec.MaxLength = 10
		Me.txtEndRec.Name = "txtEndRec"
		Me.txtEndRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndRec.Size = New System.Drawing.Size(107, 26)
		Me.txtEndRec.TabIndex = 3
		Me.txtEndRec.Text = "txtEndRec"
		Me.txtHandle.AcceptsReturn = True
		Me.txtHandle.BackColor = System.Drawing.SystemColors.Window
		Me.txtHandle.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHandle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHandle.Location = New System.Drawing.Point(123, 412)
		Me.txtHandle.Margin = New System.Windows.Forms.Padding(4)
		Me.txtHandle.MaxLength = 0
		Me.txtHandle.Name = "txtHandle"
		Me.txtHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHandle.Size = New System.Drawing.Size(405, 26)
		Me.txtHandle.TabIndex = 13
		Me.txtHandle.Text = "txtHandle"
		Me.chkLimitOnHandle.BackColor = System.Drawing.Color.Transparent
		Me.chkLimitOnHandle.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimitOnHandle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLimitOnHandle.Location = New System.Drawing.Point(47, 278)
		Me.chkLimitOnHandle.Margin = New System.Windows.Forms.Padding(4)
		Me.chkLimitOnHandle.Name = "chkLimitOnHandle"
		Me.chkLimitOnHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimitOnHandle.Size = New System.Drawing.Size(492, 21)
		Me.chkLimitOnHandle.TabIndex = 11
		Me.chkLimitOnHandle.Text = "Only process records with a &specific call/handle"
		Me.chkLimitOnHandle.UseVisualStyleBackColor = False
		Me.chkDeleteDuplicates.BackColor = System.Drawing.Color.Transparent
		Me.chkDeleteDuplicates.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeleteDuplicates.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDeleteDuplicates.Location = New System.Drawing.Point(47, 162)
		Me.chkDeleteDuplicates.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDeleteDuplicates.Name = "chkDeleteDuplicates"
		Me.chkDeleteDuplicates.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeleteDuplicates.Size = New System.Drawing.Size(481, 21)
		Me.chkDeleteDuplicates.TabIndex = 7
		Me.chkDeleteDuplicates.Text = "&Delete duplicate records"
		Me.chkDeleteDuplicates.UseVisualStyleBackColor = False
		Me.chkDeleteSuperfluous.BackColor = System.Drawing.Color.Transparent
		Me.chkDeleteSuperfluous.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeleteSuperfluous.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDeleteSuperfluous.Location = New System.Drawing.Point(47, 191)
		Me.chkDeleteSuperfluous.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDeleteSuperfluous.Name = "chkDeleteSuperfluous"
		Me.chkDeleteSuperfluous.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeleteSuperfluous.Size = New System.Drawing.Size(481, 21)
		Me.chkDeleteSuperfluous.TabIndex = 8
		Me.chkDeleteSuperfluous.Text = "Delete s&uperfluous records"
		Me.chkDeleteSuperfluous.UseVisualStyleBackColor = False
		Me.chkShowWhyNot.BackColor = System.Drawing.Color.Transparent
		Me.chkShowWhyNot.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowWhyNot.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowWhyNot.Location = New System.Drawing.Point(47, 249)
		Me.chkShowWhyNot.Margin = New System.Windows.Forms.Padding(4)
		Me.chkShowWhyNot.Name = "chkShowWhyNot"
		Me.chkShowWhyNot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowWhyNot.Size = New System.Drawing.Size(481, 21)
		Me.chkShowWhyNot.TabIndex = 10
		Me.chkShowWhyNot.Text = "Show why records are not superfluous"
		Me.chkShowWhyNot.UseVisualStyleBackColor = False
		Me.chkTimeLimit.BackColor = System.Drawing.Color.Transparent
		Me.chkTimeLimit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTimeLimit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTimeLimit.Location = New System.Drawing.Point(47, 220)
		Me.chkTimeLimit.Margin = New System.Windows.Forms.Padding(4)
		Me.chkTimeLimit.Name = "chkTimeLimit"
		Me.chkTimeLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTimeLimit.Size = New System.Drawing.Size(481, 21)
		Me.chkTimeLimit.TabIndex = 9
		Me.chkTimeLimit.Text = "Limit to 5 seconds per record"
		Me.chkTimeLimit.UseVisualStyleBackColor = False
		Me.lblStartRecHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblStartRecHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartRecHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartRecHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartRecHeader.Location = New System.Drawing.Point(-11, 25)
		Me.lblStartRecHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartRecHeader.Name = "lblStartRecHeader"
		Me.lblStartRecHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartRecHeader.Size = New System.Drawing.Size(140, 21)
		Me.lblStartRecHeader.TabIndex = 0
		Me.lblStartRecHeader.Text = "&Start record #"
		Me.lblStartRecHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblEndRecHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblEndRecHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndRecHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndRecHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndRecHeader.Location = New System.Drawing.Point(11, 64)
		Me.lblEndRecHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndRecHeader.Name = "lblEndRecHeader"
		Me.lblEndRecHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndRecHeader.Size = New System.Drawing.Size(119, 21)
		Me.lblEndRecHeader.TabIndex = 2
		Me.lblEndRecHeader.Text = "&End record #"
		Me.lblEndRecHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblNRecInRange.BackColor = System.Drawing.Color.Transparent
		Me.lblNRecInRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNRecInRange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblNRecInRange.Location = New System.Drawing.Point(139, 98)
		Me.lblNRecInRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblNRecInRange.Name = "lblNRecInRange"
		Me.lblNRecInRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNRecInRange.Size = New System.Drawing.Size(364, 31)
		Me.lblNRecInRange.TabIndex = 6
		Me.lblNRecInRange.Text = "lblNRecInRange"
		Me.lblHandle.BackColor = System.Drawing.Color.Transparent
		Me.lblHandle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHandle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHandle.Location = New System.Drawing.Point(6, 414)
		Me.lblHandle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHandle.Name = "lblHandle"
		Me.lblHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHandle.Size = New System.Drawing.Size(108, 31)
		Me.lblHandle.TabIndex = 12
		Me.lblHandle.Text = "&Call/Handle"
		Me.lblHandle.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.chkSkipPrivate.BackColor = System.Drawing.Color.Transparent
		Me.chkSkipPrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSkipPrivate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSkipPrivate.Location = New System.Drawing.Point(47, 133)
		Me.chkSkipPrivate.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSkipPrivate.Name = "chkSkipPrivate"
		Me.chkSkipPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSkipPrivate.Size = New System.Drawing.Size(481, 21)
		Me.chkSkipPrivate.TabIndex = 19
		Me.chkSkipPrivate.Text = "Skip private records"
		Me.chkSkipPrivate.UseVisualStyleBackColor = False
		Me.chkSearchOnAuthor.BackColor = System.Drawing.Color.Transparent
		Me.chkSearchOnAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSearchOnAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSearchOnAuthor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSearchOnAuthor.Location = New System.Drawing.Point(47, 307)
		Me.chkSearchOnAuthor.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSearchOnAuthor.Name = "chkSearchOnAuthor"
		Me.chkSearchOnAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSearchOnAuthor.Size = New System.Drawing.Size(97, 21)
		Me.chkSearchOnAuthor.TabIndex = 20
		Me.chkSearchOnAuthor.Text = "Author"
		Me.chkSearchOnAuthor.UseVisualStyleBackColor = False
		Me.panelAuthor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.panelAuthor.Controls.Add(Me.comboAuthor)
		Me.panelAuthor.Controls.Add(Me.optAuthorEqual)
		Me.panelAuthor.Controls.Add(Me.optAuthorNotEqual)
		Me.panelAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelAuthor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelAuthor.Location = New System.Drawing.Point(47, 331)
		Me.panelAuthor.Margin = New System.Windows.Forms.Padding(4)
		Me.panelAuthor.Name = "panelAuthor"
		Me.panelAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelAuthor.Size = New System.Drawing.Size(492, 60)
		Me.panelAuthor.TabIndex = 21
		Me.comboAuthor.BackColor = System.Drawing.SystemColors.Window
		Me.comboAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.comboAuthor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboAuthor.Location = New System.Drawing.Point(21, 25)
		Me.comboAuthor.Margin = New System.Windows.Forms.Padding(4)
		Me.comboAuthor.Name = "comboAuthor"
		Me.comboAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboAuthor.Size = New System.Drawing.Size(460, 28)
		Me.comboAuthor.Sorted = True
		Me.comboAuthor.TabIndex = 2
		Me.optAuthorEqual.BackColor = System.Drawing.Color.Transparent
		Me.optAuthorEqual.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAuthorEqual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAuthorEqual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAuthorEqual.Location = New System.Drawing.Point(21, 0)
		Me.optAuthorEqual.Margin = New System.Windows.Forms.Padding(4)
		Me.optAuthorEqual.Name = "optAuthorEqual"
		Me.optAuthorEqual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAuthorEqual.Size = New System.Drawing.Size(97, 21)
		Me.optAuthorEqual.TabIndex = 0
		Me.optAuthorEqual.TabStop = True
		Me.optAuthorEqual.Text = "Equal to"
		Me.optAuthorEqual.UseVisualStyleBackColor = False
		Me.optAuthorNotEqual.BackColor = System.Drawing.Color.Transparent
		Me.optAuthorNotEqual.Cursor = System.Windows.Forms.Cursors.Default
		Me.optAuthorNotEqual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optAuthorNotEqual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAuthorNotEqual.Location = New System.Drawing.Point(128, 0)
		Me.optAuthorNotEqual.Margin = New System.Windows.Forms.Padding(4)
		Me.optAuthorNotEqual.Name = "optAuthorNotEqual"
		Me.optAuthorNotEqual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optAuthorNotEqual.Size = New System.Drawing.Size(129, 21)
		Me.optAuthorNotEqual.TabIndex = 1
		Me.optAuthorNotEqual.TabStop = True
		Me.optAuthorNotEqual.Text = "Not equal to"
		Me.optAuthorNotEqual.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(541, 505)
		Me.Controls.Add(Me.chkSearchOnAuthor)
		Me.Controls.Add(Me.panelAuthor)
		Me.Controls.Add(Me.chkSkipPrivate)
		Me.Controls.Add(Me.cmdMax)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.txtStartRec)
		Me.Controls.Add(Me.txtEndRec)
		Me.Controls.Add(Me.txtHandle)
		Me.Controls.Add(Me.chkLimitOnHandle)
		Me.Controls.Add(Me.chkDeleteDuplicates)
		Me.Controls.Add(Me.chkDeleteSuperfluous)
		Me.Controls.Add(Me.chkShowWhyNot)
		Me.Controls.Add(Me.chkTimeLimit)
		Me.Controls.Add(Me.cmdSameAsStart)
		Me.Controls.Add(Me.lblStartRecHeader)
		Me.Controls.Add(Me.lblEndRecHeader)
		Me.Controls.Add(Me.lblNRecInRange)
		Me.Controls.Add(Me.lblHandle)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(330, 216)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSnapValidateRecordAccess"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Snapshot - Validate Record Access"
		Me.panelAuthor.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdMax As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdSameAsStart As System.Windows.Forms.Button
	Public WithEvents chkSkipPrivate As System.Windows.Forms.CheckBox
	Public WithEvents chkSearchOnAuthor As System.Windows.Forms.CheckBox
	Public WithEvents panelAuthor As System.Windows.Forms.Panel
	Public WithEvents comboAuthor As System.Windows.Forms.ComboBox
	Public WithEvents optAuthorEqual As System.Windows.Forms.RadioButton
	Public WithEvents optAuthorNotEqual As System.Windows.Forms.RadioButton
#End Region
End Class
