Partial Class frmSeqView
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicHistoryList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashWIW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusic As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewDef As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashVV As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashView1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHandlesToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
    Public WithEvents chkStar As System.Windows.Forms.CheckBox
    Public WithEvents comboDifficulty As System.Windows.Forms.ComboBox
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents lblDifficulty As System.Windows.Forms.Label
    Public WithEvents lblRating As System.Windows.Forms.Label
    Public WithEvents GroupBoxSeqAttributes As System.Windows.Forms.GroupBox
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents lblNumLines As System.Windows.Forms.Label
    Public WithEvents lblTimer As System.Windows.Forms.Label
    Public WithEvents lblSdFormat As System.Windows.Forms.Label
    Public WithEvents lblParse As System.Windows.Forms.Label
    Public WithEvents lblDateStr As System.Windows.Forms.Label

End Class
