Public Class clsAbbreviationDatabase
End Class
