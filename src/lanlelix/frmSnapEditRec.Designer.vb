Imports csds2
Namespace Global.lanlelix
Partial Class frmSnapEditRec
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents mnuMirrorIt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRotate90CW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashII3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClearBeforeRoll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashSpotB As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayDancers As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayDancersDash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDisplayGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashGoober As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUsePopUp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBeforeBitmap As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewAfterBitmap As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents comboPriority As System.Windows.Forms.ComboBox
    Public WithEvents txtTag As System.Windows.Forms.TextBox
    Public WithEvents comboMinNBeat As System.Windows.Forms.ComboBox
    Public WithEvents comboMaxNBeat As System.Windows.Forms.ComboBox
    Public WithEvents lblPriority As System.Windows.Forms.Label
    Public WithEvents lblNBeats As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblTag As System.Windows.Forms.Label
    Public WithEvents GroupBoxFields As System.Windows.Forms.GroupBox
    Public WithEvents rtfHidden As System.Windows.Forms.RichTextBox
    Public WithEvents GroupBoxMoveIt As System.Windows.Forms.GroupBox
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents PictureLarge As System.Windows.Forms.PictureBox
    Public WithEvents PictureSmall As System.Windows.Forms.PictureBox
    Public WithEvents ToolbarSelect As System.Windows.Forms.ToolStrip
    Public WithEvents GroupBoxActive As System.Windows.Forms.GroupBox
    Public WithEvents optRollRight As System.Windows.Forms.RadioButton
    Public WithEvents optRollZero As System.Windows.Forms.RadioButton
    Public WithEvents optRollLeft As System.Windows.Forms.RadioButton
    Public WithEvents optRollInherit As System.Windows.Forms.RadioButton
    Public WithEvents optRollFlowOrLeft As System.Windows.Forms.RadioButton
    Public WithEvents optRollFlowOrRight As System.Windows.Forms.RadioButton
    Public WithEvents GroupBoxRoll As System.Windows.Forms.GroupBox
    Public WithEvents optFacingDown As System.Windows.Forms.RadioButton
    Public WithEvents optFacingRight As System.Windows.Forms.RadioButton
    Public WithEvents optFacingVert As System.Windows.Forms.RadioButton
    Public WithEvents optFacingAny As System.Windows.Forms.RadioButton
    Public WithEvents optFacingLeft As System.Windows.Forms.RadioButton
    Public WithEvents optFacingHori As System.Windows.Forms.RadioButton
    Public WithEvents optFacingUp As System.Windows.Forms.RadioButton
    Public WithEvents GroupBoxFacing As System.Windows.Forms.GroupBox
    Public WithEvents opt45Plus As System.Windows.Forms.RadioButton
    Public WithEvents opt45Zero As System.Windows.Forms.RadioButton
    Public WithEvents opt45Minus As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox45 As System.Windows.Forms.GroupBox
#End Region
End Class
End Namespace
