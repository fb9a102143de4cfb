Partial Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuEditSelectInvert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditTop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCsdsMusicPlayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOWO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSquareCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQOO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicHistoryList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicSpecialEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQOIQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusic As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuListViewList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOAOAO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQTRI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents lblCurrentComments As System.Windows.Forms.Label
    Public WithEvents lblArtist As System.Windows.Forms.Label
    Public WithEvents lblCurrentLabelAndRec As System.Windows.Forms.Label
    Public WithEvents lblCurrentItem As System.Windows.Forms.Label
    Public WithEvents panelCurrentItem As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents chkCloseWindowWhenLoaded As System.Windows.Forms.CheckBox
    Public WithEvents panelCheckboxes As System.Windows.Forms.Panel
End Class
