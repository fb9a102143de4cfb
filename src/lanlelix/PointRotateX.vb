Imports csds2
Imports System.Math

Namespace Global.lanlelix
Module PointRotateX

    ''' <summary>
    ''' Equal to pi / 180.
    ''' </summary>
    Private Const DEGREES_TO_RADIANS As Double = 0.017453292519943295

    ''' <summary>
    ''' A positive angle turns from +X toward +Y, so on screen, where Y points down, it looks
    ''' clockwise. For example, (10, 0) at 90 degrees gives (0, 10).
    ''' </summary>
    Public Sub PointRotateAroundOriginInt32(ByVal OldX As Int32, ByVal OldY As Int32, ByVal AngleDeg As Double, ByRef NewX As Int32, ByRef NewY As Int32)
        Try
            Dim Angle As Double = AngleDeg * DEGREES_TO_RADIANS
            Dim SinAngle As Double = Sin(Angle)
            Dim CosAngle As Double = Cos(Angle)
            ' The implicit Double to Int32 conversion rounds to nearest, with ties to even. That
            ' turns the tiny cos(90) residue into 0.
            NewX = OldX * CosAngle - OldY * SinAngle
            NewY = OldX * SinAngle + OldY * CosAngle

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PointRotateAroundOriginSingle(ByVal OldX As Single, ByVal OldY As Single, ByVal AngleDeg As Double, ByRef NewX As Single, ByRef NewY As Single)
        Try
            Dim Angle As Double = AngleDeg * DEGREES_TO_RADIANS
            Dim SinAngle As Double = Sin(Angle)
            Dim CosAngle As Double = Cos(Angle)
            NewX = OldX * CosAngle - OldY * SinAngle
            NewY = OldX * SinAngle + OldY * CosAngle

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shifts the point so the center is the origin, rotates, then shifts back.
    ''' </summary>
    Public Sub PointRotateAroundPointSingle(ByVal OldX As Single, ByVal OldY As Single, ByVal AngleDeg As Double, ByVal CenterX As Single, ByVal CenterY As Single, ByRef NewX As Single, ByRef NewY As Single)
        PointRotateAroundOriginSingle(OldX - CenterX, OldY - CenterY, AngleDeg, NewX, NewY)
        NewX = NewX + CenterX
        NewY = NewY + CenterY
    End Sub

End Module
End Namespace
