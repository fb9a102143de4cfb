Public Class clsCueSheetDatabase
End Class
