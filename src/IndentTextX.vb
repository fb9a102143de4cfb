''' <summary>
''' Indents every line of a block of text.
''' </summary>
Module IndentTextX

  ''' <summary>
  ''' Puts NSpace blanks before each line, e.g. ("a" &amp; vbCrLf &amp; "b", 3) gives "   a" / "   b".
  ''' </summary>
  Public Function IndentText(ByVal Text As String, ByVal NSpace As Integer) As String
    If String.IsNullOrEmpty(Text) Then Return String.Empty
    Dim Pad As String = Space(Math.Max(0, NSpace))
    Dim Lines() As String = Text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
    For i As Integer = 0 To Lines.Length - 1
      If Lines(i).Length > 0 Then Lines(i) = Pad & Lines(i)
    Next
    Return String.Join(vbCrLf, Lines)
  End Function

End Module
