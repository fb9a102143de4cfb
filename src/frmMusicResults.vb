''' <summary>
''' A window of music items found by a search; several can be open at once. The caller sets
''' FormCaption and UniqueIdArray (slots 1 and up) before showing it.
''' </summary>
Friend Class frmMusicResults
    Inherits frmMusicList

    Public FormCaption As String = "Music Results"

    Public WriteOnly Property UniqueIdArray() As Integer()
        Set(ByVal value As Integer())
            MeIds = If(value, New Integer() {0})
        End Set
    End Property

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Text = FormCaption
    End Sub

End Class
