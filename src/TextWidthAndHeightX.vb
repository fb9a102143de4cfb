Module TextWidthAndHeightX

    ''' <summary>
    ''' Width in pixels of TextStr drawn in TheFont on a control (the longest line of a multi-line
    ''' text).
    ''' </summary>
    Public Function FontGetTextWidth(ByVal TheFont As Font, ByVal TextStr As String) As Integer
        If TheFont Is Nothing OrElse String.IsNullOrEmpty(TextStr) Then Return 0
        Return TextRenderer.MeasureText(TextStr, TheFont).Width
    End Function

    ''' <summary>
    ''' Height in pixels of TextStr drawn in TheFont (all its lines); an empty text is one line.
    ''' </summary>
    Public Function FontGetTextHeight(ByVal TheFont As Font, ByVal TextStr As String) As Integer
        If TheFont Is Nothing Then Return 0
        Return TextRenderer.MeasureText(If(String.IsNullOrEmpty(TextStr), " ", TextStr), TheFont).Height
    End Function

    Public Sub FontGetTextWidthAndHeight(ByVal TheFont As Font, ByVal TextStr As String, ByRef TextWidth As Integer, ByRef TextHeight As Integer)
        TextWidth = FontGetTextWidth(TheFont, TextStr)
        TextHeight = FontGetTextHeight(TheFont, TextStr)
    End Sub

End Module
