Partial Class frmEllavanChestDefinitions
    Inherits System.Windows.Forms.Form

    Friend WithEvents ImageListFlags As System.Windows.Forms.ImageList

End Class
