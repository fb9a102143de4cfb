Module ColorToRgbX

    ' Splits a colour into its red, green and blue values (0 to 255); alpha is not returned.
    Public Sub ColorToRgb(ByVal PassedColor As Color, ByRef RedVal As Integer, ByRef GreenVal As Integer, ByRef BlueVal As Integer)
        RedVal = PassedColor.R
        GreenVal = PassedColor.G
        BlueVal = PassedColor.B
    End Sub

End Module
