Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdDateOpen As System.Windows.Forms.Button
    Friend WithEvents cmdDateClose As System.Windows.Forms.Button
    Friend WithEvents cmdToggleFullHeightMode As System.Windows.Forms.Button
    Friend WithEvents cmdTimerSettings As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStop As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartTip As System.Windows.Forms.Button
    Friend WithEvents cmdTimerStartBreak As System.Windows.Forms.Button
    Friend WithEvents cmdLoopReset As System.Windows.Forms.Button
    Friend WithEvents GridControlDate As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NowPlayingControl1 As csds2.NowPlayingControl
    Friend WithEvents ContextMenuDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenDateSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenDateEditSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenDateEditAllDatesForSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuSort As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SortBySequenceIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortBySequenceIDToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByCreationDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByCreationDateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByDifficultyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByDifficultyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByLastModifiedDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByLastModifiedDateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortByRatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByRatingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuPopupSeq As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHiddenShowPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenViewDef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHiddenEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenEditGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenProblemIt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenMisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveWithinToFirst2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToPrevious2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToNext2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveWithinToLast2 As System.Windows.Forms.ToolStripMenuItem
End Class
