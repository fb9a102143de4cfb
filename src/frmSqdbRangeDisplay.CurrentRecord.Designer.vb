Partial Friend Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

    Public WithEvents lblDeleted As System.Windows.Forms.Label
    Public WithEvents panelDeleted As System.Windows.Forms.Panel
    Public WithEvents panelResolve As System.Windows.Forms.Panel
    Public WithEvents TimerUse As System.Windows.Forms.Timer
    Public WithEvents panelTryCall As System.Windows.Forms.Panel
    Public WithEvents PictureBefore As System.Windows.Forms.PictureBox
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Public WithEvents lblLevelHeader As System.Windows.Forms.Label
    Public WithEvents lblLevelValue As System.Windows.Forms.Label
    Public WithEvents lblUseCountHeader As System.Windows.Forms.Label
    Public WithEvents lblUseCount As System.Windows.Forms.Label
    Public WithEvents lblAuthorHeader As System.Windows.Forms.Label
    Public WithEvents lblAuthorValue As System.Windows.Forms.Label
    Public WithEvents lblLastLevelValue As System.Windows.Forms.Label
    Public WithEvents lblLastLevelHeader As System.Windows.Forms.Label
    Public WithEvents lblProofValue As System.Windows.Forms.Label
    Public WithEvents lblQuickieValue As System.Windows.Forms.Label
    Public WithEvents lblProofHeader As System.Windows.Forms.Label
    Public WithEvents lblQuickieHeader As System.Windows.Forms.Label
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents lblDateValue As System.Windows.Forms.Label
    Public WithEvents GroupBoxCurrentRecord As System.Windows.Forms.GroupBox
    Public WithEvents txtPermNumber As System.Windows.Forms.TextBox
    Public WithEvents chkLimitOnLevel As System.Windows.Forms.CheckBox
    Public WithEvents lblRecordNumber2 As System.Windows.Forms.Label
    Public WithEvents lblMasterID As System.Windows.Forms.Label
    Public WithEvents lblPreviousCall As System.Windows.Forms.Label
    Public WithEvents lblRecordNumber As System.Windows.Forms.Label
    Public WithEvents lblPreviousCallHeader As System.Windows.Forms.Label
End Class
