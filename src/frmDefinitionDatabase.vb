Friend Class frmDefinitionDatabase
    Inherits System.Windows.Forms.Form
End Class
