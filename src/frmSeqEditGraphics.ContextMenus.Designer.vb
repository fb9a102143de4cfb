Partial Class frmSeqEditGraphics
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdHelpFasr As System.Windows.Forms.Button
    Friend WithEvents cmdResolveToHome As System.Windows.Forms.Button
    Friend WithEvents cmdHexAdjust As System.Windows.Forms.Button

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ContextMenuProcessed As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopUpEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuColors As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuColorPrimaryInRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColorPrimaryOutOfRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColorSecondaryInRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColorSecondaryOutOfRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuColorDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatesForThisSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGenerateMoreGetouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavigatePreviousNotProofreadSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigateNextNotProofreadSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindSnapshotAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormationDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCheckerMover As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuListRemoveFromList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListAddItemToList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListEditUseCount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents mnuMoveToAnotherDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmdJoin As System.Windows.Forms.Button
    Friend WithEvents cmdSplitVert As System.Windows.Forms.Button
End Class
