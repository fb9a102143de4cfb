Friend Class frmRoundCueSheetDatabase
    Inherits System.Windows.Forms.Form
End Class
