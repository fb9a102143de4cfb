Partial Class frmDateEditItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdContactInfo As System.Windows.Forms.Button
    Friend WithEvents cmdNotes As System.Windows.Forms.Button
    Friend WithEvents cmdOtherExpenses As System.Windows.Forms.Button
    Friend WithEvents cmdContractDetails As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Public WithEvents FieldImage2 As System.Windows.Forms.PictureBox
    Public WithEvents FieldImage1 As System.Windows.Forms.PictureBox
    Public WithEvents ToolbarSeq As System.Windows.Forms.ToolStrip
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents ToolbarMusic As System.Windows.Forms.ToolStrip

    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicImportFromHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddAllToQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExportToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
End Class
