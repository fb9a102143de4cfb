Module ArcTangentX

    ''' <summary>
    ''' The angle of the point (X, Y) from the positive X axis, counterclockwise, in radians from
    ''' 0 up to (not including) 2 pi. The origin gives 0.
    ''' </summary>
    Public Function ArcTangent(ByVal Y As Double, ByVal X As Double) As Double
        If X = 0 AndAlso Y = 0 Then Return 0
        Dim A As Double = Math.Atan2(Y, X)
        If A < 0 Then A += 2 * Math.PI
        If A >= 2 * Math.PI Then A = 0
        Return A
    End Function

End Module
