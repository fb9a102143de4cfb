Partial Class frmSqdbFindRec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents txtStartRec As System.Windows.Forms.TextBox
    Public WithEvents txtEndRec As System.Windows.Forms.TextBox
    Public WithEvents txtEndQuickie As System.Windows.Forms.TextBox
    Public WithEvents txtStartQuickie As System.Windows.Forms.TextBox
    Public WithEvents txtText As System.Windows.Forms.TextBox
    Public WithEvents txtHandle As System.Windows.Forms.TextBox
    Public WithEvents txtEndUseCount As System.Windows.Forms.TextBox
    Public WithEvents txtStartUseCount As System.Windows.Forms.TextBox
    Public WithEvents ComboEndLastLevel As System.Windows.Forms.ComboBox
    Public WithEvents ComboStartLastLevel As System.Windows.Forms.ComboBox
    Public WithEvents ComboStartLevel As System.Windows.Forms.ComboBox
    Public WithEvents ComboAuthor As System.Windows.Forms.ComboBox
    Public WithEvents GroupBoxPrivate As System.Windows.Forms.GroupBox
    Public WithEvents optPrivateYes As System.Windows.Forms.RadioButton
    Public WithEvents optPrivateNo As System.Windows.Forms.RadioButton
    Public WithEvents GroupBoxProofread As System.Windows.Forms.GroupBox
    Public WithEvents optProofNo As System.Windows.Forms.RadioButton
    Public WithEvents optProofYes As System.Windows.Forms.RadioButton
    Public WithEvents chkUseCount As System.Windows.Forms.CheckBox
    Public WithEvents chkRecord As System.Windows.Forms.CheckBox
    Public WithEvents chkLastLevel As System.Windows.Forms.CheckBox
    Public WithEvents chkLevel As System.Windows.Forms.CheckBox
    Public WithEvents chkText As System.Windows.Forms.CheckBox
    Public WithEvents chkProof As System.Windows.Forms.CheckBox
    Public WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Public WithEvents chkQuickie As System.Windows.Forms.CheckBox
    Public WithEvents chkHandle As System.Windows.Forms.CheckBox
    Public WithEvents chkUserId As System.Windows.Forms.CheckBox
    Public WithEvents chkSearchOnTlm As System.Windows.Forms.CheckBox
    Public WithEvents PanelTlm As System.Windows.Forms.Panel
    Public WithEvents lblDateTo As System.Windows.Forms.Label
    Public WithEvents GroupBoxDeleted As System.Windows.Forms.GroupBox
    Public WithEvents optDeletedNo As System.Windows.Forms.RadioButton
    Public WithEvents optDeletedYes As System.Windows.Forms.RadioButton
    Public WithEvents chkDeleted As System.Windows.Forms.CheckBox
    Public WithEvents lblF12 As System.Windows.Forms.Label
    Public WithEvents lblF11 As System.Windows.Forms.Label
    Public WithEvents lblEndRec As System.Windows.Forms.Label
    Public WithEvents lblStartRec As System.Windows.Forms.Label
    Public WithEvents lblStartLastLevel As System.Windows.Forms.Label
    Public WithEvents lblStartQuickie As System.Windows.Forms.Label
    Public WithEvents lblStartLevel As System.Windows.Forms.Label
    Public WithEvents lblStartUseCount As System.Windows.Forms.Label
    Public WithEvents lblEndLastLevel As System.Windows.Forms.Label
    Public WithEvents lblEndQuickie As System.Windows.Forms.Label
    Public WithEvents lblEndUseCount As System.Windows.Forms.Label
    Public WithEvents lblEndLevel As System.Windows.Forms.Label
    Public WithEvents lblF1 As System.Windows.Forms.Label
#End Region
End Class
