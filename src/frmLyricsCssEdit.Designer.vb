<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLyricsCssEdit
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
	Public WithEvents lblFont0 As System.Windows.Forms.Label
	Public WithEvents lblHeader0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdForeColor0 = New System.Windows.Forms.Button
        Me.cmdFont0 = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.lblFont0 = New System.Windows.Forms.Label
        Me.lblHeader0 = New System.Windows.Forms.Label
        Me.cmdForeColor1 = New System.Windows.Forms.Button
        Me.cmdFont1 = New System.Windows.Forms.Button
        Me.lblFont1 = New System.Windows.Forms.Label
        Me.lblHeader1 = New System.Windows.Forms.Label
        Me.cmdForeColor2 = New System.Windows.Forms.Button
        Me.cmdFont2 = New System.Windows.Forms.Button
        Me.lblFont2 = New System.Windows.Forms.Label
        Me.lblHeader2 = New System.Windows.Forms.Label
        Me.cmdForeColor3 = New System.Windows.Forms.Button
        Me.cmdFont3 = New System.Windows.Forms.Button
        Me.lblFont3 = New System.Windows.Forms.Label
        Me.lblHeader3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        'cmdForeColor0
        Me.cmdForeColor0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForeColor0.Location = New System.Drawing.Point(51, 32)
        Me.cmdForeColor0.Name = "cmdForeColor0"
        Me.cmdForeColor0.Size = New System.Drawing.Size(25, 25)
        Me.cmdForeColor0.TabIndex = 3
        Me.cmdForeColor0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdForeColor0, "Foreground color")
        Me.cmdForeColor0.UseVisualStyleBackColor = False
        'cmdFont0
        Me.cmdFont0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFont0.Location = New System.Drawing.Point(26, 32)
        Me.cmdFont0.Name = "cmdFont0"
        Me.cmdFont0.Size = New System.Drawing.Size(25, 25)
        Me.cmdFont0.TabIndex = 2
        Me.cmdFont0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFont0, "Font")
        Me.cmdFont0.UseVisualStyleBackColor = False
        'cmdOK
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(438, 209)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 18
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        'cmdCancel
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(534, 209)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        'cmdDefault
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Location = New System.Drawing.Point(112, 209)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(81, 25)
        Me.cmdDefault.TabIndex = 17
        Me.cmdDefault.Text = "Default"
        Me.cmdDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefault.UseVisualStyleBackColor = False
        'cmdReset
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(16, 209)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 16
        Me.cmdReset.Text = "&Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        'lblFont0
        Me.lblFont0.BackColor = System.Drawing.Color.White
        Me.lblFont0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont0.ForeColor = System.Drawing.Color.Black
        Me.lblFont0.Location = New System.Drawing.Point(82, 16)
        Me.lblFont0.Name = "lblFont0"
        Me.lblFont0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont0.Size = New System.Drawing.Size(209, 57)
        Me.lblFont0.TabIndex = 1
        Me.lblFont0.Text = "lblFont0"
        'lblHeader0
        Me.lblHeader0.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader0.Location = New System.Drawing.Point(2, 16)
        Me.lblHeader0.Name = "lblHeader0"
        Me.lblHeader0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader0.Size = New System.Drawing.Size(73, 17)
        Me.lblHeader0.TabIndex = 0
        Me.lblHeader0.Text = "lblHeader0"
        Me.lblHeader0.TextAlign = System.Drawing.ContentAlignment.TopRight
        'cmdForeColor1
        Me.cmdForeColor1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForeColor1.Location = New System.Drawing.Point(51, 122)
        Me.cmdForeColor1.Name = "cmdForeColor1"
        Me.cmdForeColor1.Size = New System.Drawing.Size(25, 25)
        Me.cmdForeColor1.TabIndex = 7
        Me.cmdForeColor1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdForeColor1, "Foreground color")
        Me.cmdForeColor1.UseVisualStyleBackColor = False
        'cmdFont1
        Me.cmdFont1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFont1.Location = New System.Drawing.Point(26, 122)
        Me.cmdFont1.Name = "cmdFont1"
        Me.cmdFont1.Size = New System.Drawing.Size(25, 25)
        Me.cmdFont1.TabIndex = 6
        Me.cmdFont1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFont1, "Font")
        Me.cmdFont1.UseVisualStyleBackColor = False
        'lblFont1
        Me.lblFont1.BackColor = System.Drawing.Color.White
        Me.lblFont1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont1.ForeColor = System.Drawing.Color.Black
        Me.lblFont1.Location = New System.Drawing.Point(82, 106)
        Me.lblFont1.Name = "lblFont1"
        Me.lblFont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont1.Size = New System.Drawing.Size(209, 57)
        Me.lblFont1.TabIndex = 5
        Me.lblFont1.Text = "lblFont1"
        'lblHeader1
        Me.lblHeader1.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader1.Location = New System.Drawing.Point(2, 106)
        Me.lblHeader1.Name = "lblHeader1"
        Me.lblHeader1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader1.Size = New System.Drawing.Size(73, 17)
        Me.lblHeader1.TabIndex = 4
        Me.lblHeader1.Text = "lblHeader1"
        Me.lblHeader1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'cmdForeColor2
        Me.cmdForeColor2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForeColor2.Location = New System.Drawing.Point(375, 32)
        Me.cmdForeColor2.Name = "cmdForeColor2"
        Me.cmdForeColor2.Size = New System.Drawing.Size(25, 25)
        Me.cmdForeColor2.TabIndex = 11
        Me.cmdForeColor2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdForeColor2, "Foreground color")
        Me.cmdForeColor2.UseVisualStyleBackColor = False
        'cmdFont2
        Me.cmdFont2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFont2.Location = New System.Drawing.Point(350, 32)
        Me.cmdFont2.Name = "cmdFont2"
        Me.cmdFont2.Size = New System.Drawing.Size(25, 25)
        Me.cmdFont2.TabIndex = 10
        Me.cmdFont2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFont2, "Font")
        Me.cmdFont2.UseVisualStyleBackColor = False
        'lblFont2
        Me.lblFont2.BackColor = System.Drawing.Color.White
        Me.lblFont2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont2.ForeColor = System.Drawing.Color.Black
        Me.lblFont2.Location = New System.Drawing.Point(406, 16)
        Me.lblFont2.Name = "lblFont2"
        Me.lblFont2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont2.Size = New System.Drawing.Size(209, 57)
        Me.lblFont2.TabIndex = 9
        Me.lblFont2.Text = "lblFont2"
        'lblHeader2
        Me.lblHeader2.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader2.Location = New System.Drawing.Point(326, 16)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader2.Size = New System.Drawing.Size(73, 17)
        Me.lblHeader2.TabIndex = 8
        Me.lblHeader2.Text = "lblHeader2"
        Me.lblHeader2.TextAlign = System.Drawing.ContentAlignment.TopRight
        'cmdForeColor3
        Me.cmdForeColor3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForeColor3.Location = New System.Drawing.Point(375, 121)
        Me.cmdForeColor3.Name = "cmdForeColor3"
        Me.cmdForeColor3.Size = New System.Drawing.Size(25, 25)
        Me.cmdForeColor3.TabIndex = 15
        Me.cmdForeColor3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdForeColor3, "Foreground color")
        Me.cmdForeColor3.UseVisualStyleBackColor = False
        'cmdFont3
        Me.cmdFont3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFont3.Location = New System.Drawing.Point(350, 121)
        Me.cmdFont3.Name = "cmdFont3"
        Me.cmdFont3.Size = New System.Drawing.Size(25, 25)
        Me.cmdFont3.TabIndex = 14
        Me.cmdFont3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFont3, "Font")
        Me.cmdFont3.UseVisualStyleBackColor = False
        'lblFont3
        Me.lblFont3.BackColor = System.Drawing.Color.White
        Me.lblFont3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont3.ForeColor = System.Drawing.Color.Black
        Me.lblFont3.Location = New System.Drawing.Point(406, 105)
        Me.lblFont3.Name = "lblFont3"
        Me.lblFont3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont3.Size = New System.Drawing.Size(209, 57)
        Me.lblFont3.TabIndex = 13
        Me.lblFont3.Text = "lblFont3"
        'lblHeader3
        Me.lblHeader3.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader3.Location = New System.Drawing.Point(326, 105)
        Me.lblHeader3.Name = "lblHeader3"
        Me.lblHeader3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader3.Size = New System.Drawing.Size(73, 17)
        Me.lblHeader3.TabIndex = 12
        Me.lblHeader3.Text = "lblHeader3"
        Me.lblHeader3.TextAlign = System.Drawing.ContentAlignment.TopRight
        'frmLyricsCssEdit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(627, 251)
        Me.Controls.Add(Me.cmdForeColor3)
        Me.Controls.Add(Me.cmdFont3)
        Me.Controls.Add(Me.lblFont3)
        Me.Controls.Add(Me.lblHeader3)
        Me.Controls.Add(Me.cmdForeColor2)
        Me.Controls.Add(Me.cmdFont2)
        Me.Controls.Add(Me.lblFont2)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.cmdForeColor1)
        Me.Controls.Add(Me.cmdFont1)
        Me.Controls.Add(Me.lblFont1)
        Me.Controls.Add(Me.lblHeader1)
        Me.Controls.Add(Me.cmdForeColor0)
        Me.Controls.Add(Me.cmdFont0)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblFont0)
        Me.Controls.Add(Me.lblHeader0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLyricsCssEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lyrics - Colors and Fonts"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents cmdForeColor0 As System.Windows.Forms.Button
	Friend WithEvents cmdFont0 As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdDefault As System.Windows.Forms.Button
	Friend WithEvents cmdReset As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor1 As System.Windows.Forms.Button
	Friend WithEvents cmdFont1 As System.Windows.Forms.Button
	Public WithEvents lblFont1 As System.Windows.Forms.Label
	Public WithEvents lblHeader1 As System.Windows.Forms.Label
	Friend WithEvents cmdForeColor2 As System.Windows.Forms.Button
	Friend WithEvents cmdFont2 As System.Windows.Forms.Button
	Public WithEvents lblFont2 As System.Windows.Forms.Label
	Public WithEvents lblHeader2 As System.Windows.Forms.Label
	Friend WithEvents cmdForeColor3 As System.Windows.Forms.Button
	Friend WithEvents cmdFont3 As System.Windows.Forms.Button
	Public WithEvents lblFont3 As System.Windows.Forms.Label
	Public WithEvents lblHeader3 As System.Windows.Forms.Label
#End Region 
End Class
