Imports csds2
Namespace Global.lanlelix
Partial Friend Class frmSeqEditText
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQIQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashEditEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditInsertFormation As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProblemSeq As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashEeek As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSwapHeadsSides As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashTTT As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuParseSequence As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDasheQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHandlesToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents comboListName As System.Windows.Forms.ComboBox
    Public WithEvents lblListName As System.Windows.Forms.Label
    Public WithEvents panelList As System.Windows.Forms.Panel
    Public WithEvents lblSdFormat As System.Windows.Forms.Label
End Class
End Namespace
