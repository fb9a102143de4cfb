Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenuDragDrop As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDragDropFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropBeforeCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropAfterCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDragDropLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewSeqGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MusicControl1 As csds2.MusicControl
    Friend WithEvents mnuDisplayMusicControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenParse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCloseWindow As System.Windows.Forms.Button
    Friend WithEvents mnuDisplayAsymmetric As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerSpaceBar As System.Windows.Forms.Timer
    Friend WithEvents TimerUpdatePict As System.Windows.Forms.Timer
    Friend WithEvents TimerAfterActivate As System.Windows.Forms.Timer
    Friend WithEvents mnuMusicRecorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelCurrentPosition As System.Windows.Forms.Panel
    Public WithEvents rtfDvcpAfter As System.Windows.Forms.RichTextBox
    Public WithEvents ToolbarDvcp As System.Windows.Forms.ToolStrip
    Public WithEvents lblDvcpHidden As System.Windows.Forms.Label
    Public WithEvents PictureDvcpAfter As System.Windows.Forms.PictureBox
    Public WithEvents ToolTipDvcp As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDvcpClose As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayOptionHighlightRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayOptionShowFormation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCueSheetStyleHtml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCueSheetStyleRtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCueSheetTwoColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerSightCall As System.Windows.Forms.Timer
    Friend WithEvents mnuDisplayOptionsAutoPositionFormationWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFInd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindText As System.Windows.Forms.ToolStripMenuItem
End Class
