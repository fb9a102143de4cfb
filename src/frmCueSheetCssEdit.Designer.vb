<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCueSheetCssEdit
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCueSheetCssEdit))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdForeColor3 = New System.Windows.Forms.Button
		Me.cmdFont3 = New System.Windows.Forms.Button
		Me.cmdBackColor3 = New System.Windows.Forms.Button
		Me.cmdBackColor0 = New System.Windows.Forms.Button
		Me.cmdForeColor0 = New System.Windows.Forms.Button
		Me.cmdFont0 = New System.Windows.Forms.Button
		Me.cmdBackColor1 = New System.Windows.Forms.Button
		Me.cmdForeColor1 = New System.Windows.Forms.Button
		Me.cmdFont1 = New System.Windows.Forms.Button
		Me.cmdBackColor2 = New System.Windows.Forms.Button
		Me.cmdForeColor2 = New System.Windows.Forms.Button
		Me.cmdFont2 = New System.Windows.Forms.Button
		Me.cmdBackColor4 = New System.Windows.Forms.Button
		Me.cmdForeColor4 = New System.Windows.Forms.Button
		Me.cmdFont4 = New System.Windows.Forms.Button
		Me.cmdBackColor5 = New System.Windows.Forms.Button
		Me.cmdForeColor5 = New System.Windows.Forms.Button
		Me.cmdFont5 = New System.Windows.Forms.Button
		Me.cmdBackColor6 = New System.Windows.Forms.Button
		Me.cmdForeColor6 = New System.Windows.Forms.Button
		Me.cmdFont6 = New System.Windows.Forms.Button
		Me.cmdMinus = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdCsdsDefault = New System.Windows.Forms.Button
		Me.cmdReset = New System.Windows.Forms.Button
		Me.cmdPlus = New System.Windows.Forms.Button
		Me.lblFont3 = New System.Windows.Forms.Label
		Me.lblHeader3 = New System.Windows.Forms.Label
		Me.lblFont0 = New System.Windows.Forms.Label
		Me.lblHeader0 = New System.Windows.Forms.Label
		Me.lblFont1 = New System.Windows.Forms.Label
		Me.lblHeader1 = New System.Windows.Forms.Label
		Me.lblFont2 = New System.Windows.Forms.Label
		Me.lblHeader2 = New System.Windows.Forms.Label
		Me.lblFont4 = New System.Windows.Forms.Label
		Me.lblHeader4 = New System.Windows.Forms.Label
		Me.lblFont5 = New System.Windows.Forms.Label
		Me.lblHeader5 = New System.Windows.Forms.Label
		Me.lblFont6 = New System.Windows.Forms.Label
		Me.lblHeader6 = New System.Windows.Forms.Label
		Me.chkCallsInUppercase = New System.Windows.Forms.CheckBox
		Me.chkLyricsInUppercase = New System.Windows.Forms.CheckBox
		Me.cmdSqViewDefault = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cmdForeColor3
		'
		Me.cmdForeColor3.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor3.Location = New System.Drawing.Point(64, 322)
		Me.cmdForeColor3.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor3.Name = "cmdForeColor3"
		Me.cmdForeColor3.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor3.TabIndex = 18
		Me.cmdForeColor3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor3, "Foreground color")
		Me.cmdForeColor3.UseVisualStyleBackColor = False
		'
		'cmdFont3
		'
		Me.cmdFont3.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont3.Location = New System.Drawing.Point(31, 322)
		Me.cmdFont3.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont3.Name = "cmdFont3"
		Me.cmdFont3.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont3.TabIndex = 17
		Me.cmdFont3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont3, "Font")
		Me.cmdFont3.UseVisualStyleBackColor = False
		'
		'cmdBackColor3
		'
		Me.cmdBackColor3.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor3.Location = New System.Drawing.Point(21, 352)
		Me.cmdBackColor3.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor3.Name = "cmdBackColor3"
		Me.cmdBackColor3.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor3.TabIndex = 19
		Me.cmdBackColor3.Text = "BG color"
		Me.cmdBackColor3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor3, "Background color")
		Me.cmdBackColor3.UseVisualStyleBackColor = False
		'
		'cmdBackColor0
		'
		Me.cmdBackColor0.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor0.Location = New System.Drawing.Point(21, 69)
		Me.cmdBackColor0.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor0.Name = "cmdBackColor0"
		Me.cmdBackColor0.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor0.TabIndex = 4
		Me.cmdBackColor0.Text = "BG color"
		Me.cmdBackColor0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor0, "Background color")
		Me.cmdBackColor0.UseVisualStyleBackColor = False
		'
		'cmdForeColor0
		'
		Me.cmdForeColor0.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor0.Location = New System.Drawing.Point(64, 39)
		Me.cmdForeColor0.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor0.Name = "cmdForeColor0"
		Me.cmdForeColor0.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor0.TabIndex = 3
		Me.cmdForeColor0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor0, "Foreground color")
		Me.cmdForeColor0.UseVisualStyleBackColor = False
		'
		'cmdFont0
		'
		Me.cmdFont0.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont0.Location = New System.Drawing.Point(31, 39)
		Me.cmdFont0.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont0.Name = "cmdFont0"
		Me.cmdFont0.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont0.TabIndex = 2
		Me.cmdFont0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont0, "Font")
		Me.cmdFont0.UseVisualStyleBackColor = False
		'
		'cmdBackColor1
		'
		Me.cmdBackColor1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor1.Location = New System.Drawing.Point(21, 164)
		Me.cmdBackColor1.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor1.Name = "cmdBackColor1"
		Me.cmdBackColor1.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor1.TabIndex = 9
		Me.cmdBackColor1.Text = "BG color"
		Me.cmdBackColor1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor1, "Background color")
		Me.cmdBackColor1.UseVisualStyleBackColor = False
		'
		'cmdForeColor1
		'
		Me.cmdForeColor1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor1.Location = New System.Drawing.Point(64, 134)
		Me.cmdForeColor1.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor1.Name = "cmdForeColor1"
		Me.cmdForeColor1.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor1.TabIndex = 8
		Me.cmdForeColor1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor1, "Foreground color")
		Me.cmdForeColor1.UseVisualStyleBackColor = False
		'
		'cmdFont1
		'
		Me.cmdFont1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont1.Location = New System.Drawing.Point(31, 134)
		Me.cmdFont1.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont1.Name = "cmdFont1"
		Me.cmdFont1.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont1.TabIndex = 7
		Me.cmdFont1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont1, "Font")
		Me.cmdFont1.UseVisualStyleBackColor = False
		'
		'cmdBackColor2
		'
		Me.cmdBackColor2.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor2.Location = New System.Drawing.Point(21, 256)
		Me.cmdBackColor2.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor2.Name = "cmdBackColor2"
		Me.cmdBackColor2.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor2.TabIndex = 14
		Me.cmdBackColor2.Text = "BG color"
		Me.cmdBackColor2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor2, "Background color")
		Me.cmdBackColor2.UseVisualStyleBackColor = False
		'
		'cmdForeColor2
		'
		Me.cmdForeColor2.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor2.Location = New System.Drawing.Point(64, 226)
		Me.cmdForeColor2.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor2.Name = "cmdForeColor2"
		Me.cmdForeColor2.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor2.TabIndex = 13
		Me.cmdForeColor2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor2, "Foreground color")
		Me.cmdForeColor2.UseVisualStyleBackColor = False
		'
		'cmdFont2
		'
		Me.cmdFont2.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont2.Location = New System.Drawing.Point(31, 226)
		Me.cmdFont2.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont2.Name = "cmdFont2"
		Me.cmdFont2.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont2.TabIndex = 12
		Me.cmdFont2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont2, "Font")
		Me.cmdFont2.UseVisualStyleBackColor = False
		'
		'cmdBackColor4
		'
		Me.cmdBackColor4.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor4.Location = New System.Drawing.Point(448, 68)
		Me.cmdBackColor4.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor4.Name = "cmdBackColor4"
		Me.cmdBackColor4.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor4.TabIndex = 24
		Me.cmdBackColor4.Text = "BG color"
		Me.cmdBackColor4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor4, "Background color")
		Me.cmdBackColor4.UseVisualStyleBackColor = False
		'
		'cmdForeColor4
		'
		Me.cmdForeColor4.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor4.Location = New System.Drawing.Point(491, 38)
		Me.cmdForeColor4.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor4.Name = "cmdForeColor4"
		Me.cmdForeColor4.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor4.TabIndex = 23
		Me.cmdForeColor4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor4, "Foreground color")
		Me.cmdForeColor4.UseVisualStyleBackColor = False
		'
		'cmdFont4
		'
		Me.cmdFont4.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont4.Location = New System.Drawing.Point(457, 38)
		Me.cmdFont4.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont4.Name = "cmdFont4"
		Me.cmdFont4.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont4.TabIndex = 22
		Me.cmdFont4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont4, "Font")
		Me.cmdFont4.UseVisualStyleBackColor = False
		'
		'cmdBackColor5
		'
		Me.cmdBackColor5.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor5.Location = New System.Drawing.Point(448, 170)
		Me.cmdBackColor5.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor5.Name = "cmdBackColor5"
		Me.cmdBackColor5.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor5.TabIndex = 29
		Me.cmdBackColor5.Text = "BG color"
		Me.cmdBackColor5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor5, "Background color")
		Me.cmdBackColor5.UseVisualStyleBackColor = False
		'
		'cmdForeColor5
		'
		Me.cmdForeColor5.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor5.Location = New System.Drawing.Point(491, 140)
		Me.cmdForeColor5.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor5.Name = "cmdForeColor5"
		Me.cmdForeColor5.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor5.TabIndex = 28
		Me.cmdForeColor5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor5, "Foreground color")
		Me.cmdForeColor5.UseVisualStyleBackColor = False
		'
		'cmdFont5
		'
		Me.cmdFont5.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont5.Location = New System.Drawing.Point(457, 140)
		Me.cmdFont5.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont5.Name = "cmdFont5"
		Me.cmdFont5.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont5.TabIndex = 27
		Me.cmdFont5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont5, "Font")
		Me.cmdFont5.UseVisualStyleBackColor = False
		'
		'cmdBackColor6
		'
		Me.cmdBackColor6.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackColor6.Location = New System.Drawing.Point(448, 262)
		Me.cmdBackColor6.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdBackColor6.Name = "cmdBackColor6"
		Me.cmdBackColor6.Size = New System.Drawing.Size(76, 27)
		Me.cmdBackColor6.TabIndex = 34
		Me.cmdBackColor6.Text = "BG color"
		Me.cmdBackColor6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdBackColor6, "Background color")
		Me.cmdBackColor6.UseVisualStyleBackColor = False
		'
		'cmdForeColor6
		'
		Me.cmdForeColor6.BackColor = System.Drawing.SystemColors.Control
		Me.cmdForeColor6.Location = New System.Drawing.Point(491, 233)
		Me.cmdForeColor6.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdForeColor6.Name = "cmdForeColor6"
		Me.cmdForeColor6.Size = New System.Drawing.Size(33, 31)
		Me.cmdForeColor6.TabIndex = 33
		Me.cmdForeColor6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdForeColor6, "Foreground color")
		Me.cmdForeColor6.UseVisualStyleBackColor = False
		'
		'cmdFont6
		'
		Me.cmdFont6.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFont6.Location = New System.Drawing.Point(457, 233)
		Me.cmdFont6.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFont6.Name = "cmdFont6"
		Me.cmdFont6.Size = New System.Drawing.Size(33, 31)
		Me.cmdFont6.TabIndex = 32
		Me.cmdFont6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdFont6, "Font")
		Me.cmdFont6.UseVisualStyleBackColor = False
		'
		'cmdMinus
		'
		Me.cmdMinus.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMinus.Image = CType(resources.GetObject("cmdMinus.Image"), System.Drawing.Image)
		Me.cmdMinus.Location = New System.Drawing.Point(397, 399)
		Me.cmdMinus.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdMinus.Name = "cmdMinus"
		Me.cmdMinus.Size = New System.Drawing.Size(76, 31)
		Me.cmdMinus.TabIndex = 39
		Me.cmdMinus.Text = "10%"
		Me.cmdMinus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdMinus.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Location = New System.Drawing.Point(587, 399)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 41
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(703, 399)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 42
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdCsdsDefault
		'
		Me.cmdCsdsDefault.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCsdsDefault.Location = New System.Drawing.Point(136, 399)
		Me.cmdCsdsDefault.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCsdsDefault.Name = "cmdCsdsDefault"
		Me.cmdCsdsDefault.Size = New System.Drawing.Size(108, 31)
		Me.cmdCsdsDefault.TabIndex = 38
		Me.cmdCsdsDefault.Text = "CSDS Default"
		Me.cmdCsdsDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCsdsDefault.UseVisualStyleBackColor = False
		'
		'cmdReset
		'
		Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReset.Location = New System.Drawing.Point(20, 399)
		Me.cmdReset.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.Size = New System.Drawing.Size(108, 31)
		Me.cmdReset.TabIndex = 37
		Me.cmdReset.Text = "Reset"
		Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdReset.UseVisualStyleBackColor = False
		'
		'cmdPlus
		'
		Me.cmdPlus.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPlus.Image = CType(resources.GetObject("cmdPlus.Image"), System.Drawing.Image)
		Me.cmdPlus.Location = New System.Drawing.Point(482, 399)
		Me.cmdPlus.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPlus.Name = "cmdPlus"
		Me.cmdPlus.Size = New System.Drawing.Size(76, 31)
		Me.cmdPlus.TabIndex = 40
		Me.cmdPlus.Text = "10%"
		Me.cmdPlus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdPlus.UseVisualStyleBackColor = False
		'
		'lblFont3
		'
		Me.lblFont3.BackColor = System.Drawing.Color.White
		Me.lblFont3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont3.ForeColor = System.Drawing.Color.Black
		Me.lblFont3.Location = New System.Drawing.Point(105, 303)
		Me.lblFont3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont3.Name = "lblFont3"
		Me.lblFont3.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont3.Size = New System.Drawing.Size(279, 70)
		Me.lblFont3.TabIndex = 16
		Me.lblFont3.Text = "lblFont3"
		'
		'lblHeader3
		'
		Me.lblHeader3.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader3.Location = New System.Drawing.Point(-1, 303)
		Me.lblHeader3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader3.Name = "lblHeader3"
		Me.lblHeader3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader3.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader3.TabIndex = 15
		Me.lblHeader3.Text = "lblHeader3"
		Me.lblHeader3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont0
		'
		Me.lblFont0.BackColor = System.Drawing.Color.White
		Me.lblFont0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont0.ForeColor = System.Drawing.Color.Black
		Me.lblFont0.Location = New System.Drawing.Point(105, 20)
		Me.lblFont0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont0.Name = "lblFont0"
		Me.lblFont0.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont0.Size = New System.Drawing.Size(279, 70)
		Me.lblFont0.TabIndex = 1
		Me.lblFont0.Text = "lblFont0"
		'
		'lblHeader0
		'
		Me.lblHeader0.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader0.Location = New System.Drawing.Point(-1, 20)
		Me.lblHeader0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader0.Name = "lblHeader0"
		Me.lblHeader0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader0.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader0.TabIndex = 0
		Me.lblHeader0.Text = "lblHeader0"
		Me.lblHeader0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont1
		'
		Me.lblFont1.BackColor = System.Drawing.Color.White
		Me.lblFont1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont1.ForeColor = System.Drawing.Color.Black
		Me.lblFont1.Location = New System.Drawing.Point(105, 114)
		Me.lblFont1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont1.Name = "lblFont1"
		Me.lblFont1.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont1.Size = New System.Drawing.Size(279, 70)
		Me.lblFont1.TabIndex = 6
		Me.lblFont1.Text = "lblFont1"
		'
		'lblHeader1
		'
		Me.lblHeader1.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader1.Location = New System.Drawing.Point(-1, 114)
		Me.lblHeader1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader1.Name = "lblHeader1"
		Me.lblHeader1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader1.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader1.TabIndex = 5
		Me.lblHeader1.Text = "lblHeader1"
		Me.lblHeader1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont2
		'
		Me.lblFont2.BackColor = System.Drawing.Color.White
		Me.lblFont2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont2.ForeColor = System.Drawing.Color.Black
		Me.lblFont2.Location = New System.Drawing.Point(105, 207)
		Me.lblFont2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont2.Name = "lblFont2"
		Me.lblFont2.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont2.Size = New System.Drawing.Size(279, 70)
		Me.lblFont2.TabIndex = 11
		Me.lblFont2.Text = "lblFont2"
		'
		'lblHeader2
		'
		Me.lblHeader2.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader2.Location = New System.Drawing.Point(-1, 207)
		Me.lblHeader2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader2.Name = "lblHeader2"
		Me.lblHeader2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader2.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader2.TabIndex = 10
		Me.lblHeader2.Text = "lblHeader2"
		Me.lblHeader2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont4
		'
		Me.lblFont4.BackColor = System.Drawing.Color.White
		Me.lblFont4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont4.ForeColor = System.Drawing.Color.Black
		Me.lblFont4.Location = New System.Drawing.Point(532, 18)
		Me.lblFont4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont4.Name = "lblFont4"
		Me.lblFont4.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont4.Size = New System.Drawing.Size(279, 70)
		Me.lblFont4.TabIndex = 21
		Me.lblFont4.Text = "lblFont4"
		'
		'lblHeader4
		'
		Me.lblHeader4.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader4.Location = New System.Drawing.Point(425, 18)
		Me.lblHeader4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader4.Name = "lblHeader4"
		Me.lblHeader4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader4.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader4.TabIndex = 20
		Me.lblHeader4.Text = "lblHeader4"
		Me.lblHeader4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont5
		'
		Me.lblFont5.BackColor = System.Drawing.Color.White
		Me.lblFont5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont5.ForeColor = System.Drawing.Color.Black
		Me.lblFont5.Location = New System.Drawing.Point(532, 121)
		Me.lblFont5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont5.Name = "lblFont5"
		Me.lblFont5.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont5.Size = New System.Drawing.Size(279, 70)
		Me.lblFont5.TabIndex = 26
		Me.lblFont5.Text = "lblFont5"
		'
		'lblHeader5
		'
		Me.lblHeader5.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader5.Location = New System.Drawing.Point(425, 121)
		Me.lblHeader5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader5.Name = "lblHeader5"
		Me.lblHeader5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader5.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader5.TabIndex = 25
		Me.lblHeader5.Text = "lblHeader5"
		Me.lblHeader5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFont6
		'
		Me.lblFont6.BackColor = System.Drawing.Color.White
		Me.lblFont6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFont6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFont6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFont6.ForeColor = System.Drawing.Color.Black
		Me.lblFont6.Location = New System.Drawing.Point(532, 213)
		Me.lblFont6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFont6.Name = "lblFont6"
		Me.lblFont6.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
		Me.lblFont6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFont6.Size = New System.Drawing.Size(279, 70)
		Me.lblFont6.TabIndex = 31
		Me.lblFont6.Text = "lblFont6"
		'
		'lblHeader6
		'
		Me.lblHeader6.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader6.Location = New System.Drawing.Point(425, 213)
		Me.lblHeader6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHeader6.Name = "lblHeader6"
		Me.lblHeader6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader6.Size = New System.Drawing.Size(97, 21)
		Me.lblHeader6.TabIndex = 30
		Me.lblHeader6.Text = "lblHeader6"
		Me.lblHeader6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkCallsInUppercase
		'
		Me.chkCallsInUppercase.AutoSize = True
		Me.chkCallsInUppercase.Location = New System.Drawing.Point(595, 303)
		Me.chkCallsInUppercase.Margin = New System.Windows.Forms.Padding(4)
		Me.chkCallsInUppercase.Name = "chkCallsInUppercase"
		Me.chkCallsInUppercase.Size = New System.Drawing.Size(162, 21)
		Me.chkCallsInUppercase.TabIndex = 35
		Me.chkCallsInUppercase.Text = "Calls in UPPERCASE"
		Me.chkCallsInUppercase.UseVisualStyleBackColor = True
		'
		'chkLyricsInUppercase
		'
		Me.chkLyricsInUppercase.AutoSize = True
		Me.chkLyricsInUppercase.Location = New System.Drawing.Point(595, 331)
		Me.chkLyricsInUppercase.Margin = New System.Windows.Forms.Padding(4)
		Me.chkLyricsInUppercase.Name = "chkLyricsInUppercase"
		Me.chkLyricsInUppercase.Size = New System.Drawing.Size(169, 21)
		Me.chkLyricsInUppercase.TabIndex = 36
		Me.chkLyricsInUppercase.Text = "Lyrics in UPPERCASE"
		Me.chkLyricsInUppercase.UseVisualStyleBackColor = True
		'
		'cmdSqViewDefault
		'
		Me.cmdSqViewDefault.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSqViewDefault.Location = New System.Drawing.Point(252, 399)
		Me.cmdSqViewDefault.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSqViewDefault.Name = "cmdSqViewDefault"
		Me.cmdSqViewDefault.Size = New System.Drawing.Size(123, 31)
		Me.cmdSqViewDefault.TabIndex = 43
		Me.cmdSqViewDefault.Text = "SqView Default"
		Me.cmdSqViewDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSqViewDefault.UseVisualStyleBackColor = False
		'
		'frmCueSheetCssEdit
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(836, 449)
		Me.Controls.Add(Me.cmdSqViewDefault)
		Me.Controls.Add(Me.chkLyricsInUppercase)
		Me.Controls.Add(Me.chkCallsInUppercase)
		Me.Controls.Add(Me.cmdBackColor6)
		Me.Controls.Add(Me.cmdForeColor6)
		Me.Controls.Add(Me.cmdFont6)
		Me.Controls.Add(Me.lblFont6)
		Me.Controls.Add(Me.lblHeader6)
		Me.Controls.Add(Me.cmdBackColor5)
		Me.Controls.Add(Me.cmdForeColor5)
		Me.Controls.Add(Me.cmdFont5)
		Me.Controls.Add(Me.lblFont5)
		Me.Controls.Add(Me.lblHeader5)
		Me.Controls.Add(Me.cmdBackColor4)
		Me.Controls.Add(Me.cmdForeColor4)
		Me.Controls.Add(Me.cmdFont4)
		Me.Controls.Add(Me.lblFont4)
		Me.Controls.Add(Me.lblHeader4)
		Me.Controls.Add(Me.cmdBackColor2)
		Me.Controls.Add(Me.cmdForeColor2)
		Me.Controls.Add(Me.cmdFont2)
		Me.Controls.Add(Me.lblFont2)
		Me.Controls.Add(Me.lblHeader2)
		Me.Controls.Add(Me.cmdBackColor1)
		Me.Controls.Add(Me.cmdForeColor1)
		Me.Controls.Add(Me.cmdFont1)
		Me.Controls.Add(Me.lblFont1)
		Me.Controls.Add(Me.lblHeader1)
		Me.Controls.Add(Me.cmdBackColor0)
		Me.Controls.Add(Me.cmdForeColor0)
		Me.Controls.Add(Me.cmdFont0)
		Me.Controls.Add(Me.lblFont0)
		Me.Controls.Add(Me.lblHeader0)
		Me.Controls.Add(Me.cmdBackColor3)
		Me.Controls.Add(Me.cmdForeColor3)
		Me.Controls.Add(Me.cmdFont3)
		Me.Controls.Add(Me.lblFont3)
		Me.Controls.Add(Me.lblHeader3)
		Me.Controls.Add(Me.cmdMinus)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdCsdsDefault)
		Me.Controls.Add(Me.cmdReset)
		Me.Controls.Add(Me.cmdPlus)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 27)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCueSheetCssEdit"
		Me.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Cue Sheets - Colors and Fonts"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdMinus As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdCsdsDefault As System.Windows.Forms.Button
	Friend WithEvents cmdReset As System.Windows.Forms.Button
	Friend WithEvents cmdPlus As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor3 As System.Windows.Forms.Button
	Friend WithEvents cmdFont3 As System.Windows.Forms.Button
	Public WithEvents lblFont3 As System.Windows.Forms.Label
	Public WithEvents lblHeader3 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor3 As System.Windows.Forms.Button
	Friend WithEvents cmdBackColor0 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor0 As System.Windows.Forms.Button
	Friend WithEvents cmdFont0 As System.Windows.Forms.Button
	Public WithEvents lblFont0 As System.Windows.Forms.Label
	Public WithEvents lblHeader0 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor1 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor1 As System.Windows.Forms.Button
	Friend WithEvents cmdFont1 As System.Windows.Forms.Button
	Public WithEvents lblFont1 As System.Windows.Forms.Label
	Public WithEvents lblHeader1 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor2 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor2 As System.Windows.Forms.Button
	Friend WithEvents cmdFont2 As System.Windows.Forms.Button
	Public WithEvents lblFont2 As System.Windows.Forms.Label
	Public WithEvents lblHeader2 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor4 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor4 As System.Windows.Forms.Button
	Friend WithEvents cmdFont4 As System.Windows.Forms.Button
	Public WithEvents lblFont4 As System.Windows.Forms.Label
	Public WithEvents lblHeader4 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor5 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor5 As System.Windows.Forms.Button
	Friend WithEvents cmdFont5 As System.Windows.Forms.Button
	Public WithEvents lblFont5 As System.Windows.Forms.Label
	Public WithEvents lblHeader5 As System.Windows.Forms.Label
	Friend WithEvents cmdBackColor6 As System.Windows.Forms.Button
	Friend WithEvents cmdForeColor6 As System.Windows.Forms.Button
	Friend WithEvents cmdFont6 As System.Windows.Forms.Button
	Public WithEvents lblFont6 As System.Windows.Forms.Label
	Public WithEvents lblHeader6 As System.Windows.Forms.Label
	Friend WithEvents chkCallsInUppercase As System.Windows.Forms.CheckBox
	Friend WithEvents chkLyricsInUppercase As System.Windows.Forms.CheckBox
	Friend WithEvents cmdSqViewDefault As System.Windows.Forms.Button
#End Region 
End Class
