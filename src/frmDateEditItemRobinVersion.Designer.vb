Partial Class frmDateEditItem
    Inherits System.Windows.Forms.Form
    
#Region "Windows Form Designer generated code "
	
    Public WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDastT As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSeqImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReplaceDatabaseAndIndex As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFreqCount As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUsedSequences As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents ToolbarTop As System.Windows.Forms.ToolStrip
	Public WithEvents TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents txtLevelStr As System.Windows.Forms.TextBox
	Public WithEvents txtNumberOfSquares As System.Windows.Forms.TextBox
    Public WithEvents txtIncome As System.Windows.Forms.TextBox
    Public WithEvents txtPlaneFare As System.Windows.Forms.TextBox
    Public WithEvents txtLodgingCost As System.Windows.Forms.TextBox
    Public WithEvents txtMileage As System.Windows.Forms.TextBox
    Public WithEvents lblLevelStr As System.Windows.Forms.Label
    Public WithEvents lblNumberOfSquares As System.Windows.Forms.Label
    Public WithEvents lblIncome As System.Windows.Forms.Label
    Public WithEvents lblPlaneFare As System.Windows.Forms.Label
    Public WithEvents lblLodgingCost As System.Windows.Forms.Label
    Public WithEvents lblMileage As System.Windows.Forms.Label
    Public WithEvents panelLeft As System.Windows.Forms.Panel
    Public WithEvents txtContact As System.Windows.Forms.TextBox
    Public WithEvents txtOtherExpenses As System.Windows.Forms.TextBox
    Public WithEvents txtContract As System.Windows.Forms.TextBox
    Public WithEvents txtNotes As System.Windows.Forms.TextBox
    Public WithEvents panelRight As System.Windows.Forms.Panel
	Public WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents comboLocation As System.Windows.Forms.ComboBox
	Public WithEvents comboGroup As System.Windows.Forms.ComboBox
    Public WithEvents ToolbarLocation As System.Windows.Forms.ToolStrip
    Public WithEvents ToolbarGroup As System.Windows.Forms.ToolStrip
	Public WithEvents FieldImage0 As System.Windows.Forms.PictureBox
    Public WithEvents lblHeaderDate As System.Windows.Forms.Label
    Public WithEvents lblHeaderLocation As System.Windows.Forms.Label
    Public WithEvents lblHeaderGroup As System.Windows.Forms.Label
    Public WithEvents panelData As System.Windows.Forms.Panel
    Public WithEvents lblUniqueId As System.Windows.Forms.Label
#End Region
End Class
