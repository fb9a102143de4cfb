''' <summary>
''' Removes bracketed comments from text, e.g. "Swing Thru (boys roll)" gives "Swing Thru ".
''' </summary>
Module RemoveParenX

  Public Enum ParenType
    NORMAL = 0   ' ( ... )
  End Enum

  ''' <summary>
  ''' Removes each bracketed part with its brackets; nested brackets count, and an unclosed one
  ''' removes to the end of the text. Line breaks outside the brackets stay.
  ''' </summary>
  Public Function RemoveParentheses(ByVal InputStr As String, ByVal Kind As ParenType) As String
    If String.IsNullOrEmpty(InputStr) Then Return String.Empty
    Dim OpenCh As Char = "("c, CloseCh As Char = ")"c
    Dim Sb As New System.Text.StringBuilder(InputStr.Length)
    Dim Depth As Integer = 0
    For Each Ch As Char In InputStr
      If Ch = OpenCh Then
        Depth += 1
      ElseIf Ch = CloseCh AndAlso Depth > 0 Then
        Depth -= 1
      ElseIf Depth = 0 Then
        Sb.Append(Ch)
      End If
    Next
    Return Sb.ToString
  End Function

End Module
