Partial Class frmSeqPrint
    Inherits System.Windows.Forms.Form

    Public WithEvents lblClickToView As System.Windows.Forms.Label
    Public WithEvents lblFilesCreated As System.Windows.Forms.Label
    Public WithEvents GroupBoxIndivTextFiles As System.Windows.Forms.GroupBox
    Public WithEvents lblPrintListHeader As System.Windows.Forms.Label
    Public WithEvents lblNItem As System.Windows.Forms.Label
End Class
