<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicFlagItemEdit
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
	Public WithEvents lblWarning As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.lblWarning = New System.Windows.Forms.Label
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblAbbreviationHeader = New System.Windows.Forms.Label
        Me.lblNameHeader = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(226, 118)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(320, 118)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Location = New System.Drawing.Point(19, 118)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(81, 25)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(110, 118)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 6
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.SystemColors.Info
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblWarning.Location = New System.Drawing.Point(19, 65)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(382, 39)
        Me.lblWarning.TabIndex = 4
        Me.lblWarning.Text = "lblWarning"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.AcceptsReturn = True
        Me.txtAbbreviation.BackColor = System.Drawing.SystemColors.Window
        Me.txtAbbreviation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbbreviation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAbbreviation.Location = New System.Drawing.Point(296, 31)
        Me.txtAbbreviation.MaxLength = 0
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAbbreviation.Size = New System.Drawing.Size(105, 22)
        Me.txtAbbreviation.TabIndex = 3
        Me.txtAbbreviation.Text = "txtAbbreviation"
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(16, 31)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(265, 22)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "txtName"
        '
        'lblAbbreviationHeader
        '
        Me.lblAbbreviationHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblAbbreviationHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAbbreviationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbbreviationHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAbbreviationHeader.Location = New System.Drawing.Point(296, 15)
        Me.lblAbbreviationHeader.Name = "lblAbbreviationHeader"
        Me.lblAbbreviationHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAbbreviationHeader.Size = New System.Drawing.Size(81, 17)
        Me.lblAbbreviationHeader.TabIndex = 2
        Me.lblAbbreviationHeader.Text = "&Abbreviation"
        '
        'lblNameHeader
        '
        Me.lblNameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameHeader.Location = New System.Drawing.Point(16, 15)
        Me.lblNameHeader.Name = "lblNameHeader"
        Me.lblNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHeader.Size = New System.Drawing.Size(81, 17)
        Me.lblNameHeader.TabIndex = 0
        Me.lblNameHeader.Text = "&Genre name"
        '
        'frmMusicFlagItemEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(419, 155)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblAbbreviationHeader)
        Me.Controls.Add(Me.lblNameHeader)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblWarning)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicFlagItemEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Music Genre Flag"
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents lblAbbreviationHeader As System.Windows.Forms.Label
    Public WithEvents lblNameHeader As System.Windows.Forms.Label
#End Region 
End Class
