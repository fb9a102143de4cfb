Partial Friend Class frmSeqEditGraphics
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents chkPrintList As System.Windows.Forms.CheckBox
    Public WithEvents lblRating As System.Windows.Forms.Label
    Public WithEvents lblDifficulty As System.Windows.Forms.Label
    Public WithEvents GroupBoxSeqAttributes As System.Windows.Forms.GroupBox
    Public WithEvents PictureBefore As System.Windows.Forms.PictureBox
    Public WithEvents comboListName As System.Windows.Forms.ComboBox
    Public WithEvents lblListName As System.Windows.Forms.Label
    Public WithEvents panelTop As System.Windows.Forms.Panel
    Public WithEvents rtfProcessed As System.Windows.Forms.RichTextBox
    Public WithEvents lblNLines As System.Windows.Forms.Label
    Public WithEvents lblSeqId As System.Windows.Forms.Label
    Public WithEvents panelUpperLeft As System.Windows.Forms.Panel
    Public WithEvents lblCurrentItem As System.Windows.Forms.Label
    Public WithEvents panelEditHelp As System.Windows.Forms.Panel
    Public WithEvents ToolbarEditBottom As System.Windows.Forms.ToolStrip
    Public WithEvents rtfEditBuffer As System.Windows.Forms.RichTextBox
    Public WithEvents lblEditBuffer As System.Windows.Forms.Label
    Public WithEvents panelEditBuffer As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblFasr As System.Windows.Forms.Label
    Public WithEvents lblSeqType As System.Windows.Forms.Label
    Public WithEvents lblAfter As System.Windows.Forms.Label
    Public WithEvents lblBefore As System.Windows.Forms.Label
#End Region
End Class
