Partial Friend Class frmPreferences
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreferences))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCheckNow = New System.Windows.Forms.Button()
		Me.cmdChangeListenPlayer = New System.Windows.Forms.Button()
		Me.cmdChangeMusicPlayer = New System.Windows.Forms.Button()
		Me.cmdChangeMusicHistorySeconds = New System.Windows.Forms.Button()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.PanelCallFromScreen = New System.Windows.Forms.Panel()
		Me.chkDanceViewUseListToSelect = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewConfirmHold = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewLoadOnlyOnDemand = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewAutoPositionFormationWindow = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewShowFormationWindow = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewConfirmRemove = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewConfirmUse = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewNumLockOff = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewHighlightRow = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewEnableDragDrop = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewCueSheetsOnlyForSC = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewCueSheetsNeverToForeground = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewNoCueSheetsForPatter = New System.Windows.Forms.CheckBox()
		Me.chkDanceViewAfterShuffleSetIndexToOne = New System.Windows.Forms.CheckBox()
		Me.PanelColors1 = New System.Windows.Forms.Panel()
		Me.lblCfsHeldSeqsBackground = New System.Windows.Forms.Label()
		Me.cmdColorValue7 = New System.Windows.Forms.Button()
		Me.cmdColorsGrid = New System.Windows.Forms.Button()
		Me.cmdColorsToolbar = New System.Windows.Forms.Button()
		Me.lblCfsUsedSeqsBackground = New System.Windows.Forms.Label()
		Me.lblColorTextHighlight = New System.Windows.Forms.Label()
		Me.ToolbarSample = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.btn2 = New System.Windows.Forms.ToolStripButton()
		Me.cmdColorsDefaultAll = New System.Windows.Forms.Button()
		Me.optSampleRadioButton = New System.Windows.Forms.RadioButton()
		Me.cmdColorValue0 = New System.Windows.Forms.Button()
		Me.cmdColorValue2 = New System.Windows.Forms.Button()
		Me.cmdColorValue5 = New System.Windows.Forms.Button()
		Me.cmdColorValue6 = New System.Windows.Forms.Button()
		Me.lblColorHtmlListBack = New System.Windows.Forms.Label()
		Me.lblSampleHeader = New System.Windows.Forms.Label()
		Me.lblColorPlaylistMode = New System.Windows.Forms.Label()
		Me.PanelDates = New System.Windows.Forms.Panel()
		Me.lblDateExample = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtNYearsDanceEdit = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtNYearsSeq = New System.Windows.Forms.TextBox()
		Me.lblNYearsHelp = New System.Windows.Forms.Label()
		Me.lblNYear = New System.Windows.Forms.Label()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.chkDateFormatDate = New System.Windows.Forms.CheckBox()
		Me.chkDateFormatLocation = New System.Windows.Forms.CheckBox()
		Me.chkDateFormatGroup = New System.Windows.Forms.CheckBox()
		Me.comboFormatDate = New System.Windows.Forms.ComboBox()
		Me.lblDateExampleHeader = New System.Windows.Forms.Label()
		Me.lblFormatDate = New System.Windows.Forms.Label()
		Me.TreeView1 = New System.Windows.Forms.TreeView()
		Me.PanelDisplay = New System.Windows.Forms.Panel()
		Me.imageMainWindowBackground = New System.Windows.Forms.PictureBox()
		Me.txtMainWindowBackground = New System.Windows.Forms.TextBox()
		Me.cmdBrowseMainWindowBackground = New System.Windows.Forms.Button()
		Me.chkUsePopUpForFacing = New System.Windows.Forms.CheckBox()
		Me.chkPromptForExitProgram = New System.Windows.Forms.CheckBox()
		Me.lblMainWindowBackground = New System.Windows.Forms.Label()
		Me.PanelMusic1 = New System.Windows.Forms.Panel()
		Me.GroupBoxEx1 = New GroupBoxEx()
		Me.chkMusicMuteOff = New System.Windows.Forms.CheckBox()
		Me.chkMusicConfirmIfAlreadyPlaying = New System.Windows.Forms.CheckBox()
		Me.chkMusicMaxVolume = New System.Windows.Forms.CheckBox()
		Me.chkMusicPromptIfInQuickList = New System.Windows.Forms.CheckBox()
		Me.chkMusicNormalizeBalance = New System.Windows.Forms.CheckBox()
		Me.chkMusicShowSpecialEvents = New System.Windows.Forms.CheckBox()
		Me.chkMusicMain = New System.Windows.Forms.CheckBox()
		Me.chkMusicMuteOn = New System.Windows.Forms.CheckBox()
		Me.chkMusicHideMixerErrors = New System.Windows.Forms.CheckBox()
		Me.chkMusicShowPlayerInTaskbar = New System.Windows.Forms.CheckBox()
		Me.comboNSecDelay = New System.Windows.Forms.ComboBox()
		Me.lblNSecDelay = New System.Windows.Forms.Label()
		Me.comboNSecBefore = New System.Windows.Forms.ComboBox()
		Me.chkMusicDelayAndPlay = New System.Windows.Forms.CheckBox()
		Me.lblNSecBefore = New System.Windows.Forms.Label()
		Me.chkMusicShowRpm = New System.Windows.Forms.CheckBox()
		Me.chkWinampOpenNewWay = New System.Windows.Forms.CheckBox()
		Me.cmdWinampDefault = New System.Windows.Forms.Button()
		Me.cmdWinampBrowse = New System.Windows.Forms.Button()
		Me.txtWinampPathname = New System.Windows.Forms.TextBox()
		Me.cmdWinampPlayer = New System.Windows.Forms.Button()
		Me.lblWinAmpHelp = New System.Windows.Forms.Label()
		Me.ImageOptOutputWinamp = New System.Windows.Forms.PictureBox()
		Me.lblWinampPathnameHeader = New System.Windows.Forms.Label()
		Me.PanelMusic2 = New System.Windows.Forms.Panel()
		Me.GroupBoxMusicCueSheets = New GroupBoxEx()
		Me.chkMusicMaximizeCueSheet = New System.Windows.Forms.CheckBox()
		Me.chkCueSheetsDoNotShowIfPatter = New System.Windows.Forms.CheckBox()
		Me.chkCueSheetsUseRtf = New System.Windows.Forms.CheckBox()
		Me.chkCueSheetsRtfTwoColumns = New System.Windows.Forms.CheckBox()
		Me.chkMusicDefaultLoopUseNever = New System.Windows.Forms.CheckBox()
		Me.chkMusicNotifyAddToQuickList = New System.Windows.Forms.CheckBox()
		Me.chkMusicDoNotSaveTempoChanges = New System.Windows.Forms.CheckBox()
		Me.chkMusicDefaultLoopUseAlways = New System.Windows.Forms.CheckBox()
		Me.chkMusicNotifyAddToMusicQueue = New System.Windows.Forms.CheckBox()
		Me.chkMusicRatingNumericOnly = New System.Windows.Forms.CheckBox()
		Me.chkMusicShowSingerBarIfPatter = New System.Windows.Forms.CheckBox()
		Me.chkMusicUseGenreProseNames = New System.Windows.Forms.CheckBox()
		Me.PanelSequences = New System.Windows.Forms.Panel()
		Me.chkSeqEditGraphicsConfirmRemoveFromList = New System.Windows.Forms.CheckBox()
		Me.comboSortBy = New System.Windows.Forms.ComboBox()
		Me.cmdSeqColorsAndFonts = New System.Windows.Forms.Button()
		Me.lblSortBy = New System.Windows.Forms.Label()
		Me.chkSeqConsistentCapitalization = New System.Windows.Forms.CheckBox()
		Me.chkSeqConsistentFormatting = New System.Windows.Forms.CheckBox()
		Me.chkSeqAddToDanceConfirm = New System.Windows.Forms.CheckBox()
		Me.chkSeqDisplayDifficultyMedium = New System.Windows.Forms.CheckBox()
		Me.chkSeqEditGraphicsConfirmClear = New System.Windows.Forms.CheckBox()
		Me.PanelTimerParent = New System.Windows.Forms.Panel()
		Me.GroupBoxTimerBreak = New GroupBoxEx()
		Me.cmdTimerBreakFileTest = New System.Windows.Forms.Button()
		Me.lblMinutes1 = New System.Windows.Forms.Label()
		Me.cmdTimerBreakBrowse = New System.Windows.Forms.Button()
		Me.lblWhenElapsed1 = New System.Windows.Forms.Label()
		Me.UpDownSecondsBreak = New System.Windows.Forms.NumericUpDown()
		Me.lblSeconds1 = New System.Windows.Forms.Label()
		Me.UpDownMinutesBreak = New System.Windows.Forms.NumericUpDown()
		Me.lblColon1 = New System.Windows.Forms.Label()
		Me.cmdTimerBreakBeepTest = New System.Windows.Forms.Button()
		Me.lblBreakTimerMusicTitle = New System.Windows.Forms.Label()
		Me.chkBreakTimerBlink = New System.Windows.Forms.CheckBox()
		Me.chkBreakTimerPlayFile = New System.Windows.Forms.CheckBox()
		Me.chkBreakTimerPlayLoadedMusic = New System.Windows.Forms.CheckBox()
		Me.chkBreakTimerBeep = New System.Windows.Forms.CheckBox()
		Me.GroupBoxTimerTip = New GroupBoxEx()
		Me.cmdTimerTipFileTest = New System.Windows.Forms.Button()
		Me.UpDownMinutesTip = New System.Windows.Forms.NumericUpDown()
		Me.cmdTimerTipBrowse = New System.Windows.Forms.Button()
		Me.lblWhenElapsed0 = New System.Windows.Forms.Label()
		Me.UpDownSecondsTip = New System.Windows.Forms.NumericUpDown()
		Me.lblColon0 = New System.Windows.Forms.Label()
		Me.lblSeconds0 = New System.Windows.Forms.Label()
		Me.cmdTimerTipBeepTest = New System.Windows.Forms.Button()
		Me.lblMinutes0 = New System.Windows.Forms.Label()
		Me.chkTipTimerBlink = New System.Windows.Forms.CheckBox()
		Me.lblTipTimerMusicTitle = New System.Windows.Forms.Label()
		Me.chkTipTimerBeep = New System.Windows.Forms.CheckBox()
		Me.chkTipTimerPlayFile = New System.Windows.Forms.CheckBox()
		Me.chkStartTipTimerUponPlay = New System.Windows.Forms.CheckBox()
		Me.lblTimerHelp = New System.Windows.Forms.Label()
		Me.PanelWeb = New System.Windows.Forms.Panel()
		Me.chkWebUseInlineImages = New System.Windows.Forms.CheckBox()
		Me.chkWebConvertSlashes = New System.Windows.Forms.CheckBox()
		Me.chkWebConvertSpaces = New System.Windows.Forms.CheckBox()
		Me.PanelMiscellaneous = New System.Windows.Forms.Panel()
		Me.cmdHelpPortableDrive = New System.Windows.Forms.Button()
		Me.chkRtfInsertUseClipboard = New System.Windows.Forms.CheckBox()
		Me.lblGlobalPrinterName = New System.Windows.Forms.Label()
		Me.cmdPrinterName = New System.Windows.Forms.Button()
		Me.txtPrintedLineWidth = New System.Windows.Forms.TextBox()
		Me.chkRunFromPortableDrive = New System.Windows.Forms.CheckBox()
		Me.cmdRatings = New System.Windows.Forms.Button()
		Me.lblPrintedLineWidthHelp = New System.Windows.Forms.Label()
		Me.lblPrintedLineWidth = New System.Windows.Forms.Label()
		Me.PanelCallExecution = New System.Windows.Forms.Panel()
		Me.chkHexPreferBoxes = New System.Windows.Forms.CheckBox()
		Me.chkCheckForGratuitousConcept = New System.Windows.Forms.CheckBox()
		Me.chkCheckForIllegalCall = New System.Windows.Forms.CheckBox()
		Me.chkResetActives = New System.Windows.Forms.CheckBox()
		Me.chkTryCenter4 = New System.Windows.Forms.CheckBox()
		Me.lblHelpCallExecution = New System.Windows.Forms.Label()
		Me.GroupBoxFonts = New System.Windows.Forms.GroupBox()
		Me.cmdFontCueSheets = New System.Windows.Forms.Button()
		Me.cmdFontLyrics = New System.Windows.Forms.Button()
		Me.cmdFontSdFormations = New System.Windows.Forms.Button()
		Me.GroupBoxFolders = New System.Windows.Forms.GroupBox()
		Me.cmdFolderUndoDefaultAll = New System.Windows.Forms.Button()
		Me.cmdDocumentFolderBrowse = New System.Windows.Forms.Button()
		Me.txtDocumentFolder = New System.Windows.Forms.TextBox()
		Me.lblTempAbout5 = New System.Windows.Forms.Label()
		Me.lblDocumentFolder = New System.Windows.Forms.Label()
		Me.cmdFoldersDefaultAll = New System.Windows.Forms.Button()
		Me.cmdLyricsFolderBrowse = New System.Windows.Forms.Button()
		Me.txtLyricsFolder = New System.Windows.Forms.TextBox()
		Me.txtCueSheetFolder = New System.Windows.Forms.TextBox()
		Me.cmdCueSheetFolderBrowse = New System.Windows.Forms.Button()
		Me.txtMp3Folder = New System.Windows.Forms.TextBox()
		Me.cmdMp3FolderBrowse = New System.Windows.Forms.Button()
		Me.cmdOutputFolderBrowse = New System.Windows.Forms.Button()
		Me.txtOutputFolder = New System.Windows.Forms.TextBox()
		Me.txtTempFolder = New System.Windows.Forms.TextBox()
		Me.cmdTempFolderBrowse = New System.Windows.Forms.Button()
		Me.lblTempAbout3 = New System.Windows.Forms.Label()
		Me.lblTempAbout2 = New System.Windows.Forms.Label()
		Me.lblTempAbout1 = New System.Windows.Forms.Label()
		Me.lblCueSheetFolder = New System.Windows.Forms.Label()
		Me.lblMp3Folder = New System.Windows.Forms.Label()
		Me.lblOutputFolder = New System.Windows.Forms.Label()
		Me.lblTempFolder = New System.Windows.Forms.Label()
		Me.lblTempAbout0 = New System.Windows.Forms.Label()
		Me.lblLyricsFolder = New System.Windows.Forms.Label()
		Me.GroupBoxDancers = New System.Windows.Forms.GroupBox()
		Me.chkPdfColorCodeCorners = New System.Windows.Forms.CheckBox()
		Me.NumericUpDownSmall = New System.Windows.Forms.NumericUpDown()
		Me.NumericUpDownNormal = New System.Windows.Forms.NumericUpDown()
		Me.PictureSmall = New System.Windows.Forms.PictureBox()
		Me.PictureNormal = New System.Windows.Forms.PictureBox()
		Me.TrackBarSmall = New System.Windows.Forms.TrackBar()
		Me.TrackBarNormal = New System.Windows.Forms.TrackBar()
		Me.chkPdfDoubleWidth = New System.Windows.Forms.CheckBox()
		Me.PictureHidden = New System.Windows.Forms.PictureBox()
		Me.GroupBoxColorScheme = New System.Windows.Forms.GroupBox()
		Me.cmdPictureColorScheme0 = New System.Windows.Forms.Button()
		Me.cmdPictureColorScheme1 = New System.Windows.Forms.Button()
		Me.cmdPictureColorScheme2 = New System.Windows.Forms.Button()
		Me.cmdPictureColorScheme3 = New System.Windows.Forms.Button()
		Me.Picture1 = New System.Windows.Forms.PictureBox()
		Me.cmdDancerSizeDefault = New System.Windows.Forms.Button()
		Me.cmdPictureColor0 = New System.Windows.Forms.Button()
		Me.cmdPictureColor1 = New System.Windows.Forms.Button()
		Me.cmdPictureColor2 = New System.Windows.Forms.Button()
		Me.cmdPictureColor3 = New System.Windows.Forms.Button()
		Me.cmdPictureColor4 = New System.Windows.Forms.Button()
		Me.cmdPictureColor5 = New System.Windows.Forms.Button()
		Me.cmdNumericColor0 = New System.Windows.Forms.Button()
		Me.cmdNumericColor1 = New System.Windows.Forms.Button()
		Me.cmdNumericColor2 = New System.Windows.Forms.Button()
		Me.cmdNumericColor3 = New System.Windows.Forms.Button()
		Me.cmdNumericColor4 = New System.Windows.Forms.Button()
		Me.cmdNumericColor5 = New System.Windows.Forms.Button()
		Me.cmdDancerColorReset = New System.Windows.Forms.Button()
		Me.chkPdfInvertNose = New System.Windows.Forms.CheckBox()
		Me.cmdPictureColor6 = New System.Windows.Forms.Button()
		Me.cmdPictureColor7 = New System.Windows.Forms.Button()
		Me.cmdNumericColor6 = New System.Windows.Forms.Button()
		Me.cmdNumericColor7 = New System.Windows.Forms.Button()
		Me.Label210 = New System.Windows.Forms.Label()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.lblLargeDancer = New System.Windows.Forms.Label()
		Me.lblSmallDancer = New System.Windows.Forms.Label()
		Me.lblSectionHeader = New System.Windows.Forms.Label()
		Me.PanelProgramUpdates = New System.Windows.Forms.Panel()
		Me.cmdHelpHowToUpgrade = New System.Windows.Forms.Button()
		Me.ComboBoxCheckForUpdates = New System.Windows.Forms.ComboBox()
		Me.lblCheckForUpdates = New System.Windows.Forms.Label()
		Me.lblCmpStopHeader = New System.Windows.Forms.Label()
		Me.cmdCmpStopFore = New System.Windows.Forms.Button()
		Me.cmdColorsMusicPlayerDefaultAll = New System.Windows.Forms.Button()
		Me.lblCmpStopSample = New System.Windows.Forms.Label()
		Me.PanelColors2 = New System.Windows.Forms.Panel()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.PanelCmpFadeSample = New System.Windows.Forms.Panel()
		Me.lblCmpFadeSample = New System.Windows.Forms.Label()
		Me.PanelCmpPauseSample = New System.Windows.Forms.Panel()
		Me.lblCmpPauseSample = New System.Windows.Forms.Label()
		Me.PanelCmpPlaySample = New System.Windows.Forms.Panel()
		Me.lblCmpPlaySample = New System.Windows.Forms.Label()
		Me.PanelCmpStopSample = New System.Windows.Forms.Panel()
		Me.cmdCmpFadeBack = New System.Windows.Forms.Button()
		Me.cmdCmpPauseBack = New System.Windows.Forms.Button()
		Me.cmdCmpPlayBack = New System.Windows.Forms.Button()
		Me.cmdCmpFadeFore = New System.Windows.Forms.Button()
		Me.cmdCmpPauseFore = New System.Windows.Forms.Button()
		Me.cmdCmpPlayFore = New System.Windows.Forms.Button()
		Me.cmdCmpStopBack = New System.Windows.Forms.Button()
		Me.lblCmpSample = New System.Windows.Forms.Label()
		Me.lblCmpBackground = New System.Windows.Forms.Label()
		Me.lblCmpForeground = New System.Windows.Forms.Label()
		Me.lblCmpFadeHeader = New System.Windows.Forms.Label()
		Me.lblCmpPauseHeader = New System.Windows.Forms.Label()
		Me.lblCmpPlayHeader = New System.Windows.Forms.Label()
		Me.lblCmpState = New System.Windows.Forms.Label()
		Me.PanelSd = New System.Windows.Forms.Panel()
		Me.chkSdIgnoreParseErrors = New System.Windows.Forms.CheckBox()
		Me.chkSdRenderFormations = New System.Windows.Forms.CheckBox()
		Me.chkSdFormationUseColor = New System.Windows.Forms.CheckBox()
		Me.PanelMusic3 = New System.Windows.Forms.Panel()
		Me.ComboMusicPlayerSize = New System.Windows.Forms.ComboBox()
		Me.lblMusicPlayerSize = New System.Windows.Forms.Label()
		Me.lblListenPlayerPlayer = New System.Windows.Forms.Label()
		Me.lblMusicPlayerPlayer = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.TabPage3 = New System.Windows.Forms.TabPage()
		Me.TabPage4 = New System.Windows.Forms.TabPage()
		Me.TabPage5 = New System.Windows.Forms.TabPage()
		Me.TabPage6 = New System.Windows.Forms.TabPage()
		Me.TabPage7 = New System.Windows.Forms.TabPage()
		Me.TabPage8 = New System.Windows.Forms.TabPage()
		Me.TabPage9 = New System.Windows.Forms.TabPage()
		Me.TabPage10 = New System.Windows.Forms.TabPage()
		Me.TabPage11 = New System.Windows.Forms.TabPage()
		Me.TabPage12 = New System.Windows.Forms.TabPage()
		Me.TabPage13 = New System.Windows.Forms.TabPage()
		Me.TabPage14 = New System.Windows.Forms.TabPage()
		Me.TabPage15 = New System.Windows.Forms.TabPage()
		Me.TabPage16 = New System.Windows.Forms.TabPage()
		Me.TabPage17 = New System.Windows.Forms.TabPage()
		Me.TabPage18 = New System.Windows.Forms.TabPage()
		Me.TabPage19 = New System.Windows.Forms.TabPage()
		Me.PanelMusic4 = New System.Windows.Forms.Panel()
		Me.cmdMusicPreviewFont = New System.Windows.Forms.Button()
		Me.GroupBoxEx2 = New GroupBoxEx()
		Me.chkMusicHistoryDoNotAddIfPlaylist = New System.Windows.Forms.CheckBox()
		Me.chkMusicHistoryMoreThanNSec = New System.Windows.Forms.CheckBox()
		Me.PanelSectionHeader = New System.Windows.Forms.Panel()
		Me.cmdHelp = New System.Windows.Forms.Button()
		Me.PanelOuter = New System.Windows.Forms.Panel()
		Me.PanelCallFromScreen.SuspendLayout()
		Me.PanelColors1.SuspendLayout()
		Me.ToolbarSample.SuspendLayout()
		Me.PanelDates.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.PanelDisplay.SuspendLayout()
		CType(Me.imageMainWindowBackground, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelMusic1.SuspendLayout()
		Me.GroupBoxEx1.SuspendLayout()
		CType(Me.ImageOptOutputWinamp, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelMusic2.SuspendLayout()
		Me.GroupBoxMusicCueSheets.SuspendLayout()
		Me.PanelSequences.SuspendLayout()
		Me.PanelTimerParent.SuspendLayout()
		Me.GroupBoxTimerBreak.SuspendLayout()
		CType(Me.UpDownSecondsBreak, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.UpDownMinutesBreak, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBoxTimerTip.SuspendLayout()
		CType(Me.UpDownMinutesTip, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.UpDownSecondsTip, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelWeb.SuspendLayout()
		Me.PanelMiscellaneous.SuspendLayout()
		Me.PanelCallExecution.SuspendLayout()
		Me.GroupBoxFonts.SuspendLayout()
		Me.GroupBoxFolders.SuspendLayout()
		Me.GroupBoxDancers.SuspendLayout()
		CType(Me.NumericUpDownSmall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NumericUpDownNormal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureSmall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureNormal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TrackBarSmall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TrackBarNormal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureHidden, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBoxColorScheme.SuspendLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelProgramUpdates.SuspendLayout()
		Me.PanelColors2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.PanelCmpFadeSample.SuspendLayout()
		Me.PanelCmpPauseSample.SuspendLayout()
		Me.PanelCmpPlaySample.SuspendLayout()
		Me.PanelCmpStopSample.SuspendLayout()
		Me.PanelSd.SuspendLayout()
		Me.PanelMusic3.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TabPage2.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		Me.TabPage4.SuspendLayout()
		Me.TabPage5.SuspendLayout()
		Me.TabPage6.SuspendLayout()
		Me.TabPage7.SuspendLayout()
		Me.TabPage8.SuspendLayout()
		Me.TabPage9.SuspendLayout()
		Me.TabPage10.SuspendLayout()
		Me.TabPage11.SuspendLayout()
		Me.TabPage12.SuspendLayout()
		Me.TabPage13.SuspendLayout()
		Me.TabPage14.SuspendLayout()
		Me.TabPage15.SuspendLayout()
		Me.TabPage16.SuspendLayout()
		Me.TabPage17.SuspendLayout()
		Me.TabPage18.SuspendLayout()
		Me.TabPage19.SuspendLayout()
		Me.PanelMusic4.SuspendLayout()
		Me.GroupBoxEx2.SuspendLayout()
		Me.PanelSectionHeader.SuspendLayout()
		Me.PanelOuter.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCheckNow
		'
		Me.cmdCheckNow.Location = New System.Drawing.Point(309, 58)
		Me.cmdCheckNow.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCheckNow.Name = "cmdCheckNow"
		Me.cmdCheckNow.Size = New System.Drawing.Size(244, 28)
		Me.cmdCheckNow.TabIndex = 241
		Me.cmdCheckNow.Text = "Upgrade program from web"
		Me.ToolTip1.SetToolTip(Me.cmdCheckNow, "Check for program update right now")
		Me.cmdCheckNow.UseVisualStyleBackColor = True
		'
		'cmdChangeListenPlayer
		'
		Me.cmdChangeListenPlayer.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChangeListenPlayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChangeListenPlayer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdChangeListenPlayer.Location = New System.Drawing.Point(446, 74)
		Me.cmdChangeListenPlayer.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdChangeListenPlayer.Name = "cmdChangeListenPlayer"
		Me.cmdChangeListenPlayer.Size = New System.Drawing.Size(33, 31)
		Me.cmdChangeListenPlayer.TabIndex = 149
		Me.cmdChangeListenPlayer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdChangeListenPlayer, "Change Listen player type")
		Me.cmdChangeListenPlayer.UseVisualStyleBackColor = False
		'
		'cmdChangeMusicPlayer
		'
		Me.cmdChangeMusicPlayer.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChangeMusicPlayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChangeMusicPlayer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdChangeMusicPlayer.Location = New System.Drawing.Point(445, 32)
		Me.cmdChangeMusicPlayer.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdChangeMusicPlayer.Name = "cmdChangeMusicPlayer"
		Me.cmdChangeMusicPlayer.Size = New System.Drawing.Size(33, 31)
		Me.cmdChangeMusicPlayer.TabIndex = 150
		Me.cmdChangeMusicPlayer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdChangeMusicPlayer, "Change Music player type")
		Me.cmdChangeMusicPlayer.UseVisualStyleBackColor = False
		'
		'cmdChangeMusicHistorySeconds
		'
		Me.cmdChangeMusicHistorySeconds.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChangeMusicHistorySeconds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChangeMusicHistorySeconds.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdChangeMusicHistorySeconds.Location = New System.Drawing.Point(394, 36)
		Me.cmdChangeMusicHistorySeconds.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdChangeMusicHistorySeconds.Name = "cmdChangeMusicHistorySeconds"
		Me.cmdChangeMusicHistorySeconds.Size = New System.Drawing.Size(33, 31)
		Me.cmdChangeMusicHistorySeconds.TabIndex = 242
		Me.cmdChangeMusicHistorySeconds.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdChangeMusicHistorySeconds, "Change number of seconds")
		Me.cmdChangeMusicHistorySeconds.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(4, 503)
		Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(108, 31)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.Text = " &Close"
		Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'PanelCallFromScreen
		'
		Me.PanelCallFromScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewUseListToSelect)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewConfirmHold)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewLoadOnlyOnDemand)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewAutoPositionFormationWindow)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewShowFormationWindow)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewConfirmRemove)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewConfirmUse)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewNumLockOff)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewHighlightRow)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewEnableDragDrop)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewCueSheetsOnlyForSC)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewCueSheetsNeverToForeground)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewNoCueSheetsForPatter)
		Me.PanelCallFromScreen.Controls.Add(Me.chkDanceViewAfterShuffleSetIndexToOne)
		Me.PanelCallFromScreen.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelCallFromScreen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelCallFromScreen.Location = New System.Drawing.Point(8, 8)
		Me.PanelCallFromScreen.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelCallFromScreen.Name = "PanelCallFromScreen"
		Me.PanelCallFromScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelCallFromScreen.Size = New System.Drawing.Size(941, 475)
		Me.PanelCallFromScreen.TabIndex = 0
		'
		'chkDanceViewUseListToSelect
		'
		Me.chkDanceViewUseListToSelect.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewUseListToSelect.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewUseListToSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewUseListToSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewUseListToSelect.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 395)
		Me.chkDanceViewUseListToSelect.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewUseListToSelect.Name = "chkDanceViewUseListToSelect"
		Me.chkDanceViewUseListToSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewUseListToSelect.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewUseListToSelect.TabIndex = TAB_SEQUENCES
		Me.chkDanceViewUseListToSelect.Text = "Normal display - use list to select frame"
		Me.chkDanceViewUseListToSelect.UseVisualStyleBackColor = False
		'
		'chkDanceViewConfirmHold
		'
		Me.chkDanceViewConfirmHold.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewConfirmHold.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewConfirmHold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewConfirmHold.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewConfirmHold.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 66)
		Me.chkDanceViewConfirmHold.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewConfirmHold.Name = "chkDanceViewConfirmHold"
		Me.chkDanceViewConfirmHold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewConfirmHold.Size = New System.Drawing.Size(460, 21)
		Me.chkDanceViewConfirmHold.TabIndex = 2
		Me.chkDanceViewConfirmHold.Text = "Confirm 'Hold Sequence'"
		Me.chkDanceViewConfirmHold.UseVisualStyleBackColor = False
		'
		'chkDanceViewLoadOnlyOnDemand
		'
		Me.chkDanceViewLoadOnlyOnDemand.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewLoadOnlyOnDemand.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewLoadOnlyOnDemand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewLoadOnlyOnDemand.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewLoadOnlyOnDemand.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 336)
		Me.chkDanceViewLoadOnlyOnDemand.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewLoadOnlyOnDemand.Name = "chkDanceViewLoadOnlyOnDemand"
		Me.chkDanceViewLoadOnlyOnDemand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewLoadOnlyOnDemand.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewLoadOnlyOnDemand.TabIndex = TAB_MISCELLANEOUS
		Me.chkDanceViewLoadOnlyOnDemand.Text = "Cue sheets and Lyrics - load only on demand (press C or V)"
		Me.chkDanceViewLoadOnlyOnDemand.UseVisualStyleBackColor = False
		'
		'chkDanceViewAutoPositionFormationWindow
		'
		Me.chkDanceViewAutoPositionFormationWindow.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewAutoPositionFormationWindow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewAutoPositionFormationWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewAutoPositionFormationWindow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewAutoPositionFormationWindow.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 156)
		Me.chkDanceViewAutoPositionFormationWindow.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewAutoPositionFormationWindow.Name = "chkDanceViewAutoPositionFormationWindow"
		Me.chkDanceViewAutoPositionFormationWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewAutoPositionFormationWindow.Size = New System.Drawing.Size(556, 21)
		Me.chkDanceViewAutoPositionFormationWindow.TabIndex = 5
		Me.chkDanceViewAutoPositionFormationWindow.Text = "Auto position formation window"
		Me.chkDanceViewAutoPositionFormationWindow.UseVisualStyleBackColor = False
		'
		'chkDanceViewShowFormationWindow
		'
		Me.chkDanceViewShowFormationWindow.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewShowFormationWindow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewShowFormationWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewShowFormationWindow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewShowFormationWindow.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 126)
		Me.chkDanceViewShowFormationWindow.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewShowFormationWindow.Name = "chkDanceViewShowFormationWindow"
		Me.chkDanceViewShowFormationWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewShowFormationWindow.Size = New System.Drawing.Size(556, 21)
		Me.chkDanceViewShowFormationWindow.TabIndex = 4
		Me.chkDanceViewShowFormationWindow.Text = "Show formation window when highlighting current row"
		Me.chkDanceViewShowFormationWindow.UseVisualStyleBackColor = False
		'
		'chkDanceViewConfirmRemove
		'
		Me.chkDanceViewConfirmRemove.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewConfirmRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewConfirmRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewConfirmRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewConfirmRemove.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 6)
		Me.chkDanceViewConfirmRemove.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewConfirmRemove.Name = "chkDanceViewConfirmRemove"
		Me.chkDanceViewConfirmRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewConfirmRemove.Size = New System.Drawing.Size(460, 21)
		Me.chkDanceViewConfirmRemove.TabIndex = 0
		Me.chkDanceViewConfirmRemove.Text = "Confirm 'Remove Sequence'"
		Me.chkDanceViewConfirmRemove.UseVisualStyleBackColor = False
		'
		'chkDanceViewConfirmUse
		'
		Me.chkDanceViewConfirmUse.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewConfirmUse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewConfirmUse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewConfirmUse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewConfirmUse.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 36)
		Me.chkDanceViewConfirmUse.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewConfirmUse.Name = "chkDanceViewConfirmUse"
		Me.chkDanceViewConfirmUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewConfirmUse.Size = New System.Drawing.Size(460, 21)
		Me.chkDanceViewConfirmUse.TabIndex = 1
		Me.chkDanceViewConfirmUse.Text = "Confirm 'Use Sequence'"
		Me.chkDanceViewConfirmUse.UseVisualStyleBackColor = False
		'
		'chkDanceViewNumLockOff
		'
		Me.chkDanceViewNumLockOff.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewNumLockOff.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewNumLockOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewNumLockOff.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewNumLockOff.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 186)
		Me.chkDanceViewNumLockOff.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewNumLockOff.Name = "chkDanceViewNumLockOff"
		Me.chkDanceViewNumLockOff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewNumLockOff.Size = New System.Drawing.Size(684, 21)
		Me.chkDanceViewNumLockOff.TabIndex = 6
		Me.chkDanceViewNumLockOff.Text = "Set NumLock = OFF when 'Call from Screen' is displayed"
		Me.chkDanceViewNumLockOff.UseVisualStyleBackColor = False
		'
		'chkDanceViewHighlightRow
		'
		Me.chkDanceViewHighlightRow.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewHighlightRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewHighlightRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewHighlightRow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewHighlightRow.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 96)
		Me.chkDanceViewHighlightRow.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewHighlightRow.Name = "chkDanceViewHighlightRow"
		Me.chkDanceViewHighlightRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewHighlightRow.Size = New System.Drawing.Size(460, 21)
		Me.chkDanceViewHighlightRow.TabIndex = 3
		Me.chkDanceViewHighlightRow.Text = "Highlight current row within sequence"
		Me.chkDanceViewHighlightRow.UseVisualStyleBackColor = False
		'
		'chkDanceViewEnableDragDrop
		'
		Me.chkDanceViewEnableDragDrop.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewEnableDragDrop.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewEnableDragDrop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewEnableDragDrop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewEnableDragDrop.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 216)
		Me.chkDanceViewEnableDragDrop.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewEnableDragDrop.Name = "chkDanceViewEnableDragDrop"
		Me.chkDanceViewEnableDragDrop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewEnableDragDrop.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewEnableDragDrop.TabIndex = 7
		Me.chkDanceViewEnableDragDrop.Text = "Enable Drag+Drop to move sequences"
		Me.chkDanceViewEnableDragDrop.UseVisualStyleBackColor = False
		'
		'chkDanceViewCueSheetsOnlyForSC
		'
		Me.chkDanceViewCueSheetsOnlyForSC.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewCueSheetsOnlyForSC.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewCueSheetsOnlyForSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewCueSheetsOnlyForSC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewCueSheetsOnlyForSC.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 246)
		Me.chkDanceViewCueSheetsOnlyForSC.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewCueSheetsOnlyForSC.Name = "chkDanceViewCueSheetsOnlyForSC"
		Me.chkDanceViewCueSheetsOnlyForSC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewCueSheetsOnlyForSC.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewCueSheetsOnlyForSC.TabIndex = 8
		Me.chkDanceViewCueSheetsOnlyForSC.Text = "Cue sheets - only bring to foreground for 'Singers (Sng)' and 'Rounds (Rnd)'"
		Me.chkDanceViewCueSheetsOnlyForSC.UseVisualStyleBackColor = False
		'
		'chkDanceViewCueSheetsNeverToForeground
		'
		Me.chkDanceViewCueSheetsNeverToForeground.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewCueSheetsNeverToForeground.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewCueSheetsNeverToForeground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewCueSheetsNeverToForeground.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewCueSheetsNeverToForeground.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 276)
		Me.chkDanceViewCueSheetsNeverToForeground.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewCueSheetsNeverToForeground.Name = "chkDanceViewCueSheetsNeverToForeground"
		Me.chkDanceViewCueSheetsNeverToForeground.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewCueSheetsNeverToForeground.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewCueSheetsNeverToForeground.TabIndex = 9
		Me.chkDanceViewCueSheetsNeverToForeground.Text = "Cue sheets - never bring to foreground"
		Me.chkDanceViewCueSheetsNeverToForeground.UseVisualStyleBackColor = False
		'
		'chkDanceViewNoCueSheetsForPatter
		'
		Me.chkDanceViewNoCueSheetsForPatter.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewNoCueSheetsForPatter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewNoCueSheetsForPatter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewNoCueSheetsForPatter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewNoCueSheetsForPatter.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 306)
		Me.chkDanceViewNoCueSheetsForPatter.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewNoCueSheetsForPatter.Name = "chkDanceViewNoCueSheetsForPatter"
		Me.chkDanceViewNoCueSheetsForPatter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewNoCueSheetsForPatter.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewNoCueSheetsForPatter.TabIndex = TAB_MUSIC1
		Me.chkDanceViewNoCueSheetsForPatter.Text = "Cue sheets and Lyrics - never load for 'Patter (Pat)'"
		Me.chkDanceViewNoCueSheetsForPatter.UseVisualStyleBackColor = False
		'
		'chkDanceViewAfterShuffleSetIndexToOne
		'
		Me.chkDanceViewAfterShuffleSetIndexToOne.BackColor = System.Drawing.Color.Transparent
		Me.chkDanceViewAfterShuffleSetIndexToOne.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDanceViewAfterShuffleSetIndexToOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDanceViewAfterShuffleSetIndexToOne.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDanceViewAfterShuffleSetIndexToOne.Location = New System.Drawing.Point(DEFAULT_SIZE_DANCER_LARGE, 366)
		Me.chkDanceViewAfterShuffleSetIndexToOne.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDanceViewAfterShuffleSetIndexToOne.Name = "chkDanceViewAfterShuffleSetIndexToOne"
		Me.chkDanceViewAfterShuffleSetIndexToOne.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDanceViewAfterShuffleSetIndexToOne.Size = New System.Drawing.Size(695, 21)
		Me.chkDanceViewAfterShuffleSetIndexToOne.TabIndex = 12
		Me.chkDanceViewAfterShuffleSetIndexToOne.Text = "After shuffle, set current sequence to first item in frame"
		Me.chkDanceViewAfterShuffleSetIndexToOne.UseVisualStyleBackColor = False
		'
		'PanelColors1
		'
		Me.PanelColors1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PanelColors1.Controls.Add(Me.lblCfsHeldSeqsBackground)
		Me.PanelColors1.Controls.Add(Me.cmdColorValue7)
		Me.PanelColors1.Controls.Add(Me.cmdColorsGrid)
		Me.PanelColors1.Controls.Add(Me.cmdColorsToolbar)
		Me.PanelColors1.Controls.Add(Me.lblCfsUsedSeqsBackground)
		Me.PanelColors1.Controls.Add(Me.lblColorTextHighlight)
		Me.PanelColors1.Controls.Add(Me.ToolbarSample)
		Me.PanelColors1.Controls.Add(Me.cmdColorsDefaultAll)
		Me.PanelColors1.Controls.Add(Me.optSampleRadioButton)
		Me.PanelColors1.Controls.Add(Me.cmdColorValue0)
		Me.PanelColors1.Controls.Add(Me.cmdColorValue2)
		Me.PanelColors1.Controls.Add(Me.cmdColorValue5)
		Me.PanelColors1.Controls.Add(Me.cmdColorValue6)
		Me.PanelColors1.Controls.Add(Me.lblColorHtmlListBack)
		Me.PanelColors1.Controls.Add(Me.lblSampleHeader)
		Me.PanelColors1.Controls.Add(Me.lblColorPlaylistMode)
		Me.PanelColors1.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelColors1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelColors1.Location = New System.Drawing.Point(8, 8)
		Me.PanelColors1.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelColors1.Name = "PanelColors1"
		Me.PanelColors1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelColors1.Size = New System.Drawing.Size(941, 356)
		Me.PanelColors1.TabIndex = 41
		'
		'lblCfsHeldSeqsBackground
		'
		Me.lblCfsHeldSeqsBackground.BackColor = System.Drawing.Color.Transparent
		Me.lblCfsHeldSeqsBackground.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCfsHeldSeqsBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCfsHeldSeqsBackground.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCfsHeldSeqsBackground.Location = New System.Drawing.Point(76, 195)
		Me.lblCfsHeldSeqsBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblCfsHeldSeqsBackground.Name = "lblCfsHeldSeqsBackground"
		Me.lblCfsHeldSeqsBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCfsHeldSeqsBackground.Size = New System.Drawing.Size(481, 18)
		Me.lblCfsHeldSeqsBackground.TabIndex = 268
		Me.lblCfsHeldSeqsBackground.Text = "Call from Screen - Held Sequences - background "
		'
		'cmdColorValue7
		'
		Me.cmdColorValue7.BackColor = System.Drawing.SystemColors.Control
		Me.cmdColorValue7.Location = New System.Drawing.Point(32, 190)
		Me.cmdColorValue7.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdColorValue7.Name = "cmdColorValue7"
		Me.cmdColorValue7.Size = New System.Drawing.Size(33, 28)
		Me.cmdColorValue7.TabIndex = 267
		Me.cmdColorValue7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdColorValue7.UseVisualStyleBackColor = False
		'
		'cmdColorsGrid
		'
		Me.cmdColorsGrid.BackColor = System.Drawing.SystemColors.Control
		Me.cmdColorsGrid.Location = New System.Drawing.Point(79, 281)
		Me.cmdColorsGrid.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdColorsGrid.Name = "cmdColorsGrid"
		Me.cmdColorsGrid.Size = New System.Drawing.Size(108, 31)
		Me.cmdColorsGrid.TabIndex = 266
		Me.cmdColorsGrid.Text = "Grids"
		Me.cmdColorsGrid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdColorsGrid.UseVisualStyleBackColor = False
		'
		'cmdColorsToolbar
		'
		Me.cmdColorsToolbar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdColorsToolbar.Location = New System.Drawing.Point(79, 238)
		Me.cmdColorsToolbar.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdColorsToolbar.Name = "cmdColorsToolbar"
		Me.cmdColorsToolbar.Size = New System.Drawing.Size(108, 31)
		Me.cmdColorsToolbar.TabIndex = 265
		Me.cmdColorsToolbar.Text = "Toolbars"
		Me.cmdColorsToolbar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdColorsToolbar.UseVisualStyleBackColor = False
		'
		'lblCfsUsedSeqsBackground
		'
		Me.lblCfsUsedSeqsBackground.BackColor = System.Drawing.Color.Transparent
		Me.lblCfsUsedSeqsBackground.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCfsUsedSeqsBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCfsUsedSeqsBackground.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCfsUsedSeqsBackground.Location = New System.Drawing.Point(76, 155)
		Me.lblCfsUsedSeqsBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblCfsUsedSeqsBackground.Name = "lblCfsUsedSeqsBackground"
		Me.lblCfsUsedSeqsBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCfsUsedSeqsBackground.Size = New System.Drawing.Size(481, 18)
		Me.lblCfsUsedSeqsBackground.TabIndex = 257
		Me.lblCfsUsedSeqsBackground.Text = "Call from Screen - Used Sequences - background "
		'
		'lblColorTextHighlight
		'
		Me.lblColorTextHighlight.BackColor = System.Drawing.Color.Transparent
		Me.lblColorTextHighlight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColorTextHighlight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColorTextHighlight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColorTextHighlight.Location = New System.Drawing.Point(76, 36)
		Me.lblColorTextHighlight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblColorTextHighlight.Name = "lblColorTextHighlight"
		Me.lblColorTextHighlight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColorTextHighlight.Size = New System.Drawing.Size(412, 21)
		Me.lblColorTextHighlight.TabIndex = 42
		Me.lblColorTextHighlight.Text = "Selected Check Boxes and Radio Buttons"
		'
		'ToolbarSample
		'
		Me.ToolbarSample.CanOverflow = False
		Me.ToolbarSample.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolbarSample.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolbarSample.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.btn2})
		Me.ToolbarSample.Location = New System.Drawing.Point(569, 233)
		Me.ToolbarSample.Name = "ToolbarSample"
		Me.ToolbarSample.Size = New System.Drawing.Size(49, 25)
		Me.ToolbarSample.TabIndex = 262
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
		'
		'btn2
		'
		Me.btn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
		Me.btn2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btn2.Name = "btn2"
		Me.btn2.Size = New System.Drawing.Size(23, 22)
		'
		'cmdColorsDefaultAll
		'
		Me.cmdColorsDefaultAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdColorsDefaultAll.Location = New System.Drawing.Point(79, 367)
		Me.cmdColorsDefaultAll.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdColorsDefaultAll.Name = "cmdColorsDefaultAll"
		Me.cmdColorsDefaultAll.Size = New System.Drawing.Size(108, 31)
		Me.cmdColorsDefaultAll.TabIndex = 258
		Me.cmdColorsDefaultAll.Text = "Default All"
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
		InitializeComponentPart6()
		InitializeComponentPart7()
	End Sub
#End Region
End Class
