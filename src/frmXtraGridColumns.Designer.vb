<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXtraGridColumns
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
	Public WithEvents txtWidth As System.Windows.Forms.TextBox
	Public WithEvents lblWidthRange As System.Windows.Forms.Label
	Public WithEvents lblWidth As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXtraGridColumns))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdDefault = New System.Windows.Forms.Button
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdDefaultAll = New System.Windows.Forms.Button
		Me.cmdMoveUp = New System.Windows.Forms.Button
		Me.cmdMoveDown = New System.Windows.Forms.Button
		Me.cmdMoveTop = New System.Windows.Forms.Button
		Me.cmdMoveBottom = New System.Windows.Forms.Button
		Me.txtWidth = New System.Windows.Forms.TextBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdReset = New System.Windows.Forms.Button
		Me.lblWidthRange = New System.Windows.Forms.Label
		Me.lblWidth = New System.Windows.Forms.Label
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.GifImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.chkFixed = New System.Windows.Forms.CheckBox
		Me.PanelBottomLeft = New System.Windows.Forms.Panel
		Me.lblF5 = New System.Windows.Forms.Label
		Me.lblF1 = New System.Windows.Forms.Label
		Me.chkVisible = New System.Windows.Forms.CheckBox
		Me.PanelCheckboxes = New System.Windows.Forms.Panel
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelBottomLeft.SuspendLayout()
		Me.PanelCheckboxes.SuspendLayout()
		Me.SuspendLayout()
		' 
		'cmdDefault
		' 
		Me.cmdDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDefault.Location = New System.Drawing.Point(154, 3)
		Me.cmdDefault.Name = "cmdDefault"
		Me.cmdDefault.Size = New System.Drawing.Size(59, 22)
		Me.cmdDefault.TabIndex = 4
		Me.cmdDefault.Text = "default"
		Me.ToolTip1.SetToolTip(Me.cmdDefault, "Set field width to default width")
		Me.cmdDefault.UseVisualStyleBackColor = True
		' 
		'cmdApply
		' 
		Me.cmdApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdApply.Image = DirectCast(resources.GetObject("cmdApply.Image"), System.Drawing.Image)
		Me.cmdApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdApply.Location = New System.Drawing.Point(230, 392)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.Size = New System.Drawing.Size(81, 25)
		Me.cmdApply.TabIndex = 6
		Me.cmdApply.Text = "  &Apply"
		Me.cmdApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdApply, "Apply changes to grid")
		Me.cmdApply.UseVisualStyleBackColor = True
		' 
		'cmdDefaultAll
		' 
		Me.cmdDefaultAll.Image = DirectCast(resources.GetObject("cmdDefaultAll.Image"), System.Drawing.Image)
		Me.cmdDefaultAll.Location = New System.Drawing.Point(88, 58)
		Me.cmdDefaultAll.Name = "cmdDefaultAll"
		Me.cmdDefaultAll.Size = New System.Drawing.Size(81, 25)
		Me.cmdDefaultAll.TabIndex = 6
		Me.cmdDefaultAll.Text = "&Default All"
		Me.cmdDefaultAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdDefaultAll, "Set all fields to their default size and location")
		Me.cmdDefaultAll.UseVisualStyleBackColor = True
		' 
		'cmdMoveUp
		' 
		Me.cmdMoveUp.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdMoveUp.Image = DirectCast(resources.GetObject("cmdMoveUp.Image"), System.Drawing.Image)
		Me.cmdMoveUp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdMoveUp.Location = New System.Drawing.Point(352, 78)
		Me.cmdMoveUp.Name = "cmdMoveUp"
		Me.cmdMoveUp.Size = New System.Drawing.Size(46, 40)
		Me.cmdMoveUp.TabIndex = 2
		Me.cmdMoveUp.Text = "Prev"
		Me.cmdMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ToolTip1.SetToolTip(Me.cmdMoveUp, "Move to Previous  (F11)")
		Me.cmdMoveUp.UseVisualStyleBackColor = True
		' 
		'cmdMoveDown
		' 
		Me.cmdMoveDown.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdMoveDown.Image = DirectCast(resources.GetObject("cmdMoveDown.Image"), System.Drawing.Image)
		Me.cmdMoveDown.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdMoveDown.Location = New System.Drawing.Point(352, 124)
		Me.cmdMoveDown.Name = "cmdMoveDown"
		Me.cmdMoveDown.Size = New System.Drawing.Size(46, 40)
		Me.cmdMoveDown.TabIndex = 3
		Me.cmdMoveDown.Text = "Next"
		Me.cmdMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdMoveDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ToolTip1.SetToolTip(Me.cmdMoveDown, "Move to Next  (F12)")
		Me.cmdMoveDown.UseVisualStyleBackColor = True
		' 
		'cmdMoveTop
		' 
		Me.cmdMoveTop.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdMoveTop.Image = DirectCast(resources.GetObject("cmdMoveTop.Image"), System.Drawing.Image)
		Me.cmdMoveTop.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdMoveTop.Location = New System.Drawing.Point(352, 32)
		Me.cmdMoveTop.Name = "cmdMoveTop"
		Me.cmdMoveTop.Size = New System.Drawing.Size(46, 40)
		Me.cmdMoveTop.TabIndex = 1
		Me.cmdMoveTop.Text = "First"
		Me.cmdMoveTop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdMoveTop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ToolTip1.SetToolTip(Me.cmdMoveTop, "Move to First  (Ctrl+F11)")
		Me.cmdMoveTop.UseVisualStyleBackColor = True
		' 
		'cmdMoveBottom
		' 
		Me.cmdMoveBottom.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdMoveBottom.Image = DirectCast(resources.GetObject("cmdMoveBottom.Image"), System.Drawing.Image)
		Me.cmdMoveBottom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdMoveBottom.Location = New System.Drawing.Point(352, 170)
		Me.cmdMoveBottom.Name = "cmdMoveBottom"
		Me.cmdMoveBottom.Size = New System.Drawing.Size(46, 40)
		Me.cmdMoveBottom.TabIndex = 4
		Me.cmdMoveBottom.Text = "Last"
		Me.cmdMoveBottom.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdMoveBottom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.ToolTip1.SetToolTip(Me.cmdMoveBottom, "Move to Last  (Ctrl+F12)")
		Me.cmdMoveBottom.UseVisualStyleBackColor = True
		' 
		'txtWidth
		' 
		Me.txtWidth.AcceptsReturn = True
		Me.txtWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWidth.Location = New System.Drawing.Point(91, 3)
		Me.txtWidth.MaxLength = 3
		Me.txtWidth.Name = "txtWidth"
		Me.txtWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWidth.Size = New System.Drawing.Size(57, 22)
		Me.txtWidth.TabIndex = 1
		Me.txtWidth.Text = "txtW"
		' 
		'cmdClose
		' 
		Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.cmdClose.Image = DirectCast(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
		Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdClose.Location = New System.Drawing.Point(317, 392)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(81, 25)
		Me.cmdClose.TabIndex = 7
		Me.cmdClose.Text = "  &Close"
		Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdClose.UseVisualStyleBackColor = True
		' 
		'cmdReset
		' 
		Me.cmdReset.Image = DirectCast(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
		Me.cmdReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdReset.Location = New System.Drawing.Point(1, 58)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.Size = New System.Drawing.Size(81, 25)
		Me.cmdReset.TabIndex = 5
		Me.cmdReset.Text = "  &Reset All"
		Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdReset.UseVisualStyleBackColor = True
		' 
		'lblWidthRange
		' 
		Me.lblWidthRange.BackColor = System.Drawing.Color.Transparent
		Me.lblWidthRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWidthRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWidthRange.Location = New System.Drawing.Point(91, 26)
		Me.lblWidthRange.Name = "lblWidthRange"
		Me.lblWidthRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWidthRange.Size = New System.Drawing.Size(57, 17)
		Me.lblWidthRange.TabIndex = 3
		Me.lblWidthRange.Text = "1 to 999"
		Me.lblWidthRange.TextAlign = System.Drawing.ContentAlignment.TopCenter
		' 
		'lblWidth
		' 
		Me.lblWidth.BackColor = System.Drawing.Color.Transparent
		Me.lblWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWidth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWidth.Location = New System.Drawing.Point(4, 8)
		Me.lblWidth.Name = "lblWidth"
		Me.lblWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWidth.Size = New System.Drawing.Size(84, 23)
		Me.lblWidth.TabIndex = 0
		Me.lblWidth.Text = "&Width (pixels)"
		' 
		'GridControl1
		' 
		Me.GridControl1.Location = New System.Drawing.Point(8, 8)
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(179, 133)
		Me.GridControl1.TabIndex = 0
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		' 
		'GridView1
		' 
		Me.GridView1.GridControl = Me.GridControl1
		Me.GridView1.Name = "GridView1"
		' 
		'Timer1
		' 
		Me.Timer1.Interval = 20
		' 
		'GifImageList
		' 
		Me.GifImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.GifImageList.ImageSize = New System.Drawing.Size(16, 16)
		Me.GifImageList.TransparentColor = System.Drawing.Color.Transparent
		' 
		'chkFixed
		' 
		Me.chkFixed.AutoSize = True
		Me.chkFixed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFixed.Location = New System.Drawing.Point(134, 2)
		Me.chkFixed.Name = "chkFixed"
		Me.chkFixed.Size = New System.Drawing.Size(82, 17)
		Me.chkFixed.TabIndex = 5
		Me.chkFixed.Text = "Fixed Left"
		Me.chkFixed.UseVisualStyleBackColor = True
		' 
		'PanelBottomLeft
		' 
		Me.PanelBottomLeft.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.PanelBottomLeft.Controls.Add(Me.cmdDefaultAll)
		Me.PanelBottomLeft.Controls.Add(Me.lblWidth)
		Me.PanelBottomLeft.Controls.Add(Me.lblWidthRange)
		Me.PanelBottomLeft.Controls.Add(Me.cmdReset)
		Me.PanelBottomLeft.Controls.Add(Me.txtWidth)
		Me.PanelBottomLeft.Controls.Add(Me.cmdDefault)
		Me.PanelBottomLeft.Location = New System.Drawing.Point(8, 331)
		Me.PanelBottomLeft.Name = "PanelBottomLeft"
		Me.PanelBottomLeft.Size = New System.Drawing.Size(216, 83)
		Me.PanelBottomLeft.TabIndex = 18
		' 
		'lblF5
		' 
		Me.lblF5.BackColor = System.Drawing.Color.Transparent
		Me.lblF5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF5.Location = New System.Drawing.Point(106, 2)
		Me.lblF5.Name = "lblF5"
		Me.lblF5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF5.Size = New System.Drawing.Size(25, 17)
		Me.lblF5.TabIndex = 112
		Me.lblF5.Text = "F5"
		Me.lblF5.TextAlign = System.Drawing.ContentAlignment.TopRight
		' 
		'lblF1
		' 
		Me.lblF1.BackColor = System.Drawing.Color.Transparent
		Me.lblF1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF1.Location = New System.Drawing.Point(0, 2)
		Me.lblF1.Name = "lblF1"
		Me.lblF1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF1.Size = New System.Drawing.Size(25, 17)
		Me.lblF1.TabIndex = 114
		Me.lblF1.Text = "F1"
		Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopRight
		' 
		'chkVisible
		' 
		Me.chkVisible.AutoSize = True
		Me.chkVisible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkVisible.Location = New System.Drawing.Point(28, 2)
		Me.chkVisible.Name = "chkVisible"
		Me.chkVisible.Size = New System.Drawing.Size(63, 17)
		Me.chkVisible.TabIndex = 113
		Me.chkVisible.Text = "Visible"
		Me.chkVisible.UseVisualStyleBackColor = True
		' 
		'PanelCheckboxes
		' 
		Me.PanelCheckboxes.BackColor = System.Drawing.SystemColors.Control
		Me.PanelCheckboxes.Controls.Add(Me.chkVisible)
		Me.PanelCheckboxes.Controls.Add(Me.lblF1)
		Me.PanelCheckboxes.Controls.Add(Me.chkFixed)
		Me.PanelCheckboxes.Controls.Add(Me.lblF5)
		Me.PanelCheckboxes.Location = New System.Drawing.Point(218, 234)
		Me.PanelCheckboxes.Name = "PanelCheckboxes"
		Me.PanelCheckboxes.Size = New System.Drawing.Size(218, 24)
		Me.PanelCheckboxes.TabIndex = 115
		' 
		'frmXtraGridColumns
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(563, 426)
		Me.Controls.Add(Me.PanelCheckboxes)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.PanelBottomLeft)
		Me.Controls.Add(Me.cmdMoveBottom)
		Me.Controls.Add(Me.GridControl1)
		Me.Controls.Add(Me.cmdMoveTop)
		Me.Controls.Add(Me.cmdMoveUp)
		Me.Controls.Add(Me.cmdMoveDown)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = DirectCast(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 25)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1500, 1500)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(520, 360)
		Me.Name = "frmXtraGridColumns"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmXtraGridColumns"
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PanelBottomLeft.ResumeLayout(False)
		Me.PanelBottomLeft.PerformLayout
		Me.PanelCheckboxes.ResumeLayout(False)
		Me.PanelCheckboxes.PerformLayout
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents cmdDefault As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdReset As System.Windows.Forms.Button
	Friend WithEvents cmdApply As System.Windows.Forms.Button
	Friend WithEvents cmdDefaultAll As System.Windows.Forms.Button
	Friend WithEvents cmdMoveUp As System.Windows.Forms.Button
	Friend WithEvents cmdMoveDown As System.Windows.Forms.Button
	Friend WithEvents cmdMoveTop As System.Windows.Forms.Button
	Friend WithEvents cmdMoveBottom As System.Windows.Forms.Button
	Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
	Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents GifImageList As System.Windows.Forms.ImageList
	Friend WithEvents chkFixed As System.Windows.Forms.CheckBox
	Friend WithEvents PanelBottomLeft As System.Windows.Forms.Panel
    Public WithEvents lblF5 As System.Windows.Forms.Label
    Public WithEvents lblF1 As System.Windows.Forms.Label
	Friend WithEvents chkVisible As System.Windows.Forms.CheckBox
	Friend WithEvents PanelCheckboxes As System.Windows.Forms.Panel
#End Region 
End Class
