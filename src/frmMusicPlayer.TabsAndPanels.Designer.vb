Imports DevExpress.XtraEditors
Partial Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    Public WithEvents panelSpinLoopStart As System.Windows.Forms.Panel
    Public WithEvents txtLoopStartTime As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtLoopEndTime As System.Windows.Forms.MaskedTextBox
    Public WithEvents panelSpinLoopEnd As System.Windows.Forms.Panel
    Public WithEvents lblWinampLoops As System.Windows.Forms.Label
    Public WithEvents lblLoopEndHeader As System.Windows.Forms.Label
    Public WithEvents lblLoopStartHeader As System.Windows.Forms.Label
    Public WithEvents PanelLoop As System.Windows.Forms.Panel
    Public WithEvents TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents optOutputDirectShow As System.Windows.Forms.RadioButton
    Public WithEvents optOutputWinamp As System.Windows.Forms.RadioButton
    Public WithEvents optOutputWindowsApi As System.Windows.Forms.RadioButton
    Public WithEvents ImageOptOutputDirectShow As System.Windows.Forms.PictureBox
    Public WithEvents lblOptOutputDirectShow As System.Windows.Forms.Label
    Public WithEvents lblRecommendedPlayer As System.Windows.Forms.Label
    Public WithEvents lblOutputFrom As System.Windows.Forms.Label
    Public WithEvents ImageOptOutputWinamp As System.Windows.Forms.PictureBox
    Public WithEvents lblOptOutputWinamp As System.Windows.Forms.Label
    Public WithEvents ImageOptOutputWindowsApi As System.Windows.Forms.PictureBox
    Public WithEvents lblOptOutputWindowsApi As System.Windows.Forms.Label
    Public WithEvents PanelTabPlayer As System.Windows.Forms.Panel
    Public WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents comboMaxBpmIndex As System.Windows.Forms.ComboBox
    Public WithEvents lblBpmInstructions As System.Windows.Forms.Label
    Public WithEvents lblBpmHeader As System.Windows.Forms.Label
    Public WithEvents lblBpmPressK As System.Windows.Forms.Label
    Public WithEvents lblBpmConsecutiveBeats As System.Windows.Forms.Label
    Public WithEvents lblBpmIp As System.Windows.Forms.Label
    Public WithEvents PanelBpm As System.Windows.Forms.Panel
    Public WithEvents TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents PanelMarkers As System.Windows.Forms.Panel
    Public WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents PanelTimerControl As System.Windows.Forms.Panel
    Public WithEvents lblTimer As System.Windows.Forms.Label
    Public WithEvents panelTimer As System.Windows.Forms.Panel
    Public WithEvents lblTempoWithoutBpm As System.Windows.Forms.Label
    Public WithEvents lblCurrentBpmUnits As System.Windows.Forms.Label
    Public WithEvents lblCurrentBpmValue As System.Windows.Forms.Label
    Public WithEvents panelEffectiveBpm As System.Windows.Forms.Panel
    Public WithEvents lblPlayerStatus As System.Windows.Forms.Label
    Public WithEvents lblPlayerTime As System.Windows.Forms.Label
    Public WithEvents panelPlayerStatus As System.Windows.Forms.Panel
    Public WithEvents lblColorBarCloser As System.Windows.Forms.Label
    Public WithEvents lblColorBarIV As System.Windows.Forms.Label
    Public WithEvents lblColorBarIII As System.Windows.Forms.Label
    Public WithEvents lblColorBarMiddle As System.Windows.Forms.Label
    Public WithEvents lblColorBarII As System.Windows.Forms.Label
    Public WithEvents lblColorBarI As System.Windows.Forms.Label
    Public WithEvents lblColorBarOpener As System.Windows.Forms.Label
    Public WithEvents panelShowMarkers As System.Windows.Forms.Panel
    Public WithEvents lblPlaylistActive As System.Windows.Forms.Label
    Public WithEvents panelPlayer As System.Windows.Forms.Panel
    Public WithEvents chkAutoLoop As System.Windows.Forms.CheckBox
    Public WithEvents Toolbar2 As System.Windows.Forms.ToolStrip
    Public WithEvents lblCurrentRpmUnits As System.Windows.Forms.Label
    Public WithEvents lblCurrentRpmValue As System.Windows.Forms.Label
    Public WithEvents panelRpm As System.Windows.Forms.Panel
    Public WithEvents lblChoreographerAndYear As System.Windows.Forms.Label
    Public WithEvents lblDuration As System.Windows.Forms.Label

End Class
