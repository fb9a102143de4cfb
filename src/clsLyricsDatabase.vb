Public Class clsLyricsDatabase
End Class
