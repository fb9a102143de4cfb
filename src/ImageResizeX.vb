Module ImageResizeX

    ''' <summary>
    ''' A new bitmap holding the CropArea part of Source (clipped to the source).
    ''' </summary>
    Public Function BitmapCrop(ByVal Source As Bitmap, ByVal CropArea As Rectangle) As Bitmap
        If Source Is Nothing Then Return Nothing
        CropArea.Intersect(New Rectangle(0, 0, Source.Width, Source.Height))
        If CropArea.Width <= 0 OrElse CropArea.Height <= 0 Then Return Source
        Return Source.Clone(CropArea, Source.PixelFormat)
    End Function

    ''' <summary>
    ''' Source drawn at NewSize. With KeepAspectFlag the picture keeps its shape and fits within
    ''' NewSize, so one side may come out smaller.
    ''' </summary>
    Public Function ImageResize(ByVal Source As Image, ByVal NewSize As Size, ByVal KeepAspectFlag As Boolean) As Image
        If Source Is Nothing Then Return Nothing
        Dim W As Integer = NewSize.Width
        Dim H As Integer = NewSize.Height
        If KeepAspectFlag Then
            Dim Scale As Double = Math.Min(NewSize.Width / Source.Width, NewSize.Height / Source.Height)
            W = CInt(Source.Width * Scale)
            H = CInt(Source.Height * Scale)
        End If
        Dim Result As New Bitmap(Math.Max(1, W), Math.Max(1, H))
        Using G As Graphics = Graphics.FromImage(Result)
            G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            G.DrawImage(Source, 0, 0, Result.Width, Result.Height)
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' A copy of Source with a frame of BorderWidth pixels in BorderColor drawn inside its edges.
    ''' </summary>
    Public Function ImageDrawBorder(ByVal Source As Image, ByVal BorderWidth As Integer, ByVal BorderColor As Color) As Image
        If Source Is Nothing Then Return Nothing
        Dim Result As New Bitmap(Source)
        Using G As Graphics = Graphics.FromImage(Result), P As New Pen(BorderColor, BorderWidth)
            P.Alignment = Drawing2D.PenAlignment.Inset
            G.DrawRectangle(P, 0, 0, Result.Width, Result.Height)
        End Using
        Return Result
    End Function

End Module
