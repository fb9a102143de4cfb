''' <summary>
''' Capitalises a line written all in capitals, e.g. "BLUE MOON" gives "Blue Moon".
''' </summary>
Module CAPLINEX

  ''' <summary>
  ''' Each word gets a capital first letter and small letters after it (a letter after an
  ''' apostrophe stays small: "DON'T" gives "Don't"). ChangeNch is 1 when the line changed, else 0.
  ''' </summary>
  Public Sub CapLine(ByRef Line As String, ByRef ChangeNch As Integer)
    ChangeNch = 0
    If String.IsNullOrEmpty(Line) Then Exit Sub
    Dim Chars() As Char = Line.ToCharArray
    Dim WordStart As Boolean = True
    For i As Integer = 0 To Chars.Length - 1
      If Char.IsLetter(Chars(i)) Then
        Chars(i) = If(WordStart, Char.ToUpper(Chars(i)), Char.ToLower(Chars(i)))
        WordStart = False
      ElseIf Char.IsDigit(Chars(i)) OrElse Chars(i) = "'"c Then
        WordStart = False
      Else
        WordStart = True
      End If
    Next
    Dim NewLine As String = New String(Chars)
    If NewLine <> Line Then
      Line = NewLine
      ChangeNch = 1
    End If
  End Sub

End Module
