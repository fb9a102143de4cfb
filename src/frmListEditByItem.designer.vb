<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmListEditByItem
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
	Public WithEvents PanelMainButtons As System.Windows.Forms.Panel
	Public WithEvents GroupBoxLevels As System.Windows.Forms.GroupBox
	Public WithEvents txtUseCount As System.Windows.Forms.TextBox
	Public WithEvents lblHelp As System.Windows.Forms.Label
	Public WithEvents lblMax As System.Windows.Forms.Label
	Public WithEvents lblUseCountHeader As System.Windows.Forms.Label
	Public WithEvents lblItemHeader As System.Windows.Forms.Label
	Public WithEvents lblItem As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.PanelMainButtons = New System.Windows.Forms.Panel
Me.cmdMainSetAll = New System.Windows.Forms.Button
Me.cmdMainClearAll = New System.Windows.Forms.Button
Me.cmdMainInvertAll = New System.Windows.Forms.Button
Me.cmdUseCountClear = New System.Windows.Forms.Button
Me.GroupBoxLevels = New System.Windows.Forms.GroupBox
Me.cmdLevelSetAll = New System.Windows.Forms.Button
Me.cmdLevelClearAll = New System.Windows.Forms.Button
Me.cmdLevelInvertAll = New System.Windows.Forms.Button
Me.txtUseCount = New System.Windows.Forms.TextBox
Me.cmdCancel = New System.Windows.Forms.Button
Me.cmdOK = New System.Windows.Forms.Button
Me.lblHelp = New System.Windows.Forms.Label
Me.lblMax = New System.Windows.Forms.Label
Me.lblUseCountHeader = New System.Windows.Forms.Label
Me.lblItemHeader = New System.Windows.Forms.Label
Me.lblItem = New System.Windows.Forms.Label
Me.GridControl1 = New DevExpress.XtraGrid.GridControl
Me.popupGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.mnuSetSelected = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
Me.mnuClearSelected = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
Me.mnuInvertSelected = New System.Windows.Forms.ToolStripMenuItem
Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
Me.Toolbar1 = New System.Windows.Forms.ToolStrip
Me.cmdPrimaryLevels = New System.Windows.Forms.Button
Me.txtListName = New System.Windows.Forms.TextBox
Me.txtDescription = New System.Windows.Forms.TextBox
Me.lblListNameHeader = New System.Windows.Forms.Label
Me.lblDescriptionHeader = New System.Windows.Forms.Label
Me.PanelMainButtons.SuspendLayout()
Me.GroupBoxLevels.SuspendLayout()
CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit
Me.popupGrid.SuspendLayout()
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit
Me.SuspendLayout()
'
'PanelMainButtons
'
Me.PanelMainButtons.BackColor = System.Drawing.Color.Transparent
Me.PanelMainButtons.Controls.Add(Me.cmdMainSetAll)
Me.PanelMainButtons.Controls.Add(Me.cmdMainClearAll)
Me.PanelMainButtons.Controls.Add(Me.cmdMainInvertAll)
Me.PanelMainButtons.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelMainButtons.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelMainButtons.Location = New System.Drawing.Point(360, 101)
Me.PanelMainButtons.Margin = New System.Windows.Forms.Padding(4)
Me.PanelMainButtons.Name = "PanelMainButtons"
Me.PanelMainButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelMainButtons.Size = New System.Drawing.Size(342, 31)
Me.PanelMainButtons.TabIndex = 17
Me.PanelMainButtons.Text = "PanelMainButtons"
'
'cmdMainSetAll
'
Me.cmdMainSetAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdMainSetAll.Location = New System.Drawing.Point(0, 0)
Me.cmdMainSetAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdMainSetAll.Name = "cmdMainSetAll"
Me.cmdMainSetAll.Size = New System.Drawing.Size(108, 31)
Me.cmdMainSetAll.TabIndex = 0
Me.cmdMainSetAll.Text = "Set All"
Me.cmdMainSetAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdMainSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdMainSetAll.UseVisualStyleBackColor = false
'
'cmdMainClearAll
'
Me.cmdMainClearAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdMainClearAll.Location = New System.Drawing.Point(116, -1)
Me.cmdMainClearAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdMainClearAll.Name = "cmdMainClearAll"
Me.cmdMainClearAll.Size = New System.Drawing.Size(108, 31)
Me.cmdMainClearAll.TabIndex = 1
Me.cmdMainClearAll.Text = "Clear All"
Me.cmdMainClearAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdMainClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdMainClearAll.UseVisualStyleBackColor = false
'
'cmdMainInvertAll
'
Me.cmdMainInvertAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdMainInvertAll.Location = New System.Drawing.Point(232, 0)
Me.cmdMainInvertAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdMainInvertAll.Name = "cmdMainInvertAll"
Me.cmdMainInvertAll.Size = New System.Drawing.Size(108, 31)
Me.cmdMainInvertAll.TabIndex = 2
Me.cmdMainInvertAll.Text = "Invert All"
Me.cmdMainInvertAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdMainInvertAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdMainInvertAll.UseVisualStyleBackColor = false
'
'cmdUseCountClear
'
Me.cmdUseCountClear.BackColor = System.Drawing.SystemColors.Control
Me.cmdUseCountClear.Location = New System.Drawing.Point(648, 429)
Me.cmdUseCountClear.Margin = New System.Windows.Forms.Padding(4)
Me.cmdUseCountClear.Name = "cmdUseCountClear"
Me.cmdUseCountClear.Size = New System.Drawing.Size(33, 31)
Me.cmdUseCountClear.TabIndex = 6
Me.cmdUseCountClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdUseCountClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdUseCountClear.UseVisualStyleBackColor = false
'
'GroupBoxLevels
'
Me.GroupBoxLevels.BackColor = System.Drawing.Color.Transparent
Me.GroupBoxLevels.Controls.Add(Me.cmdLevelSetAll)
Me.GroupBoxLevels.Controls.Add(Me.cmdLevelClearAll)
Me.GroupBoxLevels.Controls.Add(Me.cmdLevelInvertAll)
Me.GroupBoxLevels.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.GroupBoxLevels.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxLevels.Location = New System.Drawing.Point(18, 475)
Me.GroupBoxLevels.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxLevels.Name = "GroupBoxLevels"
Me.GroupBoxLevels.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxLevels.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxLevels.Size = New System.Drawing.Size(566, 166)
Me.GroupBoxLevels.TabIndex = 8
Me.GroupBoxLevels.TabStop = false
Me.GroupBoxLevels.Text = "Levels to show above"
'
'cmdLevelSetAll
'
Me.cmdLevelSetAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdLevelSetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdLevelSetAll.Location = New System.Drawing.Point(208, 0)
Me.cmdLevelSetAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdLevelSetAll.Name = "cmdLevelSetAll"
Me.cmdLevelSetAll.Size = New System.Drawing.Size(108, 31)
Me.cmdLevelSetAll.TabIndex = 0
Me.cmdLevelSetAll.Text = "Set All"
Me.cmdLevelSetAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdLevelSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdLevelSetAll.UseVisualStyleBackColor = false
'
'cmdLevelClearAll
'
Me.cmdLevelClearAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdLevelClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdLevelClearAll.Location = New System.Drawing.Point(324, 0)
Me.cmdLevelClearAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdLevelClearAll.Name = "cmdLevelClearAll"
Me.cmdLevelClearAll.Size = New System.Drawing.Size(108, 31)
Me.cmdLevelClearAll.TabIndex = 1
Me.cmdLevelClearAll.Text = "Clear All"
Me.cmdLevelClearAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdLevelClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdLevelClearAll.UseVisualStyleBackColor = false
'
'cmdLevelInvertAll
'
Me.cmdLevelInvertAll.BackColor = System.Drawing.SystemColors.Control
Me.cmdLevelInvertAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdLevelInvertAll.Location = New System.Drawing.Point(440, 0)
Me.cmdLevelInvertAll.Margin = New System.Windows.Forms.Padding(4)
Me.cmdLevelInvertAll.Name = "cmdLevelInvertAll"
Me.cmdLevelInvertAll.Size = New System.Drawing.Size(108, 31)
Me.cmdLevelInvertAll.TabIndex = 2
Me.cmdLevelInvertAll.Text = "Invert All"
Me.cmdLevelInvertAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdLevelInvertAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdLevelInvertAll.UseVisualStyleBackColor = false
'
'txtUseCount
'
Me.txtUseCount.AcceptsReturn = true
Me.txtUseCount.BackColor = System.Drawing.SystemColors.Window
Me.txtUseCount.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtUseCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtUseCount.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtUseCount.Location = New System.Drawing.Point(573, 429)
Me.txtUseCount.Margin = New System.Windows.Forms.Padding(4)
Me.txtUseCount.MaxLength = 5
Me.txtUseCount.Name = "txtUseCount"
Me.txtUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtUseCount.Size = New System.Drawing.Size(75, 26)
Me.txtUseCount.TabIndex = 5
Me.txtUseCount.Text = "txtUseCount"
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.Location = New System.Drawing.Point(648, 593)
Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
Me.cmdCancel.TabIndex = 10
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdCancel.UseVisualStyleBackColor = false
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.Location = New System.Drawing.Point(648, 554)
Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.Size = New System.Drawing.Size(108, 31)
Me.cmdOK.TabIndex = 9
Me.cmdOK.Text = "&OK"
Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdOK.UseVisualStyleBackColor = false
'
'lblHelp
'
Me.lblHelp.AutoSize = true
Me.lblHelp.BackColor = System.Drawing.Color.Transparent
Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblHelp.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHelp.Location = New System.Drawing.Point(73, 101)
Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblHelp.Name = "lblHelp"
Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp.Size = New System.Drawing.Size(223, 25)
Me.lblHelp.TabIndex = 0
Me.lblHelp.Text = "Checked items are in list"
'
'lblMax
'
Me.lblMax.BackColor = System.Drawing.Color.Transparent
Me.lblMax.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMax.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMax.Location = New System.Drawing.Point(573, 459)
Me.lblMax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblMax.Name = "lblMax"
Me.lblMax.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMax.Size = New System.Drawing.Size(87, 21)
Me.lblMax.TabIndex = 7
Me.lblMax.Text = "lblMax"
'
'lblUseCountHeader
'
Me.lblUseCountHeader.BackColor = System.Drawing.Color.Transparent
Me.lblUseCountHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblUseCountHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblUseCountHeader.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblUseCountHeader.Location = New System.Drawing.Point(573, 410)
Me.lblUseCountHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblUseCountHeader.Name = "lblUseCountHeader"
Me.lblUseCountHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblUseCountHeader.Size = New System.Drawing.Size(108, 21)
Me.lblUseCountHeader.TabIndex = 4
Me.lblUseCountHeader.Text = "&Use count"
'
'lblItemHeader
'
Me.lblItemHeader.BackColor = System.Drawing.Color.Transparent
Me.lblItemHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblItemHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblItemHeader.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblItemHeader.Location = New System.Drawing.Point(18, 406)
Me.lblItemHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblItemHeader.Name = "lblItemHeader"
Me.lblItemHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblItemHeader.Size = New System.Drawing.Size(108, 21)
Me.lblItemHeader.TabIndex = 2
Me.lblItemHeader.Text = "Text"
'
'lblItem
'
Me.lblItem.BackColor = System.Drawing.SystemColors.Info
Me.lblItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblItem.Cursor = System.Windows.Forms.Cursors.Default
Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblItem.ForeColor = System.Drawing.SystemColors.InfoText
Me.lblItem.Location = New System.Drawing.Point(18, 426)
Me.lblItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblItem.Name = "lblItem"
Me.lblItem.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblItem.Size = New System.Drawing.Size(353, 31)
Me.lblItem.TabIndex = 3
Me.lblItem.Text = "lblItem"
'
'GridControl1
'
Me.GridControl1.ContextMenuStrip = Me.popupGrid
Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
Me.GridControl1.Location = New System.Drawing.Point(18, 139)
Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = false
Me.GridControl1.MainView = Me.GridView1
Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
Me.GridControl1.Name = "GridControl1"
Me.GridControl1.Size = New System.Drawing.Size(663, 266)
Me.GridControl1.TabIndex = 1
Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
'
'popupGrid
'
Me.popupGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetSelected, Me.ToolStripMenuItem1, Me.mnuClearSelected, Me.ToolStripMenuItem2, Me.mnuInvertSelected})
Me.popupGrid.Name = "popupGrid"
Me.popupGrid.Size = New System.Drawing.Size(177, 88)
'
'mnuSetSelected
'
Me.mnuSetSelected.Name = "mnuSetSelected"
Me.mnuSetSelected.Size = New System.Drawing.Size(176, 24)
Me.mnuSetSelected.Text = "Set Selected"
'
'ToolStripMenuItem1
'
Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
Me.ToolStripMenuItem1.Size = New System.Drawing.Size(173, 6)
'
'mnuClearSelected
'
Me.mnuClearSelected.Name = "mnuClearSelected"
Me.mnuClearSelected.Size = New System.Drawing.Size(176, 24)
Me.mnuClearSelected.Text = "Clear Selected"
'
'ToolStripMenuItem2
'
Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
Me.ToolStripMenuItem2.Size = New System.Drawing.Size(173, 6)
'
'mnuInvertSelected
'
Me.mnuInvertSelected.Name = "mnuInvertSelected"
Me.mnuInvertSelected.Size = New System.Drawing.Size(176, 24)
Me.mnuInvertSelected.Text = "Invert Selected"
'
'GridView1
'
Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
Me.GridView1.Appearance.EvenRow.Options.UseBackColor = true
Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = true
Me.GridView1.Appearance.EvenRow.Options.UseForeColor = true
Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
Me.GridView1.GridControl = Me.GridControl1
Me.GridView1.Name = "GridView1"
Me.GridView1.OptionsCustomization.AllowFilter = false
Me.GridView1.OptionsCustomization.AllowSort = false
Me.GridView1.OptionsView.AllowHtmlDrawHeaders = true
'
'Toolbar1
'
Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
Me.Toolbar1.Location = New System.Drawing.Point(9, 101)
Me.Toolbar1.Name = "Toolbar1"
Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
Me.Toolbar1.TabIndex = 18
'
'cmdPrimaryLevels
'
Me.cmdPrimaryLevels.BackColor = System.Drawing.SystemColors.Control
Me.cmdPrimaryLevels.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPrimaryLevels.Location = New System.Drawing.Point(648, 468)
Me.cmdPrimaryLevels.Margin = New System.Windows.Forms.Padding(4)
Me.cmdPrimaryLevels.Name = "cmdPrimaryLevels"
Me.cmdPrimaryLevels.Size = New System.Drawing.Size(108, 71)
Me.cmdPrimaryLevels.TabIndex = 29
Me.cmdPrimaryLevels.Text = " Select  Primary Levels"
Me.cmdPrimaryLevels.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdPrimaryLevels.UseVisualStyleBackColor = false
'
'txtListName
'
Me.txtListName.Enabled = false
Me.txtListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtListName.Location = New System.Drawing.Point(121, 13)
Me.txtListName.Margin = New System.Windows.Forms.Padding(4)
Me.txtListName.Name = "txtListName"
Me.txtListName.Size = New System.Drawing.Size(149, 26)
Me.txtListName.TabIndex = 33
Me.txtListName.Text = "txtListName"
'
'txtDescription
'
Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtDescription.Location = New System.Drawing.Point(121, 47)
Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
Me.txtDescription.Name = "txtDescription"
Me.txtDescription.Size = New System.Drawing.Size(463, 26)
Me.txtDescription.TabIndex = 32
Me.txtDescription.Text = "txtDescription"
'
'lblListNameHeader
'
Me.lblListNameHeader.AutoSize = true
Me.lblListNameHeader.BackColor = System.Drawing.Color.Transparent
Me.lblListNameHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblListNameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblListNameHeader.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblListNameHeader.Location = New System.Drawing.Point(75, 19)
Me.lblListNameHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblListNameHeader.Name = "lblListNameHeader"
Me.lblListNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblListNameHeader.Size = New System.Drawing.Size(34, 17)
Me.lblListNameHeader.TabIndex = 30
Me.lblListNameHeader.Text = "List"
'
'lblDescriptionHeader
'
Me.lblDescriptionHeader.AutoSize = true
Me.lblDescriptionHeader.BackColor = System.Drawing.Color.Transparent
Me.lblDescriptionHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDescriptionHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDescriptionHeader.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblDescriptionHeader.Location = New System.Drawing.Point(23, 51)
Me.lblDescriptionHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblDescriptionHeader.Name = "lblDescriptionHeader"
Me.lblDescriptionHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDescriptionHeader.Size = New System.Drawing.Size(90, 17)
Me.lblDescriptionHeader.TabIndex = 31
Me.lblDescriptionHeader.Text = "Description"
'
'frmListEditByItem
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(829, 657)
Me.Controls.Add(Me.txtListName)
Me.Controls.Add(Me.txtDescription)
Me.Controls.Add(Me.lblListNameHeader)
Me.Controls.Add(Me.lblDescriptionHeader)
Me.Controls.Add(Me.cmdPrimaryLevels)
Me.Controls.Add(Me.Toolbar1)
Me.Controls.Add(Me.GridControl1)
Me.Controls.Add(Me.PanelMainButtons)
Me.Controls.Add(Me.cmdUseCountClear)
Me.Controls.Add(Me.GroupBoxLevels)
Me.Controls.Add(Me.txtUseCount)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.lblHelp)
Me.Controls.Add(Me.lblMax)
Me.Controls.Add(Me.lblUseCountHeader)
Me.Controls.Add(Me.lblItemHeader)
Me.Controls.Add(Me.lblItem)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.KeyPreview = true
Me.Location = New System.Drawing.Point(4, 23)
Me.Margin = New System.Windows.Forms.Padding(4)
Me.MinimizeBox = false
Me.Name = "frmListEditByItem"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "frmListEditByItem"
Me.PanelMainButtons.ResumeLayout(false)
Me.GroupBoxLevels.ResumeLayout(false)
CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit
Me.popupGrid.ResumeLayout(false)
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
    Friend WithEvents cmdMainSetAll As System.Windows.Forms.Button
    Friend WithEvents cmdMainClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdMainInvertAll As System.Windows.Forms.Button
    Friend WithEvents cmdUseCountClear As System.Windows.Forms.Button
    Friend WithEvents cmdLevelSetAll As System.Windows.Forms.Button
    Friend WithEvents cmdLevelClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdLevelInvertAll As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdPrimaryLevels As System.Windows.Forms.Button
    Friend WithEvents txtListName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents lblListNameHeader As System.Windows.Forms.Label
    Public WithEvents lblDescriptionHeader As System.Windows.Forms.Label
    Friend WithEvents popupGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSetSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInvertSelected As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
