Imports csds2
Namespace Global.lanlelix
Partial Class frmSnapEditRec
    Inherits System.Windows.Forms.Form

    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Public WithEvents chkProtected As System.Windows.Forms.CheckBox
    Public WithEvents chkNoFuzzy As System.Windows.Forms.CheckBox
    Public WithEvents chkNonStandard As System.Windows.Forms.CheckBox
    Public WithEvents GroupBoxFlagsTop As System.Windows.Forms.GroupBox
    Public WithEvents lblFacingHelp As System.Windows.Forms.Label
    Public WithEvents lblBigHeader As System.Windows.Forms.Label
    Public WithEvents lblSelectedDancerHeader As System.Windows.Forms.Label
End Class
End Namespace
