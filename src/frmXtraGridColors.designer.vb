<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXtraGridColors
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblSample As System.Windows.Forms.Label
	Public WithEvents LocalImageList As System.Windows.Forms.ImageList
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXtraGridColors))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDefaultAll = New System.Windows.Forms.Button()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.LocalImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdFilterPanelBack = New System.Windows.Forms.Button()
        Me.cmdFilterPanelFore = New System.Windows.Forms.Button()
        Me.cmdAutoFilterRowBack = New System.Windows.Forms.Button()
        Me.cmdFixedColumnsBack = New System.Windows.Forms.Button()
        Me.cmdGroupingBack = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cmdGroupingFore = New System.Windows.Forms.Button()
        Me.lblForeground = New System.Windows.Forms.Label()
        Me.lblBackground = New System.Windows.Forms.Label()
        Me.lblFixedColumns = New System.Windows.Forms.Label()
        Me.lblGrouping = New System.Windows.Forms.Label()
        Me.lblFilterPanel = New System.Windows.Forms.Label()
        Me.lblColumnFilters = New System.Windows.Forms.Label()
        Me.cmdFixedColumnsFore = New System.Windows.Forms.Button()
        Me.cmdAutoFilterRowFore = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.Label()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDefaultAll
        '
        Me.cmdDefaultAll.Image = CType(resources.GetObject("cmdDefaultAll.Image"), System.Drawing.Image)
        Me.cmdDefaultAll.Location = New System.Drawing.Point(20, 431)
        Me.cmdDefaultAll.Name = "cmdDefaultAll"
        Me.cmdDefaultAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdDefaultAll.TabIndex = 16
        Me.cmdDefaultAll.Text = "&Default All"
        Me.cmdDefaultAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDefaultAll, "Set all colors to their default value")
        Me.cmdDefaultAll.UseVisualStyleBackColor = True
        '
        'lblSample
        '
        Me.lblSample.AutoSize = True
        Me.lblSample.BackColor = System.Drawing.SystemColors.Control
        Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSample.Location = New System.Drawing.Point(12, 161)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSample.Size = New System.Drawing.Size(75, 13)
        Me.lblSample.TabIndex = 14
        Me.lblSample.Text = "Sample Grid"
        '
        'LocalImageList
        '
        Me.LocalImageList.ImageStream = CType(resources.GetObject("LocalImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LocalImageList.TransparentColor = System.Drawing.Color.Empty
        Me.LocalImageList.Images.SetKeyName(0, "Find16.ico")
        Me.LocalImageList.Images.SetKeyName(1, "Delete16.ico")
        Me.LocalImageList.Images.SetKeyName(2, "sort16.ico")
        Me.LocalImageList.Images.SetKeyName(3, "Clear16.ico")
        Me.LocalImageList.Images.SetKeyName(4, "SUN16.ICO")
        Me.LocalImageList.Images.SetKeyName(5, "Edit16.ico")
        Me.LocalImageList.Images.SetKeyName(6, "MultiLine16.ico")
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(470, 431)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(371, 431)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "Save"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdFilterPanelBack
        '
        Me.cmdFilterPanelBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterPanelBack.Location = New System.Drawing.Point(146, 79)
        Me.cmdFilterPanelBack.Name = "cmdFilterPanelBack"
        Me.cmdFilterPanelBack.Size = New System.Drawing.Size(81, 23)
        Me.cmdFilterPanelBack.TabIndex = 9
        Me.cmdFilterPanelBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFilterPanelBack.UseVisualStyleBackColor = False
        '
        'cmdFilterPanelFore
        '
        Me.cmdFilterPanelFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilterPanelFore.Location = New System.Drawing.Point(244, 79)
        Me.cmdFilterPanelFore.Name = "cmdFilterPanelFore"
        Me.cmdFilterPanelFore.Size = New System.Drawing.Size(81, 23)
        Me.cmdFilterPanelFore.TabIndex = 10
        Me.cmdFilterPanelFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFilterPanelFore.UseVisualStyleBackColor = False
        '
        'cmdAutoFilterRowBack
        '
        Me.cmdAutoFilterRowBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAutoFilterRowBack.Location = New System.Drawing.Point(146, 103)
        Me.cmdAutoFilterRowBack.Name = "cmdAutoFilterRowBack"
        Me.cmdAutoFilterRowBack.Size = New System.Drawing.Size(81, 23)
        Me.cmdAutoFilterRowBack.TabIndex = 12
        Me.cmdAutoFilterRowBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAutoFilterRowBack.UseVisualStyleBackColor = False
        '
        'cmdFixedColumnsBack
        '
        Me.cmdFixedColumnsBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFixedColumnsBack.Location = New System.Drawing.Point(146, 31)
        Me.cmdFixedColumnsBack.Name = "cmdFixedColumnsBack"
        Me.cmdFixedColumnsBack.Size = New System.Drawing.Size(81, 23)
        Me.cmdFixedColumnsBack.TabIndex = 3
        Me.cmdFixedColumnsBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFixedColumnsBack.UseVisualStyleBackColor = False
        '
        'cmdGroupingBack
        '
        Me.cmdGroupingBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGroupingBack.Location = New System.Drawing.Point(146, 55)
        Me.cmdGroupingBack.Name = "cmdGroupingBack"
        Me.cmdGroupingBack.Size = New System.Drawing.Size(81, 23)
        Me.cmdGroupingBack.TabIndex = 6
        Me.cmdGroupingBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGroupingBack.UseVisualStyleBackColor = False
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(39, 191)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(507, 223)
        Me.GridControl1.TabIndex = 15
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
        'cmdGroupingFore
        '
        Me.cmdGroupingFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGroupingFore.Location = New System.Drawing.Point(244, 55)
        Me.cmdGroupingFore.Name = "cmdGroupingFore"
        Me.cmdGroupingFore.Size = New System.Drawing.Size(81, 23)
        Me.cmdGroupingFore.TabIndex = 7
        Me.cmdGroupingFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGroupingFore.UseVisualStyleBackColor = False
        '
        'lblForeground
        '
        Me.lblForeground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeground.Location = New System.Drawing.Point(244, 11)
        Me.lblForeground.Name = "lblForeground"
        Me.lblForeground.Size = New System.Drawing.Size(81, 13)
        Me.lblForeground.TabIndex = 1
        Me.lblForeground.Text = "Foreground"
        Me.lblForeground.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBackground
        '
        Me.lblBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackground.Location = New System.Drawing.Point(146, 11)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.Size = New System.Drawing.Size(81, 13)
        Me.lblBackground.TabIndex = 0
        Me.lblBackground.Text = "Background"
        Me.lblBackground.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixedColumns
        '
        Me.lblFixedColumns.AutoSize = True
        Me.lblFixedColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedColumns.Location = New System.Drawing.Point(36, 36)
        Me.lblFixedColumns.Name = "lblFixedColumns"
        Me.lblFixedColumns.Size = New System.Drawing.Size(87, 13)
        Me.lblFixedColumns.TabIndex = 2
        Me.lblFixedColumns.Text = "Fixed columns"
        '
        'lblGrouping
        '
        Me.lblGrouping.AutoSize = True
        Me.lblGrouping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrouping.Location = New System.Drawing.Point(36, 60)
        Me.lblGrouping.Name = "lblGrouping"
        Me.lblGrouping.Size = New System.Drawing.Size(58, 13)
        Me.lblGrouping.TabIndex = 5
        Me.lblGrouping.Text = "Grouping"
        '
        'lblFilterPanel
        '
        Me.lblFilterPanel.AutoSize = True
        Me.lblFilterPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterPanel.Location = New System.Drawing.Point(36, 84)
        Me.lblFilterPanel.Name = "lblFilterPanel"
        Me.lblFilterPanel.Size = New System.Drawing.Size(70, 13)
        Me.lblFilterPanel.TabIndex = 8
        Me.lblFilterPanel.Text = "Filter panel"
        '
        'lblColumnFilters
        '
        Me.lblColumnFilters.AutoSize = True
        Me.lblColumnFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnFilters.Location = New System.Drawing.Point(36, 108)
        Me.lblColumnFilters.Name = "lblColumnFilters"
        Me.lblColumnFilters.Size = New System.Drawing.Size(83, 13)
        Me.lblColumnFilters.TabIndex = 11
        Me.lblColumnFilters.Text = "Column filters"
        '
        'cmdFixedColumnsFore
        '
        Me.cmdFixedColumnsFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFixedColumnsFore.Location = New System.Drawing.Point(244, 31)
        Me.cmdFixedColumnsFore.Name = "cmdFixedColumnsFore"
        Me.cmdFixedColumnsFore.Size = New System.Drawing.Size(81, 23)
        Me.cmdFixedColumnsFore.TabIndex = 4
        Me.cmdFixedColumnsFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFixedColumnsFore.UseVisualStyleBackColor = False
        '
        'cmdAutoFilterRowFore
        '
        Me.cmdAutoFilterRowFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAutoFilterRowFore.Location = New System.Drawing.Point(244, 103)
        Me.cmdAutoFilterRowFore.Name = "cmdAutoFilterRowFore"
        Me.cmdAutoFilterRowFore.Size = New System.Drawing.Size(81, 23)
        Me.cmdAutoFilterRowFore.TabIndex = 13
        Me.cmdAutoFilterRowFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAutoFilterRowFore.UseVisualStyleBackColor = False
        '
        'lblHelp
        '
        Me.lblHelp.BackColor = System.Drawing.SystemColors.Control
        Me.lblHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelp.Location = New System.Drawing.Point(146, 142)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(179, 31)
        Me.lblHelp.TabIndex = 19
        Me.lblHelp.Text = " Click on a button above" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  to change color" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmXtraGridColors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 472)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cmdAutoFilterRowFore)
        Me.Controls.Add(Me.cmdFixedColumnsFore)
        Me.Controls.Add(Me.lblColumnFilters)
        Me.Controls.Add(Me.lblFilterPanel)
        Me.Controls.Add(Me.lblGrouping)
        Me.Controls.Add(Me.lblFixedColumns)
        Me.Controls.Add(Me.lblBackground)
        Me.Controls.Add(Me.lblForeground)
        Me.Controls.Add(Me.cmdGroupingFore)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.cmdFilterPanelBack)
        Me.Controls.Add(Me.cmdFilterPanelFore)
        Me.Controls.Add(Me.cmdAutoFilterRowBack)
        Me.Controls.Add(Me.cmdFixedColumnsBack)
        Me.Controls.Add(Me.cmdGroupingBack)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdDefaultAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXtraGridColors"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "XtraGridColors_frm"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdDefaultAll As System.Windows.Forms.Button
	Friend WithEvents cmdFilterPanelBack As System.Windows.Forms.Button
	Friend WithEvents cmdFilterPanelFore As System.Windows.Forms.Button
	Friend WithEvents cmdAutoFilterRowBack As System.Windows.Forms.Button
	Friend WithEvents cmdFixedColumnsBack As System.Windows.Forms.Button
	Friend WithEvents cmdGroupingBack As System.Windows.Forms.Button
	Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
	Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
	Friend WithEvents cmdGroupingFore As System.Windows.Forms.Button
	Friend WithEvents lblForeground As System.Windows.Forms.Label
	Friend WithEvents lblBackground As System.Windows.Forms.Label
	Friend WithEvents lblFixedColumns As System.Windows.Forms.Label
	Friend WithEvents lblGrouping As System.Windows.Forms.Label
	Friend WithEvents lblFilterPanel As System.Windows.Forms.Label
	Friend WithEvents lblColumnFilters As System.Windows.Forms.Label
	Friend WithEvents cmdFixedColumnsFore As System.Windows.Forms.Button
	Friend WithEvents cmdAutoFilterRowFore As System.Windows.Forms.Button
	Friend WithEvents lblHelp As System.Windows.Forms.Label

#End Region
End Class
