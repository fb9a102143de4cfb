''' <summary>
''' Prints the text of a rich text box, page by page, in its font, through the print preview.
''' </summary>
Module RichTextBoxPrintNewX

  Public Sub RichTextBoxPrintNew(ByVal Caption As String, ByVal RichTextBox1 As RichTextBox, ByVal OptionMask As Short)
    Try
      ' Lines and Fnt are read here, once; the PrintPage handler below draws from them on every
      ' page.
      Dim Lines() As String = RichTextBox1.Lines
      Dim Fnt As Font = RichTextBox1.Font
      Dim LineIndex As Integer = 0
      Dim Doc As New System.Drawing.Printing.PrintDocument
      Doc.DocumentName = Caption
      ' LineIndex is shared by both handlers, and resetting it at BeginPrint makes each new print
      ' run start again at the first line.
      AddHandler Doc.BeginPrint, Sub() LineIndex = 0
      AddHandler Doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                  Dim Y As Single = e.MarginBounds.Top
                                  Dim H As Single = Fnt.GetHeight(e.Graphics)
                                  ' A line is drawn only when its whole height fits above the
                                  ' bottom margin; with a 900-unit margin area and a 20-unit line
                                  ' height, 45 lines go on each page.
                                  Do While LineIndex < Lines.Length AndAlso Y + H <= e.MarginBounds.Bottom
                                    e.Graphics.DrawString(Lines(LineIndex), Fnt, Brushes.Black, e.MarginBounds.Left, Y)
                                    Y += H
                                    LineIndex += 1
                                  Loop
                                  e.HasMorePages = LineIndex < Lines.Length
                                End Sub
      PrintPreviewRout.PrintPreviewWithPageSetup(Doc, Caption)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module
