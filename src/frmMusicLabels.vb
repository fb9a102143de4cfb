Friend Class frmMusicLabels
    Inherits System.Windows.Forms.Form
End Class
