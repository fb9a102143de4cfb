''' <summary>
''' Writes formatted text into a RichTextBox: each Append uses the current font, colour and indent.
''' </summary>
Friend Class clsRtfWriter
  Private Rtb As RichTextBox
  Public FontName As String = "Microsoft Sans Serif"
  Public FontSize As Single = 10
  Public FontBold As Boolean = False
  Public ForeColor As Color = Color.Black
  ''' <summary>Left indent in pixels.</summary>
  Public Indent As Integer = 0

  Public Sub New(ByVal RichTextBox1 As RichTextBox)
    Rtb = RichTextBox1
    If Rtb.Font IsNot Nothing Then
      FontName = Rtb.Font.Name
      FontSize = Rtb.Font.Size
    End If
  End Sub

  Public Sub Append(ByVal Text As String, ByVal Alignment As HorizontalAlignment)
    Try
      With Rtb
        .SelectionStart = .TextLength
        .SelectionLength = 0
        .SelectionFont = New Font(FontName, FontSize, If(FontBold, FontStyle.Bold, FontStyle.Regular))
        .SelectionColor = ForeColor
        .SelectionIndent = Indent
        .SelectionAlignment = Alignment
        .SelectedText = Text
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub AppendLine(ByVal Text As String, ByVal Alignment As HorizontalAlignment)
    Append(Text & vbLf, Alignment)
  End Sub

  ''' <summary>
  ''' Inserts the image at the end.
  ''' </summary>
  Public Sub AppendImage(ByVal Img As Image)
    Rtb.SelectionStart = Rtb.TextLength
    RtfImageX.RtfImageInsert(Rtb, Img)
  End Sub
End Class
