<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDef2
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
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayShowPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewSeparate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashZ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewOnWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents WebBrowserPreview As System.Windows.Forms.WebBrowser
    Public WithEvents panelContainer As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblUniqueId As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDef2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPreviewClose = New System.Windows.Forms.Button()
        Me.cmdPreviewOpen = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSeparate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashZ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewOnWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReplaceDataFromWebBackupFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelContainer = New System.Windows.Forms.Panel()
        Me.WebBrowserPreview = New System.Windows.Forms.WebBrowser()
        Me.ContextMenuBrowser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuViewSeparate2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewOnWeb2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblUniqueId = New System.Windows.Forms.Label()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.panelContainer.SuspendLayout()
        Me.ContextMenuBrowser.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPreviewClose
        '
        Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
        Me.cmdPreviewClose.Location = New System.Drawing.Point(757, 261)
        Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdPreviewClose.Name = "cmdPreviewClose"
        Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewClose.TabIndex = 46
        Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide preview pane")
        Me.cmdPreviewClose.UseVisualStyleBackColor = False
        '
        'cmdPreviewOpen
        '
        Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
        Me.cmdPreviewOpen.Location = New System.Drawing.Point(720, 261)
        Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
        Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewOpen.TabIndex = 47
        Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
        Me.cmdPreviewOpen.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuDisplay, Me.mnuGrid, Me.mnuView, Me.ToolsToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(825, 28)
        Me.MainMenu1.TabIndex = 10
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(167, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayShowPreviewPane})
        Me.mnuDisplay.Name = "mnuDisplay"
        Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
        Me.mnuDisplay.Text = "&Display"
        '
        'mnuDisplayShowPreviewPane
        '
        Me.mnuDisplayShowPreviewPane.Name = "mnuDisplayShowPreviewPane"
        Me.mnuDisplayShowPreviewPane.Size = New System.Drawing.Size(207, 24)
        Me.mnuDisplayShowPreviewPane.Text = "Show preview pane"
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize})
        Me.mnuGrid.Name = "mnuGrid"
        Me.mnuGrid.Size = New System.Drawing.Size(49, 24)
        Me.mnuGrid.Text = "&Grid"
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(147, 24)
        Me.mnuGridCustomize.Text = "Customize"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewSeparate, Me.mnuDashZ, Me.mnuViewOnWeb})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewSeparate
        '
        Me.mnuViewSeparate.Name = "mnuViewSeparate"
        Me.mnuViewSeparate.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewSeparate.Text = "New window"
        '
        'mnuDashZ
        '
        Me.mnuDashZ.Name = "mnuDashZ"
        Me.mnuDashZ.Size = New System.Drawing.Size(309, 6)
        '
        'mnuViewOnWeb
        '
        Me.mnuViewOnWeb.Name = "mnuViewOnWeb"
        Me.mnuViewOnWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewOnWeb.Text = "&View item on web  (www.ellavan.net)"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReplaceDataFromWebBackupFiles})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(56, 24)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'mnuReplaceDataFromWebBackupFiles
        '
        Me.mnuReplaceDataFromWebBackupFiles.Name = "mnuReplaceDataFromWebBackupFiles"
        Me.mnuReplaceDataFromWebBackupFiles.Size = New System.Drawing.Size(322, 24)
        Me.mnuReplaceDataFromWebBackupFiles.Text = "Replace Data from Web Backup Files"
        '
        'panelContainer
        '
        Me.panelContainer.BackColor = System.Drawing.Color.White
        Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelContainer.Controls.Add(Me.WebBrowserPreview)
        Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelContainer.Location = New System.Drawing.Point(384, 305)
        Me.panelContainer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelContainer.Name = "panelContainer"
        Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelContainer.Size = New System.Drawing.Size(427, 286)
        Me.panelContainer.TabIndex = 5
        Me.panelContainer.TabStop = True
        '
        'WebBrowserPreview
        '
        Me.WebBrowserPreview.ContextMenuStrip = Me.ContextMenuBrowser
        Me.WebBrowserPreview.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowserPreview.Location = New System.Drawing.Point(21, 20)
        Me.WebBrowserPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.WebBrowserPreview.Name = "WebBrowserPreview"
        Me.WebBrowserPreview.Size = New System.Drawing.Size(428, 287)
        Me.WebBrowserPreview.TabIndex = 6
        '
        'ContextMenuBrowser
        '
        Me.ContextMenuBrowser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewSeparate2, Me.ToolStripMenuItem2, Me.mnuViewOnWeb2})
        Me.ContextMenuBrowser.Name = "ContextMenuStrip1"
        Me.ContextMenuBrowser.Size = New System.Drawing.Size(313, 58)
        '
        'mnuViewSeparate2
        '
        Me.mnuViewSeparate2.Name = "mnuViewSeparate2"
        Me.mnuViewSeparate2.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewSeparate2.Text = "New window"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(309, 6)
        '
        'mnuViewOnWeb2
        '
        Me.mnuViewOnWeb2.Name = "mnuViewOnWeb2"
        Me.mnuViewOnWeb2.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewOnWeb2.Text = "View item on web  (www.ellavan.net)"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'lblUniqueId
        '
        Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
        Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUniqueId.Location = New System.Drawing.Point(11, 384)
        Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUniqueId.Name = "lblUniqueId"
        Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUniqueId.Size = New System.Drawing.Size(97, 21)
        Me.lblUniqueId.TabIndex = 9
        Me.lblUniqueId.Text = "lblUniqueId"
        '
        'GridControl1
        '
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Location = New System.Drawing.Point(41, 70)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(392, 192)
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
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'frmDef2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(825, 602)
        Me.ContextMenuStrip = Me.ContextMenuBrowser
        Me.Controls.Add(Me.cmdPreviewClose)
        Me.Controls.Add(Me.cmdPreviewOpen)
        Me.Controls.Add(Me.panelContainer)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.lblUniqueId)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 50)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmDef2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Def2 Table"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelContainer.ResumeLayout(False)
        Me.ContextMenuBrowser.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuBrowser As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuViewSeparate2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReplaceDataFromWebBackupFiles As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
