<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParseSingleRecord
#Region "Windows Form Designer generated code"
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents lblHandle As System.Windows.Forms.Label
    Public WithEvents lblType As System.Windows.Forms.Label
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents lblCallName As System.Windows.Forms.Label
    Public WithEvents lblDatabaseAndIndex As System.Windows.Forms.Label
    Public WithEvents lblParsedLevel As System.Windows.Forms.Label
    Public WithEvents lblParsedLevelHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.lblHandle = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.lblCallName = New System.Windows.Forms.Label()
        Me.lblDatabaseAndIndex = New System.Windows.Forms.Label()
        Me.lblParsedLevel = New System.Windows.Forms.Label()
        Me.lblParsedLevelHeader = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(32, 69)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(779, 414)
        Me.RichTextBox1.TabIndex = 8
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'lblHandle
        '
        Me.lblHandle.AutoSize = True
        Me.lblHandle.BackColor = System.Drawing.Color.Transparent
        Me.lblHandle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHandle.Location = New System.Drawing.Point(42, 49)
        Me.lblHandle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHandle.Name = "lblHandle"
        Me.lblHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandle.Size = New System.Drawing.Size(62, 20)
        Me.lblHandle.TabIndex = 4
        Me.lblHandle.Text = "Handle"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblType.Location = New System.Drawing.Point(120, 49)
        Me.lblType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblType.Size = New System.Drawing.Size(45, 20)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = "Type"
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevel.Location = New System.Drawing.Point(181, 49)
        Me.lblLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(49, 20)
        Me.lblLevel.TabIndex = 6
        Me.lblLevel.Text = "Level"
        Me.lblLevel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCallName
        '
        Me.lblCallName.AutoSize = True
        Me.lblCallName.BackColor = System.Drawing.Color.Transparent
        Me.lblCallName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCallName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCallName.Location = New System.Drawing.Point(267, 49)
        Me.lblCallName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCallName.Name = "lblCallName"
        Me.lblCallName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCallName.Size = New System.Drawing.Size(41, 20)
        Me.lblCallName.TabIndex = 7
        Me.lblCallName.Text = "Text"
        '
        'lblDatabaseAndIndex
        '
        Me.lblDatabaseAndIndex.AutoSize = True
        Me.lblDatabaseAndIndex.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDatabaseAndIndex.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDatabaseAndIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseAndIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseAndIndex.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblDatabaseAndIndex.Location = New System.Drawing.Point(281, 10)
        Me.lblDatabaseAndIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseAndIndex.Name = "lblDatabaseAndIndex"
        Me.lblDatabaseAndIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseAndIndex.Size = New System.Drawing.Size(201, 27)
        Me.lblDatabaseAndIndex.TabIndex = 1
        Me.lblDatabaseAndIndex.Text = "lblDatabaseAndIndex"
        Me.lblDatabaseAndIndex.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblParsedLevel
        '
        Me.lblParsedLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblParsedLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParsedLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParsedLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParsedLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParsedLevel.Location = New System.Drawing.Point(725, 20)
        Me.lblParsedLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParsedLevel.Name = "lblParsedLevel"
        Me.lblParsedLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParsedLevel.Size = New System.Drawing.Size(108, 31)
        Me.lblParsedLevel.TabIndex = 3
        Me.lblParsedLevel.Text = "lblParsedLevel"
        Me.lblParsedLevel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblParsedLevelHeader
        '
        Me.lblParsedLevelHeader.AutoSize = True
        Me.lblParsedLevelHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblParsedLevelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParsedLevelHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParsedLevelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblParsedLevelHeader.Location = New System.Drawing.Point(725, 0)
        Me.lblParsedLevelHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParsedLevelHeader.Name = "lblParsedLevelHeader"
        Me.lblParsedLevelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParsedLevelHeader.Size = New System.Drawing.Size(101, 20)
        Me.lblParsedLevelHeader.TabIndex = 2
        Me.lblParsedLevelHeader.Text = "Parsed level"
        Me.lblParsedLevelHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(721, 512)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Toolbar1
        '
        Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar1.Location = New System.Drawing.Point(12, 6)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
        Me.Toolbar1.TabIndex = 0
        '
        'frmParseSingleRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(845, 559)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblHandle)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.lblCallName)
        Me.Controls.Add(Me.lblDatabaseAndIndex)
        Me.Controls.Add(Me.lblParsedLevel)
        Me.Controls.Add(Me.lblParsedLevelHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(110, 79)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimizeBox = False
        Me.Name = "frmParseSingleRecord"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parse A Single Record"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
#End Region
End Class
