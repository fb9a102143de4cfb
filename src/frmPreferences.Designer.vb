Partial Friend Class frmPreferences
    Inherits System.Windows.Forms.Form

    Private FormInitIpFlag As Boolean = True
    Private FormatChangedFlag As Boolean = False
    Private SaveCurTabFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private CurrentDancerNumber As Integer = 1
    Private CurrentTab As Integer = -1
    Private SaveFolderOutput As String = String.Empty
    Private SaveFolderTemp As String = String.Empty
    Private SaveFolderCueSheet As String = String.Empty
    Private SaveFolderLyrics As String = String.Empty
    Private SaveFolderMp3 As String = String.Empty
    Private SaveFolderDocument As String = String.Empty
    Private LocalTipTimerRec(1) As clsTipTimer.TipTimerRecord
    Private OrigPdfFillColor(8) As System.Drawing.Color
    Private OrigPdfTextColor(8) As System.Drawing.Color

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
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
    Public WithEvents chkResetActives As System.Windows.Forms.CheckBox
    Public WithEvents chkTryCenter4 As System.Windows.Forms.CheckBox
    Public WithEvents lblHelpCallExecution As System.Windows.Forms.Label
    Public WithEvents PanelCallExecution As System.Windows.Forms.Panel
    Public WithEvents chkDanceViewShowFormationWindow As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewConfirmRemove As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewConfirmUse As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewNumLockOff As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewHighlightRow As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewEnableDragDrop As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewCueSheetsOnlyForSC As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewCueSheetsNeverToForeground As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewNoCueSheetsForPatter As System.Windows.Forms.CheckBox
    Public WithEvents chkDanceViewAfterShuffleSetIndexToOne As System.Windows.Forms.CheckBox
    Public WithEvents PanelCallFromScreen As System.Windows.Forms.Panel
    Public WithEvents optSampleRadioButton As System.Windows.Forms.RadioButton
    Public WithEvents lblCfsUsedSeqsBackground As System.Windows.Forms.Label
    Public WithEvents lblColorHtmlListBack As System.Windows.Forms.Label
    Public WithEvents lblSampleHeader As System.Windows.Forms.Label
    Public WithEvents lblColorPlaylistMode As System.Windows.Forms.Label
    Public WithEvents lblColorTextHighlight As System.Windows.Forms.Label
    Public WithEvents PanelColors1 As System.Windows.Forms.Panel
    Public WithEvents txtNYearsSeq As System.Windows.Forms.TextBox
    Public WithEvents chkDateFormatDate As System.Windows.Forms.CheckBox
    Public WithEvents chkDateFormatLocation As System.Windows.Forms.CheckBox
    Public WithEvents chkDateFormatGroup As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents lblNYearsHelp As System.Windows.Forms.Label
    Public WithEvents lblNYear As System.Windows.Forms.Label
    Public WithEvents PanelDates As System.Windows.Forms.Panel
    Public WithEvents txtMainWindowBackground As System.Windows.Forms.TextBox
    Public WithEvents chkUsePopUpForFacing As System.Windows.Forms.CheckBox
    Public WithEvents chkPromptForExitProgram As System.Windows.Forms.CheckBox
    Public WithEvents imageMainWindowBackground As System.Windows.Forms.PictureBox
    Public WithEvents lblMainWindowBackground As System.Windows.Forms.Label
    Public WithEvents PanelDisplay As System.Windows.Forms.Panel
    Public WithEvents chkWinampOpenNewWay As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicShowSpecialEvents As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicShowRpm As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicNormalizeBalance As System.Windows.Forms.CheckBox
    Public WithEvents comboNSecBefore As System.Windows.Forms.ComboBox
    Public WithEvents txtWinampPathname As System.Windows.Forms.TextBox
    Public WithEvents chkMusicMain As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicMuteOff As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicMaxVolume As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicMuteOn As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicDelayAndPlay As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicHideMixerErrors As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicShowPlayerInTaskbar As System.Windows.Forms.CheckBox
    Public WithEvents lblNSecBefore As System.Windows.Forms.Label
    Public WithEvents lblWinAmpHelp As System.Windows.Forms.Label
    Public WithEvents ImageOptOutputWinamp As System.Windows.Forms.PictureBox
    Public WithEvents lblWinampPathnameHeader As System.Windows.Forms.Label
    Public WithEvents PanelMusic1 As System.Windows.Forms.Panel
    Public WithEvents chkCueSheetsRtfTwoColumns As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicMaximizeCueSheet As System.Windows.Forms.CheckBox
    Public WithEvents chkCueSheetsUseRtf As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicRatingNumericOnly As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicNotifyAddToQuickList As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicDoNotSaveTempoChanges As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicShowSingerBarIfPatter As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicDefaultLoopUseAlways As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicUseGenreProseNames As System.Windows.Forms.CheckBox
End Class
