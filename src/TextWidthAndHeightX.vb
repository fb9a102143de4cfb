Module TextWidthAndHeightX

    ''' <summary>
    ''' Width in pixels of TextStr drawn in TheFont on a control (the longest line of a multi-line
    ''' text).
    ''' </summary>
    Public Function FontGetTextWidth(ByVal TheFont As Font, ByVal TextStr As String) As Integer
        If TheFont Is Nothing OrElse String.IsNullOrEmpty(TextStr) Then Return 0
        Return TextRenderer.MeasureText(TextStr, TheFont).Width
    End Function

End Module
