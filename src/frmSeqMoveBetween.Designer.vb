<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqMoveBetween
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
	Public WithEvents lblSourceIndex As System.Windows.Forms.Label
	Public WithEvents lblDateStr As System.Windows.Forms.Label
	Public WithEvents lblParse As System.Windows.Forms.Label
	Public WithEvents lblDatabaseSource As System.Windows.Forms.Label
	Public WithEvents GroupBoxSource As System.Windows.Forms.GroupBox
	Public WithEvents optMoveToIndex As System.Windows.Forms.RadioButton
	Public WithEvents optMoveToEnd As System.Windows.Forms.RadioButton
	Public WithEvents comboDatabaseDest As System.Windows.Forms.ComboBox
	Public WithEvents rtfDest As System.Windows.Forms.RichTextBox
	Public WithEvents lblDatabaseDest As System.Windows.Forms.Label
	Public WithEvents GroupBoxDestination As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqMoveBetween))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxSource = New System.Windows.Forms.GroupBox
        Me.ToolbarSource = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolbarSourceNavigate = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.lblRangeSource = New System.Windows.Forms.Label
        Me.comboDatabaseSource = New System.Windows.Forms.ComboBox
        Me.UpDownSourceIndex = New System.Windows.Forms.NumericUpDown
        Me.lblSourceIndex = New System.Windows.Forms.Label
        Me.rtfSource = New System.Windows.Forms.RichTextBox
        Me.lblDateStr = New System.Windows.Forms.Label
        Me.lblParse = New System.Windows.Forms.Label
        Me.lblDatabaseSource = New System.Windows.Forms.Label
        Me.cmdMoveIt = New System.Windows.Forms.Button
        Me.GroupBoxDestination = New System.Windows.Forms.GroupBox
        Me.lblDateStr2 = New System.Windows.Forms.Label
        Me.lblParse2 = New System.Windows.Forms.Label
        Me.ToolbarDest = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolbarDestNavigate = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.lblRangeDest = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UpDownDestIndex = New System.Windows.Forms.NumericUpDown
        Me.comboDatabaseDest = New System.Windows.Forms.ComboBox
        Me.optMoveToIndex = New System.Windows.Forms.RadioButton
        Me.rtfDest = New System.Windows.Forms.RichTextBox
        Me.optMoveToEnd = New System.Windows.Forms.RadioButton
        Me.lblDatabaseDest = New System.Windows.Forms.Label
        Me.TimerDest = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSource = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxSource.SuspendLayout()
        Me.ToolbarSource.SuspendLayout()
        Me.ToolbarSourceNavigate.SuspendLayout()
        CType(Me.UpDownSourceIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDestination.SuspendLayout()
        Me.ToolbarDest.SuspendLayout()
        Me.ToolbarDestNavigate.SuspendLayout()
        CType(Me.UpDownDestIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxSource
        '
        Me.GroupBoxSource.BackColor = System.Drawing.Color.White
        Me.GroupBoxSource.Controls.Add(Me.ToolbarSource)
        Me.GroupBoxSource.Controls.Add(Me.ToolbarSourceNavigate)
        Me.GroupBoxSource.Controls.Add(Me.lblRangeSource)
        Me.GroupBoxSource.Controls.Add(Me.comboDatabaseSource)
        Me.GroupBoxSource.Controls.Add(Me.UpDownSourceIndex)
        Me.GroupBoxSource.Controls.Add(Me.lblSourceIndex)
        Me.GroupBoxSource.Controls.Add(Me.rtfSource)
        Me.GroupBoxSource.Controls.Add(Me.lblDateStr)
        Me.GroupBoxSource.Controls.Add(Me.lblParse)
        Me.GroupBoxSource.Controls.Add(Me.lblDatabaseSource)
        Me.GroupBoxSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSource.Location = New System.Drawing.Point(11, 10)
        Me.GroupBoxSource.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSource.Name = "GroupBoxSource"
        Me.GroupBoxSource.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxSource.Size = New System.Drawing.Size(567, 519)
        Me.GroupBoxSource.TabIndex = 0
        Me.GroupBoxSource.TabStop = False
        Me.GroupBoxSource.Text = "From"
        '
        'ToolbarSource
        '
        Me.ToolbarSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSource.CanOverflow = False
        Me.ToolbarSource.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSource.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolbarSource.Location = New System.Drawing.Point(479, 67)
        Me.ToolbarSource.Name = "ToolbarSource"
        Me.ToolbarSource.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarSource.TabIndex = 33
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton2"
        '
        'ToolbarSourceNavigate
        '
        Me.ToolbarSourceNavigate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSourceNavigate.CanOverflow = False
        Me.ToolbarSourceNavigate.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSourceNavigate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.ToolbarSourceNavigate.Location = New System.Drawing.Point(227, 67)
        Me.ToolbarSourceNavigate.Name = "ToolbarSourceNavigate"
        Me.ToolbarSourceNavigate.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarSourceNavigate.TabIndex = 32
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'lblRangeSource
        '
        Me.lblRangeSource.AutoSize = True
        Me.lblRangeSource.BackColor = System.Drawing.Color.Transparent
        Me.lblRangeSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRangeSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRangeSource.Location = New System.Drawing.Point(115, 97)
        Me.lblRangeSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRangeSource.Name = "lblRangeSource"
        Me.lblRangeSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeSource.Size = New System.Drawing.Size(109, 17)
        Me.lblRangeSource.TabIndex = 3
        Me.lblRangeSource.Text = "lblRangeSource"
        Me.lblRangeSource.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'comboDatabaseSource
        '
        Me.comboDatabaseSource.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseSource.Location = New System.Drawing.Point(117, 30)
        Me.comboDatabaseSource.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabaseSource.Name = "comboDatabaseSource"
        Me.comboDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseSource.Size = New System.Drawing.Size(427, 28)
        Me.comboDatabaseSource.Sorted = True
        Me.comboDatabaseSource.TabIndex = 1
        '
        'UpDownSourceIndex
        '
        Me.UpDownSourceIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownSourceIndex.Location = New System.Drawing.Point(117, 67)
        Me.UpDownSourceIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.UpDownSourceIndex.Name = "UpDownSourceIndex"
        Me.UpDownSourceIndex.Size = New System.Drawing.Size(100, 26)
        Me.UpDownSourceIndex.TabIndex = 1
        '
        'lblSourceIndex
        '
        Me.lblSourceIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblSourceIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSourceIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSourceIndex.Location = New System.Drawing.Point(33, 67)
        Me.lblSourceIndex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSourceIndex.Name = "lblSourceIndex"
        Me.lblSourceIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourceIndex.Size = New System.Drawing.Size(76, 21)
        Me.lblSourceIndex.TabIndex = 0
        Me.lblSourceIndex.Text = "Inde&x"
        Me.lblSourceIndex.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rtfSource
        '
        Me.rtfSource.BackColor = System.Drawing.Color.White
        Me.rtfSource.Location = New System.Drawing.Point(24, 149)
        Me.rtfSource.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfSource.Name = "rtfSource"
        Me.rtfSource.ReadOnly = True
        Me.rtfSource.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSource.Size = New System.Drawing.Size(530, 360)
        Me.rtfSource.TabIndex = 8
        Me.rtfSource.Text = "rtfSource"
        '
        'lblDateStr
        '
        Me.lblDateStr.AutoSize = True
        Me.lblDateStr.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateStr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStr.Location = New System.Drawing.Point(24, 128)
        Me.lblDateStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStr.Name = "lblDateStr"
        Me.lblDateStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStr.Size = New System.Drawing.Size(70, 17)
        Me.lblDateStr.TabIndex = 6
        Me.lblDateStr.Text = "lblDateStr"
        '
        'lblParse
        '
        Me.lblParse.BackColor = System.Drawing.Color.Transparent
        Me.lblParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParse.Location = New System.Drawing.Point(286, 128)
        Me.lblParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParse.Name = "lblParse"
        Me.lblParse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParse.Size = New System.Drawing.Size(268, 21)
        Me.lblParse.TabIndex = 7
        Me.lblParse.Text = "lblParse"
        Me.lblParse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDatabaseSource
        '
        Me.lblDatabaseSource.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseSource.Location = New System.Drawing.Point(21, 34)
        Me.lblDatabaseSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseSource.Name = "lblDatabaseSource"
        Me.lblDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseSource.Size = New System.Drawing.Size(87, 21)
        Me.lblDatabaseSource.TabIndex = 0
        Me.lblDatabaseSource.Text = "Database"
        Me.lblDatabaseSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdMoveIt
        '
        Me.cmdMoveIt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMoveIt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveIt.Location = New System.Drawing.Point(586, 234)
        Me.cmdMoveIt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMoveIt.Name = "cmdMoveIt"
        Me.cmdMoveIt.Size = New System.Drawing.Size(105, 53)
        Me.cmdMoveIt.TabIndex = 4
        Me.cmdMoveIt.Text = "Move" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Seq" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdMoveIt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdMoveIt.UseVisualStyleBackColor = False
        '
        'GroupBoxDestination
        '
        Me.GroupBoxDestination.BackColor = System.Drawing.Color.White
        Me.GroupBoxDestination.Controls.Add(Me.lblDateStr2)
        Me.GroupBoxDestination.Controls.Add(Me.lblParse2)
        Me.GroupBoxDestination.Controls.Add(Me.ToolbarDest)
        Me.GroupBoxDestination.Controls.Add(Me.ToolbarDestNavigate)
        Me.GroupBoxDestination.Controls.Add(Me.lblRangeDest)
        Me.GroupBoxDestination.Controls.Add(Me.Label1)
        Me.GroupBoxDestination.Controls.Add(Me.UpDownDestIndex)
        Me.GroupBoxDestination.Controls.Add(Me.comboDatabaseDest)
        Me.GroupBoxDestination.Controls.Add(Me.optMoveToIndex)
        Me.GroupBoxDestination.Controls.Add(Me.rtfDest)
        Me.GroupBoxDestination.Controls.Add(Me.optMoveToEnd)
        Me.GroupBoxDestination.Controls.Add(Me.lblDatabaseDest)
        Me.GroupBoxDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDestination.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxDestination.Location = New System.Drawing.Point(699, 13)
        Me.GroupBoxDestination.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxDestination.Name = "GroupBoxDestination"
        Me.GroupBoxDestination.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxDestination.Size = New System.Drawing.Size(567, 516)
        Me.GroupBoxDestination.TabIndex = 1
        Me.GroupBoxDestination.TabStop = False
        Me.GroupBoxDestination.Text = "To"
        '
        'lblDateStr2
        '
        Me.lblDateStr2.AutoSize = True
        Me.lblDateStr2.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateStr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStr2.Location = New System.Drawing.Point(19, 176)
        Me.lblDateStr2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStr2.Name = "lblDateStr2"
        Me.lblDateStr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStr2.Size = New System.Drawing.Size(78, 17)
        Me.lblDateStr2.TabIndex = 35
        Me.lblDateStr2.Text = "lblDateStr2"
        '
        'lblParse2
        '
        Me.lblParse2.BackColor = System.Drawing.Color.Transparent
        Me.lblParse2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParse2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParse2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParse2.Location = New System.Drawing.Point(281, 176)
        Me.lblParse2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParse2.Name = "lblParse2"
        Me.lblParse2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParse2.Size = New System.Drawing.Size(268, 21)
        Me.lblParse2.TabIndex = 36
        Me.lblParse2.Text = "lblParse2"
        Me.lblParse2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolbarDest
        '
        Me.ToolbarDest.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarDest.CanOverflow = False
        Me.ToolbarDest.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4})
        Me.ToolbarDest.Location = New System.Drawing.Point(414, 116)
        Me.ToolbarDest.Name = "ToolbarDest"
        Me.ToolbarDest.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarDest.TabIndex = 34
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton2"
        '
        'ToolbarDestNavigate
        '
        Me.ToolbarDestNavigate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarDestNavigate.CanOverflow = False
        Me.ToolbarDestNavigate.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDestNavigate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3})
        Me.ToolbarDestNavigate.Location = New System.Drawing.Point(252, 116)
        Me.ToolbarDestNavigate.Name = "ToolbarDestNavigate"
        Me.ToolbarDestNavigate.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarDestNavigate.TabIndex = 33
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton2"
        '
        'lblRangeDest
        '
        Me.lblRangeDest.AutoSize = True
        Me.lblRangeDest.BackColor = System.Drawing.Color.Transparent
        Me.lblRangeDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRangeDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRangeDest.Location = New System.Drawing.Point(134, 148)
        Me.lblRangeDest.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRangeDest.Name = "lblRangeDest"
        Me.lblRangeDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeDest.Size = New System.Drawing.Size(93, 17)
        Me.lblRangeDest.TabIndex = 7
        Me.lblRangeDest.Text = "lblRangeDest"
        Me.lblRangeDest.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(18, 64)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(87, 21)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Move To"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UpDownDestIndex
        '
        Me.UpDownDestIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownDestIndex.Location = New System.Drawing.Point(137, 116)
        Me.UpDownDestIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.UpDownDestIndex.Name = "UpDownDestIndex"
        Me.UpDownDestIndex.Size = New System.Drawing.Size(100, 26)
        Me.UpDownDestIndex.TabIndex = 2
        '
        'comboDatabaseDest
        '
        Me.comboDatabaseDest.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseDest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseDest.Location = New System.Drawing.Point(117, 30)
        Me.comboDatabaseDest.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabaseDest.Name = "comboDatabaseDest"
        Me.comboDatabaseDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseDest.Size = New System.Drawing.Size(427, 28)
        Me.comboDatabaseDest.Sorted = True
        Me.comboDatabaseDest.TabIndex = 1
        '
        'optMoveToIndex
        '
        Me.optMoveToIndex.BackColor = System.Drawing.Color.Transparent
        Me.optMoveToIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMoveToIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMoveToIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMoveToIndex.Location = New System.Drawing.Point(53, 118)
        Me.optMoveToIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.optMoveToIndex.Name = "optMoveToIndex"
        Me.optMoveToIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMoveToIndex.Size = New System.Drawing.Size(87, 21)
        Me.optMoveToIndex.TabIndex = 1
        Me.optMoveToIndex.TabStop = True
        Me.optMoveToIndex.Text = "&Index"
        Me.optMoveToIndex.UseVisualStyleBackColor = False
        '
        'rtfDest
        '
        Me.rtfDest.BackColor = System.Drawing.Color.White
        Me.rtfDest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtfDest.Location = New System.Drawing.Point(21, 197)
        Me.rtfDest.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfDest.Name = "rtfDest"
        Me.rtfDest.ReadOnly = True
        Me.rtfDest.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfDest.Size = New System.Drawing.Size(523, 309)
        Me.rtfDest.TabIndex = 4
        Me.rtfDest.Text = "rtfDest"
        '
        'optMoveToEnd
        '
        Me.optMoveToEnd.BackColor = System.Drawing.Color.Transparent
        Me.optMoveToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMoveToEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMoveToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMoveToEnd.Location = New System.Drawing.Point(53, 89)
        Me.optMoveToEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.optMoveToEnd.Name = "optMoveToEnd"
        Me.optMoveToEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMoveToEnd.Size = New System.Drawing.Size(316, 21)
        Me.optMoveToEnd.TabIndex = 0
        Me.optMoveToEnd.TabStop = True
        Me.optMoveToEnd.Text = "&New record, at end of database"
        Me.optMoveToEnd.UseVisualStyleBackColor = False
        '
        'lblDatabaseDest
        '
        Me.lblDatabaseDest.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseDest.Location = New System.Drawing.Point(21, 34)
        Me.lblDatabaseDest.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseDest.Name = "lblDatabaseDest"
        Me.lblDatabaseDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseDest.Size = New System.Drawing.Size(87, 21)
        Me.lblDatabaseDest.TabIndex = 0
        Me.lblDatabaseDest.Text = "Database"
        Me.lblDatabaseDest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimerDest
        '
        Me.TimerDest.Interval = 400
        '
        'TimerSource
        '
        Me.TimerSource.Interval = 400
        '
        'frmSeqMoveBetween
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1278, 534)
        Me.Controls.Add(Me.cmdMoveIt)
        Me.Controls.Add(Me.GroupBoxSource)
        Me.Controls.Add(Me.GroupBoxDestination)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqMoveBetween"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Move sequences to another database"
        Me.GroupBoxSource.ResumeLayout(False)
        Me.GroupBoxSource.PerformLayout()
        Me.ToolbarSource.ResumeLayout(False)
        Me.ToolbarSource.PerformLayout()
        Me.ToolbarSourceNavigate.ResumeLayout(False)
        Me.ToolbarSourceNavigate.PerformLayout()
        CType(Me.UpDownSourceIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDestination.ResumeLayout(False)
        Me.GroupBoxDestination.PerformLayout()
        Me.ToolbarDest.ResumeLayout(False)
        Me.ToolbarDest.PerformLayout()
        Me.ToolbarDestNavigate.ResumeLayout(False)
        Me.ToolbarDestNavigate.PerformLayout()
        CType(Me.UpDownDestIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdMoveIt As System.Windows.Forms.Button
	Friend WithEvents UpDownSourceIndex As System.Windows.Forms.NumericUpDown
	Friend WithEvents UpDownDestIndex As System.Windows.Forms.NumericUpDown
    Public WithEvents lblRangeSource As System.Windows.Forms.Label
	Friend WithEvents TimerDest As System.Windows.Forms.Timer
	Friend WithEvents TimerSource As System.Windows.Forms.Timer
    Public WithEvents ToolbarSourceNavigate As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolbarSource As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblRangeDest As System.Windows.Forms.Label
    Public WithEvents ToolbarDest As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolbarDestNavigate As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Public WithEvents lblDateStr2 As System.Windows.Forms.Label
    Public WithEvents lblParse2 As System.Windows.Forms.Label
#End Region
End Class
