Friend Class frmDanceSelect
    Inherits System.Windows.Forms.Form
End Class
