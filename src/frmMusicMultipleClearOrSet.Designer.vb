<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicMultipleClearOrSet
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
    Public WithEvents optGridRecordsOnly As System.Windows.Forms.RadioButton
    Public WithEvents optAllRecords As System.Windows.Forms.RadioButton
	Public WithEvents GroupBoxWithin As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxWithin = New System.Windows.Forms.GroupBox
        Me.optGridRecordsOnly = New System.Windows.Forms.RadioButton
        Me.optAllRecords = New System.Windows.Forms.RadioButton
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBoxWithin.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxWithin
        '
        Me.GroupBoxWithin.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxWithin.Controls.Add(Me.optGridRecordsOnly)
        Me.GroupBoxWithin.Controls.Add(Me.optAllRecords)
        Me.GroupBoxWithin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxWithin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxWithin.Location = New System.Drawing.Point(16, 16)
        Me.GroupBoxWithin.Name = "GroupBoxWithin"
        Me.GroupBoxWithin.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxWithin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxWithin.Size = New System.Drawing.Size(281, 73)
        Me.GroupBoxWithin.TabIndex = 2
        Me.GroupBoxWithin.TabStop = False
        Me.GroupBoxWithin.Text = "PanelWithin"
        '
        'optGridRecordsOnly
        '
        Me.optGridRecordsOnly.BackColor = System.Drawing.Color.Transparent
        Me.optGridRecordsOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGridRecordsOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGridRecordsOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGridRecordsOnly.Location = New System.Drawing.Point(24, 40)
        Me.optGridRecordsOnly.Name = "optGridRecordsOnly"
        Me.optGridRecordsOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGridRecordsOnly.Size = New System.Drawing.Size(233, 17)
        Me.optGridRecordsOnly.TabIndex = 4
        Me.optGridRecordsOnly.TabStop = True
        Me.optGridRecordsOnly.Text = "O&nly items currently in the grid"
        Me.optGridRecordsOnly.UseVisualStyleBackColor = False
        '
        'optAllRecords
        '
        Me.optAllRecords.BackColor = System.Drawing.Color.Transparent
        Me.optAllRecords.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllRecords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllRecords.Location = New System.Drawing.Point(24, 24)
        Me.optAllRecords.Name = "optAllRecords"
        Me.optAllRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllRecords.Size = New System.Drawing.Size(233, 17)
        Me.optAllRecords.TabIndex = 3
        Me.optAllRecords.TabStop = True
        Me.optAllRecords.Text = "&All items in music database"
        Me.optAllRecords.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(218, 104)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(121, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmMusicMultipleClearOrSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(311, 141)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBoxWithin)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicMultipleClearOrSet"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMusicDbClearOrSetFlags"
        Me.GroupBoxWithin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
#End Region
End Class
