Module PictureBoxRout
    ' Drawing on the picture (Image) of a PictureBox. The drawing routines make the picture, the
    ' size of the box and of its BackColor, when the box has none yet.

    ' Removes the picture, so the box shows its BackColor.
    Public Sub PictureBoxClear(ByVal Pict As PictureBox)
        Try
            Pict.Image = Nothing
            Pict.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' As PictureBoxClear, and the box takes the colour BackgroundColor.
    Public Sub PictureBoxClear2(ByVal Pict As PictureBox, ByVal BackgroundColor As Color)
        Try
            Pict.BackColor = BackgroundColor
            PictureBoxClear(Pict)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Shows the picture IconIndex of the master image list in the box.
    Public Sub PictureBoxSetPicture(ByVal Pict As PictureBox, ByVal IconIndex As Integer)
        SetPictureRout.PictureBoxSetPictureFromImageList(Pict, MainX.MasterImageList, IconIndex, 0S)
    End Sub

    ' The box's picture to draw on; Nothing when the box has no size.
    Private Function MeBitmap(ByVal Pict As PictureBox) As Image
        If Pict.Image Is Nothing Then
            If Pict.Width <= 0 OrElse Pict.Height <= 0 Then Return Nothing
            Dim Bmp As New Bitmap(Pict.Width, Pict.Height)
            Using G As Graphics = Graphics.FromImage(Bmp)
                G.Clear(Pict.BackColor)
            End Using
            Pict.Image = Bmp
        End If
        Return Pict.Image
    End Function

    ' OptionMask: no options in use.
    Public Sub PictureBoxDrawLine(ByVal Pict As PictureBox, ByVal LineColor As Color, ByVal X1 As Integer, ByVal Y1 As Integer, _
                                  ByVal X2 As Integer, ByVal Y2 As Integer, ByVal OptionMask As Short)
        Try
            Dim Img As Image = MeBitmap(Pict)
            If Img Is Nothing Then Exit Sub
            Using G As Graphics = Graphics.FromImage(Img), P As New Pen(LineColor)
                G.DrawLine(P, X1, Y1, X2, Y2)
            End Using
            Pict.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Writes TextStr with its top left corner at X, Y. OptionMask: &H1 the text is centred
    ' across X; &H2 the text is centred down Y.
    Public Sub PictureBoxDrawText(ByVal Pict As PictureBox, ByVal TextStr As String, ByVal X As Integer, ByVal Y As Integer, _
                                  ByVal TextFont As Font, ByVal TextColor As Color, ByVal OptionMask As Short)
        Try
            Dim Img As Image = MeBitmap(Pict)
            If Img Is Nothing OrElse String.IsNullOrEmpty(TextStr) Then Exit Sub
            Using G As Graphics = Graphics.FromImage(Img), B As New SolidBrush(TextColor)
                Dim Sz As SizeF = G.MeasureString(TextStr, TextFont)
                Dim Xf As Single = X, Yf As Single = Y
                If (OptionMask And 1S) <> 0 Then Xf -= Sz.Width / 2
                If (OptionMask And 2S) <> 0 Then Yf -= Sz.Height / 2
                G.DrawString(TextStr, TextFont, B, Xf, Yf)
            End Using
            Pict.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PictureBoxFillRectangle(ByVal Pict As PictureBox, ByVal X As Integer, ByVal Y As Integer, _
                                       ByVal RectWidth As Integer, ByVal RectHeight As Integer, ByVal FillColor As Color)
        Try
            Dim Img As Image = MeBitmap(Pict)
            If Img Is Nothing Then Exit Sub
            Using G As Graphics = Graphics.FromImage(Img), B As New SolidBrush(FillColor)
                G.FillRectangle(B, X, Y, RectWidth, RectHeight)
            End Using
            Pict.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Copies what the box SourcePict shows (its picture, or else the box drawn as on screen) into
    ' the picture of DestPict with its top left corner at X, Y.
    Public Sub PictureBoxInsertImage(ByVal DestPict As PictureBox, ByVal X As Integer, ByVal Y As Integer, ByVal SourcePict As PictureBox)
        Try
            Dim Img As Image = MeBitmap(DestPict)
            If Img Is Nothing Then Exit Sub
            Using G As Graphics = Graphics.FromImage(Img)
                If SourcePict.Image IsNot Nothing Then
                    G.DrawImage(SourcePict.Image, X, Y, SourcePict.Image.Width, SourcePict.Image.Height)
                ElseIf SourcePict.Width > 0 AndAlso SourcePict.Height > 0 Then
                    Using Bmp As New Bitmap(SourcePict.Width, SourcePict.Height)
                        SourcePict.DrawToBitmap(Bmp, New Rectangle(0, 0, Bmp.Width, Bmp.Height))
                        G.DrawImage(Bmp, X, Y)
                    End Using
                End If
            End Using
            DestPict.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
