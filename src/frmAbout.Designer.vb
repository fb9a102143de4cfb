<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
	Public WithEvents lblAddress As System.Windows.Forms.Label
	Public WithEvents lblPhone As System.Windows.Forms.Label
	Public WithEvents lblEmailHeader As System.Windows.Forms.Label
	Public WithEvents lblWebSiteHeader As System.Windows.Forms.Label
	Public WithEvents imageWebSite As System.Windows.Forms.PictureBox
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
	Public WithEvents ImageRight As System.Windows.Forms.PictureBox
	Public WithEvents lblSuggestions As System.Windows.Forms.Label
	Public WithEvents lblLicense As System.Windows.Forms.Label
	Public WithEvents ImageLeft As System.Windows.Forms.PictureBox
	Public WithEvents lblAuthor As System.Windows.Forms.Label
	Public WithEvents lblRevision As System.Windows.Forms.Label
	Public WithEvents lblProgramName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip
		Me.imageWebSite = New System.Windows.Forms.PictureBox
		Me.lblWebSite = New System.Windows.Forms.LinkLabel
		Me.lblEmailAddress = New System.Windows.Forms.LinkLabel
		Me.cmdExePathname = New System.Windows.Forms.Button
		Me.cmdAppDataFolder = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lblAddress = New System.Windows.Forms.Label
		Me.lblPhone = New System.Windows.Forms.Label
		Me.lblEmailHeader = New System.Windows.Forms.Label
		Me.lblWebSiteHeader = New System.Windows.Forms.Label
		Me.lblSerialNumber = New System.Windows.Forms.Label
		Me.ImageRight = New System.Windows.Forms.PictureBox
		Me.lblSuggestions = New System.Windows.Forms.Label
		Me.lblLicense = New System.Windows.Forms.Label
		Me.ImageLeft = New System.Windows.Forms.PictureBox
		Me.lblAuthor = New System.Windows.Forms.Label
		Me.lblRevision = New System.Windows.Forms.Label
		Me.lblProgramName = New System.Windows.Forms.Label
		CType(Me.imageWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ImageRight, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ImageLeft, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'imageWebSite
		'
		Me.imageWebSite.Cursor = System.Windows.Forms.Cursors.Hand
		Me.imageWebSite.Image = CType(resources.GetObject("imageWebSite.Image"), System.Drawing.Image)
		Me.imageWebSite.Location = New System.Drawing.Point(285, 205)
		Me.imageWebSite.Margin = New System.Windows.Forms.Padding(4)
		Me.imageWebSite.Name = "imageWebSite"
		Me.imageWebSite.Size = New System.Drawing.Size(164, 22)
		Me.imageWebSite.TabIndex = 14
		Me.imageWebSite.TabStop = False
		Me.ToolTip1.SetToolTip(Me.imageWebSite, "Jan and Pat Doe's Square Dance Resource Net")
		'
		'lblWebSite
		'
		Me.lblWebSite.AutoSize = True
		Me.lblWebSite.BackColor = System.Drawing.SystemColors.Window
		Me.lblWebSite.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWebSite.Location = New System.Drawing.Point(281, 170)
		Me.lblWebSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblWebSite.Name = "lblWebSite"
		Me.lblWebSite.Size = New System.Drawing.Size(102, 21)
		Me.lblWebSite.TabIndex = 7
		Me.lblWebSite.TabStop = True
		Me.lblWebSite.Text = "lblWebSite"
		Me.ToolTip1.SetToolTip(Me.lblWebSite, "Jan and Pat Doe's Square Dance Resource Net")
		'
		'lblEmailAddress
		'
		Me.lblEmailAddress.AutoSize = True
		Me.lblEmailAddress.BackColor = System.Drawing.SystemColors.Window
		Me.lblEmailAddress.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmailAddress.Location = New System.Drawing.Point(281, 140)
		Me.lblEmailAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEmailAddress.Name = "lblEmailAddress"
		Me.lblEmailAddress.Size = New System.Drawing.Size(130, 21)
		Me.lblEmailAddress.TabIndex = 5
		Me.lblEmailAddress.TabStop = True
		Me.lblEmailAddress.Text = "jan@dance-resource.example"
		Me.ToolTip1.SetToolTip(Me.lblEmailAddress, "Send email to Jan")
		'
		'cmdExePathname
		'
		Me.cmdExePathname.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExePathname.Location = New System.Drawing.Point(10, 446)
		Me.cmdExePathname.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdExePathname.Name = "cmdExePathname"
		Me.cmdExePathname.Size = New System.Drawing.Size(149, 31)
		Me.cmdExePathname.TabIndex = 17
		Me.cmdExePathname.Text = "Open EXE Folder"
		Me.cmdExePathname.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdExePathname, "Open folder containing Exe file")
		Me.cmdExePathname.UseVisualStyleBackColor = True
		'
		'cmdAppDataFolder
		'
		Me.cmdAppDataFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAppDataFolder.Location = New System.Drawing.Point(174, 446)
		Me.cmdAppDataFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdAppDataFolder.Name = "cmdAppDataFolder"
		Me.cmdAppDataFolder.Size = New System.Drawing.Size(223, 31)
		Me.cmdAppDataFolder.TabIndex = 18
		Me.cmdAppDataFolder.Text = "Open Application Data Folder"
		Me.cmdAppDataFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdAppDataFolder, "Open folder containing program data")
		Me.cmdAppDataFolder.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(520, 446)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(101, 31)
		Me.cmdClose.TabIndex = 14
		Me.cmdClose.Text = " &Close"
		Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'lblAddress
		'
		Me.lblAddress.BackColor = System.Drawing.SystemColors.Window
		Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAddress.Location = New System.Drawing.Point(120, 240)
		Me.lblAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblAddress.Name = "lblAddress"
		Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAddress.Size = New System.Drawing.Size(396, 21)
		Me.lblAddress.TabIndex = 8
		Me.lblAddress.Text = "P.O. BOX 100,  ANYTOWN, ST. 00000-0000"
		Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblPhone
		'
		Me.lblPhone.BackColor = System.Drawing.SystemColors.Window
		Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPhone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPhone.Location = New System.Drawing.Point(109, 261)
		Me.lblPhone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPhone.Name = "lblPhone"
		Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPhone.Size = New System.Drawing.Size(419, 21)
		Me.lblPhone.TabIndex = 9
		Me.lblPhone.Text = "555-555-0100 (mobile)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblEmailHeader
		'
		Me.lblEmailHeader.BackColor = System.Drawing.SystemColors.Window
		Me.lblEmailHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmailHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmailHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmailHeader.Location = New System.Drawing.Point(170, 140)
		Me.lblEmailHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEmailHeader.Name = "lblEmailHeader"
		Me.lblEmailHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmailHeader.Size = New System.Drawing.Size(111, 21)
		Me.lblEmailHeader.TabIndex = 4
		Me.lblEmailHeader.Text = "E-mail:"
		Me.lblEmailHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWebSiteHeader
		'
		Me.lblWebSiteHeader.BackColor = System.Drawing.SystemColors.Window
		Me.lblWebSiteHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWebSiteHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWebSiteHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWebSiteHeader.Location = New System.Drawing.Point(170, 170)
		Me.lblWebSiteHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblWebSiteHeader.Name = "lblWebSiteHeader"
		Me.lblWebSiteHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWebSiteHeader.Size = New System.Drawing.Size(111, 21)
		Me.lblWebSiteHeader.TabIndex = 6
		Me.lblWebSiteHeader.Text = "Web site:"
		Me.lblWebSiteHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSerialNumber.Location = New System.Drawing.Point(230, 378)
		Me.lblSerialNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(128, 20)
		Me.lblSerialNumber.TabIndex = 11
		Me.lblSerialNumber.Text = "lblSerialNumber"
		Me.lblSerialNumber.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ImageRight
		'
		Me.ImageRight.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ImageRight.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImageRight.Image = CType(resources.GetObject("ImageRight.Image"), System.Drawing.Image)
		Me.ImageRight.Location = New System.Drawing.Point(564, 190)
		Me.ImageRight.Margin = New System.Windows.Forms.Padding(4)
		Me.ImageRight.Name = "ImageRight"
		Me.ImageRight.Size = New System.Drawing.Size(40, 40)
		Me.ImageRight.TabIndex = 15
		Me.ImageRight.TabStop = False
		'
		'lblSuggestions
		'
		Me.lblSuggestions.BackColor = System.Drawing.SystemColors.Window
		Me.lblSuggestions.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSuggestions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuggestions.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSuggestions.Location = New System.Drawing.Point(192, 298)
		Me.lblSuggestions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSuggestions.Name = "lblSuggestions"
		Me.lblSuggestions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSuggestions.Size = New System.Drawing.Size(258, 41)
		Me.lblSuggestions.TabIndex = 10
		Me.lblSuggestions.Text = "Comments and suggestions for future improvements are appreciated."
		Me.lblSuggestions.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblLicense
		'
		Me.lblLicense.AutoSize = True
		Me.lblLicense.BackColor = System.Drawing.SystemColors.Control
		Me.lblLicense.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLicense.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblLicense.Location = New System.Drawing.Point(257, 402)
		Me.lblLicense.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblLicense.Name = "lblLicense"
		Me.lblLicense.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLicense.Size = New System.Drawing.Size(85, 20)
		Me.lblLicense.TabIndex = 12
		Me.lblLicense.Text = "lblLicense"
		Me.lblLicense.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ImageLeft
		'
		Me.ImageLeft.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImageLeft.Image = CType(resources.GetObject("ImageLeft.Image"), System.Drawing.Image)
		Me.ImageLeft.Location = New System.Drawing.Point(30, 190)
		Me.ImageLeft.Margin = New System.Windows.Forms.Padding(4)
		Me.ImageLeft.Name = "ImageLeft"
		Me.ImageLeft.Size = New System.Drawing.Size(40, 40)
		Me.ImageLeft.TabIndex = 16
		Me.ImageLeft.TabStop = False
		'
		'lblAuthor
		'
		Me.lblAuthor.AutoSize = True
		Me.lblAuthor.BackColor = System.Drawing.SystemColors.Window
		Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAuthor.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAuthor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuthor.Location = New System.Drawing.Point(262, 99)
		Me.lblAuthor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblAuthor.Name = "lblAuthor"
		Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAuthor.Size = New System.Drawing.Size(115, 21)
		Me.lblAuthor.TabIndex = 3
		Me.lblAuthor.Text = "by Jan Doe"
		Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblRevision
		'
		Me.lblRevision.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblRevision.AutoSize = True
		Me.lblRevision.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblRevision.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRevision.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRevision.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblRevision.Location = New System.Drawing.Point(266, 50)
		Me.lblRevision.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblRevision.Name = "lblRevision"
		Me.lblRevision.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRevision.Size = New System.Drawing.Size(92, 22)
		Me.lblRevision.TabIndex = 2
		Me.lblRevision.Text = "lblRevision"
		Me.lblRevision.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblProgramName
		'
		Me.lblProgramName.AutoSize = True
		Me.lblProgramName.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblProgramName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProgramName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProgramName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProgramName.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblProgramName.Location = New System.Drawing.Point(174, 10)
		Me.lblProgramName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblProgramName.Name = "lblProgramName"
		Me.lblProgramName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProgramName.Size = New System.Drawing.Size(307, 27)
		Me.lblProgramName.TabIndex = 1
		Me.lblProgramName.Text = " Ellavan Square Dance System "
		Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmAbout
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(635, 490)
		Me.Controls.Add(Me.cmdAppDataFolder)
		Me.Controls.Add(Me.cmdExePathname)
		Me.Controls.Add(Me.lblEmailAddress)
		Me.Controls.Add(Me.lblWebSite)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.lblAddress)
		Me.Controls.Add(Me.lblPhone)
		Me.Controls.Add(Me.lblEmailHeader)
		Me.Controls.Add(Me.lblWebSiteHeader)
		Me.Controls.Add(Me.imageWebSite)
		Me.Controls.Add(Me.lblSerialNumber)
		Me.Controls.Add(Me.ImageRight)
		Me.Controls.Add(Me.lblSuggestions)
		Me.Controls.Add(Me.lblLicense)
		Me.Controls.Add(Me.ImageLeft)
		Me.Controls.Add(Me.lblAuthor)
		Me.Controls.Add(Me.lblRevision)
		Me.Controls.Add(Me.lblProgramName)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(325, 102)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "About Ellavan Square Dance System (Csds2)"
		CType(Me.imageWebSite, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ImageRight, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ImageLeft, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents lblWebSite As System.Windows.Forms.LinkLabel
	Friend WithEvents lblEmailAddress As System.Windows.Forms.LinkLabel
	Friend WithEvents cmdExePathname As System.Windows.Forms.Button
    Friend WithEvents cmdAppDataFolder As System.Windows.Forms.Button
#End Region 
End Class
