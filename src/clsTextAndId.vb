''' <summary>
''' One item of a combo or list box: the text shown and the id the program works with.
''' </summary>
Friend Class clsTextAndId
  Public Text As String
  Public Id As Integer

  Public Sub New(ByVal PassedText As String, ByVal PassedId As Integer)
    Text = PassedText
    Id = PassedId
  End Sub

  Public Overrides Function ToString() As String
    Return Text
  End Function
End Class
