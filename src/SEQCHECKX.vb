''' <summary>
''' Syntax check of sequence text before it is saved: brackets must pair up on each line.
''' </summary>
Module SEQCHECKX

  ''' <summary>
  ''' Checks every line for (), [], {} and &lt;&gt; that do not pair up. ErrorFlag is True when a
  ''' line is wrong; ErrorMsg lists each such line, e.g. "Line 3: ')' missing  --  (boys roll".
  ''' </summary>
  Public Sub SeqSyntaxCheck(ByVal SeqText As String, ByRef ErrorFlag As Boolean, ByRef ErrorMsg As String)
    ErrorFlag = False
    ErrorMsg = String.Empty
    Try
      Dim Sb As New System.Text.StringBuilder
      Dim Lines() As String = SeqRout2X.ExtractTextLines(SeqText, 0)
      For LineIndex As Integer = 1 To Lines.Length - 1
        Dim Err As String = MeCheckLine(Lines(LineIndex))
        If Err.Length > 0 Then
          Sb.AppendLine("Line " & LineIndex & ": " & Err & "  --  " & Lines(LineIndex).Trim)
        End If
      Next
      ErrorFlag = Sb.Length > 0
      ErrorMsg = Sb.ToString
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Function MeCheckLine(ByVal Line As String) As String
    Const OPENERS As String = "([{<"
    Const CLOSERS As String = ")]}>"
    Dim Stack As New Stack(Of Char)
    For Each Ch As Char In Line
      Dim o As Integer = OPENERS.IndexOf(Ch)
      Dim c As Integer = CLOSERS.IndexOf(Ch)
      If o >= 0 Then
        Stack.Push(CLOSERS(o))
      ElseIf c >= 0 Then
        ' Inside a comment only its own closing bracket counts.
        If Stack.Count = 0 Then
          Return "'" & Ch & "' without '" & OPENERS(c) & "'"
        ElseIf Stack.Peek = Ch Then
          Stack.Pop()
        ElseIf Stack.Peek <> ")"c Then
          Return "'" & Stack.Peek & "' missing"
        End If
      End If
    Next
    If Stack.Count > 0 Then Return "'" & Stack.Peek & "' missing"
    Return String.Empty
  End Function

End Module
