<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSeqMoveWithin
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
    Public WithEvents comboDatabaseSource As System.Windows.Forms.ComboBox
    Public WithEvents rtfSource As System.Windows.Forms.RichTextBox
    Public WithEvents lblIndex0 As System.Windows.Forms.Label
    Public WithEvents lblDateStrSource As System.Windows.Forms.Label
    Public WithEvents lblDatabaseSource As System.Windows.Forms.Label
    Public WithEvents rtfDest As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdMoveIt = New System.Windows.Forms.Button()
        Me.comboDatabaseSource = New System.Windows.Forms.ComboBox()
        Me.rtfSource = New System.Windows.Forms.RichTextBox()
        Me.UpDownSourceIndex = New System.Windows.Forms.NumericUpDown()
        Me.lblIndex0 = New System.Windows.Forms.Label()
        Me.lblDateStrSource = New System.Windows.Forms.Label()
        Me.lblDatabaseSource = New System.Windows.Forms.Label()
        Me.rtfDest = New System.Windows.Forms.RichTextBox()
        Me.UpDownDestIndex = New System.Windows.Forms.NumericUpDown()
        Me.TimerDest = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSource = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.ToolbarSource = New System.Windows.Forms.ToolStrip()
        Me.ToolbarDest = New System.Windows.Forms.ToolStrip()
        Me.lblDateStrDest = New System.Windows.Forms.Label()
        CType(Me.UpDownSourceIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownDestIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdMoveIt
        '
        Me.cmdMoveIt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMoveIt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveIt.Location = New System.Drawing.Point(259, 516)
        Me.cmdMoveIt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMoveIt.Name = "cmdMoveIt"
        Me.cmdMoveIt.Size = New System.Drawing.Size(178, 31)
        Me.cmdMoveIt.TabIndex = 4
        Me.cmdMoveIt.Text = "Move Sequence"
        Me.cmdMoveIt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMoveIt.UseVisualStyleBackColor = False
        '
        'comboDatabaseSource
        '
        Me.comboDatabaseSource.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseSource.Location = New System.Drawing.Point(117, 13)
        Me.comboDatabaseSource.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabaseSource.Name = "comboDatabaseSource"
        Me.comboDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseSource.Size = New System.Drawing.Size(480, 37)
        Me.comboDatabaseSource.Sorted = True
        Me.comboDatabaseSource.TabIndex = 1
        '
        'rtfSource
        '
        Me.rtfSource.BackColor = System.Drawing.Color.White
        Me.rtfSource.Location = New System.Drawing.Point(14, 154)
        Me.rtfSource.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfSource.Name = "rtfSource"
        Me.rtfSource.ReadOnly = True
        Me.rtfSource.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSource.Size = New System.Drawing.Size(308, 343)
        Me.rtfSource.TabIndex = 8
        Me.rtfSource.Text = "rtfSource"
        '
        'UpDownSourceIndex
        '
        Me.UpDownSourceIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownSourceIndex.Location = New System.Drawing.Point(125, 78)
        Me.UpDownSourceIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.UpDownSourceIndex.Name = "UpDownSourceIndex"
        Me.UpDownSourceIndex.Size = New System.Drawing.Size(120, 34)
        Me.UpDownSourceIndex.TabIndex = 1
        '
        'lblIndex0
        '
        Me.lblIndex0.BackColor = System.Drawing.Color.Transparent
        Me.lblIndex0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndex0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndex0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex0.Location = New System.Drawing.Point(11, 85)
        Me.lblIndex0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndex0.Name = "lblIndex0"
        Me.lblIndex0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndex0.Size = New System.Drawing.Size(120, 21)
        Me.lblIndex0.TabIndex = 0
        Me.lblIndex0.Text = "Move seq #"
        Me.lblIndex0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateStrSource
        '
        Me.lblDateStrSource.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStrSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStrSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateStrSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStrSource.Location = New System.Drawing.Point(22, 130)
        Me.lblDateStrSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStrSource.Name = "lblDateStrSource"
        Me.lblDateStrSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStrSource.Size = New System.Drawing.Size(268, 21)
        Me.lblDateStrSource.TabIndex = 6
        Me.lblDateStrSource.Text = "lblDateStrSource"
        '
        'lblDatabaseSource
        '
        Me.lblDatabaseSource.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseSource.Location = New System.Drawing.Point(11, 25)
        Me.lblDatabaseSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseSource.Name = "lblDatabaseSource"
        Me.lblDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseSource.Size = New System.Drawing.Size(87, 21)
        Me.lblDatabaseSource.TabIndex = 0
        Me.lblDatabaseSource.Text = "Database"
        Me.lblDatabaseSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rtfDest
        '
        Me.rtfDest.BackColor = System.Drawing.Color.White
        Me.rtfDest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtfDest.Location = New System.Drawing.Point(380, 154)
        Me.rtfDest.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfDest.Name = "rtfDest"
        Me.rtfDest.ReadOnly = True
        Me.rtfDest.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfDest.Size = New System.Drawing.Size(308, 342)
        Me.rtfDest.TabIndex = 4
        Me.rtfDest.Text = "rtfDest"
        '
        'UpDownDestIndex
        '
        Me.UpDownDestIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownDestIndex.Location = New System.Drawing.Point(477, 78)
        Me.UpDownDestIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.UpDownDestIndex.Name = "UpDownDestIndex"
        Me.UpDownDestIndex.Size = New System.Drawing.Size(120, 34)
        Me.UpDownDestIndex.TabIndex = 2
        '
        'TimerDest
        '
        Me.TimerDest.Interval = 400
        '
        'TimerSource
        '
        Me.TimerSource.Interval = 400
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(377, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 21)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Move to"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClose.Location = New System.Drawing.Point(580, 516)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'ToolbarSource
        '
        Me.ToolbarSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSource.CanOverflow = False
        Me.ToolbarSource.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSource.Location = New System.Drawing.Point(279, 125)
        Me.ToolbarSource.Name = "ToolbarSource"
        Me.ToolbarSource.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarSource.TabIndex = 32
        '
        'ToolbarDest
        '
        Me.ToolbarDest.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarDest.CanOverflow = False
        Me.ToolbarDest.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDest.Location = New System.Drawing.Point(645, 126)
        Me.ToolbarDest.Name = "ToolbarDest"
        Me.ToolbarDest.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarDest.TabIndex = 33
        '
        'lblDateStrDest
        '
        Me.lblDateStrDest.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStrDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStrDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateStrDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStrDest.Location = New System.Drawing.Point(388, 130)
        Me.lblDateStrDest.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStrDest.Name = "lblDateStrDest"
        Me.lblDateStrDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStrDest.Size = New System.Drawing.Size(268, 21)
        Me.lblDateStrDest.TabIndex = 34
        Me.lblDateStrDest.Text = "lblDateStrDest"
        '
        'frmSeqMoveWithin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(705, 565)
        Me.Controls.Add(Me.ToolbarSource)
        Me.Controls.Add(Me.ToolbarDest)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.UpDownDestIndex)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.comboDatabaseSource)
        Me.Controls.Add(Me.rtfSource)
        Me.Controls.Add(Me.UpDownSourceIndex)
        Me.Controls.Add(Me.lblIndex0)
        Me.Controls.Add(Me.lblDatabaseSource)
        Me.Controls.Add(Me.cmdMoveIt)
        Me.Controls.Add(Me.rtfDest)
        Me.Controls.Add(Me.lblDateStrDest)
        Me.Controls.Add(Me.lblDateStrSource)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqMoveWithin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Move sequences within a database"
        CType(Me.UpDownSourceIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownDestIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdMoveIt As System.Windows.Forms.Button
    Friend WithEvents UpDownSourceIndex As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownDestIndex As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimerDest As System.Windows.Forms.Timer
    Friend WithEvents TimerSource As System.Windows.Forms.Timer
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents ToolbarSource As System.Windows.Forms.ToolStrip
    Public WithEvents ToolbarDest As System.Windows.Forms.ToolStrip
    Public WithEvents lblDateStrDest As System.Windows.Forms.Label
#End Region
End Class
