Public Class clsPartsDatabase
End Class
