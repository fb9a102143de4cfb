<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMyWebBrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIIX As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSource As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpenWith As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIII As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashII As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSelectNone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashEEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuShowToolbar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashView1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSizeDecrease As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSizeIncrease As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashSize As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGoBack As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGoForward As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents txtUrl As System.Windows.Forms.TextBox
    Public WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMyWebBrowser))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIW = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIIX = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIII = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashII = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashView1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextLarger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextSmaller = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSizeIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSizeDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSize = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScrollTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScrollBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashView2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoForward = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.LocalImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenViewSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenEditSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenReload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelBorder = New System.Windows.Forms.Panel()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelBorder.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuGo})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(534, 24)
        Me.MainMenu1.TabIndex = 6
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveAs, Me.mnuDashIIW, Me.mnuPrint, Me.mnuViewSource, Me.mnuDash1, Me.mnuProperties, Me.mnuDashIIIX, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(173, 22)
        Me.mnuSaveAs.Text = "Save &As..."
        '
        'mnuDashIIW
        '
        Me.mnuDashIIW.Name = "mnuDashIIW"
        Me.mnuDashIIW.Size = New System.Drawing.Size(170, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(173, 22)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuViewSource
        '
        Me.mnuViewSource.Name = "mnuViewSource"
        Me.mnuViewSource.Size = New System.Drawing.Size(173, 22)
        Me.mnuViewSource.Text = "View HTML source"
        '
        'mnuDash1
        '
        Me.mnuDash1.Name = "mnuDash1"
        Me.mnuDash1.Size = New System.Drawing.Size(170, 6)
        '
        'mnuProperties
        '
        Me.mnuProperties.Name = "mnuProperties"
        Me.mnuProperties.Size = New System.Drawing.Size(173, 22)
        Me.mnuProperties.Text = "P&roperties"
        '
        'mnuDashIIIX
        '
        Me.mnuDashIIIX.Name = "mnuDashIIIX"
        Me.mnuDashIIIX.Size = New System.Drawing.Size(170, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(173, 22)
        Me.mnuClose.Text = "&Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditSource, Me.mnuOpenWith, Me.mnuDashIII, Me.mnuCopy, Me.mnuDashII, Me.mnuSelectAll, Me.mnuSelectNone, Me.mnuDashEEE, Me.mnuFind})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditSource
        '
        Me.mnuEditSource.Name = "mnuEditSource"
        Me.mnuEditSource.Size = New System.Drawing.Size(225, 22)
        Me.mnuEditSource.Text = "&Edit source"
        '
        'mnuOpenWith
        '
        Me.mnuOpenWith.Name = "mnuOpenWith"
        Me.mnuOpenWith.Size = New System.Drawing.Size(225, 22)
        Me.mnuOpenWith.Text = "&Open With..."
        '
        'mnuDashIII
        '
        Me.mnuDashIII.Name = "mnuDashIII"
        Me.mnuDashIII.Size = New System.Drawing.Size(222, 6)
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(225, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuDashII
        '
        Me.mnuDashII.Name = "mnuDashII"
        Me.mnuDashII.Size = New System.Drawing.Size(222, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(225, 22)
        Me.mnuSelectAll.Text = "Select &All"
        '
        'mnuSelectNone
        '
        Me.mnuSelectNone.Name = "mnuSelectNone"
        Me.mnuSelectNone.Size = New System.Drawing.Size(225, 22)
        Me.mnuSelectNone.Text = "Select &None"
        '
        'mnuDashEEE
        '
        Me.mnuDashEEE.Name = "mnuDashEEE"
        Me.mnuDashEEE.Size = New System.Drawing.Size(222, 6)
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFind.Size = New System.Drawing.Size(225, 22)
        Me.mnuFind.Text = "&Find (on This Page)..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowToolbar, Me.mnuDashView1, Me.mnuTextLarger, Me.mnuTextSmaller, Me.mnuSizeIncrease, Me.mnuSizeDecrease, Me.mnuZoom100, Me.mnuDashSize, Me.mnuScrollTop, Me.mnuScrollBottom, Me.mnuDashView2, Me.mnuRefresh})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuShowToolbar
        '
        Me.mnuShowToolbar.Name = "mnuShowToolbar"
        Me.mnuShowToolbar.Size = New System.Drawing.Size(204, 22)
        Me.mnuShowToolbar.Text = "Toolbar"
        '
        'mnuDashView1
        '
        Me.mnuDashView1.Name = "mnuDashView1"
        Me.mnuDashView1.Size = New System.Drawing.Size(201, 6)
        '
        'mnuTextLarger
        '
        Me.mnuTextLarger.Name = "mnuTextLarger"
        Me.mnuTextLarger.ShortcutKeyDisplayString = "Ctrl++"
        Me.mnuTextLarger.Size = New System.Drawing.Size(204, 22)
        Me.mnuTextLarger.Text = "Zoom In"
        '
        'mnuTextSmaller
        '
        Me.mnuTextSmaller.Name = "mnuTextSmaller"
        Me.mnuTextSmaller.ShortcutKeyDisplayString = "Ctrl+-"
        Me.mnuTextSmaller.Size = New System.Drawing.Size(204, 22)
        Me.mnuTextSmaller.Text = "Zoom Out"
        '
        'mnuSizeIncrease
        '
        Me.mnuSizeIncrease.Name = "mnuSizeIncrease"
        Me.mnuSizeIncrease.ShortcutKeyDisplayString = "Ctrl++"
        Me.mnuSizeIncrease.Size = New System.Drawing.Size(204, 22)
        Me.mnuSizeIncrease.Text = "Increase text size"
        '
        'mnuSizeDecrease
        '
        Me.mnuSizeDecrease.Name = "mnuSizeDecrease"
        Me.mnuSizeDecrease.ShortcutKeyDisplayString = "Ctrl+-"
        Me.mnuSizeDecrease.Size = New System.Drawing.Size(204, 22)
        Me.mnuSizeDecrease.Text = "Decrease text size"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Name = "mnuZoom100"
        Me.mnuZoom100.ShortcutKeyDisplayString = "Ctrl+0"
        Me.mnuZoom100.Size = New System.Drawing.Size(204, 22)
        Me.mnuZoom100.Text = "Zoom 100%"
        '
        'mnuDashSize
        '
        Me.mnuDashSize.Name = "mnuDashSize"
        Me.mnuDashSize.Size = New System.Drawing.Size(201, 6)
        '
        'mnuScrollTop
        '
        Me.mnuScrollTop.Name = "mnuScrollTop"
        Me.mnuScrollTop.Size = New System.Drawing.Size(204, 22)
        Me.mnuScrollTop.Text = "Scroll to Top"
        '
        'mnuScrollBottom
        '
        Me.mnuScrollBottom.Name = "mnuScrollBottom"
        Me.mnuScrollBottom.Size = New System.Drawing.Size(204, 22)
        Me.mnuScrollBottom.Text = "Scroll to Bottom"
        '
        'mnuDashView2
        '
        Me.mnuDashView2.Name = "mnuDashView2"
        Me.mnuDashView2.Size = New System.Drawing.Size(201, 6)
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRefresh.Size = New System.Drawing.Size(204, 22)
        Me.mnuRefresh.Text = "&Reload Page"
        '
        'mnuGo
        '
        Me.mnuGo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoBack, Me.mnuGoForward})
        Me.mnuGo.Name = "mnuGo"
        Me.mnuGo.Size = New System.Drawing.Size(34, 20)
        Me.mnuGo.Text = "&Go"
        '
        'mnuGoBack
        '
        Me.mnuGoBack.Name = "mnuGoBack"
        Me.mnuGoBack.Size = New System.Drawing.Size(117, 22)
        Me.mnuGoBack.Text = "&Back"
        '
        'mnuGoForward
        '
        Me.mnuGoForward.Name = "mnuGoForward"
        Me.mnuGoForward.Size = New System.Drawing.Size(117, 22)
        Me.mnuGoForward.Text = "&Forward"
        '
        'cmdGo
        '
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Image = CType(resources.GetObject("cmdGo.Image"), System.Drawing.Image)
        Me.cmdGo.Location = New System.Drawing.Point(464, 32)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(57, 24)
        Me.cmdGo.TabIndex = 5
        Me.cmdGo.Text = " Go"
        Me.cmdGo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'txtUrl
        '
        Me.txtUrl.AcceptsReturn = True
        Me.txtUrl.BackColor = System.Drawing.SystemColors.Window
        Me.txtUrl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUrl.Location = New System.Drawing.Point(248, 32)
        Me.txtUrl.MaxLength = 0
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUrl.Size = New System.Drawing.Size(209, 20)
        Me.txtUrl.TabIndex = 4
        Me.txtUrl.Text = "txtUrl"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(-2, -2)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(221, 147)
        Me.WebBrowser1.TabIndex = 0
        '
        'Toolbar1
        '
        Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar1.Location = New System.Drawing.Point(16, 24)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
        Me.Toolbar1.TabIndex = 3
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Location = New System.Drawing.Point(358, 235)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(55, 13)
        Me.lblLoading.TabIndex = 7
        Me.lblLoading.Text = "lblLoading"
        '
        'LocalImageList
        '
        Me.LocalImageList.ImageStream = CType(resources.GetObject("LocalImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LocalImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LocalImageList.Images.SetKeyName(0, "EditHtml16.ico")
        Me.LocalImageList.Images.SetKeyName(1, "OpenWith16.ico")
        Me.LocalImageList.Images.SetKeyName(2, "ArrowLeft16.ico")
        Me.LocalImageList.Images.SetKeyName(3, "ArrowRight16.ico")
        Me.LocalImageList.Images.SetKeyName(4, "refresh16.ico")
        Me.LocalImageList.Images.SetKeyName(5, "Find(new)16.ico")
        Me.LocalImageList.Images.SetKeyName(6, "SaveAs16.ico")
        Me.LocalImageList.Images.SetKeyName(7, "Print16.ico")
        Me.LocalImageList.Images.SetKeyName(8, "properties16.ico")
        Me.LocalImageList.Images.SetKeyName(9, "ZoomIn16.ico")
        Me.LocalImageList.Images.SetKeyName(10, "ZoomOut16.ico")
        Me.LocalImageList.Images.SetKeyName(11, "ZoomDefault16Two.ico")
        Me.LocalImageList.Images.SetKeyName(12, "cmdScrollUp16.ico")
        Me.LocalImageList.Images.SetKeyName(13, "cmdScrollDown16.ico")
        Me.LocalImageList.Images.SetKeyName(14, "Close2_16.ico")
        Me.LocalImageList.Images.SetKeyName(15, "Copy16.ico")
        Me.LocalImageList.Images.SetKeyName(16, "SelectAll16.ico")
        Me.LocalImageList.Images.SetKeyName(17, "ViewHtml16.ico")
        Me.LocalImageList.Images.SetKeyName(18, "SelectNone16.ico")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenFind, Me.ToolStripMenuItem7, Me.mnuHiddenPrint, Me.mnuHiddenViewSource, Me.ToolStripMenuItem5, Me.mnuHiddenEditSource, Me.mnuHiddenOpenWith, Me.ToolStripMenuItem4, Me.mnuHiddenReload, Me.ToolStripMenuItem6, Me.mnuHiddenProperties})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(186, 182)
        '
        'mnuHiddenFind
        '
        Me.mnuHiddenFind.Name = "mnuHiddenFind"
        Me.mnuHiddenFind.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenFind.Text = "Find (on This Page)..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(182, 6)
        '
        'mnuHiddenPrint
        '
        Me.mnuHiddenPrint.Name = "mnuHiddenPrint"
        Me.mnuHiddenPrint.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenPrint.Text = "&Print..."
        '
        'mnuHiddenViewSource
        '
        Me.mnuHiddenViewSource.Name = "mnuHiddenViewSource"
        Me.mnuHiddenViewSource.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenViewSource.Text = "View HTML source"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(182, 6)
        '
        'mnuHiddenEditSource
        '
        Me.mnuHiddenEditSource.Name = "mnuHiddenEditSource"
        Me.mnuHiddenEditSource.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenEditSource.Text = "Edit source"
        '
        'mnuHiddenOpenWith
        '
        Me.mnuHiddenOpenWith.Name = "mnuHiddenOpenWith"
        Me.mnuHiddenOpenWith.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenOpenWith.Text = "Open With..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(182, 6)
        '
        'mnuHiddenReload
        '
        Me.mnuHiddenReload.Name = "mnuHiddenReload"
        Me.mnuHiddenReload.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenReload.Text = "Reload Page"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(182, 6)
        '
        'mnuHiddenProperties
        '
        Me.mnuHiddenProperties.Name = "mnuHiddenProperties"
        Me.mnuHiddenProperties.Size = New System.Drawing.Size(185, 22)
        Me.mnuHiddenProperties.Text = "Properties"
        '
        'PanelBorder
        '
        Me.PanelBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelBorder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBorder.Controls.Add(Me.WebBrowser1)
        Me.PanelBorder.Location = New System.Drawing.Point(56, 80)
        Me.PanelBorder.Name = "PanelBorder"
        Me.PanelBorder.Size = New System.Drawing.Size(258, 168)
        Me.PanelBorder.TabIndex = 8
        '
        'frmMyWebBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(534, 398)
        Me.Controls.Add(Me.lblLoading)
        Me.Controls.Add(Me.PanelBorder)
        Me.Controls.Add(Me.cmdGo)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 43)
        Me.Name = "frmMyWebBrowser"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMyWebBroswer"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelBorder.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Public WithEvents LocalImageList As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenEditSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenOpenWith As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenReload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelBorder As System.Windows.Forms.Panel
    Friend WithEvents mnuTextSmaller As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextLarger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScrollTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScrollBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashView2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenViewSource As System.Windows.Forms.ToolStripMenuItem
End Class
