Partial Class frmMusicQuicklist
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdAddToQueue As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As csds2.InProgressControl
    Friend WithEvents NowPlayingControl1 As csds2.NowPlayingControl
    Friend WithEvents MusicControl1 As csds2.MusicControl
    Friend WithEvents mnuPopupComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupRemoveFromGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupMusicQueueAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdListen As System.Windows.Forms.Button

    Public WithEvents panelFilterButton As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuFilterButton As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilterButtonEditCaption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonSetToGridFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonSwap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterButtonInvoke As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
End Class
