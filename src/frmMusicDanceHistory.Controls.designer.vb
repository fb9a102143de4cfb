Partial Class frmMusicDanceHistory
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents cmdListen As System.Windows.Forms.Button
    Friend WithEvents NowPlayingControl1 As NowPlayingControl
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents MusicControl1 As MusicControl
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdAddToQueue As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Public WithEvents panelCurrentItem As System.Windows.Forms.Panel
    Public WithEvents lblCurrentItem As System.Windows.Forms.Label
    Public WithEvents lblCurrentLabelAndRec As System.Windows.Forms.Label
    Public WithEvents lblArtist As System.Windows.Forms.Label
    Public WithEvents lblCurrentComments As System.Windows.Forms.Label
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents panelCheckboxes As System.Windows.Forms.Panel
    Public WithEvents chkCloseWindowWhenLoaded As System.Windows.Forms.CheckBox
    Public WithEvents lblHelp As System.Windows.Forms.Label
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashArfff As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddGridToQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuShortReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRemoveItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIOQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectNone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectInvert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusic As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCsdsMusicPlayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIQO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSquareCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQQT As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicQuickList As System.Windows.Forms.ToolStripMenuItem

End Class
