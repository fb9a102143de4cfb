<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSqdbSelectDb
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
	Public WithEvents txtIndex As System.Windows.Forms.TextBox
	Public WithEvents txtEndIndex As System.Windows.Forms.TextBox
	Public WithEvents txtStartIndex As System.Windows.Forms.TextBox
	Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents chkProcessAll As System.Windows.Forms.CheckBox
    Public WithEvents lblStartIndex As System.Windows.Forms.Label
    Public WithEvents lblEndIndex As System.Windows.Forms.Label
    Public WithEvents lblSqdbDatabase As System.Windows.Forms.Label
    Public WithEvents lblDatabaseHeader As System.Windows.Forms.Label
    Public WithEvents lblIndexRangeHeader As System.Windows.Forms.Label
    Public WithEvents lblIndexRange As System.Windows.Forms.Label
    Public WithEvents lblIndex As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtIndex = New System.Windows.Forms.TextBox
        Me.txtEndIndex = New System.Windows.Forms.TextBox
        Me.txtStartIndex = New System.Windows.Forms.TextBox
        Me.List1 = New System.Windows.Forms.ListBox
        Me.chkProcessAll = New System.Windows.Forms.CheckBox
        Me.lblStartIndex = New System.Windows.Forms.Label
        Me.lblEndIndex = New System.Windows.Forms.Label
        Me.lblSqdbDatabase = New System.Windows.Forms.Label
        Me.lblDatabaseHeader = New System.Windows.Forms.Label
        Me.lblIndexRangeHeader = New System.Windows.Forms.Label
        Me.lblIndexRange = New System.Windows.Forms.Label
        Me.lblIndex = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.SuspendLayout()
        'txtIndex
        Me.txtIndex.AcceptsReturn = True
        Me.txtIndex.BackColor = System.Drawing.SystemColors.Window
        Me.txtIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIndex.HideSelection = False
        Me.txtIndex.Location = New System.Drawing.Point(245, 305)
        Me.txtIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIndex.MaxLength = 6
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndex.Size = New System.Drawing.Size(96, 26)
        Me.txtIndex.TabIndex = 7
        'txtEndIndex
        Me.txtEndIndex.AcceptsReturn = True
        Me.txtEndIndex.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndIndex.Location = New System.Drawing.Point(299, 305)
        Me.txtEndIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEndIndex.MaxLength = 0
        Me.txtEndIndex.Name = "txtEndIndex"
        Me.txtEndIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndIndex.Size = New System.Drawing.Size(85, 26)
        Me.txtEndIndex.TabIndex = 8
        'txtStartIndex
        Me.txtStartIndex.AcceptsReturn = True
        Me.txtStartIndex.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStartIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartIndex.Location = New System.Drawing.Point(192, 305)
        Me.txtStartIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStartIndex.MaxLength = 0
        Me.txtStartIndex.Name = "txtStartIndex"
        Me.txtStartIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStartIndex.Size = New System.Drawing.Size(85, 26)
        Me.txtStartIndex.TabIndex = 6
        'List1
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.ColumnWidth = 500
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 20
        Me.List1.Location = New System.Drawing.Point(16, 10)
        Me.List1.Margin = New System.Windows.Forms.Padding(4)
        Me.List1.MultiColumn = True
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(532, 224)
        Me.List1.Sorted = True
        Me.List1.TabIndex = 0
        'chkProcessAll
        Me.chkProcessAll.BackColor = System.Drawing.Color.Transparent
        Me.chkProcessAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProcessAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProcessAll.Location = New System.Drawing.Point(139, 368)
        Me.chkProcessAll.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProcessAll.Name = "chkProcessAll"
        Me.chkProcessAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProcessAll.Size = New System.Drawing.Size(385, 21)
        Me.chkProcessAll.TabIndex = 12
        Me.chkProcessAll.Text = "&Process previously proofread records"
        Me.chkProcessAll.UseVisualStyleBackColor = False
        'lblStartIndex
        Me.lblStartIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblStartIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStartIndex.Location = New System.Drawing.Point(184, 286)
        Me.lblStartIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStartIndex.Name = "lblStartIndex"
        Me.lblStartIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartIndex.Size = New System.Drawing.Size(99, 21)
        Me.lblStartIndex.TabIndex = 3
        Me.lblStartIndex.Text = "&Start index"
        Me.lblStartIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblEndIndex
        Me.lblEndIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblEndIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEndIndex.Location = New System.Drawing.Point(299, 286)
        Me.lblEndIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEndIndex.Name = "lblEndIndex"
        Me.lblEndIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndIndex.Size = New System.Drawing.Size(87, 21)
        Me.lblEndIndex.TabIndex = 4
        Me.lblEndIndex.Text = "&End index"
        Me.lblEndIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblSqdbDatabase
        Me.lblSqdbDatabase.AutoSize = True
        Me.lblSqdbDatabase.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSqdbDatabase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSqdbDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSqdbDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSqdbDatabase.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSqdbDatabase.Location = New System.Drawing.Point(28, 309)
        Me.lblSqdbDatabase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSqdbDatabase.Name = "lblSqdbDatabase"
        Me.lblSqdbDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSqdbDatabase.Size = New System.Drawing.Size(138, 22)
        Me.lblSqdbDatabase.TabIndex = 5
        Me.lblSqdbDatabase.Text = "lblSqdbDatabase"
        Me.lblSqdbDatabase.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblDatabaseHeader
        Me.lblDatabaseHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDatabaseHeader.Location = New System.Drawing.Point(23, 283)
        Me.lblDatabaseHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseHeader.Name = "lblDatabaseHeader"
        Me.lblDatabaseHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseHeader.Size = New System.Drawing.Size(161, 21)
        Me.lblDatabaseHeader.TabIndex = 1
        Me.lblDatabaseHeader.Text = "Database"
        Me.lblDatabaseHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblIndexRangeHeader
        Me.lblIndexRangeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblIndexRangeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexRangeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndexRangeHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblIndexRangeHeader.Location = New System.Drawing.Point(405, 286)
        Me.lblIndexRangeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndexRangeHeader.Name = "lblIndexRangeHeader"
        Me.lblIndexRangeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexRangeHeader.Size = New System.Drawing.Size(161, 21)
        Me.lblIndexRangeHeader.TabIndex = 9
        Me.lblIndexRangeHeader.Text = "Index range"
        Me.lblIndexRangeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblIndexRange
        Me.lblIndexRange.AutoSize = True
        Me.lblIndexRange.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblIndexRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndexRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndexRange.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblIndexRange.Location = New System.Drawing.Point(409, 305)
        Me.lblIndexRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndexRange.Name = "lblIndexRange"
        Me.lblIndexRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexRange.Size = New System.Drawing.Size(68, 22)
        Me.lblIndexRange.TabIndex = 10
        Me.lblIndexRange.Text = "(X to Y)"
        Me.lblIndexRange.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblIndex
        Me.lblIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblIndex.Location = New System.Drawing.Point(245, 286)
        Me.lblIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndex.Size = New System.Drawing.Size(97, 21)
        Me.lblIndex.TabIndex = 5
        Me.lblIndex.Text = "&Index"
        Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cmdCancel
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(363, 412)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        'cmdOK
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(107, 412)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        'cmdNone
        Me.cmdNone.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNone.Location = New System.Drawing.Point(235, 412)
        Me.cmdNone.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(108, 31)
        Me.cmdNone.TabIndex = 14
        Me.cmdNone.Text = "&None"
        Me.cmdNone.UseVisualStyleBackColor = False
        'Toolbar1
        Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar1.Location = New System.Drawing.Point(216, 334)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
        Me.Toolbar1.TabIndex = 11
        'frmSqdbSelectDb
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(565, 458)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtIndex)
        Me.Controls.Add(Me.txtEndIndex)
        Me.Controls.Add(Me.txtStartIndex)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.chkProcessAll)
        Me.Controls.Add(Me.lblStartIndex)
        Me.Controls.Add(Me.lblEndIndex)
        Me.Controls.Add(Me.lblSqdbDatabase)
        Me.Controls.Add(Me.lblDatabaseHeader)
        Me.Controls.Add(Me.lblIndexRangeHeader)
        Me.Controls.Add(Me.lblIndexRange)
        Me.Controls.Add(Me.lblIndex)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(90, 290)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSqdbSelectDb"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Getin/Getout Database (And Index)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
#End Region
End Class
