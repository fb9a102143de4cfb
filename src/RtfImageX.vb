''' <summary>
''' Puts a picture into a rich text box without the clipboard.
''' </summary>
Module RtfImageX

  ''' <summary>
  ''' Inserts Img at the caret as a PNG picture in the RTF (its size kept at 96 dpi).
  ''' </summary>
  Public Sub RtfImageInsert(ByVal RichTextBox1 As RichTextBox, ByVal Img As Image)
    If Img Is Nothing Then Exit Sub
    Try
      Dim Hex As New System.Text.StringBuilder
      Using Ms As New IO.MemoryStream
        Img.Save(Ms, Imaging.ImageFormat.Png)
        For Each B As Byte In Ms.ToArray
          Hex.Append(B.ToString("x2"))
        Next
      End Using
      ' Goal sizes are in twips: 15 twips per pixel at 96 dpi.
      RichTextBox1.SelectedRtf = "{\rtf1{\pict\pngblip\picw" & Img.Width & "\pich" & Img.Height & _
          "\picwgoal" & Img.Width * 15 & "\pichgoal" & Img.Height * 15 & " " & Hex.ToString & "}}"
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module
