Module ClipboardX

    ''' <summary>
    ''' Puts TextStr on the clipboard as text; empty text clears the clipboard. OptionMask is not
    ''' tested.
    ''' </summary>
    Public Sub ClipboardTextSet(ByVal TextStr As String, ByVal OptionMask As Integer)
        Try
            If String.IsNullOrEmpty(TextStr) Then
                Clipboard.Clear()
            Else
                Clipboard.SetText(TextStr)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The text on the clipboard, or an empty string when it holds none.
    ''' </summary>
    Public Function ClipboardTextGet() As String
        Try
            If Clipboard.ContainsText() Then Return Clipboard.GetText()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    Public Function ClipboardContainsImage() As Boolean
        Try
            Return Clipboard.ContainsImage()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the picture of PictureBox1 to the clipboard: its Image, or else what the box shows
    ''' on screen.
    ''' </summary>
    Public Sub ClipboardImageSetFromPictureBox(ByVal PictureBox1 As PictureBox)
        Try
            If PictureBox1 Is Nothing Then Exit Sub
            If PictureBox1.Image IsNot Nothing Then
                Clipboard.SetImage(PictureBox1.Image)
            ElseIf PictureBox1.Width > 0 AndAlso PictureBox1.Height > 0 Then
                Using Bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
                    PictureBox1.DrawToBitmap(Bmp, New Rectangle(0, 0, Bmp.Width, Bmp.Height))
                    Clipboard.SetImage(Bmp)
                End Using
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
