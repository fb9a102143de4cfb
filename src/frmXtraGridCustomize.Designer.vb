Imports csds2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXtraGridCustomize
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXtraGridCustomize))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.chkSpanAvailableWidth = New System.Windows.Forms.CheckBox
        Me.chkWordWrap = New System.Windows.Forms.CheckBox
        Me.cmdColPositions = New System.Windows.Forms.Button
        Me.cmdFontSize = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.chkShowFindPanel = New System.Windows.Forms.CheckBox
        Me.chkShowGroupPanel = New System.Windows.Forms.CheckBox
        Me.chkShowNavigationPanel = New System.Windows.Forms.CheckBox
        Me.cmdBestFit = New System.Windows.Forms.Button
        Me.GroupBoxGroups = New System.Windows.Forms.GroupBox
        Me.cmdGroupClear = New System.Windows.Forms.Button
        Me.cmdCollapseAll = New System.Windows.Forms.Button
        Me.cmdExpandAll = New System.Windows.Forms.Button
        Me.GroupBoxColumns = New System.Windows.Forms.GroupBox
        Me.cmdShowAll = New System.Windows.Forms.Button
        Me.cmdDefaultAll = New System.Windows.Forms.Button
        Me.cmdFilterClear = New System.Windows.Forms.Button
        Me.GroupBoxPanels = New System.Windows.Forms.GroupBox
        Me.chkShowColumnFilters = New System.Windows.Forms.CheckBox
        Me.chkShowPreviewSections = New System.Windows.Forms.CheckBox
        Me.cmdHelpFind = New System.Windows.Forms.Button
        Me.GroupBoxMisc = New System.Windows.Forms.GroupBox
        Me.cmdReport = New System.Windows.Forms.Button
        Me.DomainUpDown1 = New System.Windows.Forms.DomainUpDown
        Me.cmdAdvancedFilter = New System.Windows.Forms.Button
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.cmdFontSizeHeader = New System.Windows.Forms.Button
        Me.cmdFontSizeGroupRow = New System.Windows.Forms.Button
        Me.cmdPreviewFont = New System.Windows.Forms.Button
        Me.GroupBoxGroups.SuspendLayout()
        Me.GroupBoxColumns.SuspendLayout()
        Me.GroupBoxPanels.SuspendLayout()
        Me.GroupBoxMisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(404, 520)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "  &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'chkSpanAvailableWidth
        '
        Me.chkSpanAvailableWidth.AutoSize = True
        Me.chkSpanAvailableWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpanAvailableWidth.Location = New System.Drawing.Point(29, 32)
        Me.chkSpanAvailableWidth.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSpanAvailableWidth.Name = "chkSpanAvailableWidth"
        Me.chkSpanAvailableWidth.Size = New System.Drawing.Size(159, 21)
        Me.chkSpanAvailableWidth.TabIndex = 0
        Me.chkSpanAvailableWidth.Text = "Span available width"
        Me.chkSpanAvailableWidth.UseVisualStyleBackColor = True
        '
        'chkWordWrap
        '
        Me.chkWordWrap.AutoSize = True
        Me.chkWordWrap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWordWrap.Location = New System.Drawing.Point(29, 60)
        Me.chkWordWrap.Margin = New System.Windows.Forms.Padding(4)
        Me.chkWordWrap.Name = "chkWordWrap"
        Me.chkWordWrap.Size = New System.Drawing.Size(98, 21)
        Me.chkWordWrap.TabIndex = 1
        Me.chkWordWrap.Text = "Word wrap"
        Me.chkWordWrap.UseVisualStyleBackColor = True
        '
        'cmdColPositions
        '
        Me.cmdColPositions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdColPositions.Image = CType(resources.GetObject("cmdColPositions.Image"), System.Drawing.Image)
        Me.cmdColPositions.Location = New System.Drawing.Point(29, 128)
        Me.cmdColPositions.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdColPositions.Name = "cmdColPositions"
        Me.cmdColPositions.Size = New System.Drawing.Size(188, 31)
        Me.cmdColPositions.TabIndex = 3
        Me.cmdColPositions.Text = "  Modify Columns"
        Me.cmdColPositions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdColPositions.UseVisualStyleBackColor = True
        '
        'cmdFontSize
        '
        Me.cmdFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontSize.Image = CType(resources.GetObject("cmdFontSize.Image"), System.Drawing.Image)
        Me.cmdFontSize.Location = New System.Drawing.Point(29, 76)
        Me.cmdFontSize.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFontSize.Name = "cmdFontSize"
        Me.cmdFontSize.Size = New System.Drawing.Size(129, 31)
        Me.cmdFontSize.TabIndex = 1
        Me.cmdFontSize.Text = " Font Size"
        Me.cmdFontSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFontSize.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.Location = New System.Drawing.Point(29, 155)
        Me.cmdExport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(129, 31)
        Me.cmdExport.TabIndex = 5
        Me.cmdExport.Text = "  Export..."
        Me.cmdExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'chkShowFindPanel
        '
        Me.chkShowFindPanel.AutoSize = True
        Me.chkShowFindPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowFindPanel.Location = New System.Drawing.Point(29, 32)
        Me.chkShowFindPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowFindPanel.Name = "chkShowFindPanel"
        Me.chkShowFindPanel.Size = New System.Drawing.Size(57, 21)
        Me.chkShowFindPanel.TabIndex = 0
        Me.chkShowFindPanel.Text = "Find"
        Me.chkShowFindPanel.UseVisualStyleBackColor = True
        '
        'chkShowGroupPanel
        '
        Me.chkShowGroupPanel.AutoSize = True
        Me.chkShowGroupPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowGroupPanel.Location = New System.Drawing.Point(29, 60)
        Me.chkShowGroupPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowGroupPanel.Name = "chkShowGroupPanel"
        Me.chkShowGroupPanel.Size = New System.Drawing.Size(90, 21)
        Me.chkShowGroupPanel.TabIndex = 2
        Me.chkShowGroupPanel.Text = "Group By"
        Me.chkShowGroupPanel.UseVisualStyleBackColor = True
        '
        'chkShowNavigationPanel
        '
        Me.chkShowNavigationPanel.AutoSize = True
        Me.chkShowNavigationPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowNavigationPanel.Location = New System.Drawing.Point(29, 117)
        Me.chkShowNavigationPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowNavigationPanel.Name = "chkShowNavigationPanel"
        Me.chkShowNavigationPanel.Size = New System.Drawing.Size(86, 21)
        Me.chkShowNavigationPanel.TabIndex = 4
        Me.chkShowNavigationPanel.Text = "Navigate"
        Me.chkShowNavigationPanel.UseVisualStyleBackColor = True
        '
        'cmdBestFit
        '
        Me.cmdBestFit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBestFit.Image = CType(resources.GetObject("cmdBestFit.Image"), System.Drawing.Image)
        Me.cmdBestFit.Location = New System.Drawing.Point(29, 90)
        Me.cmdBestFit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBestFit.Name = "cmdBestFit"
        Me.cmdBestFit.Size = New System.Drawing.Size(188, 31)
        Me.cmdBestFit.TabIndex = 2
        Me.cmdBestFit.Text = " Best Fit - All Columns"
        Me.cmdBestFit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBestFit.UseVisualStyleBackColor = True
        '
        'GroupBoxGroups
        '
        Me.GroupBoxGroups.Controls.Add(Me.cmdGroupClear)
        Me.GroupBoxGroups.Controls.Add(Me.cmdCollapseAll)
        Me.GroupBoxGroups.Controls.Add(Me.cmdExpandAll)
        Me.GroupBoxGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxGroups.Location = New System.Drawing.Point(275, 15)
        Me.GroupBoxGroups.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxGroups.Name = "GroupBoxGroups"
        Me.GroupBoxGroups.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxGroups.Size = New System.Drawing.Size(237, 159)
        Me.GroupBoxGroups.TabIndex = 2
        Me.GroupBoxGroups.TabStop = False
        Me.GroupBoxGroups.Text = "Groups"
        '
        'cmdGroupClear
        '
        Me.cmdGroupClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGroupClear.Image = CType(resources.GetObject("cmdGroupClear.Image"), System.Drawing.Image)
        Me.cmdGroupClear.Location = New System.Drawing.Point(29, 112)
        Me.cmdGroupClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGroupClear.Name = "cmdGroupClear"
        Me.cmdGroupClear.Size = New System.Drawing.Size(129, 31)
        Me.cmdGroupClear.TabIndex = 2
        Me.cmdGroupClear.Text = "  Clear"
        Me.cmdGroupClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGroupClear.UseVisualStyleBackColor = True
        '
        'cmdCollapseAll
        '
        Me.cmdCollapseAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCollapseAll.Image = CType(resources.GetObject("cmdCollapseAll.Image"), System.Drawing.Image)
        Me.cmdCollapseAll.Location = New System.Drawing.Point(29, 74)
        Me.cmdCollapseAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCollapseAll.Name = "cmdCollapseAll"
        Me.cmdCollapseAll.Size = New System.Drawing.Size(129, 31)
        Me.cmdCollapseAll.TabIndex = 1
        Me.cmdCollapseAll.Text = "  Collapse All"
        Me.cmdCollapseAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCollapseAll.UseVisualStyleBackColor = True
        '
        'cmdExpandAll
        '
        Me.cmdExpandAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExpandAll.Image = CType(resources.GetObject("cmdExpandAll.Image"), System.Drawing.Image)
        Me.cmdExpandAll.Location = New System.Drawing.Point(29, 36)
        Me.cmdExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExpandAll.Name = "cmdExpandAll"
        Me.cmdExpandAll.Size = New System.Drawing.Size(129, 31)
        Me.cmdExpandAll.TabIndex = 0
        Me.cmdExpandAll.Text = "  Expand All"
        Me.cmdExpandAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExpandAll.UseVisualStyleBackColor = True
        '
        'GroupBoxColumns
        '
        Me.GroupBoxColumns.Controls.Add(Me.cmdShowAll)
        Me.GroupBoxColumns.Controls.Add(Me.cmdDefaultAll)
        Me.GroupBoxColumns.Controls.Add(Me.chkWordWrap)
        Me.GroupBoxColumns.Controls.Add(Me.chkSpanAvailableWidth)
        Me.GroupBoxColumns.Controls.Add(Me.cmdBestFit)
        Me.GroupBoxColumns.Controls.Add(Me.cmdColPositions)
        Me.GroupBoxColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxColumns.Location = New System.Drawing.Point(16, 15)
        Me.GroupBoxColumns.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxColumns.Name = "GroupBoxColumns"
        Me.GroupBoxColumns.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxColumns.Size = New System.Drawing.Size(237, 258)
        Me.GroupBoxColumns.TabIndex = 0
        Me.GroupBoxColumns.TabStop = False
        Me.GroupBoxColumns.Text = "Columns"
        '
        'cmdShowAll
        '
        Me.cmdShowAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowAll.Image = CType(resources.GetObject("cmdShowAll.Image"), System.Drawing.Image)
        Me.cmdShowAll.Location = New System.Drawing.Point(29, 204)
        Me.cmdShowAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShowAll.Name = "cmdShowAll"
        Me.cmdShowAll.Size = New System.Drawing.Size(188, 31)
        Me.cmdShowAll.TabIndex = 5
        Me.cmdShowAll.Text = "  Show All"
        Me.cmdShowAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdShowAll.UseVisualStyleBackColor = True
        '
        'cmdDefaultAll
        '
        Me.cmdDefaultAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefaultAll.Image = CType(resources.GetObject("cmdDefaultAll.Image"), System.Drawing.Image)
        Me.cmdDefaultAll.Location = New System.Drawing.Point(29, 166)
        Me.cmdDefaultAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDefaultAll.Name = "cmdDefaultAll"
        Me.cmdDefaultAll.Size = New System.Drawing.Size(188, 31)
        Me.cmdDefaultAll.TabIndex = 4
        Me.cmdDefaultAll.Text = "  Default All"
        Me.cmdDefaultAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefaultAll.UseVisualStyleBackColor = True
        '
        'cmdFilterClear
        '
        Me.cmdFilterClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFilterClear.Image = CType(resources.GetObject("cmdFilterClear.Image"), System.Drawing.Image)
        Me.cmdFilterClear.Location = New System.Drawing.Point(29, 194)
        Me.cmdFilterClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFilterClear.Name = "cmdFilterClear"
        Me.cmdFilterClear.Size = New System.Drawing.Size(129, 31)
        Me.cmdFilterClear.TabIndex = 6
        Me.cmdFilterClear.Text = "  Clear Filters"
        Me.cmdFilterClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFilterClear.UseVisualStyleBackColor = True
        '
        'GroupBoxPanels
        '
        Me.GroupBoxPanels.Controls.Add(Me.chkShowColumnFilters)
        Me.GroupBoxPanels.Controls.Add(Me.chkShowPreviewSections)
        Me.GroupBoxPanels.Controls.Add(Me.cmdHelpFind)
        Me.GroupBoxPanels.Controls.Add(Me.chkShowFindPanel)
        Me.GroupBoxPanels.Controls.Add(Me.chkShowGroupPanel)
        Me.GroupBoxPanels.Controls.Add(Me.chkShowNavigationPanel)
        Me.GroupBoxPanels.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxPanels.Location = New System.Drawing.Point(275, 193)
        Me.GroupBoxPanels.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxPanels.Name = "GroupBoxPanels"
        Me.GroupBoxPanels.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxPanels.Size = New System.Drawing.Size(237, 186)
        Me.GroupBoxPanels.TabIndex = 3
        Me.GroupBoxPanels.TabStop = False
        Me.GroupBoxPanels.Text = "Panels"
        '
        'chkShowColumnFilters
        '
        Me.chkShowColumnFilters.AutoSize = True
        Me.chkShowColumnFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowColumnFilters.Location = New System.Drawing.Point(29, 89)
        Me.chkShowColumnFilters.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowColumnFilters.Name = "chkShowColumnFilters"
        Me.chkShowColumnFilters.Size = New System.Drawing.Size(119, 21)
        Me.chkShowColumnFilters.TabIndex = 3
        Me.chkShowColumnFilters.Text = "Column Filters"
        Me.chkShowColumnFilters.UseVisualStyleBackColor = True
        '
        'chkShowPreviewSections
        '
        Me.chkShowPreviewSections.AutoSize = True
        Me.chkShowPreviewSections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPreviewSections.Location = New System.Drawing.Point(29, 145)
        Me.chkShowPreviewSections.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowPreviewSections.Name = "chkShowPreviewSections"
        Me.chkShowPreviewSections.Size = New System.Drawing.Size(137, 21)
        Me.chkShowPreviewSections.TabIndex = 5
        Me.chkShowPreviewSections.Text = "Preview Sections"
        Me.chkShowPreviewSections.UseVisualStyleBackColor = True
        '
        'cmdHelpFind
        '
        Me.cmdHelpFind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelpFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelpFind.Image = CType(resources.GetObject("cmdHelpFind.Image"), System.Drawing.Image)
        Me.cmdHelpFind.Location = New System.Drawing.Point(184, 26)
        Me.cmdHelpFind.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelpFind.Name = "cmdHelpFind"
        Me.cmdHelpFind.Size = New System.Drawing.Size(31, 31)
        Me.cmdHelpFind.TabIndex = 1
        Me.cmdHelpFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHelpFind.UseVisualStyleBackColor = False
        '
        'GroupBoxMisc
        '
        Me.GroupBoxMisc.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxMisc.Controls.Add(Me.cmdReport)
        Me.GroupBoxMisc.Controls.Add(Me.DomainUpDown1)
        Me.GroupBoxMisc.Controls.Add(Me.cmdAdvancedFilter)
        Me.GroupBoxMisc.Controls.Add(Me.lblFontSize)
        Me.GroupBoxMisc.Controls.Add(Me.cmdFilterClear)
        Me.GroupBoxMisc.Controls.Add(Me.cmdFontSize)
        Me.GroupBoxMisc.Controls.Add(Me.cmdExport)
        Me.GroupBoxMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxMisc.Location = New System.Drawing.Point(16, 293)
        Me.GroupBoxMisc.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxMisc.Name = "GroupBoxMisc"
        Me.GroupBoxMisc.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxMisc.Size = New System.Drawing.Size(237, 245)
        Me.GroupBoxMisc.TabIndex = 1
        Me.GroupBoxMisc.TabStop = False
        Me.GroupBoxMisc.Text = "Miscellaneous"
        '
        'cmdReport
        '
        Me.cmdReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReport.Image = CType(resources.GetObject("cmdReport.Image"), System.Drawing.Image)
        Me.cmdReport.Location = New System.Drawing.Point(29, 115)
        Me.cmdReport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(129, 31)
        Me.cmdReport.TabIndex = 4
        Me.cmdReport.Text = "Report..."
        Me.cmdReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReport.UseVisualStyleBackColor = True
        '
        'DomainUpDown1
        '
        Me.DomainUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DomainUpDown1.Location = New System.Drawing.Point(209, 78)
        Me.DomainUpDown1.Margin = New System.Windows.Forms.Padding(4)
        Me.DomainUpDown1.Name = "DomainUpDown1"
        Me.DomainUpDown1.Size = New System.Drawing.Size(23, 30)
        Me.DomainUpDown1.TabIndex = 3
        Me.DomainUpDown1.Text = "DomainUpDown1"
        '
        'cmdAdvancedFilter
        '
        Me.cmdAdvancedFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdvancedFilter.Image = CType(resources.GetObject("cmdAdvancedFilter.Image"), System.Drawing.Image)
        Me.cmdAdvancedFilter.Location = New System.Drawing.Point(29, 38)
        Me.cmdAdvancedFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAdvancedFilter.Name = "cmdAdvancedFilter"
        Me.cmdAdvancedFilter.Size = New System.Drawing.Size(129, 31)
        Me.cmdAdvancedFilter.TabIndex = 0
        Me.cmdAdvancedFilter.Text = " Filter Editor"
        Me.cmdAdvancedFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAdvancedFilter.UseVisualStyleBackColor = True
        '
        'lblFontSize
        '
        Me.lblFontSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblFontSize.Location = New System.Drawing.Point(157, 75)
        Me.lblFontSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(52, 46)
        Me.lblFontSize.TabIndex = 2
        Me.lblFontSize.Text = "lblFontSize"
        Me.lblFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdFontSizeHeader
        '
        Me.cmdFontSizeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontSizeHeader.Image = CType(resources.GetObject("cmdFontSizeHeader.Image"), System.Drawing.Image)
        Me.cmdFontSizeHeader.Location = New System.Drawing.Point(275, 392)
        Me.cmdFontSizeHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFontSizeHeader.Name = "cmdFontSizeHeader"
        Me.cmdFontSizeHeader.Size = New System.Drawing.Size(196, 31)
        Me.cmdFontSizeHeader.TabIndex = 4
        Me.cmdFontSizeHeader.Text = " Header Font Size"
        Me.cmdFontSizeHeader.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFontSizeHeader.UseVisualStyleBackColor = True
        '
        'cmdFontSizeGroupRow
        '
        Me.cmdFontSizeGroupRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontSizeGroupRow.Image = CType(resources.GetObject("cmdFontSizeGroupRow.Image"), System.Drawing.Image)
        Me.cmdFontSizeGroupRow.Location = New System.Drawing.Point(275, 431)
        Me.cmdFontSizeGroupRow.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFontSizeGroupRow.Name = "cmdFontSizeGroupRow"
        Me.cmdFontSizeGroupRow.Size = New System.Drawing.Size(196, 31)
        Me.cmdFontSizeGroupRow.TabIndex = 5
        Me.cmdFontSizeGroupRow.Text = " Group Row Font Size"
        Me.cmdFontSizeGroupRow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFontSizeGroupRow.UseVisualStyleBackColor = True
        '
        'cmdPreviewFont
        '
        Me.cmdPreviewFont.Location = New System.Drawing.Point(275, 469)
        Me.cmdPreviewFont.Name = "cmdPreviewFont"
        Me.cmdPreviewFont.Size = New System.Drawing.Size(196, 31)
        Me.cmdPreviewFont.TabIndex = 6
        Me.cmdPreviewFont.Text = "Preview Font and Colors"
        Me.cmdPreviewFont.UseVisualStyleBackColor = True
        '
        'frmXtraGridCustomize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(528, 564)
        Me.Controls.Add(Me.cmdPreviewFont)
        Me.Controls.Add(Me.cmdFontSizeGroupRow)
        Me.Controls.Add(Me.cmdFontSizeHeader)
        Me.Controls.Add(Me.GroupBoxMisc)
        Me.Controls.Add(Me.GroupBoxPanels)
        Me.Controls.Add(Me.GroupBoxColumns)
        Me.Controls.Add(Me.GroupBoxGroups)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXtraGridCustomize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmXtraGridCustomize"
        Me.GroupBoxGroups.ResumeLayout(False)
        Me.GroupBoxColumns.ResumeLayout(False)
        Me.GroupBoxColumns.PerformLayout()
        Me.GroupBoxPanels.ResumeLayout(False)
        Me.GroupBoxPanels.PerformLayout()
        Me.GroupBoxMisc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents chkSpanAvailableWidth As System.Windows.Forms.CheckBox
    Friend WithEvents chkWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents cmdColPositions As System.Windows.Forms.Button
    Friend WithEvents cmdFontSize As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents chkShowFindPanel As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowGroupPanel As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowNavigationPanel As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBestFit As System.Windows.Forms.Button
    Friend WithEvents GroupBoxGroups As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdExpandAll As System.Windows.Forms.Button
    Friend WithEvents cmdGroupClear As System.Windows.Forms.Button
    Friend WithEvents GroupBoxColumns As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFilterClear As System.Windows.Forms.Button
    Friend WithEvents GroupBoxPanels As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxMisc As System.Windows.Forms.GroupBox
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents cmdDefaultAll As System.Windows.Forms.Button
    Friend WithEvents cmdHelpFind As System.Windows.Forms.Button
    Friend WithEvents chkShowPreviewSections As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowColumnFilters As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdvancedFilter As System.Windows.Forms.Button
    Friend WithEvents cmdShowAll As System.Windows.Forms.Button
    Friend WithEvents DomainUpDown1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents cmdFontSizeHeader As System.Windows.Forms.Button
    Friend WithEvents cmdFontSizeGroupRow As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewFont As System.Windows.Forms.Button
    Friend WithEvents cmdReport As System.Windows.Forms.Button
End Class
