<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmParseAll
	Inherits System.Windows.Forms.Form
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
	Public WithEvents comboAuthor As System.Windows.Forms.ComboBox
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents chkWithinLastNYears As System.Windows.Forms.CheckBox
    Public WithEvents lblAuthor As System.Windows.Forms.Label
    Public WithEvents lblMaxLevel As System.Windows.Forms.Label
    Public WithEvents ltlTo As System.Windows.Forms.Label
    Public WithEvents SSPanel1 As System.Windows.Forms.Panel
    Public WithEvents comboListName As System.Windows.Forms.ComboBox
    Public WithEvents ToolbarList As System.Windows.Forms.ToolStrip
    Public WithEvents lblList As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comboAuthor = New System.Windows.Forms.ComboBox
        Me.SSPanel1 = New System.Windows.Forms.Panel
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox
        Me.comboMinLevel = New System.Windows.Forms.ComboBox
        Me.chkWithinLastNYears = New System.Windows.Forms.CheckBox
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblMaxLevel = New System.Windows.Forms.Label
        Me.ltlTo = New System.Windows.Forms.Label
        Me.comboListName = New System.Windows.Forms.ComboBox
        Me.ToolbarList = New System.Windows.Forms.ToolStrip
        Me.lblList = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SSPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comboAuthor
        '
        Me.comboAuthor.BackColor = System.Drawing.SystemColors.Window
        Me.comboAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboAuthor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboAuthor.Location = New System.Drawing.Point(88, 32)
        Me.comboAuthor.Name = "comboAuthor"
        Me.comboAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboAuthor.Size = New System.Drawing.Size(209, 24)
        Me.comboAuthor.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.comboAuthor, "Author of sequences")
        '
        'SSPanel1
        '
        Me.SSPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SSPanel1.Controls.Add(Me.comboAuthor)
        Me.SSPanel1.Controls.Add(Me.comboMaxLevel)
        Me.SSPanel1.Controls.Add(Me.comboMinLevel)
        Me.SSPanel1.Controls.Add(Me.chkWithinLastNYears)
        Me.SSPanel1.Controls.Add(Me.lblAuthor)
        Me.SSPanel1.Controls.Add(Me.lblMaxLevel)
        Me.SSPanel1.Controls.Add(Me.ltlTo)
        Me.SSPanel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSPanel1.Location = New System.Drawing.Point(14, 87)
        Me.SSPanel1.Name = "SSPanel1"
        Me.SSPanel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSPanel1.Size = New System.Drawing.Size(537, 113)
        Me.SSPanel1.TabIndex = 4
        '
        'comboMaxLevel
        '
        Me.comboMaxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxLevel.Location = New System.Drawing.Point(216, 72)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxLevel.Size = New System.Drawing.Size(81, 24)
        Me.comboMaxLevel.TabIndex = 6
        '
        'comboMinLevel
        '
        Me.comboMinLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinLevel.Location = New System.Drawing.Point(88, 72)
        Me.comboMinLevel.Name = "comboMinLevel"
        Me.comboMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinLevel.Size = New System.Drawing.Size(81, 24)
        Me.comboMinLevel.TabIndex = 4
        '
        'chkWithinLastNYears
        '
        Me.chkWithinLastNYears.BackColor = System.Drawing.Color.Transparent
        Me.chkWithinLastNYears.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWithinLastNYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWithinLastNYears.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWithinLastNYears.Location = New System.Drawing.Point(88, 0)
        Me.chkWithinLastNYears.Name = "chkWithinLastNYears"
        Me.chkWithinLastNYears.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWithinLastNYears.Size = New System.Drawing.Size(193, 17)
        Me.chkWithinLastNYears.TabIndex = 0
        Me.chkWithinLastNYears.Text = "Limit to the last 5 years"
        Me.chkWithinLastNYears.UseVisualStyleBackColor = False
        '
        'lblAuthor
        '
        Me.lblAuthor.BackColor = System.Drawing.Color.Transparent
        Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthor.Location = New System.Drawing.Point(0, 34)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthor.Size = New System.Drawing.Size(81, 17)
        Me.lblAuthor.TabIndex = 1
        Me.lblAuthor.Text = "Author"
        Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMaxLevel
        '
        Me.lblMaxLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxLevel.Location = New System.Drawing.Point(-3, 72)
        Me.lblMaxLevel.Name = "lblMaxLevel"
        Me.lblMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxLevel.Size = New System.Drawing.Size(81, 33)
        Me.lblMaxLevel.TabIndex = 3
        Me.lblMaxLevel.Text = "Maximum level range"
        Me.lblMaxLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ltlTo
        '
        Me.ltlTo.BackColor = System.Drawing.Color.Transparent
        Me.ltlTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ltlTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ltlTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ltlTo.Location = New System.Drawing.Point(176, 74)
        Me.ltlTo.Name = "ltlTo"
        Me.ltlTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ltlTo.Size = New System.Drawing.Size(33, 17)
        Me.ltlTo.TabIndex = 5
        Me.ltlTo.Text = "&to"
        Me.ltlTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'comboListName
        '
        Me.comboListName.BackColor = System.Drawing.SystemColors.Window
        Me.comboListName.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboListName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboListName.Location = New System.Drawing.Point(102, 47)
        Me.comboListName.Name = "comboListName"
        Me.comboListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboListName.Size = New System.Drawing.Size(209, 24)
        Me.comboListName.Sorted = True
        Me.comboListName.TabIndex = 2
        '
        'ToolbarList
        '
        Me.ToolbarList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarList.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarList.Location = New System.Drawing.Point(324, 46)
        Me.ToolbarList.Name = "ToolbarList"
        Me.ToolbarList.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarList.TabIndex = 3
        '
        'lblList
        '
        Me.lblList.BackColor = System.Drawing.Color.Transparent
        Me.lblList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblList.Location = New System.Drawing.Point(-2, 52)
        Me.lblList.Name = "lblList"
        Me.lblList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblList.Size = New System.Drawing.Size(97, 17)
        Me.lblList.TabIndex = 1
        Me.lblList.Text = "&List to update"
        Me.lblList.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTitle.Location = New System.Drawing.Point(256, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(55, 22)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "lblTitle"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(470, 201)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(373, 201)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmParseAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(568, 238)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.comboListName)
        Me.Controls.Add(Me.ToolbarList)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 17)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParseAll"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmParseAll"
        Me.SSPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
#End Region 
End Class
