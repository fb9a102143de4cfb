Partial Class frmSnapViewRec
    Inherits System.Windows.Forms.Form

    Public WithEvents lblInvisible As System.Windows.Forms.Label
    Public WithEvents lblBigHeader As System.Windows.Forms.Label
    Public WithEvents lblSmallHeader As System.Windows.Forms.Label
    Public WithEvents ImageMin As System.Windows.Forms.PictureBox
    Public WithEvents lblAuthor As System.Windows.Forms.Label
End Class
