<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicDbCompare
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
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
	Public WithEvents txtOutputFile2 As System.Windows.Forms.TextBox
	Public WithEvents txtFile2 As System.Windows.Forms.TextBox
	Public WithEvents txtFile1 As System.Windows.Forms.TextBox
	Public WithEvents lblLabel6 As System.Windows.Forms.Label
	Public WithEvents lblLabel5 As System.Windows.Forms.Label
	Public WithEvents lblLabel4 As System.Windows.Forms.Label
	Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents txtOutputFile1 As System.Windows.Forms.TextBox
	Public WithEvents comboExtension As System.Windows.Forms.ComboBox
	Public WithEvents txtFolder As System.Windows.Forms.TextBox
	Public WithEvents txtComputerName As System.Windows.Forms.TextBox
	Public WithEvents lblLabel3 As System.Windows.Forms.Label
	Public WithEvents lblLabel2 As System.Windows.Forms.Label
	Public WithEvents lblLabel1 As System.Windows.Forms.Label
	Public WithEvents lblLabel0 As System.Windows.Forms.Label
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdCompareFiles = New System.Windows.Forms.Button
        Me.cmdBrowseOutputFile2 = New System.Windows.Forms.Button
        Me.cmdBrowseFile2 = New System.Windows.Forms.Button
        Me.cmdBrowseFile1 = New System.Windows.Forms.Button
        Me.txtOutputFile2 = New System.Windows.Forms.TextBox
        Me.txtFile2 = New System.Windows.Forms.TextBox
        Me.txtFile1 = New System.Windows.Forms.TextBox
        Me.lblLabel6 = New System.Windows.Forms.Label
        Me.lblLabel5 = New System.Windows.Forms.Label
        Me.lblLabel4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCreateListing = New System.Windows.Forms.Button
        Me.cmdBrowseOutputFile1 = New System.Windows.Forms.Button
        Me.cmdBrowseFolder = New System.Windows.Forms.Button
        Me.txtOutputFile1 = New System.Windows.Forms.TextBox
        Me.comboExtension = New System.Windows.Forms.ComboBox
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.txtComputerName = New System.Windows.Forms.TextBox
        Me.lblLabel3 = New System.Windows.Forms.Label
        Me.lblLabel2 = New System.Windows.Forms.Label
        Me.lblLabel1 = New System.Windows.Forms.Label
        Me.lblLabel0 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmdCompareFiles)
        Me.GroupBox2.Controls.Add(Me.cmdBrowseOutputFile2)
        Me.GroupBox2.Controls.Add(Me.cmdBrowseFile2)
        Me.GroupBox2.Controls.Add(Me.cmdBrowseFile1)
        Me.GroupBox2.Controls.Add(Me.txtOutputFile2)
        Me.GroupBox2.Controls.Add(Me.txtFile2)
        Me.GroupBox2.Controls.Add(Me.txtFile1)
        Me.GroupBox2.Controls.Add(Me.lblLabel6)
        Me.GroupBox2.Controls.Add(Me.lblLabel5)
        Me.GroupBox2.Controls.Add(Me.lblLabel4)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(505, 185)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Step 2:  Compare files"
        '
        'cmdCompareFiles
        '
        Me.cmdCompareFiles.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompareFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompareFiles.Location = New System.Drawing.Point(208, 142)
        Me.cmdCompareFiles.Name = "cmdCompareFiles"
        Me.cmdCompareFiles.Size = New System.Drawing.Size(81, 25)
        Me.cmdCompareFiles.TabIndex = 9
        Me.cmdCompareFiles.Text = "Compare Files"
        Me.cmdCompareFiles.UseVisualStyleBackColor = False
        '
        'cmdBrowseOutputFile2
        '
        Me.cmdBrowseOutputFile2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseOutputFile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseOutputFile2.Location = New System.Drawing.Point(408, 102)
        Me.cmdBrowseOutputFile2.Name = "cmdBrowseOutputFile2"
        Me.cmdBrowseOutputFile2.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowseOutputFile2.TabIndex = 8
        Me.cmdBrowseOutputFile2.Text = "Browse..."
        Me.cmdBrowseOutputFile2.UseVisualStyleBackColor = False
        '
        'cmdBrowseFile2
        '
        Me.cmdBrowseFile2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFile2.Location = New System.Drawing.Point(408, 70)
        Me.cmdBrowseFile2.Name = "cmdBrowseFile2"
        Me.cmdBrowseFile2.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowseFile2.TabIndex = 5
        Me.cmdBrowseFile2.Text = "Browse..."
        Me.cmdBrowseFile2.UseVisualStyleBackColor = False
        '
        'cmdBrowseFile1
        '
        Me.cmdBrowseFile1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFile1.Location = New System.Drawing.Point(407, 38)
        Me.cmdBrowseFile1.Name = "cmdBrowseFile1"
        Me.cmdBrowseFile1.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowseFile1.TabIndex = 2
        Me.cmdBrowseFile1.Text = "Browse..."
        Me.cmdBrowseFile1.UseVisualStyleBackColor = False
        '
        'txtOutputFile2
        '
        Me.txtOutputFile2.AcceptsReturn = True
        Me.txtOutputFile2.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputFile2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutputFile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputFile2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutputFile2.Location = New System.Drawing.Point(128, 104)
        Me.txtOutputFile2.MaxLength = 0
        Me.txtOutputFile2.Name = "txtOutputFile2"
        Me.txtOutputFile2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutputFile2.Size = New System.Drawing.Size(273, 22)
        Me.txtOutputFile2.TabIndex = 7
        Me.txtOutputFile2.Text = "txtOutputFile2"
        '
        'txtFile2
        '
        Me.txtFile2.AcceptsReturn = True
        Me.txtFile2.BackColor = System.Drawing.SystemColors.Window
        Me.txtFile2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFile2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFile2.Location = New System.Drawing.Point(128, 72)
        Me.txtFile2.MaxLength = 0
        Me.txtFile2.Name = "txtFile2"
        Me.txtFile2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFile2.Size = New System.Drawing.Size(273, 22)
        Me.txtFile2.TabIndex = 4
        Me.txtFile2.Text = "txtFile2"
        '
        'txtFile1
        '
        Me.txtFile1.AcceptsReturn = True
        Me.txtFile1.BackColor = System.Drawing.SystemColors.Window
        Me.txtFile1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFile1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFile1.Location = New System.Drawing.Point(128, 40)
        Me.txtFile1.MaxLength = 0
        Me.txtFile1.Name = "txtFile1"
        Me.txtFile1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFile1.Size = New System.Drawing.Size(273, 22)
        Me.txtFile1.TabIndex = 1
        Me.txtFile1.Text = "txtFile1"
        '
        'lblLabel6
        '
        Me.lblLabel6.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel6.Location = New System.Drawing.Point(24, 104)
        Me.lblLabel6.Name = "lblLabel6"
        Me.lblLabel6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel6.Size = New System.Drawing.Size(81, 17)
        Me.lblLabel6.TabIndex = 6
        Me.lblLabel6.Text = "&Output file:"
        '
        'lblLabel5
        '
        Me.lblLabel5.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel5.Location = New System.Drawing.Point(24, 72)
        Me.lblLabel5.Name = "lblLabel5"
        Me.lblLabel5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel5.Size = New System.Drawing.Size(81, 17)
        Me.lblLabel5.TabIndex = 3
        Me.lblLabel5.Text = "Listing # &2:"
        '
        'lblLabel4
        '
        Me.lblLabel4.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel4.Location = New System.Drawing.Point(24, 40)
        Me.lblLabel4.Name = "lblLabel4"
        Me.lblLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel4.Size = New System.Drawing.Size(81, 17)
        Me.lblLabel4.TabIndex = 0
        Me.lblLabel4.Text = "Listing # &1:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmdCreateListing)
        Me.GroupBox1.Controls.Add(Me.cmdBrowseOutputFile1)
        Me.GroupBox1.Controls.Add(Me.cmdBrowseFolder)
        Me.GroupBox1.Controls.Add(Me.txtOutputFile1)
        Me.GroupBox1.Controls.Add(Me.comboExtension)
        Me.GroupBox1.Controls.Add(Me.txtFolder)
        Me.GroupBox1.Controls.Add(Me.txtComputerName)
        Me.GroupBox1.Controls.Add(Me.lblLabel3)
        Me.GroupBox1.Controls.Add(Me.lblLabel2)
        Me.GroupBox1.Controls.Add(Me.lblLabel1)
        Me.GroupBox1.Controls.Add(Me.lblLabel0)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(505, 209)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Step 1:  Create a file listing  --  (do this step for each of the two folders)"
        '
        'cmdCreateListing
        '
        Me.cmdCreateListing.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreateListing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateListing.Location = New System.Drawing.Point(208, 168)
        Me.cmdCreateListing.Name = "cmdCreateListing"
        Me.cmdCreateListing.Size = New System.Drawing.Size(81, 25)
        Me.cmdCreateListing.TabIndex = 10
        Me.cmdCreateListing.Text = "Create listing"
        Me.cmdCreateListing.UseVisualStyleBackColor = False
        '
        'cmdBrowseOutputFile1
        '
        Me.cmdBrowseOutputFile1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseOutputFile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseOutputFile1.Location = New System.Drawing.Point(407, 126)
        Me.cmdBrowseOutputFile1.Name = "cmdBrowseOutputFile1"
        Me.cmdBrowseOutputFile1.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowseOutputFile1.TabIndex = 9
        Me.cmdBrowseOutputFile1.Text = "Browse..."
        Me.cmdBrowseOutputFile1.UseVisualStyleBackColor = False
        '
        'cmdBrowseFolder
        '
        Me.cmdBrowseFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFolder.Location = New System.Drawing.Point(407, 62)
        Me.cmdBrowseFolder.Name = "cmdBrowseFolder"
        Me.cmdBrowseFolder.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowseFolder.TabIndex = 4
        Me.cmdBrowseFolder.Text = "Browse..."
        Me.cmdBrowseFolder.UseVisualStyleBackColor = False
        '
        'txtOutputFile1
        '
        Me.txtOutputFile1.AcceptsReturn = True
        Me.txtOutputFile1.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputFile1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutputFile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputFile1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutputFile1.Location = New System.Drawing.Point(128, 128)
        Me.txtOutputFile1.MaxLength = 0
        Me.txtOutputFile1.Name = "txtOutputFile1"
        Me.txtOutputFile1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutputFile1.Size = New System.Drawing.Size(273, 22)
        Me.txtOutputFile1.TabIndex = 8
        Me.txtOutputFile1.Text = "txtOutputFile1"
        '
        'comboExtension
        '
        Me.comboExtension.BackColor = System.Drawing.SystemColors.Window
        Me.comboExtension.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboExtension.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboExtension.Location = New System.Drawing.Point(128, 96)
        Me.comboExtension.Name = "comboExtension"
        Me.comboExtension.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboExtension.Size = New System.Drawing.Size(81, 24)
        Me.comboExtension.TabIndex = 6
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(128, 64)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(273, 22)
        Me.txtFolder.TabIndex = 3
        Me.txtFolder.Text = "txtFolder"
        '
        'txtComputerName
        '
        Me.txtComputerName.AcceptsReturn = True
        Me.txtComputerName.BackColor = System.Drawing.SystemColors.Window
        Me.txtComputerName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComputerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComputerName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComputerName.Location = New System.Drawing.Point(128, 32)
        Me.txtComputerName.MaxLength = 0
        Me.txtComputerName.Name = "txtComputerName"
        Me.txtComputerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComputerName.Size = New System.Drawing.Size(273, 22)
        Me.txtComputerName.TabIndex = 1
        Me.txtComputerName.Text = "txtComputerName"
        '
        'lblLabel3
        '
        Me.lblLabel3.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel3.Location = New System.Drawing.Point(24, 128)
        Me.lblLabel3.Name = "lblLabel3"
        Me.lblLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel3.Size = New System.Drawing.Size(81, 17)
        Me.lblLabel3.TabIndex = 7
        Me.lblLabel3.Text = "&Output file:"
        '
        'lblLabel2
        '
        Me.lblLabel2.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel2.Location = New System.Drawing.Point(24, 96)
        Me.lblLabel2.Name = "lblLabel2"
        Me.lblLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel2.Size = New System.Drawing.Size(89, 17)
        Me.lblLabel2.TabIndex = 5
        Me.lblLabel2.Text = "File &extension:"
        '
        'lblLabel1
        '
        Me.lblLabel1.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel1.Location = New System.Drawing.Point(24, 64)
        Me.lblLabel1.Name = "lblLabel1"
        Me.lblLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel1.Size = New System.Drawing.Size(81, 17)
        Me.lblLabel1.TabIndex = 2
        Me.lblLabel1.Text = "&Folder:"
        '
        'lblLabel0
        '
        Me.lblLabel0.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel0.Location = New System.Drawing.Point(24, 32)
        Me.lblLabel0.Name = "lblLabel0"
        Me.lblLabel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel0.Size = New System.Drawing.Size(105, 17)
        Me.lblLabel0.TabIndex = 0
        Me.lblLabel0.Text = "&Computer name:"
        '
        'frmMusicDbCompare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(524, 428)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicDbCompare"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compare Two Folders"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents cmdCompareFiles As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseOutputFile2 As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseFile2 As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseFile1 As System.Windows.Forms.Button
	Friend WithEvents cmdCreateListing As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseOutputFile1 As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseFolder As System.Windows.Forms.Button
#End Region 
End Class
