Partial Friend Class frmSnapFindRec
    Inherits System.Windows.Forms.Form

End Class
