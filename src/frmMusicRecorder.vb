Friend Class frmMusicRecorder
    Inherits System.Windows.Forms.Form
End Class
