Partial Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    Public WithEvents lblMusicTitleHidden As System.Windows.Forms.Label
    Public WithEvents lblComments As System.Windows.Forms.Label
    Public WithEvents lblLabelAndNumber As System.Windows.Forms.Label
    Public WithEvents imageCurrentPlayer As System.Windows.Forms.PictureBox
    Public WithEvents lblMusicTitle As System.Windows.Forms.Label
    Public WithEvents lblRhythmAndPhase As System.Windows.Forms.Label
    Public WithEvents panelMediaPlayer As System.Windows.Forms.Panel
    Public WithEvents lblFlags As System.Windows.Forms.Label
    Public WithEvents lblHelpWinampPlugIn As System.Windows.Forms.Label
    Public WithEvents lblNoMusicFileIsLoaded As System.Windows.Forms.Label
End Class
