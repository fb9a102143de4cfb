Option Explicit On
Imports csds2
Imports System.Drawing.Printing

Namespace Global.lanlelix
Module PrintDocumentRout

    ' PdPageInfo contains information about the PrintDocument: margins, page size
    Structure PdPageInfo
        Public MarginLeft As Integer
        Public MarginRight As Integer
        Public MarginTop As Integer
        Public MarginBottom As Integer
        Public PageWidth As Integer
        Public PageHeight As Integer
        Public PrintWidth As Integer    ' printable width: page width minus margins
        Public PrintHeight As Integer   ' printable height: page height minus margins
    End Structure

    ' PdGetPageInfo return a PdPageInfo structure built from the PrintDocument object
    Function PdGetPageInfo(ByVal PrintDocument1 As PrintDocument) As PdPageInfo
        ' If reading the settings throws, the error is reported and any fields not yet set stay 0,
        ' so callers can get a zero-sized page.
        PdGetPageInfo = New PdPageInfo      ' initializes all fields to 0
        Try
            Dim ds As Printing.PageSettings = PrintDocument1.DefaultPageSettings
            Dim m As Printing.Margins = ds.Margins
            PdGetPageInfo.MarginLeft = m.Left
            PdGetPageInfo.MarginRight = m.Right
            PdGetPageInfo.MarginTop = m.Top
            PdGetPageInfo.MarginBottom = m.Bottom
            m = Nothing
            Dim s As Printing.PaperSize
            ' In landscape the paper's height becomes the page width and its width becomes the
            ' page height.
            If ds.Landscape Then
                s = ds.PaperSize
                PdGetPageInfo.PageWidth = s.Height
                PdGetPageInfo.PageHeight = s.Width
                s = Nothing
                PdGetPageInfo.PrintWidth = PdGetPageInfo.PageWidth - PdGetPageInfo.MarginLeft - PdGetPageInfo.MarginRight
                PdGetPageInfo.PrintHeight = PdGetPageInfo.PageHeight - PdGetPageInfo.MarginTop - PdGetPageInfo.MarginBottom
            Else
                s = ds.PaperSize
                PdGetPageInfo.PageWidth = s.Width
                PdGetPageInfo.PageHeight = s.Height
                s = Nothing
                ' Sizes and margins are in hundredths of an inch. Letter at 850 x 1100 with
                ' margins of 100 gives a PrintWidth of 650 and a PrintHeight of 900.
                PdGetPageInfo.PrintWidth = PdGetPageInfo.PageWidth - PdGetPageInfo.MarginLeft - PdGetPageInfo.MarginRight
                PdGetPageInfo.PrintHeight = PdGetPageInfo.PageHeight - PdGetPageInfo.MarginTop - PdGetPageInfo.MarginBottom
            End If
            ds = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Draws StrToOutput centred along one margin: MarginId 1 is top, 2 right, 3 bottom and 4 left.
    ''' The text is turned so its lower edge faces the printable area. Any other id shows a message
    ''' and draws nothing.
    ''' </summary>
    Sub PdDrawCaptionOnMargin(ByVal e As PrintPageEventArgs, _
                              ByVal PageInfo As PdPageInfo, ByVal MarginId As Integer, _
                              ByVal FontToUse As Font, ByVal ColorToUse As Color, _
                              ByVal StrToOutput As String)
        Try
            Dim sngStrHeight As Single, sngStrLength As Single
            Dim sngTranslateX As Single, sngTranslateY As Single
            Using sb As SolidBrush = New SolidBrush(ColorToUse)
            Select Case MarginId
                Case 1  ' draw caption on top margin
                    sngStrLength = e.Graphics.MeasureString(StrToOutput, FontToUse).Width
                    sngStrHeight = e.Graphics.MeasureString(StrToOutput, FontToUse).Height
                    '                   top left corner
                    sngTranslateX = PageInfo.MarginLeft + (PageInfo.PrintWidth - sngStrLength) * 0.5!
                    ' Centred across the printable width and within the top margin. MarginLeft
                    ' 100, PrintWidth 650 and a 200 x 20 string give X 100 + 225 = 325 and Y (100
                    ' - 20) / 2 = 40.
                    sngTranslateY = (PageInfo.MarginTop - sngStrHeight) * 0.5!
                    With e.Graphics
                        .TranslateTransform(sngTranslateX, sngTranslateY)
                        .DrawString(StrToOutput, FontToUse, sb, 0, 0)
                    End With
                Case 2  ' draw caption on right margin
                    sngStrLength = e.Graphics.MeasureString(StrToOutput, FontToUse).Width
                    sngStrHeight = e.Graphics.MeasureString(StrToOutput, FontToUse).Height
                    '                   top right corner
                    sngTranslateX = PageInfo.PageWidth - (PageInfo.MarginRight - sngStrHeight) * 0.5!
                    ' After a 90 degree turn the text runs downward and its height extends left of
                    ' X. So X = PageWidth - (MarginRight - height) / 2 centres it in the margin:
                    ' 850, 100 and 20 give X 810, and the text spans 790 to 810.
                    sngTranslateY = PageInfo.MarginTop + (PageInfo.PrintHeight - sngStrLength) * 0.5!
                    With e.Graphics
                        .ResetTransform()
                        .TranslateTransform(sngTranslateX, sngTranslateY)
                        ' Rotation is called after translation, so the text turns about the
                        ' translated point where it is drawn at (0,0). Swapping the calls would
                        ' rotate the offset as well.
                        .RotateTransform(90)
                        .DrawString(StrToOutput, FontToUse, sb, 0, 0)
                    End With
                Case 3  ' draw caption on bottom margin
                    e.Graphics.ResetTransform()
                    sngStrLength = e.Graphics.MeasureString(StrToOutput, FontToUse).Width
                    sngStrHeight = e.Graphics.MeasureString(StrToOutput, FontToUse).Height
                    '                   bottom right corner
                    sngTranslateX = PageInfo.PageWidth - PageInfo.MarginRight - (PageInfo.PrintWidth - sngStrLength) * 0.5!
                    ' Turned 180 degrees, the text runs leftward from its right end at X, and its
                    ' height extends upward from Y. PageHeight 1100, MarginBottom 100 and height
                    ' 20 give Y 1060, with the text spanning 1040 to 1060.
                    sngTranslateY = PageInfo.PageHeight - (PageInfo.MarginBottom - sngStrHeight) * 0.5!
                    With e.Graphics
                        .TranslateTransform(sngTranslateX, sngTranslateY)
                        .RotateTransform(180)
                        .DrawString(StrToOutput, FontToUse, sb, 0, 0)
                    End With
                Case 4  ' draw caption on left margin
                    e.Graphics.ResetTransform()
                    sngStrLength = e.Graphics.MeasureString(StrToOutput, FontToUse).Width
                    sngStrHeight = e.Graphics.MeasureString(StrToOutput, FontToUse).Height
                    '                   bottom left corner
                    sngTranslateX = (PageInfo.MarginLeft - sngStrHeight) * 0.5!
                    ' Turned -90 degrees, the text runs upward from Y and its height extends right
                    ' of X. So Y is the lower end of the centred run, MarginTop + (PrintHeight +
                    ' length) / 2.
                    sngTranslateY = PageInfo.MarginTop + (PageInfo.PrintHeight + sngStrLength) * 0.5!
                    With e.Graphics
                        .TranslateTransform(sngTranslateX, sngTranslateY)
                        .RotateTransform(-90)
                        .DrawString(StrToOutput, FontToUse, sb, 0, 0)
                    End With
                Case Else
                    MsgBox("PdDrawCaptionOnMargin, MarginId = " & MarginId)
            End Select
            ' This is also reached after an unknown MarginId. Resetting here keeps later drawing
            ' on the same page from being moved or rotated.
            e.Graphics.ResetTransform()
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' PdPageSetup displays the page setup dialog, allowing the user to set paper size, orientation, and margins.
    Sub PdPageSetup(ByVal PrintDocument1 As PrintDocument)
        Try
            Dim PgSetupDialog As New PageSetupDialog
            ' The dialog starts from the document's current page settings, and the result is
            ' assigned back only when OK is clicked.
            PgSetupDialog.PageSettings = PrintDocument1.DefaultPageSettings
            If PgSetupDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PgSetupDialog.PageSettings
            End If
            PgSetupDialog = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' PdPrintConfirm displays the print dialog and cancels printing if the Cancel button is clicked. 
    ' Place this routine in the PrintDocument local routine to avoid canceling the print preview dialog.
    Sub PdPrintConfirm(ByVal PrintDocument1 As PrintDocument, ByVal e As Printing.PrintEventArgs)
        Try
            ' A preview also raises this event. Skipping the dialog there keeps the preview from
            ' being cancelled.
            If Not PrintDocument1.PrintController.IsPreview Then
                Dim PrintDialog1 As New PrintDialog
                ' Binding the document makes the printer and options chosen in the dialog apply to
                ' its PrinterSettings.
                PrintDialog1.Document = PrintDocument1
                PrintDialog1.AllowPrintToFile = False
                If PrintDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                End If
                PrintDialog1 = Nothing
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' Any failure also cancels, so a job does not go ahead after an error here.
            e.Cancel = True
        End Try
    End Sub

    ' PdDrawString draws the specified string on PrintPageEventArgs e
    Sub PdDrawString(ByVal e As PrintPageEventArgs, ByVal FontToUse As Font, ByVal ColorToUse As Color, _
                     ByVal X As Single, ByVal Y As Single, _
                     ByVal StrToOutput As String)
        Try
            Dim sb As SolidBrush = New SolidBrush(ColorToUse)
            e.Graphics.DrawString(StrToOutput, FontToUse, sb, X, Y)
            sb = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' PdDrawRect draws a filled or empty rectangle
    Sub PdDrawRect(ByVal e As PrintPageEventArgs, ByVal X1 As Single, ByVal Y1 As Single, _
                   ByVal X2 As Single, ByVal Y2 As Single, _
                   ByVal PenColor As Color, ByVal PenWidth As Integer, _
                   ByVal OptionMask As Short)
        Try
            Dim iX As Integer, iY As Integer, iCX As Integer, iCY As Integer
            ' Corners may come in either order. The smaller coordinate becomes the origin, so
            ' width and height are never negative: X1 300 and X2 100 give X 100 and width 200.
            ' Convert.ToInt32 rounds half to even, so 2.5 becomes 2.
            If X1 < X2 Then
                iX = Convert.ToInt32(X1)
                iCX = Convert.ToInt32(X2 - X1)
            Else
                iX = Convert.ToInt32(X2)
                iCX = Convert.ToInt32(X1 - X2)
            End If
            If Y1 < Y2 Then
                iY = Convert.ToInt32(Y1)
                iCY = Convert.ToInt32(Y2 - Y1)
            Else
                iY = Convert.ToInt32(Y2)
                iCY = Convert.ToInt32(Y1 - Y2)
            End If
            Dim rect As New Rectangle(iX, iY, iCX, iCY)
            ' Only bit 0 of OptionMask is read. When it is clear, an outline is drawn with a
            ' PenWidth pen; when it is set, the rectangle is filled with PenColor and PenWidth is
            ' ignored.
            If (OptionMask And 1) = 0 Then
                Using p As Pen = New Pen(PenColor, PenWidth)
                e.Graphics.DrawRectangle(p, rect)
                End Using
            Else
                Using sb As SolidBrush = New SolidBrush(PenColor)
                e.Graphics.FillRectangle(sb, rect)
                End Using
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' PdDrawLine draws a line from (X1,Y1) to (X2,Y2)
    Sub PdDrawLine(ByVal e As PrintPageEventArgs, ByVal X1 As Single, ByVal Y1 As Single, _
                   ByVal X2 As Single, ByVal Y2 As Single, _
                   ByVal PenColor As Color, ByVal PenWidth As Integer)
        Try
            Using p As Pen = New Pen(PenColor, PenWidth)
            e.Graphics.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' PdDrawImage draws the image into a rectangle whose upper left corner is at X,Y and whose size is
    ' the image's width and height multiplied by ScaleFactor. 
    ' Note that the width and height specified when the image was last saved may be different than the width 
    ' and height of the actual image. The image of a graphic created inside Paint, for example, will have 
    ' exactly the specified width and height. When an image is scanned, however, the width and height of 
    ' the image may be larger than the specified dimensions, since scanning is usually done at a resolution 
    ' higher than 96 DPI (for printing something to a laser printer at 600 DPI, for example). When an image 
    ' is scanned and saved at 300 DPI, for example, and then later displayed on a 96 DPI screen, the actual 
    ' width and height will be 3 times greater than the width and height specified when the image was last saved.
    Sub PdDrawImage(ByVal e As PrintPageEventArgs, _
                         ByVal X As Single, ByVal Y As Single, ByVal image As Image, _
                         ByVal ScaleFactor As Single)
        Try
            Dim iX As Integer, iY As Integer, iCX As Integer, iCY As Integer
            iX = Convert.ToInt32(X)
            iY = Convert.ToInt32(Y)
            ' A 400 x 300 image with ScaleFactor 0.5 fills a 200 x 150 rectangle. A Nothing image
            ' throws, and the error is only reported.
            iCX = Convert.ToInt32(image.Width * ScaleFactor)
            iCY = Convert.ToInt32(image.Height * ScaleFactor)
            Dim rect As New Rectangle(iX, iY, iCX, iCY)
            e.Graphics.DrawImage(image, rect)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ' PdDrawCircle draws a circle with specified radius in X and Y, centered at (XCenter, YCenter)
    Sub PdDrawCircle(ByVal e As PrintPageEventArgs, ByVal XCenter As Single, ByVal YCenter As Single, _
                     ByVal XRadius As Single, ByVal YRadius As Single, _
                     ByVal PenColor As Color, ByVal PenWidth As Integer, _
                     ByVal OptionMask As Short)
        Try
            Dim X As Integer, Y As Integer, Width As Integer, Height As Integer
            ' The radii give the bounding box, and different radii make an ellipse. Centre (200,
            ' 300) with radii 50 and 30 gives a box at (150, 270) that is 100 wide and 60 high.
            X = Convert.ToInt32(XCenter - XRadius)
            Y = Convert.ToInt32(YCenter - YRadius)
            Width = Convert.ToInt32(XRadius * 2)
            Height = Convert.ToInt32(YRadius * 2)
            ' This follows the same OptionMask rule as PdDrawRect: bit 0 set fills, bit 0 clear
            ' outlines.
            If (OptionMask And 1) = 0 Then
                Using p As Pen = New Pen(PenColor, PenWidth)
                e.Graphics.DrawEllipse(p, X, Y, Width, Height)
                End Using
            Else
                Using sb As SolidBrush = New SolidBrush(PenColor)
                e.Graphics.FillEllipse(sb, X, Y, Width, Height)
                End Using
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
End Namespace
