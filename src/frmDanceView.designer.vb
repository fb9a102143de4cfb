Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        SightCallName = New String(50) {}
        SightCallHandle = New Short(50) {}
        DoEditTextFlag = False
        FindTextIpFlag = False
        FormLoadIpFlag = True
        FullHeightFlag = False
        LoadSightIpFlag = True
        MessagePanelVisibleFlag = False
        SightHasFocusFlag = False
        SkipUpdateAllFramesFlag = True
        ThisFormFtt = True
        TimerSightCallActiveFlag = False
        TimerSightCallLastInd = 0
        TimerSightCallLastKey = System.Windows.Forms.Keys.Space
        NavSeqPreviouslyViewed = -1
        LargeFontName = String.Empty
        SmallFontName = String.Empty
        DanceViewDisplay = Nothing
        SightListName = String.Empty
        GetoutMaxLevel = String.Empty
        GetoutMinLevel = String.Empty
        AfterStateData = Nothing
        RemovedSeqSeqDbName = String.Empty
        SelectFramePopulateipFlag = False
        FrameInfoRec = New frmDanceView.FrameInfoRecord(37) {}
        ZoomPercent = New Integer(37) {}
        DocTitle = New String(12) {}
        DocPathname = New String(12) {}
        TvSelectedIndex = -1
        TvSelectText = New String(37) {}
        GrabTooltip = String.Empty
        LoadedCueSheetPathname = String.Empty
        LoadedLyricsPathname = String.Empty
        CurrentPositionLoadedFlag = False
        NCurrentSeqText = 0
        CurrentSeqStateData = New DatabaseCsdsX.StateDataRecord(400) {}
        CurrentSeqLineValid = New Boolean(400) {}
        CurrentSeqDataValidFlag = False
        PopupLocation = Nothing
        PrimarySpacingArray = New Integer() {0, 25, 50, 75, 100, 125, 150, 175, 200, 225, 250, 275, 300}
        UpdatePictSeqDb = ""
        ClassCss = New clsCss()
        LocalSeqDatabase = New clsSeqDatabase()
        TT = New Integer(27) {}
        TB = New Integer(SORT_BY_TLM_DESC - 1) {}
        TDD = New Integer(8) {}
        TS = New Integer(11) {}
        TG = New Integer(3) {}
        DvcpRec = Nothing
        DvcpTB = New Integer(4) {}
        DvcpMoveIpFlag = False
        DvcpStartPoint = Nothing
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents mnuDanceNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDanceOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEmptyDance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashPref As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashEEQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDanceProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQFQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrintMain As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashDanceHistory As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDanceHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashFunctions As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFirst As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLast As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigateToSeqFramePlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashUsed As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuNavigateToUsed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigateToCueSheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigateToLyrics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigateToDocumentPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigateToSightCall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayColorsAndFonts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSmallFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeFormationSize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIRR As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrimarySpacingPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrimarySpacingRoot As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashFormationSize As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDisplayBlankline3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashDates As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDisplayAtLevel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayDates As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayDifficulty As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayOutOfRange As System.Windows.Forms.ToolStripMenuItem
End Class
