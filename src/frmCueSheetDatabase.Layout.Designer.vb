Partial Class frmCueSheetDatabase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCueSheetDatabase))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoUpdateFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateCurrentItemFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateCurrentItemToWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateOmc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateFigure = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicPlay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQIUOQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddItemToMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddItemToQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCsdsMusicPlayer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashMM = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashMusic = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQIQI = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashDisplay1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayFontSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetHtml = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetRtf = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetTxt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRawCueSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewLyrics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashAA = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDefinitionDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindByID = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClearContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashVic1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditParseDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditListDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParseTextString = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParseCTags = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashVic2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSeqDatabaseFromOmcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeqDatabaseFromFigures = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashVic3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuValidateAllOmcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateAllFigures = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNorleniaCheckAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateOldCalls = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBadOmcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsTreeviewOmcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsTreeviewFigures = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsBefDownloadById = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsGetSpecificItemFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSpecialStars = New System.Windows.Forms.ToolStripMenuItem
        Me.panelContainer = New System.Windows.Forms.Panel
        Me.WebBrowserPreview = New System.Windows.Forms.WebBrowser
        Me.cmdPreviewClose = New System.Windows.Forms.Button
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.cmdPreviewOpen = New System.Windows.Forms.Button
        Me.lblHidden = New System.Windows.Forms.Label
        Me.lblUniqueId = New System.Windows.Forms.Label
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHiddenPlay = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpdateCurrentItemFromWeb2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateCurrentItemToWeb2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateOmc2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateFigure2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidateAllThisItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetHtml2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetRtf2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewCueSheetTxt2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRawCueSheet2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOnWeb2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParseCTags2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditItemOnWeb2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewLyrics2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.InProgressControl1 = New csds2.InProgressControl
        Me.TimerFtt = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.cmdListen = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.panelContainer.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuMusic, Me.mnuPreviewPane, Me.mnuGrid, Me.mnuView, Me.mnuTools, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(825, 28)
        Me.MainMenu1.TabIndex = 14
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAutoUpdateFromWeb, Me.mnuEditOnWeb, Me.mnuUpdateCurrentItemFromWeb, Me.mnuUpdateCurrentItemToWeb, Me.mnuValidateOmc, Me.mnuValidateFigure, Me.mnuDeleteItem, Me.mnuDashIIQ, Me.mnuMusicLoad, Me.mnuMusicPlay, Me.mnuDashQIUOQ, Me.mnuAddItemToMusicQueue, Me.mnuAddItemToQuickList, Me.mnuDashQ, Me.mnuDatabaseProperties, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuAutoUpdateFromWeb
        '
        Me.mnuAutoUpdateFromWeb.Name = "mnuAutoUpdateFromWeb"
        Me.mnuAutoUpdateFromWeb.Size = New System.Drawing.Size(316, 24)
        Me.mnuAutoUpdateFromWeb.Text = "Auto update from web"
        '
        'mnuEditOnWeb
        '
        Me.mnuEditOnWeb.Name = "mnuEditOnWeb"
        Me.mnuEditOnWeb.Size = New System.Drawing.Size(316, 24)
        Me.mnuEditOnWeb.Text = "<Edit item on web>"
        '
        'mnuUpdateCurrentItemFromWeb
        '
        Me.mnuUpdateCurrentItemFromWeb.Name = "mnuUpdateCurrentItemFromWeb"
        Me.mnuUpdateCurrentItemFromWeb.Size = New System.Drawing.Size(316, 24)
        Me.mnuUpdateCurrentItemFromWeb.Text = "<Update selected item FROM web>"
        '
        'mnuUpdateCurrentItemToWeb
        '
        Me.mnuUpdateCurrentItemToWeb.Name = "mnuUpdateCurrentItemToWeb"
        Me.mnuUpdateCurrentItemToWeb.Size = New System.Drawing.Size(316, 24)
        Me.mnuUpdateCurrentItemToWeb.Text = "<Update selected item TO web>"
        '
        'mnuValidateOmc
        '
        Me.mnuValidateOmc.Name = "mnuValidateOmc"
        Me.mnuValidateOmc.Size = New System.Drawing.Size(316, 24)
        Me.mnuValidateOmc.Text = "<Validate OMC in cue sheet>"
        '
        'mnuValidateFigure
        '
        Me.mnuValidateFigure.Name = "mnuValidateFigure"
        Me.mnuValidateFigure.Size = New System.Drawing.Size(316, 24)
        Me.mnuValidateFigure.Text = "<Validate FIGURE in cue sheet>"
        '
        'mnuDeleteItem
        '
        Me.mnuDeleteItem.Name = "mnuDeleteItem"
        Me.mnuDeleteItem.Size = New System.Drawing.Size(316, 24)
        Me.mnuDeleteItem.Text = "<Delete item>"
        '
        'mnuDashIIQ
        '
        Me.mnuDashIIQ.Name = "mnuDashIIQ"
        Me.mnuDashIIQ.Size = New System.Drawing.Size(313, 6)
        '
        'mnuMusicLoad
        '
        Me.mnuMusicLoad.Name = "mnuMusicLoad"
        Me.mnuMusicLoad.Size = New System.Drawing.Size(316, 24)
        Me.mnuMusicLoad.Text = "Load music for item"
        '
        'mnuMusicPlay
        '
        Me.mnuMusicPlay.Name = "mnuMusicPlay"
        Me.mnuMusicPlay.Size = New System.Drawing.Size(316, 24)
        Me.mnuMusicPlay.Text = "Play music for item"
        '
        'mnuDashQIUOQ
        '
        Me.mnuDashQIUOQ.Name = "mnuDashQIUOQ"
        Me.mnuDashQIUOQ.Size = New System.Drawing.Size(313, 6)
        '
        'mnuAddItemToMusicQueue
        '
        Me.mnuAddItemToMusicQueue.Name = "mnuAddItemToMusicQueue"
        Me.mnuAddItemToMusicQueue.Size = New System.Drawing.Size(316, 24)
        Me.mnuAddItemToMusicQueue.Text = "Add item to Music Queue"
        '
        'mnuAddItemToQuickList
        '
        Me.mnuAddItemToQuickList.Name = "mnuAddItemToQuickList"
        Me.mnuAddItemToQuickList.Size = New System.Drawing.Size(316, 24)
        Me.mnuAddItemToQuickList.Text = "Add item to Quick List"
        '
        'mnuDashQ
        '
        Me.mnuDashQ.Name = "mnuDashQ"
        Me.mnuDashQ.Size = New System.Drawing.Size(313, 6)
        '
        'mnuDatabaseProperties
        '
        Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
        Me.mnuDatabaseProperties.Size = New System.Drawing.Size(316, 24)
        Me.mnuDatabaseProperties.Text = "Database Properties"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(316, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCsdsMusicPlayer, Me.mnuDashMM, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuDashMusic, Me.mnuMusicHistoryList, Me.mnuMusicQuickList, Me.mnuMusicDatabase, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.ToolStripMenuItem6, Me.mnuMusicCompositeHistoryList, Me.mnuDashQIQI, Me.mnuMusicLabels})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "&Music"
        '
        'mnuCsdsMusicPlayer
        '
        Me.mnuCsdsMusicPlayer.Name = "mnuCsdsMusicPlayer"
        Me.mnuCsdsMusicPlayer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuCsdsMusicPlayer.Size = New System.Drawing.Size(304, 24)
        Me.mnuCsdsMusicPlayer.Text = "CSDS Music Player"
        '
        'mnuDashMM
        '
        Me.mnuDashMM.Name = "mnuDashMM"
        Me.mnuDashMM.Size = New System.Drawing.Size(301, 6)
        '
        'mnuRoundCueSheetDatabase
        '
        Me.mnuRoundCueSheetDatabase.Name = "mnuRoundCueSheetDatabase"
        Me.mnuRoundCueSheetDatabase.Size = New System.Drawing.Size(304, 24)
        Me.mnuRoundCueSheetDatabase.Text = "Round Dance Cue Sheet Database"
        '
        'mnuLyricsDatabase
        '
        Me.mnuLyricsDatabase.Name = "mnuLyricsDatabase"
        Me.mnuLyricsDatabase.Size = New System.Drawing.Size(304, 24)
        Me.mnuLyricsDatabase.Text = "Lyrics Database"
        '
        'mnuDashMusic
        '
        Me.mnuDashMusic.Name = "mnuDashMusic"
        Me.mnuDashMusic.Size = New System.Drawing.Size(301, 6)
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicHistoryList.Text = "History List"
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicQuickList.Text = "Quick List"
        '
        'mnuMusicDatabase
        '
        Me.mnuMusicDatabase.Name = "mnuMusicDatabase"
        Me.mnuMusicDatabase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuMusicDatabase.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicDatabase.Text = "Music Database"
        '
        'mnuMusicSpecialEvents
        '
        Me.mnuMusicSpecialEvents.Name = "mnuMusicSpecialEvents"
        Me.mnuMusicSpecialEvents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuMusicSpecialEvents.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicSpecialEvents.Text = "Special Events"
        '
        'mnuMusicQueue
        '
        Me.mnuMusicQueue.Name = "mnuMusicQueue"
        Me.mnuMusicQueue.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuMusicQueue.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicQueue.Text = "Music Queue"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(301, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuDashQIQI
        '
        Me.mnuDashQIQI.Name = "mnuDashQIQI"
        Me.mnuDashQIQI.Size = New System.Drawing.Size(301, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(304, 24)
        Me.mnuMusicLabels.Text = "Music Labels"
        '
        'mnuPreviewPane
        '
        Me.mnuPreviewPane.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayShowPreviewPane, Me.mnuDashDisplay1, Me.mnuColorsAndFonts, Me.mnuDisplayFontSize})
        Me.mnuPreviewPane.Name = "mnuPreviewPane"
        Me.mnuPreviewPane.Size = New System.Drawing.Size(107, 24)
        Me.mnuPreviewPane.Text = "Preview Pane"
        '
        'mnuDisplayShowPreviewPane
        '
        Me.mnuDisplayShowPreviewPane.Name = "mnuDisplayShowPreviewPane"
        Me.mnuDisplayShowPreviewPane.Size = New System.Drawing.Size(276, 24)
        Me.mnuDisplayShowPreviewPane.Text = "Show preview pane"
        '
        'mnuDashDisplay1
        '
        Me.mnuDashDisplay1.Name = "mnuDashDisplay1"
        Me.mnuDashDisplay1.Size = New System.Drawing.Size(273, 6)
        '
        'mnuColorsAndFonts
        '
        Me.mnuColorsAndFonts.Name = "mnuColorsAndFonts"
        Me.mnuColorsAndFonts.Size = New System.Drawing.Size(276, 24)
        Me.mnuColorsAndFonts.Text = "Colors and fonts  (Cue Sheets)"
        '
        'mnuDisplayFontSize
        '
        Me.mnuDisplayFontSize.Name = "mnuDisplayFontSize"
        Me.mnuDisplayFontSize.Size = New System.Drawing.Size(276, 24)
        Me.mnuDisplayFontSize.Text = "Preview font size..."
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
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewCueSheetHtml, Me.mnuViewCueSheetRtf, Me.mnuViewCueSheetTxt, Me.mnuViewRawCueSheet, Me.mnuViewOnWeb, Me.mnuDashIO, Me.mnuViewLyrics, Me.mnuDashAA, Me.mnuDefinitionDatabase})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuViewCueSheetHtml
        '
        Me.mnuViewCueSheetHtml.Name = "mnuViewCueSheetHtml"
        Me.mnuViewCueSheetHtml.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewCueSheetHtml.Text = "Cue sheet (HTML format)"
        '
        'mnuViewCueSheetRtf
        '
        Me.mnuViewCueSheetRtf.Name = "mnuViewCueSheetRtf"
        Me.mnuViewCueSheetRtf.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewCueSheetRtf.Text = "Cue sheet (RTF format)"
        '
        'mnuViewCueSheetTxt
        '
        Me.mnuViewCueSheetTxt.Name = "mnuViewCueSheetTxt"
        Me.mnuViewCueSheetTxt.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewCueSheetTxt.Text = "Cue sheet (TXT format)"
        '
        'mnuViewRawCueSheet
        '
        Me.mnuViewRawCueSheet.Name = "mnuViewRawCueSheet"
        Me.mnuViewRawCueSheet.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewRawCueSheet.Text = "Raw cue sheet data"
        '
        'mnuViewOnWeb
        '
        Me.mnuViewOnWeb.Name = "mnuViewOnWeb"
        Me.mnuViewOnWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewOnWeb.Text = "&View item on web  (www.cuesheets.example)"
        '
        'mnuDashIO
        '
        Me.mnuDashIO.Name = "mnuDashIO"
        Me.mnuDashIO.Size = New System.Drawing.Size(309, 6)
        '
        'mnuViewLyrics
        '
        Me.mnuViewLyrics.Name = "mnuViewLyrics"
        Me.mnuViewLyrics.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewLyrics.Text = "Lyrics (RTF format)"
        '
        'mnuDashAA
        '
        Me.mnuDashAA.Name = "mnuDashAA"
        Me.mnuDashAA.Size = New System.Drawing.Size(309, 6)
        '
        'mnuDefinitionDatabase
        '
        Me.mnuDefinitionDatabase.Name = "mnuDefinitionDatabase"
        Me.mnuDefinitionDatabase.Size = New System.Drawing.Size(312, 24)
        Me.mnuDefinitionDatabase.Text = "Definition Database"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindByID, Me.mnuFindText, Me.ToolStripMenuItem1, Me.mnuClearContents, Me.mnuDashVic1, Me.mnuEditParseDatabase, Me.mnuEditListDatabase, Me.mnuParseTextString, Me.mnuParseCTags, Me.mnuDashVic2, Me.mnuSeqDatabaseFromOmcs, Me.mnuSeqDatabaseFromFigures, Me.mnuDashVic3, Me.mnuValidateAllOmcs, Me.mnuValidateAllFigures, Me.mnuNorleniaCheckAll, Me.mnuValidateOldCalls, Me.mnuBadOmcs, Me.mnuToolsTreeviewOmcs, Me.mnuToolsTreeviewFigures, Me.mnuToolsBefDownloadById, Me.mnuToolsGetSpecificItemFromWeb})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuFindByID
        '
        Me.mnuFindByID.Name = "mnuFindByID"
        Me.mnuFindByID.Size = New System.Drawing.Size(300, 24)
        Me.mnuFindByID.Text = "Find by ID"
        '
        'mnuFindText
        '
        Me.mnuFindText.Name = "mnuFindText"
        Me.mnuFindText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindText.Size = New System.Drawing.Size(300, 24)
        Me.mnuFindText.Text = "Find Text within Cue Sheet"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(297, 6)
        '
        'mnuClearContents
        '
        Me.mnuClearContents.Name = "mnuClearContents"
        Me.mnuClearContents.Size = New System.Drawing.Size(300, 24)
        Me.mnuClearContents.Text = "Clear contents of database"
        '
        'mnuDashVic1
        '
        Me.mnuDashVic1.Name = "mnuDashVic1"
        Me.mnuDashVic1.Size = New System.Drawing.Size(297, 6)
        '
        'mnuEditParseDatabase
        '
        Me.mnuEditParseDatabase.Name = "mnuEditParseDatabase"
        Me.mnuEditParseDatabase.Size = New System.Drawing.Size(300, 24)
        Me.mnuEditParseDatabase.Text = "<Edit Parse Database>"
        '
        'mnuEditListDatabase
        '
        Me.mnuEditListDatabase.Name = "mnuEditListDatabase"
        Me.mnuEditListDatabase.Size = New System.Drawing.Size(300, 24)
        Me.mnuEditListDatabase.Text = "<Edit List Database>"
        '
        'mnuParseTextString
        '
        Me.mnuParseTextString.Name = "mnuParseTextString"
        Me.mnuParseTextString.Size = New System.Drawing.Size(300, 24)
        Me.mnuParseTextString.Text = "<Parse Text String>"
        '
        'mnuParseCTags
        '
        Me.mnuParseCTags.Name = "mnuParseCTags"
        Me.mnuParseCTags.Size = New System.Drawing.Size(300, 24)
        Me.mnuParseCTags.Text = "Parse C-Tags"
        '
        'mnuDashVic2
        '
        Me.mnuDashVic2.Name = "mnuDashVic2"
        Me.mnuDashVic2.Size = New System.Drawing.Size(297, 6)
        '
        'mnuSeqDatabaseFromOmcs
        '
        Me.mnuSeqDatabaseFromOmcs.Name = "mnuSeqDatabaseFromOmcs"
        Me.mnuSeqDatabaseFromOmcs.Size = New System.Drawing.Size(300, 24)
        Me.mnuSeqDatabaseFromOmcs.Text = "<Create Seq Db from OMCs>"
        '
        'mnuSeqDatabaseFromFigures
        '
        Me.mnuSeqDatabaseFromFigures.Name = "mnuSeqDatabaseFromFigures"
        Me.mnuSeqDatabaseFromFigures.Size = New System.Drawing.Size(300, 24)
        Me.mnuSeqDatabaseFromFigures.Text = "<Create Seq Db from FIGUREs>"
        '
        'mnuDashVic3
        '
        Me.mnuDashVic3.Name = "mnuDashVic3"
        Me.mnuDashVic3.Size = New System.Drawing.Size(297, 6)
        '
        'mnuValidateAllOmcs
        '
        Me.mnuValidateAllOmcs.Name = "mnuValidateAllOmcs"
        Me.mnuValidateAllOmcs.Size = New System.Drawing.Size(300, 24)
        Me.mnuValidateAllOmcs.Text = "<Validate All OMCs>"
        '
        'mnuValidateAllFigures
        '
        Me.mnuValidateAllFigures.Name = "mnuValidateAllFigures"
        Me.mnuValidateAllFigures.Size = New System.Drawing.Size(300, 24)
        Me.mnuValidateAllFigures.Text = "<Validate All FIGUREs>"
        '
        'mnuNorleniaCheckAll
        '
        Me.mnuNorleniaCheckAll.Name = "mnuNorleniaCheckAll"
        Me.mnuNorleniaCheckAll.Size = New System.Drawing.Size(300, 24)
        Me.mnuNorleniaCheckAll.Text = "<All Validation Checks>"
        '
        'mnuValidateOldCalls
        '
        Me.mnuValidateOldCalls.Name = "mnuValidateOldCalls"
        Me.mnuValidateOldCalls.Size = New System.Drawing.Size(300, 24)
        Me.mnuValidateOldCalls.Text = "<Validate Old Calls>"
        '
        'mnuBadOmcs
        '
        Me.mnuBadOmcs.Name = "mnuBadOmcs"
        Me.mnuBadOmcs.Size = New System.Drawing.Size(300, 24)
        Me.mnuBadOmcs.Text = "<Find OMC bad progressions>"
        '
        'mnuToolsTreeviewOmcs
        '
        Me.mnuToolsTreeviewOmcs.Name = "mnuToolsTreeviewOmcs"
        Me.mnuToolsTreeviewOmcs.Size = New System.Drawing.Size(300, 24)
        Me.mnuToolsTreeviewOmcs.Text = "<Treeview of OMCs>"
        '
        'mnuToolsTreeviewFigures
        '
        Me.mnuToolsTreeviewFigures.Name = "mnuToolsTreeviewFigures"
        Me.mnuToolsTreeviewFigures.Size = New System.Drawing.Size(300, 24)
        Me.mnuToolsTreeviewFigures.Text = "<Treeview of FIGUREs>"
        '
        'mnuToolsBefDownloadById
        '
        Me.mnuToolsBefDownloadById.Name = "mnuToolsBefDownloadById"
        Me.mnuToolsBefDownloadById.Size = New System.Drawing.Size(297, 6)
        '
        'mnuToolsGetSpecificItemFromWeb
        '
        Me.mnuToolsGetSpecificItemFromWeb.Name = "mnuToolsGetSpecificItemFromWeb"
        Me.mnuToolsGetSpecificItemFromWeb.Size = New System.Drawing.Size(300, 24)
        Me.mnuToolsGetSpecificItemFromWeb.Text = "<Download from Web by ID>"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuHelpSpecialStars})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(352, 24)
        Me.mnuAbout.Text = "About Square Dance Cue Sheet Database"
        '
        'mnuHelpSpecialStars
        '
        Me.mnuHelpSpecialStars.Name = "mnuHelpSpecialStars"
        Me.mnuHelpSpecialStars.Size = New System.Drawing.Size(352, 24)
        Me.mnuHelpSpecialStars.Text = "Special Stars"
        '
        'panelContainer
        '
        Me.panelContainer.BackColor = System.Drawing.Color.White
        Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelContainer.Controls.Add(Me.WebBrowserPreview)
        Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelContainer.Location = New System.Drawing.Point(384, 305)
        Me.panelContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.panelContainer.Name = "panelContainer"
        Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelContainer.Size = New System.Drawing.Size(427, 286)
        Me.panelContainer.TabIndex = 5
        Me.panelContainer.TabStop = True
        '
        'WebBrowserPreview
        '
        Me.WebBrowserPreview.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowserPreview.Location = New System.Drawing.Point(21, 68)
        Me.WebBrowserPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.WebBrowserPreview.Name = "WebBrowserPreview"
        Me.WebBrowserPreview.Size = New System.Drawing.Size(378, 178)
        Me.WebBrowserPreview.TabIndex = 6
        '
        'cmdPreviewClose
        '
        Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
        Me.cmdPreviewClose.Location = New System.Drawing.Point(735, 270)
        Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPreviewClose.Name = "cmdPreviewClose"
        Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewClose.TabIndex = 7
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
        Me.Toolbar1.Location = New System.Drawing.Point(21, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(102, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'cmdPreviewOpen
        '
        Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
        Me.cmdPreviewOpen.Location = New System.Drawing.Point(772, 270)
        Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
        Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewOpen.TabIndex = 8
        Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
        Me.cmdPreviewOpen.UseVisualStyleBackColor = False
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.BackColor = System.Drawing.Color.Transparent
        Me.lblHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHidden.Location = New System.Drawing.Point(11, 118)
        Me.lblHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHidden.Size = New System.Drawing.Size(67, 17)
        Me.lblHidden.TabIndex = 13
        Me.lblHidden.Text = "lblHidden"
        Me.lblHidden.Visible = False
        '
        'lblUniqueId
        '
        Me.lblUniqueId.AutoSize = True
        Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
        Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUniqueId.Location = New System.Drawing.Point(11, 384)
        Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUniqueId.Name = "lblUniqueId"
        Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUniqueId.Size = New System.Drawing.Size(78, 17)
        Me.lblUniqueId.TabIndex = 9
        Me.lblUniqueId.Text = "lblUniqueId"
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(95, 434)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(237, 89)
        Me.GridControl1.TabIndex = 29
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenLoad, Me.ToolStripMenuItem2, Me.mnuHiddenPlay, Me.ToolStripMenuItem3, Me.mnuUpdateCurrentItemFromWeb2, Me.mnuUpdateCurrentItemToWeb2, Me.mnuValidateOmc2, Me.mnuValidateFigure2, Me.mnuValidateAllThisItem, Me.mnuViewCueSheetHtml2, Me.mnuViewCueSheetRtf2, Me.mnuViewCueSheetTxt2, Me.mnuViewRawCueSheet2, Me.mnuViewOnWeb2, Me.mnuParseCTags2, Me.mnuEditItemOnWeb2, Me.ToolStripMenuItem4, Me.mnuViewLyrics2})
        Me.ContextMenuGrid.Name = "ContextMenuStrip1"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(323, 382)
        '
        'mnuHiddenLoad
        '
        Me.mnuHiddenLoad.Name = "mnuHiddenLoad"
        Me.mnuHiddenLoad.Size = New System.Drawing.Size(322, 24)
        Me.mnuHiddenLoad.Text = "Load music for item"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(319, 6)
        '
        'mnuHiddenPlay
        '
        Me.mnuHiddenPlay.Name = "mnuHiddenPlay"
        Me.mnuHiddenPlay.Size = New System.Drawing.Size(322, 24)
        Me.mnuHiddenPlay.Text = "Play music for item"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(319, 6)
        '
        'mnuUpdateCurrentItemFromWeb2
        '
        Me.mnuUpdateCurrentItemFromWeb2.Name = "mnuUpdateCurrentItemFromWeb2"
        Me.mnuUpdateCurrentItemFromWeb2.Size = New System.Drawing.Size(322, 24)
        Me.mnuUpdateCurrentItemFromWeb2.Text = "<Update FROM web>"
        '
        'mnuUpdateCurrentItemToWeb2
        '
        Me.mnuUpdateCurrentItemToWeb2.Name = "mnuUpdateCurrentItemToWeb2"
        Me.mnuUpdateCurrentItemToWeb2.Size = New System.Drawing.Size(322, 24)
        Me.mnuUpdateCurrentItemToWeb2.Text = "<Update item TO web>"
        '
        'mnuValidateOmc2
        '
        Me.mnuValidateOmc2.Name = "mnuValidateOmc2"
        Me.mnuValidateOmc2.Size = New System.Drawing.Size(322, 24)
        Me.mnuValidateOmc2.Text = "<Validate OMC in cue sheet>"
        '
        'mnuValidateFigure2
        '
        Me.mnuValidateFigure2.Name = "mnuValidateFigure2"
        Me.mnuValidateFigure2.Size = New System.Drawing.Size(322, 24)
        Me.mnuValidateFigure2.Text = "<Validate FIGURE in cue sheet>"
        '
        'mnuValidateAllThisItem
        '
        Me.mnuValidateAllThisItem.Name = "mnuValidateAllThisItem"
        Me.mnuValidateAllThisItem.Size = New System.Drawing.Size(322, 24)
        Me.mnuValidateAllThisItem.Text = "<All Validation checks for this  item>"
        '
        'mnuViewCueSheetHtml2
        '
        Me.mnuViewCueSheetHtml2.Name = "mnuViewCueSheetHtml2"
        Me.mnuViewCueSheetHtml2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewCueSheetHtml2.Text = "Cue sheet (HTML format)"
        '
        'mnuViewCueSheetRtf2
        '
        Me.mnuViewCueSheetRtf2.Name = "mnuViewCueSheetRtf2"
        Me.mnuViewCueSheetRtf2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewCueSheetRtf2.Text = "Cue sheet (RTF format)"
        '
        'mnuViewCueSheetTxt2
        '
        Me.mnuViewCueSheetTxt2.Name = "mnuViewCueSheetTxt2"
        Me.mnuViewCueSheetTxt2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewCueSheetTxt2.Text = "Cue sheet (TXT format)"
        '
        'mnuViewRawCueSheet2
        '
        Me.mnuViewRawCueSheet2.Name = "mnuViewRawCueSheet2"
        Me.mnuViewRawCueSheet2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewRawCueSheet2.Text = "Raw cue sheet data"
        '
        'mnuViewOnWeb2
        '
        Me.mnuViewOnWeb2.Name = "mnuViewOnWeb2"
        Me.mnuViewOnWeb2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewOnWeb2.Text = "View item on web  (www.cuesheets.example)"
        '
        'mnuParseCTags2
        '
        Me.mnuParseCTags2.Name = "mnuParseCTags2"
        Me.mnuParseCTags2.Size = New System.Drawing.Size(322, 24)
        Me.mnuParseCTags2.Text = "Parse C-Tags"
        '
        'mnuEditItemOnWeb2
        '
        Me.mnuEditItemOnWeb2.Name = "mnuEditItemOnWeb2"
        Me.mnuEditItemOnWeb2.Size = New System.Drawing.Size(322, 24)
        Me.mnuEditItemOnWeb2.Text = "<Edit item on web>"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(319, 6)
        '
        'mnuViewLyrics2
        '
        Me.mnuViewLyrics2.Name = "mnuViewLyrics2"
        Me.mnuViewLyrics2.Size = New System.Drawing.Size(322, 24)
        Me.mnuViewLyrics2.Text = "Lyrics  (RTF format)"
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
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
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
        Me.InProgressControl1.HalfWidth = False
        Me.InProgressControl1.HourglassCursor = False
        Me.InProgressControl1.IpMessage = ""
        Me.InProgressControl1.IpMsgFontBold = False
        Me.InProgressControl1.IpMsgFontSize = 10.0!
        Me.InProgressControl1.IpMsgUseReverseVideo = False
        Me.InProgressControl1.IsCancelled = True
        Me.InProgressControl1.Location = New System.Drawing.Point(245, 64)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 30
        Me.InProgressControl1.Visible = False
        '
        'TimerFtt
        '
        Me.TimerFtt.Interval = 50
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'cmdListen
        '
        Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListen.Location = New System.Drawing.Point(95, 198)
        Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListen.Name = "cmdListen"
        Me.cmdListen.Size = New System.Drawing.Size(131, 31)
        Me.cmdListen.TabIndex = 52
        Me.cmdListen.Text = " F12 - Listen"
        Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdListen.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(507, 196)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 51
        Me.cmdClose.Text = "  &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(715, 209)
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
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(673, 209)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 127
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'frmCueSheetDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(825, 598)
        Me.Controls.Add(Me.cmdPreviewClose)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdPreviewOpen)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.cmdListen)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.panelContainer)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.lblHidden)
        Me.Controls.Add(Me.lblUniqueId)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 54)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCueSheetDatabase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Square Dance Cue Sheet Database"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelContainer.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
