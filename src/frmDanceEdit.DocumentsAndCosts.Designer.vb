Partial Class frmDanceEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdEditUserDefinedProblem12 As System.Windows.Forms.Button
    Friend WithEvents mnuTemplateManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdDateFilterNYears As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearAllFrames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdUsedSequencesExportToDate As System.Windows.Forms.Button
    Friend WithEvents cmdCallFilterByList As System.Windows.Forms.Button
    Public WithEvents chkRating5 As System.Windows.Forms.CheckBox
    Public WithEvents chkRating4 As System.Windows.Forms.CheckBox
    Public WithEvents chkRating3 As System.Windows.Forms.CheckBox
    Public WithEvents chkRating2 As System.Windows.Forms.CheckBox
    Public WithEvents chkRating1 As System.Windows.Forms.CheckBox
    Public WithEvents chkRating0 As System.Windows.Forms.CheckBox
    Friend WithEvents GridDocuments As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Public WithEvents ToolbarDocuments As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdKeepInDance As System.Windows.Forms.Button
    Friend WithEvents cmdViewSeqsWithSelectedCalls As System.Windows.Forms.Button
    Public WithEvents comboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblHeaderLevel As System.Windows.Forms.Label
    Friend WithEvents PopupDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentRemove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentTitleEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentView2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSTabOtherFields As System.Windows.Forms.TabPage
    Friend WithEvents panelOtherFields As System.Windows.Forms.Panel
    Friend WithEvents cmdSharedProgramWithEdit As System.Windows.Forms.Button
    Public WithEvents txtSharedProgramWith As System.Windows.Forms.TextBox
    Friend WithEvents cmdNotesEdit As System.Windows.Forms.Button
    Friend WithEvents cmdOtherExpensesEdit As System.Windows.Forms.Button
    Public WithEvents txtOtherExpenses As System.Windows.Forms.TextBox
    Public WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents chkWithSpouse As System.Windows.Forms.CheckBox
    Public WithEvents txtPerDiemLocation As System.Windows.Forms.TextBox
    Public WithEvents lblPerDiemLocation As System.Windows.Forms.Label
    Public WithEvents txtPerDiemDays As System.Windows.Forms.TextBox
    Public WithEvents lblPerDiemDays As System.Windows.Forms.Label
    Public WithEvents txtNumberOfSquares As System.Windows.Forms.TextBox
    Public WithEvents txtIncome As System.Windows.Forms.TextBox
    Public WithEvents txtPlaneFare As System.Windows.Forms.TextBox
    Public WithEvents txtLodgingCost As System.Windows.Forms.TextBox
End Class
