Module PaintRout

    ''' <summary>
    ''' Draws a line from (X0, Y0) to (X1, Y1) in a Paint handler.
    ''' </summary>
    Public Sub PaintDrawLine(ByVal e As PaintEventArgs, ByVal X0 As Integer, ByVal Y0 As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal LineColor As Color, ByVal LineWidth As Integer)
        If e Is Nothing Then Exit Sub
        Using P As New Pen(LineColor, Math.Max(1, LineWidth))
            e.Graphics.DrawLine(P, X0, Y0, X1, Y1)
        End Using
    End Sub

End Module
