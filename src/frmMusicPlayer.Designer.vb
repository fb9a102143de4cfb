Partial Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    Private DoNotConfirmMusicLoopDefaultFlag As Boolean = False
    Private SkipSuperfluousStopAndRewindFlag As Boolean = False
    Private DirectShowWasOpenedFlag As Boolean = False
    Private FormLoadIpFlag As Boolean = True
    Private FormClosingIpFlag As Boolean = False
    Private MarkerLoadIpFlag As Boolean = False
    Private MeActivateIpFlag As Boolean = False
    Private MeLoadIpFlag As Boolean = True
    Private WinampFixIssueFtt As Boolean = True
    Private MusicLoad2IpFlag As Boolean = False
    Private NeedToMeActivateFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private UnloadIpFlag As Boolean = False
    Private UpdateLoopTextIpFlag As Boolean = False
    Private UpdatePlayerTypeIpFlag As Boolean = False
    Private WinampKeepCurrentFlag As Boolean = False
    Private BpmTime(128) As Double
    Private OkayToUpdateHscrlVolumeFlag As Boolean = False
    Private TrackPosIsBeingScrolledFlag As Boolean = False
    Private TriedLoadingPathname As String = String.Empty
    Private PreviousStatusInd As Integer = 2
    Private COLOR_OMC As Color = HtmlRoutX.ColorFromHtmlColorStr("#FFC0FF")
    Private COLOR_FIG As Color = HtmlRoutX.ColorFromHtmlColorStr("#FFFFC0")
    Private TB(12) As Integer
    Private TC(6) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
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
    Public WithEvents TimerFadeOut As System.Windows.Forms.Timer
    Public WithEvents TimerLoopReset As System.Windows.Forms.Timer
    Public WithEvents TimerScrollUpdate As System.Windows.Forms.Timer
    Public WithEvents TimerWinampGetDuration As System.Windows.Forms.Timer
    Public WithEvents TimerWinampFindPlugIn As System.Windows.Forms.Timer
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents lblRating As System.Windows.Forms.Label
    Public WithEvents panelRating As System.Windows.Forms.Panel
    Public WithEvents lblDisplay As System.Windows.Forms.Label
    Public WithEvents lblLoadFrom As System.Windows.Forms.Label
    Public WithEvents PanelLoad As System.Windows.Forms.Panel
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents hscrlPitch As System.Windows.Forms.HScrollBar
    Public WithEvents lblHeaderPitch As System.Windows.Forms.Label
    Public WithEvents lblPitch As System.Windows.Forms.Label
    Public WithEvents PanelSubControlPitch As System.Windows.Forms.Panel
    Public WithEvents lblVolumeHelp As System.Windows.Forms.Label
    Public WithEvents PanelSubControlHelp As System.Windows.Forms.Panel
    Public WithEvents hscrlBalance As System.Windows.Forms.HScrollBar
    Public WithEvents lblBalance As System.Windows.Forms.Label
    Public WithEvents lblHeaderBalance As System.Windows.Forms.Label
    Public WithEvents PanelSubControlBalance As System.Windows.Forms.Panel
    Public WithEvents hscrlVolume As System.Windows.Forms.HScrollBar
    Public WithEvents lblVolume As System.Windows.Forms.Label
    Public WithEvents lblHeaderVolume As System.Windows.Forms.Label
    Public WithEvents PanelSubControlVolume As System.Windows.Forms.Panel
    Public WithEvents lblTempo As System.Windows.Forms.Label
    Public WithEvents lblHeaderTempo As System.Windows.Forms.Label
    Public WithEvents lblNoBpm As System.Windows.Forms.Label
    Public WithEvents lblNoPlugIn As System.Windows.Forms.Label
    Public WithEvents PanelSubControlTempo As System.Windows.Forms.Panel
    Public WithEvents lblPlugIn As System.Windows.Forms.Label
    Public WithEvents lblBpmValue2 As System.Windows.Forms.Label
    Public WithEvents lblBpmUnits2 As System.Windows.Forms.Label
    Public WithEvents PanelControls As System.Windows.Forms.Panel
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents chkMusicNormalizeBalance As System.Windows.Forms.CheckBox
    Public WithEvents chkMixerMute As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicMaxVolume As System.Windows.Forms.CheckBox
    Public WithEvents hscrlOverallTempo As System.Windows.Forms.HScrollBar
    Public WithEvents lblOverallTempo As System.Windows.Forms.Label
    Public WithEvents GroupBoxOverallTempo As System.Windows.Forms.GroupBox
    Public WithEvents imageMute As System.Windows.Forms.PictureBox
    Public WithEvents imageNotMute As System.Windows.Forms.PictureBox
    Public WithEvents lblMixerVolumeHeader As System.Windows.Forms.Label
    Public WithEvents imageSpeakerLeft As System.Windows.Forms.PictureBox
    Public WithEvents imageSpeakerRight As System.Windows.Forms.PictureBox
    Public WithEvents lblWaveVolumeHeader As System.Windows.Forms.Label
    Public WithEvents PanelMixer As System.Windows.Forms.Panel
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
End Class
