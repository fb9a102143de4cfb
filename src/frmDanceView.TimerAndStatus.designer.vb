Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    Public WithEvents timerTimeOfDay As System.Windows.Forms.Timer
    Public WithEvents lblTimer0 As System.Windows.Forms.Label
    Public WithEvents lblTimerPlus As System.Windows.Forms.Label
    Public WithEvents lblTimerMinus As System.Windows.Forms.Label
    Public WithEvents panelTimer0 As System.Windows.Forms.Panel
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents lblTimeUntilTrailer As System.Windows.Forms.Label
    Public WithEvents lblTimeUntilReset As System.Windows.Forms.Label
    Public WithEvents lblTimeUntilHeader As System.Windows.Forms.Label
    Public WithEvents panelTimeUntilReset As System.Windows.Forms.Panel
    Public WithEvents ToolbarMain As System.Windows.Forms.ToolStrip
    Public WithEvents panelResizeRL As System.Windows.Forms.PictureBox
    Public WithEvents lblHiddenSplitMenu As System.Windows.Forms.Label
    Public WithEvents lblHiddenTitle As System.Windows.Forms.Label
End Class
