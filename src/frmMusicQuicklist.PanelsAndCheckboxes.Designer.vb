Partial Class frmMusicQuicklist
    Inherits System.Windows.Forms.Form

    Public WithEvents lblCurrentComments As System.Windows.Forms.Label
    Public WithEvents panelCurrentItem As Panel
    Public WithEvents Toolbar1 As ToolStrip
    Public WithEvents chkCloseWindowWhenLoaded As CheckBox
    Public WithEvents chkPlaylistMode As System.Windows.Forms.CheckBox
    Public WithEvents chkRemoveWhenLoaded As CheckBox
    Public WithEvents panelCheckboxes As Panel
    Public WithEvents lblFilter As Label
    Public WithEvents lblHiddenFilter As System.Windows.Forms.Label
End Class
