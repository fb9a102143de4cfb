Public Class clsListDatabase
End Class
