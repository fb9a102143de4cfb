Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCurrentUserName = New System.Windows.Forms.Label()
        Me.popupUserName = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupEnterUserKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSystemStatus = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSystemStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpgradeProgramFromWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgradeDataFilesFromWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutoUpdateFromWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadSeqDatabasesFromWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHowToUpgrade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCreateUpgradeFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgAbbreviationDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgContraCalls = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgGetinDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgGetoutDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgParseDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpgSnapshotDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUploadEllavanChestMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadContraCallsMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadDefinitionsMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadFaqMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadHelpMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadListMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadLyricsMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadPartsmdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadSquareCueMdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUploadWebChoreomdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebChangeList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSystemStatus2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChangeUserID = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnterUserKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeApplicationDataFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunFromPortableDrive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunPreviousVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashAftDownload = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCreateShortcut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashAfterShortcut = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanceView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanceViewEmpty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashZA = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDanceNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDanceEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripSeparator()
        Me.DanceMusicHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDanceMoveUsedSeqsToDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDanceTemplateManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashDanceHistory = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDanceHistoryPlaceHolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGetInOrOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbAddRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbDumpRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbFindRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbViewRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash42 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProofSqdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashRRXX = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbDbFunctions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbCreateDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbDeleteDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbRenameDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbSortDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbMoveProofreadNewgo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbMoveProofreadExtractGo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbMoveProofreadNewGetin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashYR = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbCapAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbFindDup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbValidateRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbVerifyLvl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbUpdateMasterIDs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbRemoveLeadingAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash01 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbStatistics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbSearText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbSubstitution = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash03 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbGenGetouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtractGETOUTsFromSequences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSqdbInternetGetouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutoGen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashGetinTree = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetinTree = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMakeGetinTree = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGenGetin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGetinTreeDumpDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSqdbSpecialReport = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSqdbSpecialReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSequences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqCreateGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqEditGraphicsQuick = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqReEditGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqReEditHistoryGraphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSeqGraphics = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqCreateText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqEditTextQuick = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqReEditText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqReEditHistoryText = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqNewSDSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashRR2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqFindGeneral = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqFreqCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqMoveBetween = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqMoveWithin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqMoveWithinViaDialogBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqMoveWithinViaGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqMoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripSeparator()
        Me.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqPrintNotDone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqPrintNotDonePL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqPrintNotDoneReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqProof = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofPrintList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProofAllSeqDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqCap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqFindDup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResolveDuplicateSequencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqDatabaseCompact = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqFindSequencesNotAtLevelOfDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqRedoFormationPictures = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqToolsOptimizeDatabases = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqViewAllSeqsInDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSeqPrint = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqAllDatabases = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSeqFind2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSeqSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeqSubstitution = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCheckerMover = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtyProgressive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpecialtyKaleidoscope = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtyKaleidoscopeVic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtyTandem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpecialtyHex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtyTriangle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpecialtyRectangle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpecialtyContraImproper = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtyContraBecket = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtySicilianCircle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSpecialtyExploding = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashListEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuListDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListDatabaseEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuListDatabaseDump = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllHandlesInListDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash07 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLevelsChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListModLevels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListLevelView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewCallerlabList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMusicX = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicDatabaseEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFFF = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicLoadFromDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicLoadFromQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicLoadFromHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicLoadFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicSpecialEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.DashBefComposite = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicCompositeHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashMMIE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicDash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicGenreFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMusicLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrivateLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicRecorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMusicPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseParseString = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseDatabaseEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseDatabaseDumpShort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseDatabaseDumpLong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbbreviationDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbbreviationDatabaseEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbbreviationDatabaseDumpByAbbreviation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbbreviationDatabaseDumpByExpansion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseOneSqdbRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseSquareDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash43 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseOneSeqRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseSeq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseSeqAllDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashIIEX = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuParseSeqPrintList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParseSeqDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapshot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapViewRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapFindByMasterId = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapFindByRecNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSnapImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSnapValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapValidateHandleLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapValidateRecAccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSnapUndeleteAllRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnapUpdateMasterIDs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSnapSortDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashDatesBefProof = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProofDatesUsed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDash19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatesCleanUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDateGroupTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDateLocationTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashISIQ = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatesDumpTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesListTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesListAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatesListSpecificYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEllavanChestDefinitions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDef2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDef2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDef2Picture = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContraCallsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDefDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebChoreoDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashSHHHI = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGenerateIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPartsDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPermute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMdbViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebExecuteSql = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOtherDashEE = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRegistryTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegistryExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegistryImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegistryClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegistryViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFaqDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuErrorLogViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpDash5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashHelp5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackgroundPicture = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearBackgroundPicture = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecialtySquaresOLD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimerBeep = New System.Windows.Forms.Timer(Me.components)
        Me.PanelRevision = New System.Windows.Forms.Panel()
        Me.lblRevision = New System.Windows.Forms.Label()
        Me.lblPortableDrive = New System.Windows.Forms.Label()
        Me.panelCurrentUserName = New System.Windows.Forms.Panel()
        Me.ImageGifList = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureMicrophone32 = New System.Windows.Forms.PictureBox()
        Me.imageMasterImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureCsds32 = New System.Windows.Forms.PictureBox()
        Me.timerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.timerTip = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListViewUpDown = New System.Windows.Forms.ImageList(Me.components)
        Me.lblCurrentlyProcessing = New System.Windows.Forms.Label()
        Me.lblInProgress = New System.Windows.Forms.Label()
        Me.imageBackground = New System.Windows.Forms.PictureBox()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.popupSetBackgroundPicture = New System.Windows.Forms.ToolStripMenuItem()
        Me.popupClearBackgroundPicture = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.popupSizeModeStretchImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.popupSizeModeZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridHiddenToLoadFtt = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.InProgressControl1 = New InProgressControl()
        Me.MusicControl1 = New MusicControl()
        Me.NowPlayingControl1 = New NowPlayingControl()
        Me.chkWinampDebug = New System.Windows.Forms.CheckBox()
        Me.ImageListPlayers = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar2 = New System.Windows.Forms.ToolStrip()
        Me.popupUserName.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.PanelRevision.SuspendLayout()
        Me.panelCurrentUserName.SuspendLayout()
        CType(Me.PictureMicrophone32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureCsds32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridHiddenToLoadFtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCurrentUserName
        '
        Me.lblCurrentUserName.AutoSize = True
        Me.lblCurrentUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentUserName.ContextMenuStrip = Me.popupUserName
        Me.lblCurrentUserName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentUserName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentUserName.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCurrentUserName.Location = New System.Drawing.Point(0, 0)
        Me.lblCurrentUserName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentUserName.Name = "lblCurrentUserName"
        Me.lblCurrentUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentUserName.Size = New System.Drawing.Size(201, 24)
        Me.lblCurrentUserName.TabIndex = 16
        Me.lblCurrentUserName.Text = "lblCurrentUserName"
        Me.ToolTip1.SetToolTip(Me.lblCurrentUserName, "Licensed user name")
        '
        'popupUserName
        '
        Me.popupUserName.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupEnterUserKey})
        Me.popupUserName.Name = "popupUserName"
        Me.popupUserName.Size = New System.Drawing.Size(174, 28)
        '
        'mnuPopupEnterUserKey
        '
        Me.mnuPopupEnterUserKey.Name = "mnuPopupEnterUserKey"
        Me.mnuPopupEnterUserKey.Size = New System.Drawing.Size(173, 24)
        Me.mnuPopupEnterUserKey.Text = "Enter User Key"
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSystem, Me.mnuDance, Me.mnuGetInOrOut, Me.mnuSequences, Me.mnuSpecialty, Me.mnuList, Me.mnuMusic, Me.mnuParse, Me.mnuSnapshot, Me.mnuDate, Me.mnuOther, Me.mnuHelp, Me.mnuPopup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(843, 28)
        Me.MainMenu1.TabIndex = 24
        '
        'mnuSystem
        '
        Me.mnuSystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPreferences, Me.mnuDashSystemStatus, Me.mnuSystemStatus, Me.ToolStripMenuItem16, Me.mnuUpgradeProgramFromWeb, Me.mnuUpgradeDataFilesFromWeb, Me.mnuAutoUpdateFromWeb, Me.mnuDownloadSeqDatabasesFromWeb, Me.mnuHowToUpgrade, Me.mnuCreateUpgradeFiles, Me.mnuWebChangeList, Me.mnuDashSystemStatus2, Me.mnuChangeUserID, Me.mnuEnterUserKey, Me.ChangeApplicationDataFolderToolStripMenuItem, Me.ToolStripMenuItem23, Me.mnuRunFromPortableDrive, Me.ToolStripMenuItem14, Me.mnuRunPreviousVersion, Me.mnuDashAftDownload, Me.mnuCreateShortcut, Me.mnuDashAfterShortcut, Me.mnuExit})
        Me.mnuSystem.Name = "mnuSystem"
        Me.mnuSystem.Size = New System.Drawing.Size(68, 24)
        Me.mnuSystem.Text = "S&ystem"
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Size = New System.Drawing.Size(322, 24)
        Me.mnuPreferences.Text = "&Preferences..."
        '
        'mnuDashSystemStatus
        '
        Me.mnuDashSystemStatus.Name = "mnuDashSystemStatus"
        Me.mnuDashSystemStatus.Size = New System.Drawing.Size(319, 6)
        '
        'mnuSystemStatus
        '
        Me.mnuSystemStatus.Name = "mnuSystemStatus"
        Me.mnuSystemStatus.Size = New System.Drawing.Size(322, 24)
        Me.mnuSystemStatus.Text = "Status"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(319, 6)
        '
        'mnuUpgradeProgramFromWeb
        '
        Me.mnuUpgradeProgramFromWeb.Name = "mnuUpgradeProgramFromWeb"
        Me.mnuUpgradeProgramFromWeb.Size = New System.Drawing.Size(322, 24)
        Me.mnuUpgradeProgramFromWeb.Text = "Upgrade program from web"
        '
        'mnuUpgradeDataFilesFromWeb
        '
        Me.mnuUpgradeDataFilesFromWeb.Name = "mnuUpgradeDataFilesFromWeb"
        Me.mnuUpgradeDataFilesFromWeb.Size = New System.Drawing.Size(322, 24)
        Me.mnuUpgradeDataFilesFromWeb.Text = "Upgrade data files from web..."
        '
        'mnuAutoUpdateFromWeb
        '
        Me.mnuAutoUpdateFromWeb.Name = "mnuAutoUpdateFromWeb"
        Me.mnuAutoUpdateFromWeb.Size = New System.Drawing.Size(322, 24)
        Me.mnuAutoUpdateFromWeb.Text = "Auto update from web..."
        '
        'mnuDownloadSeqDatabasesFromWeb
        '
        Me.mnuDownloadSeqDatabasesFromWeb.Name = "mnuDownloadSeqDatabasesFromWeb"
        Me.mnuDownloadSeqDatabasesFromWeb.Size = New System.Drawing.Size(322, 24)
        Me.mnuDownloadSeqDatabasesFromWeb.Text = "Download seq databases from web..."
        '
        'mnuHowToUpgrade
        '
        Me.mnuHowToUpgrade.Name = "mnuHowToUpgrade"
        Me.mnuHowToUpgrade.Size = New System.Drawing.Size(322, 24)
        Me.mnuHowToUpgrade.Text = "How to Upgrade CSDS"
        '
        'mnuCreateUpgradeFiles
        '
        Me.mnuCreateUpgradeFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpgAbbreviationDatabase, Me.mnuUpgContraCalls, Me.mnuUpgGetinDatabase, Me.mnuUpgGetoutDatabase, Me.mnuUpgParseDatabase, Me.mnuUpgSnapshotDatabase, Me.ToolStripMenuItem13, Me.mnuUploadEllavanChestMdb, Me.mnuUploadContraCallsMdb, Me.mnuUploadDefinitionsMdb, Me.mnuUploadFaqMdb, Me.mnuUploadHelpMdb, Me.mnuUploadListMdb, Me.mnuUploadLyricsMdb, Me.mnuUploadPartsmdb, Me.mnuUploadSquareCueMdb, Me.mnuUploadWebChoreomdb})
        Me.mnuCreateUpgradeFiles.Name = "mnuCreateUpgradeFiles"
        Me.mnuCreateUpgradeFiles.Size = New System.Drawing.Size(322, 24)
        Me.mnuCreateUpgradeFiles.Text = "<Upload upgrade files TO web>"
        '
        'mnuUpgAbbreviationDatabase
        '
        Me.mnuUpgAbbreviationDatabase.Name = "mnuUpgAbbreviationDatabase"
        Me.mnuUpgAbbreviationDatabase.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgAbbreviationDatabase.Text = "ABBREV1.DB"
        '
        'mnuUpgContraCalls
        '
        Me.mnuUpgContraCalls.Name = "mnuUpgContraCalls"
        Me.mnuUpgContraCalls.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgContraCalls.Text = "CONTRA.UPG"
        '
        'mnuUpgGetinDatabase
        '
        Me.mnuUpgGetinDatabase.Name = "mnuUpgGetinDatabase"
        Me.mnuUpgGetinDatabase.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgGetinDatabase.Text = "GETIN.UPG"
        '
        'mnuUpgGetoutDatabase
        '
        Me.mnuUpgGetoutDatabase.Name = "mnuUpgGetoutDatabase"
        Me.mnuUpgGetoutDatabase.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgGetoutDatabase.Text = "GETOUT.UPG"
        '
        'mnuUpgParseDatabase
        '
        Me.mnuUpgParseDatabase.Name = "mnuUpgParseDatabase"
        Me.mnuUpgParseDatabase.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgParseDatabase.Text = "SQPARSE.DAT"
        '
        'mnuUpgSnapshotDatabase
        '
        Me.mnuUpgSnapshotDatabase.Name = "mnuUpgSnapshotDatabase"
        Me.mnuUpgSnapshotDatabase.Size = New System.Drawing.Size(190, 24)
        Me.mnuUpgSnapshotDatabase.Text = "SQPROOF.UPG"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(187, 6)
        '
        'mnuUploadEllavanChestMdb
        '
        Me.mnuUploadEllavanChestMdb.Name = "mnuUploadEllavanChestMdb"
        Me.mnuUploadEllavanChestMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadEllavanChestMdb.Text = "EllavanChest.mdb"
        '
        'mnuUploadContraCallsMdb
        '
        Me.mnuUploadContraCallsMdb.Name = "mnuUploadContraCallsMdb"
        Me.mnuUploadContraCallsMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadContraCallsMdb.Text = "ContraCalls.mdb"
        '
        'mnuUploadDefinitionsMdb
        '
        Me.mnuUploadDefinitionsMdb.Name = "mnuUploadDefinitionsMdb"
        Me.mnuUploadDefinitionsMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadDefinitionsMdb.Text = "Definitions.mdb"
        '
        'mnuUploadFaqMdb
        '
        Me.mnuUploadFaqMdb.Name = "mnuUploadFaqMdb"
        Me.mnuUploadFaqMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadFaqMdb.Text = "faq.mdb"
        '
        'mnuUploadHelpMdb
        '
        Me.mnuUploadHelpMdb.Name = "mnuUploadHelpMdb"
        Me.mnuUploadHelpMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadHelpMdb.Text = "Help.mdb"
        '
        'mnuUploadListMdb
        '
        Me.mnuUploadListMdb.Name = "mnuUploadListMdb"
        Me.mnuUploadListMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadListMdb.Text = "List.mdb"
        '
        'mnuUploadLyricsMdb
        '
        Me.mnuUploadLyricsMdb.Name = "mnuUploadLyricsMdb"
        Me.mnuUploadLyricsMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadLyricsMdb.Text = "Lyrics.mdb"
        '
        'mnuUploadPartsmdb
        '
        Me.mnuUploadPartsmdb.Name = "mnuUploadPartsmdb"
        Me.mnuUploadPartsmdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadPartsmdb.Text = "Parts.mdb"
        '
        'mnuUploadSquareCueMdb
        '
        Me.mnuUploadSquareCueMdb.Name = "mnuUploadSquareCueMdb"
        Me.mnuUploadSquareCueMdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadSquareCueMdb.Text = "SquareCue.mdb"
        '
        'mnuUploadWebChoreomdb
        '
        Me.mnuUploadWebChoreomdb.Name = "mnuUploadWebChoreomdb"
        Me.mnuUploadWebChoreomdb.Size = New System.Drawing.Size(190, 24)
        Me.mnuUploadWebChoreomdb.Text = "WebChoreo.mdb"
        '
        'mnuWebChangeList
        '
        Me.mnuWebChangeList.Name = "mnuWebChangeList"
        Me.mnuWebChangeList.Size = New System.Drawing.Size(322, 24)
        Me.mnuWebChangeList.Text = "Web page - revision history"
        '
        'mnuDashSystemStatus2
        '
        Me.mnuDashSystemStatus2.Name = "mnuDashSystemStatus2"
        Me.mnuDashSystemStatus2.Size = New System.Drawing.Size(319, 6)
        '
        'mnuChangeUserID
        '
        Me.mnuChangeUserID.Name = "mnuChangeUserID"
        Me.mnuChangeUserID.Size = New System.Drawing.Size(322, 24)
        Me.mnuChangeUserID.Text = "<Change current &user>"
        '
        'mnuEnterUserKey
        '
        Me.mnuEnterUserKey.Name = "mnuEnterUserKey"
        Me.mnuEnterUserKey.Size = New System.Drawing.Size(322, 24)
        Me.mnuEnterUserKey.Text = "Enter user key"
        '
        'ChangeApplicationDataFolderToolStripMenuItem
        '
        Me.ChangeApplicationDataFolderToolStripMenuItem.Name = "ChangeApplicationDataFolderToolStripMenuItem"
        Me.ChangeApplicationDataFolderToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.ChangeApplicationDataFolderToolStripMenuItem.Text = "Change application data folder"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(319, 6)
        '
        'mnuRunFromPortableDrive
        '
        Me.mnuRunFromPortableDrive.Name = "mnuRunFromPortableDrive"
        Me.mnuRunFromPortableDrive.Size = New System.Drawing.Size(322, 24)
        Me.mnuRunFromPortableDrive.Text = "Run from portable drive"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(319, 6)
        '
        'mnuRunPreviousVersion
        '
        Me.mnuRunPreviousVersion.Name = "mnuRunPreviousVersion"
        Me.mnuRunPreviousVersion.Size = New System.Drawing.Size(322, 24)
        Me.mnuRunPreviousVersion.Text = "Run previous version of program"
        '
        'mnuDashAftDownload
        '
        Me.mnuDashAftDownload.Name = "mnuDashAftDownload"
        Me.mnuDashAftDownload.Size = New System.Drawing.Size(319, 6)
        '
        'mnuCreateShortcut
        '
        Me.mnuCreateShortcut.Name = "mnuCreateShortcut"
        Me.mnuCreateShortcut.Size = New System.Drawing.Size(322, 24)
        Me.mnuCreateShortcut.Text = "Create program shortcut..."
        '
        'mnuDashAfterShortcut
        '
        Me.mnuDashAfterShortcut.Name = "mnuDashAfterShortcut"
        Me.mnuDashAfterShortcut.Size = New System.Drawing.Size(319, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuExit.Size = New System.Drawing.Size(322, 24)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuDance
        '
        Me.mnuDance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDanceView, Me.mnuDanceViewEmpty, Me.mnuDashZA, Me.mnuDanceNew, Me.mnuDanceEdit, Me.ToolStripMenuItem24, Me.DanceMusicHistoryToolStripMenuItem, Me.ToolStripMenuItem17, Me.cmdDanceMoveUsedSeqsToDate, Me.ToolStripMenuItem10, Me.mnuDanceTemplateManager, Me.mnuDashDanceHistory, Me.mnuDanceHistoryPlaceHolder})
        Me.mnuDance.Name = "mnuDance"
        Me.mnuDance.Size = New System.Drawing.Size(63, 24)
        Me.mnuDance.Text = "&Dance"
        '
        'mnuDanceView
        '
        Me.mnuDanceView.Name = "mnuDanceView"
        Me.mnuDanceView.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceView.Text = "&Call from screen"
        '
        'mnuDanceViewEmpty
        '
        Me.mnuDanceViewEmpty.Name = "mnuDanceViewEmpty"
        Me.mnuDanceViewEmpty.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceViewEmpty.Text = "Empty dance"
        '
        'mnuDashZA
        '
        Me.mnuDashZA.Name = "mnuDashZA"
        Me.mnuDashZA.Size = New System.Drawing.Size(273, 6)
        '
        'mnuDanceNew
        '
        Me.mnuDanceNew.Name = "mnuDanceNew"
        Me.mnuDanceNew.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceNew.Text = "&New "
        '
        'mnuDanceEdit
        '
        Me.mnuDanceEdit.Name = "mnuDanceEdit"
        Me.mnuDanceEdit.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceEdit.Text = "&Edit "
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(273, 6)
        '
        'DanceMusicHistoryToolStripMenuItem
        '
        Me.DanceMusicHistoryToolStripMenuItem.Name = "DanceMusicHistoryToolStripMenuItem"
        Me.DanceMusicHistoryToolStripMenuItem.Size = New System.Drawing.Size(276, 24)
        Me.DanceMusicHistoryToolStripMenuItem.Text = "Dance Music History"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(273, 6)
        '
        'cmdDanceMoveUsedSeqsToDate
        '
        Me.cmdDanceMoveUsedSeqsToDate.Name = "cmdDanceMoveUsedSeqsToDate"
        Me.cmdDanceMoveUsedSeqsToDate.Size = New System.Drawing.Size(276, 24)
        Me.cmdDanceMoveUsedSeqsToDate.Text = "Move used sequences to Date"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(273, 6)
        '
        'mnuDanceTemplateManager
        '
        Me.mnuDanceTemplateManager.Name = "mnuDanceTemplateManager"
        Me.mnuDanceTemplateManager.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceTemplateManager.Text = "Template Manager"
        '
        'mnuDashDanceHistory
        '
        Me.mnuDashDanceHistory.Name = "mnuDashDanceHistory"
        Me.mnuDashDanceHistory.Size = New System.Drawing.Size(273, 6)
        '
        'mnuDanceHistoryPlaceHolder
        '
        Me.mnuDanceHistoryPlaceHolder.Name = "mnuDanceHistoryPlaceHolder"
        Me.mnuDanceHistoryPlaceHolder.Size = New System.Drawing.Size(276, 24)
        Me.mnuDanceHistoryPlaceHolder.Text = "DanceHistoryPlaceHolder"
        Me.mnuDanceHistoryPlaceHolder.Visible = False
        '
        'mnuGetInOrOut
        '
        Me.mnuGetInOrOut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSqdbAddRec, Me.mnuSqdbDumpRec, Me.mnuSqdbFindRec, Me.mnuSqdbViewRec, Me.mnuDash42, Me.mnuProofSqdb, Me.mnuDashRRXX, Me.mnuSqdbDbFunctions, Me.mnuSqdbSortDb, Me.mnuSqdbMoveProofreadNewgo, Me.mnuSqdbMoveProofreadExtractGo, Me.mnuSqdbMoveProofreadNewGetin, Me.mnuDashYR, Me.mnuSqdbValidate, Me.mnuDash01, Me.mnuSqdbImport, Me.mnuSqdbExport, Me.mnuSqdbStatistics, Me.mnuDash33, Me.mnuSqdbSearText, Me.mnuSqdbSubstitution, Me.mnuDash03, Me.mnuSqdbGenGetouts, Me.mnuExtractGETOUTsFromSequences, Me.mnuSqdbInternetGetouts, Me.mnuAutoGen, Me.mnuDashGetinTree, Me.mnuGetinTree, Me.mnuDashSqdbSpecialReport, Me.mnuSqdbSpecialReport})
        Me.mnuGetInOrOut.Name = "mnuGetInOrOut"
        Me.mnuGetInOrOut.Size = New System.Drawing.Size(107, 24)
        Me.mnuGetInOrOut.Text = "&Getin/Getout"
        '
        'mnuSqdbAddRec
        '
        Me.mnuSqdbAddRec.Name = "mnuSqdbAddRec"
        Me.mnuSqdbAddRec.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbAddRec.Text = "&Add new record(s)"
        '
        'mnuSqdbDumpRec
        '
        Me.mnuSqdbDumpRec.Name = "mnuSqdbDumpRec"
        Me.mnuSqdbDumpRec.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbDumpRec.Text = "Dump contents of record(s)"
        '
        'mnuSqdbFindRec
        '
        Me.mnuSqdbFindRec.Name = "mnuSqdbFindRec"
        Me.mnuSqdbFindRec.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbFindRec.Text = "&Find several records"
        '
        'mnuSqdbViewRec
        '
        Me.mnuSqdbViewRec.Name = "mnuSqdbViewRec"
        Me.mnuSqdbViewRec.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbViewRec.Text = "&View"
        '
        'mnuDash42
        '
        Me.mnuDash42.Name = "mnuDash42"
        Me.mnuDash42.Size = New System.Drawing.Size(356, 6)
        '
        'mnuProofSqdb
        '
        Me.mnuProofSqdb.Name = "mnuProofSqdb"
        Me.mnuProofSqdb.Size = New System.Drawing.Size(359, 24)
        Me.mnuProofSqdb.Text = "&Proofread record(s)"
        '
        'mnuDashRRXX
        '
        Me.mnuDashRRXX.Name = "mnuDashRRXX"
        Me.mnuDashRRXX.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbDbFunctions
        '
        Me.mnuSqdbDbFunctions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSqdbCreateDb, Me.mnuSqdbDeleteDb, Me.mnuSqdbRenameDb})
        Me.mnuSqdbDbFunctions.Name = "mnuSqdbDbFunctions"
        Me.mnuSqdbDbFunctions.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbDbFunctions.Text = "Database functions..."
        '
        'mnuSqdbCreateDb
        '
        Me.mnuSqdbCreateDb.Name = "mnuSqdbCreateDb"
        Me.mnuSqdbCreateDb.Size = New System.Drawing.Size(209, 24)
        Me.mnuSqdbCreateDb.Text = "New database"
        '
        'mnuSqdbDeleteDb
        '
        Me.mnuSqdbDeleteDb.Name = "mnuSqdbDeleteDb"
        Me.mnuSqdbDeleteDb.Size = New System.Drawing.Size(209, 24)
        Me.mnuSqdbDeleteDb.Text = "Delete a database"
        '
        'mnuSqdbRenameDb
        '
        Me.mnuSqdbRenameDb.Name = "mnuSqdbRenameDb"
        Me.mnuSqdbRenameDb.Size = New System.Drawing.Size(209, 24)
        Me.mnuSqdbRenameDb.Text = "Rename a database"
        '
        'mnuSqdbSortDb
        '
        Me.mnuSqdbSortDb.Name = "mnuSqdbSortDb"
        Me.mnuSqdbSortDb.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbSortDb.Text = "Sort a database"
        '
        'mnuSqdbMoveProofreadNewgo
        '
        Me.mnuSqdbMoveProofreadNewgo.Name = "mnuSqdbMoveProofreadNewgo"
        Me.mnuSqdbMoveProofreadNewgo.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbMoveProofreadNewgo.Text = "<Move proofread NEWGO to GETOUT>"
        '
        'mnuSqdbMoveProofreadExtractGo
        '
        Me.mnuSqdbMoveProofreadExtractGo.Name = "mnuSqdbMoveProofreadExtractGo"
        Me.mnuSqdbMoveProofreadExtractGo.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbMoveProofreadExtractGo.Text = "<Move proofread XTRACTGO to GETOUT>"
        '
        'mnuSqdbMoveProofreadNewGetin
        '
        Me.mnuSqdbMoveProofreadNewGetin.Name = "mnuSqdbMoveProofreadNewGetin"
        Me.mnuSqdbMoveProofreadNewGetin.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbMoveProofreadNewGetin.Text = "<Move proofread NEWGETIN to GETIN>"
        '
        'mnuDashYR
        '
        Me.mnuDashYR.Name = "mnuDashYR"
        Me.mnuDashYR.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbValidate
        '
        Me.mnuSqdbValidate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSqdbCapAll, Me.mnuSqdbFindDup, Me.mnuSqdbValidateRec, Me.mnuSqdbVerifyLvl, Me.mnuSqdbUpdateMasterIDs, Me.mnuSqdbRemoveLeadingAll})
        Me.mnuSqdbValidate.Name = "mnuSqdbValidate"
        Me.mnuSqdbValidate.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbValidate.Text = "Validate"
        '
        'mnuSqdbCapAll
        '
        Me.mnuSqdbCapAll.Name = "mnuSqdbCapAll"
        Me.mnuSqdbCapAll.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbCapAll.Text = "Consistent capitalization"
        '
        'mnuSqdbFindDup
        '
        Me.mnuSqdbFindDup.Name = "mnuSqdbFindDup"
        Me.mnuSqdbFindDup.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbFindDup.Text = "Delete duplicate records"
        '
        'mnuSqdbValidateRec
        '
        Me.mnuSqdbValidateRec.Name = "mnuSqdbValidateRec"
        Me.mnuSqdbValidateRec.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbValidateRec.Text = "Validate records"
        '
        'mnuSqdbVerifyLvl
        '
        Me.mnuSqdbVerifyLvl.Name = "mnuSqdbVerifyLvl"
        Me.mnuSqdbVerifyLvl.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbVerifyLvl.Text = "Verify levels"
        '
        'mnuSqdbUpdateMasterIDs
        '
        Me.mnuSqdbUpdateMasterIDs.Name = "mnuSqdbUpdateMasterIDs"
        Me.mnuSqdbUpdateMasterIDs.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbUpdateMasterIDs.Text = "<Update Master IDs>"
        '
        'mnuSqdbRemoveLeadingAll
        '
        Me.mnuSqdbRemoveLeadingAll.Name = "mnuSqdbRemoveLeadingAll"
        Me.mnuSqdbRemoveLeadingAll.Size = New System.Drawing.Size(287, 24)
        Me.mnuSqdbRemoveLeadingAll.Text = "<Remove leading ALL + more>"
        '
        'mnuDash01
        '
        Me.mnuDash01.Name = "mnuDash01"
        Me.mnuDash01.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbImport
        '
        Me.mnuSqdbImport.Name = "mnuSqdbImport"
        Me.mnuSqdbImport.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbImport.Text = "Import records"
        '
        'mnuSqdbExport
        '
        Me.mnuSqdbExport.Name = "mnuSqdbExport"
        Me.mnuSqdbExport.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbExport.Text = "Export records"
        '
        'mnuSqdbStatistics
        '
        Me.mnuSqdbStatistics.Name = "mnuSqdbStatistics"
        Me.mnuSqdbStatistics.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbStatistics.Text = "Statistics"
        '
        'mnuDash33
        '
        Me.mnuDash33.Name = "mnuDash33"
        Me.mnuDash33.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbSearText
        '
        Me.mnuSqdbSearText.Name = "mnuSqdbSearText"
        Me.mnuSqdbSearText.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbSearText.Text = "Find text"
        '
        'mnuSqdbSubstitution
        '
        Me.mnuSqdbSubstitution.Name = "mnuSqdbSubstitution"
        Me.mnuSqdbSubstitution.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbSubstitution.Text = "Replace text"
        '
        'mnuDash03
        '
        Me.mnuDash03.Name = "mnuDash03"
        Me.mnuDash03.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbGenGetouts
        '
        Me.mnuSqdbGenGetouts.Name = "mnuSqdbGenGetouts"
        Me.mnuSqdbGenGetouts.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbGenGetouts.Text = "Generate Getouts from Snapshots"
        '
        'mnuExtractGETOUTsFromSequences
        '
        Me.mnuExtractGETOUTsFromSequences.Name = "mnuExtractGETOUTsFromSequences"
        Me.mnuExtractGETOUTsFromSequences.Size = New System.Drawing.Size(359, 24)
        Me.mnuExtractGETOUTsFromSequences.Text = "<Extract Getouts from Sequences>"
        '
        'mnuSqdbInternetGetouts
        '
        Me.mnuSqdbInternetGetouts.Name = "mnuSqdbInternetGetouts"
        Me.mnuSqdbInternetGetouts.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbInternetGetouts.Text = "<Generate internet getouts>"
        '
        'mnuAutoGen
        '
        Me.mnuAutoGen.Name = "mnuAutoGen"
        Me.mnuAutoGen.Size = New System.Drawing.Size(359, 24)
        Me.mnuAutoGen.Text = "Generate Short Sequences"
        '
        'mnuDashGetinTree
        '
        Me.mnuDashGetinTree.Name = "mnuDashGetinTree"
        Me.mnuDashGetinTree.Size = New System.Drawing.Size(356, 6)
        '
        'mnuGetinTree
        '
        Me.mnuGetinTree.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMakeGetinTree, Me.mnuGenGetin, Me.mnuGetinTreeDumpDatabase})
        Me.mnuGetinTree.Name = "mnuGetinTree"
        Me.mnuGetinTree.Size = New System.Drawing.Size(359, 24)
        Me.mnuGetinTree.Text = "<Getin tree>"
        '
        'mnuMakeGetinTree
        '
        Me.mnuMakeGetinTree.Name = "mnuMakeGetinTree"
        Me.mnuMakeGetinTree.Size = New System.Drawing.Size(238, 24)
        Me.mnuMakeGetinTree.Text = "Update using sequences"
        '
        'mnuGenGetin
        '
        Me.mnuGenGetin.Name = "mnuGenGetin"
        Me.mnuGenGetin.Size = New System.Drawing.Size(238, 24)
        Me.mnuGenGetin.Text = "Generate getins"
        '
        'mnuGetinTreeDumpDatabase
        '
        Me.mnuGetinTreeDumpDatabase.Name = "mnuGetinTreeDumpDatabase"
        Me.mnuGetinTreeDumpDatabase.Size = New System.Drawing.Size(238, 24)
        Me.mnuGetinTreeDumpDatabase.Text = "Dump contents"
        '
        'mnuDashSqdbSpecialReport
        '
        Me.mnuDashSqdbSpecialReport.Name = "mnuDashSqdbSpecialReport"
        Me.mnuDashSqdbSpecialReport.Size = New System.Drawing.Size(356, 6)
        '
        'mnuSqdbSpecialReport
        '
        Me.mnuSqdbSpecialReport.Name = "mnuSqdbSpecialReport"
        Me.mnuSqdbSpecialReport.Size = New System.Drawing.Size(359, 24)
        Me.mnuSqdbSpecialReport.Text = "<Special report>"
        '
        'mnuSequences
        '
        Me.mnuSequences.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqCreateGraphics, Me.mnuSeqEditGraphics, Me.mnuSeqEditGraphicsQuick, Me.mnuSeqReEditGraphics, Me.mnuSeqReEditHistoryGraphics, Me.mnuDashSeqGraphics, Me.mnuSeqCreateText, Me.mnuSeqEdit, Me.mnuSeqEditTextQuick, Me.mnuSeqReEditText, Me.mnuSeqReEditHistoryText, Me.ToolStripMenuItem25, Me.mnuSeqNewSDSeq, Me.mnuDashRR2, Me.mnuSeqFindGeneral, Me.mnuSeqFreqCount, Me.mnuSeqImport, Me.mnuSeqPrint, Me.MoveToolStripMenuItem, Me.mnuSeqPrintNotDone, Me.mnuSeqProof, Me.mnuSeqTools, Me.mnuSeqView, Me.ToolStripMenuItem26, Me.mnuSeqViewAllSeqsInDatabase, Me.mnuDashSeqPrint, Me.mnuSeqAllDatabases, Me.mnuDashSeqFind2, Me.mnuSeqSearch, Me.mnuSeqSubstitution, Me.ToolStripMenuItem30, Me.mnuCheckerMover})
        Me.mnuSequences.Name = "mnuSequences"
        Me.mnuSequences.Size = New System.Drawing.Size(85, 24)
        Me.mnuSequences.Text = "&Sequence"
        '
        'mnuSeqCreateGraphics
        '
        Me.mnuSeqCreateGraphics.Name = "mnuSeqCreateGraphics"
        Me.mnuSeqCreateGraphics.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqCreateGraphics.Text = "New  [Graphics]"
        '
        'mnuSeqEditGraphics
        '
        Me.mnuSeqEditGraphics.Name = "mnuSeqEditGraphics"
        Me.mnuSeqEditGraphics.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqEditGraphics.Text = "Edit  [Graphics]"
        '
        'mnuSeqEditGraphicsQuick
        '
        Me.mnuSeqEditGraphicsQuick.Name = "mnuSeqEditGraphicsQuick"
        Me.mnuSeqEditGraphicsQuick.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqEditGraphicsQuick.Text = "     Easy select"
        '
        'mnuSeqReEditGraphics
        '
        Me.mnuSeqReEditGraphics.Name = "mnuSeqReEditGraphics"
        Me.mnuSeqReEditGraphics.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqReEditGraphics.Text = "     Last "
        '
        'mnuSeqReEditHistoryGraphics
        '
        Me.mnuSeqReEditHistoryGraphics.Name = "mnuSeqReEditHistoryGraphics"
        Me.mnuSeqReEditHistoryGraphics.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqReEditHistoryGraphics.Text = "     Recent "
        '
        'mnuDashSeqGraphics
        '
        Me.mnuDashSeqGraphics.Name = "mnuDashSeqGraphics"
        Me.mnuDashSeqGraphics.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqCreateText
        '
        Me.mnuSeqCreateText.Name = "mnuSeqCreateText"
        Me.mnuSeqCreateText.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqCreateText.Text = "New  [Text]"
        '
        'mnuSeqEdit
        '
        Me.mnuSeqEdit.Name = "mnuSeqEdit"
        Me.mnuSeqEdit.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqEdit.Text = "Edit  [Text]"
        '
        'mnuSeqEditTextQuick
        '
        Me.mnuSeqEditTextQuick.Name = "mnuSeqEditTextQuick"
        Me.mnuSeqEditTextQuick.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqEditTextQuick.Text = "     Easy select"
        '
        'mnuSeqReEditText
        '
        Me.mnuSeqReEditText.Name = "mnuSeqReEditText"
        Me.mnuSeqReEditText.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqReEditText.Text = "     Last "
        '
        'mnuSeqReEditHistoryText
        '
        Me.mnuSeqReEditHistoryText.Name = "mnuSeqReEditHistoryText"
        Me.mnuSeqReEditHistoryText.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqReEditHistoryText.Text = "     Recent "
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqNewSDSeq
        '
        Me.mnuSeqNewSDSeq.Name = "mnuSeqNewSDSeq"
        Me.mnuSeqNewSDSeq.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqNewSDSeq.Text = "Add SD-formatted sequence to a database"
        '
        'mnuDashRR2
        '
        Me.mnuDashRR2.Name = "mnuDashRR2"
        Me.mnuDashRR2.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqFindGeneral
        '
        Me.mnuSeqFindGeneral.Name = "mnuSeqFindGeneral"
        Me.mnuSeqFindGeneral.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqFindGeneral.Text = "Find several sequences"
        '
        'mnuSeqFreqCount
        '
        Me.mnuSeqFreqCount.Name = "mnuSeqFreqCount"
        Me.mnuSeqFreqCount.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqFreqCount.Text = "Frequency count"
        '
        'mnuSeqImport
        '
        Me.mnuSeqImport.Name = "mnuSeqImport"
        Me.mnuSeqImport.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqImport.Text = "&Import"
        '
        'mnuSeqPrint
        '
        Me.mnuSeqPrint.Name = "mnuSeqPrint"
        Me.mnuSeqPrint.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqPrint.Text = "&Print..."
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqMoveBetween, Me.mnuSeqMoveWithin, Me.ToolStripMenuItem21, Me.mnuSeqMoveAll, Me.ToolStripMenuItem27, Me.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem})
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(363, 24)
        Me.MoveToolStripMenuItem.Text = "Move"
        '
        'mnuSeqMoveBetween
        '
        Me.mnuSeqMoveBetween.Name = "mnuSeqMoveBetween"
        Me.mnuSeqMoveBetween.Size = New System.Drawing.Size(441, 24)
        Me.mnuSeqMoveBetween.Text = "Sequences to another database"
        '
        'mnuSeqMoveWithin
        '
        Me.mnuSeqMoveWithin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqMoveWithinViaDialogBox, Me.mnuSeqMoveWithinViaGrid})
        Me.mnuSeqMoveWithin.Name = "mnuSeqMoveWithin"
        Me.mnuSeqMoveWithin.Size = New System.Drawing.Size(441, 24)
        Me.mnuSeqMoveWithin.Text = "Sequences within a database"
        '
        'mnuSeqMoveWithinViaDialogBox
        '
        Me.mnuSeqMoveWithinViaDialogBox.Name = "mnuSeqMoveWithinViaDialogBox"
        Me.mnuSeqMoveWithinViaDialogBox.Size = New System.Drawing.Size(175, 24)
        Me.mnuSeqMoveWithinViaDialogBox.Text = "via Dialog Box"
        '
        'mnuSeqMoveWithinViaGrid
        '
        Me.mnuSeqMoveWithinViaGrid.Name = "mnuSeqMoveWithinViaGrid"
        Me.mnuSeqMoveWithinViaGrid.Size = New System.Drawing.Size(175, 24)
        Me.mnuSeqMoveWithinViaGrid.Text = "via Grid"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(438, 6)
        '
        'mnuSeqMoveAll
        '
        Me.mnuSeqMoveAll.Name = "mnuSeqMoveAll"
        Me.mnuSeqMoveAll.Size = New System.Drawing.Size(441, 24)
        Me.mnuSeqMoveAll.Text = "All sequences from one database to another"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(438, 6)
        '
        'OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem
        '
        Me.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem.Name = "OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem"
        Me.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem.Size = New System.Drawing.Size(441, 24)
        Me.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem.Text = "Out-of-range sequences from one database to another"
        '
        'mnuSeqPrintNotDone
        '
        Me.mnuSeqPrintNotDone.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqPrintNotDonePL, Me.mnuSeqPrintNotDoneReg})
        Me.mnuSeqPrintNotDone.Name = "mnuSeqPrintNotDone"
        Me.mnuSeqPrintNotDone.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqPrintNotDone.Text = "Print incomplete"
        '
        'mnuSeqPrintNotDonePL
        '
        Me.mnuSeqPrintNotDonePL.Name = "mnuSeqPrintNotDonePL"
        Me.mnuSeqPrintNotDonePL.Size = New System.Drawing.Size(140, 24)
        Me.mnuSeqPrintNotDonePL.Text = "&Print list"
        '
        'mnuSeqPrintNotDoneReg
        '
        Me.mnuSeqPrintNotDoneReg.Name = "mnuSeqPrintNotDoneReg"
        Me.mnuSeqPrintNotDoneReg.Size = New System.Drawing.Size(140, 24)
        Me.mnuSeqPrintNotDoneReg.Text = "&Specified"
        '
        'mnuSeqProof
        '
        Me.mnuSeqProof.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProofPrintList, Me.mnuProofSeq, Me.mnuProofAllSeqDb})
        Me.mnuSeqProof.Name = "mnuSeqProof"
        Me.mnuSeqProof.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqProof.Text = "Proofread"
        '
        'mnuProofPrintList
        '
        Me.mnuProofPrintList.Name = "mnuProofPrintList"
        Me.mnuProofPrintList.Size = New System.Drawing.Size(167, 24)
        Me.mnuProofPrintList.Text = "&Print list"
        '
        'mnuProofSeq
        '
        Me.mnuProofSeq.Name = "mnuProofSeq"
        Me.mnuProofSeq.Size = New System.Drawing.Size(167, 24)
        Me.mnuProofSeq.Text = "&Specified"
        '
        'mnuProofAllSeqDb
        '
        Me.mnuProofAllSeqDb.Name = "mnuProofAllSeqDb"
        Me.mnuProofAllSeqDb.Size = New System.Drawing.Size(167, 24)
        Me.mnuProofAllSeqDb.Text = "&All databases"
        '
        'mnuSeqTools
        '
        Me.mnuSeqTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqCap, Me.mnuSeqFindDup, Me.ResolveDuplicateSequencesToolStripMenuItem, Me.ToolStripMenuItem18, Me.mnuSeqDatabaseCompact, Me.ToolStripMenuItem28, Me.mnuSeqFindSequencesNotAtLevelOfDatabase, Me.ToolStripMenuItem31, Me.mnuSeqRedoFormationPictures, Me.ToolStripMenuItem32, Me.mnuSeqToolsOptimizeDatabases})
        Me.mnuSeqTools.Name = "mnuSeqTools"
        Me.mnuSeqTools.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqTools.Text = "Tools"
        '
        'mnuSeqCap
        '
        Me.mnuSeqCap.Name = "mnuSeqCap"
        Me.mnuSeqCap.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqCap.Text = "Consistent capitalization"
        '
        'mnuSeqFindDup
        '
        Me.mnuSeqFindDup.Name = "mnuSeqFindDup"
        Me.mnuSeqFindDup.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqFindDup.Text = "Find duplicate sequences"
        '
        'ResolveDuplicateSequencesToolStripMenuItem
        '
        Me.ResolveDuplicateSequencesToolStripMenuItem.Name = "ResolveDuplicateSequencesToolStripMenuItem"
        Me.ResolveDuplicateSequencesToolStripMenuItem.Size = New System.Drawing.Size(341, 24)
        Me.ResolveDuplicateSequencesToolStripMenuItem.Text = "Resolve duplicate sequences"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSeqDatabaseCompact
        '
        Me.mnuSeqDatabaseCompact.Name = "mnuSeqDatabaseCompact"
        Me.mnuSeqDatabaseCompact.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqDatabaseCompact.Text = "Compact a sequence database"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSeqFindSequencesNotAtLevelOfDatabase
        '
        Me.mnuSeqFindSequencesNotAtLevelOfDatabase.Name = "mnuSeqFindSequencesNotAtLevelOfDatabase"
        Me.mnuSeqFindSequencesNotAtLevelOfDatabase.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqFindSequencesNotAtLevelOfDatabase.Text = "Find sequences outside database level"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSeqRedoFormationPictures
        '
        Me.mnuSeqRedoFormationPictures.Name = "mnuSeqRedoFormationPictures"
        Me.mnuSeqRedoFormationPictures.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqRedoFormationPictures.Text = "Redo formation pictures  (#formation#)"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(338, 6)
        '
        'mnuSeqToolsOptimizeDatabases
        '
        Me.mnuSeqToolsOptimizeDatabases.Name = "mnuSeqToolsOptimizeDatabases"
        Me.mnuSeqToolsOptimizeDatabases.Size = New System.Drawing.Size(341, 24)
        Me.mnuSeqToolsOptimizeDatabases.Text = "Optimize databases"
        '
        'mnuSeqView
        '
        Me.mnuSeqView.Name = "mnuSeqView"
        Me.mnuSeqView.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqView.Text = "&View"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqViewAllSeqsInDatabase
        '
        Me.mnuSeqViewAllSeqsInDatabase.Name = "mnuSeqViewAllSeqsInDatabase"
        Me.mnuSeqViewAllSeqsInDatabase.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqViewAllSeqsInDatabase.Text = "View all sequences in a database"
        '
        'mnuDashSeqPrint
        '
        Me.mnuDashSeqPrint.Name = "mnuDashSeqPrint"
        Me.mnuDashSeqPrint.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqAllDatabases
        '
        Me.mnuSeqAllDatabases.Name = "mnuSeqAllDatabases"
        Me.mnuSeqAllDatabases.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqAllDatabases.Text = "All Databases"
        '
        'mnuDashSeqFind2
        '
        Me.mnuDashSeqFind2.Name = "mnuDashSeqFind2"
        Me.mnuDashSeqFind2.Size = New System.Drawing.Size(360, 6)
        '
        'mnuSeqSearch
        '
        Me.mnuSeqSearch.Name = "mnuSeqSearch"
        Me.mnuSeqSearch.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqSearch.Text = "Find text"
        '
        'mnuSeqSubstitution
        '
        Me.mnuSeqSubstitution.Name = "mnuSeqSubstitution"
        Me.mnuSeqSubstitution.Size = New System.Drawing.Size(363, 24)
        Me.mnuSeqSubstitution.Text = "Replace text"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(360, 6)
        '
        'mnuCheckerMover
        '
        Me.mnuCheckerMover.Name = "mnuCheckerMover"
        Me.mnuCheckerMover.Size = New System.Drawing.Size(363, 24)
        Me.mnuCheckerMover.Text = "Checker Mover"
        '
        'mnuSpecialty
        '
        Me.mnuSpecialty.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSpecialtyProgressive, Me.ToolStripMenuItem3, Me.mnuSpecialtyKaleidoscope, Me.mnuSpecialtyKaleidoscopeVic, Me.mnuSpecialtyTandem, Me.ToolStripMenuItem2, Me.mnuSpecialtyHex, Me.mnuSpecialtyTriangle, Me.ToolStripMenuItem4, Me.mnuSpecialtyRectangle, Me.ToolStripMenuItem11, Me.mnuSpecialtyContraImproper, Me.mnuSpecialtyContraBecket, Me.mnuSpecialtySicilianCircle, Me.ToolStripMenuItem5, Me.mnuSpecialtyExploding})
        Me.mnuSpecialty.Name = "mnuSpecialty"
        Me.mnuSpecialty.Size = New System.Drawing.Size(81, 24)
        Me.mnuSpecialty.Text = "Specialty"
        '
        'mnuSpecialtyProgressive
        '
        Me.mnuSpecialtyProgressive.Name = "mnuSpecialtyProgressive"
        Me.mnuSpecialtyProgressive.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyProgressive.Text = "Progressive"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(300, 6)
        '
        'mnuSpecialtyKaleidoscope
        '
        Me.mnuSpecialtyKaleidoscope.Name = "mnuSpecialtyKaleidoscope"
        Me.mnuSpecialtyKaleidoscope.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyKaleidoscope.Text = "Kaleidoscope - Harlow"
        '
        'mnuSpecialtyKaleidoscopeVic
        '
        Me.mnuSpecialtyKaleidoscopeVic.Name = "mnuSpecialtyKaleidoscopeVic"
        Me.mnuSpecialtyKaleidoscopeVic.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyKaleidoscopeVic.Text = "Kaleidoscope - Dunmore"
        '
        'mnuSpecialtyTandem
        '
        Me.mnuSpecialtyTandem.Name = "mnuSpecialtyTandem"
        Me.mnuSpecialtyTandem.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyTandem.Text = "Tandem  (2-Couple Kaleidoscope)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(300, 6)
        '
        'mnuSpecialtyHex
        '
        Me.mnuSpecialtyHex.Name = "mnuSpecialtyHex"
        Me.mnuSpecialtyHex.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyHex.Text = "Hex  (6-Couple)"
        '
        'mnuSpecialtyTriangle
        '
        Me.mnuSpecialtyTriangle.Name = "mnuSpecialtyTriangle"
        Me.mnuSpecialtyTriangle.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyTriangle.Text = "Triangle  (3-Couple Hex)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(300, 6)
        '
        'mnuSpecialtyRectangle
        '
        Me.mnuSpecialtyRectangle.Name = "mnuSpecialtyRectangle"
        Me.mnuSpecialtyRectangle.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyRectangle.Text = "Rectangle  (6-Couple)"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(300, 6)
        '
        'mnuSpecialtyContraImproper
        '
        Me.mnuSpecialtyContraImproper.Name = "mnuSpecialtyContraImproper"
        Me.mnuSpecialtyContraImproper.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyContraImproper.Text = "Contra - Improper"
        '
        'mnuSpecialtyContraBecket
        '
        Me.mnuSpecialtyContraBecket.Name = "mnuSpecialtyContraBecket"
        Me.mnuSpecialtyContraBecket.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyContraBecket.Text = "Contra - Becket"
        '
        'mnuSpecialtySicilianCircle
        '
        Me.mnuSpecialtySicilianCircle.Name = "mnuSpecialtySicilianCircle"
        Me.mnuSpecialtySicilianCircle.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtySicilianCircle.Text = "Sicilian Circle"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(300, 6)
        '
        'mnuSpecialtyExploding
        '
        Me.mnuSpecialtyExploding.Name = "mnuSpecialtyExploding"
        Me.mnuSpecialtyExploding.Size = New System.Drawing.Size(303, 24)
        Me.mnuSpecialtyExploding.Text = "Exploding"
        '
        'mnuList
        '
        Me.mnuList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListManager, Me.mnuDashListEE, Me.mnuListDatabase, Me.mnuDash07, Me.mnuLevelsChange, Me.mnuListModLevels, Me.mnuListLevelView, Me.ToolStripMenuItem29, Me.mnuViewCallerlabList})
        Me.mnuList.Name = "mnuList"
        Me.mnuList.Size = New System.Drawing.Size(43, 24)
        Me.mnuList.Text = "&List"
        '
        'mnuListManager
        '
        Me.mnuListManager.Name = "mnuListManager"
        Me.mnuListManager.Size = New System.Drawing.Size(220, 24)
        Me.mnuListManager.Text = "List Manager"
        '
        'mnuDashListEE
        '
        Me.mnuDashListEE.Name = "mnuDashListEE"
        Me.mnuDashListEE.Size = New System.Drawing.Size(217, 6)
        '
        'mnuListDatabase
        '
        Me.mnuListDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListDatabaseEdit, Me.ToolStripMenuItem9, Me.mnuListDatabaseDump, Me.AllHandlesInListDatabaseToolStripMenuItem})
        Me.mnuListDatabase.Name = "mnuListDatabase"
        Me.mnuListDatabase.Size = New System.Drawing.Size(220, 24)
        Me.mnuListDatabase.Text = "List Database"
        '
        'mnuListDatabaseEdit
        '
        Me.mnuListDatabaseEdit.Name = "mnuListDatabaseEdit"
        Me.mnuListDatabaseEdit.Size = New System.Drawing.Size(263, 24)
        Me.mnuListDatabaseEdit.Text = "Edit"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(260, 6)
        '
        'mnuListDatabaseDump
        '
        Me.mnuListDatabaseDump.Name = "mnuListDatabaseDump"
        Me.mnuListDatabaseDump.Size = New System.Drawing.Size(263, 24)
        Me.mnuListDatabaseDump.Text = "Dump contents"
        '
        'AllHandlesInListDatabaseToolStripMenuItem
        '
        Me.AllHandlesInListDatabaseToolStripMenuItem.Name = "AllHandlesInListDatabaseToolStripMenuItem"
        Me.AllHandlesInListDatabaseToolStripMenuItem.Size = New System.Drawing.Size(263, 24)
        Me.AllHandlesInListDatabaseToolStripMenuItem.Text = "All Handles in List Database"
        '
        'mnuDash07
        '
        Me.mnuDash07.Name = "mnuDash07"
        Me.mnuDash07.Size = New System.Drawing.Size(217, 6)
        '
        'mnuLevelsChange
        '
        Me.mnuLevelsChange.Name = "mnuLevelsChange"
        Me.mnuLevelsChange.Size = New System.Drawing.Size(220, 24)
        Me.mnuLevelsChange.Text = "&Change levels of calls"
        '
        'mnuListModLevels
        '
        Me.mnuListModLevels.Name = "mnuListModLevels"
        Me.mnuListModLevels.Size = New System.Drawing.Size(220, 24)
        Me.mnuListModLevels.Text = "&Edit levels"
        '
        'mnuListLevelView
        '
        Me.mnuListLevelView.Name = "mnuListLevelView"
        Me.mnuListLevelView.Size = New System.Drawing.Size(220, 24)
        Me.mnuListLevelView.Text = "View a level"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(217, 6)
        '
        'mnuViewCallerlabList
        '
        Me.mnuViewCallerlabList.Name = "mnuViewCallerlabList"
        Me.mnuViewCallerlabList.Size = New System.Drawing.Size(220, 24)
        Me.mnuViewCallerlabList.Text = "Callerlab List..."
        '
        'mnuMusic
        '
        Me.mnuMusic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMusicPlayer, Me.mnuDashMusicX, Me.mnuMusicDatabaseEdit, Me.mnuDashFFF, Me.mnuMusicLoadFromDatabase, Me.mnuMusicLoadFromQuickList, Me.mnuMusicLoadFromHistoryList, Me.mnuMusicLoadFromFile, Me.mnuMusicSpecialEvents, Me.mnuMusicQueue, Me.DashBefComposite, Me.mnuMusicCompositeHistoryList, Me.mnuDashMMIE, Me.mnuSquareCueSheetDatabase, Me.mnuLyricsDatabase, Me.mnuRoundCueSheetDatabase, Me.mnuMusicDash, Me.mnuMusicGenreFlags, Me.mnuMusicLabels, Me.PrivateLabelsToolStripMenuItem, Me.ToolStripMenuItem19, Me.mnuMusicRecorder, Me.ToolStripMenuItem20, Me.mnuMusicPreferences})
        Me.mnuMusic.Name = "mnuMusic"
        Me.mnuMusic.Size = New System.Drawing.Size(59, 24)
        Me.mnuMusic.Text = "&Music"
        '
        'mnuMusicPlayer
        '
        Me.mnuMusicPlayer.Name = "mnuMusicPlayer"
        Me.mnuMusicPlayer.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicPlayer.Text = "CSDS Music Player"
        '
        'mnuDashMusicX
        '
        Me.mnuDashMusicX.Name = "mnuDashMusicX"
        Me.mnuDashMusicX.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicDatabaseEdit
        '
        Me.mnuMusicDatabaseEdit.Name = "mnuMusicDatabaseEdit"
        Me.mnuMusicDatabaseEdit.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicDatabaseEdit.Text = "&Edit Database"
        '
        'mnuDashFFF
        '
        Me.mnuDashFFF.Name = "mnuDashFFF"
        Me.mnuDashFFF.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicLoadFromDatabase
        '
        Me.mnuMusicLoadFromDatabase.Name = "mnuMusicLoadFromDatabase"
        Me.mnuMusicLoadFromDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLoadFromDatabase.Text = "Database"
        '
        'mnuMusicLoadFromQuickList
        '
        Me.mnuMusicLoadFromQuickList.Name = "mnuMusicLoadFromQuickList"
        Me.mnuMusicLoadFromQuickList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLoadFromQuickList.Text = "Quick List"
        '
        'mnuMusicLoadFromHistoryList
        '
        Me.mnuMusicLoadFromHistoryList.Name = "mnuMusicLoadFromHistoryList"
        Me.mnuMusicLoadFromHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLoadFromHistoryList.Text = "History List"
        '
        'mnuMusicLoadFromFile
        '
        Me.mnuMusicLoadFromFile.Name = "mnuMusicLoadFromFile"
        Me.mnuMusicLoadFromFile.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLoadFromFile.Text = "Load from File"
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
        'DashBefComposite
        '
        Me.DashBefComposite.Name = "DashBefComposite"
        Me.DashBefComposite.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicCompositeHistoryList
        '
        Me.mnuMusicCompositeHistoryList.Name = "mnuMusicCompositeHistoryList"
        Me.mnuMusicCompositeHistoryList.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicCompositeHistoryList.Text = "Composite History List"
        '
        'mnuDashMMIE
        '
        Me.mnuDashMMIE.Name = "mnuDashMMIE"
        Me.mnuDashMMIE.Size = New System.Drawing.Size(304, 6)
        '
        'mnuSquareCueSheetDatabase
        '
        Me.mnuSquareCueSheetDatabase.Name = "mnuSquareCueSheetDatabase"
        Me.mnuSquareCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuSquareCueSheetDatabase.Text = "Square Dance Cue Sheet Database"
        '
        'mnuLyricsDatabase
        '
        Me.mnuLyricsDatabase.Name = "mnuLyricsDatabase"
        Me.mnuLyricsDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuLyricsDatabase.Text = "Lyrics Database"
        '
        'mnuRoundCueSheetDatabase
        '
        Me.mnuRoundCueSheetDatabase.Name = "mnuRoundCueSheetDatabase"
        Me.mnuRoundCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
        Me.mnuRoundCueSheetDatabase.Text = "Round Dance Cue Sheet Database"
        '
        'mnuMusicDash
        '
        Me.mnuMusicDash.Name = "mnuMusicDash"
        Me.mnuMusicDash.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicGenreFlags
        '
        Me.mnuMusicGenreFlags.Name = "mnuMusicGenreFlags"
        Me.mnuMusicGenreFlags.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicGenreFlags.Text = "Genre Flags"
        '
        'mnuMusicLabels
        '
        Me.mnuMusicLabels.Name = "mnuMusicLabels"
        Me.mnuMusicLabels.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicLabels.Text = "Labels"
        '
        'PrivateLabelsToolStripMenuItem
        '
        Me.PrivateLabelsToolStripMenuItem.Name = "PrivateLabelsToolStripMenuItem"
        Me.PrivateLabelsToolStripMenuItem.Size = New System.Drawing.Size(307, 24)
        Me.PrivateLabelsToolStripMenuItem.Text = "Private Labels"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicRecorder
        '
        Me.mnuMusicRecorder.Name = "mnuMusicRecorder"
        Me.mnuMusicRecorder.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicRecorder.Text = "Recorder"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(304, 6)
        '
        'mnuMusicPreferences
        '
        Me.mnuMusicPreferences.Name = "mnuMusicPreferences"
        Me.mnuMusicPreferences.Size = New System.Drawing.Size(307, 24)
        Me.mnuMusicPreferences.Text = "Preferences..."
        '
        'mnuParse
        '
        Me.mnuParse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuParseParseString, Me.mnuParseDatabase, Me.mnuAbbreviationDatabase, Me.mnuDash35, Me.mnuParseOneSqdbRec, Me.mnuParseSquareDb, Me.mnuDash43, Me.mnuParseOneSeqRec, Me.mnuParseSeq, Me.mnuParseSeqAllDb, Me.mnuDashIIEX, Me.mnuParseSeqPrintList, Me.mnuParseSeqDate})
        Me.mnuParse.Name = "mnuParse"
        Me.mnuParse.Size = New System.Drawing.Size(55, 24)
        Me.mnuParse.Text = "&Parse"
        '
        'mnuParseParseString
        '
        Me.mnuParseParseString.Name = "mnuParseParseString"
        Me.mnuParseParseString.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseParseString.Text = "Text string"
        '
        'mnuParseDatabase
        '
        Me.mnuParseDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuParseDatabaseEdit, Me.ToolStripMenuItem8, Me.mnuParseDatabaseDumpShort, Me.mnuParseDatabaseDumpLong})
        Me.mnuParseDatabase.Name = "mnuParseDatabase"
        Me.mnuParseDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseDatabase.Text = "Parse Database"
        '
        'mnuParseDatabaseEdit
        '
        Me.mnuParseDatabaseEdit.Name = "mnuParseDatabaseEdit"
        Me.mnuParseDatabaseEdit.Size = New System.Drawing.Size(279, 24)
        Me.mnuParseDatabaseEdit.Text = "Edit"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(276, 6)
        '
        'mnuParseDatabaseDumpShort
        '
        Me.mnuParseDatabaseDumpShort.Name = "mnuParseDatabaseDumpShort"
        Me.mnuParseDatabaseDumpShort.Size = New System.Drawing.Size(279, 24)
        Me.mnuParseDatabaseDumpShort.Text = "Dump contents  (short format)"
        '
        'mnuParseDatabaseDumpLong
        '
        Me.mnuParseDatabaseDumpLong.Name = "mnuParseDatabaseDumpLong"
        Me.mnuParseDatabaseDumpLong.Size = New System.Drawing.Size(279, 24)
        Me.mnuParseDatabaseDumpLong.Text = "Dump contents  (long format)"
        '
        'mnuAbbreviationDatabase
        '
        Me.mnuAbbreviationDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbbreviationDatabaseEdit, Me.ToolStripMenuItem6, Me.mnuAbbreviationDatabaseDumpByAbbreviation, Me.mnuAbbreviationDatabaseDumpByExpansion})
        Me.mnuAbbreviationDatabase.Name = "mnuAbbreviationDatabase"
        Me.mnuAbbreviationDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuAbbreviationDatabase.Text = "Abbreviation Database"
        '
        'mnuAbbreviationDatabaseEdit
        '
        Me.mnuAbbreviationDatabaseEdit.Name = "mnuAbbreviationDatabaseEdit"
        Me.mnuAbbreviationDatabaseEdit.Size = New System.Drawing.Size(301, 24)
        Me.mnuAbbreviationDatabaseEdit.Text = "Edit"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(298, 6)
        '
        'mnuAbbreviationDatabaseDumpByAbbreviation
        '
        Me.mnuAbbreviationDatabaseDumpByAbbreviation.Name = "mnuAbbreviationDatabaseDumpByAbbreviation"
        Me.mnuAbbreviationDatabaseDumpByAbbreviation.Size = New System.Drawing.Size(301, 24)
        Me.mnuAbbreviationDatabaseDumpByAbbreviation.Text = "Dump contents  (by abbreviation)"
        '
        'mnuAbbreviationDatabaseDumpByExpansion
        '
        Me.mnuAbbreviationDatabaseDumpByExpansion.Name = "mnuAbbreviationDatabaseDumpByExpansion"
        Me.mnuAbbreviationDatabaseDumpByExpansion.Size = New System.Drawing.Size(301, 24)
        Me.mnuAbbreviationDatabaseDumpByExpansion.Text = "Dump contents  (by expansion)"
        '
        'mnuDash35
        '
        Me.mnuDash35.Name = "mnuDash35"
        Me.mnuDash35.Size = New System.Drawing.Size(230, 6)
        '
        'mnuParseOneSqdbRec
        '
        Me.mnuParseOneSqdbRec.Name = "mnuParseOneSqdbRec"
        Me.mnuParseOneSqdbRec.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseOneSqdbRec.Text = "A getin/getout"
        '
        'mnuParseSquareDb
        '
        Me.mnuParseSquareDb.Name = "mnuParseSquareDb"
        Me.mnuParseSquareDb.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseSquareDb.Text = "Several getins/getouts"
        '
        'mnuDash43
        '
        Me.mnuDash43.Name = "mnuDash43"
        Me.mnuDash43.Size = New System.Drawing.Size(230, 6)
        '
        'mnuParseOneSeqRec
        '
        Me.mnuParseOneSeqRec.Name = "mnuParseOneSeqRec"
        Me.mnuParseOneSeqRec.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseOneSeqRec.Text = "A sequence"
        '
        'mnuParseSeq
        '
        Me.mnuParseSeq.Name = "mnuParseSeq"
        Me.mnuParseSeq.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseSeq.Text = "Several sequences"
        '
        'mnuParseSeqAllDb
        '
        Me.mnuParseSeqAllDb.Name = "mnuParseSeqAllDb"
        Me.mnuParseSeqAllDb.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseSeqAllDb.Text = "All sequence databases"
        '
        'mnuDashIIEX
        '
        Me.mnuDashIIEX.Name = "mnuDashIIEX"
        Me.mnuDashIIEX.Size = New System.Drawing.Size(230, 6)
        '
        'mnuParseSeqPrintList
        '
        Me.mnuParseSeqPrintList.Name = "mnuParseSeqPrintList"
        Me.mnuParseSeqPrintList.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseSeqPrintList.Text = "Sequence print list"
        '
        'mnuParseSeqDate
        '
        Me.mnuParseSeqDate.Name = "mnuParseSeqDate"
        Me.mnuParseSeqDate.Size = New System.Drawing.Size(233, 24)
        Me.mnuParseSeqDate.Text = "Sequences for a date"
        '
        'mnuSnapshot
        '
        Me.mnuSnapshot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSnapViewRec, Me.mnuSnapFindByMasterId, Me.mnuSnapFindByRecNumber, Me.mnuDash17, Me.mnuSnapImport, Me.mnuSnapExport, Me.mnuDash36, Me.mnuSnapValidate, Me.mnuSnapUpdateMasterIDs, Me.mnuDash16, Me.mnuSnapSortDb})
        Me.mnuSnapshot.Name = "mnuSnapshot"
        Me.mnuSnapshot.Size = New System.Drawing.Size(82, 24)
        Me.mnuSnapshot.Text = "S&napshot"
        '
        'mnuSnapViewRec
        '
        Me.mnuSnapViewRec.Name = "mnuSnapViewRec"
        Me.mnuSnapViewRec.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapViewRec.Text = "&View a record"
        '
        'mnuSnapFindByMasterId
        '
        Me.mnuSnapFindByMasterId.Name = "mnuSnapFindByMasterId"
        Me.mnuSnapFindByMasterId.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapFindByMasterId.Text = "<Find by Master ID>"
        '
        'mnuSnapFindByRecNumber
        '
        Me.mnuSnapFindByRecNumber.Name = "mnuSnapFindByRecNumber"
        Me.mnuSnapFindByRecNumber.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapFindByRecNumber.Text = "<Find by Record #>"
        '
        'mnuDash17
        '
        Me.mnuDash17.Name = "mnuDash17"
        Me.mnuDash17.Size = New System.Drawing.Size(218, 6)
        '
        'mnuSnapImport
        '
        Me.mnuSnapImport.Name = "mnuSnapImport"
        Me.mnuSnapImport.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapImport.Text = "Import records"
        '
        'mnuSnapExport
        '
        Me.mnuSnapExport.Name = "mnuSnapExport"
        Me.mnuSnapExport.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapExport.Text = "Export records"
        '
        'mnuDash36
        '
        Me.mnuDash36.Name = "mnuDash36"
        Me.mnuDash36.Size = New System.Drawing.Size(218, 6)
        '
        'mnuSnapValidate
        '
        Me.mnuSnapValidate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSnapValidateHandleLists, Me.mnuSnapValidateRecAccess, Me.ToolStripMenuItem22, Me.mnuSnapUndeleteAllRecords})
        Me.mnuSnapValidate.Name = "mnuSnapValidate"
        Me.mnuSnapValidate.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapValidate.Text = "Validate"
        '
        'mnuSnapValidateHandleLists
        '
        Me.mnuSnapValidateHandleLists.Name = "mnuSnapValidateHandleLists"
        Me.mnuSnapValidateHandleLists.Size = New System.Drawing.Size(217, 24)
        Me.mnuSnapValidateHandleLists.Text = "Handle lists"
        '
        'mnuSnapValidateRecAccess
        '
        Me.mnuSnapValidateRecAccess.Name = "mnuSnapValidateRecAccess"
        Me.mnuSnapValidateRecAccess.Size = New System.Drawing.Size(217, 24)
        Me.mnuSnapValidateRecAccess.Text = "Record access"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(214, 6)
        '
        'mnuSnapUndeleteAllRecords
        '
        Me.mnuSnapUndeleteAllRecords.Name = "mnuSnapUndeleteAllRecords"
        Me.mnuSnapUndeleteAllRecords.Size = New System.Drawing.Size(217, 24)
        Me.mnuSnapUndeleteAllRecords.Text = "Un-delete all records"
        '
        'mnuSnapUpdateMasterIDs
        '
        Me.mnuSnapUpdateMasterIDs.Name = "mnuSnapUpdateMasterIDs"
        Me.mnuSnapUpdateMasterIDs.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapUpdateMasterIDs.Text = "<Update Master IDs>"
        '
        'mnuDash16
        '
        Me.mnuDash16.Name = "mnuDash16"
        Me.mnuDash16.Size = New System.Drawing.Size(218, 6)
        '
        'mnuSnapSortDb
        '
        Me.mnuSnapSortDb.Name = "mnuSnapSortDb"
        Me.mnuSnapSortDb.Size = New System.Drawing.Size(221, 24)
        Me.mnuSnapSortDb.Text = "&Sort database"
        '
        'mnuDate
        '
        Me.mnuDate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatesAdd, Me.mnuDatesEdit, Me.mnuDashDatesBefProof, Me.mnuProofDatesUsed, Me.mnuDash19, Me.mnuDatesCleanUp, Me.ToolStripMenuItem12, Me.mnuDateGroupTable, Me.mnuDateLocationTable, Me.mnuDashISIQ, Me.mnuDatesDumpTop, Me.mnuDatesListTop})
        Me.mnuDate.Name = "mnuDate"
        Me.mnuDate.Size = New System.Drawing.Size(53, 24)
        Me.mnuDate.Text = "D&ate"
        '
        'mnuDatesAdd
        '
        Me.mnuDatesAdd.Name = "mnuDatesAdd"
        Me.mnuDatesAdd.Size = New System.Drawing.Size(244, 24)
        Me.mnuDatesAdd.Text = "&New"
        '
        'mnuDatesEdit
        '
        Me.mnuDatesEdit.Name = "mnuDatesEdit"
        Me.mnuDatesEdit.Size = New System.Drawing.Size(244, 24)
        Me.mnuDatesEdit.Text = "&Edit "
        '
        'mnuDashDatesBefProof
        '
        Me.mnuDashDatesBefProof.Name = "mnuDashDatesBefProof"
        Me.mnuDashDatesBefProof.Size = New System.Drawing.Size(241, 6)
        '
        'mnuProofDatesUsed
        '
        Me.mnuProofDatesUsed.Name = "mnuProofDatesUsed"
        Me.mnuProofDatesUsed.Size = New System.Drawing.Size(244, 24)
        Me.mnuProofDatesUsed.Text = "Proofread"
        '
        'mnuDash19
        '
        Me.mnuDash19.Name = "mnuDash19"
        Me.mnuDash19.Size = New System.Drawing.Size(241, 6)
        '
        'mnuDatesCleanUp
        '
        Me.mnuDatesCleanUp.Name = "mnuDatesCleanUp"
        Me.mnuDatesCleanUp.Size = New System.Drawing.Size(244, 24)
        Me.mnuDatesCleanUp.Text = "Clean up database"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(241, 6)
        '
        'mnuDateGroupTable
        '
        Me.mnuDateGroupTable.Name = "mnuDateGroupTable"
        Me.mnuDateGroupTable.Size = New System.Drawing.Size(244, 24)
        Me.mnuDateGroupTable.Text = "Group table"
        '
        'mnuDateLocationTable
        '
        Me.mnuDateLocationTable.Name = "mnuDateLocationTable"
        Me.mnuDateLocationTable.Size = New System.Drawing.Size(244, 24)
        Me.mnuDateLocationTable.Text = "Location table"
        '
        'mnuDashISIQ
        '
        Me.mnuDashISIQ.Name = "mnuDashISIQ"
        Me.mnuDashISIQ.Size = New System.Drawing.Size(241, 6)
        '
        'mnuDatesDumpTop
        '
        Me.mnuDatesDumpTop.Name = "mnuDatesDumpTop"
        Me.mnuDatesDumpTop.Size = New System.Drawing.Size(244, 24)
        Me.mnuDatesDumpTop.Text = "&Dump database contents"
        '
        'mnuDatesListTop
        '
        Me.mnuDatesListTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatesListAll, Me.mnuDatesListSpecificYear})
        Me.mnuDatesListTop.Name = "mnuDatesListTop"
        Me.mnuDatesListTop.Size = New System.Drawing.Size(244, 24)
        Me.mnuDatesListTop.Text = "Dump list of dates"
        '
        'mnuDatesListAll
        '
        Me.mnuDatesListAll.Name = "mnuDatesListAll"
        Me.mnuDatesListAll.Size = New System.Drawing.Size(162, 24)
        Me.mnuDatesListAll.Text = "All"
        '
        'mnuDatesListSpecificYear
        '
        Me.mnuDatesListSpecificYear.Name = "mnuDatesListSpecificYear"
        Me.mnuDatesListSpecificYear.Size = New System.Drawing.Size(162, 24)
        Me.mnuDatesListSpecificYear.Text = "Specific Year"
        '
        'mnuOther
        '
        Me.mnuOther.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEllavanChestDefinitions, Me.mnuDef2, Me.mnuDef2Item, Me.mnuDef2Picture, Me.mnuContraCallsDatabase, Me.mnuDefDatabase, Me.mnuWebChoreoDatabase, Me.mnuDashSHHHI, Me.mnuGenerateIcons, Me.mnuPartsDatabase, Me.mnuPermute, Me.mnuMdbViewer, Me.mnuWebExecuteSql, Me.mnuWebUpdate, Me.mnuOtherDashEE, Me.mnuRegistryTop, Me.mnuRegistryViewer})
        Me.mnuOther.Name = "mnuOther"
        Me.mnuOther.Size = New System.Drawing.Size(58, 24)
        Me.mnuOther.Text = "&Other"
        '
        'mnuEllavanChestDefinitions
        '
        Me.mnuEllavanChestDefinitions.Name = "mnuEllavanChestDefinitions"
        Me.mnuEllavanChestDefinitions.Size = New System.Drawing.Size(233, 24)
        Me.mnuEllavanChestDefinitions.Text = "Ellavan Chest Definitions"
        '
        'mnuDef2
        '
        Me.mnuDef2.Name = "mnuDef2"
        Me.mnuDef2.Size = New System.Drawing.Size(233, 24)
        Me.mnuDef2.Text = "<Def2>"
        '
        'mnuDef2Item
        '
        Me.mnuDef2Item.Name = "mnuDef2Item"
        Me.mnuDef2Item.Size = New System.Drawing.Size(233, 24)
        Me.mnuDef2Item.Text = "<Def2Item>"
        '
        'mnuDef2Picture
        '
        Me.mnuDef2Picture.Name = "mnuDef2Picture"
        Me.mnuDef2Picture.Size = New System.Drawing.Size(233, 24)
        Me.mnuDef2Picture.Text = "<Def2Picture>"
        '
        'mnuContraCallsDatabase
        '
        Me.mnuContraCallsDatabase.Name = "mnuContraCallsDatabase"
        Me.mnuContraCallsDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuContraCallsDatabase.Text = "Contra Calls Database"
        '
        'mnuDefDatabase
        '
        Me.mnuDefDatabase.Name = "mnuDefDatabase"
        Me.mnuDefDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuDefDatabase.Text = "Definition Database"
        '
        'mnuWebChoreoDatabase
        '
        Me.mnuWebChoreoDatabase.Name = "mnuWebChoreoDatabase"
        Me.mnuWebChoreoDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuWebChoreoDatabase.Text = "Web Choreo Database"
        '
        'mnuDashSHHHI
        '
        Me.mnuDashSHHHI.Name = "mnuDashSHHHI"
        Me.mnuDashSHHHI.Size = New System.Drawing.Size(230, 6)
        '
        'mnuGenerateIcons
        '
        Me.mnuGenerateIcons.Name = "mnuGenerateIcons"
        Me.mnuGenerateIcons.Size = New System.Drawing.Size(233, 24)
        Me.mnuGenerateIcons.Text = "<Generate Icons>"
        '
        'mnuPartsDatabase
        '
        Me.mnuPartsDatabase.Name = "mnuPartsDatabase"
        Me.mnuPartsDatabase.Size = New System.Drawing.Size(233, 24)
        Me.mnuPartsDatabase.Text = "Parts Database"
        '
        'mnuPermute
        '
        Me.mnuPermute.Name = "mnuPermute"
        Me.mnuPermute.Size = New System.Drawing.Size(233, 24)
        Me.mnuPermute.Text = "&Permute"
        '
        'mnuMdbViewer
        '
        Me.mnuMdbViewer.Name = "mnuMdbViewer"
        Me.mnuMdbViewer.Size = New System.Drawing.Size(233, 24)
        Me.mnuMdbViewer.Text = "<MDB Viewer>"
        '
        'mnuWebExecuteSql
        '
        Me.mnuWebExecuteSql.Name = "mnuWebExecuteSql"
        Me.mnuWebExecuteSql.Size = New System.Drawing.Size(233, 24)
        Me.mnuWebExecuteSql.Text = "<Web Execute SQL>"
        '
        'mnuWebUpdate
        '
        Me.mnuWebUpdate.Name = "mnuWebUpdate"
        Me.mnuWebUpdate.Size = New System.Drawing.Size(233, 24)
        Me.mnuWebUpdate.Text = "<Web Update>"
        '
        'mnuOtherDashEE
        '
        Me.mnuOtherDashEE.Name = "mnuOtherDashEE"
        Me.mnuOtherDashEE.Size = New System.Drawing.Size(230, 6)
        '
        'mnuRegistryTop
        '
        Me.mnuRegistryTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRegistryExport, Me.mnuRegistryImport, Me.mnuRegistryClear})
        Me.mnuRegistryTop.Name = "mnuRegistryTop"
        Me.mnuRegistryTop.Size = New System.Drawing.Size(233, 24)
        Me.mnuRegistryTop.Text = "Registry"
        '
        'mnuRegistryExport
        '
        Me.mnuRegistryExport.Name = "mnuRegistryExport"
        Me.mnuRegistryExport.Size = New System.Drawing.Size(123, 24)
        Me.mnuRegistryExport.Text = "Export"
        '
        'mnuRegistryImport
        '
        Me.mnuRegistryImport.Name = "mnuRegistryImport"
        Me.mnuRegistryImport.Size = New System.Drawing.Size(123, 24)
        Me.mnuRegistryImport.Text = "Import"
        '
        'mnuRegistryClear
        '
        Me.mnuRegistryClear.Name = "mnuRegistryClear"
        Me.mnuRegistryClear.Size = New System.Drawing.Size(123, 24)
        Me.mnuRegistryClear.Text = "Clear"
        '
        'mnuRegistryViewer
        '
        Me.mnuRegistryViewer.Name = "mnuRegistryViewer"
        Me.mnuRegistryViewer.Size = New System.Drawing.Size(233, 24)
        Me.mnuRegistryViewer.Text = "<Registry Viewer>"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpDatabase, Me.mnuFaqDatabase, Me.ToolStripMenuItem7, Me.mnuErrorLogViewer, Me.mnuHelpDash5, Me.mnuHelpInternet, Me.mnuDashHelp5, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpDatabase
        '
        Me.mnuHelpDatabase.Name = "mnuHelpDatabase"
        Me.mnuHelpDatabase.Size = New System.Drawing.Size(234, 24)
        Me.mnuHelpDatabase.Text = "Help Database"
        '
        'mnuFaqDatabase
        '
        Me.mnuFaqDatabase.Name = "mnuFaqDatabase"
        Me.mnuFaqDatabase.Size = New System.Drawing.Size(234, 24)
        Me.mnuFaqDatabase.Text = "FAQ Database"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(231, 6)
        '
        'mnuErrorLogViewer
        '
        Me.mnuErrorLogViewer.Name = "mnuErrorLogViewer"
        Me.mnuErrorLogViewer.Size = New System.Drawing.Size(234, 24)
        Me.mnuErrorLogViewer.Text = "Error Log"
        '
        'mnuHelpDash5
        '
        Me.mnuHelpDash5.Name = "mnuHelpDash5"
        Me.mnuHelpDash5.Size = New System.Drawing.Size(231, 6)
        '
        'mnuHelpInternet
        '
        Me.mnuHelpInternet.Name = "mnuHelpInternet"
        Me.mnuHelpInternet.Size = New System.Drawing.Size(234, 24)
        Me.mnuHelpInternet.Text = "Csds2 at www.csds2.example"
        '
        'mnuDashHelp5
        '
        Me.mnuDashHelp5.Name = "mnuDashHelp5"
        Me.mnuDashHelp5.Size = New System.Drawing.Size(231, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(234, 24)
        Me.mnuHelpAbout.Text = "&About Csds2"
        '
        'mnuPopup
        '
        Me.mnuPopup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackgroundPicture, Me.mnuClearBackgroundPicture})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(63, 24)
        Me.mnuPopup.Text = "Popup"
        Me.mnuPopup.Visible = False
        '
        'mnuBackgroundPicture
        '
        Me.mnuBackgroundPicture.Name = "mnuBackgroundPicture"
        Me.mnuBackgroundPicture.Size = New System.Drawing.Size(245, 24)
        Me.mnuBackgroundPicture.Text = "Set background picture..."
        '
        'mnuClearBackgroundPicture
        '
        Me.mnuClearBackgroundPicture.Name = "mnuClearBackgroundPicture"
        Me.mnuClearBackgroundPicture.Size = New System.Drawing.Size(245, 24)
        Me.mnuClearBackgroundPicture.Text = "Clear background picture"
        '
        'mnuSpecialtySquaresOLD
        '
        Me.mnuSpecialtySquaresOLD.Name = "mnuSpecialtySquaresOLD"
        Me.mnuSpecialtySquaresOLD.Size = New System.Drawing.Size(32, 19)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(230, 6)
        '
        'TimerBeep
        '
        Me.TimerBeep.Interval = 1
        '
        'PanelRevision
        '
        Me.PanelRevision.BackColor = System.Drawing.SystemColors.Control
        Me.PanelRevision.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRevision.Controls.Add(Me.lblRevision)
        Me.PanelRevision.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelRevision.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelRevision.Location = New System.Drawing.Point(363, 128)
        Me.PanelRevision.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelRevision.Name = "PanelRevision"
        Me.PanelRevision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelRevision.Size = New System.Drawing.Size(149, 27)
        Me.PanelRevision.TabIndex = 19
        Me.PanelRevision.TabStop = True
        '
        'lblRevision
        '
        Me.lblRevision.AutoSize = True
        Me.lblRevision.BackColor = System.Drawing.Color.Transparent
        Me.lblRevision.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevision.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRevision.Location = New System.Drawing.Point(5, 2)
        Me.lblRevision.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRevision.Name = "lblRevision"
        Me.lblRevision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRevision.Size = New System.Drawing.Size(90, 20)
        Me.lblRevision.TabIndex = 20
        Me.lblRevision.Text = "lblRevision"
        '
        'lblPortableDrive
        '
        Me.lblPortableDrive.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPortableDrive.AutoSize = True
        Me.lblPortableDrive.BackColor = System.Drawing.SystemColors.Info
        Me.lblPortableDrive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPortableDrive.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPortableDrive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortableDrive.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblPortableDrive.Location = New System.Drawing.Point(705, 97)
        Me.lblPortableDrive.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPortableDrive.Name = "lblPortableDrive"
        Me.lblPortableDrive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPortableDrive.Size = New System.Drawing.Size(112, 22)
        Me.lblPortableDrive.TabIndex = 18
        Me.lblPortableDrive.Text = "portable drive"
        '
        'panelCurrentUserName
        '
        Me.panelCurrentUserName.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.panelCurrentUserName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelCurrentUserName.ContextMenuStrip = Me.popupUserName
        Me.panelCurrentUserName.Controls.Add(Me.lblCurrentUserName)
        Me.panelCurrentUserName.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCurrentUserName.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.panelCurrentUserName.Location = New System.Drawing.Point(597, 412)
        Me.panelCurrentUserName.Margin = New System.Windows.Forms.Padding(4)
        Me.panelCurrentUserName.Name = "panelCurrentUserName"
        Me.panelCurrentUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCurrentUserName.Size = New System.Drawing.Size(245, 26)
        Me.panelCurrentUserName.TabIndex = 15
        Me.panelCurrentUserName.TabStop = True
        '
        'ImageGifList
        '
        Me.ImageGifList.ImageStream = CType(resources.GetObject("ImageGifList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageGifList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageGifList.Images.SetKeyName(0, "company16.ico")
        Me.ImageGifList.Images.SetKeyName(1, "FirstName16.ico")
        Me.ImageGifList.Images.SetKeyName(2, "phone16.ico")
        Me.ImageGifList.Images.SetKeyName(3, "address16.ico")
        Me.ImageGifList.Images.SetKeyName(4, "msie16.ico")
        Me.ImageGifList.Images.SetKeyName(5, "AddNote16.ico")
        Me.ImageGifList.Images.SetKeyName(6, "calendar16.ico")
        Me.ImageGifList.Images.SetKeyName(7, "clubdb16.ico")
        Me.ImageGifList.Images.SetKeyName(8, "lightning.ico")
        Me.ImageGifList.Images.SetKeyName(9, "timer16.ico")
        Me.ImageGifList.Images.SetKeyName(10, "Scroll16.ico")
        Me.ImageGifList.Images.SetKeyName(11, "Drafter16.ico")
        Me.ImageGifList.Images.SetKeyName(12, "pianokeys_16.ico")
        Me.ImageGifList.Images.SetKeyName(13, "conductor_16.ico")
        Me.ImageGifList.Images.SetKeyName(14, "pear_16.ico")
        Me.ImageGifList.Images.SetKeyName(15, "pictures16.ico")
        Me.ImageGifList.Images.SetKeyName(16, "Cloud16.ico")
        Me.ImageGifList.Images.SetKeyName(17, "flags16.ico")
        Me.ImageGifList.Images.SetKeyName(18, "Score16Blue_2.ico")
        Me.ImageGifList.Images.SetKeyName(19, "Gem16.ico")
        Me.ImageGifList.Images.SetKeyName(20, "rating16.ico")
        Me.ImageGifList.Images.SetKeyName(21, "cuesheet16.ico")
        Me.ImageGifList.Images.SetKeyName(22, "lyrics16.ico")
        Me.ImageGifList.Images.SetKeyName(23, "cfs_normal16.ico")
        Me.ImageGifList.Images.SetKeyName(24, "cfs_split16.ico")
        Me.ImageGifList.Images.SetKeyName(25, "cfs_full16.ico")
        Me.ImageGifList.Images.SetKeyName(26, "definitions.ico")
        Me.ImageGifList.Images.SetKeyName(27, "listdb16.ico")
        Me.ImageGifList.Images.SetKeyName(28, "MusicNotes16.ico")
        Me.ImageGifList.Images.SetKeyName(29, "ThumbsUp16.ico")
        '
        'PictureMicrophone32
        '
        Me.PictureMicrophone32.BackColor = System.Drawing.Color.Transparent
        Me.PictureMicrophone32.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureMicrophone32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureMicrophone32.Image = CType(resources.GetObject("PictureMicrophone32.Image"), System.Drawing.Image)
        Me.PictureMicrophone32.Location = New System.Drawing.Point(64, 364)
        Me.PictureMicrophone32.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureMicrophone32.Name = "PictureMicrophone32"
        Me.PictureMicrophone32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureMicrophone32.Size = New System.Drawing.Size(43, 39)
        Me.PictureMicrophone32.TabIndex = 4
        Me.PictureMicrophone32.TabStop = False
        Me.PictureMicrophone32.Visible = False
        '
        'imageMasterImageList
        '
        Me.imageMasterImageList.ImageStream = CType(resources.GetObject("imageMasterImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageMasterImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imageMasterImageList.Images.SetKeyName(0, "")
        Me.imageMasterImageList.Images.SetKeyName(1, "")
        Me.imageMasterImageList.Images.SetKeyName(2, "")
        Me.imageMasterImageList.Images.SetKeyName(3, "")
        Me.imageMasterImageList.Images.SetKeyName(4, "")
        Me.imageMasterImageList.Images.SetKeyName(5, "")
        Me.imageMasterImageList.Images.SetKeyName(6, "")
        Me.imageMasterImageList.Images.SetKeyName(7, "")
        Me.imageMasterImageList.Images.SetKeyName(8, "")
        Me.imageMasterImageList.Images.SetKeyName(9, "")
        Me.imageMasterImageList.Images.SetKeyName(10, "")
        Me.imageMasterImageList.Images.SetKeyName(11, "")
        Me.imageMasterImageList.Images.SetKeyName(12, "")
        Me.imageMasterImageList.Images.SetKeyName(13, "")
        Me.imageMasterImageList.Images.SetKeyName(14, "")
        Me.imageMasterImageList.Images.SetKeyName(15, "")
        Me.imageMasterImageList.Images.SetKeyName(16, "")
        Me.imageMasterImageList.Images.SetKeyName(17, "")
        Me.imageMasterImageList.Images.SetKeyName(18, "")
        Me.imageMasterImageList.Images.SetKeyName(19, "")
        Me.imageMasterImageList.Images.SetKeyName(20, "")
        Me.imageMasterImageList.Images.SetKeyName(21, "")
        Me.imageMasterImageList.Images.SetKeyName(22, "")
        Me.imageMasterImageList.Images.SetKeyName(23, "")
        Me.imageMasterImageList.Images.SetKeyName(24, "")
        Me.imageMasterImageList.Images.SetKeyName(25, "")
        Me.imageMasterImageList.Images.SetKeyName(26, "")
        Me.imageMasterImageList.Images.SetKeyName(27, "")
        Me.imageMasterImageList.Images.SetKeyName(28, "")
        Me.imageMasterImageList.Images.SetKeyName(29, "")
        Me.imageMasterImageList.Images.SetKeyName(30, "")
        Me.imageMasterImageList.Images.SetKeyName(31, "")
        Me.imageMasterImageList.Images.SetKeyName(32, "")
        Me.imageMasterImageList.Images.SetKeyName(33, "")
        Me.imageMasterImageList.Images.SetKeyName(34, "")
        Me.imageMasterImageList.Images.SetKeyName(35, "")
        Me.imageMasterImageList.Images.SetKeyName(36, "")
        Me.imageMasterImageList.Images.SetKeyName(37, "")
        Me.imageMasterImageList.Images.SetKeyName(38, "")
        Me.imageMasterImageList.Images.SetKeyName(39, "")
        Me.imageMasterImageList.Images.SetKeyName(40, "")
        Me.imageMasterImageList.Images.SetKeyName(41, "")
        Me.imageMasterImageList.Images.SetKeyName(42, "")
        Me.imageMasterImageList.Images.SetKeyName(43, "")
        Me.imageMasterImageList.Images.SetKeyName(44, "")
        Me.imageMasterImageList.Images.SetKeyName(45, "")
        Me.imageMasterImageList.Images.SetKeyName(46, "")
        Me.imageMasterImageList.Images.SetKeyName(47, "")
        Me.imageMasterImageList.Images.SetKeyName(48, "")
        Me.imageMasterImageList.Images.SetKeyName(49, "")
        Me.imageMasterImageList.Images.SetKeyName(50, "")
        Me.imageMasterImageList.Images.SetKeyName(51, "")
        Me.imageMasterImageList.Images.SetKeyName(52, "")
        Me.imageMasterImageList.Images.SetKeyName(53, "")
        Me.imageMasterImageList.Images.SetKeyName(54, "")
        Me.imageMasterImageList.Images.SetKeyName(55, "")
        Me.imageMasterImageList.Images.SetKeyName(56, "")
        Me.imageMasterImageList.Images.SetKeyName(57, "")
        Me.imageMasterImageList.Images.SetKeyName(58, "")
        Me.imageMasterImageList.Images.SetKeyName(59, "")
        Me.imageMasterImageList.Images.SetKeyName(60, "")
        Me.imageMasterImageList.Images.SetKeyName(61, "")
        Me.imageMasterImageList.Images.SetKeyName(62, "")
        Me.imageMasterImageList.Images.SetKeyName(63, "")
        Me.imageMasterImageList.Images.SetKeyName(64, "")
        Me.imageMasterImageList.Images.SetKeyName(65, "")
        Me.imageMasterImageList.Images.SetKeyName(66, "")
        Me.imageMasterImageList.Images.SetKeyName(67, "")
        Me.imageMasterImageList.Images.SetKeyName(68, "")
        Me.imageMasterImageList.Images.SetKeyName(69, "")
        Me.imageMasterImageList.Images.SetKeyName(70, "")
        Me.imageMasterImageList.Images.SetKeyName(71, "")
        Me.imageMasterImageList.Images.SetKeyName(72, "")
        Me.imageMasterImageList.Images.SetKeyName(73, "")
        Me.imageMasterImageList.Images.SetKeyName(74, "")
        Me.imageMasterImageList.Images.SetKeyName(75, "")
        Me.imageMasterImageList.Images.SetKeyName(76, "")
        Me.imageMasterImageList.Images.SetKeyName(77, "")
        Me.imageMasterImageList.Images.SetKeyName(78, "")
        Me.imageMasterImageList.Images.SetKeyName(79, "")
        Me.imageMasterImageList.Images.SetKeyName(80, "")
        Me.imageMasterImageList.Images.SetKeyName(81, "")
        Me.imageMasterImageList.Images.SetKeyName(82, "")
        Me.imageMasterImageList.Images.SetKeyName(83, "")
        Me.imageMasterImageList.Images.SetKeyName(84, "")
        Me.imageMasterImageList.Images.SetKeyName(85, "")
        Me.imageMasterImageList.Images.SetKeyName(86, "")
        Me.imageMasterImageList.Images.SetKeyName(87, "")
        Me.imageMasterImageList.Images.SetKeyName(88, "")
        Me.imageMasterImageList.Images.SetKeyName(89, "")
        Me.imageMasterImageList.Images.SetKeyName(90, "")
        Me.imageMasterImageList.Images.SetKeyName(91, "")
        Me.imageMasterImageList.Images.SetKeyName(92, "")
        Me.imageMasterImageList.Images.SetKeyName(93, "")
        Me.imageMasterImageList.Images.SetKeyName(94, "Loop16.ico")
        Me.imageMasterImageList.Images.SetKeyName(95, "")
        Me.imageMasterImageList.Images.SetKeyName(96, "")
        Me.imageMasterImageList.Images.SetKeyName(97, "")
        Me.imageMasterImageList.Images.SetKeyName(98, "")
        Me.imageMasterImageList.Images.SetKeyName(99, "")
        Me.imageMasterImageList.Images.SetKeyName(100, "")
        Me.imageMasterImageList.Images.SetKeyName(101, "")
        Me.imageMasterImageList.Images.SetKeyName(102, "")
        Me.imageMasterImageList.Images.SetKeyName(103, "")
        Me.imageMasterImageList.Images.SetKeyName(104, "")
        Me.imageMasterImageList.Images.SetKeyName(105, "")
        Me.imageMasterImageList.Images.SetKeyName(106, "")
        Me.imageMasterImageList.Images.SetKeyName(107, "")
        Me.imageMasterImageList.Images.SetKeyName(108, "")
        Me.imageMasterImageList.Images.SetKeyName(109, "")
        Me.imageMasterImageList.Images.SetKeyName(110, "")
        Me.imageMasterImageList.Images.SetKeyName(111, "")
        Me.imageMasterImageList.Images.SetKeyName(112, "")
        Me.imageMasterImageList.Images.SetKeyName(113, "")
        Me.imageMasterImageList.Images.SetKeyName(114, "")
        Me.imageMasterImageList.Images.SetKeyName(115, "")
        Me.imageMasterImageList.Images.SetKeyName(116, "")
        Me.imageMasterImageList.Images.SetKeyName(117, "")
        Me.imageMasterImageList.Images.SetKeyName(118, "")
        Me.imageMasterImageList.Images.SetKeyName(119, "")
        Me.imageMasterImageList.Images.SetKeyName(120, "")
        Me.imageMasterImageList.Images.SetKeyName(121, "")
        Me.imageMasterImageList.Images.SetKeyName(122, "")
        Me.imageMasterImageList.Images.SetKeyName(123, "")
        Me.imageMasterImageList.Images.SetKeyName(124, "")
        Me.imageMasterImageList.Images.SetKeyName(125, "")
        Me.imageMasterImageList.Images.SetKeyName(126, "")
        Me.imageMasterImageList.Images.SetKeyName(127, "")
        Me.imageMasterImageList.Images.SetKeyName(128, "")
        Me.imageMasterImageList.Images.SetKeyName(129, "WebHome16.ico")
        Me.imageMasterImageList.Images.SetKeyName(130, "")
        Me.imageMasterImageList.Images.SetKeyName(131, "")
        Me.imageMasterImageList.Images.SetKeyName(132, "")
        Me.imageMasterImageList.Images.SetKeyName(133, "")
        Me.imageMasterImageList.Images.SetKeyName(134, "")
        Me.imageMasterImageList.Images.SetKeyName(135, "")
        Me.imageMasterImageList.Images.SetKeyName(136, "")
        Me.imageMasterImageList.Images.SetKeyName(137, "")
        Me.imageMasterImageList.Images.SetKeyName(138, "")
        Me.imageMasterImageList.Images.SetKeyName(139, "")
        Me.imageMasterImageList.Images.SetKeyName(140, "")
        Me.imageMasterImageList.Images.SetKeyName(141, "")
        Me.imageMasterImageList.Images.SetKeyName(142, "")
        Me.imageMasterImageList.Images.SetKeyName(143, "")
        Me.imageMasterImageList.Images.SetKeyName(144, "")
        Me.imageMasterImageList.Images.SetKeyName(145, "")
        Me.imageMasterImageList.Images.SetKeyName(146, "")
        Me.imageMasterImageList.Images.SetKeyName(147, "")
        Me.imageMasterImageList.Images.SetKeyName(148, "")
        Me.imageMasterImageList.Images.SetKeyName(149, "")
        Me.imageMasterImageList.Images.SetKeyName(150, "")
        Me.imageMasterImageList.Images.SetKeyName(151, "")
        Me.imageMasterImageList.Images.SetKeyName(152, "Comments16.ico")
        Me.imageMasterImageList.Images.SetKeyName(153, "")
        Me.imageMasterImageList.Images.SetKeyName(154, "")
        Me.imageMasterImageList.Images.SetKeyName(155, "")
        Me.imageMasterImageList.Images.SetKeyName(156, "")
        Me.imageMasterImageList.Images.SetKeyName(157, "")
        Me.imageMasterImageList.Images.SetKeyName(158, "")
        Me.imageMasterImageList.Images.SetKeyName(159, "")
        Me.imageMasterImageList.Images.SetKeyName(160, "")
        Me.imageMasterImageList.Images.SetKeyName(161, "")
        Me.imageMasterImageList.Images.SetKeyName(162, "")
        Me.imageMasterImageList.Images.SetKeyName(163, "")
        Me.imageMasterImageList.Images.SetKeyName(164, "")
        Me.imageMasterImageList.Images.SetKeyName(165, "freqcount2_16Grey.ico")
        Me.imageMasterImageList.Images.SetKeyName(166, "")
        Me.imageMasterImageList.Images.SetKeyName(167, "")
        Me.imageMasterImageList.Images.SetKeyName(168, "")
        Me.imageMasterImageList.Images.SetKeyName(169, "")
        Me.imageMasterImageList.Images.SetKeyName(170, "")
        Me.imageMasterImageList.Images.SetKeyName(171, "")
        Me.imageMasterImageList.Images.SetKeyName(172, "")
        Me.imageMasterImageList.Images.SetKeyName(173, "")
        Me.imageMasterImageList.Images.SetKeyName(174, "")
        Me.imageMasterImageList.Images.SetKeyName(175, "")
        Me.imageMasterImageList.Images.SetKeyName(176, "")
        Me.imageMasterImageList.Images.SetKeyName(177, "")
        Me.imageMasterImageList.Images.SetKeyName(178, "")
        Me.imageMasterImageList.Images.SetKeyName(179, "")
        Me.imageMasterImageList.Images.SetKeyName(180, "")
        Me.imageMasterImageList.Images.SetKeyName(181, "")
        Me.imageMasterImageList.Images.SetKeyName(182, "")
        Me.imageMasterImageList.Images.SetKeyName(183, "")
        Me.imageMasterImageList.Images.SetKeyName(184, "")
        Me.imageMasterImageList.Images.SetKeyName(185, "")
        Me.imageMasterImageList.Images.SetKeyName(186, "")
        Me.imageMasterImageList.Images.SetKeyName(187, "")
        Me.imageMasterImageList.Images.SetKeyName(188, "")
        Me.imageMasterImageList.Images.SetKeyName(189, "")
        Me.imageMasterImageList.Images.SetKeyName(190, "")
        Me.imageMasterImageList.Images.SetKeyName(191, "")
        Me.imageMasterImageList.Images.SetKeyName(192, "")
        Me.imageMasterImageList.Images.SetKeyName(193, "")
        Me.imageMasterImageList.Images.SetKeyName(194, "")
        Me.imageMasterImageList.Images.SetKeyName(195, "")
        Me.imageMasterImageList.Images.SetKeyName(196, "")
        Me.imageMasterImageList.Images.SetKeyName(197, "")
        Me.imageMasterImageList.Images.SetKeyName(198, "")
        Me.imageMasterImageList.Images.SetKeyName(199, "")
        Me.imageMasterImageList.Images.SetKeyName(200, "")
        Me.imageMasterImageList.Images.SetKeyName(201, "")
        Me.imageMasterImageList.Images.SetKeyName(202, "")
        Me.imageMasterImageList.Images.SetKeyName(203, "")
        Me.imageMasterImageList.Images.SetKeyName(204, "")
        Me.imageMasterImageList.Images.SetKeyName(205, "")
        Me.imageMasterImageList.Images.SetKeyName(206, "")
        Me.imageMasterImageList.Images.SetKeyName(207, "DatabaseItemFind16_new.ico")
        Me.imageMasterImageList.Images.SetKeyName(208, "")
        Me.imageMasterImageList.Images.SetKeyName(209, "")
        Me.imageMasterImageList.Images.SetKeyName(210, "")
        Me.imageMasterImageList.Images.SetKeyName(211, "")
        Me.imageMasterImageList.Images.SetKeyName(212, "")
        Me.imageMasterImageList.Images.SetKeyName(213, "")
        Me.imageMasterImageList.Images.SetKeyName(214, "")
        Me.imageMasterImageList.Images.SetKeyName(215, "")
        Me.imageMasterImageList.Images.SetKeyName(216, "")
        Me.imageMasterImageList.Images.SetKeyName(217, "NoSlashTransparent16.ico")
        Me.imageMasterImageList.Images.SetKeyName(218, "company16.ico")
        Me.imageMasterImageList.Images.SetKeyName(219, "clubdb16.ico")
        Me.imageMasterImageList.Images.SetKeyName(220, "Default16.ico")
        Me.imageMasterImageList.Images.SetKeyName(221, "Find(new)16.ico")
        Me.imageMasterImageList.Images.SetKeyName(222, "Cash16.ico")
        Me.imageMasterImageList.Images.SetKeyName(223, "Contact16.ico")
        Me.imageMasterImageList.Images.SetKeyName(224, "ArticleCoOp16.ico")
        Me.imageMasterImageList.Images.SetKeyName(225, "rating16.ico")
        Me.imageMasterImageList.Images.SetKeyName(226, "Undo16New.ico")
        Me.imageMasterImageList.Images.SetKeyName(227, "Redo16New.ico")
        Me.imageMasterImageList.Images.SetKeyName(228, "DatabaseProperties16.ico")
        Me.imageMasterImageList.Images.SetKeyName(229, "EarphoneListen16.ico")
        Me.imageMasterImageList.Images.SetKeyName(230, "AllDatabases16.ico")
        Me.imageMasterImageList.Images.SetKeyName(231, "HandleList16.ico")
        Me.imageMasterImageList.Images.SetKeyName(232, "help1.ico")
        Me.imageMasterImageList.Images.SetKeyName(233, "EditTxt16.ico")
        Me.imageMasterImageList.Images.SetKeyName(234, "Metes16.ico")
        Me.imageMasterImageList.Images.SetKeyName(235, "choreodb16.ico")
        Me.imageMasterImageList.Images.SetKeyName(236, "csds16new.ico")
        Me.imageMasterImageList.Images.SetKeyName(237, "cog16.ico")
        Me.imageMasterImageList.Images.SetKeyName(238, "FindNumber16.ico")
        Me.imageMasterImageList.Images.SetKeyName(239, "label.ico")
        Me.imageMasterImageList.Images.SetKeyName(240, "MoveSeq16.ico")
        Me.imageMasterImageList.Images.SetKeyName(241, "FirstName16.ico")
        Me.imageMasterImageList.Images.SetKeyName(242, "LetterP16Yellow.ico")
        Me.imageMasterImageList.Images.SetKeyName(243, "LetterS16Yellow.ico")
        Me.imageMasterImageList.Images.SetKeyName(244, "PageSetupNewTwo16.ico")
        Me.imageMasterImageList.Images.SetKeyName(245, "Ping16.ico")
        Me.imageMasterImageList.Images.SetKeyName(246, "Bug16.ico")
        Me.imageMasterImageList.Images.SetKeyName(247, "layers16.ico")
        Me.imageMasterImageList.Images.SetKeyName(248, "Start16.ico")
        Me.imageMasterImageList.Images.SetKeyName(249, "Stop16.ico")
        Me.imageMasterImageList.Images.SetKeyName(250, "sd16.ico")
        Me.imageMasterImageList.Images.SetKeyName(251, "Tape4_32.ico")
        Me.imageMasterImageList.Images.SetKeyName(252, "Dart16.ico")
        Me.imageMasterImageList.Images.SetKeyName(253, "UploadToWeb16.ico")
        Me.imageMasterImageList.Images.SetKeyName(254, "SelectAll16.ico")
        Me.imageMasterImageList.Images.SetKeyName(255, "Exclamation16.ico")
        Me.imageMasterImageList.Images.SetKeyName(256, "ZoomDefault16Two.ico")
        Me.imageMasterImageList.Images.SetKeyName(257, "Metes16.ico")
        Me.imageMasterImageList.Images.SetKeyName(258, "Eyes16.ico")
        Me.imageMasterImageList.Images.SetKeyName(259, "RowCol16.ico")
        Me.imageMasterImageList.Images.SetKeyName(260, "CallExec16.ico")
        Me.imageMasterImageList.Images.SetKeyName(261, "FindMid16.ico")
        Me.imageMasterImageList.Images.SetKeyName(262, "Debug16_whiteBG.ico")
        Me.imageMasterImageList.Images.SetKeyName(263, "HoverTwo16.ico")
        Me.imageMasterImageList.Images.SetKeyName(264, "EditTitle16.ico")
        Me.imageMasterImageList.Images.SetKeyName(265, "Delta16.ico")
        Me.imageMasterImageList.Images.SetKeyName(266, "EditUse16.ico")
        Me.imageMasterImageList.Images.SetKeyName(267, "CompactUp.ico")
        Me.imageMasterImageList.Images.SetKeyName(268, "female16.ico")
        Me.imageMasterImageList.Images.SetKeyName(269, "male16.ico")
        Me.imageMasterImageList.Images.SetKeyName(270, "Lock16new.ico")
        '
        'PictureCsds32
        '
        Me.PictureCsds32.BackColor = System.Drawing.SystemColors.Control
        Me.PictureCsds32.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureCsds32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureCsds32.Image = CType(resources.GetObject("PictureCsds32.Image"), System.Drawing.Image)
        Me.PictureCsds32.Location = New System.Drawing.Point(11, 364)
        Me.PictureCsds32.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureCsds32.Name = "PictureCsds32"
        Me.PictureCsds32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureCsds32.Size = New System.Drawing.Size(43, 39)
        Me.PictureCsds32.TabIndex = 3
        Me.PictureCsds32.TabStop = False
        Me.PictureCsds32.Visible = False
        '
        'timerLoad
        '
        Me.timerLoad.Interval = 1
        '
        'timerTip
        '
        Me.timerTip.Interval = 1
        '
        'ImageListViewUpDown
        '
        Me.ImageListViewUpDown.ImageStream = CType(resources.GetObject("ImageListViewUpDown.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListViewUpDown.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageListViewUpDown.Images.SetKeyName(0, "")
        Me.ImageListViewUpDown.Images.SetKeyName(1, "")
        '
        'lblCurrentlyProcessing
        '
        Me.lblCurrentlyProcessing.AutoSize = True
        Me.lblCurrentlyProcessing.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentlyProcessing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentlyProcessing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentlyProcessing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentlyProcessing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentlyProcessing.Location = New System.Drawing.Point(339, 364)
        Me.lblCurrentlyProcessing.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentlyProcessing.Name = "lblCurrentlyProcessing"
        Me.lblCurrentlyProcessing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentlyProcessing.Size = New System.Drawing.Size(180, 22)
        Me.lblCurrentlyProcessing.TabIndex = 8
        Me.lblCurrentlyProcessing.Text = "lblCurrentlyProcessing"
        Me.lblCurrentlyProcessing.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInProgress
        '
        Me.lblInProgress.AutoSize = True
        Me.lblInProgress.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblInProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInProgress.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblInProgress.Location = New System.Drawing.Point(339, 335)
        Me.lblInProgress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInProgress.Name = "lblInProgress"
        Me.lblInProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInProgress.Size = New System.Drawing.Size(109, 22)
        Me.lblInProgress.TabIndex = 7
        Me.lblInProgress.Text = "lblInProgress"
        Me.lblInProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInProgress.Visible = False
        '
        'imageBackground
        '
        Me.imageBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.imageBackground.Location = New System.Drawing.Point(699, 228)
        Me.imageBackground.Margin = New System.Windows.Forms.Padding(4)
        Me.imageBackground.Name = "imageBackground"
        Me.imageBackground.Size = New System.Drawing.Size(167, 89)
        Me.imageBackground.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imageBackground.TabIndex = 23
        Me.imageBackground.TabStop = False
        '
        'Toolbar1
        '
        Me.Toolbar1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Toolbar1.Location = New System.Drawing.Point(12, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(1, 0)
        Me.Toolbar1.TabIndex = 26
        Me.Toolbar1.Text = "ToolStrip1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.popupSetBackgroundPicture, Me.popupClearBackgroundPicture, Me.ToolStripMenuItem15, Me.popupSizeModeStretchImage, Me.popupSizeModeZoom})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(246, 106)
        '
        'popupSetBackgroundPicture
        '
        Me.popupSetBackgroundPicture.Name = "popupSetBackgroundPicture"
        Me.popupSetBackgroundPicture.Size = New System.Drawing.Size(245, 24)
        Me.popupSetBackgroundPicture.Text = "Set background picture..."
        '
        'popupClearBackgroundPicture
        '
        Me.popupClearBackgroundPicture.Name = "popupClearBackgroundPicture"
        Me.popupClearBackgroundPicture.Size = New System.Drawing.Size(245, 24)
        Me.popupClearBackgroundPicture.Text = "Clear background picture"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(242, 6)
        '
        'popupSizeModeStretchImage
        '
        Me.popupSizeModeStretchImage.Name = "popupSizeModeStretchImage"
        Me.popupSizeModeStretchImage.Size = New System.Drawing.Size(245, 24)
        Me.popupSizeModeStretchImage.Text = "Stretch Image"
        '
        'popupSizeModeZoom
        '
        Me.popupSizeModeZoom.Name = "popupSizeModeZoom"
        Me.popupSizeModeZoom.Size = New System.Drawing.Size(245, 24)
        Me.popupSizeModeZoom.Text = "Zoom"
        '
        'GridHiddenToLoadFtt
        '
        Me.GridHiddenToLoadFtt.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridHiddenToLoadFtt.Location = New System.Drawing.Point(184, 346)
        Me.GridHiddenToLoadFtt.LookAndFeel.SkinName = "Seven Classic"
        Me.GridHiddenToLoadFtt.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridHiddenToLoadFtt.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridHiddenToLoadFtt.MainView = Me.GridView1
        Me.GridHiddenToLoadFtt.Margin = New System.Windows.Forms.Padding(4)
        Me.GridHiddenToLoadFtt.Name = "GridHiddenToLoadFtt"
        Me.GridHiddenToLoadFtt.Size = New System.Drawing.Size(112, 71)
        Me.GridHiddenToLoadFtt.TabIndex = 57
        Me.GridHiddenToLoadFtt.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        Me.GridHiddenToLoadFtt.Visible = False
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
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.GridControl = Me.GridHiddenToLoadFtt
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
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
        Me.InProgressControl1.Location = New System.Drawing.Point(135, 335)
        Me.InProgressControl1.LowerText = ""
        Me.InProgressControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.InProgressControl1.Name = "InProgressControl1"
        Me.InProgressControl1.Size = New System.Drawing.Size(409, 124)
        Me.InProgressControl1.TabIndex = 58
        Me.InProgressControl1.Visible = False
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(163, 578)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 41)
        Me.MusicControl1.TabIndex = 59
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(205, 519)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 62
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'chkWinampDebug
        '
        Me.chkWinampDebug.AutoSize = True
        Me.chkWinampDebug.Location = New System.Drawing.Point(11, 131)
        Me.chkWinampDebug.Name = "chkWinampDebug"
        Me.chkWinampDebug.Size = New System.Drawing.Size(144, 21)
        Me.chkWinampDebug.TabIndex = 63
        Me.chkWinampDebug.Text = "<WinAmp Debug>"
        Me.chkWinampDebug.UseVisualStyleBackColor = True
        Me.chkWinampDebug.Visible = False
        '
        'ImageListPlayers
        '
        Me.ImageListPlayers.ImageStream = CType(resources.GetObject("ImageListPlayers.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPlayers.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPlayers.Images.SetKeyName(0, "WindowsApi32.ico")
        Me.ImageListPlayers.Images.SetKeyName(1, "Winamp32.ico")
        Me.ImageListPlayers.Images.SetKeyName(2, "DirectShow32.ico")
        Me.ImageListPlayers.Images.SetKeyName(3, "mediaplayer32new.ico")
        '
        'Toolbar2
        '
        Me.Toolbar2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Toolbar2.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Toolbar2.Location = New System.Drawing.Point(4, 30)
        Me.Toolbar2.Name = "Toolbar2"
        Me.Toolbar2.Size = New System.Drawing.Size(1, 0)
        Me.Toolbar2.TabIndex = 64
        Me.Toolbar2.Text = "ToolStrip1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(843, 670)
        Me.Controls.Add(Me.Toolbar2)
        Me.Controls.Add(Me.chkWinampDebug)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.lblPortableDrive)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.GridHiddenToLoadFtt)
        Me.Controls.Add(Me.InProgressControl1)
        Me.Controls.Add(Me.panelCurrentUserName)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.PanelRevision)
        Me.Controls.Add(Me.PictureMicrophone32)
        Me.Controls.Add(Me.PictureCsds32)
        Me.Controls.Add(Me.lblCurrentlyProcessing)
        Me.Controls.Add(Me.lblInProgress)
        Me.Controls.Add(Me.imageBackground)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(153, 89)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ellavan Square Dance System"
        Me.popupUserName.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.PanelRevision.ResumeLayout(False)
        Me.PanelRevision.PerformLayout()
        Me.panelCurrentUserName.ResumeLayout(False)
        Me.panelCurrentUserName.PerformLayout()
        CType(Me.PictureMicrophone32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureCsds32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridHiddenToLoadFtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
