Partial Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuDashItAllAnyway As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuToolsReplaceFolderName As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolDashIIWW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuToolsConvertRelative As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsConvertAbsolute As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsFilePathnames As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsCompareTwoFolders As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashFU As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuToolsFindDupLabelAndNum As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashArf As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuToolsClearFlags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsSetFlags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsSetRating As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashWWQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIEEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents lblCurrentComments As System.Windows.Forms.Label
    Public WithEvents lblArtist As System.Windows.Forms.Label
    Public WithEvents lblCurrentLabelAndRec As System.Windows.Forms.Label
    Public WithEvents lblCurrentItem As System.Windows.Forms.Label
    Public WithEvents panelCurrentItem As System.Windows.Forms.Panel
    Public WithEvents timerEdit As System.Windows.Forms.Timer
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblUniqueId As System.Windows.Forms.Label
End Class
