Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanceView))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdToggleFullHeightMode = New System.Windows.Forms.Button()
        Me.cmdLoopReset = New System.Windows.Forms.Button()
        Me.cmdDateOpen = New System.Windows.Forms.Button()
        Me.cmdDateClose = New System.Windows.Forms.Button()
        Me.cmdCloseWindow = New System.Windows.Forms.Button()
        Me.cmdTimerSettings = New System.Windows.Forms.Button()
        Me.cmdGetoutFind = New System.Windows.Forms.Button()
        Me.cmdGetoutFindClear = New System.Windows.Forms.Button()
        Me.cmdShowProgression = New System.Windows.Forms.Button()
        Me.cmdAfterOpen = New System.Windows.Forms.Button()
        Me.cmdAfterClose = New System.Windows.Forms.Button()
        Me.cmdGetoutRotate = New System.Windows.Forms.Button()
        Me.cmdGetoutCoupleIncrement = New System.Windows.Forms.Button()
        Me.cmdHold = New System.Windows.Forms.Button()
        Me.cmdUse = New System.Windows.Forms.Button()
        Me.cmdHeldMoveToAnotherFrame = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanceNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanceOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEmptyDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashPref = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNewSeqGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEEQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDanceProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashQFQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrintMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashDanceHistory = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDanceHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateSelectFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFunctions = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateToSeqFramePlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashUsed = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateToUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigateToHeld = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateToCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigateToLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateToDocumentPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavigateToSightCall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigateToGetouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavPrevSeqFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextSeqFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviouslyViewedSeqFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplaySequences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayOptionHighlightRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayOptionShowFormation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayOptionsAutoPositionFormationWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeSmallFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeFormationSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIRR = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrimarySpacingRoot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrimarySpacingPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFormationSize = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayBlankline3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashDates = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayAsymmetric = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayAtLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayDifficulty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayOutOfRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayNotProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplayProblems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplaySeqIdStr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtmlCueSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtmlStyleSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCueSheetDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCueSheetIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCueSheetStyleHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCueSheetStyleRtf = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCueSheetTwoColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRtfLyrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRtfStyleSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtmlDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtmlZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHtmlZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashOOO = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScreenNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScreenSplit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScreenFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToggleFullHeightMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashOQOQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDisplayMusicControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowEmptySeqFrames = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDanceInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEditDanceX = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFrameTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFrameBackground = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashEditS = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDocumentAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashF = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDocumentEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIEEY = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSightCall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSightSelectLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSightSelectList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProblemIt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSwapHeadsSides = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashWQQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseSequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashJJ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveWithinFrameXXX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveSeqToAnotherFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShuffleSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShuffleSeqAllFrames = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShuffleSeqMainFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSortSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSortSeqAllFrames = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSortSeqMainFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMove = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUseIt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveIt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndoLastRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFInd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFindBySeqId = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFindAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicRecorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIQOQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicDash1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicDanceHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashArf = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTimerTipStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTimerBreakStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTimerStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIGE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTimerSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEllavanChestDefinitions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDefinitionDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelTimer1 = New System.Windows.Forms.Panel()
        Me.lblTimer1 = New System.Windows.Forms.Label()
        Me.timerHideMain = New System.Windows.Forms.Timer(Me.components)
        Me.panelSplitHelp = New System.Windows.Forms.Panel()
        Me.lblSplitHelp = New System.Windows.Forms.Label()
        Me.panelBorderBottom = New System.Windows.Forms.PictureBox()
        Me.panelBorderRight = New System.Windows.Forms.PictureBox()
        Me.panelBorderTop = New System.Windows.Forms.PictureBox()
        Me.panelBorderLeft = New System.Windows.Forms.PictureBox()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.panelEffectiveBpm = New System.Windows.Forms.Panel()
        Me.lblCurrentBpmValue = New System.Windows.Forms.Label()
        Me.lblCurrentBpmUnits = New System.Windows.Forms.Label()
        Me.ContextMenuDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenDateSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenDateEditSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenDateEditAllDatesForSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelSplitMenu = New System.Windows.Forms.Panel()
        Me.lblHiddenSplitScreen = New System.Windows.Forms.Label()
        Me.RichTextBoxTemp = New System.Windows.Forms.RichTextBox()
        Me.ToolbarSequence = New System.Windows.Forms.ToolStrip()
        Me.timerTimeOfDay = New System.Windows.Forms.Timer(Me.components)
        Me.panelTimer0 = New System.Windows.Forms.Panel()
        Me.PanelUpDownCurrent = New System.Windows.Forms.Panel()
        Me.cmdTimerCurrentPlus = New System.Windows.Forms.Button()
        Me.cmdTimerCurrentMinus = New System.Windows.Forms.Button()
        Me.PanelUpDownTip = New System.Windows.Forms.Panel()
        Me.cmdTimerTipPlus = New System.Windows.Forms.Button()
        Me.cmdTimerTipMinus = New System.Windows.Forms.Button()
        Me.PanelUpDownBreak = New System.Windows.Forms.Panel()
        Me.cmdTimerBreakPlus = New System.Windows.Forms.Button()
        Me.cmdTimerBreakMinus = New System.Windows.Forms.Button()
        Me.cmdTimerStop = New System.Windows.Forms.Button()
        Me.cmdTimerStartTip = New System.Windows.Forms.Button()
        Me.cmdTimerStartBreak = New System.Windows.Forms.Button()
        Me.lblTimer0 = New System.Windows.Forms.Label()
        Me.lblTimerPlus = New System.Windows.Forms.Label()
        Me.lblTimerMinus = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.panelTimeUntilReset = New System.Windows.Forms.Panel()
        Me.lblTimeUntilTrailer = New System.Windows.Forms.Label()
        Me.lblTimeUntilReset = New System.Windows.Forms.Label()
        Me.lblTimeUntilHeader = New System.Windows.Forms.Label()
        Me.ToolbarMain = New System.Windows.Forms.ToolStrip()
        Me.panelResizeRL = New System.Windows.Forms.PictureBox()
        Me.lblHiddenSplitMenu = New System.Windows.Forms.Label()
        Me.lblHiddenTitle = New System.Windows.Forms.Label()
        Me.GridControlDate = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NowPlayingControl1 = New csds2.NowPlayingControl()
        Me.ContextMenuSort = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SortBySequenceIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortBySequenceIDToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortByCreationDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortByCreationDateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortByDifficultyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortByDifficultyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortByLastModifiedDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortByLastModifiedDateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortByRatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortByRatingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuPopupSeq = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHiddenSelectFrmae = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenShowPosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowProgression2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenViewDef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenProblemIt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenMisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHiddenParse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHiddenProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveWithinToFirst2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToPrevious2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToNext2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveWithinToLast2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveSeq2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFrameTitle2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFrameBackground2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuPopupRtf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRtfEditSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRtfChangeDocument = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRtfRemoveDocument = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRtfDashDocument = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRtfPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRtfProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuHtml = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuWebEditFrameTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebDashDocument = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWebDocumentAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebDocumentChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebDocumentRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebDashFrameTitle = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWebDocumentEditSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWebPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWebProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelSightCallInner = New System.Windows.Forms.Panel()
        Me.rtfSightFocus = New System.Windows.Forms.RichTextBox()
        Me.lblHiddenSightCall = New System.Windows.Forms.Label()
        Me.lblBackground = New System.Windows.Forms.Label()
        Me.ToolbarSightCall = New System.Windows.Forms.ToolStrip()
        Me.panelSightCallOuter = New System.Windows.Forms.Panel()
        Me.ContextMenuDragDrop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDragDropFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDragDropBeforeCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDragDropAfterCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDragDropLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.MusicControl1 = New csds2.MusicControl()
        Me.TimerSpaceBar = New System.Windows.Forms.Timer(Me.components)
        Me.TimerUpdatePict = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAfterActivate = New System.Windows.Forms.Timer(Me.components)
        Me.PanelCurrentPosition = New System.Windows.Forms.Panel()
        Me.cmdDvcpClose = New System.Windows.Forms.Button()
        Me.rtfDvcpAfter = New System.Windows.Forms.RichTextBox()
        Me.ToolbarDvcp = New System.Windows.Forms.ToolStrip()
        Me.lblDvcpHidden = New System.Windows.Forms.Label()
        Me.PictureDvcpAfter = New System.Windows.Forms.PictureBox()
        Me.ToolTipDvcp = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerSightCall = New System.Windows.Forms.Timer(Me.components)
        Me.lblGetoutLevel = New System.Windows.Forms.Label()
        Me.lblGetoutTo = New System.Windows.Forms.Label()
        Me.comboGetoutLevelMin = New System.Windows.Forms.ComboBox()
        Me.comboGetoutLevelMax = New System.Windows.Forms.ComboBox()
        Me.ToolbarGetout = New System.Windows.Forms.ToolStrip()
        Me.PanelGetoutInner = New System.Windows.Forms.Panel()
        Me.lblGetoutFIndText = New System.Windows.Forms.Label()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridGetout = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGetout = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupGetoutShowProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupGetoutCustomizeGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupGetoutViewGetout = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelGetoutOuter = New System.Windows.Forms.Panel()
        Me.lblBefore = New System.Windows.Forms.Label()
        Me.lblHiddenError = New System.Windows.Forms.Label()
        Me.lblAfter = New System.Windows.Forms.Label()
        Me.PictureGetoutAfter = New System.Windows.Forms.PictureBox()
        Me.PanelGetoutButtons = New System.Windows.Forms.Panel()
        Me.PictureGetoutBefore = New System.Windows.Forms.PictureBox()
        Me.lblHiddenGetoutFont = New System.Windows.Forms.Label()
        Me.tvSelectFrame = New System.Windows.Forms.TreeView()
        Me.ContextMenuSelectFrame = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopup3FrameTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopup3FrameBackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashBeforeMoveFrame = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFrameMoveTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrameMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrameMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrameMoveBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFramesEnumerate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarDocument = New System.Windows.Forms.ToolStrip()
        Me.TimerFrameChange = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.panelTimer1.SuspendLayout()
        Me.panelSplitHelp.SuspendLayout()
        CType(Me.panelBorderBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelBorderRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelBorderTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelBorderLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMessage.SuspendLayout()
        Me.panelEffectiveBpm.SuspendLayout()
        Me.ContextMenuDate.SuspendLayout()
        Me.panelSplitMenu.SuspendLayout()
        Me.panelTimer0.SuspendLayout()
        Me.PanelUpDownCurrent.SuspendLayout()
        Me.PanelUpDownTip.SuspendLayout()
        Me.PanelUpDownBreak.SuspendLayout()
        Me.panelTimeUntilReset.SuspendLayout()
        CType(Me.panelResizeRL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSort.SuspendLayout()
        Me.ContextMenuPopupSeq.SuspendLayout()
        Me.ContextMenuPopupRtf.SuspendLayout()
        Me.ContextMenuHtml.SuspendLayout()
        Me.panelSightCallInner.SuspendLayout()
        Me.panelSightCallOuter.SuspendLayout()
        Me.ContextMenuDragDrop.SuspendLayout()
        Me.PanelCurrentPosition.SuspendLayout()
        CType(Me.PictureDvcpAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGetoutInner.SuspendLayout()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridGetout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGetout.SuspendLayout()
        Me.panelGetoutOuter.SuspendLayout()
        CType(Me.PictureGetoutAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureGetoutBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSelectFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 5
        Me.ToolTip1.ReshowDelay = 5
        '
        'cmdToggleFullHeightMode
        '
        Me.cmdToggleFullHeightMode.BackColor = System.Drawing.SystemColors.Control
        Me.cmdToggleFullHeightMode.Location = New System.Drawing.Point(709, 177)
        Me.cmdToggleFullHeightMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdToggleFullHeightMode.Name = "cmdToggleFullHeightMode"
        Me.cmdToggleFullHeightMode.Size = New System.Drawing.Size(33, 31)
        Me.cmdToggleFullHeightMode.TabIndex = 173
        Me.cmdToggleFullHeightMode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdToggleFullHeightMode, "Toggle Full Height Mode  (Esc)")
        Me.cmdToggleFullHeightMode.UseVisualStyleBackColor = False
        '
        'cmdLoopReset
        '
        Me.cmdLoopReset.Location = New System.Drawing.Point(152, 0)
        Me.cmdLoopReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoopReset.Name = "cmdLoopReset"
        Me.cmdLoopReset.Size = New System.Drawing.Size(113, 27)
        Me.cmdLoopReset.TabIndex = 101
        Me.cmdLoopReset.Text = "Loop reset  (L)"
        Me.cmdLoopReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdLoopReset, "Reset loop")
        Me.cmdLoopReset.UseVisualStyleBackColor = True
        '
        'cmdDateOpen
        '
        Me.cmdDateOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateOpen.Image = CType(resources.GetObject("cmdDateOpen.Image"), System.Drawing.Image)
        Me.cmdDateOpen.Location = New System.Drawing.Point(813, 182)
        Me.cmdDateOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateOpen.Name = "cmdDateOpen"
        Me.cmdDateOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateOpen.TabIndex = 172
        Me.cmdDateOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateOpen, "Show dates used")
        Me.cmdDateOpen.UseVisualStyleBackColor = False
        '
        'cmdDateClose
        '
        Me.cmdDateClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateClose.Image = CType(resources.GetObject("cmdDateClose.Image"), System.Drawing.Image)
        Me.cmdDateClose.Location = New System.Drawing.Point(775, 182)
        Me.cmdDateClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDateClose.Name = "cmdDateClose"
        Me.cmdDateClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdDateClose.TabIndex = 171
        Me.cmdDateClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDateClose, "Hide dates used")
        Me.cmdDateClose.UseVisualStyleBackColor = False
        '
        'cmdCloseWindow
        '
        Me.cmdCloseWindow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCloseWindow.Location = New System.Drawing.Point(668, 178)
        Me.cmdCloseWindow.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCloseWindow.Name = "cmdCloseWindow"
        Me.cmdCloseWindow.Size = New System.Drawing.Size(33, 31)
        Me.cmdCloseWindow.TabIndex = 179
        Me.cmdCloseWindow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdCloseWindow, "Close window")
        Me.cmdCloseWindow.UseVisualStyleBackColor = False
        '
        'cmdTimerSettings
        '
        Me.cmdTimerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimerSettings.Location = New System.Drawing.Point(117, 0)
        Me.cmdTimerSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerSettings.Name = "cmdTimerSettings"
        Me.cmdTimerSettings.Size = New System.Drawing.Size(32, 30)
        Me.cmdTimerSettings.TabIndex = 170
        Me.cmdTimerSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdTimerSettings, "Timer Preferences...")
        Me.cmdTimerSettings.UseVisualStyleBackColor = False
        '
        'cmdGetoutFind
        '
        Me.cmdGetoutFind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetoutFind.Location = New System.Drawing.Point(309, 5)
        Me.cmdGetoutFind.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGetoutFind.Name = "cmdGetoutFind"
        Me.cmdGetoutFind.Size = New System.Drawing.Size(32, 30)
        Me.cmdGetoutFind.TabIndex = 171
        Me.cmdGetoutFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdGetoutFind, "FInd Text")
        Me.cmdGetoutFind.UseVisualStyleBackColor = False
        '
        'cmdGetoutFindClear
        '
        Me.cmdGetoutFindClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetoutFindClear.Location = New System.Drawing.Point(349, 5)
        Me.cmdGetoutFindClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGetoutFindClear.Name = "cmdGetoutFindClear"
        Me.cmdGetoutFindClear.Size = New System.Drawing.Size(32, 30)
        Me.cmdGetoutFindClear.TabIndex = 172
        Me.cmdGetoutFindClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdGetoutFindClear, "Clear Find Text")
        Me.cmdGetoutFindClear.UseVisualStyleBackColor = False
        '
        'cmdShowProgression
        '
        Me.cmdShowProgression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowProgression.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowProgression.Image = CType(resources.GetObject("cmdShowProgression.Image"), System.Drawing.Image)
        Me.cmdShowProgression.Location = New System.Drawing.Point(831, 175)
        Me.cmdShowProgression.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShowProgression.Name = "cmdShowProgression"
        Me.cmdShowProgression.Size = New System.Drawing.Size(29, 27)
        Me.cmdShowProgression.TabIndex = 181
        Me.ToolTip1.SetToolTip(Me.cmdShowProgression, "Show Progression")
        Me.cmdShowProgression.UseVisualStyleBackColor = False
        '
        'cmdAfterOpen
        '
        Me.cmdAfterOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterOpen.Image = CType(resources.GetObject("cmdAfterOpen.Image"), System.Drawing.Image)
        Me.cmdAfterOpen.Location = New System.Drawing.Point(794, 175)
        Me.cmdAfterOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterOpen.Name = "cmdAfterOpen"
        Me.cmdAfterOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterOpen.TabIndex = 180
        Me.cmdAfterOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterOpen, "Show after picture")
        Me.cmdAfterOpen.UseVisualStyleBackColor = False
        '
        'cmdAfterClose
        '
        Me.cmdAfterClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAfterClose.Image = CType(resources.GetObject("cmdAfterClose.Image"), System.Drawing.Image)
        Me.cmdAfterClose.Location = New System.Drawing.Point(757, 175)
        Me.cmdAfterClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAfterClose.Name = "cmdAfterClose"
        Me.cmdAfterClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdAfterClose.TabIndex = 179
        Me.cmdAfterClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAfterClose, "Hide after picture")
        Me.cmdAfterClose.UseVisualStyleBackColor = False
        '
        'cmdGetoutRotate
        '
        Me.cmdGetoutRotate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetoutRotate.Location = New System.Drawing.Point(597, 4)
        Me.cmdGetoutRotate.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGetoutRotate.Name = "cmdGetoutRotate"
        Me.cmdGetoutRotate.Size = New System.Drawing.Size(109, 31)
        Me.cmdGetoutRotate.TabIndex = 174
        Me.cmdGetoutRotate.Text = "Rotate"
        Me.cmdGetoutRotate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdGetoutRotate, "Rotate fomration 90 degrees clockwise")
        Me.cmdGetoutRotate.UseVisualStyleBackColor = False
        '
        'cmdGetoutCoupleIncrement
        '
        Me.cmdGetoutCoupleIncrement.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetoutCoupleIncrement.Location = New System.Drawing.Point(714, 4)
        Me.cmdGetoutCoupleIncrement.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGetoutCoupleIncrement.Name = "cmdGetoutCoupleIncrement"
        Me.cmdGetoutCoupleIncrement.Size = New System.Drawing.Size(109, 31)
        Me.cmdGetoutCoupleIncrement.TabIndex = 175
        Me.cmdGetoutCoupleIncrement.Text = "Couple"
        Me.cmdGetoutCoupleIncrement.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdGetoutCoupleIncrement, "Increment couple numbers")
        Me.cmdGetoutCoupleIncrement.UseVisualStyleBackColor = False
        '
        'cmdHold
        '
        Me.cmdHold.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHold.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHold.Location = New System.Drawing.Point(649, 37)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(196, 40)
        Me.cmdHold.TabIndex = 183
        Me.cmdHold.Text = "Hold sequence (" & Global.Microsoft.VisualBasic.ChrW(34) & ")"
        Me.ToolTip1.SetToolTip(Me.cmdHold, "Mark sequence as 'Held'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(i.e., put it aside for later)," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "placing " &
        "it in the 'Held sequences' frame." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shorrcut key is a single- or double-q" &
        "uote." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cmdHold.UseVisualStyleBackColor = False
        '
        'cmdUse
        '
        Me.cmdUse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUse.Location = New System.Drawing.Point(MAX_N_CURDATA, 37)
        Me.cmdUse.Name = "cmdUse"
        Me.cmdUse.Size = New System.Drawing.Size(196, 40)
        Me.cmdUse.TabIndex = 184
        Me.cmdUse.Text = "Use sequence (U)"
        Me.ToolTip1.SetToolTip(Me.cmdUse, "Mark sequence as 'Used', " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "placing it in the 'Used sequences' f" &
        "rrame.")
        Me.cmdUse.UseVisualStyleBackColor = False
        '
        'cmdHeldMoveToAnotherFrame
        '
        Me.cmdHeldMoveToAnotherFrame.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHeldMoveToAnotherFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHeldMoveToAnotherFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHeldMoveToAnotherFrame.Location = New System.Drawing.Point(226, 284)
        Me.cmdHeldMoveToAnotherFrame.Name = "cmdHeldMoveToAnotherFrame"
        Me.cmdHeldMoveToAnotherFrame.Size = New System.Drawing.Size(489, 40)
        Me.cmdHeldMoveToAnotherFrame.TabIndex = 190
        Me.cmdHeldMoveToAnotherFrame.Text = "Move Held Sequence to another frame (Ctrl+M)"
        Me.ToolTip1.SetToolTip(Me.cmdHeldMoveToAnotherFrame, "Move held sequence to another frame (Ctrl+M)")
        Me.cmdHeldMoveToAnotherFrame.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuDisplay, Me.mnuEdit, Me.mnuFInd, Me.mnuMusic, Me.mnuTimer, Me.mnuOther})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(1015, 28)
        Me.MainMenu1.TabIndex = 170
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDanceNew, Me.mnuDanceOpen, Me.mnuEmptyDance, Me.mnuDashPref, Me.mnuNewSeqGraphics, Me.ToolStripMenuItem13, Me.mnuPreferences, Me.mnuDashEEQQ, Me.mnuDanceProperties, Me.mnuDashQFQ, Me.mnuPrintMain, Me.mnuDashDanceHistory, Me.mnuDanceHistoryPlaceHolder, Me.mnuDashIIEE, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "File"
        '
        'mnuDanceNew
        '
        Me.mnuDanceNew.Name = "mnuDanceNew"
        Me.mnuDanceNew.Size = New System.Drawing.Size(248, 24)
        Me.mnuDanceNew.Text = "New dance..."
        '
        'mnuDanceOpen
        '
        Me.mnuDanceOpen.Name = "mnuDanceOpen"
        Me.mnuDanceOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuDanceOpen.Size = New System.Drawing.Size(248, 24)
        Me.mnuDanceOpen.Text = "Open dance..."
        '
        'mnuEmptyDance
        '
        Me.mnuEmptyDance.Name = "mnuEmptyDance"
        Me.mnuEmptyDance.Size = New System.Drawing.Size(248, 24)
        Me.mnuEmptyDance.Text = "Empty dance"
        '
        'mnuDashPref
        '
        Me.mnuDashPref.Name = "mnuDashPref"
        Me.mnuDashPref.Size = New System.Drawing.Size(245, 6)
        '
        'mnuNewSeqGraphics
        '
        Me.mnuNewSeqGraphics.Name = "mnuNewSeqGraphics"
        Me.mnuNewSeqGraphics.Size = New System.Drawing.Size(248, 24)
        Me.mnuNewSeqGraphics.Text = "New sequence [Graphics]"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(245, 6)
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Size = New System.Drawing.Size(248, 24)
        Me.mnuPreferences.Text = "Preferences..."
        '
        'mnuDashEEQQ
        '
        Me.mnuDashEEQQ.Name = "mnuDashEEQQ"
        Me.mnuDashEEQQ.Size = New System.Drawing.Size(245, 6)
        '
        'mnuDanceProperties
        '
        Me.mnuDanceProperties.Name = "mnuDanceProperties"
        Me.mnuDanceProperties.Size = New System.Drawing.Size(248, 24)
        Me.mnuDanceProperties.Text = "Dance properties"
        '
        'mnuDashQFQ
        '
        Me.mnuDashQFQ.Name = "mnuDashQFQ"
        Me.mnuDashQFQ.Size = New System.Drawing.Size(245, 6)
        '
        'mnuPrintMain
        '
        Me.mnuPrintMain.Name = "mnuPrintMain"
        Me.mnuPrintMain.Size = New System.Drawing.Size(248, 24)
        Me.mnuPrintMain.Text = "Print (main frame)..."
        '
        'mnuDashDanceHistory
        '
        Me.mnuDashDanceHistory.Name = "mnuDashDanceHistory"
        Me.mnuDashDanceHistory.Size = New System.Drawing.Size(245, 6)
        '
        'mnuDanceHistoryPlaceHolder
        '
        Me.mnuDanceHistoryPlaceHolder.Name = "mnuDanceHistoryPlaceHolder"
        Me.mnuDanceHistoryPlaceHolder.Size = New System.Drawing.Size(248, 24)
        Me.mnuDanceHistoryPlaceHolder.Text = "DanceHistoryPlaceHolder"
        Me.mnuDanceHistoryPlaceHolder.Visible = False
        '
        'mnuDashIIEE
        '
        Me.mnuDashIIEE.Name = "mnuDashIIEE"
        Me.mnuDashIIEE.Size = New System.Drawing.Size(245, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(248, 24)
        Me.mnuClose.Text = "Close"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFirst, Me.mnuPrev, Me.mnuNext, Me.mnuLast, Me.ToolStripMenuItem32, Me.mnuNavigateSelectFrame, Me.mnuDashFunctions, Me.mnuNavigateToSeqFramePlaceHolder, Me.mnuDashUsed, Me.mnuNavigateToUsed, Me.mnuNavigateToHeld, Me.ToolStripMenuItem23, Me.mnuNavigateToCueSheet, Me.mnuNavigateToLyrics, Me.ToolStripMenuItem25, Me.mnuNavigateToDocumentPlaceHolder, Me.ToolStripMenuItem24, Me.mnuNavigateToSightCall, Me.mnuNavigateToGetouts, Me.ToolStripMenuItem34, Me.mnuNavPrevSeqFrame, Me.mnuNavNextSeqFrame, Me.mnuNavPreviouslyViewedSeqFrame})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "Navigate"
        '
        'mnuFirst
        '
        Me.mnuFirst.Name = "mnuFirst"
        Me.mnuFirst.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuFirst.Size = New System.Drawing.Size(361, 24)
        Me.mnuFirst.Text = "First sequence in frame"
        '
        'mnuPrev
        '
        Me.mnuPrev.Name = "mnuPrev"
        Me.mnuPrev.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuPrev.Size = New System.Drawing.Size(361, 24)
        Me.mnuPrev.Text = "Previous sequence in frame"
        '
        'mnuNext
        '
        Me.mnuNext.Name = "mnuNext"
        Me.mnuNext.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuNext.Size = New System.Drawing.Size(361, 24)
        Me.mnuNext.Text = "Next sequence in frame"
        '
        'mnuLast
        '
        Me.mnuLast.Name = "mnuLast"
        Me.mnuLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuLast.Size = New System.Drawing.Size(361, 24)
        Me.mnuLast.Text = "Last sequence in frame"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateSelectFrame
        '
        Me.mnuNavigateSelectFrame.Name = "mnuNavigateSelectFrame"
        Me.mnuNavigateSelectFrame.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateSelectFrame.Text = "Select Frame..."
        '
        'mnuDashFunctions
        '
        Me.mnuDashFunctions.Name = "mnuDashFunctions"
        Me.mnuDashFunctions.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateToSeqFramePlaceHolder
        '
        Me.mnuNavigateToSeqFramePlaceHolder.Name = "mnuNavigateToSeqFramePlaceHolder"
        Me.mnuNavigateToSeqFramePlaceHolder.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToSeqFramePlaceHolder.Text = "NavigateToSeqFramePlaceHolder"
        Me.mnuNavigateToSeqFramePlaceHolder.Visible = False
        '
        'mnuDashUsed
        '
        Me.mnuDashUsed.Name = "mnuDashUsed"
        Me.mnuDashUsed.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateToUsed
        '
        Me.mnuNavigateToUsed.Name = "mnuNavigateToUsed"
        Me.mnuNavigateToUsed.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuNavigateToUsed.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToUsed.Text = "Used sequences"
        '
        'mnuNavigateToHeld
        '
        Me.mnuNavigateToHeld.Name = "mnuNavigateToHeld"
        Me.mnuNavigateToHeld.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuNavigateToHeld.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToHeld.Text = "Held sequences"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateToCueSheet
        '
        Me.mnuNavigateToCueSheet.Name = "mnuNavigateToCueSheet"
        Me.mnuNavigateToCueSheet.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToCueSheet.Text = "Cue sheet"
        '
        'mnuNavigateToLyrics
        '
        Me.mnuNavigateToLyrics.Name = "mnuNavigateToLyrics"
        Me.mnuNavigateToLyrics.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToLyrics.Text = "Lyrics"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateToDocumentPlaceHolder
        '
        Me.mnuNavigateToDocumentPlaceHolder.Name = "mnuNavigateToDocumentPlaceHolder"
        Me.mnuNavigateToDocumentPlaceHolder.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToDocumentPlaceHolder.Text = "NavigateToDocumentPlaceHolder"
        Me.mnuNavigateToDocumentPlaceHolder.Visible = False
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavigateToSightCall
        '
        Me.mnuNavigateToSightCall.Name = "mnuNavigateToSightCall"
        Me.mnuNavigateToSightCall.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToSightCall.Text = "Sight Call"
        '
        'mnuNavigateToGetouts
        '
        Me.mnuNavigateToGetouts.Name = "mnuNavigateToGetouts"
        Me.mnuNavigateToGetouts.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavigateToGetouts.Text = "Getouts"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(358, 6)
        '
        'mnuNavPrevSeqFrame
        '
        Me.mnuNavPrevSeqFrame.Name = "mnuNavPrevSeqFrame"
        Me.mnuNavPrevSeqFrame.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.mnuNavPrevSeqFrame.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavPrevSeqFrame.Text = "Previous sequence frame"
        '
        'mnuNavNextSeqFrame
        '
        Me.mnuNavNextSeqFrame.Name = "mnuNavNextSeqFrame"
        Me.mnuNavNextSeqFrame.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.mnuNavNextSeqFrame.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavNextSeqFrame.Text = "Next sequence frame"
        '
        'mnuNavPreviouslyViewedSeqFrame
        '
        Me.mnuNavPreviouslyViewedSeqFrame.Name = "mnuNavPreviouslyViewedSeqFrame"
        Me.mnuNavPreviouslyViewedSeqFrame.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.mnuNavPreviouslyViewedSeqFrame.Size = New System.Drawing.Size(361, 24)
        Me.mnuNavPreviouslyViewedSeqFrame.Text = "Previously viewed sequence frame"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplaySequences, Me.mnuHtmlCueSheet, Me.mnuRtfLyrics, Me.mnuHtmlDocuments, Me.mnuDashOOO, Me.mnuScreen, Me.mnuToggleFullHeightMode, Me.mnuDashOQOQ, Me.mnuDisplayMusicControl, Me.ToolStripMenuItem16, Me.mnuShowEmptySeqFrames})
        Me.mnuDisplay.Name = "mnuDisplay"
        Me.mnuDisplay.Size = New System.Drawing.Size(70, 24)
        Me.mnuDisplay.Text = "Display"
        '
        'mnuDisplaySequences
        '
        Me.mnuDisplaySequences.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayOptionHighlightRow, Me.mnuDisplayOptionShowFormation, Me.mnuDisplayOptionsAutoPositionFormationWindow, Me.ToolStripMenuItem19, Me.mnuDisplayColorsAndFonts, Me.mnuChangeFont, Me.mnuChangeSmallFont, Me.mnuChangeFormationSize, Me.mnuDashIIRR, Me.mnuPrimarySpacingRoot, Me.mnuDashFormationSize, Me.mnuDisplayBlankline3, Me.mnuDashDates, Me.mnuDisplayAsymmetric, Me.mnuDisplayAtLevel, Me.mnuDisplayDates, Me.mnuDisplayDifficulty, Me.mnuDisplayOutOfRange, Me.mnuDisplayNotProofread, Me.mnuDisplayProblems, Me.mnuDisplaySeqIdStr})
        Me.mnuDisplaySequences.Name = "mnuDisplaySequences"
        Me.mnuDisplaySequences.Size = New System.Drawing.Size(280, 24)
        Me.mnuDisplaySequences.Text = "Sequences"
        '
        'mnuDisplayOptionHighlightRow
        '
        Me.mnuDisplayOptionHighlightRow.Name = "mnuDisplayOptionHighlightRow"
        Me.mnuDisplayOptionHighlightRow.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayOptionHighlightRow.Text = "Highlight current row within sequence"
        '
        'mnuDisplayOptionShowFormation
        '
        Me.mnuDisplayOptionShowFormation.Name = "mnuDisplayOptionShowFormation"
        Me.mnuDisplayOptionShowFormation.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayOptionShowFormation.Text = "Show formation window  when highlighting current row"
        '
        'mnuDisplayOptionsAutoPositionFormationWindow
        '
        Me.mnuDisplayOptionsAutoPositionFormationWindow.Name = "mnuDisplayOptionsAutoPositionFormationWindow"
        Me.mnuDisplayOptionsAutoPositionFormationWindow.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayOptionsAutoPositionFormationWindow.Text = "Auto position formation window"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(443, 6)
        '
        'mnuDisplayColorsAndFonts
        '
        Me.mnuDisplayColorsAndFonts.Name = "mnuDisplayColorsAndFonts"
        Me.mnuDisplayColorsAndFonts.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayColorsAndFonts.Text = "Colors and relative sizes..."
        '
        'mnuChangeFont
        '
        Me.mnuChangeFont.Name = "mnuChangeFont"
        Me.mnuChangeFont.Size = New System.Drawing.Size(446, 24)
        Me.mnuChangeFont.Text = "Primary font..."
        '
        'mnuChangeSmallFont
        '
        Me.mnuChangeSmallFont.Name = "mnuChangeSmallFont"
        Me.mnuChangeSmallFont.Size = New System.Drawing.Size(446, 24)
        Me.mnuChangeSmallFont.Text = "Secondary font..."
        '
        'mnuChangeFormationSize
        '
        Me.mnuChangeFormationSize.Name = "mnuChangeFormationSize"
        Me.mnuChangeFormationSize.Size = New System.Drawing.Size(446, 24)
        Me.mnuChangeFormationSize.Text = "Inserted formation size..."
        '
        'mnuDashIIRR
        '
        Me.mnuDashIIRR.Name = "mnuDashIIRR"
        Me.mnuDashIIRR.Size = New System.Drawing.Size(443, 6)
        '
        'mnuPrimarySpacingRoot
        '
        Me.mnuPrimarySpacingRoot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrimarySpacingPlaceHolder})
        Me.mnuPrimarySpacingRoot.Name = "mnuPrimarySpacingRoot"
        Me.mnuPrimarySpacingRoot.Size = New System.Drawing.Size(446, 24)
        Me.mnuPrimarySpacingRoot.Text = "Primary spacing"
        '
        'mnuPrimarySpacingPlaceHolder
        '
        Me.mnuPrimarySpacingPlaceHolder.Name = "mnuPrimarySpacingPlaceHolder"
        Me.mnuPrimarySpacingPlaceHolder.Size = New System.Drawing.Size(262, 24)
        Me.mnuPrimarySpacingPlaceHolder.Text = "PrimarySpacingPlaceHolder"
        Me.mnuPrimarySpacingPlaceHolder.Visible = False
        '
        'mnuDashFormationSize
        '
        Me.mnuDashFormationSize.Name = "mnuDashFormationSize"
        Me.mnuDashFormationSize.Size = New System.Drawing.Size(443, 6)
        '
        'mnuDisplayBlankline3
        '
        Me.mnuDisplayBlankline3.Name = "mnuDisplayBlankline3"
        Me.mnuDisplayBlankline3.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayBlankline3.Text = "Blank line every 3 lines"
        '
        'mnuDashDates
        '
        Me.mnuDashDates.Name = "mnuDashDates"
        Me.mnuDashDates.Size = New System.Drawing.Size(443, 6)
        '
        'mnuDisplayAsymmetric
        '
        Me.mnuDisplayAsymmetric.Name = "mnuDisplayAsymmetric"
        Me.mnuDisplayAsymmetric.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayAsymmetric.Text = "Asymmetric"
        '
        'mnuDisplayAtLevel
        '
        Me.mnuDisplayAtLevel.Name = "mnuDisplayAtLevel"
        Me.mnuDisplayAtLevel.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayAtLevel.Text = "Calls at level"
        '
        'mnuDisplayDates
        '
        Me.mnuDisplayDates.Name = "mnuDisplayDates"
        Me.mnuDisplayDates.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayDates.Text = "Dates"
        '
        'mnuDisplayDifficulty
        '
        Me.mnuDisplayDifficulty.Name = "mnuDisplayDifficulty"
        Me.mnuDisplayDifficulty.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayDifficulty.Text = "Difficulty  (other than Medium)"
        '
        'mnuDisplayOutOfRange
        '
        Me.mnuDisplayOutOfRange.Name = "mnuDisplayOutOfRange"
        Me.mnuDisplayOutOfRange.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayOutOfRange.Text = "Level warnings"
        '
        'mnuDisplayNotProofread
        '
        Me.mnuDisplayNotProofread.Name = "mnuDisplayNotProofread"
        Me.mnuDisplayNotProofread.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayNotProofread.Text = "Not proofread"
        '
        'mnuDisplayProblems
        '
        Me.mnuDisplayProblems.Name = "mnuDisplayProblems"
        Me.mnuDisplayProblems.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplayProblems.Text = "Problems"
        '
        'mnuDisplaySeqIdStr
        '
        Me.mnuDisplaySeqIdStr.Name = "mnuDisplaySeqIdStr"
        Me.mnuDisplaySeqIdStr.Size = New System.Drawing.Size(446, 24)
        Me.mnuDisplaySeqIdStr.Text = "Sequence ID"
        '
        'mnuHtmlCueSheet
        '
        Me.mnuHtmlCueSheet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHtmlStyleSheet, Me.ToolStripMenuItem22, Me.mnuCueSheetDecrease, Me.mnuCueSheetIncrease, Me.ToolStripMenuItem20, Me.mnuCueSheetStyleHtml, Me.mnuCueSheetStyleRtf, Me.ToolStripMenuItem21, Me.mnuCueSheetTwoColumns})
        Me.mnuHtmlCueSheet.Name = "mnuHtmlCueSheet"
        Me.mnuHtmlCueSheet.Size = New System.Drawing.Size(280, 24)
        Me.mnuHtmlCueSheet.Text = "Cue sheet"
        '
        'mnuHtmlStyleSheet
        '
        Me.mnuHtmlStyleSheet.Name = "mnuHtmlStyleSheet"
        Me.mnuHtmlStyleSheet.Size = New System.Drawing.Size(268, 24)
        Me.mnuHtmlStyleSheet.Text = "Colors and Fonts..."
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(265, 6)
        '
        'mnuCueSheetDecrease
        '
        Me.mnuCueSheetDecrease.Name = "mnuCueSheetDecrease"
        Me.mnuCueSheetDecrease.Size = New System.Drawing.Size(268, 24)
        Me.mnuCueSheetDecrease.Text = "Decrease text size"
        '
        'mnuCueSheetIncrease
        '
        Me.mnuCueSheetIncrease.Name = "mnuCueSheetIncrease"
        Me.mnuCueSheetIncrease.Size = New System.Drawing.Size(268, 24)
        Me.mnuCueSheetIncrease.Text = "Increase text size"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(265, 6)
        '
        'mnuCueSheetStyleHtml
        '
        Me.mnuCueSheetStyleHtml.Name = "mnuCueSheetStyleHtml"
        Me.mnuCueSheetStyleHtml.Size = New System.Drawing.Size(268, 24)
        Me.mnuCueSheetStyleHtml.Text = "Style = HTML"
        '
        'mnuCueSheetStyleRtf
        '
        Me.mnuCueSheetStyleRtf.Name = "mnuCueSheetStyleRtf"
        Me.mnuCueSheetStyleRtf.Size = New System.Drawing.Size(268, 24)
        Me.mnuCueSheetStyleRtf.Text = "Style = RTF"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(265, 6)
        '
        'mnuCueSheetTwoColumns
        '
        Me.mnuCueSheetTwoColumns.Name = "mnuCueSheetTwoColumns"
        Me.mnuCueSheetTwoColumns.Size = New System.Drawing.Size(268, 24)
        Me.mnuCueSheetTwoColumns.Text = "Two columns if style = HTML"
        '
        'mnuRtfLyrics
        '
        Me.mnuRtfLyrics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRtfStyleSheet})
        Me.mnuRtfLyrics.Name = "mnuRtfLyrics"
        Me.mnuRtfLyrics.Size = New System.Drawing.Size(280, 24)
        Me.mnuRtfLyrics.Text = "Lyrics"
        '
        'mnuRtfStyleSheet
        '
        Me.mnuRtfStyleSheet.Name = "mnuRtfStyleSheet"
        Me.mnuRtfStyleSheet.Size = New System.Drawing.Size(197, 24)
        Me.mnuRtfStyleSheet.Text = "Colors and Fonts..."
        '
        'mnuHtmlDocuments
        '
        Me.mnuHtmlDocuments.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHtmlZoomIn, Me.mnuHtmlZoomOut})
        Me.mnuHtmlDocuments.Name = "mnuHtmlDocuments"
        Me.mnuHtmlDocuments.Size = New System.Drawing.Size(280, 24)
        Me.mnuHtmlDocuments.Text = "HTML documents"
        '
        'mnuHtmlZoomIn
        '
        Me.mnuHtmlZoomIn.Name = "mnuHtmlZoomIn"
        Me.mnuHtmlZoomIn.ShortcutKeyDisplayString = ""
        Me.mnuHtmlZoomIn.Size = New System.Drawing.Size(146, 24)
        Me.mnuHtmlZoomIn.Text = "Zoom In"
        '
        'mnuHtmlZoomOut
        '
        Me.mnuHtmlZoomOut.Name = "mnuHtmlZoomOut"
        Me.mnuHtmlZoomOut.ShortcutKeyDisplayString = ""
        Me.mnuHtmlZoomOut.Size = New System.Drawing.Size(146, 24)
        Me.mnuHtmlZoomOut.Text = "Zoom Out"
        '
        'mnuDashOOO
        '
        Me.mnuDashOOO.Name = "mnuDashOOO"
        Me.mnuDashOOO.Size = New System.Drawing.Size(277, 6)
        '
        'mnuScreen
        '
        Me.mnuScreen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScreenNormal, Me.mnuScreenSplit, Me.mnuScreenFull})
        Me.mnuScreen.Name = "mnuScreen"
        Me.mnuScreen.Size = New System.Drawing.Size(280, 24)
        Me.mnuScreen.Text = "Screen format"
        '
        'mnuScreenNormal
        '
        Me.mnuScreenNormal.Name = "mnuScreenNormal"
        Me.mnuScreenNormal.Size = New System.Drawing.Size(128, 24)
        Me.mnuScreenNormal.Text = "Normal"
        '
        'mnuScreenSplit
        '
        Me.mnuScreenSplit.Name = "mnuScreenSplit"
        Me.mnuScreenSplit.Size = New System.Drawing.Size(128, 24)
        Me.mnuScreenSplit.Text = "Split"
        '
        'mnuScreenFull
        '
        Me.mnuScreenFull.Name = "mnuScreenFull"
        Me.mnuScreenFull.Size = New System.Drawing.Size(128, 24)
        Me.mnuScreenFull.Text = "Full"
        '
        'mnuToggleFullHeightMode
        '
        Me.mnuToggleFullHeightMode.Name = "mnuToggleFullHeightMode"
        Me.mnuToggleFullHeightMode.Size = New System.Drawing.Size(280, 24)
        Me.mnuToggleFullHeightMode.Text = "Toggle full height mode"
        '
        'mnuDashOQOQ
        '
        Me.mnuDashOQOQ.Name = "mnuDashOQOQ"
        Me.mnuDashOQOQ.Size = New System.Drawing.Size(277, 6)
        '
        'mnuDisplayMusicControl
        '
        Me.mnuDisplayMusicControl.Name = "mnuDisplayMusicControl"
        Me.mnuDisplayMusicControl.Size = New System.Drawing.Size(280, 24)
        Me.mnuDisplayMusicControl.Text = "Music control  (bottom center)"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(277, 6)
        '
        'mnuShowEmptySeqFrames
        '
        Me.mnuShowEmptySeqFrames.Name = "mnuShowEmptySeqFrames"
        Me.mnuShowEmptySeqFrames.Size = New System.Drawing.Size(280, 24)
        Me.mnuShowEmptySeqFrames.Text = "Show empty sequence frames"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditDance, Me.mnuEditDanceInfo, Me.mnuDashEditDanceX, Me.mnuEditFrameTitle, Me.mnuEditFrameBackground, Me.mnuDashEditS, Me.mnuDocumentAdd, Me.mnuDocumentChange, Me.mnuDocumentRemove, Me.mnuDashF, Me.mnuDocumentEdit, Me.mnuDashIEEY, Me.mnuSightCall, Me.ToolStripMenuItem35, Me.mnuEditText, Me.mnuEditGraphics, Me.mnuShowProgression, Me.mnuProblemIt, Me.mnuSwapHeadsSides, Me.mnuMisc, Me.mnuDashWQQ, Me.mnuParseSequence, Me.mnuProofread, Me.mnuDashJJ, Me.mnuMoveWithinFrameXXX, Me.ToolStripMenuItem37, Me.mnuShuffleSeq, Me.mnuSortSeq, Me.mnuDashMove, Me.mnuUseIt, Me.mnuRemoveIt, Me.mnuUndoLastRemove})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuEditDance
        '
        Me.mnuEditDance.Name = "mnuEditDance"
        Me.mnuEditDance.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditDance.Text = "Dance"
        '
        'mnuEditDanceInfo
        '
        Me.mnuEditDanceInfo.Name = "mnuEditDanceInfo"
        Me.mnuEditDanceInfo.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditDanceInfo.Text = "Dance information"
        '
        'mnuDashEditDanceX
        '
        Me.mnuDashEditDanceX.Name = "mnuDashEditDanceX"
        Me.mnuDashEditDanceX.Size = New System.Drawing.Size(290, 6)
        '
        'mnuEditFrameTitle
        '
        Me.mnuEditFrameTitle.Name = "mnuEditFrameTitle"
        Me.mnuEditFrameTitle.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditFrameTitle.Text = "Frame title"
        '
        'mnuEditFrameBackground
        '
        Me.mnuEditFrameBackground.Name = "mnuEditFrameBackground"
        Me.mnuEditFrameBackground.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditFrameBackground.Text = "Frame background color"
        '
        'mnuDashEditS
        '
        Me.mnuDashEditS.Name = "mnuDashEditS"
        Me.mnuDashEditS.Size = New System.Drawing.Size(290, 6)
        '
        'mnuDocumentAdd
        '
        Me.mnuDocumentAdd.Name = "mnuDocumentAdd"
        Me.mnuDocumentAdd.Size = New System.Drawing.Size(293, 24)
        Me.mnuDocumentAdd.Text = "Add document"
        '
        'mnuDocumentChange
        '
        Me.mnuDocumentChange.Name = "mnuDocumentChange"
        Me.mnuDocumentChange.Size = New System.Drawing.Size(293, 24)
        Me.mnuDocumentChange.Text = "Change document"
        '
        'mnuDocumentRemove
        '
        Me.mnuDocumentRemove.Name = "mnuDocumentRemove"
        Me.mnuDocumentRemove.Size = New System.Drawing.Size(293, 24)
        Me.mnuDocumentRemove.Text = "Remove document"
        '
        'mnuDashF
        '
        Me.mnuDashF.Name = "mnuDashF"
        Me.mnuDashF.Size = New System.Drawing.Size(290, 6)
        '
        'mnuDocumentEdit
        '
        Me.mnuDocumentEdit.Name = "mnuDocumentEdit"
        Me.mnuDocumentEdit.Size = New System.Drawing.Size(293, 24)
        Me.mnuDocumentEdit.Text = "Edit document source"
        '
        'mnuDashIEEY
        '
        Me.mnuDashIEEY.Name = "mnuDashIEEY"
        Me.mnuDashIEEY.Size = New System.Drawing.Size(290, 6)
        '
        'mnuSightCall
        '
        Me.mnuSightCall.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSightSelectLevel, Me.ToolStripMenuItem36, Me.mnuSightSelectList})
        Me.mnuSightCall.Name = "mnuSightCall"
        Me.mnuSightCall.Size = New System.Drawing.Size(293, 24)
        Me.mnuSightCall.Text = "Sight Call"
        '
        'mnuSightSelectLevel
        '
        Me.mnuSightSelectLevel.Name = "mnuSightSelectLevel"
        Me.mnuSightSelectLevel.Size = New System.Drawing.Size(208, 24)
        Me.mnuSightSelectLevel.Text = "Select List by Level"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(205, 6)
        '
        'mnuSightSelectList
        '
        Me.mnuSightSelectList.Name = "mnuSightSelectList"
        Me.mnuSightSelectList.Size = New System.Drawing.Size(208, 24)
        Me.mnuSightSelectList.Text = "Select List by Name"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(290, 6)
        '
        'mnuEditText
        '
        Me.mnuEditText.Name = "mnuEditText"
        Me.mnuEditText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditText.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditText.Text = "Edit sequence [Text]"
        '
        'mnuEditGraphics
        '
        Me.mnuEditGraphics.Name = "mnuEditGraphics"
        Me.mnuEditGraphics.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuEditGraphics.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuShowProgression
        '
        Me.mnuShowProgression.Name = "mnuShowProgression"
        Me.mnuShowProgression.Size = New System.Drawing.Size(293, 24)
        Me.mnuShowProgression.Text = "Show Progression"
        '
        'mnuProblemIt
        '
        Me.mnuProblemIt.Name = "mnuProblemIt"
        Me.mnuProblemIt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuProblemIt.Size = New System.Drawing.Size(293, 24)
        Me.mnuProblemIt.Text = "Problems"
        '
        'mnuSwapHeadsSides
        '
        Me.mnuSwapHeadsSides.Name = "mnuSwapHeadsSides"
        Me.mnuSwapHeadsSides.Size = New System.Drawing.Size(293, 24)
        Me.mnuSwapHeadsSides.Text = "Swap heads and sides"
        '
        'mnuMisc
        '
        Me.mnuMisc.Name = "mnuMisc"
        Me.mnuMisc.Size = New System.Drawing.Size(293, 24)
        Me.mnuMisc.Text = "Difficulty / Rating / Star"
        '
        'mnuDashWQQ
        '
        Me.mnuDashWQQ.Name = "mnuDashWQQ"
        Me.mnuDashWQQ.Size = New System.Drawing.Size(290, 6)
        '
        'mnuParseSequence
        '
        Me.mnuParseSequence.Name = "mnuParseSequence"
        Me.mnuParseSequence.Size = New System.Drawing.Size(293, 24)
        Me.mnuParseSequence.Text = "Parse sequence"
        '
        'mnuProofread
        '
        Me.mnuProofread.Name = "mnuProofread"
        Me.mnuProofread.Size = New System.Drawing.Size(293, 24)
        Me.mnuProofread.Text = "Proofread sequence"
        '
        'mnuDashJJ
        '
        Me.mnuDashJJ.Name = "mnuDashJJ"
        Me.mnuDashJJ.Size = New System.Drawing.Size(290, 6)
        '
        'mnuMoveWithinFrameXXX
        '
        Me.mnuMoveWithinFrameXXX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMoveWithinToFirst, Me.mnuMoveWithinToPrevious, Me.mnuMoveWithinToNext, Me.mnuMoveWithinToLast, Me.ToolStripMenuItem38, Me.mnuMoveSeqToAnotherFrame})
        Me.mnuMoveWithinFrameXXX.Name = "mnuMoveWithinFrameXXX"
        Me.mnuMoveWithinFrameXXX.Size = New System.Drawing.Size(293, 24)
        Me.mnuMoveWithinFrameXXX.Text = "Move sequence"
        '
        'mnuMoveWithinToFirst
        '
        Me.mnuMoveWithinToFirst.Name = "mnuMoveWithinToFirst"
        Me.mnuMoveWithinToFirst.ShortcutKeys = CType(((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuMoveWithinToFirst.Size = New System.Drawing.Size(249, 24)
        Me.mnuMoveWithinToFirst.Text = "to First"
        '
        'mnuMoveWithinToPrevious
        '
        Me.mnuMoveWithinToPrevious.Name = "mnuMoveWithinToPrevious"
        Me.mnuMoveWithinToPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuMoveWithinToPrevious.Size = New System.Drawing.Size(249, 24)
        Me.mnuMoveWithinToPrevious.Text = "to Previous"
        '
        'mnuMoveWithinToNext
        '
        Me.mnuMoveWithinToNext.Name = "mnuMoveWithinToNext"
        Me.mnuMoveWithinToNext.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuMoveWithinToNext.Size = New System.Drawing.Size(249, 24)
        Me.mnuMoveWithinToNext.Text = "to Next"
        '
        'mnuMoveWithinToLast
        '
        Me.mnuMoveWithinToLast.Name = "mnuMoveWithinToLast"
        Me.mnuMoveWithinToLast.ShortcutKeys = CType(((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuMoveWithinToLast.Size = New System.Drawing.Size(249, 24)
        Me.mnuMoveWithinToLast.Text = "to Last"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(246, 6)
        '
        'mnuMoveSeqToAnotherFrame
        '
        Me.mnuMoveSeqToAnotherFrame.Name = "mnuMoveSeqToAnotherFrame"
        Me.mnuMoveSeqToAnotherFrame.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuMoveSeqToAnotherFrame.Size = New System.Drawing.Size(249, 24)
        Me.mnuMoveSeqToAnotherFrame.Text = "to Another Frame"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(290, 6)
        '
        'mnuShuffleSeq
        '
        Me.mnuShuffleSeq.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShuffleSeqAllFrames, Me.mnuShuffleSeqMainFrame})
        Me.mnuShuffleSeq.Name = "mnuShuffleSeq"
        Me.mnuShuffleSeq.Size = New System.Drawing.Size(293, 24)
        Me.mnuShuffleSeq.Text = "Shuffle sequences"
        '
        'mnuShuffleSeqAllFrames
        '
        Me.mnuShuffleSeqAllFrames.Name = "mnuShuffleSeqAllFrames"
        Me.mnuShuffleSeqAllFrames.Size = New System.Drawing.Size(305, 24)
        Me.mnuShuffleSeqAllFrames.Text = "All frames (except Used and Held)"
        '
        'mnuShuffleSeqMainFrame
        '
        Me.mnuShuffleSeqMainFrame.Name = "mnuShuffleSeqMainFrame"
        Me.mnuShuffleSeqMainFrame.Size = New System.Drawing.Size(305, 24)
        Me.mnuShuffleSeqMainFrame.Text = "Main frame only"
        '
        'mnuSortSeq
        '
        Me.mnuSortSeq.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSortSeqAllFrames, Me.mnuSortSeqMainFrame})
        Me.mnuSortSeq.Name = "mnuSortSeq"
        Me.mnuSortSeq.Size = New System.Drawing.Size(293, 24)
        Me.mnuSortSeq.Text = "Sort sequences"
        '
        'mnuSortSeqAllFrames
        '
        Me.mnuSortSeqAllFrames.Name = "mnuSortSeqAllFrames"
        Me.mnuSortSeqAllFrames.Size = New System.Drawing.Size(305, 24)
        Me.mnuSortSeqAllFrames.Text = "All frames (except Used and Held)"
        '
        'mnuSortSeqMainFrame
        '
        Me.mnuSortSeqMainFrame.Name = "mnuSortSeqMainFrame"
        Me.mnuSortSeqMainFrame.Size = New System.Drawing.Size(305, 24)
        Me.mnuSortSeqMainFrame.Text = "Main frame only"
        '
        'mnuDashMove
        '
        Me.mnuDashMove.Name = "mnuDashMove"
        Me.mnuDashMove.Size = New System.Drawing.Size(290, 6)
        '
        'mnuUseIt
        '
        Me.mnuUseIt.Name = "mnuUseIt"
        Me.mnuUseIt.Size = New System.Drawing.Size(293, 24)
        Me.mnuUseIt.Text = "Use sequence"
        '
        'mnuRemoveIt
        '
        Me.mnuRemoveIt.Name = "mnuRemoveIt"
        Me.mnuRemoveIt.Size = New System.Drawing.Size(293, 24)
        Me.mnuRemoveIt.Text = "Remove sequence"
        '
        'mnuUndoLastRemove
        '
        Me.mnuUndoLastRemove.Name = "mnuUndoLastRemove"
        Me.mnuUndoLastRemove.Size = New System.Drawing.Size(293, 24)
        Me.mnuUndoLastRemove.Text = "Undo Last Remove"
        '
        'mnuFInd
        '
        Me.mnuFInd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindText, Me.mnuFindNext, Me.mnuFindPrevious, Me.ToolStripMenuItem26, Me.mnuFindBySeqId, Me.ToolStripMenuItem27, Me.mnuFindAll})
        Me.mnuFInd.Name = "mnuFInd"
        Me.mnuFInd.Size = New System.Drawing.Size(49, 24)
        Me.mnuFInd.Text = "Find"
        '
        'mnuFindText
        '
        Me.mnuFindText.Name = "mnuFindText"
        Me.mnuFindText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindText.Size = New System.Drawing.Size(238, 24)
        Me.mnuFindText.Text = "Find Text String..."
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.Size = New System.Drawing.Size(238, 24)
        Me.mnuFindNext.Text = "Find Next"
        '
        'mnuFindPrevious
        '
        Me.mnuFindPrevious.Name = "mnuFindPrevious"
        Me.mnuFindPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFindPrevious.Size = New System.Drawing.Size(238, 24)
        Me.mnuFindPrevious.Text = "Find Previous"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFindBySeqId
        '
        Me.mnuFindBySeqId.Name = "mnuFindBySeqId"
        Me.mnuFindBySeqId.Size = New System.Drawing.Size(238, 24)
        Me.mnuFindBySeqId.Text = "Find by Sequence ID"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFindAll
        '
        Me.mnuFindAll.Name = "mnuFindAll"
        Me.mnuFindAll.Size = New System.Drawing.Size(238, 24)
        Me.mnuFindAll.Text = "Find All"
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicPlayer, Me.mnuMusicRecorder, Me.mnuDashIQOQ, Me.mnuSquareCueSheetDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuMusicDash1, Me.mnuMusicDatabase, Me.mnuMusicHistoryList, Me.mnuMusicQuickList, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.ToolStripMenuItem18, Me.mnuMusicCompositeHistoryList, Me.mnuMusicDanceHistoryList, Me.mnuDashArf, Me.mnuMusicLabels})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "Music"
        '
        'mnuMusicPlayer
        '
        Me.mnuMusicPlayer.Name = "mnuMusicPlayer"
        Me.mnuMusicPlayer.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicPlayer.Text = "CSDS Music Player"
        '
        'mnuMusicRecorder
        '
        Me.mnuMusicRecorder.Name = "mnuMusicRecorder"
        Me.mnuMusicRecorder.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicRecorder.Text = "Recorder"
        '
        'mnuDashIQOQ
        '
        Me.mnuDashIQOQ.Name = "mnuDashIQOQ"
        Me.mnuDashIQOQ.Size = New System.Drawing.Size(304, 6)
        '
        'mnuSquareCueSheetDatabase
        '
        Me.mnuSquareCueSheetDatabase.Name = "mnuSquareCueSheetDatabase"
        Me.mnuSquareCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuSquareCueSheetDatabase.Text = "Square Dance Cue Sheet Database"
        '
        'mnuRoundCueSheetDatabase
        '
        Me.mnuRoundCueSheetDatabase.Name = "mnuRoundCueSheetDatabase"
        Me.mnuRoundCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuRoundCueSheetDatabase.Text = "Round Dance Cue Sheet Database"
        '
        'mnuLyricsDatabase
        '
        Me.mnuLyricsDatabase.Name = "mnuLyricsDatabase"
        Me.mnuLyricsDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuLyricsDatabase.Text = "Lyrics Database"
        '
        'mnuMusicDash1
        '
        Me.mnuMusicDash1.Name = "mnuMusicDash1"
        Me.mnuMusicDash1.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicDatabase
        '
        Me.mnuMusicDatabase.Name = "mnuMusicDatabase"
        Me.mnuMusicDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicDatabase.Text = "Database"
        '
        'mnuMusicHistoryList
        '
        Me.mnuMusicHistoryList.Name = "mnuMusicHistoryList"
        Me.mnuMusicHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicHistoryList.Text = "History List"
        '
        'mnuMusicQuickList
        '
        Me.mnuMusicQuickList.Name = "mnuMusicQuickList"
        Me.mnuMusicQuickList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicQuickList.Text = "Quick List"
        '
        'mnuMusicSpecialEvents
        '
        Me.mnuMusicSpecialEvents.Name = "mnuMusicSpecialEvents"
        Me.mnuMusicSpecialEvents.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicSpecialEvents.Text = "Special Events"
        '
        'mnuMusicQueue
        '
        Me.mnuMusicQueue.Name = "mnuMusicQueue"
        Me.mnuMusicQueue.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicQueue.Text = "Music Queue"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuMusicDanceHistoryList
        '
        Me.mnuMusicDanceHistoryList.Name = "mnuMusicDanceHistoryList"
        Me.mnuMusicDanceHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicDanceHistoryList.Text = "Dance Music History"
        '
        'mnuDashArf
        '
        Me.mnuDashArf.Name = "mnuDashArf"
        Me.mnuDashArf.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLabels.Text = "Music labels"
        '
        'mnuTimer
        '
        Me.mnuTimer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTimerTipStart, Me.mnuTimerBreakStart, Me.mnuTimerStop, Me.mnuDashIIGE, Me.mnuTimerSettings})
        Me.mnuTimer.Name = "mnuTimer"
        Me.mnuTimer.Size = New System.Drawing.Size(59, 24)
        Me.mnuTimer.Text = "Timer"
        '
        'mnuTimerTipStart
        '
        Me.mnuTimerTipStart.Name = "mnuTimerTipStart"
        Me.mnuTimerTipStart.Size = New System.Drawing.Size(205, 24)
        Me.mnuTimerTipStart.Text = "Start TIP"
        '
        'mnuTimerBreakStart
        '
        Me.mnuTimerBreakStart.Name = "mnuTimerBreakStart"
        Me.mnuTimerBreakStart.Size = New System.Drawing.Size(205, 24)
        Me.mnuTimerBreakStart.Text = "Start BREAK"
        '
        'mnuTimerStop
        '
        Me.mnuTimerStop.Name = "mnuTimerStop"
        Me.mnuTimerStop.Size = New System.Drawing.Size(205, 24)
        Me.mnuTimerStop.Text = "Stop Timer"
        '
        'mnuDashIIGE
        '
        Me.mnuDashIIGE.Name = "mnuDashIIGE"
        Me.mnuDashIIGE.Size = New System.Drawing.Size(202, 6)
        '
        'mnuTimerSettings
        '
        Me.mnuTimerSettings.Name = "mnuTimerSettings"
        Me.mnuTimerSettings.Size = New System.Drawing.Size(205, 24)
        Me.mnuTimerSettings.Text = "Timer Preferences..."
        '
        'mnuOther
        '
        Me.mnuOther.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEllavanChestDefinitions, Me.mnuDefinitionDatabase, Me.ToolStripMenuItem31, Me.mnuHelp})
        Me.mnuOther.Name = "mnuOther"
        Me.mnuOther.Size = New System.Drawing.Size(58, 24)
        Me.mnuOther.Text = "Other"
        '
        'mnuEllavanChestDefinitions
        '
        Me.mnuEllavanChestDefinitions.Name = "mnuEllavanChestDefinitions"
        Me.mnuEllavanChestDefinitions.Size = New System.Drawing.Size(233, 24)
        Me.mnuEllavanChestDefinitions.Text = "Ellavan Chest Definitions"
        '
        'mnuDefinitionDatabase
        '
        Me.mnuDefinitionDatabase.Name = "mnuDefinitionDatabase"
        Me.mnuDefinitionDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuDefinitionDatabase.Text = "Definition Database"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(230, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(233, 24)
        Me.mnuHelp.Text = "Help"
        '
        'panelTimer1
        '
        Me.panelTimer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelTimer1.Controls.Add(Me.cmdTimerSettings)
        Me.panelTimer1.Controls.Add(Me.lblTimer1)
        Me.panelTimer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTimer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelTimer1.Location = New System.Drawing.Point(593, 240)
        Me.panelTimer1.Margin = New System.Windows.Forms.Padding(4)
        Me.panelTimer1.Name = "panelTimer1"
        Me.panelTimer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTimer1.Size = New System.Drawing.Size(149, 30)
        Me.panelTimer1.TabIndex = 169
        '
        'lblTimer1
        '
        Me.lblTimer1.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer1.Location = New System.Drawing.Point(0, 0)
        Me.lblTimer1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimer1.Name = "lblTimer1"
        Me.lblTimer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer1.Size = New System.Drawing.Size(108, 30)
        Me.lblTimer1.TabIndex = 174
        Me.lblTimer1.Text = "59:99"
        Me.lblTimer1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTimer1.Visible = False
        '
        'timerHideMain
        '
        Me.timerHideMain.Interval = 500
        '
        'panelSplitHelp
        '
        Me.panelSplitHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelSplitHelp.Controls.Add(Me.lblSplitHelp)
        Me.panelSplitHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSplitHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSplitHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSplitHelp.Location = New System.Drawing.Point(211, 235)
        Me.panelSplitHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSplitHelp.Name = "panelSplitHelp"
        Me.panelSplitHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSplitHelp.Size = New System.Drawing.Size(313, 26)
        Me.panelSplitHelp.TabIndex = 166
        '
        'lblSplitHelp
        '
        Me.lblSplitHelp.AutoSize = True
        Me.lblSplitHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblSplitHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSplitHelp.Location = New System.Drawing.Point(0, 0)
        Me.lblSplitHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSplitHelp.Name = "lblSplitHelp"
        Me.lblSplitHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitHelp.Size = New System.Drawing.Size(311, 40)
        Me.lblSplitHelp.TabIndex = 167
        Me.lblSplitHelp.Text = "Use space bar to toggle between frames" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'panelBorderBottom
        '
        Me.panelBorderBottom.BackColor = System.Drawing.Color.Red
        Me.panelBorderBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBorderBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBorderBottom.Location = New System.Drawing.Point(880, 750)
        Me.panelBorderBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBorderBottom.Name = "panelBorderBottom"
        Me.panelBorderBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBorderBottom.Size = New System.Drawing.Size(97, 5)
        Me.panelBorderBottom.TabIndex = 165
        Me.panelBorderBottom.TabStop = False
        '
        'panelBorderRight
        '
        Me.panelBorderRight.BackColor = System.Drawing.Color.Red
        Me.panelBorderRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBorderRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBorderRight.Location = New System.Drawing.Point(985, 661)
        Me.panelBorderRight.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBorderRight.Name = "panelBorderRight"
        Me.panelBorderRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBorderRight.Size = New System.Drawing.Size(5, 90)
        Me.panelBorderRight.TabIndex = 164
        Me.panelBorderRight.TabStop = False
        '
        'panelBorderTop
        '
        Me.panelBorderTop.BackColor = System.Drawing.Color.Red
        Me.panelBorderTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBorderTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBorderTop.Location = New System.Drawing.Point(880, 661)
        Me.panelBorderTop.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBorderTop.Name = "panelBorderTop"
        Me.panelBorderTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBorderTop.Size = New System.Drawing.Size(97, 5)
        Me.panelBorderTop.TabIndex = 163
        Me.panelBorderTop.TabStop = False
        '
        'panelBorderLeft
        '
        Me.panelBorderLeft.BackColor = System.Drawing.Color.Red
        Me.panelBorderLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBorderLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBorderLeft.Location = New System.Drawing.Point(867, 661)
        Me.panelBorderLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBorderLeft.Name = "panelBorderLeft"
        Me.panelBorderLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBorderLeft.Size = New System.Drawing.Size(5, 90)
        Me.panelBorderLeft.TabIndex = 162
        Me.panelBorderLeft.TabStop = False
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.SystemColors.Info
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelMessage.Controls.Add(Me.lblMessage)
        Me.panelMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMessage.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.panelMessage.Location = New System.Drawing.Point(351, 128)
        Me.panelMessage.Margin = New System.Windows.Forms.Padding(4)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMessage.Size = New System.Drawing.Size(245, 36)
        Me.panelMessage.TabIndex = 160
        Me.panelMessage.TabStop = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblMessage.Location = New System.Drawing.Point(11, 4)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessage.Size = New System.Drawing.Size(112, 25)
        Me.lblMessage.TabIndex = 161
        Me.lblMessage.Text = "lblMessage"
        '
        'panelEffectiveBpm
        '
        Me.panelEffectiveBpm.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.panelEffectiveBpm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelEffectiveBpm.Controls.Add(Me.lblCurrentBpmValue)
        Me.panelEffectiveBpm.Controls.Add(Me.lblCurrentBpmUnits)
        Me.panelEffectiveBpm.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEffectiveBpm.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.panelEffectiveBpm.Location = New System.Drawing.Point(715, 89)
        Me.panelEffectiveBpm.Margin = New System.Windows.Forms.Padding(4)
        Me.panelEffectiveBpm.Name = "panelEffectiveBpm"
        Me.panelEffectiveBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEffectiveBpm.Size = New System.Drawing.Size(117, 26)
        Me.panelEffectiveBpm.TabIndex = 157
        Me.panelEffectiveBpm.TabStop = True
        '
        'lblCurrentBpmValue
        '
        Me.lblCurrentBpmValue.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentBpmValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentBpmValue.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCurrentBpmValue.Location = New System.Drawing.Point(0, 2)
        Me.lblCurrentBpmValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentBpmValue.Name = "lblCurrentBpmValue"
        Me.lblCurrentBpmValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentBpmValue.Size = New System.Drawing.Size(65, 26)
        Me.lblCurrentBpmValue.TabIndex = 159
        Me.lblCurrentBpmValue.Text = "128.6"
        Me.lblCurrentBpmValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurrentBpmUnits
        '
        Me.lblCurrentBpmUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentBpmUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentBpmUnits.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCurrentBpmUnits.Location = New System.Drawing.Point(65, 2)
        Me.lblCurrentBpmUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentBpmUnits.Name = "lblCurrentBpmUnits"
        Me.lblCurrentBpmUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentBpmUnits.Size = New System.Drawing.Size(44, 26)
        Me.lblCurrentBpmUnits.TabIndex = 158
        Me.lblCurrentBpmUnits.Text = "bpm"
        Me.lblCurrentBpmUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContextMenuDate
        '
        Me.ContextMenuDate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenDateSettings, Me.ToolStripMenuItem1, Me.mnuHiddenDateEditSingle, Me.mnuHiddenDateEditAllDatesForSeq})
        Me.ContextMenuDate.Name = "ContextMenuDate"
        Me.ContextMenuDate.Size = New System.Drawing.Size(261, 82)
        '
        'mnuHiddenDateSettings
        '
        Me.mnuHiddenDateSettings.Name = "mnuHiddenDateSettings"
        Me.mnuHiddenDateSettings.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateSettings.Text = "Date settings"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(257, 6)
        '
        'mnuHiddenDateEditSingle
        '
        Me.mnuHiddenDateEditSingle.Name = "mnuHiddenDateEditSingle"
        Me.mnuHiddenDateEditSingle.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateEditSingle.Text = "Edit date"
        '
        'mnuHiddenDateEditAllDatesForSeq
        '
        Me.mnuHiddenDateEditAllDatesForSeq.Name = "mnuHiddenDateEditAllDatesForSeq"
        Me.mnuHiddenDateEditAllDatesForSeq.Size = New System.Drawing.Size(260, 24)
        Me.mnuHiddenDateEditAllDatesForSeq.Text = "Edit dates for this sequence"
        '
        'panelSplitMenu
        '
        Me.panelSplitMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelSplitMenu.Controls.Add(Me.lblHiddenSplitScreen)
        Me.panelSplitMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSplitMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSplitMenu.Location = New System.Drawing.Point(395, 167)
        Me.panelSplitMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSplitMenu.Name = "panelSplitMenu"
        Me.panelSplitMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSplitMenu.Size = New System.Drawing.Size(193, 60)
        Me.panelSplitMenu.TabIndex = 117
        '
        'lblHiddenSplitScreen
        '
        Me.lblHiddenSplitScreen.AutoSize = True
        Me.lblHiddenSplitScreen.BackColor = System.Drawing.Color.Transparent
        Me.lblHiddenSplitScreen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenSplitScreen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenSplitScreen.Location = New System.Drawing.Point(11, 30)
        Me.lblHiddenSplitScreen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenSplitScreen.Name = "lblHiddenSplitScreen"
        Me.lblHiddenSplitScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenSplitScreen.Size = New System.Drawing.Size(139, 17)
        Me.lblHiddenSplitScreen.TabIndex = 119
        Me.lblHiddenSplitScreen.Text = "lblHiddenSplitScreen"
        Me.lblHiddenSplitScreen.Visible = False
        '
        'RichTextBoxTemp
        '
        Me.RichTextBoxTemp.Location = New System.Drawing.Point(843, 89)
        Me.RichTextBoxTemp.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBoxTemp.Name = "RichTextBoxTemp"
        Me.RichTextBoxTemp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBoxTemp.Size = New System.Drawing.Size(171, 30)
        Me.RichTextBoxTemp.TabIndex = 102
        Me.RichTextBoxTemp.Text = "RichTextBoxTemp"
        Me.RichTextBoxTemp.Visible = False
        '
        'ToolbarSequence
        '
        Me.ToolbarSequence.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSequence.CanOverflow = False
        Me.ToolbarSequence.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSequence.Location = New System.Drawing.Point(160, 92)
        Me.ToolbarSequence.Name = "ToolbarSequence"
        Me.ToolbarSequence.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarSequence.TabIndex = 100
        '
        'timerTimeOfDay
        '
        Me.timerTimeOfDay.Interval = 1000
        '
        'panelTimer0
        '
        Me.panelTimer0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelTimer0.Controls.Add(Me.PanelUpDownCurrent)
        Me.panelTimer0.Controls.Add(Me.PanelUpDownTip)
        Me.panelTimer0.Controls.Add(Me.PanelUpDownBreak)
        Me.panelTimer0.Controls.Add(Me.cmdTimerStop)
        Me.panelTimer0.Controls.Add(Me.cmdTimerStartTip)
        Me.panelTimer0.Controls.Add(Me.cmdTimerStartBreak)
        Me.panelTimer0.Controls.Add(Me.lblTimer0)
        Me.panelTimer0.Controls.Add(Me.lblTimerPlus)
        Me.panelTimer0.Controls.Add(Me.lblTimerMinus)
        Me.panelTimer0.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTimer0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelTimer0.Location = New System.Drawing.Point(52, 240)
        Me.panelTimer0.Margin = New System.Windows.Forms.Padding(4)
        Me.panelTimer0.Name = "panelTimer0"
        Me.panelTimer0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTimer0.Size = New System.Drawing.Size(299, 66)
        Me.panelTimer0.TabIndex = 0
        '
        'PanelUpDownCurrent
        '
        Me.PanelUpDownCurrent.BackColor = System.Drawing.Color.Transparent
        Me.PanelUpDownCurrent.Controls.Add(Me.cmdTimerCurrentPlus)
        Me.PanelUpDownCurrent.Controls.Add(Me.cmdTimerCurrentMinus)
        Me.PanelUpDownCurrent.Location = New System.Drawing.Point(195, 46)
        Me.PanelUpDownCurrent.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelUpDownCurrent.Name = "PanelUpDownCurrent"
        Me.PanelUpDownCurrent.Size = New System.Drawing.Size(48, 20)
        Me.PanelUpDownCurrent.TabIndex = 208
        '
        'cmdTimerCurrentPlus
        '
        Me.cmdTimerCurrentPlus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerCurrentPlus.Image = CType(resources.GetObject("cmdTimerCurrentPlus.Image"), System.Drawing.Image)
        Me.cmdTimerCurrentPlus.Location = New System.Drawing.Point(23, 0)
        Me.cmdTimerCurrentPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerCurrentPlus.Name = "cmdTimerCurrentPlus"
        Me.cmdTimerCurrentPlus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerCurrentPlus.TabIndex = 205
        Me.cmdTimerCurrentPlus.UseVisualStyleBackColor = True
        '
        'cmdTimerCurrentMinus
        '
        Me.cmdTimerCurrentMinus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerCurrentMinus.Image = CType(resources.GetObject("cmdTimerCurrentMinus.Image"), System.Drawing.Image)
        Me.cmdTimerCurrentMinus.Location = New System.Drawing.Point(0, 0)
        Me.cmdTimerCurrentMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerCurrentMinus.Name = "cmdTimerCurrentMinus"
        Me.cmdTimerCurrentMinus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerCurrentMinus.TabIndex = 204
        Me.cmdTimerCurrentMinus.UseVisualStyleBackColor = True
        '
        'PanelUpDownTip
        '
        Me.PanelUpDownTip.BackColor = System.Drawing.Color.Transparent
        Me.PanelUpDownTip.Controls.Add(Me.cmdTimerTipPlus)
        Me.PanelUpDownTip.Controls.Add(Me.cmdTimerTipMinus)
        Me.PanelUpDownTip.Location = New System.Drawing.Point(49, 46)
        Me.PanelUpDownTip.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelUpDownTip.Name = "PanelUpDownTip"
        Me.PanelUpDownTip.Size = New System.Drawing.Size(48, 20)
        Me.PanelUpDownTip.TabIndex = 207
        '
        'cmdTimerTipPlus
        '
        Me.cmdTimerTipPlus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerTipPlus.Image = CType(resources.GetObject("cmdTimerTipPlus.Image"), System.Drawing.Image)
        Me.cmdTimerTipPlus.Location = New System.Drawing.Point(23, 0)
        Me.cmdTimerTipPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerTipPlus.Name = "cmdTimerTipPlus"
        Me.cmdTimerTipPlus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerTipPlus.TabIndex = 205
        Me.cmdTimerTipPlus.UseVisualStyleBackColor = True
        '
        'cmdTimerTipMinus
        '
        Me.cmdTimerTipMinus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerTipMinus.Image = CType(resources.GetObject("cmdTimerTipMinus.Image"), System.Drawing.Image)
        Me.cmdTimerTipMinus.Location = New System.Drawing.Point(0, 0)
        Me.cmdTimerTipMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerTipMinus.Name = "cmdTimerTipMinus"
        Me.cmdTimerTipMinus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerTipMinus.TabIndex = 204
        Me.cmdTimerTipMinus.UseVisualStyleBackColor = True
        '
        'PanelUpDownBreak
        '
        Me.PanelUpDownBreak.BackColor = System.Drawing.Color.Transparent
        Me.PanelUpDownBreak.Controls.Add(Me.cmdTimerBreakPlus)
        Me.PanelUpDownBreak.Controls.Add(Me.cmdTimerBreakMinus)
        Me.PanelUpDownBreak.Location = New System.Drawing.Point(119, 46)
        Me.PanelUpDownBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelUpDownBreak.Name = "PanelUpDownBreak"
        Me.PanelUpDownBreak.Size = New System.Drawing.Size(48, 20)
        Me.PanelUpDownBreak.TabIndex = 206
        '
        'cmdTimerBreakPlus
        '
        Me.cmdTimerBreakPlus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerBreakPlus.Image = CType(resources.GetObject("cmdTimerBreakPlus.Image"), System.Drawing.Image)
        Me.cmdTimerBreakPlus.Location = New System.Drawing.Point(23, 0)
        Me.cmdTimerBreakPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerBreakPlus.Name = "cmdTimerBreakPlus"
        Me.cmdTimerBreakPlus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerBreakPlus.TabIndex = 205
        Me.cmdTimerBreakPlus.UseVisualStyleBackColor = True
        '
        'cmdTimerBreakMinus
        '
        Me.cmdTimerBreakMinus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerBreakMinus.Image = CType(resources.GetObject("cmdTimerBreakMinus.Image"), System.Drawing.Image)
        Me.cmdTimerBreakMinus.Location = New System.Drawing.Point(0, 0)
        Me.cmdTimerBreakMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerBreakMinus.Name = "cmdTimerBreakMinus"
        Me.cmdTimerBreakMinus.Size = New System.Drawing.Size(21, 20)
        Me.cmdTimerBreakMinus.TabIndex = 204
        Me.cmdTimerBreakMinus.UseVisualStyleBackColor = True
        '
        'cmdTimerStop
        '
        Me.cmdTimerStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimerStop.Location = New System.Drawing.Point(199, 0)
        Me.cmdTimerStop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStop.Name = "cmdTimerStop"
        Me.cmdTimerStop.Size = New System.Drawing.Size(92, 44)
        Me.cmdTimerStop.TabIndex = 37
        Me.cmdTimerStop.Text = "Stop  (S)"
        Me.cmdTimerStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTimerStop.UseVisualStyleBackColor = False
        '
        'cmdTimerStartTip
        '
        Me.cmdTimerStartTip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimerStartTip.Location = New System.Drawing.Point(69, 0)
        Me.cmdTimerStartTip.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStartTip.Name = "cmdTimerStartTip"
        Me.cmdTimerStartTip.Size = New System.Drawing.Size(111, 44)
        Me.cmdTimerStartTip.TabIndex = 35
        Me.cmdTimerStartTip.Text = "Start Tip  (T)  00:10"
        Me.cmdTimerStartTip.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTimerStartTip.UseVisualStyleBackColor = False
        '
        'cmdTimerStartBreak
        '
        Me.cmdTimerStartBreak.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimerStartBreak.Location = New System.Drawing.Point(137, 0)
        Me.cmdTimerStartBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStartBreak.Name = "cmdTimerStartBreak"
        Me.cmdTimerStartBreak.Size = New System.Drawing.Size(97, 44)
        Me.cmdTimerStartBreak.TabIndex = 36
        Me.cmdTimerStartBreak.Text = "Start Break"
        Me.cmdTimerStartBreak.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTimerStartBreak.UseVisualStyleBackColor = False
        '
        'lblTimer0
        '
        Me.lblTimer0.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimer0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimer0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimer0.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimer0.Location = New System.Drawing.Point(11, 0)
        Me.lblTimer0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimer0.Name = "lblTimer0"
        Me.lblTimer0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimer0.Size = New System.Drawing.Size(193, 44)
        Me.lblTimer0.TabIndex = 1
        Me.lblTimer0.Text = "59:99"
        Me.lblTimer0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTimerPlus
        '
        Me.lblTimerPlus.AutoSize = True
        Me.lblTimerPlus.BackColor = System.Drawing.Color.Transparent
        Me.lblTimerPlus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimerPlus.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimerPlus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimerPlus.Location = New System.Drawing.Point(23, 44)
        Me.lblTimerPlus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimerPlus.Name = "lblTimerPlus"
        Me.lblTimerPlus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimerPlus.Size = New System.Drawing.Size(30, 31)
        Me.lblTimerPlus.TabIndex = 83
        Me.lblTimerPlus.Text = "+"
        Me.lblTimerPlus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTimerMinus
        '
        Me.lblTimerMinus.AutoSize = True
        Me.lblTimerMinus.BackColor = System.Drawing.Color.Transparent
        Me.lblTimerMinus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimerMinus.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimerMinus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimerMinus.Location = New System.Drawing.Point(1, 44)
        Me.lblTimerMinus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimerMinus.Name = "lblTimerMinus"
        Me.lblTimerMinus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimerMinus.Size = New System.Drawing.Size(30, 31)
        Me.lblTimerMinus.TabIndex = 82
        Me.lblTimerMinus.Text = "-"
        Me.lblTimerMinus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 769)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1015, 22)
        Me.StatusStrip1.TabIndex = 109
        '
        'panelTimeUntilReset
        '
        Me.panelTimeUntilReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTimeUntilReset.Controls.Add(Me.cmdLoopReset)
        Me.panelTimeUntilReset.Controls.Add(Me.lblTimeUntilTrailer)
        Me.panelTimeUntilReset.Controls.Add(Me.lblTimeUntilReset)
        Me.panelTimeUntilReset.Controls.Add(Me.lblTimeUntilHeader)
        Me.panelTimeUntilReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTimeUntilReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelTimeUntilReset.Location = New System.Drawing.Point(409, 89)
        Me.panelTimeUntilReset.Margin = New System.Windows.Forms.Padding(4)
        Me.panelTimeUntilReset.Name = "panelTimeUntilReset"
        Me.panelTimeUntilReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTimeUntilReset.Size = New System.Drawing.Size(265, 27)
        Me.panelTimeUntilReset.TabIndex = 96
        '
        'lblTimeUntilTrailer
        '
        Me.lblTimeUntilTrailer.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeUntilTrailer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeUntilTrailer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeUntilTrailer.Location = New System.Drawing.Point(160, 2)
        Me.lblTimeUntilTrailer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimeUntilTrailer.Name = "lblTimeUntilTrailer"
        Me.lblTimeUntilTrailer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeUntilTrailer.Size = New System.Drawing.Size(65, 14)
        Me.lblTimeUntilTrailer.TabIndex = 99
        Me.lblTimeUntilTrailer.Text = " seconds"
        '
        'lblTimeUntilReset
        '
        Me.lblTimeUntilReset.BackColor = System.Drawing.SystemColors.Info
        Me.lblTimeUntilReset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeUntilReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeUntilReset.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblTimeUntilReset.Location = New System.Drawing.Point(104, 0)
        Me.lblTimeUntilReset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimeUntilReset.Name = "lblTimeUntilReset"
        Me.lblTimeUntilReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeUntilReset.Size = New System.Drawing.Size(55, 25)
        Me.lblTimeUntilReset.TabIndex = 98
        Me.lblTimeUntilReset.Text = "300"
        Me.lblTimeUntilReset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTimeUntilHeader
        '
        Me.lblTimeUntilHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeUntilHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeUntilHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeUntilHeader.Location = New System.Drawing.Point(-4, 1)
        Me.lblTimeUntilHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTimeUntilHeader.Name = "lblTimeUntilHeader"
        Me.lblTimeUntilHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeUntilHeader.Size = New System.Drawing.Size(111, 23)
        Me.lblTimeUntilHeader.TabIndex = 97
        Me.lblTimeUntilHeader.Text = "Auto loop in"
        Me.lblTimeUntilHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolbarMain
        '
        Me.ToolbarMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarMain.CanOverflow = False
        Me.ToolbarMain.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarMain.Location = New System.Drawing.Point(0, -37)
        Me.ToolbarMain.Name = "ToolbarMain"
        Me.ToolbarMain.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarMain.TabIndex = 125
        '
        'panelResizeRL
        '
        Me.panelResizeRL.BackColor = System.Drawing.Color.Red
        Me.panelResizeRL.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.panelResizeRL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelResizeRL.Location = New System.Drawing.Point(11, 177)
        Me.panelResizeRL.Margin = New System.Windows.Forms.Padding(4)
        Me.panelResizeRL.Name = "panelResizeRL"
        Me.panelResizeRL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelResizeRL.Size = New System.Drawing.Size(5, 454)
        Me.panelResizeRL.TabIndex = 156
        Me.panelResizeRL.TabStop = False
        '
        'lblHiddenSplitMenu
        '
        Me.lblHiddenSplitMenu.AutoSize = True
        Me.lblHiddenSplitMenu.BackColor = System.Drawing.Color.Transparent
        Me.lblHiddenSplitMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenSplitMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenSplitMenu.Location = New System.Drawing.Point(864, 134)
        Me.lblHiddenSplitMenu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenSplitMenu.Name = "lblHiddenSplitMenu"
        Me.lblHiddenSplitMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenSplitMenu.Size = New System.Drawing.Size(129, 17)
        Me.lblHiddenSplitMenu.TabIndex = 112
        Me.lblHiddenSplitMenu.Text = "lblHiddenSplitMenu"
        Me.lblHiddenSplitMenu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblHiddenSplitMenu.Visible = False
        '
        'lblHiddenTitle
        '
        Me.lblHiddenTitle.AutoSize = True
        Me.lblHiddenTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblHiddenTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenTitle.Location = New System.Drawing.Point(864, 178)
        Me.lblHiddenTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenTitle.Name = "lblHiddenTitle"
        Me.lblHiddenTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenTitle.Size = New System.Drawing.Size(94, 17)
        Me.lblHiddenTitle.TabIndex = 81
        Me.lblHiddenTitle.Text = "lblHiddenTitle"
        Me.lblHiddenTitle.Visible = False
        '
        'GridControlDate
        '
        Me.GridControlDate.ContextMenuStrip = Me.ContextMenuDate
        Me.GridControlDate.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Location = New System.Drawing.Point(761, 217)
        Me.GridControlDate.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControlDate.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControlDate.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControlDate.MainView = Me.GridView1
        Me.GridControlDate.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlDate.Name = "GridControlDate"
        Me.GridControlDate.Size = New System.Drawing.Size(221, 90)
        Me.GridControlDate.TabIndex = 175
        Me.GridControlDate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
        Me.GridView1.GridControl = Me.GridControlDate
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(20, 682)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 176
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'ContextMenuSort
        '
        Me.ContextMenuSort.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SortBySequenceIDToolStripMenuItem, Me.SortBySequenceIDToolStripMenuItem1, Me.ToolStripMenuItem2, Me.SortByCreationDateToolStripMenuItem, Me.SortByCreationDateToolStripMenuItem1, Me.ToolStripMenuItem3, Me.SortByDifficultyToolStripMenuItem, Me.SortByDifficultyToolStripMenuItem1, Me.ToolStripMenuItem4, Me.SortByLastModifiedDateToolStripMenuItem, Me.SortByLastModifiedDateToolStripMenuItem1, Me.ToolStripMenuItem5, Me.SortByRatingToolStripMenuItem, Me.SortByRatingToolStripMenuItem1})
        Me.ContextMenuSort.Name = "ContextMenuSort"
        Me.ContextMenuSort.Size = New System.Drawing.Size(285, 268)
        '
        'SortBySequenceIDToolStripMenuItem
        '
        Me.SortBySequenceIDToolStripMenuItem.Name = "SortBySequenceIDToolStripMenuItem"
        Me.SortBySequenceIDToolStripMenuItem.Size = New System.Drawing.Size(284, 24)
        Me.SortBySequenceIDToolStripMenuItem.Text = "Sort by Sequence ID  (+)"
        '
        'SortBySequenceIDToolStripMenuItem1
        '
        Me.SortBySequenceIDToolStripMenuItem1.Name = "SortBySequenceIDToolStripMenuItem1"
        Me.SortBySequenceIDToolStripMenuItem1.Size = New System.Drawing.Size(284, 24)
        Me.SortBySequenceIDToolStripMenuItem1.Text = "Sort by Sequence ID  (-)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(281, 6)
        '
        'SortByCreationDateToolStripMenuItem
        '
        Me.SortByCreationDateToolStripMenuItem.Name = "SortByCreationDateToolStripMenuItem"
        Me.SortByCreationDateToolStripMenuItem.Size = New System.Drawing.Size(284, 24)
        Me.SortByCreationDateToolStripMenuItem.Text = "Sort by Creation Date  (+)"
        '
        'SortByCreationDateToolStripMenuItem1
        '
        Me.SortByCreationDateToolStripMenuItem1.Name = "SortByCreationDateToolStripMenuItem1"
        Me.SortByCreationDateToolStripMenuItem1.Size = New System.Drawing.Size(284, 24)
        Me.SortByCreationDateToolStripMenuItem1.Text = "Sort by Creation Date  (-)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(281, 6)
        '
        'SortByDifficultyToolStripMenuItem
        '
        Me.SortByDifficultyToolStripMenuItem.Name = "SortByDifficultyToolStripMenuItem"
        Me.SortByDifficultyToolStripMenuItem.Size = New System.Drawing.Size(284, 24)
        Me.SortByDifficultyToolStripMenuItem.Text = "Sort by Difficulty  (+)"
        '
        'SortByDifficultyToolStripMenuItem1
        '
        Me.SortByDifficultyToolStripMenuItem1.Name = "SortByDifficultyToolStripMenuItem1"
        Me.SortByDifficultyToolStripMenuItem1.Size = New System.Drawing.Size(284, 24)
        Me.SortByDifficultyToolStripMenuItem1.Text = "Sort by Difficulty  (-)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(281, 6)
        '
        'SortByLastModifiedDateToolStripMenuItem
        '
        Me.SortByLastModifiedDateToolStripMenuItem.Name = "SortByLastModifiedDateToolStripMenuItem"
        Me.SortByLastModifiedDateToolStripMenuItem.Size = New System.Drawing.Size(284, 24)
        Me.SortByLastModifiedDateToolStripMenuItem.Text = "Sort by Last Modified Date  (+)"
        '
        'SortByLastModifiedDateToolStripMenuItem1
        '
        Me.SortByLastModifiedDateToolStripMenuItem1.Name = "SortByLastModifiedDateToolStripMenuItem1"
        Me.SortByLastModifiedDateToolStripMenuItem1.Size = New System.Drawing.Size(284, 24)
        Me.SortByLastModifiedDateToolStripMenuItem1.Text = "Sort by Last Modified Date  (-)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(281, 6)
        '
        'SortByRatingToolStripMenuItem
        '
        Me.SortByRatingToolStripMenuItem.Name = "SortByRatingToolStripMenuItem"
        Me.SortByRatingToolStripMenuItem.Size = New System.Drawing.Size(284, 24)
        Me.SortByRatingToolStripMenuItem.Text = "Sort by Rating  (+)"
        '
        'SortByRatingToolStripMenuItem1
        '
        Me.SortByRatingToolStripMenuItem1.Name = "SortByRatingToolStripMenuItem1"
        Me.SortByRatingToolStripMenuItem1.Size = New System.Drawing.Size(284, 24)
        Me.SortByRatingToolStripMenuItem1.Text = "Sort by Rating  (-)"
        '
        'ContextMenuPopupSeq
        '
        Me.ContextMenuPopupSeq.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHiddenSelectFrmae, Me.ToolStripMenuItem33, Me.mnuHiddenShowPosition, Me.ToolStripMenuItem17, Me.mnuShowProgression2, Me.mnuHiddenViewDef, Me.ToolStripMenuItem6, Me.mnuHiddenEditText, Me.mnuHiddenEditGraphics, Me.mnuHiddenProblemIt, Me.mnuHiddenMisc, Me.ToolStripMenuItem7, Me.mnuHiddenParse, Me.mnuHiddenProofread, Me.ToolStripMenuItem11, Me.mnuMoveWithinToFirst2, Me.mnuMoveWithinToPrevious2, Me.mnuMoveWithinToNext2, Me.mnuMoveWithinToLast2, Me.mnuMoveSeq2, Me.ToolStripMenuItem8, Me.mnuEditFrameTitle2, Me.mnuEditFrameBackground2, Me.ToolStripMenuItem9, Me.mnuSeqPrint, Me.ToolStripMenuItem30, Me.mnuSeqProperties})
        Me.ContextMenuPopupSeq.Name = "ContextMenuPopup2"
        Me.ContextMenuPopupSeq.Size = New System.Drawing.Size(258, 508)
        '
        'mnuHiddenSelectFrmae
        '
        Me.mnuHiddenSelectFrmae.Name = "mnuHiddenSelectFrmae"
        Me.mnuHiddenSelectFrmae.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenSelectFrmae.Text = "Select Frame..."
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(254, 6)
        '
        'mnuHiddenShowPosition
        '
        Me.mnuHiddenShowPosition.Name = "mnuHiddenShowPosition"
        Me.mnuHiddenShowPosition.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenShowPosition.Text = "Dancers as clicked location"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(254, 6)
        '
        'mnuShowProgression2
        '
        Me.mnuShowProgression2.Name = "mnuShowProgression2"
        Me.mnuShowProgression2.Size = New System.Drawing.Size(257, 24)
        Me.mnuShowProgression2.Text = "Show progression"
        '
        'mnuHiddenViewDef
        '
        Me.mnuHiddenViewDef.Name = "mnuHiddenViewDef"
        Me.mnuHiddenViewDef.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenViewDef.Text = "Definitions"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(254, 6)
        '
        'mnuHiddenEditText
        '
        Me.mnuHiddenEditText.Name = "mnuHiddenEditText"
        Me.mnuHiddenEditText.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenEditText.Text = "Edit sequence [Text]"
        '
        'mnuHiddenEditGraphics
        '
        Me.mnuHiddenEditGraphics.Name = "mnuHiddenEditGraphics"
        Me.mnuHiddenEditGraphics.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuHiddenProblemIt
        '
        Me.mnuHiddenProblemIt.Name = "mnuHiddenProblemIt"
        Me.mnuHiddenProblemIt.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenProblemIt.Text = "Problems"
        '
        'mnuHiddenMisc
        '
        Me.mnuHiddenMisc.Name = "mnuHiddenMisc"
        Me.mnuHiddenMisc.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenMisc.Text = "Difficulty / Rating / Star"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(254, 6)
        '
        'mnuHiddenParse
        '
        Me.mnuHiddenParse.Name = "mnuHiddenParse"
        Me.mnuHiddenParse.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenParse.Text = "Parse"
        '
        'mnuHiddenProofread
        '
        Me.mnuHiddenProofread.Name = "mnuHiddenProofread"
        Me.mnuHiddenProofread.Size = New System.Drawing.Size(257, 24)
        Me.mnuHiddenProofread.Text = "Proofread"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(254, 6)
        '
        'mnuMoveWithinToFirst2
        '
        Me.mnuMoveWithinToFirst2.Name = "mnuMoveWithinToFirst2"
        Me.mnuMoveWithinToFirst2.Size = New System.Drawing.Size(257, 24)
        Me.mnuMoveWithinToFirst2.Text = "Move to First"
        '
        'mnuMoveWithinToPrevious2
        '
        Me.mnuMoveWithinToPrevious2.Name = "mnuMoveWithinToPrevious2"
        Me.mnuMoveWithinToPrevious2.Size = New System.Drawing.Size(257, 24)
        Me.mnuMoveWithinToPrevious2.Text = "Move to Previous"
        '
        'mnuMoveWithinToNext2
        '
        Me.mnuMoveWithinToNext2.Name = "mnuMoveWithinToNext2"
        Me.mnuMoveWithinToNext2.Size = New System.Drawing.Size(257, 24)
        Me.mnuMoveWithinToNext2.Text = "Move to Next"
        '
        'mnuMoveWithinToLast2
        '
        Me.mnuMoveWithinToLast2.Name = "mnuMoveWithinToLast2"
        Me.mnuMoveWithinToLast2.Size = New System.Drawing.Size(257, 24)
        Me.mnuMoveWithinToLast2.Text = "Move to Last"
        '
        'mnuMoveSeq2
        '
        Me.mnuMoveSeq2.Name = "mnuMoveSeq2"
        Me.mnuMoveSeq2.Size = New System.Drawing.Size(257, 24)
        Me.mnuMoveSeq2.Text = "Move to Another Frame"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(254, 6)
        '
        'mnuEditFrameTitle2
        '
        Me.mnuEditFrameTitle2.Name = "mnuEditFrameTitle2"
        Me.mnuEditFrameTitle2.Size = New System.Drawing.Size(257, 24)
        Me.mnuEditFrameTitle2.Text = "Frame title"
        '
        'mnuEditFrameBackground2
        '
        Me.mnuEditFrameBackground2.Name = "mnuEditFrameBackground2"
        Me.mnuEditFrameBackground2.Size = New System.Drawing.Size(257, 24)
        Me.mnuEditFrameBackground2.Text = "Frame background color"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(254, 6)
        '
        'mnuSeqPrint
        '
        Me.mnuSeqPrint.Name = "mnuSeqPrint"
        Me.mnuSeqPrint.Size = New System.Drawing.Size(257, 24)
        Me.mnuSeqPrint.Text = "Print sequence..."
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(254, 6)
        '
        'mnuSeqProperties
        '
        Me.mnuSeqProperties.Name = "mnuSeqProperties"
        Me.mnuSeqProperties.Size = New System.Drawing.Size(257, 24)
        Me.mnuSeqProperties.Text = "Properties"
        '
        'ContextMenuPopupRtf
        '
        Me.ContextMenuPopupRtf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRtfEditSource, Me.ToolStripMenuItem10, Me.mnuRtfChangeDocument, Me.mnuRtfRemoveDocument, Me.mnuRtfDashDocument, Me.mnuRtfPrint, Me.ToolStripMenuItem12, Me.mnuRtfProperties})
        Me.ContextMenuPopupRtf.Name = "ContextMenuPopupRtf"
        Me.ContextMenuPopupRtf.Size = New System.Drawing.Size(204, 142)
        '
        'mnuRtfEditSource
        '
        Me.mnuRtfEditSource.Name = "mnuRtfEditSource"
        Me.mnuRtfEditSource.Size = New System.Drawing.Size(203, 24)
        Me.mnuRtfEditSource.Text = "Edit source"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(200, 6)
        '
        'mnuRtfChangeDocument
        '
        Me.mnuRtfChangeDocument.Name = "mnuRtfChangeDocument"
        Me.mnuRtfChangeDocument.Size = New System.Drawing.Size(203, 24)
        Me.mnuRtfChangeDocument.Text = "Change document"
        '
        'mnuRtfRemoveDocument
        '
        Me.mnuRtfRemoveDocument.Name = "mnuRtfRemoveDocument"
        Me.mnuRtfRemoveDocument.Size = New System.Drawing.Size(203, 24)
        Me.mnuRtfRemoveDocument.Text = "Remove document"
        '
        'mnuRtfDashDocument
        '
        Me.mnuRtfDashDocument.Name = "mnuRtfDashDocument"
        Me.mnuRtfDashDocument.Size = New System.Drawing.Size(200, 6)
        '
        'mnuRtfPrint
        '
        Me.mnuRtfPrint.Name = "mnuRtfPrint"
        Me.mnuRtfPrint.Size = New System.Drawing.Size(203, 24)
        Me.mnuRtfPrint.Text = "Print..."
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(200, 6)
        '
        'mnuRtfProperties
        '
        Me.mnuRtfProperties.Name = "mnuRtfProperties"
        Me.mnuRtfProperties.Size = New System.Drawing.Size(203, 24)
        Me.mnuRtfProperties.Text = "Properties"
        '
        'ContextMenuHtml
        '
        Me.ContextMenuHtml.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWebEditFrameTitle, Me.mnuWebDashDocument, Me.mnuWebDocumentAdd, Me.mnuWebDocumentChange, Me.mnuWebDocumentRemove, Me.mnuWebDashFrameTitle, Me.mnuWebDocumentEditSource, Me.mnuWebOpenWith, Me.mnuWebRefresh, Me.ToolStripMenuItem14, Me.mnuWebPrint, Me.ToolStripMenuItem15, Me.mnuWebProperties})
        Me.ContextMenuHtml.Name = "ContextMenuWebBrowser"
        Me.ContextMenuHtml.Size = New System.Drawing.Size(223, 244)
        Me.ContextMenuHtml.Text = "Frame background color"
        '
        'mnuWebEditFrameTitle
        '
        Me.mnuWebEditFrameTitle.Name = "mnuWebEditFrameTitle"
        Me.mnuWebEditFrameTitle.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebEditFrameTitle.Text = "Frame title"
        '
        'mnuWebDashDocument
        '
        Me.mnuWebDashDocument.Name = "mnuWebDashDocument"
        Me.mnuWebDashDocument.Size = New System.Drawing.Size(219, 6)
        '
        'mnuWebDocumentAdd
        '
        Me.mnuWebDocumentAdd.Name = "mnuWebDocumentAdd"
        Me.mnuWebDocumentAdd.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebDocumentAdd.Text = "Add document"
        '
        'mnuWebDocumentChange
        '
        Me.mnuWebDocumentChange.Name = "mnuWebDocumentChange"
        Me.mnuWebDocumentChange.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebDocumentChange.Text = "Change document"
        '
        'mnuWebDocumentRemove
        '
        Me.mnuWebDocumentRemove.Name = "mnuWebDocumentRemove"
        Me.mnuWebDocumentRemove.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebDocumentRemove.Text = "Remove document"
        '
        'mnuWebDashFrameTitle
        '
        Me.mnuWebDashFrameTitle.Name = "mnuWebDashFrameTitle"
        Me.mnuWebDashFrameTitle.Size = New System.Drawing.Size(219, 6)
        '
        'mnuWebDocumentEditSource
        '
        Me.mnuWebDocumentEditSource.Name = "mnuWebDocumentEditSource"
        Me.mnuWebDocumentEditSource.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebDocumentEditSource.Text = "Edit document source"
        '
        'mnuWebOpenWith
        '
        Me.mnuWebOpenWith.Name = "mnuWebOpenWith"
        Me.mnuWebOpenWith.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebOpenWith.Text = "Open With..."
        '
        'mnuWebRefresh
        '
        Me.mnuWebRefresh.Name = "mnuWebRefresh"
        Me.mnuWebRefresh.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebRefresh.Text = "Refresh"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(219, 6)
        '
        'mnuWebPrint
        '
        Me.mnuWebPrint.Name = "mnuWebPrint"
        Me.mnuWebPrint.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebPrint.Text = "Print..."
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(219, 6)
        '
        'mnuWebProperties
        '
        Me.mnuWebProperties.Name = "mnuWebProperties"
        Me.mnuWebProperties.Size = New System.Drawing.Size(222, 24)
        Me.mnuWebProperties.Text = "Properties"
        '
        'panelSightCallInner
        '
        Me.panelSightCallInner.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSightCallInner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelSightCallInner.Controls.Add(Me.rtfSightFocus)
        Me.panelSightCallInner.Controls.Add(Me.lblHiddenSightCall)
        Me.panelSightCallInner.Controls.Add(Me.lblBackground)
        Me.panelSightCallInner.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSightCallInner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSightCallInner.Location = New System.Drawing.Point(27, 31)
        Me.panelSightCallInner.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSightCallInner.Name = "panelSightCallInner"
        Me.panelSightCallInner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSightCallInner.Size = New System.Drawing.Size(853, 90)
        Me.panelSightCallInner.TabIndex = 140
        Me.panelSightCallInner.TabStop = True
        '
        'rtfSightFocus
        '
        Me.rtfSightFocus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rtfSightFocus.Location = New System.Drawing.Point(416, 10)
        Me.rtfSightFocus.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfSightFocus.Name = "rtfSightFocus"
        Me.rtfSightFocus.Size = New System.Drawing.Size(107, 30)
        Me.rtfSightFocus.TabIndex = 152
        Me.rtfSightFocus.Text = "rtfSightFocus"
        '
        'lblHiddenSightCall
        '
        Me.lblHiddenSightCall.AutoSize = True
        Me.lblHiddenSightCall.BackColor = System.Drawing.Color.Transparent
        Me.lblHiddenSightCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenSightCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHiddenSightCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenSightCall.Location = New System.Drawing.Point(96, 0)
        Me.lblHiddenSightCall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenSightCall.Name = "lblHiddenSightCall"
        Me.lblHiddenSightCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenSightCall.Size = New System.Drawing.Size(236, 31)
        Me.lblHiddenSightCall.TabIndex = 155
        Me.lblHiddenSightCall.Text = "lblHiddenSightCall"
        Me.lblHiddenSightCall.Visible = False
        '
        'lblBackground
        '
        Me.lblBackground.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackground.Location = New System.Drawing.Point(416, 49)
        Me.lblBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackground.Size = New System.Drawing.Size(108, 21)
        Me.lblBackground.TabIndex = 153
        '
        'ToolbarSightCall
        '
        Me.ToolbarSightCall.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSightCall.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSightCall.Location = New System.Drawing.Point(16, 2)
        Me.ToolbarSightCall.Name = "ToolbarSightCall"
        Me.ToolbarSightCall.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarSightCall.TabIndex = 126
        '
        'panelSightCallOuter
        '
        Me.panelSightCallOuter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSightCallOuter.Controls.Add(Me.ToolbarSightCall)
        Me.panelSightCallOuter.Controls.Add(Me.panelSightCallInner)
        Me.panelSightCallOuter.Location = New System.Drawing.Point(47, 329)
        Me.panelSightCallOuter.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSightCallOuter.Name = "panelSightCallOuter"
        Me.panelSightCallOuter.Size = New System.Drawing.Size(915, 140)
        Me.panelSightCallOuter.TabIndex = 177
        '
        'ContextMenuDragDrop
        '
        Me.ContextMenuDragDrop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDragDropFirst, Me.mnuDragDropBeforeCurrent, Me.mnuDragDropAfterCurrent, Me.mnuDragDropLast})
        Me.ContextMenuDragDrop.Name = "ContextMenuDragDrop"
        Me.ContextMenuDragDrop.Size = New System.Drawing.Size(280, 100)
        '
        'mnuDragDropFirst
        '
        Me.mnuDragDropFirst.Name = "mnuDragDropFirst"
        Me.mnuDragDropFirst.Size = New System.Drawing.Size(279, 24)
        Me.mnuDragDropFirst.Text = "Move to first"
        '
        'mnuDragDropBeforeCurrent
        '
        Me.mnuDragDropBeforeCurrent.Name = "mnuDragDropBeforeCurrent"
        Me.mnuDragDropBeforeCurrent.Size = New System.Drawing.Size(279, 24)
        Me.mnuDragDropBeforeCurrent.Text = "Move before current sequence"
        '
        'mnuDragDropAfterCurrent
        '
        Me.mnuDragDropAfterCurrent.Name = "mnuDragDropAfterCurrent"
        Me.mnuDragDropAfterCurrent.Size = New System.Drawing.Size(279, 24)
        Me.mnuDragDropAfterCurrent.Text = "Move after current sequence"
        '
        'mnuDragDropLast
        '
        Me.mnuDragDropLast.Name = "mnuDragDropLast"
        Me.mnuDragDropLast.Size = New System.Drawing.Size(279, 24)
        Me.mnuDragDropLast.Text = "Move to last"
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(377, 286)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, CMD_SIGHT_CALL_REMMOVE_HEIGHT)
        Me.MusicControl1.TabIndex = 178
        Me.MusicControl1.Visible = False
        '
        'TimerSpaceBar
        '
        '
        'TimerUpdatePict
        '
        '
        'TimerAfterActivate
        '
        Me.TimerAfterActivate.Interval = 200
        '
        'PanelCurrentPosition
        '
        Me.PanelCurrentPosition.BackColor = System.Drawing.Color.White
        Me.PanelCurrentPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCurrentPosition.Controls.Add(Me.cmdDvcpClose)
        Me.PanelCurrentPosition.Controls.Add(Me.rtfDvcpAfter)
        Me.PanelCurrentPosition.Controls.Add(Me.ToolbarDvcp)
        Me.PanelCurrentPosition.Controls.Add(Me.lblDvcpHidden)
        Me.PanelCurrentPosition.Controls.Add(Me.PictureDvcpAfter)
        Me.PanelCurrentPosition.Location = New System.Drawing.Point(47, 137)
        Me.PanelCurrentPosition.Name = "PanelCurrentPosition"
        Me.PanelCurrentPosition.Size = New System.Drawing.Size(259, 90)
        Me.PanelCurrentPosition.TabIndex = 180
        '
        'cmdDvcpClose
        '
        Me.cmdDvcpClose.Image = CType(resources.GetObject("cmdDvcpClose.Image"), System.Drawing.Image)
        Me.cmdDvcpClose.Location = New System.Drawing.Point(320, 38)
        Me.cmdDvcpClose.Name = "cmdDvcpClose"
        Me.cmdDvcpClose.Size = New System.Drawing.Size(25, 25)
        Me.cmdDvcpClose.TabIndex = 8
        Me.cmdDvcpClose.TabStop = False
        Me.cmdDvcpClose.UseVisualStyleBackColor = True
        '
        'rtfDvcpAfter
        '
        Me.rtfDvcpAfter.BackColor = System.Drawing.Color.White
        Me.rtfDvcpAfter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfDvcpAfter.Location = New System.Drawing.Point(4, 68)
        Me.rtfDvcpAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfDvcpAfter.Name = "rtfDvcpAfter"
        Me.rtfDvcpAfter.ReadOnly = True
        Me.rtfDvcpAfter.RightMargin = 2000
        Me.rtfDvcpAfter.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfDvcpAfter.Size = New System.Drawing.Size(471, 39)
        Me.rtfDvcpAfter.TabIndex = 7
        Me.rtfDvcpAfter.TabStop = False
        Me.rtfDvcpAfter.Text = "rtfDvcpAfter"
        '
        'ToolbarDvcp
        '
        Me.ToolbarDvcp.CanOverflow = False
        Me.ToolbarDvcp.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDvcp.Location = New System.Drawing.Point(8, 0)
        Me.ToolbarDvcp.Name = "ToolbarDvcp"
        Me.ToolbarDvcp.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarDvcp.TabIndex = 4
        '
        'lblDvcpHidden
        '
        Me.lblDvcpHidden.AutoSize = True
        Me.lblDvcpHidden.BackColor = System.Drawing.Color.Transparent
        Me.lblDvcpHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDvcpHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDvcpHidden.Location = New System.Drawing.Point(46, 245)
        Me.lblDvcpHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDvcpHidden.Name = "lblDvcpHidden"
        Me.lblDvcpHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDvcpHidden.Size = New System.Drawing.Size(99, 17)
        Me.lblDvcpHidden.TabIndex = 6
        Me.lblDvcpHidden.Text = "lblDvcpHidden"
        Me.lblDvcpHidden.Visible = False
        '
        'PictureDvcpAfter
        '
        Me.PictureDvcpAfter.BackColor = System.Drawing.Color.White
        Me.PictureDvcpAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureDvcpAfter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureDvcpAfter.Location = New System.Drawing.Point(4, 177)
        Me.PictureDvcpAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureDvcpAfter.Name = "PictureDvcpAfter"
        Me.PictureDvcpAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureDvcpAfter.Size = New System.Drawing.Size(396, 60)
        Me.PictureDvcpAfter.TabIndex = 5
        Me.PictureDvcpAfter.TabStop = False
        '
        'TimerSightCall
        '
        Me.TimerSightCall.Interval = 500
        '
        'lblGetoutLevel
        '
        Me.lblGetoutLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblGetoutLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetoutLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGetoutLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetoutLevel.Location = New System.Drawing.Point(9, 12)
        Me.lblGetoutLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetoutLevel.Name = "lblGetoutLevel"
        Me.lblGetoutLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetoutLevel.Size = New System.Drawing.Size(55, 21)
        Me.lblGetoutLevel.TabIndex = 144
        Me.lblGetoutLevel.Text = GO_FIELDNAME_LEVEL
        '
        'lblGetoutTo
        '
        Me.lblGetoutTo.BackColor = System.Drawing.Color.Transparent
        Me.lblGetoutTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetoutTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGetoutTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetoutTo.Location = New System.Drawing.Point(147, 12)
        Me.lblGetoutTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetoutTo.Name = "lblGetoutTo"
        Me.lblGetoutTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetoutTo.Size = New System.Drawing.Size(44, 21)
        Me.lblGetoutTo.TabIndex = 146
        Me.lblGetoutTo.Text = "to"
        Me.lblGetoutTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'comboGetoutLevelMin
        '
        Me.comboGetoutLevelMin.BackColor = System.Drawing.SystemColors.Window
        Me.comboGetoutLevelMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboGetoutLevelMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboGetoutLevelMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboGetoutLevelMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboGetoutLevelMin.Location = New System.Drawing.Point(63, 7)
        Me.comboGetoutLevelMin.Margin = New System.Windows.Forms.Padding(4)
        Me.comboGetoutLevelMin.Name = "comboGetoutLevelMin"
        Me.comboGetoutLevelMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboGetoutLevelMin.Size = New System.Drawing.Size(85, 28)
        Me.comboGetoutLevelMin.TabIndex = 145
        '
        'comboGetoutLevelMax
        '
        Me.comboGetoutLevelMax.BackColor = System.Drawing.SystemColors.Window
        Me.comboGetoutLevelMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboGetoutLevelMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboGetoutLevelMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboGetoutLevelMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboGetoutLevelMax.Location = New System.Drawing.Point(191, 7)
        Me.comboGetoutLevelMax.Margin = New System.Windows.Forms.Padding(4)
        Me.comboGetoutLevelMax.Name = "comboGetoutLevelMax"
        Me.comboGetoutLevelMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboGetoutLevelMax.Size = New System.Drawing.Size(85, 28)
        Me.comboGetoutLevelMax.TabIndex = 147
        '
        'ToolbarGetout
        '
        Me.ToolbarGetout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarGetout.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarGetout.Location = New System.Drawing.Point(325, 179)
        Me.ToolbarGetout.Name = "ToolbarGetout"
        Me.ToolbarGetout.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarGetout.TabIndex = 148
        '
        'PanelGetoutInner
        '
        Me.PanelGetoutInner.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelGetoutInner.Controls.Add(Me.cmdGetoutCoupleIncrement)
        Me.PanelGetoutInner.Controls.Add(Me.cmdGetoutRotate)
        Me.PanelGetoutInner.Controls.Add(Me.lblGetoutFIndText)
        Me.PanelGetoutInner.Controls.Add(Me.cmdGetoutFindClear)
        Me.PanelGetoutInner.Controls.Add(Me.cmdGetoutFind)
        Me.PanelGetoutInner.Controls.Add(Me.comboGetoutLevelMax)
        Me.PanelGetoutInner.Controls.Add(Me.comboGetoutLevelMin)
        Me.PanelGetoutInner.Controls.Add(Me.lblGetoutTo)
        Me.PanelGetoutInner.Controls.Add(Me.lblGetoutLevel)
        Me.PanelGetoutInner.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelGetoutInner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelGetoutInner.Location = New System.Drawing.Point(19, 16)
        Me.PanelGetoutInner.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelGetoutInner.Name = "PanelGetoutInner"
        Me.PanelGetoutInner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelGetoutInner.Size = New System.Drawing.Size(887, 39)
        Me.PanelGetoutInner.TabIndex = 141
        '
        'lblGetoutFIndText
        '
        Me.lblGetoutFIndText.AutoSize = True
        Me.lblGetoutFIndText.BackColor = System.Drawing.Color.Transparent
        Me.lblGetoutFIndText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetoutFIndText.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGetoutFIndText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetoutFIndText.Location = New System.Drawing.Point(389, 9)
        Me.lblGetoutFIndText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetoutFIndText.Name = "lblGetoutFIndText"
        Me.lblGetoutFIndText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetoutFIndText.Size = New System.Drawing.Size(214, 23)
        Me.lblGetoutFIndText.TabIndex = 173
        Me.lblGetoutFIndText.Text = "lblGetoutFIndText"
        '
        'GridView2
        '
        Me.GridView2.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView2.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView2.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView2.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GridView2.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView2.Appearance.EvenRow.Options.UseBorderColor = True
        Me.GridView2.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.GridControl = Me.GridGetout
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.AllowHtmlDrawHeaders = True
        '
        'GridGetout
        '
        Me.GridGetout.ContextMenuStrip = Me.ContextMenuGetout
        Me.GridGetout.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridGetout.Location = New System.Drawing.Point(22, 65)
        Me.GridGetout.LookAndFeel.SkinName = "Seven Classic"
        Me.GridGetout.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridGetout.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridGetout.MainView = Me.GridView2
        Me.GridGetout.Margin = New System.Windows.Forms.Padding(4)
        Me.GridGetout.Name = "GridGetout"
        Me.GridGetout.Size = New System.Drawing.Size(269, 150)
        Me.GridGetout.TabIndex = 176
        Me.GridGetout.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'ContextMenuGetout
        '
        Me.ContextMenuGetout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupGetoutShowProgression, Me.ToolStripMenuItem28, Me.mnuPopupGetoutCustomizeGrid, Me.ToolStripMenuItem29, Me.mnuPopupGetoutViewGetout})
        Me.ContextMenuGetout.Name = "ContextMenuGetout"
        Me.ContextMenuGetout.Size = New System.Drawing.Size(216, 88)
        '
        'mnuPopupGetoutShowProgression
        '
        Me.mnuPopupGetoutShowProgression.Name = "mnuPopupGetoutShowProgression"
        Me.mnuPopupGetoutShowProgression.Size = New System.Drawing.Size(215, 24)
        Me.mnuPopupGetoutShowProgression.Text = "Show Progression"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(212, 6)
        '
        'mnuPopupGetoutCustomizeGrid
        '
        Me.mnuPopupGetoutCustomizeGrid.Name = "mnuPopupGetoutCustomizeGrid"
        Me.mnuPopupGetoutCustomizeGrid.Size = New System.Drawing.Size(215, 24)
        Me.mnuPopupGetoutCustomizeGrid.Text = "Customize grid"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(212, 6)
        '
        'mnuPopupGetoutViewGetout
        '
        Me.mnuPopupGetoutViewGetout.Name = "mnuPopupGetoutViewGetout"
        Me.mnuPopupGetoutViewGetout.Size = New System.Drawing.Size(215, 24)
        Me.mnuPopupGetoutViewGetout.Text = "View GETOUT record"
        '
        'panelGetoutOuter
        '
        Me.panelGetoutOuter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelGetoutOuter.Controls.Add(Me.lblBefore)
        Me.panelGetoutOuter.Controls.Add(Me.lblHiddenError)
        Me.panelGetoutOuter.Controls.Add(Me.lblAfter)
        Me.panelGetoutOuter.Controls.Add(Me.PictureGetoutAfter)
        Me.panelGetoutOuter.Controls.Add(Me.cmdShowProgression)
        Me.panelGetoutOuter.Controls.Add(Me.cmdAfterOpen)
        Me.panelGetoutOuter.Controls.Add(Me.cmdAfterClose)
        Me.panelGetoutOuter.Controls.Add(Me.PanelGetoutButtons)
        Me.panelGetoutOuter.Controls.Add(Me.PictureGetoutBefore)
        Me.panelGetoutOuter.Controls.Add(Me.ToolbarGetout)
        Me.panelGetoutOuter.Controls.Add(Me.PanelGetoutInner)
        Me.panelGetoutOuter.Controls.Add(Me.GridGetout)
        Me.panelGetoutOuter.Location = New System.Drawing.Point(52, 486)
        Me.panelGetoutOuter.Name = "panelGetoutOuter"
        Me.panelGetoutOuter.Size = New System.Drawing.Size(910, 257)
        Me.panelGetoutOuter.TabIndex = 181
        '
        'lblBefore
        '
        Me.lblBefore.AutoSize = True
        Me.lblBefore.BackColor = System.Drawing.Color.Transparent
        Me.lblBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBefore.ForeColor = System.Drawing.Color.Black
        Me.lblBefore.Location = New System.Drawing.Point(324, 124)
        Me.lblBefore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBefore.Name = "lblBefore"
        Me.lblBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBefore.Size = New System.Drawing.Size(SIGHT_MAX_N_DISP, 17)
        Me.lblBefore.TabIndex = 185
        Me.lblBefore.Text = "Before"
        '
        'lblHiddenError
        '
        Me.lblHiddenError.AutoSize = True
        Me.lblHiddenError.Location = New System.Drawing.Point(460, 175)
        Me.lblHiddenError.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenError.Name = "lblHiddenError"
        Me.lblHiddenError.Size = New System.Drawing.Size(99, 17)
        Me.lblHiddenError.TabIndex = 184
        Me.lblHiddenError.Text = "lblHiddenError"
        Me.lblHiddenError.Visible = False
        '
        'lblAfter
        '
        Me.lblAfter.BackColor = System.Drawing.Color.Transparent
        Me.lblAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAfter.ForeColor = System.Drawing.Color.Black
        Me.lblAfter.Location = New System.Drawing.Point(603, 197)
        Me.lblAfter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAfter.Name = "lblAfter"
        Me.lblAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAfter.Size = New System.Drawing.Size(44, 21)
        Me.lblAfter.TabIndex = 183
        Me.lblAfter.Text = "After"
        '
        'PictureGetoutAfter
        '
        Me.PictureGetoutAfter.BackColor = System.Drawing.Color.White
        Me.PictureGetoutAfter.Location = New System.Drawing.Point(597, 179)
        Me.PictureGetoutAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureGetoutAfter.Name = "PictureGetoutAfter"
        Me.PictureGetoutAfter.Size = New System.Drawing.Size(133, 60)
        Me.PictureGetoutAfter.TabIndex = 182
        Me.PictureGetoutAfter.TabStop = False
        '
        'PanelGetoutButtons
        '
        Me.PanelGetoutButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelGetoutButtons.Location = New System.Drawing.Point(391, 65)
        Me.PanelGetoutButtons.Name = "PanelGetoutButtons"
        Me.PanelGetoutButtons.Size = New System.Drawing.Size(495, 90)
        Me.PanelGetoutButtons.TabIndex = 178
        '
        'PictureGetoutBefore
        '
        Me.PictureGetoutBefore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureGetoutBefore.Location = New System.Drawing.Point(325, 75)
        Me.PictureGetoutBefore.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureGetoutBefore.Name = "PictureGetoutBefore"
        Me.PictureGetoutBefore.Size = New System.Drawing.Size(43, 39)
        Me.PictureGetoutBefore.TabIndex = 177
        Me.PictureGetoutBefore.TabStop = False
        '
        'lblHiddenGetoutFont
        '
        Me.lblHiddenGetoutFont.AutoSize = True
        Me.lblHiddenGetoutFont.BackColor = System.Drawing.Color.Transparent
        Me.lblHiddenGetoutFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiddenGetoutFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiddenGetoutFont.Location = New System.Drawing.Point(864, 155)
        Me.lblHiddenGetoutFont.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenGetoutFont.Name = "lblHiddenGetoutFont"
        Me.lblHiddenGetoutFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiddenGetoutFont.Size = New System.Drawing.Size(138, 17)
        Me.lblHiddenGetoutFont.TabIndex = 182
        Me.lblHiddenGetoutFont.Text = "lblHiddenGetoutFont"
        Me.lblHiddenGetoutFont.Visible = False
        '
        'tvSelectFrame
        '
        Me.tvSelectFrame.BackColor = System.Drawing.Color.White
        Me.tvSelectFrame.ContextMenuStrip = Me.ContextMenuSelectFrame
        Me.tvSelectFrame.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.tvSelectFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvSelectFrame.ForeColor = System.Drawing.Color.Black
        Me.tvSelectFrame.FullRowSelect = True
        Me.tvSelectFrame.HideSelection = False
        Me.tvSelectFrame.Location = New System.Drawing.Point(572, 217)
        Me.tvSelectFrame.Name = "tvSelectFrame"
        Me.tvSelectFrame.ShowLines = False
        Me.tvSelectFrame.ShowPlusMinus = False
        Me.tvSelectFrame.ShowRootLines = False
        Me.tvSelectFrame.Size = New System.Drawing.Size(410, 215)
        Me.tvSelectFrame.TabIndex = 187
        '
        'ContextMenuSelectFrame
        '
        Me.ContextMenuSelectFrame.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopup3FrameTitle, Me.mnuPopup3FrameBackgroundColor, Me.mnuDashBeforeMoveFrame, Me.mnuFrameMoveTop, Me.mnuFrameMoveUp, Me.mnuFrameMoveDown, Me.mnuFrameMoveBottom, Me.ToolStripMenuItem39, Me.mnuFramesEnumerate})
        Me.ContextMenuSelectFrame.Name = "ContextMenuSelectFrame"
        Me.ContextMenuSelectFrame.Size = New System.Drawing.Size(293, 184)
        '
        'mnuPopup3FrameTitle
        '
        Me.mnuPopup3FrameTitle.Name = "mnuPopup3FrameTitle"
        Me.mnuPopup3FrameTitle.Size = New System.Drawing.Size(292, 24)
        Me.mnuPopup3FrameTitle.Text = "Frame title"
        '
        'mnuPopup3FrameBackgroundColor
        '
        Me.mnuPopup3FrameBackgroundColor.Name = "mnuPopup3FrameBackgroundColor"
        Me.mnuPopup3FrameBackgroundColor.Size = New System.Drawing.Size(292, 24)
        Me.mnuPopup3FrameBackgroundColor.Text = "Frame background color"
        '
        'mnuDashBeforeMoveFrame
        '
        Me.mnuDashBeforeMoveFrame.Name = "mnuDashBeforeMoveFrame"
        Me.mnuDashBeforeMoveFrame.Size = New System.Drawing.Size(289, 6)
        '
        'mnuFrameMoveTop
        '
        Me.mnuFrameMoveTop.Name = "mnuFrameMoveTop"
        Me.mnuFrameMoveTop.Size = New System.Drawing.Size(292, 24)
        Me.mnuFrameMoveTop.Text = "Move to Top"
        '
        'mnuFrameMoveUp
        '
        Me.mnuFrameMoveUp.Name = "mnuFrameMoveUp"
        Me.mnuFrameMoveUp.Size = New System.Drawing.Size(292, 24)
        Me.mnuFrameMoveUp.Text = "Move Up one frame"
        '
        'mnuFrameMoveDown
        '
        Me.mnuFrameMoveDown.Name = "mnuFrameMoveDown"
        Me.mnuFrameMoveDown.Size = New System.Drawing.Size(292, 24)
        Me.mnuFrameMoveDown.Text = "Move Down one frame"
        '
        'mnuFrameMoveBottom
        '
        Me.mnuFrameMoveBottom.Name = "mnuFrameMoveBottom"
        Me.mnuFrameMoveBottom.Size = New System.Drawing.Size(292, 24)
        Me.mnuFrameMoveBottom.Text = "Move to Bottom"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(289, 6)
        '
        'mnuFramesEnumerate
        '
        Me.mnuFramesEnumerate.Name = "mnuFramesEnumerate"
        Me.mnuFramesEnumerate.Size = New System.Drawing.Size(292, 24)
        Me.mnuFramesEnumerate.Text = "Enumerate frames into F1,F2,F3..."
        '
        'ToolbarDocument
        '
        Me.ToolbarDocument.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarDocument.CanOverflow = False
        Me.ToolbarDocument.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDocument.Location = New System.Drawing.Point(300, 89)
        Me.ToolbarDocument.Name = "ToolbarDocument"
        Me.ToolbarDocument.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarDocument.TabIndex = 188
        '
        'TimerFrameChange
        '
        '
        'frmDanceView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1015, 791)
        Me.Controls.Add(Me.cmdHeldMoveToAnotherFrame)
        Me.Controls.Add(Me.ToolbarDocument)
        Me.Controls.Add(Me.tvSelectFrame)
        Me.Controls.Add(Me.cmdUse)
        Me.Controls.Add(Me.cmdHold)
        Me.Controls.Add(Me.lblHiddenGetoutFont)
        Me.Controls.Add(Me.panelGetoutOuter)
        Me.Controls.Add(Me.PanelCurrentPosition)
        Me.Controls.Add(Me.cmdCloseWindow)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.GridControlDate)
        Me.Controls.Add(Me.cmdToggleFullHeightMode)
        Me.Controls.Add(Me.cmdDateOpen)
        Me.Controls.Add(Me.cmdDateClose)
        Me.Controls.Add(Me.panelTimer1)
        Me.Controls.Add(Me.panelSplitHelp)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelEffectiveBpm)
        Me.Controls.Add(Me.panelSplitMenu)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.RichTextBoxTemp)
        Me.Controls.Add(Me.panelBorderBottom)
        Me.Controls.Add(Me.panelBorderRight)
        Me.Controls.Add(Me.ToolbarSequence)
        Me.Controls.Add(Me.panelBorderTop)
        Me.Controls.Add(Me.panelBorderLeft)
        Me.Controls.Add(Me.panelTimer0)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.panelTimeUntilReset)
        Me.Controls.Add(Me.ToolbarMain)
        Me.Controls.Add(Me.panelResizeRL)
        Me.Controls.Add(Me.lblHiddenSplitMenu)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.lblHiddenTitle)
        Me.Controls.Add(Me.panelSightCallOuter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(348, 194)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDanceView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDanceView"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelTimer1.ResumeLayout(False)
        Me.panelSplitHelp.ResumeLayout(False)
        Me.panelSplitHelp.PerformLayout()
        CType(Me.panelBorderBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelBorderRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelBorderTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelBorderLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMessage.ResumeLayout(False)
        Me.panelMessage.PerformLayout()
        Me.panelEffectiveBpm.ResumeLayout(False)
        Me.ContextMenuDate.ResumeLayout(False)
        Me.panelSplitMenu.ResumeLayout(False)
        Me.panelSplitMenu.PerformLayout()
        Me.panelTimer0.ResumeLayout(False)
        Me.panelTimer0.PerformLayout()
        Me.PanelUpDownCurrent.ResumeLayout(False)
        Me.PanelUpDownTip.ResumeLayout(False)
        Me.PanelUpDownBreak.ResumeLayout(False)
        Me.panelTimeUntilReset.ResumeLayout(False)
        CType(Me.panelResizeRL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSort.ResumeLayout(False)
        Me.ContextMenuPopupSeq.ResumeLayout(False)
        Me.ContextMenuPopupRtf.ResumeLayout(False)
        Me.ContextMenuHtml.ResumeLayout(False)
        Me.panelSightCallInner.ResumeLayout(False)
        Me.panelSightCallInner.PerformLayout()
        Me.panelSightCallOuter.ResumeLayout(False)
        Me.panelSightCallOuter.PerformLayout()
        Me.ContextMenuDragDrop.ResumeLayout(False)
        Me.PanelCurrentPosition.ResumeLayout(False)
        Me.PanelCurrentPosition.PerformLayout()
        CType(Me.PictureDvcpAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGetoutInner.ResumeLayout(False)
        Me.PanelGetoutInner.PerformLayout()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridGetout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGetout.ResumeLayout(False)
        Me.panelGetoutOuter.ResumeLayout(False)
        Me.panelGetoutOuter.PerformLayout()
        CType(Me.PictureGetoutAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureGetoutBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSelectFrame.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
