Partial Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdAddToQueue As System.Windows.Forms.Button
    Friend WithEvents MusicControl1 As MusicControl
    Friend WithEvents NowPlayingControl1 As NowPlayingControl
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupQuickListAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupMusicQueueAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents mnuLoadMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdListen As System.Windows.Forms.Button
    Public WithEvents panelFilterButton As System.Windows.Forms.Panel
    Public WithEvents lblFilter As System.Windows.Forms.Label
    Public WithEvents lblHiddenFilter As System.Windows.Forms.Label
    Friend WithEvents ContextMenuFilterButton As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilterButtonInvoke As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonSetToGridFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonEditCaption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterButtonSwap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreviewComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator

End Class
