<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSnapShowMe3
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
    Public WithEvents comboDepth As System.Windows.Forms.ComboBox
    Public WithEvents comboMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents chkFuzzy As System.Windows.Forms.CheckBox
    Public WithEvents lblDepthHeader As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblLevelRangeHeader As System.Windows.Forms.Label
    Public WithEvents GroupBoxUpperRight As System.Windows.Forms.GroupBox
    Public WithEvents pictureFtt As System.Windows.Forms.PictureBox
    Public WithEvents lblNeedToSort As System.Windows.Forms.Label
    Public WithEvents panelNeedToSortSnapshotDatabase As System.Windows.Forms.Panel
    Public WithEvents lblDefHidden As System.Windows.Forms.Label
    Public WithEvents panelDefinitions As System.Windows.Forms.Panel
    Public WithEvents lblFlagDef As System.Windows.Forms.Label
    Public WithEvents GroupBoxFlagDef As System.Windows.Forms.GroupBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblHelpItalic As System.Windows.Forms.Label
    Public WithEvents lblNMatch As System.Windows.Forms.Label
    Public WithEvents panelBottom As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnapShowMe3))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDepthHeader = New System.Windows.Forms.Label()
        Me.cmdPrefixAndCall = New System.Windows.Forms.Button()
        Me.cmdExecute = New System.Windows.Forms.Button()
        Me.cmdSnapshot = New System.Windows.Forms.Button()
        Me.cmdAfterOpen = New System.Windows.Forms.Button()
        Me.cmdAfterClose = New System.Windows.Forms.Button()
        Me.GroupBoxUpperRight = New System.Windows.Forms.GroupBox()
        Me.cmdStartSearch = New System.Windows.Forms.Button()
        Me.comboDepth = New System.Windows.Forms.ComboBox()
        Me.comboMinLevel = New System.Windows.Forms.ComboBox()
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox()
        Me.chkFuzzy = New System.Windows.Forms.CheckBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblLevelRangeHeader = New System.Windows.Forms.Label()
        Me.pictureFtt = New System.Windows.Forms.PictureBox()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button()
        Me.PanelLowerRight = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdGridExpandAll = New System.Windows.Forms.Button()
        Me.lblAfter = New System.Windows.Forms.Label()
        Me.PictureAfter = New System.Windows.Forms.PictureBox()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.panelNeedToSortSnapshotDatabase = New System.Windows.Forms.Panel()
        Me.lblNeedToSort = New System.Windows.Forms.Label()
        Me.panelDefinitions = New System.Windows.Forms.Panel()
        Me.lblDefHidden = New System.Windows.Forms.Label()
        Me.GroupBoxFlagDef = New System.Windows.Forms.GroupBox()
        Me.lblFlagDef = New System.Windows.Forms.Label()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblHelpItalic = New System.Windows.Forms.Label()
        Me.lblNMatch = New System.Windows.Forms.Label()
        Me.InProgressControl1 = New csds2.InProgressControl()
        Me.PictureBefore = New System.Windows.Forms.PictureBox()
        Me.lblBefore = New System.Windows.Forms.Label()
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxUpperRight.SuspendLayout()
        CType(Me.pictureFtt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBottom.SuspendLayout()
        Me.PanelLowerRight.SuspendLayout()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelNeedToSortSnapshotDatabase.SuspendLayout()
        Me.panelDefinitions.SuspendLayout()
        Me.GroupBoxFlagDef.SuspendLayout()
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepthHeader
        '
        Me.lblDepthHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthHeader.Location = New System.Drawing.Point(-24, 72)
        Me.lblDepthHeader.Name = "lblDepthHeader"
        Me.lblDepthHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthHeader.Size = New System.Drawing.Size(81, 17)
        Me.lblDepthHeader.TabIndex = 6
        Me.lblDepthHeader.Text = "&Depth:"
        Me.lblDepthHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDepthHeader, "Depth of search")
        '
        'cmdPrefixAndCall
        '
        Me.cmdPrefixAndCall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPrefixAndCall.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrefixAndCall.Location = New System.Drawing.Point(64, 0)
        Me.cmdPrefixAndCall.Name = "cmdPrefixAndCall"
        Me.cmdPrefixAndCall.Size = New System.Drawing.Size(81, 25)
        Me.cmdPrefixAndCall.TabIndex = 79
        Me.cmdPrefixAndCall.Text = "Prefix+Call"
        Me.cmdPrefixAndCall.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPrefixAndCall, "Find calls (via Prefix + Call)")
        Me.cmdPrefixAndCall.UseVisualStyleBackColor = False
        '
        'cmdExecute
        '
        Me.cmdExecute.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdExecute.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExecute.Location = New System.Drawing.Point(0, 34)
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.Size = New System.Drawing.Size(145, 25)
        Me.cmdExecute.TabIndex = 78
        Me.cmdExecute.Text = "&Add to Sequence"
        Me.cmdExecute.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdExecute, "Add text to sequence")
        Me.cmdExecute.UseVisualStyleBackColor = False
        '
        'cmdSnapshot
        '
        Me.cmdSnapshot.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdSnapshot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSnapshot.Location = New System.Drawing.Point(157, 0)
        Me.cmdSnapshot.Name = "cmdSnapshot"
        Me.cmdSnapshot.Size = New System.Drawing.Size(81, 25)
        Me.cmdSnapshot.TabIndex = 66
        Me.cmdSnapshot.Text = " Snapshot"
        Me.cmdSnapshot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdSnapshot, "Find calls (via Snapshot Database)")
        Me.cmdSnapshot.UseVisualStyleBackColor = False
        '
        'cmdAfterOpen
        '
        Me.cmdAfterOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterOpen.Image = CType(resources.GetObject("cmdAfterOpen.Image"), System.Drawing.Image)
        Me.cmdAfterOpen.Location = New System.Drawing.Point(459, 44)
        Me.cmdAfterOpen.Name = "cmdAfterOpen"
        Me.cmdAfterOpen.Size = New System.Drawing.Size(22, 22)
        Me.cmdAfterOpen.TabIndex = 42
        Me.cmdAfterOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterOpen, "Show after formation")
        Me.cmdAfterOpen.UseVisualStyleBackColor = False
        '
        'cmdAfterClose
        '
        Me.cmdAfterClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterClose.Image = CType(resources.GetObject("cmdAfterClose.Image"), System.Drawing.Image)
        Me.cmdAfterClose.Location = New System.Drawing.Point(430, 44)
        Me.cmdAfterClose.Name = "cmdAfterClose"
        Me.cmdAfterClose.Size = New System.Drawing.Size(22, 22)
        Me.cmdAfterClose.TabIndex = 41
        Me.cmdAfterClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterClose, "Hide after formation")
        Me.cmdAfterClose.UseVisualStyleBackColor = False
        '
        'GroupBoxUpperRight
        '
        Me.GroupBoxUpperRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdStartSearch)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboDepth)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboMinLevel)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboMaxLevel)
        Me.GroupBoxUpperRight.Controls.Add(Me.chkFuzzy)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblDepthHeader)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblTo)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblLevelRangeHeader)
        Me.GroupBoxUpperRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxUpperRight.Location = New System.Drawing.Point(344, 16)
        Me.GroupBoxUpperRight.Name = "GroupBoxUpperRight"
        Me.GroupBoxUpperRight.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxUpperRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxUpperRight.Size = New System.Drawing.Size(233, 129)
        Me.GroupBoxUpperRight.TabIndex = 0
        Me.GroupBoxUpperRight.TabStop = False
        '
        'cmdStartSearch
        '
        Me.cmdStartSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartSearch.Location = New System.Drawing.Point(64, 100)
        Me.cmdStartSearch.Name = "cmdStartSearch"
        Me.cmdStartSearch.Size = New System.Drawing.Size(97, 25)
        Me.cmdStartSearch.TabIndex = 69
        Me.cmdStartSearch.Text = "&Start Search"
        Me.cmdStartSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdStartSearch.UseVisualStyleBackColor = False
        '
        'comboDepth
        '
        Me.comboDepth.BackColor = System.Drawing.SystemColors.Window
        Me.comboDepth.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDepth.Location = New System.Drawing.Point(64, 68)
        Me.comboDepth.Name = "comboDepth"
        Me.comboDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDepth.Size = New System.Drawing.Size(65, 24)
        Me.comboDepth.TabIndex = 7
        '
        'comboMinLevel
        '
        Me.comboMinLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinLevel.Location = New System.Drawing.Point(64, 16)
        Me.comboMinLevel.Name = "comboMinLevel"
        Me.comboMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinLevel.Size = New System.Drawing.Size(65, 24)
        Me.comboMinLevel.TabIndex = 2
        '
        'comboMaxLevel
        '
        Me.comboMaxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxLevel.Location = New System.Drawing.Point(160, 16)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxLevel.Size = New System.Drawing.Size(65, 24)
        Me.comboMaxLevel.TabIndex = 4
        '
        'chkFuzzy
        '
        Me.chkFuzzy.BackColor = System.Drawing.Color.Transparent
        Me.chkFuzzy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFuzzy.Location = New System.Drawing.Point(64, 46)
        Me.chkFuzzy.Name = "chkFuzzy"
        Me.chkFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFuzzy.Size = New System.Drawing.Size(153, 17)
        Me.chkFuzzy.TabIndex = 5
        Me.chkFuzzy.Text = "Allow &fuzzy matches"
        Me.chkFuzzy.UseVisualStyleBackColor = False
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(128, 20)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(33, 17)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLevelRangeHeader
        '
        Me.lblLevelRangeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelRangeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelRangeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelRangeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelRangeHeader.Location = New System.Drawing.Point(-24, 20)
        Me.lblLevelRangeHeader.Name = "lblLevelRangeHeader"
        Me.lblLevelRangeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelRangeHeader.Size = New System.Drawing.Size(81, 17)
        Me.lblLevelRangeHeader.TabIndex = 1
        Me.lblLevelRangeHeader.Text = "&Level:"
        Me.lblLevelRangeHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pictureFtt
        '
        Me.pictureFtt.BackColor = System.Drawing.SystemColors.Control
        Me.pictureFtt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureFtt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictureFtt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictureFtt.Location = New System.Drawing.Point(160, 8)
        Me.pictureFtt.Name = "pictureFtt"
        Me.pictureFtt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictureFtt.Size = New System.Drawing.Size(81, 33)
        Me.pictureFtt.TabIndex = 16
        Me.pictureFtt.TabStop = False
        '
        'panelBottom
        '
        Me.panelBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBottom.Controls.Add(Me.cmdGridCollapseAll)
        Me.panelBottom.Controls.Add(Me.PanelLowerRight)
        Me.panelBottom.Controls.Add(Me.cmdGridExpandAll)
        Me.panelBottom.Controls.Add(Me.lblAfter)
        Me.panelBottom.Controls.Add(Me.PictureAfter)
        Me.panelBottom.Controls.Add(Me.cmdAfterOpen)
        Me.panelBottom.Controls.Add(Me.cmdAfterClose)
        Me.panelBottom.Controls.Add(Me.GridControl1)
        Me.panelBottom.Controls.Add(Me.panelNeedToSortSnapshotDatabase)
        Me.panelBottom.Controls.Add(Me.panelDefinitions)
        Me.panelBottom.Controls.Add(Me.GroupBoxFlagDef)
        Me.panelBottom.Controls.Add(Me.Toolbar1)
        Me.panelBottom.Controls.Add(Me.lblHelpItalic)
        Me.panelBottom.Controls.Add(Me.lblNMatch)
        Me.panelBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBottom.Location = New System.Drawing.Point(8, 144)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBottom.Size = New System.Drawing.Size(513, 384)
        Me.panelBottom.TabIndex = 9
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(484, 72)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(25, 25)
        Me.cmdGridCollapseAll.TabIndex = 130
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'PanelLowerRight
        '
        Me.PanelLowerRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelLowerRight.Controls.Add(Me.cmdPrefixAndCall)
        Me.PanelLowerRight.Controls.Add(Me.cmdExecute)
        Me.PanelLowerRight.Controls.Add(Me.cmdSnapshot)
        Me.PanelLowerRight.Controls.Add(Me.cmdClose)
        Me.PanelLowerRight.Location = New System.Drawing.Point(243, 306)
        Me.PanelLowerRight.Name = "PanelLowerRight"
        Me.PanelLowerRight.Size = New System.Drawing.Size(238, 59)
        Me.PanelLowerRight.TabIndex = 79
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(157, 34)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 65
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdGridExpandAll
        '
        Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(453, 72)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(25, 25)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'lblAfter
        '
        Me.lblAfter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAfter.AutoSize = True
        Me.lblAfter.BackColor = System.Drawing.Color.Transparent
        Me.lblAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAfter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAfter.Location = New System.Drawing.Point(397, 206)
        Me.lblAfter.Name = "lblAfter"
        Me.lblAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAfter.Size = New System.Drawing.Size(29, 13)
        Me.lblAfter.TabIndex = 76
        Me.lblAfter.Text = "After"
        '
        'PictureAfter
        '
        Me.PictureAfter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureAfter.BackColor = System.Drawing.Color.White
        Me.PictureAfter.Location = New System.Drawing.Point(387, 197)
        Me.PictureAfter.Name = "PictureAfter"
        Me.PictureAfter.Size = New System.Drawing.Size(100, 50)
        Me.PictureAfter.TabIndex = 75
        Me.PictureAfter.TabStop = False
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(27, 91)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(294, 156)
        Me.GridControl1.TabIndex = 45
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'panelNeedToSortSnapshotDatabase
        '
        Me.panelNeedToSortSnapshotDatabase.BackColor = System.Drawing.SystemColors.Info
        Me.panelNeedToSortSnapshotDatabase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelNeedToSortSnapshotDatabase.Controls.Add(Me.lblNeedToSort)
        Me.panelNeedToSortSnapshotDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNeedToSortSnapshotDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelNeedToSortSnapshotDatabase.Location = New System.Drawing.Point(0, 40)
        Me.panelNeedToSortSnapshotDatabase.Name = "panelNeedToSortSnapshotDatabase"
        Me.panelNeedToSortSnapshotDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNeedToSortSnapshotDatabase.Size = New System.Drawing.Size(377, 22)
        Me.panelNeedToSortSnapshotDatabase.TabIndex = 34
        Me.panelNeedToSortSnapshotDatabase.TabStop = True
        '
        'lblNeedToSort
        '
        Me.lblNeedToSort.AutoSize = True
        Me.lblNeedToSort.BackColor = System.Drawing.SystemColors.Info
        Me.lblNeedToSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNeedToSort.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblNeedToSort.Location = New System.Drawing.Point(8, 2)
        Me.lblNeedToSort.Name = "lblNeedToSort"
        Me.lblNeedToSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNeedToSort.Size = New System.Drawing.Size(363, 13)
        Me.lblNeedToSort.TabIndex = 35
        Me.lblNeedToSort.Text = " To speed up searching for calls, the Snapshot Database should be sorted. "
        '
        'panelDefinitions
        '
        Me.panelDefinitions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDefinitions.Controls.Add(Me.lblDefHidden)
        Me.panelDefinitions.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDefinitions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelDefinitions.Location = New System.Drawing.Point(337, 91)
        Me.panelDefinitions.Name = "panelDefinitions"
        Me.panelDefinitions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDefinitions.Size = New System.Drawing.Size(144, 81)
        Me.panelDefinitions.TabIndex = 17
        '
        'lblDefHidden
        '
        Me.lblDefHidden.AutoSize = True
        Me.lblDefHidden.BackColor = System.Drawing.Color.Transparent
        Me.lblDefHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefHidden.Location = New System.Drawing.Point(0, 0)
        Me.lblDefHidden.Name = "lblDefHidden"
        Me.lblDefHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefHidden.Size = New System.Drawing.Size(68, 13)
        Me.lblDefHidden.TabIndex = 23
        Me.lblDefHidden.Text = "lblDefHidden"
        Me.lblDefHidden.Visible = False
        '
        'GroupBoxFlagDef
        '
        Me.GroupBoxFlagDef.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxFlagDef.Controls.Add(Me.lblFlagDef)
        Me.GroupBoxFlagDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxFlagDef.Location = New System.Drawing.Point(19, 276)
        Me.GroupBoxFlagDef.Name = "GroupBoxFlagDef"
        Me.GroupBoxFlagDef.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFlagDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFlagDef.Size = New System.Drawing.Size(113, 41)
        Me.GroupBoxFlagDef.TabIndex = 28
        Me.GroupBoxFlagDef.TabStop = False
        Me.GroupBoxFlagDef.Text = "Flags"
        '
        'lblFlagDef
        '
        Me.lblFlagDef.BackColor = System.Drawing.Color.Transparent
        Me.lblFlagDef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagDef.Location = New System.Drawing.Point(16, 18)
        Me.lblFlagDef.Name = "lblFlagDef"
        Me.lblFlagDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagDef.Size = New System.Drawing.Size(89, 16)
        Me.lblFlagDef.TabIndex = 29
        Me.lblFlagDef.Text = "lblFlagDef"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 8)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 37
        '
        'lblHelpItalic
        '
        Me.lblHelpItalic.AutoSize = True
        Me.lblHelpItalic.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpItalic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelpItalic.Location = New System.Drawing.Point(24, 352)
        Me.lblHelpItalic.Name = "lblHelpItalic"
        Me.lblHelpItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpItalic.Size = New System.Drawing.Size(97, 13)
        Me.lblHelpItalic.TabIndex = 40
        Me.lblHelpItalic.Text = "Italic = fuzzy match"
        '
        'lblNMatch
        '
        Me.lblNMatch.BackColor = System.Drawing.Color.Transparent
        Me.lblNMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNMatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMatch.Location = New System.Drawing.Point(304, 16)
        Me.lblNMatch.Name = "lblNMatch"
        Me.lblNMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNMatch.Size = New System.Drawing.Size(81, 17)
        Me.lblNMatch.TabIndex = 11
        Me.lblNMatch.Text = "lblNMatch"
        Me.lblNMatch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InProgressControl1
        '
        Me.InProgressControl1.BackColor = System.Drawing.SystemColors.Window
        Me.InProgressControl1.BorderVisible = True
        Me.InProgressControl1.CancelMsgboxCaption = ""
        Me.InProgressControl1.CancelPrompt = "Cancel processing?"
        Me.InProgressControl1.CancelButtonVisible = True
        Me.InProgressControl1.ConfirmCancel = True
        Me.InProgressControl1.CounterValue = 0
        Me.InProgressControl1.GaugeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InProgressControl1.GaugePercent = 0
        Me.InProgressControl1.GaugeVisible = True
        Me.InProgressControl1.HalfWidth = True
        Me.InProgressControl1.HourglassCursor = False
        Me.InProgressControl1.IpMessage = ""
        Me.InProgressControl1.IpMsgFontBold = False
        Me.InProgressControl1.IpMsgFontSize = 10.0!
        Me.InProgressControl1.IpMsgUseReverseVideo = False
        Me.InProgressControl1.IsCancelled = True
        Me.InProgressControl1.Location = New System.Drawing.Point(73, 29)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(265, 116)
        Me.InProgressControl1.TabIndex = 46
        Me.InProgressControl1.Visible = False
        '
        'PictureBefore
        '
        Me.PictureBefore.BackColor = System.Drawing.Color.White
        Me.PictureBefore.Location = New System.Drawing.Point(17, 11)
        Me.PictureBefore.Name = "PictureBefore"
        Me.PictureBefore.Size = New System.Drawing.Size(100, 50)
        Me.PictureBefore.TabIndex = 76
        Me.PictureBefore.TabStop = False
        '
        'lblBefore
        '
        Me.lblBefore.AutoSize = True
        Me.lblBefore.BackColor = System.Drawing.Color.Transparent
        Me.lblBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBefore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBefore.Location = New System.Drawing.Point(24, 19)
        Me.lblBefore.Name = "lblBefore"
        Me.lblBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBefore.Size = New System.Drawing.Size(80, 13)
        Me.lblBefore.TabIndex = 77
        Me.lblBefore.Text = "Current position"
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'frmSnapShowMe3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(594, 578)
        Me.Controls.Add(Me.lblBefore)
        Me.Controls.Add(Me.PictureBefore)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.GroupBoxUpperRight)
        Me.Controls.Add(Me.pictureFtt)
        Me.Controls.Add(Me.panelBottom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 24)
        Me.MinimizeBox = False
        Me.Name = "frmSnapShowMe3"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Resolve to Home"
        Me.GroupBoxUpperRight.ResumeLayout(False)
        CType(Me.pictureFtt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.PanelLowerRight.ResumeLayout(False)
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelNeedToSortSnapshotDatabase.ResumeLayout(False)
        Me.panelNeedToSortSnapshotDatabase.PerformLayout()
        Me.panelDefinitions.ResumeLayout(False)
        Me.panelDefinitions.PerformLayout()
        Me.GroupBoxFlagDef.ResumeLayout(False)
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdStartSearch As System.Windows.Forms.Button
    Friend WithEvents cmdAfterOpen As System.Windows.Forms.Button
    Friend WithEvents cmdAfterClose As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As csds2.InProgressControl
    Friend WithEvents PictureBefore As System.Windows.Forms.PictureBox
    Public WithEvents lblBefore As System.Windows.Forms.Label
    Friend WithEvents PictureAfter As System.Windows.Forms.PictureBox
    Public WithEvents lblAfter As System.Windows.Forms.Label
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents PanelLowerRight As System.Windows.Forms.Panel
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents cmdSnapshot As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdPrefixAndCall As System.Windows.Forms.Button
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
#End Region
End Class
