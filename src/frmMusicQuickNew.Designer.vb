<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicQuickNew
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
    Public WithEvents chkCloseWindowWhenLoaded As System.Windows.Forms.CheckBox
    Public WithEvents chkRemoveWhenLoaded As System.Windows.Forms.CheckBox
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents txtQuickListName As System.Windows.Forms.TextBox
    Public WithEvents lblHeaderFile As System.Windows.Forms.Label
    Public WithEvents lblHeaderDescription As System.Windows.Forms.Label
    Public WithEvents FieldImage1 As System.Windows.Forms.PictureBox
    Public WithEvents lblHeader As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCloseWindowWhenLoaded = New System.Windows.Forms.CheckBox
        Me.chkRemoveWhenLoaded = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtQuickListName = New System.Windows.Forms.TextBox
        Me.lblHeaderFile = New System.Windows.Forms.Label
        Me.lblHeaderDescription = New System.Windows.Forms.Label
        Me.FieldImage1 = New System.Windows.Forms.PictureBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.FieldImage0 = New System.Windows.Forms.PictureBox
        CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkCloseWindowWhenLoaded
        '
        Me.chkCloseWindowWhenLoaded.BackColor = System.Drawing.Color.Transparent
        Me.chkCloseWindowWhenLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCloseWindowWhenLoaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCloseWindowWhenLoaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCloseWindowWhenLoaded.Location = New System.Drawing.Point(139, 148)
        Me.chkCloseWindowWhenLoaded.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCloseWindowWhenLoaded.Name = "chkCloseWindowWhenLoaded"
        Me.chkCloseWindowWhenLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCloseWindowWhenLoaded.Size = New System.Drawing.Size(349, 21)
        Me.chkCloseWindowWhenLoaded.TabIndex = 7
        Me.chkCloseWindowWhenLoaded.Text = "Close &window when loaded"
        Me.chkCloseWindowWhenLoaded.UseVisualStyleBackColor = False
        '
        'chkRemoveWhenLoaded
        '
        Me.chkRemoveWhenLoaded.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveWhenLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveWhenLoaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveWhenLoaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRemoveWhenLoaded.Location = New System.Drawing.Point(139, 128)
        Me.chkRemoveWhenLoaded.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRemoveWhenLoaded.Name = "chkRemoveWhenLoaded"
        Me.chkRemoveWhenLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRemoveWhenLoaded.Size = New System.Drawing.Size(349, 21)
        Me.chkRemoveWhenLoaded.TabIndex = 6
        Me.chkRemoveWhenLoaded.Text = "Remov&e from list when loaded"
        Me.chkRemoveWhenLoaded.UseVisualStyleBackColor = False
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescription.Location = New System.Drawing.Point(151, 85)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.Size = New System.Drawing.Size(416, 26)
        Me.txtDescription.TabIndex = 5
        Me.txtDescription.Text = "txtDescription"
        '
        'txtQuickListName
        '
        Me.txtQuickListName.AcceptsReturn = True
        Me.txtQuickListName.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuickListName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtQuickListName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuickListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuickListName.Location = New System.Drawing.Point(151, 50)
        Me.txtQuickListName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickListName.MaxLength = 0
        Me.txtQuickListName.Name = "txtQuickListName"
        Me.txtQuickListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuickListName.Size = New System.Drawing.Size(416, 26)
        Me.txtQuickListName.TabIndex = 2
        Me.txtQuickListName.Text = "MMMMMMMM"
        '
        'lblHeaderFile
        '
        Me.lblHeaderFile.AutoSize = True
        Me.lblHeaderFile.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderFile.Location = New System.Drawing.Point(91, 57)
        Me.lblHeaderFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderFile.Name = "lblHeaderFile"
        Me.lblHeaderFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderFile.Size = New System.Drawing.Size(49, 17)
        Me.lblHeaderFile.TabIndex = 1
        Me.lblHeaderFile.Text = "&Name"
        Me.lblHeaderFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderDescription
        '
        Me.lblHeaderDescription.AutoSize = True
        Me.lblHeaderDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderDescription.Location = New System.Drawing.Point(48, 91)
        Me.lblHeaderDescription.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderDescription.Name = "lblHeaderDescription"
        Me.lblHeaderDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderDescription.Size = New System.Drawing.Size(90, 17)
        Me.lblHeaderDescription.TabIndex = 4
        Me.lblHeaderDescription.Text = "&Description"
        Me.lblHeaderDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FieldImage1
        '
        Me.FieldImage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldImage1.Location = New System.Drawing.Point(16, 89)
        Me.FieldImage1.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldImage1.Name = "FieldImage1"
        Me.FieldImage1.Size = New System.Drawing.Size(21, 20)
        Me.FieldImage1.TabIndex = 11
        Me.FieldImage1.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader.Location = New System.Drawing.Point(11, 10)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader.Size = New System.Drawing.Size(332, 21)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Enter information for the new quick list"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(459, 194)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(329, 194)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(16, 194)
        Me.cmdReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(108, 31)
        Me.cmdReset.TabIndex = 8
        Me.cmdReset.Text = "&Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'FieldImage0
        '
        Me.FieldImage0.Cursor = System.Windows.Forms.Cursors.Default
        Me.FieldImage0.Location = New System.Drawing.Point(52, 50)
        Me.FieldImage0.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldImage0.Name = "FieldImage0"
        Me.FieldImage0.Size = New System.Drawing.Size(21, 20)
        Me.FieldImage0.TabIndex = 16
        Me.FieldImage0.TabStop = False
        '
        'frmMusicQuickNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(583, 240)
        Me.Controls.Add(Me.FieldImage0)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.chkCloseWindowWhenLoaded)
        Me.Controls.Add(Me.chkRemoveWhenLoaded)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtQuickListName)
        Me.Controls.Add(Me.lblHeaderFile)
        Me.Controls.Add(Me.lblHeaderDescription)
        Me.Controls.Add(Me.FieldImage1)
        Me.Controls.Add(Me.lblHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicQuickNew"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Quick List"
        CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents FieldImage0 As System.Windows.Forms.PictureBox
#End Region 
End Class
