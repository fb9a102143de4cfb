Partial Class frmCueSheetDatabase
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFtt As System.Windows.Forms.Timer
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNorleniaCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCueSheetHtml2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewCueSheetRtf2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRawCueSheet2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewLyrics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents cmdListen As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents mnuParseTextString As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpSpecialStars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateCurrentItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindByID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateCurrentItemFromWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseCTags2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditItemOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateCurrentItemToWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateCurrentItemToWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuValidateOmc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateFigure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateOmc2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateFigure2 As System.Windows.Forms.ToolStripMenuItem
End Class
