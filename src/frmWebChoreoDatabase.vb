Option Strict Off
Option Explicit On

Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports SBUtility.Utilities
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices

Partial Public Class frmWebChoreoDatabase
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebChoreoDatabase))
		Me.cmdPreviewOpen = New System.Windows.Forms.Button()
		Me.InProgressControl1 = New InProgressControl()
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
		Me.panelContainer = New System.Windows.Forms.Panel()
		Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuCopyTextToClipboard2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuExport2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPrint2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuShowProgression2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuProofreadGraphics2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProofreadItem2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuParseItem2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuUpdateItemFromWeb2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditOnWeb2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDeleteItem2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemPopupSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHandleList2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewOnWeb2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmdShowProgression = New System.Windows.Forms.Button()
		Me.rtfPreview = New System.Windows.Forms.RichTextBox()
		Me.cmdPreviewClose = New System.Windows.Forms.Button()
		Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
		Me.lblUniqueId = New System.Windows.Forms.Label()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAutoUpdateFromWeb = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuUpdateAuthorTableFromWeb = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCopyTextToClipboard = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewSequenceGraphics = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProofreadGraphics = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProofreadItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuParseItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuUpdateItemFromWeb = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditOnWeb = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDisplayShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashDisplay1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDisplayFontSize = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHandleList = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewOnWeb = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFindByID = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuClearContents = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItemToolsSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCleanUpAll = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuParseRecordsAndUpdateWebIfNecessary = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProofreadAllNonproofread = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsAll3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashOne = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuFindSequencesStartingWithSides = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuValidateHandleListVsLevel = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolsUpdateAdminWebFiles = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDashTwo = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuEditParseDatabase = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEditListDatabase = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuParseTextString = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuToolsUpdateWebSeqDatabases = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuToolsParseAll = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
		Me.TimerFtt = New System.Windows.Forms.Timer(Me.components)
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdGridCollapseAll = New System.Windows.Forms.Button()
		Me.cmdGridExpandAll = New System.Windows.Forms.Button()
		Me.cmdAdminPage = New System.Windows.Forms.Button()
		Me.WebBrowserAdmin = New System.Windows.Forms.WebBrowser()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelContainer.SuspendLayout()
		Me.ContextMenuGrid.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdPreviewOpen
		'
		Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
		Me.cmdPreviewOpen.Location = New System.Drawing.Point(736, 177)
		Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
		Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewOpen.TabIndex = 37
		Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
		Me.cmdPreviewOpen.UseVisualStyleBackColor = False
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
		Me.InProgressControl1.GaugeColor = System.Drawing.Color.FromArgb(0, 192, 0)
		Me.InProgressControl1.GaugePercent = 0
		Me.InProgressControl1.GaugeVisible = True
		Me.InProgressControl1.HalfWidth = False
		Me.InProgressControl1.HourglassCursor = False
		Me.InProgressControl1.IpMessage = ""
		Me.InProgressControl1.IpMsgFontBold = False
		Me.InProgressControl1.IpMsgFontSize = 10.0!
		Me.InProgressControl1.IpMsgUseReverseVideo = False
		Me.InProgressControl1.IsCancelled = True
		Me.InProgressControl1.Location = New System.Drawing.Point(37, 460)
		Me.InProgressControl1.LowerText = ""
		Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
		Me.InProgressControl1.Name = "InProgressControl1"
		Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
		Me.InProgressControl1.TabIndex = 39
		Me.InProgressControl1.Visible = False
		'
		'GridControl1
		'
		Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Location = New System.Drawing.Point(127, 199)
		Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
		Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
		Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(216, 178)
		Me.GridControl1.TabIndex = 38
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		'
		'GridView1
		'
		Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(255, 224, 192)
		Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(255, 255, 192)
		Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(192, 255, 192)
		Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
		Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
		Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
		Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
		Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
		Me.GridView1.GridControl = Me.GridControl1
		Me.GridView1.Name = "GridView1"
		Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
		'
		'panelContainer
		'
		Me.panelContainer.BackColor = System.Drawing.Color.White
		Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.panelContainer.ContextMenuStrip = Me.ContextMenuGrid
		Me.panelContainer.Controls.Add(Me.cmdShowProgression)
		Me.panelContainer.Controls.Add(Me.rtfPreview)
		Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
		Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelContainer.Location = New System.Drawing.Point(441, 274)
		Me.panelContainer.Margin = New System.Windows.Forms.Padding(4)
		Me.panelContainer.Name = "panelContainer"
		Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.panelContainer.Size = New System.Drawing.Size(397, 137)
		Me.panelContainer.TabIndex = 33
		Me.panelContainer.TabStop = True
		'
		'ContextMenuGrid
		'
		Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyTextToClipboard2, Me.mnuExport2, Me.mnuPrint2, Me.mnuShowProgression2, Me.ToolStripMenuItem5, Me.mnuProofreadGraphics2, Me.mnuProofreadItem2, Me.mnuParseItem2, Me.mnuUpdateItemFromWeb2, Me.mnuEditOnWeb2, Me.mnuDeleteItem2, Me.ToolStripMenuItemPopupSeparator, Me.mnuHandleList2, Me.ToolStripMenuItem3, Me.mnuViewOnWeb2})
		Me.ContextMenuGrid.Name = "ContextMenuStrip1"
		Me.ContextMenuGrid.Size = New System.Drawing.Size(313, 310)
		'
		'mnuCopyTextToClipboard2
		'
		Me.mnuCopyTextToClipboard2.Name = "mnuCopyTextToClipboard2"
		Me.mnuCopyTextToClipboard2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
		Me.mnuCopyTextToClipboard2.Size = New System.Drawing.Size(312, 24)
		Me.mnuCopyTextToClipboard2.Text = "Copy Text to Clipboard"
		'
		'mnuExport2
		'
		Me.mnuExport2.Name = "mnuExport2"
		Me.mnuExport2.Size = New System.Drawing.Size(312, 24)
		Me.mnuExport2.Text = "Export to Sequence Database"
		'
		'mnuPrint2
		'
		Me.mnuPrint2.Name = "mnuPrint2"
		Me.mnuPrint2.Size = New System.Drawing.Size(312, 24)
		Me.mnuPrint2.Text = "Print..."
		'
		'mnuShowProgression2
		'
		Me.mnuShowProgression2.Name = "mnuShowProgression2"
		Me.mnuShowProgression2.ShortcutKeys = System.Windows.Forms.Keys.F4
		Me.mnuShowProgression2.Size = New System.Drawing.Size(312, 24)
		Me.mnuShowProgression2.Text = "Show progression"
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(309, 6)
		'
		'mnuProofreadGraphics2
		'
		Me.mnuProofreadGraphics2.Name = "mnuProofreadGraphics2"
		Me.mnuProofreadGraphics2.ShortcutKeys = System.Windows.Forms.Keys.F12
		Me.mnuProofreadGraphics2.Size = New System.Drawing.Size(312, 24)
		Me.mnuProofreadGraphics2.Text = "<Proofread  [Graphics]>"
		'
		'mnuProofreadItem2
		'
		Me.mnuProofreadItem2.Name = "mnuProofreadItem2"
		Me.mnuProofreadItem2.Size = New System.Drawing.Size(312, 24)
		Me.mnuProofreadItem2.Text = "<Proofread Item>"
		'
		'mnuParseItem2
		'
		Me.mnuParseItem2.Name = "mnuParseItem2"
		Me.mnuParseItem2.ShortcutKeys = System.Windows.Forms.Keys.F8
		Me.mnuParseItem2.Size = New System.Drawing.Size(312, 24)
		Me.mnuParseItem2.Text = "Parse Item"
		'
		'mnuUpdateItemFromWeb2
		'
		Me.mnuUpdateItemFromWeb2.Name = "mnuUpdateItemFromWeb2"
		Me.mnuUpdateItemFromWeb2.Size = New System.Drawing.Size(312, 24)
		Me.mnuUpdateItemFromWeb2.Text = "<Update FROM Web>"
		'
		'mnuEditOnWeb2
		'
		Me.mnuEditOnWeb2.Name = "mnuEditOnWeb2"
		Me.mnuEditOnWeb2.Size = New System.Drawing.Size(312, 24)
		Me.mnuEditOnWeb2.Text = "<Edit Item on Web>"
		'
		'mnuDeleteItem2
		'
		Me.mnuDeleteItem2.Name = "mnuDeleteItem2"
		Me.mnuDeleteItem2.Size = New System.Drawing.Size(312, 24)
		Me.mnuDeleteItem2.Text = "<Delete Item>"
		'
		'ToolStripMenuItemPopupSeparator
		'
		Me.ToolStripMenuItemPopupSeparator.Name = "ToolStripMenuItemPopupSeparator"
		Me.ToolStripMenuItemPopupSeparator.Size = New System.Drawing.Size(309, 6)
		'
		'mnuHandleList2
		'
		Me.mnuHandleList2.Name = "mnuHandleList2"
		Me.mnuHandleList2.Size = New System.Drawing.Size(312, 24)
		Me.mnuHandleList2.Text = "Handle List"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(309, 6)
		'
		'mnuViewOnWeb2
		'
		Me.mnuViewOnWeb2.Name = "mnuViewOnWeb2"
		Me.mnuViewOnWeb2.Size = New System.Drawing.Size(312, 24)
		Me.mnuViewOnWeb2.Text = "View item on web  (www.dance-site.example)"
		'
		'cmdShowProgression
		'
		Me.cmdShowProgression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdShowProgression.BackColor = System.Drawing.SystemColors.Control
		Me.cmdShowProgression.Image = CType(resources.GetObject("cmdShowProgression.Image"), System.Drawing.Image)
		Me.cmdShowProgression.Location = New System.Drawing.Point(301, 9)
		Me.cmdShowProgression.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdShowProgression.Name = "cmdShowProgression"
		Me.cmdShowProgression.Size = New System.Drawing.Size(29, 27)
		Me.cmdShowProgression.TabIndex = 134
		Me.ToolTip1.SetToolTip(Me.cmdShowProgression, "Show Progression")
		Me.cmdShowProgression.UseVisualStyleBackColor = False
		'
		'rtfPreview
		'
		Me.rtfPreview.BackColor = System.Drawing.Color.White
		Me.rtfPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfPreview.ContextMenuStrip = Me.ContextMenuGrid
		Me.rtfPreview.Location = New System.Drawing.Point(27, 15)
		Me.rtfPreview.Margin = New System.Windows.Forms.Padding(4)
		Me.rtfPreview.Name = "rtfPreview"
		Me.rtfPreview.ReadOnly = True
		Me.rtfPreview.RightMargin = 100000
		Me.rtfPreview.Size = New System.Drawing.Size(200, 63)
		Me.rtfPreview.TabIndex = 8
		Me.rtfPreview.Text = "rtfPreview"
		'
		'cmdPreviewClose
		'
		Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
		Me.cmdPreviewClose.Location = New System.Drawing.Point(773, 177)
		Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreviewClose.Name = "cmdPreviewClose"
		Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
		Me.cmdPreviewClose.TabIndex = 17
		Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide preview pane")
		Me.cmdPreviewClose.UseVisualStyleBackColor = False
		'
		'Toolbar1
		'
		Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLight
		Me.Toolbar1.CanOverflow = False
		Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
		Me.Toolbar1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.Toolbar1.Location = New System.Drawing.Point(21, 124)
		Me.Toolbar1.Name = "Toolbar1"
		Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
		Me.Toolbar1.TabIndex = 32
		'
		'lblUniqueId
		'
		Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
		Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUniqueId.Location = New System.Drawing.Point(21, 290)
		Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblUniqueId.Name = "lblUniqueId"
		Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUniqueId.Size = New System.Drawing.Size(97, 21)
		Me.lblUniqueId.TabIndex = 34
		Me.lblUniqueId.Text = "lblUniqueId"
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuDisplay, Me.mnuGrid, Me.mnuView, Me.mnuTools})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
		Me.MainMenu1.Size = New System.Drawing.Size(856, 28)
		Me.MainMenu1.TabIndex = 36
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAutoUpdateFromWeb, Me.mnuUpdateAuthorTableFromWeb, Me.ToolStripMenuItem4, Me.mnuCopyTextToClipboard, Me.mnuExport, Me.mnuNewSequenceGraphics, Me.mnuPrint, Me.mnuShowProgression, Me.mnuProofreadGraphics, Me.mnuProofreadItem, Me.mnuParseItem, Me.mnuUpdateItemFromWeb, Me.mnuEditOnWeb, Me.mnuDeleteItem, Me.ToolStripMenuItem1, Me.mnuDatabaseProperties, Me.mnuDash1, Me.mnuFileClose})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(44, 24)
		Me.mnuFile.Text = "&File"
		'
		'mnuAutoUpdateFromWeb
		'
		Me.mnuAutoUpdateFromWeb.Name = "mnuAutoUpdateFromWeb"
		Me.mnuAutoUpdateFromWeb.Size = New System.Drawing.Size(281, 24)
		Me.mnuAutoUpdateFromWeb.Text = "Auto update from web"
		'
		'mnuUpdateAuthorTableFromWeb
		'
		Me.mnuUpdateAuthorTableFromWeb.Name = "mnuUpdateAuthorTableFromWeb"
		Me.mnuUpdateAuthorTableFromWeb.Size = New System.Drawing.Size(281, 24)
		Me.mnuUpdateAuthorTableFromWeb.Text = "Update authors from web"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(278, 6)
		'
		'mnuCopyTextToClipboard
		'
		Me.mnuCopyTextToClipboard.Name = "mnuCopyTextToClipboard"
		Me.mnuCopyTextToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
		Me.mnuCopyTextToClipboard.Size = New System.Drawing.Size(281, 24)
		Me.mnuCopyTextToClipboard.Text = "Copy Text to Clipboard"
		'
		'mnuExport
		'
		Me.mnuExport.Name = "mnuExport"
		Me.mnuExport.Size = New System.Drawing.Size(281, 24)
		Me.mnuExport.Text = "Export to Sequence Database"
		'
		'mnuNewSequenceGraphics
		'
		Me.mnuNewSequenceGraphics.Name = "mnuNewSequenceGraphics"
		Me.mnuNewSequenceGraphics.Size = New System.Drawing.Size(281, 24)
		Me.mnuNewSequenceGraphics.Text = "New Sequence  [Graphics]"
		'
		'mnuPrint
		'
		Me.mnuPrint.Name = "mnuPrint"
		Me.mnuPrint.Size = New System.Drawing.Size(281, 24)
		Me.mnuPrint.Text = "Print..."
		'
		'mnuShowProgression
		'
		Me.mnuShowProgression.Name = "mnuShowProgression"
		Me.mnuShowProgression.ShortcutKeys = System.Windows.Forms.Keys.F4
		Me.mnuShowProgression.Size = New System.Drawing.Size(281, 24)
		Me.mnuShowProgression.Text = "Show Progression"
		'
		'mnuProofreadGraphics
		'
		Me.mnuProofreadGraphics.Name = "mnuProofreadGraphics"
		Me.mnuProofreadGraphics.ShortcutKeys = System.Windows.Forms.Keys.F12
		Me.mnuProofreadGraphics.Size = New System.Drawing.Size(281, 24)
		Me.mnuProofreadGraphics.Text = "<Proofread  [Graphics]>"
		'
		'mnuProofreadItem
		'
		Me.mnuProofreadItem.Name = "mnuProofreadItem"
		Me.mnuProofreadItem.Size = New System.Drawing.Size(281, 24)
		Me.mnuProofreadItem.Text = "<Proofread Item>"
		'
		'mnuParseItem
		'
		Me.mnuParseItem.Name = "mnuParseItem"
		Me.mnuParseItem.ShortcutKeys = System.Windows.Forms.Keys.F8
		Me.mnuParseItem.Size = New System.Drawing.Size(281, 24)
		Me.mnuParseItem.Text = "Parse Item"
		'
		'mnuUpdateItemFromWeb
		'
		Me.mnuUpdateItemFromWeb.Name = "mnuUpdateItemFromWeb"
		Me.mnuUpdateItemFromWeb.Size = New System.Drawing.Size(281, 24)
		Me.mnuUpdateItemFromWeb.Text = "<Update FROM Web>"
		'
		'mnuEditOnWeb
		'
		Me.mnuEditOnWeb.Name = "mnuEditOnWeb"
		Me.mnuEditOnWeb.Size = New System.Drawing.Size(281, 24)
		Me.mnuEditOnWeb.Text = "<Edit Item on Web>"
		'
		'mnuDeleteItem
		'
		Me.mnuDeleteItem.Name = "mnuDeleteItem"
		Me.mnuDeleteItem.Size = New System.Drawing.Size(281, 24)
		Me.mnuDeleteItem.Text = "<Delete Item>"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(278, 6)
		'
		'mnuDatabaseProperties
		'
		Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
		Me.mnuDatabaseProperties.Size = New System.Drawing.Size(281, 24)
		Me.mnuDatabaseProperties.Text = "Database Properties"
		'
		'mnuDash1
		'
		Me.mnuDash1.Name = "mnuDash1"
		Me.mnuDash1.Size = New System.Drawing.Size(278, 6)
		'
		'mnuFileClose
		'
		Me.mnuFileClose.Name = "mnuFileClose"
		Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnuFileClose.Size = New System.Drawing.Size(281, 24)
		Me.mnuFileClose.Text = "Close"
		'
		'mnuDisplay
		'
		Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayShowPreviewPane, Me.mnuDashDisplay1, Me.mnuDisplayFontSize})
		Me.mnuDisplay.Name = "mnuDisplay"
		Me.mnuDisplay.Size = New System.Drawing.Size(107, 24)
		Me.mnuDisplay.Text = "&Preview Pane"
		'
		'mnuDisplayShowPreviewPane
		'
		Me.mnuDisplayShowPreviewPane.Name = "mnuDisplayShowPreviewPane"
		Me.mnuDisplayShowPreviewPane.Size = New System.Drawing.Size(207, 24)
		Me.mnuDisplayShowPreviewPane.Text = "Show preview pane"
		'
		'mnuDashDisplay1
		'
		Me.mnuDashDisplay1.Name = "mnuDashDisplay1"
		Me.mnuDashDisplay1.Size = New System.Drawing.Size(204, 6)
		'
		'mnuDisplayFontSize
		'
		Me.mnuDisplayFontSize.Name = "mnuDisplayFontSize"
		Me.mnuDisplayFontSize.Size = New System.Drawing.Size(207, 24)
		Me.mnuDisplayFontSize.Text = "Font size..."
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
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHandleList, Me.mnuViewOnWeb})
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(53, 24)
		Me.mnuView.Text = "&View"
		'
		'mnuHandleList
		'
		Me.mnuHandleList.Name = "mnuHandleList"
		Me.mnuHandleList.Size = New System.Drawing.Size(312, 24)
		Me.mnuHandleList.Text = "Handle List"
		'
		'mnuViewOnWeb
		'
		Me.mnuViewOnWeb.Name = "mnuViewOnWeb"
		Me.mnuViewOnWeb.Size = New System.Drawing.Size(312, 24)
		Me.mnuViewOnWeb.Text = "&View item on web  (www.dance-site.example)"
		'
		'mnuTools
		'
		Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindByID, Me.ToolStripMenuItem6, Me.mnuClearContents, Me.ToolStripMenuItemToolsSeparator, Me.mnuCleanUpAll, Me.mnuParseRecordsAndUpdateWebIfNecessary, Me.mnuProofreadAllNonproofread, Me.mnuToolsAll3, Me.mnuDashOne, Me.mnuFindSequencesStartingWithSides, Me.mnuValidateHandleListVsLevel, Me.mnuToolsUpdateAdminWebFiles, Me.mnuDashTwo, Me.mnuEditParseDatabase, Me.mnuEditListDatabase, Me.mnuParseTextString, Me.ToolStripMenuItem2, Me.mnuToolsUpdateWebSeqDatabases, Me.ToolStripMenuItem7, Me.mnuToolsParseAll})
		Me.mnuTools.Name = "mnuTools"
		Me.mnuTools.Size = New System.Drawing.Size(56, 24)
		Me.mnuTools.Text = "&Tools"
		'
		'mnuFindByID
		'
		Me.mnuFindByID.Name = "mnuFindByID"
		Me.mnuFindByID.Size = New System.Drawing.Size(494, 24)
		Me.mnuFindByID.Text = "Find by ID"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(491, 6)
		'
		'mnuClearContents
		'
		Me.mnuClearContents.Name = "mnuClearContents"
		Me.mnuClearContents.Size = New System.Drawing.Size(494, 24)
		Me.mnuClearContents.Text = "Clear contents of database"
		'
		'ToolStripMenuItemToolsSeparator
		'
		Me.ToolStripMenuItemToolsSeparator.Name = "ToolStripMenuItemToolsSeparator"
		Me.ToolStripMenuItemToolsSeparator.Size = New System.Drawing.Size(491, 6)
		'
		'mnuCleanUpAll
		'
		Me.mnuCleanUpAll.Name = "mnuCleanUpAll"
		Me.mnuCleanUpAll.Size = New System.Drawing.Size(494, 24)
		Me.mnuCleanUpAll.Text = "<Clean up records - Update web if necessary>"
		'
		'mnuParseRecordsAndUpdateWebIfNecessary
		'
		Me.mnuParseRecordsAndUpdateWebIfNecessary.Name = "mnuParseRecordsAndUpdateWebIfNecessary"
		Me.mnuParseRecordsAndUpdateWebIfNecessary.Size = New System.Drawing.Size(494, 24)
		Me.mnuParseRecordsAndUpdateWebIfNecessary.Text = "<Parse records - Update web if necessary>"
		'
		'mnuProofreadAllNonproofread
		'
		Me.mnuProofreadAllNonproofread.Name = "mnuProofreadAllNonproofread"
		Me.mnuProofreadAllNonproofread.Size = New System.Drawing.Size(494, 24)
		Me.mnuProofreadAllNonproofread.Text = "<Proofread non-proofread records - Update web if necessary>"
		'
		'mnuToolsAll3
		'
		Me.mnuToolsAll3.Name = "mnuToolsAll3"
		Me.mnuToolsAll3.Size = New System.Drawing.Size(494, 24)
		Me.mnuToolsAll3.Text = "<All 3 Of The Above  --  with no results generated>"
		'
		'mnuDashOne
		'
		Me.mnuDashOne.Name = "mnuDashOne"
		Me.mnuDashOne.Size = New System.Drawing.Size(491, 6)
		'
		'mnuFindSequencesStartingWithSides
		'
		Me.mnuFindSequencesStartingWithSides.Name = "mnuFindSequencesStartingWithSides"
		Me.mnuFindSequencesStartingWithSides.Size = New System.Drawing.Size(494, 24)
		Me.mnuFindSequencesStartingWithSides.Text = "<Find sequences starting with Sides>"
		'
		'mnuValidateHandleListVsLevel
		'
		Me.mnuValidateHandleListVsLevel.Name = "mnuValidateHandleListVsLevel"
		Me.mnuValidateHandleListVsLevel.Size = New System.Drawing.Size(494, 24)
		Me.mnuValidateHandleListVsLevel.Text = "<Validate Handle List vs Level>"
		'
		'mnuToolsUpdateAdminWebFiles
		'
		Me.mnuToolsUpdateAdminWebFiles.Name = "mnuToolsUpdateAdminWebFiles"
		Me.mnuToolsUpdateAdminWebFiles.Size = New System.Drawing.Size(494, 24)
		Me.mnuToolsUpdateAdminWebFiles.Text = "<Update Admin Web Files>"
		'
		'mnuDashTwo
		'
		Me.mnuDashTwo.Name = "mnuDashTwo"
		Me.mnuDashTwo.Size = New System.Drawing.Size(491, 6)
		'
		'mnuEditParseDatabase
		'
		Me.mnuEditParseDatabase.Name = "mnuEditParseDatabase"
		Me.mnuEditParseDatabase.Size = New System.Drawing.Size(494, 24)
		Me.mnuEditParseDatabase.Text = "<Edit Parse Database>"
		'
		'mnuEditListDatabase
		'
		Me.mnuEditListDatabase.Name = "mnuEditListDatabase"
		Me.mnuEditListDatabase.Size = New System.Drawing.Size(494, 24)
		Me.mnuEditListDatabase.Text = "<Edit List Database>"
		'
		'mnuParseTextString
		'
		Me.mnuParseTextString.Name = "mnuParseTextString"
		Me.mnuParseTextString.Size = New System.Drawing.Size(494, 24)
		Me.mnuParseTextString.Text = "<Parse Text String>"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(491, 6)
		'
		'mnuToolsUpdateWebSeqDatabases
		'
		Me.mnuToolsUpdateWebSeqDatabases.Name = "mnuToolsUpdateWebSeqDatabases"
		Me.mnuToolsUpdateWebSeqDatabases.Size = New System.Drawing.Size(494, 24)
		Me.mnuToolsUpdateWebSeqDatabases.Text = "<Update Web Seq Databases>"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(491, 6)
		'
		'mnuToolsParseAll
		'
		Me.mnuToolsParseAll.Name = "mnuToolsParseAll"
		Me.mnuToolsParseAll.Size = New System.Drawing.Size(494, 24)
		Me.mnuToolsParseAll.Text = "Parse All"
		'
		'TimerAfterNavigate
		'
		Me.TimerAfterNavigate.Interval = 300
		'
		'TimerFtt
		'
		Me.TimerFtt.Interval = 50
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Location = New System.Drawing.Point(1201, 626)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(108, 31)
		Me.cmdClose.TabIndex = 44
		Me.cmdClose.Text = " &Close"
		Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'cmdGridCollapseAll
		'
		Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
		Me.cmdGridCollapseAll.Location = New System.Drawing.Point(391, 33)
		Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
		Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
		Me.cmdGridCollapseAll.TabIndex = 128
		Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
		'
		'cmdGridExpandAll
		'
		Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
		Me.cmdGridExpandAll.Location = New System.Drawing.Point(349, 33)
		Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
		Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
		Me.cmdGridExpandAll.TabIndex = 127
		Me.cmdGridExpandAll.UseVisualStyleBackColor = False
		'
		'cmdAdminPage
		'
		Me.cmdAdminPage.Location = New System.Drawing.Point(359, 1)
		Me.cmdAdminPage.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdAdminPage.Name = "cmdAdminPage"
		Me.cmdAdminPage.Size = New System.Drawing.Size(139, 28)
		Me.cmdAdminPage.TabIndex = 129
		Me.cmdAdminPage.Text = "Web Admin Page"
		Me.cmdAdminPage.UseVisualStyleBackColor = True
		'
		'WebBrowserAdmin
		'
		Me.WebBrowserAdmin.Location = New System.Drawing.Point(571, 448)
		Me.WebBrowserAdmin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.WebBrowserAdmin.MinimumSize = New System.Drawing.Size(20, 20)
		Me.WebBrowserAdmin.Name = "WebBrowserAdmin"
		Me.WebBrowserAdmin.Size = New System.Drawing.Size(261, 124)
		Me.WebBrowserAdmin.TabIndex = 130
		'
		'frmWebChoreoDatabase
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(856, 604)
		Me.ContextMenuStrip = Me.ContextMenuGrid
		Me.Controls.Add(Me.WebBrowserAdmin)
		Me.Controls.Add(Me.cmdPreviewClose)
		Me.Controls.Add(Me.cmdAdminPage)
		Me.Controls.Add(Me.cmdGridCollapseAll)
		Me.Controls.Add(Me.cmdPreviewOpen)
		Me.Controls.Add(Me.GridControl1)
		Me.Controls.Add(Me.cmdGridExpandAll)
		Me.Controls.Add(Me.Toolbar1)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.InProgressControl1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Controls.Add(Me.panelContainer)
		Me.Controls.Add(Me.lblUniqueId)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "frmWebChoreoDatabase"
		Me.Text = "Web Choreo Database"
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelContainer.ResumeLayout(False)
		Me.ContextMenuGrid.ResumeLayout(False)
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
End Class
