''' <summary>
''' Pads text to a fixed width for column output.
''' </summary>
Module JustifyRoutX

  ''' <summary>
  ''' Pads on the left to Width, e.g. ("42", 5) gives "   42". Longer text is returned whole.
  ''' </summary>
  Public Function RightJustify(ByVal Text As String, ByVal Width As Integer) As String
    If Text Is Nothing Then Text = String.Empty
    If Width <= 0 Then Return Text
    Return Text.PadLeft(Width)
  End Function

  ''' <summary>
  ''' Pads on the right to Width, e.g. ("A1", 5) gives "A1   ". Longer text is returned whole.
  ''' </summary>
  Public Function LeftJustify(ByVal Text As String, ByVal Width As Integer) As String
    If Text Is Nothing Then Text = String.Empty
    If Width <= 0 Then Return Text
    Return Text.PadRight(Width)
  End Function

End Module
