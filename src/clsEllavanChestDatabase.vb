Public Class clsEllavanChestDatabase
End Class
