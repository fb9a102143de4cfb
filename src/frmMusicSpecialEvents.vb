Friend Class frmMusicSpecialEvents
    Inherits System.Windows.Forms.Form
End Class
