Partial Class frmSeqSelectDb
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDatabase As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqShowPosition As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqDefinitions As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashHiddenShowPosition As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeqPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashPopUpB As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeqAddToDance As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqUpload As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqDateEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashOOQ As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeqProblems As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqSwapHeadsSides As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashQQQZZ As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSeqProperties As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSequence As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqColors As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqFont As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeqInsertedFormationSize As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents lblSeqId As System.Windows.Forms.Label
	Public WithEvents lblCurrentDatabase As System.Windows.Forms.Label
	Public WithEvents timerDoubleClick As System.Windows.Forms.Timer
	Public WithEvents panelLeft As System.Windows.Forms.Panel
	Public WithEvents txtIndex As System.Windows.Forms.TextBox
	Public WithEvents txtStartIndex As System.Windows.Forms.TextBox
	Public WithEvents txtEndIndex As System.Windows.Forms.TextBox
	Public WithEvents lblIndexRange As System.Windows.Forms.Label
	Public WithEvents lblIndex As System.Windows.Forms.Label
	Public WithEvents lblEndIndex As System.Windows.Forms.Label
	Public WithEvents lblStartIndex As System.Windows.Forms.Label
	Public WithEvents panelIndex As System.Windows.Forms.Panel
	Public WithEvents ToolbarDatabases As System.Windows.Forms.ToolStrip
	Public WithEvents TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
	Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
	Public WithEvents ToolbarSequence As System.Windows.Forms.ToolStrip
	Public WithEvents lblParse As System.Windows.Forms.Label
	Public WithEvents lblDateStr As System.Windows.Forms.Label
	Public WithEvents lblSdFormat As System.Windows.Forms.Label
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
#End Region 
End Class
