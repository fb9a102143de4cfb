Public Class clsMusicList
End Class
