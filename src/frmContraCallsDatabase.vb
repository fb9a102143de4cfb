Friend Class frmContraCallsDatabase
    Inherits System.Windows.Forms.Form
End Class
