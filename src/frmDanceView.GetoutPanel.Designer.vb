Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindBySeqId As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToGetouts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblGetoutLevel As System.Windows.Forms.Label
    Public WithEvents lblGetoutTo As System.Windows.Forms.Label
    Public WithEvents comboGetoutLevelMin As System.Windows.Forms.ComboBox
    Public WithEvents comboGetoutLevelMax As System.Windows.Forms.ComboBox
    Public WithEvents ToolbarGetout As System.Windows.Forms.ToolStrip
    Public WithEvents PanelGetoutInner As System.Windows.Forms.Panel
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridGetout As DevExpress.XtraGrid.GridControl
    Friend WithEvents panelGetoutOuter As System.Windows.Forms.Panel
    Public WithEvents PictureGetoutBefore As System.Windows.Forms.PictureBox
    Friend WithEvents PanelGetoutButtons As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuGetout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupGetoutShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupGetoutCustomizeGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupGetoutViewGetout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGetoutFind As System.Windows.Forms.Button
    Public WithEvents lblGetoutFIndText As System.Windows.Forms.Label
    Friend WithEvents cmdGetoutFindClear As System.Windows.Forms.Button
    Public WithEvents lblHiddenGetoutFont As System.Windows.Forms.Label
    Friend WithEvents cmdShowProgression As System.Windows.Forms.Button
    Friend WithEvents cmdAfterOpen As System.Windows.Forms.Button
    Friend WithEvents cmdAfterClose As System.Windows.Forms.Button
    Public WithEvents lblAfter As System.Windows.Forms.Label
    Friend WithEvents PictureGetoutAfter As System.Windows.Forms.PictureBox
    Friend WithEvents lblHiddenError As System.Windows.Forms.Label
    Public WithEvents lblBefore As System.Windows.Forms.Label
    Friend WithEvents cmdGetoutRotate As System.Windows.Forms.Button
    Friend WithEvents cmdGetoutCoupleIncrement As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeqProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateToHeld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHold As System.Windows.Forms.Button
    Friend WithEvents cmdUse As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripSeparator
End Class
