<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSeqSel2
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
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboSortBy As System.Windows.Forms.ComboBox
    Public WithEvents comboDatabase As System.Windows.Forms.ComboBox
    Public WithEvents panelNavigate As System.Windows.Forms.Panel
    Public WithEvents panelCenter As System.Windows.Forms.Panel
	Public WithEvents lblIndexRange As System.Windows.Forms.Label
	Public WithEvents lblIndexRangeHeader As System.Windows.Forms.Label
    Public WithEvents panelRight As System.Windows.Forms.Panel
    Public WithEvents panelLeft As System.Windows.Forms.Panel
    Public WithEvents comboFrame As System.Windows.Forms.ComboBox
    Public WithEvents txtFrameTitle As System.Windows.Forms.TextBox
    Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
	Public WithEvents lblLevelRangeHeader As System.Windows.Forms.Label
	Public WithEvents lblTo As System.Windows.Forms.Label
	Public WithEvents lblSortBy As System.Windows.Forms.Label
	Public WithEvents lblDatabaseHeader As System.Windows.Forms.Label
	Public WithEvents lblFrameNumberHeader As System.Windows.Forms.Label
	Public WithEvents lblFrameTitle As System.Windows.Forms.Label
	Public WithEvents lblParse As System.Windows.Forms.Label
	Public WithEvents lblDateStr As System.Windows.Forms.Label
	Public WithEvents lblSeqId As System.Windows.Forms.Label
	Public WithEvents lblSdFormat As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdEditFrame As System.Windows.Forms.Button
    Friend WithEvents cmdClearFrame As System.Windows.Forms.Button
    Friend WithEvents cmdSeqFilter As System.Windows.Forms.Button
    Friend WithEvents cmdAddCurSeq As System.Windows.Forms.Button
    Friend WithEvents cmdAddRange As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveCurSeq As System.Windows.Forms.Button
    Friend WithEvents cmdFindRecord As System.Windows.Forms.Button
    Friend WithEvents cmdDateOpen As System.Windows.Forms.Button
    Friend WithEvents cmdDateClose As System.Windows.Forms.Button
    Friend WithEvents GridControlDate As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ContextMenuDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenDateSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenDateEditSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenDateEditAllDatesForSeq As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolbarNavigate As System.Windows.Forms.ToolStrip
    Friend WithEvents ContextMenuRtf As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuShowPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewDef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditDateOfSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProblems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblDifficulty As System.Windows.Forms.Label
    Public WithEvents lblRating As System.Windows.Forms.Label
    Friend WithEvents cmdAllLevels As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqSel2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDateOpen = New System.Windows.Forms.Button()
        Me.cmdDateClose = New System.Windows.Forms.Button()
        Me.cmdAddCurSeq = New System.Windows.Forms.Button()
        Me.cmdAllLevels = New System.Windows.Forms.Button()
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox()
        Me.comboMinLevel = New System.Windows.Forms.ComboBox()
        Me.comboSortBy = New System.Windows.Forms.ComboBox()
        Me.comboDatabase = New System.Windows.Forms.ComboBox()
        Me.panelCenter = New System.Windows.Forms.Panel()
        Me.cmdRemoveCurSeq = New System.Windows.Forms.Button()
        Me.cmdAddRange = New System.Windows.Forms.Button()
        Me.cmdAddAll = New System.Windows.Forms.Button()
        Me.panelNavigate = New System.Windows.Forms.Panel()
        Me.ToolbarNavigate = New System.Windows.Forms.ToolStrip()
        Me.cmdFindRecord = New System.Windows.Forms.Button()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblIndexRange = New System.Windows.Forms.Label()
        Me.lblIndexRangeHeader = New System.Windows.Forms.Label()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.cmdEditFrame = New System.Windows.Forms.Button()
        Me.cmdClearFrame = New System.Windows.Forms.Button()
        Me.cmdSeqFilter = New System.Windows.Forms.Button()
        Me.comboFrame = New System.Windows.Forms.ComboBox()
        Me.txtFrameTitle = New System.Windows.Forms.TextBox()
        Me.chkPrintList = New System.Windows.Forms.CheckBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuRtf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenShowProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDateOfSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProblems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblLevelRangeHeader = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblSortBy = New System.Windows.Forms.Label()
        Me.lblDatabaseHeader = New System.Windows.Forms.Label()
        Me.lblFrameNumberHeader = New System.Windows.Forms.Label()
        Me.lblFrameTitle = New System.Windows.Forms.Label()
        Me.lblParse = New System.Windows.Forms.Label()
        Me.lblDateStr = New System.Windows.Forms.Label()
        Me.lblSeqId = New System.Windows.Forms.Label()
        Me.lblSdFormat = New System.Windows.Forms.Label()
        Me.GridControlDate = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenDateSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenDateEditSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenDateEditAllDatesForSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblDifficulty = New System.Windows.Forms.Label()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.panelCenter.SuspendLayout()
        Me.panelNavigate.SuspendLayout()
        Me.panelRight.SuspendLayout()
        Me.panelLeft.SuspendLayout()
        Me.ContextMenuRtf.SuspendLayout()
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuDate.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDateOpen
        '
        Me.cmdDateOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateOpen.Image = CType(resources.GetObject("cmdDateOpen.Image"), System.Drawing.Image)
        Me.cmdDateOpen.Location = New System.Drawing.Point(556, 297)
        Me.cmdDateOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateOpen.Name = "cmdDateOpen"
        Me.cmdDateOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateOpen.TabIndex = 40
        Me.cmdDateOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateOpen, "Show dates used")
        Me.cmdDateOpen.UseVisualStyleBackColor = False
        '
        'cmdDateClose
        '
        Me.cmdDateClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateClose.Image = CType(resources.GetObject("cmdDateClose.Image"), System.Drawing.Image)
        Me.cmdDateClose.Location = New System.Drawing.Point(517, 297)
        Me.cmdDateClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateClose.Name = "cmdDateClose"
        Me.cmdDateClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateClose.TabIndex = 39
        Me.cmdDateClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateClose, "Hide dates used")
        Me.cmdDateClose.UseVisualStyleBackColor = False
        '
        'cmdAddCurSeq
        '
        Me.cmdAddCurSeq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddCurSeq.Location = New System.Drawing.Point(25, 39)
        Me.cmdAddCurSeq.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddCurSeq.Name = "cmdAddCurSeq"
        Me.cmdAddCurSeq.Size = New System.Drawing.Size(179, 31)
        Me.cmdAddCurSeq.TabIndex = 64
        Me.cmdAddCurSeq.Text = "Add this &Sequence "
        Me.cmdAddCurSeq.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAddCurSeq, "Add this sequence  (Ctrl+A)")
        Me.cmdAddCurSeq.UseVisualStyleBackColor = False
        '
        'cmdAllLevels
        '
        Me.cmdAllLevels.Location = New System.Drawing.Point(334, 81)
        Me.cmdAllLevels.Name = "cmdAllLevels"
        Me.cmdAllLevels.Size = New System.Drawing.Size(108, 31)
        Me.cmdAllLevels.TabIndex = 45
        Me.cmdAllLevels.Text = "Show All"
        Me.ToolTip1.SetToolTip(Me.cmdAllLevels, "Show All Databases, All Levels")
        Me.cmdAllLevels.UseVisualStyleBackColor = True
        '
        'comboMaxLevel
        '
        Me.comboMaxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxLevel.Location = New System.Drawing.Point(236, 82)
        Me.comboMaxLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxLevel.Size = New System.Drawing.Size(85, 28)
        Me.comboMaxLevel.TabIndex = 9
        '
        'comboMinLevel
        '
        Me.comboMinLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinLevel.Location = New System.Drawing.Point(108, 82)
        Me.comboMinLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMinLevel.Name = "comboMinLevel"
        Me.comboMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinLevel.Size = New System.Drawing.Size(85, 28)
        Me.comboMinLevel.TabIndex = 7
        '
        'comboSortBy
        '
        Me.comboSortBy.BackColor = System.Drawing.SystemColors.Window
        Me.comboSortBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboSortBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboSortBy.Location = New System.Drawing.Point(596, 85)
        Me.comboSortBy.Margin = New System.Windows.Forms.Padding(4)
        Me.comboSortBy.Name = "comboSortBy"
        Me.comboSortBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboSortBy.Size = New System.Drawing.Size(149, 28)
        Me.comboSortBy.TabIndex = 11
        '
        'comboDatabase
        '
        Me.comboDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabase.Location = New System.Drawing.Point(108, 46)
        Me.comboDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabase.Size = New System.Drawing.Size(544, 28)
        Me.comboDatabase.TabIndex = 5
        '
        'panelCenter
        '
        Me.panelCenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelCenter.Controls.Add(Me.cmdRemoveCurSeq)
        Me.panelCenter.Controls.Add(Me.cmdAddRange)
        Me.panelCenter.Controls.Add(Me.cmdAddAll)
        Me.panelCenter.Controls.Add(Me.cmdAddCurSeq)
        Me.panelCenter.Controls.Add(Me.panelNavigate)
        Me.panelCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCenter.Location = New System.Drawing.Point(172, 469)
        Me.panelCenter.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCenter.Name = "panelCenter"
        Me.panelCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCenter.Size = New System.Drawing.Size(268, 110)
        Me.panelCenter.TabIndex = 24
        '
        'cmdRemoveCurSeq
        '
        Me.cmdRemoveCurSeq.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdRemoveCurSeq.Location = New System.Drawing.Point(212, 39)
        Me.cmdRemoveCurSeq.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdRemoveCurSeq.Name = "cmdRemoveCurSeq"
        Me.cmdRemoveCurSeq.Size = New System.Drawing.Size(33, 31)
        Me.cmdRemoveCurSeq.TabIndex = 68
        Me.cmdRemoveCurSeq.UseVisualStyleBackColor = False
        '
        'cmdAddRange
        '
        Me.cmdAddRange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddRange.Location = New System.Drawing.Point(1, 79)
        Me.cmdAddRange.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddRange.Name = "cmdAddRange"
        Me.cmdAddRange.Size = New System.Drawing.Size(129, 31)
        Me.cmdAddRange.TabIndex = 65
        Me.cmdAddRange.Text = "Add &Range"
        Me.cmdAddRange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddRange.UseVisualStyleBackColor = False
        '
        'cmdAddAll
        '
        Me.cmdAddAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAll.Location = New System.Drawing.Point(139, 79)
        Me.cmdAddAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(129, 31)
        Me.cmdAddAll.TabIndex = 66
        Me.cmdAddAll.Text = "Add &All"
        Me.cmdAddAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddAll.UseVisualStyleBackColor = False
        '
        'panelNavigate
        '
        Me.panelNavigate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelNavigate.Controls.Add(Me.ToolbarNavigate)
        Me.panelNavigate.Controls.Add(Me.cmdFindRecord)
        Me.panelNavigate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNavigate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelNavigate.Location = New System.Drawing.Point(53, 0)
        Me.panelNavigate.Margin = New System.Windows.Forms.Padding(4)
        Me.panelNavigate.Name = "panelNavigate"
        Me.panelNavigate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNavigate.Size = New System.Drawing.Size(167, 36)
        Me.panelNavigate.TabIndex = 34
        '
        'ToolbarNavigate
        '
        Me.ToolbarNavigate.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolbarNavigate.CanOverflow = False
        Me.ToolbarNavigate.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarNavigate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolbarNavigate.Location = New System.Drawing.Point(40, 1)
        Me.ToolbarNavigate.Name = "ToolbarNavigate"
        Me.ToolbarNavigate.Size = New System.Drawing.Size(102, 25)
        Me.ToolbarNavigate.TabIndex = 68
        '
        'cmdFindRecord
        '
        Me.cmdFindRecord.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdFindRecord.Location = New System.Drawing.Point(0, 0)
        Me.cmdFindRecord.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFindRecord.Name = "cmdFindRecord"
        Me.cmdFindRecord.Size = New System.Drawing.Size(33, 31)
        Me.cmdFindRecord.TabIndex = 67
        Me.cmdFindRecord.UseVisualStyleBackColor = False
        '
        'panelRight
        '
        Me.panelRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelRight.Controls.Add(Me.cmdClose)
        Me.panelRight.Controls.Add(Me.lblIndexRange)
        Me.panelRight.Controls.Add(Me.lblIndexRangeHeader)
        Me.panelRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelRight.Location = New System.Drawing.Point(460, 469)
        Me.panelRight.Margin = New System.Windows.Forms.Padding(4)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRight.Size = New System.Drawing.Size(140, 110)
        Me.panelRight.TabIndex = 30
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(32, 79)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 63
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblIndexRange
        '
        Me.lblIndexRange.AutoSize = True
        Me.lblIndexRange.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblIndexRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndexRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexRange.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblIndexRange.Location = New System.Drawing.Point(53, 20)
        Me.lblIndexRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndexRange.Name = "lblIndexRange"
        Me.lblIndexRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexRange.Size = New System.Drawing.Size(58, 19)
        Me.lblIndexRange.TabIndex = 32
        Me.lblIndexRange.Text = "(X to Y)"
        Me.lblIndexRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIndexRangeHeader
        '
        Me.lblIndexRangeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblIndexRangeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexRangeHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblIndexRangeHeader.Location = New System.Drawing.Point(21, 0)
        Me.lblIndexRangeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndexRangeHeader.Name = "lblIndexRangeHeader"
        Me.lblIndexRangeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexRangeHeader.Size = New System.Drawing.Size(119, 21)
        Me.lblIndexRangeHeader.TabIndex = 31
        Me.lblIndexRangeHeader.Text = "Index range"
        Me.lblIndexRangeHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panelLeft
        '
        Me.panelLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelLeft.Controls.Add(Me.cmdEditFrame)
        Me.panelLeft.Controls.Add(Me.cmdClearFrame)
        Me.panelLeft.Controls.Add(Me.cmdSeqFilter)
        Me.panelLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelLeft.Location = New System.Drawing.Point(23, 469)
        Me.panelLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLeft.Size = New System.Drawing.Size(131, 110)
        Me.panelLeft.TabIndex = 21
        '
        'cmdEditFrame
        '
        Me.cmdEditFrame.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditFrame.Location = New System.Drawing.Point(0, 39)
        Me.cmdEditFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditFrame.Name = "cmdEditFrame"
        Me.cmdEditFrame.Size = New System.Drawing.Size(127, 31)
        Me.cmdEditFrame.TabIndex = 41
        Me.cmdEditFrame.Text = "&Edit Frame"
        Me.cmdEditFrame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEditFrame.UseVisualStyleBackColor = False
        '
        'cmdClearFrame
        '
        Me.cmdClearFrame.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearFrame.Location = New System.Drawing.Point(0, 78)
        Me.cmdClearFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearFrame.Name = "cmdClearFrame"
        Me.cmdClearFrame.Size = New System.Drawing.Size(127, 31)
        Me.cmdClearFrame.TabIndex = 39
        Me.cmdClearFrame.Text = "Clear Frame"
        Me.cmdClearFrame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearFrame.UseVisualStyleBackColor = False
        '
        'cmdSeqFilter
        '
        Me.cmdSeqFilter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSeqFilter.Location = New System.Drawing.Point(0, 1)
        Me.cmdSeqFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSeqFilter.Name = "cmdSeqFilter"
        Me.cmdSeqFilter.Size = New System.Drawing.Size(127, 31)
        Me.cmdSeqFilter.TabIndex = 40
        Me.cmdSeqFilter.Text = "Filter  -->"
        Me.cmdSeqFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSeqFilter.UseVisualStyleBackColor = False
        '
        'comboFrame
        '
        Me.comboFrame.BackColor = System.Drawing.SystemColors.Window
        Me.comboFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboFrame.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboFrame.Location = New System.Drawing.Point(108, 6)
        Me.comboFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.comboFrame.Name = "comboFrame"
        Me.comboFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboFrame.Size = New System.Drawing.Size(96, 28)
        Me.comboFrame.TabIndex = 1
        '
        'txtFrameTitle
        '
        Me.txtFrameTitle.AcceptsReturn = True
        Me.txtFrameTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtFrameTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrameTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFrameTitle.Location = New System.Drawing.Point(343, 6)
        Me.txtFrameTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFrameTitle.MaxLength = 0
        Me.txtFrameTitle.Name = "txtFrameTitle"
        Me.txtFrameTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFrameTitle.Size = New System.Drawing.Size(309, 26)
        Me.txtFrameTitle.TabIndex = 3
        Me.txtFrameTitle.Text = "txtFrameTitle"
        '
        'chkPrintList
        '
        Me.chkPrintList.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintList.Location = New System.Drawing.Point(535, 169)
        Me.chkPrintList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPrintList.Name = "chkPrintList"
        Me.chkPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintList.Size = New System.Drawing.Size(119, 21)
        Me.chkPrintList.TabIndex = 16
        Me.chkPrintList.Text = "In &print list"
        Me.chkPrintList.UseVisualStyleBackColor = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuRtf
        Me.RichTextBox1.Location = New System.Drawing.Point(21, 194)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(629, 269)
        Me.RichTextBox1.TabIndex = 17
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'ContextMenuRtf
        '
        Me.ContextMenuRtf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenShowProgression, Me.ToolStripMenuItem4, Me.mnuShowPosition, Me.mnuViewDef, Me.ToolStripMenuItem1, Me.mnuEditGraphics, Me.mnuEditText, Me.ToolStripMenuItem2, Me.mnuProperties, Me.ToolStripMenuItem3, Me.mnuHiddenPrint, Me.ToolStripMenuItem5, Me.mnuEditDateOfSequence, Me.mnuProblems, Me.mnuEditProperties})
        Me.ContextMenuRtf.Name = "ContextMenuRtf"
        Me.ContextMenuRtf.Size = New System.Drawing.Size(257, 274)
        '
        'mnuHiddenShowProgression
        '
        Me.mnuHiddenShowProgression.Name = "mnuHiddenShowProgression"
        Me.mnuHiddenShowProgression.Size = New System.Drawing.Size(256, 24)
        Me.mnuHiddenShowProgression.Text = "Show progression"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(253, 6)
        '
        'mnuShowPosition
        '
        Me.mnuShowPosition.Name = "mnuShowPosition"
        Me.mnuShowPosition.Size = New System.Drawing.Size(256, 24)
        Me.mnuShowPosition.Text = "Dancers at clicked location"
        '
        'mnuViewDef
        '
        Me.mnuViewDef.Name = "mnuViewDef"
        Me.mnuViewDef.Size = New System.Drawing.Size(256, 24)
        Me.mnuViewDef.Text = "Definitions"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(253, 6)
        '
        'mnuEditGraphics
        '
        Me.mnuEditGraphics.Name = "mnuEditGraphics"
        Me.mnuEditGraphics.Size = New System.Drawing.Size(256, 24)
        Me.mnuEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuEditText
        '
        Me.mnuEditText.Name = "mnuEditText"
        Me.mnuEditText.Size = New System.Drawing.Size(256, 24)
        Me.mnuEditText.Text = "Edit sequence [Text]"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuProperties
        '
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(256, 24)
        Me.mnuProperties.Text = "Properties"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(253, 6)
        '
        'mnuHiddenPrint
        '
        Me.mnuHiddenPrint.Name = "mnuHiddenPrint"
        Me.mnuHiddenPrint.Size = New System.Drawing.Size(256, 24)
        Me.mnuHiddenPrint.Text = "Print..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuEditDateOfSequence
        '
        Me.mnuEditDateOfSequence.Name = "mnuEditDateOfSequence"
        Me.mnuEditDateOfSequence.Size = New System.Drawing.Size(256, 24)
        Me.mnuEditDateOfSequence.Text = "Edit date of sequence"
        '
        'mnuProblems
        '
        Me.mnuProblems.Name = "mnuProblems"
        Me.mnuProblems.Size = New System.Drawing.Size(256, 24)
        Me.mnuProblems.Text = "Problems"
        '
        'mnuEditProperties
        '
        Me.mnuEditProperties.Name = "mnuEditProperties"
        Me.mnuEditProperties.Size = New System.Drawing.Size(256, 24)
        Me.mnuEditProperties.Text = "Edit properties"
        '
        'lblLevelRangeHeader
        '
        Me.lblLevelRangeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelRangeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelRangeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelRangeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelRangeHeader.Location = New System.Drawing.Point(-9, 90)
        Me.lblLevelRangeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelRangeHeader.Name = "lblLevelRangeHeader"
        Me.lblLevelRangeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelRangeHeader.Size = New System.Drawing.Size(108, 21)
        Me.lblLevelRangeHeader.TabIndex = 6
        Me.lblLevelRangeHeader.Text = "&Level"
        Me.lblLevelRangeHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(193, 90)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(44, 21)
        Me.lblTo.TabIndex = 8
        Me.lblTo.Text = "t&o"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSortBy
        '
        Me.lblSortBy.AutoSize = True
        Me.lblSortBy.BackColor = System.Drawing.Color.Transparent
        Me.lblSortBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSortBy.Location = New System.Drawing.Point(450, 90)
        Me.lblSortBy.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortBy.Size = New System.Drawing.Size(140, 17)
        Me.lblSortBy.TabIndex = 10
        Me.lblSortBy.Text = "S&ort databases by"
        Me.lblSortBy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDatabaseHeader
        '
        Me.lblDatabaseHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseHeader.Location = New System.Drawing.Point(1, 50)
        Me.lblDatabaseHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseHeader.Name = "lblDatabaseHeader"
        Me.lblDatabaseHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseHeader.Size = New System.Drawing.Size(97, 21)
        Me.lblDatabaseHeader.TabIndex = 4
        Me.lblDatabaseHeader.Text = "&Database"
        Me.lblDatabaseHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrameNumberHeader
        '
        Me.lblFrameNumberHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblFrameNumberHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrameNumberHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrameNumberHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrameNumberHeader.Location = New System.Drawing.Point(1, 11)
        Me.lblFrameNumberHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrameNumberHeader.Name = "lblFrameNumberHeader"
        Me.lblFrameNumberHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrameNumberHeader.Size = New System.Drawing.Size(97, 21)
        Me.lblFrameNumberHeader.TabIndex = 0
        Me.lblFrameNumberHeader.Text = "&Frame"
        Me.lblFrameNumberHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFrameTitle
        '
        Me.lblFrameTitle.AutoSize = True
        Me.lblFrameTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblFrameTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrameTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrameTitle.Location = New System.Drawing.Point(299, 11)
        Me.lblFrameTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrameTitle.Name = "lblFrameTitle"
        Me.lblFrameTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrameTitle.Size = New System.Drawing.Size(40, 17)
        Me.lblFrameTitle.TabIndex = 2
        Me.lblFrameTitle.Text = "&Title"
        Me.lblFrameTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblParse
        '
        Me.lblParse.AutoSize = True
        Me.lblParse.BackColor = System.Drawing.Color.Transparent
        Me.lblParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParse.Location = New System.Drawing.Point(33, 170)
        Me.lblParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParse.Name = "lblParse"
        Me.lblParse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParse.Size = New System.Drawing.Size(59, 17)
        Me.lblParse.TabIndex = 15
        Me.lblParse.Text = "lblParse"
        Me.lblParse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDateStr
        '
        Me.lblDateStr.AutoSize = True
        Me.lblDateStr.BackColor = System.Drawing.Color.Transparent
        Me.lblDateStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateStr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateStr.Location = New System.Drawing.Point(33, 154)
        Me.lblDateStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateStr.Name = "lblDateStr"
        Me.lblDateStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateStr.Size = New System.Drawing.Size(70, 17)
        Me.lblDateStr.TabIndex = 14
        Me.lblDateStr.Text = "lblDateStr"
        '
        'lblSeqId
        '
        Me.lblSeqId.AutoSize = True
        Me.lblSeqId.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSeqId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqId.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSeqId.Location = New System.Drawing.Point(284, 164)
        Me.lblSeqId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeqId.Name = "lblSeqId"
        Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeqId.Size = New System.Drawing.Size(85, 27)
        Me.lblSeqId.TabIndex = 13
        Me.lblSeqId.Text = "lblSeqId"
        Me.lblSeqId.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSdFormat
        '
        Me.lblSdFormat.AutoSize = True
        Me.lblSdFormat.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSdFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSdFormat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSdFormat.Location = New System.Drawing.Point(129, 154)
        Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSdFormat.Name = "lblSdFormat"
        Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSdFormat.Size = New System.Drawing.Size(82, 19)
        Me.lblSdFormat.TabIndex = 12
        Me.lblSdFormat.Text = " SD-format "
        '
        'GridControlDate
        '
        Me.GridControlDate.ContextMenuStrip = Me.ContextMenuDate
        Me.GridControlDate.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Location = New System.Drawing.Point(108, 265)
        Me.GridControlDate.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControlDate.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControlDate.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControlDate.MainView = Me.GridView1
        Me.GridControlDate.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Name = "GridControlDate"
        Me.GridControlDate.Size = New System.Drawing.Size(359, 178)
        Me.GridControlDate.TabIndex = 41
        Me.GridControlDate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuDate
        '
        Me.ContextMenuDate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenDateSettings, Me.ToolStripSeparator1, Me.mnuHiddenDateEditSingle, Me.mnuHiddenDateEditAllDatesForSeq})
        Me.ContextMenuDate.Name = "ContextMenuDate"
        Me.ContextMenuDate.Size = New System.Drawing.Size(261, 82)
        '
        'mnuHiddenDateSettings
        '
        Me.mnuHiddenDateSettings.Name = "mnuHiddenDateSettings"
        Me.mnuHiddenDateSettings.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateSettings.Text = "Date settings"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        '
        'mnuHiddenDateEditSingle
        '
        Me.mnuHiddenDateEditSingle.Name = "mnuHiddenDateEditSingle"
        Me.mnuHiddenDateEditSingle.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateEditSingle.Text = "Edit date"
        '
        'mnuHiddenDateEditAllDatesForSeq
        '
        Me.mnuHiddenDateEditAllDatesForSeq.Name = "mnuHiddenDateEditAllDatesForSeq"
        Me.mnuHiddenDateEditAllDatesForSeq.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateEditAllDatesForSeq.Text = "Edit dates for this sequence"
        '
        'GridView1
        '
        Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.GridControl = Me.GridControlDate
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(100, 123)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 42
        '
        'lblDifficulty
        '
        Me.lblDifficulty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDifficulty.AutoSize = True
        Me.lblDifficulty.BackColor = System.Drawing.Color.Transparent
        Me.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDifficulty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDifficulty.Location = New System.Drawing.Point(670, 123)
        Me.lblDifficulty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDifficulty.Name = "lblDifficulty"
        Me.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDifficulty.Size = New System.Drawing.Size(75, 17)
        Me.lblDifficulty.TabIndex = 43
        Me.lblDifficulty.Text = "lblDifficulty"
        '
        'lblRating
        '
        Me.lblRating.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRating.AutoSize = True
        Me.lblRating.BackColor = System.Drawing.Color.Transparent
        Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRating.Location = New System.Drawing.Point(682, 139)
        Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRating.Size = New System.Drawing.Size(63, 17)
        Me.lblRating.TabIndex = 44
        Me.lblRating.Text = "lblRating"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSeqSel2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(763, 591)
        Me.Controls.Add(Me.cmdAllLevels)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.lblFrameNumberHeader)
        Me.Controls.Add(Me.lblSdFormat)
        Me.Controls.Add(Me.cmdDateOpen)
        Me.Controls.Add(Me.cmdDateClose)
        Me.Controls.Add(Me.GridControlDate)
        Me.Controls.Add(Me.comboMaxLevel)
        Me.Controls.Add(Me.comboMinLevel)
        Me.Controls.Add(Me.comboSortBy)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.panelCenter)
        Me.Controls.Add(Me.panelRight)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.comboFrame)
        Me.Controls.Add(Me.txtFrameTitle)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblLevelRangeHeader)
        Me.Controls.Add(Me.chkPrintList)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblSortBy)
        Me.Controls.Add(Me.lblDatabaseHeader)
        Me.Controls.Add(Me.lblFrameTitle)
        Me.Controls.Add(Me.lblDateStr)
        Me.Controls.Add(Me.lblSeqId)
        Me.Controls.Add(Me.lblParse)
        Me.Controls.Add(Me.lblDifficulty)
        Me.Controls.Add(Me.lblRating)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(227, 199)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSeqSel2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSeqSel2"
        Me.panelCenter.ResumeLayout(False)
        Me.panelNavigate.ResumeLayout(False)
        Me.panelNavigate.PerformLayout()
        Me.panelRight.ResumeLayout(False)
        Me.panelRight.PerformLayout()
        Me.panelLeft.ResumeLayout(False)
        Me.ContextMenuRtf.ResumeLayout(False)
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuDate.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
