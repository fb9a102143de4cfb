<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookup
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		' This call is required by the Windows Form Designer.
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
    Public WithEvents lblUniqueId As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.lblUniqueId = New System.Windows.Forms.Label
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.cmdOK = New System.Windows.Forms.Button
    Me.GridControl1 = New DevExpress.XtraGrid.GridControl
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuPopupView = New System.Windows.Forms.ToolStripMenuItem
    Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
    Me.Toolbar1 = New System.Windows.Forms.ToolStrip
    CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ContextMenuStrip1.SuspendLayout()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblUniqueId
    '
    Me.lblUniqueId.AutoSize = True
    Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
    Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUniqueId.Location = New System.Drawing.Point(8, 168)
    Me.lblUniqueId.Name = "lblUniqueId"
    Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblUniqueId.Size = New System.Drawing.Size(60, 13)
    Me.lblUniqueId.TabIndex = 0
    Me.lblUniqueId.Text = "lblUniqueId"
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Location = New System.Drawing.Point(278, 144)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
    Me.cmdCancel.TabIndex = 14
    Me.cmdCancel.Text = "&Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'cmdOK
    '
    Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
    Me.cmdOK.Location = New System.Drawing.Point(181, 144)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(81, 25)
    Me.cmdOK.TabIndex = 13
    Me.cmdOK.Text = "&OK"
    Me.cmdOK.UseVisualStyleBackColor = False
    '
    'GridControl1
    '
    Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
    Me.GridControl1.Location = New System.Drawing.Point(12, 28)
    Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
    Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
    Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
    Me.GridControl1.MainView = Me.GridView1
    Me.GridControl1.Name = "GridControl1"
    Me.GridControl1.Size = New System.Drawing.Size(232, 88)
    Me.GridControl1.TabIndex = 42
    Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupView})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(100, 26)
    '
    'mnuPopupView
    '
    Me.mnuPopupView.Name = "mnuPopupView"
    Me.mnuPopupView.Size = New System.Drawing.Size(99, 22)
    Me.mnuPopupView.Text = "View"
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
    'Toolbar1
    '
    Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
    Me.Toolbar1.CanOverflow = False
    Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
    Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.Toolbar1.Location = New System.Drawing.Point(12, 0)
    Me.Toolbar1.Name = "Toolbar1"
    Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
    Me.Toolbar1.TabIndex = 43
    '
    'frmLookup
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(376, 186)
    Me.Controls.Add(Me.Toolbar1)
    Me.Controls.Add(Me.GridControl1)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.lblUniqueId)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(4, 30)
    Me.MinimizeBox = False
    Me.Name = "frmLookup"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "frmLookup"
    CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ContextMenuStrip1.ResumeLayout(False)
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
  Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
  Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuPopupView As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
