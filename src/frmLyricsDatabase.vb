Friend Class frmLyricsDatabase
    Inherits System.Windows.Forms.Form
End Class
