Imports csds2
Namespace Global.lanlelix
Partial Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdMoveOn As System.Windows.Forms.Button
    Friend WithEvents cmd13Trade As System.Windows.Forms.Button
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Public WithEvents lblEditBuffer As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmd24Trade As System.Windows.Forms.Button
    Friend WithEvents cmd1Trade As System.Windows.Forms.Button
    Friend WithEvents cmd2Trade As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As lanlelix.InProgressControl
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxBackground As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLastSnapshotUsed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindGetout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdWaveCirc As System.Windows.Forms.Button
    Friend WithEvents PictureCanvas As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormationSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpProgressiveSquares As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewALevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAsText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveToSequenceDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolbarEditBuffer As System.Windows.Forms.ToolStrip
    Friend WithEvents rtfEditBuffer As System.Windows.Forms.RichTextBox
    Friend WithEvents mnuHelpSequenceTextSpecialCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditInsertNewLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveAsRtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowMeViaPrefixAndCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowMeViaSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdContraNew As System.Windows.Forms.Button
    Friend WithEvents cmdContraShow As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
