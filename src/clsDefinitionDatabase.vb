Public Class clsDefinitionDatabase
End Class
