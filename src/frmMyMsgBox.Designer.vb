Partial Class frmMyMsgBox
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMyMsgBox))
		Me.mnuReplace = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashZoom = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuScrollBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuScrollTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashScroll = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashRefresh = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewNumberOfRows = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuShowToolbar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewLineNumbers = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuWordWrap = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashBeforeReplace = New System.Windows.Forms.ToolStripSeparator()
		Me.LocalImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdYes = New System.Windows.Forms.Button()
		Me.txtUrl = New System.Windows.Forms.TextBox()
		Me.txtHidden = New System.Windows.Forms.TextBox()
		Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
		Me.lblPrompt = New System.Windows.Forms.Label()
		Me.mnuSaveAsRichText3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPopupSaveAsText = New System.Windows.Forms.ToolStripMenuItem()
		Me.txtHeader = New System.Windows.Forms.TextBox()
		Me.MyPopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuPopupOpenWithNotepad = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPopupSaveScreenshot = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPopupPrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
		Me.lblNRow = New System.Windows.Forms.Label()
		Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashX = New System.Windows.Forms.ToolStripSeparator()
		Me.cmdCallFromScreen = New System.Windows.Forms.Button()
		Me.cmdReEdit = New System.Windows.Forms.Button()
		Me.cmdHidden = New System.Windows.Forms.Button()
		Me.cmdDebugOff = New System.Windows.Forms.Button()
		Me.cmdNo = New System.Windows.Forms.Button()
		Me.cmdAbort = New System.Windows.Forms.Button()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.mnuDashBefProperties = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileDashX = New System.Windows.Forms.ToolStripSeparator()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenWithNotepad = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileSaveAsText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileSaveAsRtf = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSaveScreenshot = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSource = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOpenWith = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashEditSource = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditRedo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashAfterRedo = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashQQQ = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFindPrevious = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuGoToLine = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdNewDance = New System.Windows.Forms.Button()
		Me.chkWordwrap = New System.Windows.Forms.CheckBox()
		Me.lblHiddenLineNumberWidth = New System.Windows.Forms.Label()
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
		Me.StatusStrip1.SuspendLayout()
		Me.MyPopupMenu.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'mnuReplace
		'
		Me.mnuReplace.Name = "mnuReplace"
		Me.mnuReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
		Me.mnuReplace.Size = New System.Drawing.Size(222, 24)
		Me.mnuReplace.Text = "Replace..."
		'
		'mnuZoomIn
		'
		Me.mnuZoomIn.Name = "mnuZoomIn"
		Me.mnuZoomIn.ShortcutKeyDisplayString = "Ctrl++"
		Me.mnuZoomIn.Size = New System.Drawing.Size(304, 24)
		Me.mnuZoomIn.Text = "Zoom In"
		'
		'mnuDashZoom
		'
		Me.mnuDashZoom.Name = "mnuDashZoom"
		Me.mnuDashZoom.Size = New System.Drawing.Size(301, 6)
		'
		'mnuScrollBottom
		'
		Me.mnuScrollBottom.Name = "mnuScrollBottom"
		Me.mnuScrollBottom.Size = New System.Drawing.Size(304, 24)
		Me.mnuScrollBottom.Text = "Scroll to Bottom"
		'
		'mnuScrollTop
		'
		Me.mnuScrollTop.Name = "mnuScrollTop"
		Me.mnuScrollTop.Size = New System.Drawing.Size(304, 24)
		Me.mnuScrollTop.Text = "Scroll to Top"
		'
		'mnuDashScroll
		'
		Me.mnuDashScroll.Name = "mnuDashScroll"
		Me.mnuDashScroll.Size = New System.Drawing.Size(301, 6)
		'
		'mnuRefresh
		'
		Me.mnuRefresh.Name = "mnuRefresh"
		Me.mnuRefresh.Size = New System.Drawing.Size(304, 24)
		Me.mnuRefresh.Text = "Refresh"
		'
		'mnuZoomOut
		'
		Me.mnuZoomOut.Name = "mnuZoomOut"
		Me.mnuZoomOut.ShortcutKeyDisplayString = "Ctrl+-"
		Me.mnuZoomOut.Size = New System.Drawing.Size(304, 24)
		Me.mnuZoomOut.Text = "Zoom Out"
		'
		'mnuDashRefresh
		'
		Me.mnuDashRefresh.Name = "mnuDashRefresh"
		Me.mnuDashRefresh.Size = New System.Drawing.Size(301, 6)
		'
		'mnuViewNumberOfRows
		'
		Me.mnuViewNumberOfRows.Name = "mnuViewNumberOfRows"
		Me.mnuViewNumberOfRows.Size = New System.Drawing.Size(304, 24)
		Me.mnuViewNumberOfRows.Text = "Number of rows  (upper right)"
		'
		'mnuShowToolbar
		'
		Me.mnuShowToolbar.Name = "mnuShowToolbar"
		Me.mnuShowToolbar.Size = New System.Drawing.Size(304, 24)
		Me.mnuShowToolbar.Text = "Toolbar"
		'
		'mnuView
		'
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowToolbar, Me.mnuViewLineNumbers, Me.mnuViewNumberOfRows, Me.mnuViewStatusBar, Me.mnuDashRefresh, Me.mnuRefresh, Me.mnuDashScroll, Me.mnuScrollTop, Me.mnuScrollBottom, Me.mnuDashZoom, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoom100})
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(53, 24)
		Me.mnuView.Text = "&View"
		'
		'mnuViewLineNumbers
		'
		Me.mnuViewLineNumbers.Name = "mnuViewLineNumbers"
		Me.mnuViewLineNumbers.Size = New System.Drawing.Size(304, 24)
		Me.mnuViewLineNumbers.Text = "Line numbers (left)"
		'
		'mnuViewStatusBar
		'
		Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
		Me.mnuViewStatusBar.Size = New System.Drawing.Size(304, 24)
		Me.mnuViewStatusBar.Text = "Row+Column status bar  (bottom)"
		'
		'mnuZoom100
		'
		Me.mnuZoom100.Name = "mnuZoom100"
		Me.mnuZoom100.ShortcutKeyDisplayString = "Ctrl+0"
		Me.mnuZoom100.Size = New System.Drawing.Size(304, 24)
		Me.mnuZoom100.Text = "Zoom 100%"
		'
		'mnuFont
		'
		Me.mnuFont.Name = "mnuFont"
		Me.mnuFont.Size = New System.Drawing.Size(154, 24)
		Me.mnuFont.Text = "&Font..."
		'
		'mnuWordWrap
		'
		Me.mnuWordWrap.Name = "mnuWordWrap"
		Me.mnuWordWrap.Size = New System.Drawing.Size(154, 24)
		Me.mnuWordWrap.Text = "&Word Wrap"
		'
		'mnuFormat
		'
		Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWordWrap, Me.mnuFont})
		Me.mnuFormat.Name = "mnuFormat"
		Me.mnuFormat.Size = New System.Drawing.Size(68, 24)
		Me.mnuFormat.Text = "Format"
		'
		'mnuDashBeforeReplace
		'
		Me.mnuDashBeforeReplace.Name = "mnuDashBeforeReplace"
		Me.mnuDashBeforeReplace.Size = New System.Drawing.Size(219, 6)
		'
		'LocalImageList
		'
		Me.LocalImageList.ImageStream = CType(resources.GetObject("LocalImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.LocalImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LocalImageList.Images.SetKeyName(0, "microphone16.ico")
		Me.LocalImageList.Images.SetKeyName(1, "Edit16.ico")
		Me.LocalImageList.Images.SetKeyName(2, "ready16.ico")
		Me.LocalImageList.Images.SetKeyName(3, "absent16.ico")
		Me.LocalImageList.Images.SetKeyName(4, "Close2_16.ico")
		Me.LocalImageList.Images.SetKeyName(5, "Abort16.ico")
		Me.LocalImageList.Images.SetKeyName(6, "Find16.ico")
		Me.LocalImageList.Images.SetKeyName(7, "FindPrevious16.ico")
		Me.LocalImageList.Images.SetKeyName(8, "FindNext16.ico")
		Me.LocalImageList.Images.SetKeyName(9, "SaveAs16.ico")
		Me.LocalImageList.Images.SetKeyName(10, "Print16.ico")
		Me.LocalImageList.Images.SetKeyName(11, "properties16.ico")
		Me.LocalImageList.Images.SetKeyName(12, "fonts_black16.ico")
		Me.LocalImageList.Images.SetKeyName(13, "EditTxt16.ico")
		Me.LocalImageList.Images.SetKeyName(14, "refresh16.ico")
		Me.LocalImageList.Images.SetKeyName(15, "replace16.ico")
		Me.LocalImageList.Images.SetKeyName(16, "PageSetupNew16.ico")
		Me.LocalImageList.Images.SetKeyName(17, "cmdScrollUp16.ico")
		Me.LocalImageList.Images.SetKeyName(18, "cmdScrollDown16.ico")
		Me.LocalImageList.Images.SetKeyName(19, "Bug16.ico")
		Me.LocalImageList.Images.SetKeyName(20, "Copy16.ico")
		Me.LocalImageList.Images.SetKeyName(21, "Cut16.ico")
		Me.LocalImageList.Images.SetKeyName(22, "Paste16.ico")
		Me.LocalImageList.Images.SetKeyName(23, "Delete16.ico")
		Me.LocalImageList.Images.SetKeyName(24, "Undo16New.ico")
		Me.LocalImageList.Images.SetKeyName(25, "Redo16New.ico")
		Me.LocalImageList.Images.SetKeyName(26, "SelectAll16.ico")
		Me.LocalImageList.Images.SetKeyName(27, "SelectNone16.ico")
		Me.LocalImageList.Images.SetKeyName(28, "ZoomIn16.ico")
		Me.LocalImageList.Images.SetKeyName(29, "ZoomOut16.ico")
		Me.LocalImageList.Images.SetKeyName(30, "ZoomDefault16Two.ico")
		Me.LocalImageList.Images.SetKeyName(31, "LineNumber16.ico")
		Me.LocalImageList.Images.SetKeyName(32, "Sun16.ico")
		Me.LocalImageList.Images.SetKeyName(33, "document16.ico")
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(170, 23)
		Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 612)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
		Me.StatusStrip1.Size = New System.Drawing.Size(829, 28)
		Me.StatusStrip1.TabIndex = 54
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdOK.Location = New System.Drawing.Point(188, 469)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 45
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdYes
		'
		Me.cmdYes.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdYes.BackColor = System.Drawing.SystemColors.Control
		Me.cmdYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdYes.Location = New System.Drawing.Point(81, 469)
		Me.cmdYes.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdYes.Name = "cmdYes"
		Me.cmdYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdYes.Size = New System.Drawing.Size(108, 31)
		Me.cmdYes.TabIndex = 44
		Me.cmdYes.Text = "&Yes"
		Me.cmdYes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdYes.UseVisualStyleBackColor = True
		'
		'txtUrl
		'
		Me.txtUrl.AcceptsReturn = True
		Me.txtUrl.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtUrl.BackColor = System.Drawing.SystemColors.Info
		Me.txtUrl.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUrl.ForeColor = System.Drawing.SystemColors.InfoText
		Me.txtUrl.Location = New System.Drawing.Point(331, 39)
		Me.txtUrl.Margin = New System.Windows.Forms.Padding(4)
		Me.txtUrl.MaxLength = 0
		Me.txtUrl.Name = "txtUrl"
		Me.txtUrl.ReadOnly = True
		Me.txtUrl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUrl.Size = New System.Drawing.Size(373, 22)
		Me.txtUrl.TabIndex = 41
		Me.txtUrl.Text = "txtUrl"
		'
		'txtHidden
		'
		Me.txtHidden.AcceptsReturn = True
		Me.txtHidden.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtHidden.BackColor = System.Drawing.SystemColors.Window
		Me.txtHidden.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHidden.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHidden.Location = New System.Drawing.Point(681, 142)
		Me.txtHidden.Margin = New System.Windows.Forms.Padding(4)
		Me.txtHidden.MaxLength = 0
		Me.txtHidden.Multiline = True
		Me.txtHidden.Name = "txtHidden"
		Me.txtHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHidden.Size = New System.Drawing.Size(107, 40)
		Me.txtHidden.TabIndex = 39
		Me.txtHidden.Text = "txtHidden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.txtHidden.Visible = False
		'
		'Toolbar1
		'
		Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
		Me.Toolbar1.CanOverflow = False
		Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
		Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.Toolbar1.Location = New System.Drawing.Point(11, 30)
		Me.Toolbar1.Name = "Toolbar1"
		Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
		Me.Toolbar1.Stretch = True
		Me.Toolbar1.TabIndex = 42
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(365, 6)
		'
		'lblPrompt
		'
		Me.lblPrompt.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
		Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrompt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPrompt.Location = New System.Drawing.Point(20, 405)
		Me.lblPrompt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPrompt.Name = "lblPrompt"
		Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrompt.Size = New System.Drawing.Size(631, 31)
		Me.lblPrompt.TabIndex = 38
		Me.lblPrompt.Text = "lblPrompt"
		'
		'mnuSaveAsRichText3
		'
		Me.mnuSaveAsRichText3.Name = "mnuSaveAsRichText3"
		Me.mnuSaveAsRichText3.Size = New System.Drawing.Size(368, 24)
		Me.mnuSaveAsRichText3.Text = "Save as Rich Text Format..."
		'
		'mnuPopupSaveAsText
		'
		Me.mnuPopupSaveAsText.Name = "mnuPopupSaveAsText"
		Me.mnuPopupSaveAsText.Size = New System.Drawing.Size(368, 24)
		Me.mnuPopupSaveAsText.Text = "Save as Plain Text..."
		'
		'txtHeader
		'
		Me.txtHeader.BackColor = System.Drawing.SystemColors.Control
		Me.txtHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtHeader.Location = New System.Drawing.Point(11, 79)
		Me.txtHeader.Margin = New System.Windows.Forms.Padding(4)
		Me.txtHeader.Multiline = True
		Me.txtHeader.Name = "txtHeader"
		Me.txtHeader.ReadOnly = True
		Me.txtHeader.Size = New System.Drawing.Size(631, 41)
		Me.txtHeader.TabIndex = 53
		Me.txtHeader.TabStop = False
		Me.txtHeader.Text = "txtHeader"
		Me.txtHeader.WordWrap = False
		'
		'MyPopupMenu
		'
		Me.MyPopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupOpenWithNotepad, Me.ToolStripMenuItem7, Me.mnuPopupSaveAsText, Me.mnuSaveAsRichText3, Me.mnuPopupSaveScreenshot, Me.ToolStripMenuItem2, Me.mnuPopupPrint})
		Me.MyPopupMenu.Name = "ContextMenuStrip2"
		Me.MyPopupMenu.Size = New System.Drawing.Size(369, 136)
		'
		'mnuPopupOpenWithNotepad
		'
		Me.mnuPopupOpenWithNotepad.Name = "mnuPopupOpenWithNotepad"
		Me.mnuPopupOpenWithNotepad.Size = New System.Drawing.Size(368, 24)
		Me.mnuPopupOpenWithNotepad.Text = "Open with Notepad then Close this Window"
		'
		'mnuPopupSaveScreenshot
		'
		Me.mnuPopupSaveScreenshot.Name = "mnuPopupSaveScreenshot"
		Me.mnuPopupSaveScreenshot.Size = New System.Drawing.Size(368, 24)
		Me.mnuPopupSaveScreenshot.Text = "Save as Screenshot..."
		'
		'mnuPopupPrint
		'
		Me.mnuPopupPrint.Name = "mnuPopupPrint"
		Me.mnuPopupPrint.Size = New System.Drawing.Size(368, 24)
		Me.mnuPopupPrint.Text = "Print..."
		'
		'RichTextBox1
		'
		Me.RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
		Me.RichTextBox1.ContextMenuStrip = Me.MyPopupMenu
		Me.RichTextBox1.HideSelection = False
		Me.RichTextBox1.Location = New System.Drawing.Point(11, 118)
		Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
		Me.RichTextBox1.Name = "RichTextBox1"
		Me.RichTextBox1.ReadOnly = True
		Me.RichTextBox1.Size = New System.Drawing.Size(629, 256)
		Me.RichTextBox1.TabIndex = 37
		Me.RichTextBox1.Text = "RichTextBox1"
		'
		'lblNRow
		'
		Me.lblNRow.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblNRow.AutoSize = True
		Me.lblNRow.BackColor = System.Drawing.SystemColors.Control
		Me.lblNRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNRow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblNRow.Location = New System.Drawing.Point(667, 98)
		Me.lblNRow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblNRow.Name = "lblNRow"
		Me.lblNRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNRow.Size = New System.Drawing.Size(59, 17)
		Me.lblNRow.TabIndex = 40
		Me.lblNRow.Text = "lblNRow"
		Me.lblNRow.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'mnuFindNext
		'
		Me.mnuFindNext.Name = "mnuFindNext"
		Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
		Me.mnuFindNext.Size = New System.Drawing.Size(222, 24)
		Me.mnuFindNext.Text = "Find &Next"
		'
		'mnuDashX
		'
		Me.mnuDashX.Name = "mnuDashX"
		Me.mnuDashX.Size = New System.Drawing.Size(365, 6)
		'
		'cmdCallFromScreen
		'
		Me.cmdCallFromScreen.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdCallFromScreen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCallFromScreen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCallFromScreen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCallFromScreen.Location = New System.Drawing.Point(171, 439)
		Me.cmdCallFromScreen.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCallFromScreen.Name = "cmdCallFromScreen"
		Me.cmdCallFromScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCallFromScreen.Size = New System.Drawing.Size(168, 31)
		Me.cmdCallFromScreen.TabIndex = 52
		Me.cmdCallFromScreen.Text = "Call from &Screen"
		Me.cmdCallFromScreen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdCallFromScreen, "Call from Screen")
		Me.cmdCallFromScreen.UseVisualStyleBackColor = True
		'
		'cmdReEdit
		'
		Me.cmdReEdit.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdReEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReEdit.Location = New System.Drawing.Point(348, 439)
		Me.cmdReEdit.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdReEdit.Name = "cmdReEdit"
		Me.cmdReEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReEdit.Size = New System.Drawing.Size(108, 31)
		Me.cmdReEdit.TabIndex = 51
		Me.cmdReEdit.Text = "&Edit"
		Me.cmdReEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdReEdit, "Re-edit")
		Me.cmdReEdit.UseVisualStyleBackColor = True
		'
		'cmdHidden
		'
		Me.cmdHidden.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdHidden.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHidden.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHidden.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHidden.Location = New System.Drawing.Point(696, 249)
		Me.cmdHidden.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHidden.Name = "cmdHidden"
		Me.cmdHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHidden.Size = New System.Drawing.Size(76, 32)
		Me.cmdHidden.TabIndex = 50
		Me.cmdHidden.Text = "Hidden"
		Me.ToolTip1.SetToolTip(Me.cmdHidden, "Close window  (Ctrl+Q)")
		Me.cmdHidden.UseVisualStyleBackColor = True
		'
		'cmdDebugOff
		'
		Me.cmdDebugOff.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdDebugOff.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDebugOff.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDebugOff.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDebugOff.Location = New System.Drawing.Point(508, 469)
		Me.cmdDebugOff.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdDebugOff.Name = "cmdDebugOff"
		Me.cmdDebugOff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDebugOff.Size = New System.Drawing.Size(123, 31)
		Me.cmdDebugOff.TabIndex = 48
		Me.cmdDebugOff.Text = "&Debug Off"
		Me.cmdDebugOff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdDebugOff, "Turn off Debug")
		Me.cmdDebugOff.UseVisualStyleBackColor = True
		'
		'cmdNo
		'
		Me.cmdNo.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNo.Location = New System.Drawing.Point(401, 469)
		Me.cmdNo.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdNo.Name = "cmdNo"
		Me.cmdNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNo.Size = New System.Drawing.Size(108, 31)
		Me.cmdNo.TabIndex = 47
		Me.cmdNo.Text = "&No"
		Me.cmdNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdNo.UseVisualStyleBackColor = True
		'
		'cmdAbort
		'
		Me.cmdAbort.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdAbort.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbort.Location = New System.Drawing.Point(651, 469)
		Me.cmdAbort.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdAbort.Name = "cmdAbort"
		Me.cmdAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbort.Size = New System.Drawing.Size(108, 31)
		Me.cmdAbort.TabIndex = 49
		Me.cmdAbort.Text = "&Abort"
		Me.cmdAbort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdAbort.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(295, 469)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(108, 31)
		Me.cmdClose.TabIndex = 46
		Me.cmdClose.Text = "&Close"
		Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdClose, "Close window  (Ctrl+Q)")
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'mnuDashBefProperties
		'
		Me.mnuDashBefProperties.Name = "mnuDashBefProperties"
		Me.mnuDashBefProperties.Size = New System.Drawing.Size(365, 6)
		'
		'mnuFilePrint
		'
		Me.mnuFilePrint.Name = "mnuFilePrint"
		Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuFilePrint.Size = New System.Drawing.Size(368, 24)
		Me.mnuFilePrint.Text = "&Print..."
		'
		'mnuFileDashX
		'
		Me.mnuFileDashX.Name = "mnuFileDashX"
		Me.mnuFileDashX.Size = New System.Drawing.Size(365, 6)
		'
		'MainMenu1
		'
		Me.MainMenu1.AllowMerge = False
		Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSearch, Me.mnuFormat, Me.mnuView})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
		Me.MainMenu1.Size = New System.Drawing.Size(829, 28)
		Me.MainMenu1.TabIndex = 43
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenWithNotepad, Me.ToolStripMenuItem4, Me.mnuFileSaveAsText, Me.mnuFileSaveAsRtf, Me.mnuSaveScreenshot, Me.mnuFileDashX, Me.mnuFilePrint, Me.mnuDashBefProperties, Me.mnuFileProperties, Me.mnuDashX, Me.mnuClose})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(44, 24)
		Me.mnuFile.Text = "&File"
		'
		'mnuOpenWithNotepad
		'
		Me.mnuOpenWithNotepad.Name = "mnuOpenWithNotepad"
		Me.mnuOpenWithNotepad.Size = New System.Drawing.Size(368, 24)
		Me.mnuOpenWithNotepad.Text = "Open with Notepad then Close this Window"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(365, 6)
		'
		'mnuFileSaveAsText
		'
		Me.mnuFileSaveAsText.Name = "mnuFileSaveAsText"
		Me.mnuFileSaveAsText.Size = New System.Drawing.Size(368, 24)
		Me.mnuFileSaveAsText.Text = "&Save as Plain Text..."
		'
		'mnuFileSaveAsRtf
		'
		Me.mnuFileSaveAsRtf.Name = "mnuFileSaveAsRtf"
		Me.mnuFileSaveAsRtf.Size = New System.Drawing.Size(368, 24)
		Me.mnuFileSaveAsRtf.Text = "Save as &Rich Text Format..."
		'
		'mnuSaveScreenshot
		'
		Me.mnuSaveScreenshot.Name = "mnuSaveScreenshot"
		Me.mnuSaveScreenshot.Size = New System.Drawing.Size(368, 24)
		Me.mnuSaveScreenshot.Text = "Save as Screenshot"
		'
		'mnuFileProperties
		'
		Me.mnuFileProperties.Name = "mnuFileProperties"
		Me.mnuFileProperties.Size = New System.Drawing.Size(368, 24)
		Me.mnuFileProperties.Text = "P&roperties"
		'
		'mnuClose
		'
		Me.mnuClose.Name = "mnuClose"
		Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnuClose.Size = New System.Drawing.Size(368, 24)
		Me.mnuClose.Text = "&Close"
		'
		'mnuEdit
		'
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditSource, Me.mnuOpenWith, Me.mnuDashEditSource, Me.mnuEditUndo, Me.mnuEditRedo, Me.mnuDashAfterRedo, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.mnuDashQQQ, Me.mnuEditSelectAll, Me.mnuEditSelectNone})
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditSource
		'
		Me.mnuEditSource.Name = "mnuEditSource"
		Me.mnuEditSource.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditSource.Text = "Edit TXT source file"
		'
		'mnuOpenWith
		'
		Me.mnuOpenWith.Name = "mnuOpenWith"
		Me.mnuOpenWith.Size = New System.Drawing.Size(205, 24)
		Me.mnuOpenWith.Text = "Open With..."
		'
		'mnuDashEditSource
		'
		Me.mnuDashEditSource.Name = "mnuDashEditSource"
		Me.mnuDashEditSource.Size = New System.Drawing.Size(202, 6)
		'
		'mnuEditUndo
		'
		Me.mnuEditUndo.Name = "mnuEditUndo"
		Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
		Me.mnuEditUndo.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditUndo.Text = "Undo"
		'
		'mnuEditRedo
		'
		Me.mnuEditRedo.Name = "mnuEditRedo"
		Me.mnuEditRedo.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditRedo.Text = "Redo"
		'
		'mnuDashAfterRedo
		'
		Me.mnuDashAfterRedo.Name = "mnuDashAfterRedo"
		Me.mnuDashAfterRedo.Size = New System.Drawing.Size(202, 6)
		'
		'mnuEditCut
		'
		Me.mnuEditCut.Name = "mnuEditCut"
		Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuEditCut.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditCut.Text = "Cut"
		'
		'mnuEditCopy
		'
		Me.mnuEditCopy.Name = "mnuEditCopy"
		Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuEditCopy.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditCopy.Text = "&Copy"
		'
		'mnuEditPaste
		'
		Me.mnuEditPaste.Name = "mnuEditPaste"
		Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuEditPaste.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditPaste.Text = "Paste"
		'
		'mnuEditDelete
		'
		Me.mnuEditDelete.Name = "mnuEditDelete"
		Me.mnuEditDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
		Me.mnuEditDelete.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditDelete.Text = "Delete"
		'
		'mnuDashQQQ
		'
		Me.mnuDashQQQ.Name = "mnuDashQQQ"
		Me.mnuDashQQQ.Size = New System.Drawing.Size(202, 6)
		'
		'mnuEditSelectAll
		'
		Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
		Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me.mnuEditSelectAll.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditSelectAll.Text = "Select &All"
		'
		'mnuEditSelectNone
		'
		Me.mnuEditSelectNone.Name = "mnuEditSelectNone"
		Me.mnuEditSelectNone.Size = New System.Drawing.Size(205, 24)
		Me.mnuEditSelectNone.Text = "Select &None"
		'
		'mnuSearch
		'
		Me.mnuSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFind, Me.mnuFindPrevious, Me.mnuFindNext, Me.mnuDashBeforeReplace, Me.mnuReplace, Me.ToolStripMenuItem1, Me.mnuGoToLine})
		Me.mnuSearch.Name = "mnuSearch"
		Me.mnuSearch.Size = New System.Drawing.Size(65, 24)
		Me.mnuSearch.Text = "Search"
		'
		'mnuFind
		'
		Me.mnuFind.Name = "mnuFind"
		Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
		Me.mnuFind.Size = New System.Drawing.Size(222, 24)
		Me.mnuFind.Text = "Find..."
		'
		'mnuFindPrevious
		'
		Me.mnuFindPrevious.Name = "mnuFindPrevious"
		Me.mnuFindPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
		Me.mnuFindPrevious.Size = New System.Drawing.Size(222, 24)
		Me.mnuFindPrevious.Text = "Find Previous"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(219, 6)
		'
		'mnuGoToLine
		'
		Me.mnuGoToLine.Name = "mnuGoToLine"
		Me.mnuGoToLine.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
		Me.mnuGoToLine.Size = New System.Drawing.Size(222, 24)
		Me.mnuGoToLine.Text = "Go To Line #"
		'
		'cmdNewDance
		'
		Me.cmdNewDance.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.cmdNewDance.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNewDance.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNewDance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNewDance.Location = New System.Drawing.Point(188, 508)
		Me.cmdNewDance.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdNewDance.Name = "cmdNewDance"
		Me.cmdNewDance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNewDance.Size = New System.Drawing.Size(125, 31)
		Me.cmdNewDance.TabIndex = 57
		Me.cmdNewDance.Text = "New Dance"
		Me.cmdNewDance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdNewDance, "Call from Screen")
		Me.cmdNewDance.UseVisualStyleBackColor = True
		'
		'chkWordwrap
		'
		Me.chkWordwrap.AutoSize = True
		Me.chkWordwrap.Location = New System.Drawing.Point(681, 208)
		Me.chkWordwrap.Margin = New System.Windows.Forms.Padding(4)
		Me.chkWordwrap.Name = "chkWordwrap"
		Me.chkWordwrap.Size = New System.Drawing.Size(98, 21)
		Me.chkWordwrap.TabIndex = 55
		Me.chkWordwrap.Text = "Word wrap"
		Me.chkWordwrap.UseVisualStyleBackColor = True
		'
		'lblHiddenLineNumberWidth
		'
		Me.lblHiddenLineNumberWidth.AutoSize = True
		Me.lblHiddenLineNumberWidth.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHiddenLineNumberWidth.Location = New System.Drawing.Point(539, 418)
		Me.lblHiddenLineNumberWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHiddenLineNumberWidth.Name = "lblHiddenLineNumberWidth"
		Me.lblHiddenLineNumberWidth.Size = New System.Drawing.Size(200, 17)
		Me.lblHiddenLineNumberWidth.TabIndex = 56
		Me.lblHiddenLineNumberWidth.Text = "lblHiddenLineNumberWidth" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.lblHiddenLineNumberWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblHiddenLineNumberWidth.Visible = False
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(365, 6)
		'
		'frmMyMsgBox
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(829, 640)
		Me.Controls.Add(Me.cmdNewDance)
		Me.Controls.Add(Me.lblHiddenLineNumberWidth)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdYes)
		Me.Controls.Add(Me.txtUrl)
		Me.Controls.Add(Me.txtHidden)
		Me.Controls.Add(Me.Toolbar1)
		Me.Controls.Add(Me.lblPrompt)
		Me.Controls.Add(Me.txtHeader)
		Me.Controls.Add(Me.RichTextBox1)
		Me.Controls.Add(Me.lblNRow)
		Me.Controls.Add(Me.cmdCallFromScreen)
		Me.Controls.Add(Me.cmdReEdit)
		Me.Controls.Add(Me.cmdHidden)
		Me.Controls.Add(Me.cmdDebugOff)
		Me.Controls.Add(Me.cmdNo)
		Me.Controls.Add(Me.cmdAbort)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.MainMenu1)
		Me.Controls.Add(Me.chkWordwrap)
		Me.KeyPreview = True
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "frmMyMsgBox"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.Text = "frmMyMsgBox"
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.MyPopupMenu.ResumeLayout(False)
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
