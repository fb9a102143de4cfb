Partial Class frmSnapShowMeViaPandC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnapShowMeViaPandC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNoInitialPrompt = New System.Windows.Forms.CheckBox()
        Me.cmdGetout = New System.Windows.Forms.Button()
        Me.cmdExecute = New System.Windows.Forms.Button()
        Me.cmdSearchOther = New System.Windows.Forms.Button()
        Me.cmdAfterOpen = New System.Windows.Forms.Button()
        Me.cmdAfterClose = New System.Windows.Forms.Button()
        Me.cmdFilterHeads = New System.Windows.Forms.Button()
        Me.cmdFilterNDancer = New System.Windows.Forms.Button()
        Me.cmdFilterLevel = New System.Windows.Forms.Button()
        Me.GroupBoxUpperRight = New System.Windows.Forms.GroupBox()
        Me.lblF1 = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblF3 = New System.Windows.Forms.Label()
        Me.lblF2 = New System.Windows.Forms.Label()
        Me.cmdEditList = New System.Windows.Forms.Button()
        Me.cmdResetList = New System.Windows.Forms.Button()
        Me.cmdClearSuffix = New System.Windows.Forms.Button()
        Me.cmdClearPrefix = New System.Windows.Forms.Button()
        Me.cmdStartSearch = New System.Windows.Forms.Button()
        Me.cmdClearAndStart2 = New System.Windows.Forms.Button()
        Me.comboSuffix = New System.Windows.Forms.ComboBox()
        Me.comboPrefix = New System.Windows.Forms.ComboBox()
        Me.comboMinLevel = New System.Windows.Forms.ComboBox()
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox()
        Me.chkTryHeads = New System.Windows.Forms.CheckBox()
        Me.chkUseList = New System.Windows.Forms.CheckBox()
        Me.chkFuzzy = New System.Windows.Forms.CheckBox()
        Me.lblSuffixHeader = New System.Windows.Forms.Label()
        Me.lblPrefixHeader = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblLevelRangeHeader = New System.Windows.Forms.Label()
        Me.lblAfter = New System.Windows.Forms.Label()
        Me.PictureAfter = New System.Windows.Forms.PictureBox()
        Me.InProgressControl1 = New InProgressControl()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button()
        Me.PanelLowerRight = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdGridExpandAll = New System.Windows.Forms.Button()
        Me.panelDefinitions = New System.Windows.Forms.Panel()
        Me.lblDefHidden = New System.Windows.Forms.Label()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupBoxFlagDef = New System.Windows.Forms.GroupBox()
        Me.lblFlagDef = New System.Windows.Forms.Label()
        Me.panelNeedToSortSnapshotDatabase = New System.Windows.Forms.Panel()
        Me.lblNeedToSort = New System.Windows.Forms.Label()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblHelpItalic = New System.Windows.Forms.Label()
        Me.lblNMatch = New System.Windows.Forms.Label()
        Me.pictureFtt = New System.Windows.Forms.PictureBox()
        Me.PictureBefore = New System.Windows.Forms.PictureBox()
        Me.rtfPreviousCall = New System.Windows.Forms.RichTextBox()
        Me.lblPreviousCallHeader = New System.Windows.Forms.Label()
        Me.lblPreviousCall = New System.Windows.Forms.Label()
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.cmdUseRangeEdit = New System.Windows.Forms.Button()
        Me.GroupBoxUpperRight.SuspendLayout()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBottom.SuspendLayout()
        Me.PanelLowerRight.SuspendLayout()
        Me.panelDefinitions.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFlagDef.SuspendLayout()
        Me.panelNeedToSortSnapshotDatabase.SuspendLayout()
        CType(Me.pictureFtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkNoInitialPrompt
        '
        Me.chkNoInitialPrompt.BackColor = System.Drawing.Color.Transparent
        Me.chkNoInitialPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoInitialPrompt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkNoInitialPrompt.Location = New System.Drawing.Point(75, 145)
        Me.chkNoInitialPrompt.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNoInitialPrompt.Name = "chkNoInitialPrompt"
        Me.chkNoInitialPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoInitialPrompt.Size = New System.Drawing.Size(215, 21)
        Me.chkNoInitialPrompt.TabIndex = 12
        Me.chkNoInitialPrompt.Text = "S&kip initial prompt"
        Me.ToolTip1.SetToolTip(Me.chkNoInitialPrompt, "Start search without initial prompt")
        Me.chkNoInitialPrompt.UseVisualStyleBackColor = False
        '
        'cmdGetout
        '
        Me.cmdGetout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdGetout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetout.Location = New System.Drawing.Point(85, 0)
        Me.cmdGetout.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGetout.Name = "cmdGetout"
        Me.cmdGetout.Size = New System.Drawing.Size(108, 31)
        Me.cmdGetout.TabIndex = 79
        Me.cmdGetout.Text = " Getout"
        Me.cmdGetout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdGetout, "Find getout")
        Me.cmdGetout.UseVisualStyleBackColor = False
        '
        'cmdExecute
        '
        Me.cmdExecute.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdExecute.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExecute.Location = New System.Drawing.Point(0, 42)
        Me.cmdExecute.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.Size = New System.Drawing.Size(193, 31)
        Me.cmdExecute.TabIndex = 78
        Me.cmdExecute.Text = "&Add to Sequence"
        Me.cmdExecute.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdExecute, "Add text to sequence")
        Me.cmdExecute.UseVisualStyleBackColor = False
        '
        'cmdSearchOther
        '
        Me.cmdSearchOther.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdSearchOther.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearchOther.Location = New System.Drawing.Point(209, 0)
        Me.cmdSearchOther.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSearchOther.Name = "cmdSearchOther"
        Me.cmdSearchOther.Size = New System.Drawing.Size(108, 31)
        Me.cmdSearchOther.TabIndex = 66
        Me.cmdSearchOther.Text = " Snapshot"
        Me.cmdSearchOther.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdSearchOther, "Find calls (via Snapshot Database)")
        Me.cmdSearchOther.UseVisualStyleBackColor = False
        '
        'cmdAfterOpen
        '
        Me.cmdAfterOpen.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAfterOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterOpen.Image = CType(resources.GetObject("cmdAfterOpen.Image"), System.Drawing.Image)
        Me.cmdAfterOpen.Location = New System.Drawing.Point(687, 74)
        Me.cmdAfterOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterOpen.Name = "cmdAfterOpen"
        Me.cmdAfterOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterOpen.TabIndex = 69
        Me.cmdAfterOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterOpen, "Show after formation")
        Me.cmdAfterOpen.UseVisualStyleBackColor = False
        '
        'cmdAfterClose
        '
        Me.cmdAfterClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAfterClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterClose.Image = CType(resources.GetObject("cmdAfterClose.Image"), System.Drawing.Image)
        Me.cmdAfterClose.Location = New System.Drawing.Point(648, 74)
        Me.cmdAfterClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterClose.Name = "cmdAfterClose"
        Me.cmdAfterClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterClose.TabIndex = 68
        Me.cmdAfterClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterClose, "Hide after formation")
        Me.cmdAfterClose.UseVisualStyleBackColor = False
        '
        'cmdFilterHeads
        '
        Me.cmdFilterHeads.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFilterHeads.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterHeads.Location = New System.Drawing.Point(206, 4)
        Me.cmdFilterHeads.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFilterHeads.Name = "cmdFilterHeads"
        Me.cmdFilterHeads.Size = New System.Drawing.Size(108, 31)
        Me.cmdFilterHeads.TabIndex = 131
        Me.cmdFilterHeads.Text = "Heads  F8"
        Me.cmdFilterHeads.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFilterHeads, "Filter by Heads, sort by Level, then select last row")
        Me.cmdFilterHeads.UseVisualStyleBackColor = False
        '
        'cmdFilterNDancer
        '
        Me.cmdFilterNDancer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFilterNDancer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterNDancer.Location = New System.Drawing.Point(324, 4)
        Me.cmdFilterNDancer.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFilterNDancer.Name = "cmdFilterNDancer"
        Me.cmdFilterNDancer.Size = New System.Drawing.Size(108, 31)
        Me.cmdFilterNDancer.TabIndex = 132
        Me.cmdFilterNDancer.Text = "N Dancer  F9"
        Me.cmdFilterNDancer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFilterNDancer, "Sort by Dancer, subsort by Level, then select last row")
        Me.cmdFilterNDancer.UseVisualStyleBackColor = False
        '
        'cmdFilterLevel
        '
        Me.cmdFilterLevel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFilterLevel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterLevel.Location = New System.Drawing.Point(455, 4)
        Me.cmdFilterLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFilterLevel.Name = "cmdFilterLevel"
        Me.cmdFilterLevel.Size = New System.Drawing.Size(108, 31)
        Me.cmdFilterLevel.TabIndex = 133
        Me.cmdFilterLevel.Text = "Level  F10"
        Me.cmdFilterLevel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFilterLevel, "Sort by Level, subsort by Call, then select last row")
        Me.cmdFilterLevel.UseVisualStyleBackColor = False
        '
        'GroupBoxUpperRight
        '
        Me.GroupBoxUpperRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdUseRangeEdit)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblF1)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblF4)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblF3)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblF2)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdEditList)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdResetList)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdClearSuffix)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdClearPrefix)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdStartSearch)
        Me.GroupBoxUpperRight.Controls.Add(Me.cmdClearAndStart2)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboSuffix)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboPrefix)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboMinLevel)
        Me.GroupBoxUpperRight.Controls.Add(Me.comboMaxLevel)
        Me.GroupBoxUpperRight.Controls.Add(Me.chkTryHeads)
        Me.GroupBoxUpperRight.Controls.Add(Me.chkUseList)
        Me.GroupBoxUpperRight.Controls.Add(Me.chkNoInitialPrompt)
        Me.GroupBoxUpperRight.Controls.Add(Me.chkFuzzy)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblSuffixHeader)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblPrefixHeader)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblTo)
        Me.GroupBoxUpperRight.Controls.Add(Me.lblLevelRangeHeader)
        Me.GroupBoxUpperRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxUpperRight.Location = New System.Drawing.Point(428, -9)
        Me.GroupBoxUpperRight.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxUpperRight.Name = "GroupBoxUpperRight"
        Me.GroupBoxUpperRight.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxUpperRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxUpperRight.Size = New System.Drawing.Size(459, 267)
        Me.GroupBoxUpperRight.TabIndex = 0
        Me.GroupBoxUpperRight.TabStop = False
        '
        'lblF1
        '
        Me.lblF1.BackColor = System.Drawing.Color.Transparent
        Me.lblF1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF1.Location = New System.Drawing.Point(36, 122)
        Me.lblF1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF1.Size = New System.Drawing.Size(33, 21)
        Me.lblF1.TabIndex = 117
        Me.lblF1.Text = "F1"
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblF4
        '
        Me.lblF4.BackColor = System.Drawing.Color.Transparent
        Me.lblF4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF4.Location = New System.Drawing.Point(36, 196)
        Me.lblF4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF4.Name = "lblF4"
        Me.lblF4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF4.Size = New System.Drawing.Size(33, 21)
        Me.lblF4.TabIndex = 116
        Me.lblF4.Text = "F4"
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblF3
        '
        Me.lblF3.BackColor = System.Drawing.Color.Transparent
        Me.lblF3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF3.Location = New System.Drawing.Point(36, 171)
        Me.lblF3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF3.Name = "lblF3"
        Me.lblF3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF3.Size = New System.Drawing.Size(33, 21)
        Me.lblF3.TabIndex = 115
        Me.lblF3.Text = "F3"
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblF2
        '
        Me.lblF2.BackColor = System.Drawing.Color.Transparent
        Me.lblF2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF2.Location = New System.Drawing.Point(36, 146)
        Me.lblF2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF2.Name = "lblF2"
        Me.lblF2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF2.Size = New System.Drawing.Size(33, 21)
        Me.lblF2.TabIndex = 114
        Me.lblF2.Text = "F2"
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdEditList
        '
        Me.cmdEditList.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditList.Location = New System.Drawing.Point(412, 188)
        Me.cmdEditList.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditList.Name = "cmdEditList"
        Me.cmdEditList.Size = New System.Drawing.Size(33, 31)
        Me.cmdEditList.TabIndex = 73
        Me.cmdEditList.UseVisualStyleBackColor = False
        '
        'cmdResetList
        '
        Me.cmdResetList.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdResetList.Location = New System.Drawing.Point(346, 188)
        Me.cmdResetList.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdResetList.Name = "cmdResetList"
        Me.cmdResetList.Size = New System.Drawing.Size(33, 31)
        Me.cmdResetList.TabIndex = 72
        Me.cmdResetList.UseVisualStyleBackColor = False
        '
        'cmdClearSuffix
        '
        Me.cmdClearSuffix.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClearSuffix.Location = New System.Drawing.Point(412, 47)
        Me.cmdClearSuffix.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearSuffix.Name = "cmdClearSuffix"
        Me.cmdClearSuffix.Size = New System.Drawing.Size(33, 31)
        Me.cmdClearSuffix.TabIndex = 71
        Me.cmdClearSuffix.UseVisualStyleBackColor = False
        '
        'cmdClearPrefix
        '
        Me.cmdClearPrefix.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClearPrefix.Location = New System.Drawing.Point(412, 14)
        Me.cmdClearPrefix.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearPrefix.Name = "cmdClearPrefix"
        Me.cmdClearPrefix.Size = New System.Drawing.Size(33, 31)
        Me.cmdClearPrefix.TabIndex = 70
        Me.cmdClearPrefix.UseVisualStyleBackColor = False
        '
        'cmdStartSearch
        '
        Me.cmdStartSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartSearch.Location = New System.Drawing.Point(75, 223)
        Me.cmdStartSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdStartSearch.Name = "cmdStartSearch"
        Me.cmdStartSearch.Size = New System.Drawing.Size(129, 31)
        Me.cmdStartSearch.TabIndex = 68
        Me.cmdStartSearch.Text = "&Start Search"
        Me.cmdStartSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdStartSearch.UseVisualStyleBackColor = False
        '
        'cmdClearAndStart2
        '
        Me.cmdClearAndStart2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearAndStart2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearAndStart2.Location = New System.Drawing.Point(212, 223)
        Me.cmdClearAndStart2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearAndStart2.Name = "cmdClearAndStart2"
        Me.cmdClearAndStart2.Size = New System.Drawing.Size(141, 31)
        Me.cmdClearAndStart2.TabIndex = 69
        Me.cmdClearAndStart2.Text = "Clear + Start"
        Me.cmdClearAndStart2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearAndStart2.UseVisualStyleBackColor = False
        '
        'comboSuffix
        '
        Me.comboSuffix.BackColor = System.Drawing.SystemColors.Window
        Me.comboSuffix.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboSuffix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboSuffix.Location = New System.Drawing.Point(75, 49)
        Me.comboSuffix.Margin = New System.Windows.Forms.Padding(4)
        Me.comboSuffix.Name = "comboSuffix"
        Me.comboSuffix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboSuffix.Size = New System.Drawing.Size(328, 28)
        Me.comboSuffix.TabIndex = 5
        Me.comboSuffix.Text = "comboSuffix"
        '
        'comboPrefix
        '
        Me.comboPrefix.BackColor = System.Drawing.SystemColors.Window
        Me.comboPrefix.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboPrefix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboPrefix.Location = New System.Drawing.Point(75, 15)
        Me.comboPrefix.Margin = New System.Windows.Forms.Padding(4)
        Me.comboPrefix.Name = "comboPrefix"
        Me.comboPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboPrefix.Size = New System.Drawing.Size(328, 28)
        Me.comboPrefix.TabIndex = 2
        Me.comboPrefix.Text = "comboPrefix"
        '
        'comboMinLevel
        '
        Me.comboMinLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinLevel.Location = New System.Drawing.Point(75, 84)
        Me.comboMinLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMinLevel.Name = "comboMinLevel"
        Me.comboMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinLevel.Size = New System.Drawing.Size(85, 28)
        Me.comboMinLevel.TabIndex = 8
        '
        'comboMaxLevel
        '
        Me.comboMaxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxLevel.Location = New System.Drawing.Point(203, 84)
        Me.comboMaxLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxLevel.Size = New System.Drawing.Size(85, 28)
        Me.comboMaxLevel.TabIndex = 10
        '
        'chkTryHeads
        '
        Me.chkTryHeads.BackColor = System.Drawing.Color.Transparent
        Me.chkTryHeads.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTryHeads.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTryHeads.Location = New System.Drawing.Point(75, 170)
        Me.chkTryHeads.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTryHeads.Name = "chkTryHeads"
        Me.chkTryHeads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTryHeads.Size = New System.Drawing.Size(300, 21)
        Me.chkTryHeads.TabIndex = 13
        Me.chkTryHeads.Text = "Try ""&Heads"" if squared set"
        Me.chkTryHeads.UseVisualStyleBackColor = False
        '
        'chkUseList
        '
        Me.chkUseList.BackColor = System.Drawing.Color.Transparent
        Me.chkUseList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseList.Location = New System.Drawing.Point(75, 194)
        Me.chkUseList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUseList.Name = "chkUseList"
        Me.chkUseList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseList.Size = New System.Drawing.Size(300, 21)
        Me.chkUseList.TabIndex = 14
        Me.chkUseList.Text = "Us&e list"
        Me.chkUseList.UseVisualStyleBackColor = False
        '
        'chkFuzzy
        '
        Me.chkFuzzy.BackColor = System.Drawing.Color.Transparent
        Me.chkFuzzy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFuzzy.Location = New System.Drawing.Point(75, 121)
        Me.chkFuzzy.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFuzzy.Name = "chkFuzzy"
        Me.chkFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFuzzy.Size = New System.Drawing.Size(257, 21)
        Me.chkFuzzy.TabIndex = 11
        Me.chkFuzzy.Text = "Allow &fuzzy matches"
        Me.chkFuzzy.UseVisualStyleBackColor = False
        '
        'lblSuffixHeader
        '
        Me.lblSuffixHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSuffixHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSuffixHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuffixHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuffixHeader.Location = New System.Drawing.Point(-64, 54)
        Me.lblSuffixHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSuffixHeader.Name = "lblSuffixHeader"
        Me.lblSuffixHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSuffixHeader.Size = New System.Drawing.Size(129, 31)
        Me.lblSuffixHeader.TabIndex = 4
        Me.lblSuffixHeader.Text = "Suffix:"
        Me.lblSuffixHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPrefixHeader
        '
        Me.lblPrefixHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPrefixHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrefixHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrefixHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrefixHeader.Location = New System.Drawing.Point(-64, MAX_N_HANDL)
        Me.lblPrefixHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrefixHeader.Name = "lblPrefixHeader"
        Me.lblPrefixHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrefixHeader.Size = New System.Drawing.Size(129, 31)
        Me.lblPrefixHeader.TabIndex = 1
        Me.lblPrefixHeader.Text = "&Prefix:"
        Me.lblPrefixHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(160, 89)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(44, 21)
        Me.lblTo.TabIndex = 9
        Me.lblTo.Text = "&to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLevelRangeHeader
        '
        Me.lblLevelRangeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelRangeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelRangeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelRangeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelRangeHeader.Location = New System.Drawing.Point(-43, 89)
        Me.lblLevelRangeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelRangeHeader.Name = "lblLevelRangeHeader"
        Me.lblLevelRangeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelRangeHeader.Size = New System.Drawing.Size(108, 21)
        Me.lblLevelRangeHeader.TabIndex = 7
        Me.lblLevelRangeHeader.Text = "&Level:"
        Me.lblLevelRangeHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAfter
        '
        Me.lblAfter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAfter.AutoSize = True
        Me.lblAfter.BackColor = System.Drawing.Color.Transparent
        Me.lblAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAfter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAfter.Location = New System.Drawing.Point(627, 191)
        Me.lblAfter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAfter.Name = "lblAfter"
        Me.lblAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAfter.Size = New System.Drawing.Size(38, 17)
        Me.lblAfter.TabIndex = 75
        Me.lblAfter.Text = "After"
        '
        'PictureAfter
        '
        Me.PictureAfter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureAfter.BackColor = System.Drawing.Color.White
        Me.PictureAfter.Location = New System.Drawing.Point(608, 180)
        Me.PictureAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureAfter.Name = "PictureAfter"
        Me.PictureAfter.Size = New System.Drawing.Size(133, 62)
        Me.PictureAfter.TabIndex = 74
        Me.PictureAfter.TabStop = False
        '
        'InProgressControl1
        '
        Me.InProgressControl1.BackColor = System.Drawing.SystemColors.Window
        Me.InProgressControl1.BorderVisible = True
        Me.InProgressControl1.CancelButtonVisible = True
        Me.InProgressControl1.CancelMsgboxCaption = ""
        Me.InProgressControl1.CancelPrompt = "Cancel processing?"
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
        Me.InProgressControl1.Location = New System.Drawing.Point(49, 105)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(265, 119)
        Me.InProgressControl1.TabIndex = 71
        Me.InProgressControl1.Visible = False
        '
        'panelBottom
        '
        Me.panelBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBottom.Controls.Add(Me.cmdFilterLevel)
        Me.panelBottom.Controls.Add(Me.cmdFilterNDancer)
        Me.panelBottom.Controls.Add(Me.cmdFilterHeads)
        Me.panelBottom.Controls.Add(Me.cmdGridCollapseAll)
        Me.panelBottom.Controls.Add(Me.PanelLowerRight)
        Me.panelBottom.Controls.Add(Me.cmdGridExpandAll)
        Me.panelBottom.Controls.Add(Me.lblAfter)
        Me.panelBottom.Controls.Add(Me.panelDefinitions)
        Me.panelBottom.Controls.Add(Me.PictureAfter)
        Me.panelBottom.Controls.Add(Me.cmdAfterOpen)
        Me.panelBottom.Controls.Add(Me.cmdAfterClose)
        Me.panelBottom.Controls.Add(Me.GridControl1)
        Me.panelBottom.Controls.Add(Me.GroupBoxFlagDef)
        Me.panelBottom.Controls.Add(Me.panelNeedToSortSnapshotDatabase)
        Me.panelBottom.Controls.Add(Me.Toolbar1)
        Me.panelBottom.Controls.Add(Me.lblHelpItalic)
        Me.panelBottom.Controls.Add(Me.lblNMatch)
        Me.panelBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBottom.Location = New System.Drawing.Point(0, 266)
        Me.panelBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBottom.Size = New System.Drawing.Size(780, 454)
        Me.panelBottom.TabIndex = 23
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(681, 122)
        Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridCollapseAll.TabIndex = 130
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'PanelLowerRight
        '
        Me.PanelLowerRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelLowerRight.Controls.Add(Me.cmdGetout)
        Me.PanelLowerRight.Controls.Add(Me.cmdExecute)
        Me.PanelLowerRight.Controls.Add(Me.cmdSearchOther)
        Me.PanelLowerRight.Controls.Add(Me.cmdClose)
        Me.PanelLowerRight.Location = New System.Drawing.Point(389, 262)
        Me.PanelLowerRight.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLowerRight.Name = "PanelLowerRight"
        Me.PanelLowerRight.Size = New System.Drawing.Size(317, 73)
        Me.PanelLowerRight.TabIndex = 78
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(209, 42)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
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
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(640, 122)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'panelDefinitions
        '
        Me.panelDefinitions.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelDefinitions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDefinitions.Controls.Add(Me.lblDefHidden)
        Me.panelDefinitions.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDefinitions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelDefinitions.Location = New System.Drawing.Point(343, 129)
        Me.panelDefinitions.Margin = New System.Windows.Forms.Padding(4)
        Me.panelDefinitions.Name = "panelDefinitions"
        Me.panelDefinitions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDefinitions.Size = New System.Drawing.Size(192, 100)
        Me.panelDefinitions.TabIndex = 70
        '
        'lblDefHidden
        '
        Me.lblDefHidden.AutoSize = True
        Me.lblDefHidden.BackColor = System.Drawing.Color.Transparent
        Me.lblDefHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefHidden.Location = New System.Drawing.Point(0, 0)
        Me.lblDefHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefHidden.Name = "lblDefHidden"
        Me.lblDefHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefHidden.Size = New System.Drawing.Size(89, 17)
        Me.lblDefHidden.TabIndex = 23
        Me.lblDefHidden.Text = "lblDefHidden"
        Me.lblDefHidden.Visible = False
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(83, 103)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(228, 192)
        Me.GridControl1.TabIndex = 52
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemove, Me.ToolStripMenuItem1, Me.mnuView})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(226, 58)
        '
        'mnuRemove
        '
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.Size = New System.Drawing.Size(225, 24)
        Me.mnuRemove.Text = "Remove item from list"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(222, 6)
        '
        'mnuView
        '
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(225, 24)
        Me.mnuView.Text = "View snapshot record"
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
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'GroupBoxFlagDef
        '
        Me.GroupBoxFlagDef.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBoxFlagDef.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxFlagDef.Controls.Add(Me.lblFlagDef)
        Me.GroupBoxFlagDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxFlagDef.Location = New System.Drawing.Point(160, 384)
        Me.GroupBoxFlagDef.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxFlagDef.Name = "GroupBoxFlagDef"
        Me.GroupBoxFlagDef.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFlagDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFlagDef.Size = New System.Drawing.Size(151, 50)
        Me.GroupBoxFlagDef.TabIndex = 34
        Me.GroupBoxFlagDef.TabStop = False
        Me.GroupBoxFlagDef.Text = FIELDNAME_FLAG_FUZZY
        '
        'lblFlagDef
        '
        Me.lblFlagDef.BackColor = System.Drawing.Color.Transparent
        Me.lblFlagDef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlagDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlagDef.Location = New System.Drawing.Point(21, 22)
        Me.lblFlagDef.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlagDef.Name = "lblFlagDef"
        Me.lblFlagDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlagDef.Size = New System.Drawing.Size(119, MAX_N_HANDL)
        Me.lblFlagDef.TabIndex = 35
        Me.lblFlagDef.Text = "lblFlagDef"
        '
        'panelNeedToSortSnapshotDatabase
        '
        Me.panelNeedToSortSnapshotDatabase.BackColor = System.Drawing.SystemColors.Info
        Me.panelNeedToSortSnapshotDatabase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelNeedToSortSnapshotDatabase.Controls.Add(Me.lblNeedToSort)
        Me.panelNeedToSortSnapshotDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNeedToSortSnapshotDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelNeedToSortSnapshotDatabase.Location = New System.Drawing.Point(0, 69)
        Me.panelNeedToSortSnapshotDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.panelNeedToSortSnapshotDatabase.Name = "panelNeedToSortSnapshotDatabase"
        Me.panelNeedToSortSnapshotDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNeedToSortSnapshotDatabase.Size = New System.Drawing.Size(501, 26)
        Me.panelNeedToSortSnapshotDatabase.TabIndex = 45
        Me.panelNeedToSortSnapshotDatabase.TabStop = True
        '
        'lblNeedToSort
        '
        Me.lblNeedToSort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNeedToSort.AutoSize = True
        Me.lblNeedToSort.BackColor = System.Drawing.SystemColors.Info
        Me.lblNeedToSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNeedToSort.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblNeedToSort.Location = New System.Drawing.Point(11, 2)
        Me.lblNeedToSort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNeedToSort.Name = "lblNeedToSort"
        Me.lblNeedToSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNeedToSort.Size = New System.Drawing.Size(486, 17)
        Me.lblNeedToSort.TabIndex = 46
        Me.lblNeedToSort.Text = " To speed up searching for calls, the Snapshot Database should be sorted. "
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 48
        '
        'lblHelpItalic
        '
        Me.lblHelpItalic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblHelpItalic.AutoSize = True
        Me.lblHelpItalic.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpItalic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelpItalic.Location = New System.Drawing.Point(32, 433)
        Me.lblHelpItalic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpItalic.Name = "lblHelpItalic"
        Me.lblHelpItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpItalic.Size = New System.Drawing.Size(127, 17)
        Me.lblHelpItalic.TabIndex = 51
        Me.lblHelpItalic.Text = "Italic = fuzzy match"
        '
        'lblNMatch
        '
        Me.lblNMatch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNMatch.BackColor = System.Drawing.Color.Transparent
        Me.lblNMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNMatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNMatch.Location = New System.Drawing.Point(610, 32)
        Me.lblNMatch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNMatch.Name = "lblNMatch"
        Me.lblNMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNMatch.Size = New System.Drawing.Size(108, 21)
        Me.lblNMatch.TabIndex = 38
        Me.lblNMatch.Text = "lblNMatch"
        Me.lblNMatch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pictureFtt
        '
        Me.pictureFtt.BackColor = System.Drawing.SystemColors.Control
        Me.pictureFtt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureFtt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictureFtt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictureFtt.Location = New System.Drawing.Point(203, 30)
        Me.pictureFtt.Margin = New System.Windows.Forms.Padding(4)
        Me.pictureFtt.Name = "pictureFtt"
        Me.pictureFtt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictureFtt.Size = New System.Drawing.Size(107, 40)
        Me.pictureFtt.TabIndex = 40
        Me.pictureFtt.TabStop = False
        '
        'PictureBefore
        '
        Me.PictureBefore.BackColor = System.Drawing.Color.White
        Me.PictureBefore.Location = New System.Drawing.Point(23, 14)
        Me.PictureBefore.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBefore.Name = "PictureBefore"
        Me.PictureBefore.Size = New System.Drawing.Size(133, 62)
        Me.PictureBefore.TabIndex = 75
        Me.PictureBefore.TabStop = False
        '
        'rtfPreviousCall
        '
        Me.rtfPreviousCall.Location = New System.Drawing.Point(227, 76)
        Me.rtfPreviousCall.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfPreviousCall.Multiline = False
        Me.rtfPreviousCall.Name = "rtfPreviousCall"
        Me.rtfPreviousCall.ReadOnly = True
        Me.rtfPreviousCall.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfPreviousCall.Size = New System.Drawing.Size(149, 30)
        Me.rtfPreviousCall.TabIndex = 77
        Me.rtfPreviousCall.TabStop = False
        Me.rtfPreviousCall.Text = "rtfPreviousCall"
        '
        'lblPreviousCallHeader
        '
        Me.lblPreviousCallHeader.AutoSize = True
        Me.lblPreviousCallHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviousCallHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreviousCallHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviousCallHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPreviousCallHeader.Location = New System.Drawing.Point(24, 76)
        Me.lblPreviousCallHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPreviousCallHeader.Name = "lblPreviousCallHeader"
        Me.lblPreviousCallHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreviousCallHeader.Size = New System.Drawing.Size(120, 17)
        Me.lblPreviousCallHeader.TabIndex = 76
        Me.lblPreviousCallHeader.Text = "Previous call = "
        '
        'lblPreviousCall
        '
        Me.lblPreviousCall.AutoSize = True
        Me.lblPreviousCall.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreviousCall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreviousCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPreviousCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPreviousCall.Location = New System.Drawing.Point(317, 54)
        Me.lblPreviousCall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPreviousCall.Name = "lblPreviousCall"
        Me.lblPreviousCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPreviousCall.Size = New System.Drawing.Size(102, 19)
        Me.lblPreviousCall.TabIndex = 78
        Me.lblPreviousCall.Text = "lblPreviousCall"
        Me.lblPreviousCall.Visible = False
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'cmdUseRangeEdit
        '
        Me.cmdUseRangeEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdUseRangeEdit.Location = New System.Drawing.Point(379, 188)
        Me.cmdUseRangeEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUseRangeEdit.Name = "cmdUseRangeEdit"
        Me.cmdUseRangeEdit.Size = New System.Drawing.Size(33, 31)
        Me.cmdUseRangeEdit.TabIndex = 118
        Me.cmdUseRangeEdit.UseVisualStyleBackColor = False
        '
        'frmSnapShowMeViaPandC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(939, 750)
        Me.Controls.Add(Me.lblPreviousCall)
        Me.Controls.Add(Me.rtfPreviousCall)
        Me.Controls.Add(Me.lblPreviousCallHeader)
        Me.Controls.Add(Me.PictureBefore)
        Me.Controls.Add(Me.GroupBoxUpperRight)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.pictureFtt)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 24)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSnapShowMeViaPandC"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSnapShowMeViaPandC"
        Me.GroupBoxUpperRight.ResumeLayout(False)
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.PanelLowerRight.ResumeLayout(False)
        Me.panelDefinitions.ResumeLayout(False)
        Me.panelDefinitions.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFlagDef.ResumeLayout(False)
        Me.panelNeedToSortSnapshotDatabase.ResumeLayout(False)
        Me.panelNeedToSortSnapshotDatabase.PerformLayout()
        CType(Me.pictureFtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
