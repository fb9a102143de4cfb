Partial Class frmWebChoreoDatabase
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As csds2.InProgressControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Public WithEvents panelContainer As System.Windows.Forms.Panel
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Public WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblUniqueId As System.Windows.Forms.Label
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAutoUpdateFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditOnWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayFontSize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashDisplay1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDisplayShowPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewOnWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuViewOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents TimerFtt As System.Windows.Forms.Timer
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItemToolsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProofreadAllNonproofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAdminPage As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItemPopupSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHandleList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHandleList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindByID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditOnWeb2 As System.Windows.Forms.ToolStripMenuItem

End Class
