Partial Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdLoadFromFile As System.Windows.Forms.Button
    Public WithEvents cmdHistoryLoad As System.Windows.Forms.Button
    Public WithEvents cmdQuickLoad As System.Windows.Forms.Button
    Public WithEvents cmdLoadFromDatabase As System.Windows.Forms.Button
    Public WithEvents cmdMusicReset As System.Windows.Forms.Button
    Public WithEvents cmdFadeOut As System.Windows.Forms.Button
    Public WithEvents cmdRewind As System.Windows.Forms.Button
    Public WithEvents cmdMusicQueue As System.Windows.Forms.Button
    Public WithEvents cmdSpecialEvents As System.Windows.Forms.Button
    Public WithEvents cmdLyrics As System.Windows.Forms.Button
    Public WithEvents cmdCueSheet As System.Windows.Forms.Button
    Friend WithEvents cmdMixerTab As System.Windows.Forms.Button
    Public WithEvents cmdWindowsMixer As System.Windows.Forms.Button
    Public WithEvents cmdAudioDevice As System.Windows.Forms.Button
    Public WithEvents cmdBpmClear As System.Windows.Forms.Button
    Public WithEvents cmdShowPosition As System.Windows.Forms.Button
    Public WithEvents cmdDefaultLoop As System.Windows.Forms.Button
    Public WithEvents cmdResetLoopValues As System.Windows.Forms.Button
    Public WithEvents cmdTestLoop As System.Windows.Forms.Button
    Public WithEvents cmdClearLoop As System.Windows.Forms.Button
    Public WithEvents cmdMarkerClearAll As System.Windows.Forms.Button
    Public WithEvents cmdMarkerJumpTo As System.Windows.Forms.Button
    Public WithEvents cmdMarkerPlayFrom As System.Windows.Forms.Button
    Public WithEvents cmdPause As System.Windows.Forms.Button
    Public WithEvents cmdPlay As System.Windows.Forms.Button
    Public WithEvents cmdDelayBeforePlay As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStop As System.Windows.Forms.Button
    Friend WithEvents cmdTimerSettings As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartTip As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartBreak As System.Windows.Forms.Button
    Public WithEvents cmdCurrentPlayer As System.Windows.Forms.Button
    Friend WithEvents TrackBarMixerVolume As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarTrackPos As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarWaveVolume As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarWaveBalance As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarHeight As System.Windows.Forms.TrackBar
    Friend WithEvents UdLoopStart3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UdLoopStart2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UdLoopStart1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UdLoopStart0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UdLoopEnd3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UdLoopEnd2 As System.Windows.Forms.NumericUpDown
End Class
