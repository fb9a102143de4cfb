Friend Class frmMusicQueue
    Inherits System.Windows.Forms.Form
End Class
