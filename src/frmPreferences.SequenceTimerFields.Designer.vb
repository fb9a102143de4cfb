Partial Friend Class frmPreferences
    Inherits System.Windows.Forms.Form
#Region "Control declarations"
#Region "PanelMusic2"
    Public WithEvents chkMusicHistoryMoreThanNSec As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicHistoryDoNotAddIfPlaylist As System.Windows.Forms.CheckBox
    Public WithEvents chkMusicNotifyAddToMusicQueue As System.Windows.Forms.CheckBox


    Public WithEvents PanelMusic2 As System.Windows.Forms.Panel
#End Region
#Region "PanelSequences"
    Public WithEvents comboSortBy As System.Windows.Forms.ComboBox
    Public WithEvents chkSeqConsistentCapitalization As System.Windows.Forms.CheckBox
    Public WithEvents chkSeqConsistentFormatting As System.Windows.Forms.CheckBox
    Public WithEvents chkSeqAddToDanceConfirm As System.Windows.Forms.CheckBox
    Public WithEvents chkSeqDisplayDifficultyMedium As System.Windows.Forms.CheckBox
    Public WithEvents chkSeqEditGraphicsConfirmClear As System.Windows.Forms.CheckBox
    Public WithEvents lblSortBy As System.Windows.Forms.Label

    Public WithEvents PanelSequences As System.Windows.Forms.Panel
    Public WithEvents chkTipTimerBlink As System.Windows.Forms.CheckBox
    Public WithEvents chkTipTimerBeep As System.Windows.Forms.CheckBox
    Public WithEvents chkTipTimerPlayFile As System.Windows.Forms.CheckBox
    Public WithEvents lblTipTimerMusicTitle As System.Windows.Forms.Label
    Public WithEvents lblMinutes0 As System.Windows.Forms.Label
    Public WithEvents lblSeconds0 As System.Windows.Forms.Label
    Public WithEvents lblColon0 As System.Windows.Forms.Label
    Public WithEvents lblWhenElapsed0 As System.Windows.Forms.Label
    Public WithEvents chkBreakTimerBlink As System.Windows.Forms.CheckBox
    Public WithEvents chkBreakTimerPlayLoadedMusic As System.Windows.Forms.CheckBox
    Public WithEvents chkBreakTimerBeep As System.Windows.Forms.CheckBox
    Public WithEvents chkBreakTimerPlayFile As System.Windows.Forms.CheckBox
    Public WithEvents lblBreakTimerMusicTitle As System.Windows.Forms.Label
    Public WithEvents lblColon1 As System.Windows.Forms.Label
    Public WithEvents lblSeconds1 As System.Windows.Forms.Label
    Public WithEvents lblMinutes1 As System.Windows.Forms.Label
    Public WithEvents lblWhenElapsed1 As System.Windows.Forms.Label
    Public WithEvents chkStartTipTimerUponPlay As System.Windows.Forms.CheckBox
    Public WithEvents lblTimerHelp As System.Windows.Forms.Label

    Public WithEvents PanelTimerParent As System.Windows.Forms.Panel
#End Region
#Region "PanelWeb"

    Public WithEvents chkWebConvertSpaces As System.Windows.Forms.CheckBox
    Public WithEvents chkWebConvertSlashes As System.Windows.Forms.CheckBox


    Public WithEvents PanelWeb As System.Windows.Forms.Panel
#End Region
#Region "PanelMiscellaneous"
    Public WithEvents txtPrintedLineWidth As System.Windows.Forms.TextBox

    Public WithEvents comboFormatDate As System.Windows.Forms.ComboBox
    Public WithEvents chkRunFromPortableDrive As System.Windows.Forms.CheckBox
    Public WithEvents lblPrintedLineWidthHelp As System.Windows.Forms.Label
    Public WithEvents lblPrintedLineWidth As System.Windows.Forms.Label
    Public WithEvents lblDateExampleHeader As System.Windows.Forms.Label
    Public WithEvents lblFormatDate As System.Windows.Forms.Label

    Public WithEvents PanelMiscellaneous As System.Windows.Forms.Panel
#End Region

#End Region

End Class
