Option Strict Off
Option Explicit On
Module SnapDataConvertX
    ''' <summary>
    ''' Reflects the record across the Y axis. X is negated for both the before and after positions
    ''' and Y is kept. Facings 0 and 2 swap, roll 1 and 255 swap, and hex rotation 1 and 2 swap. All
    ''' other values stay as they are.
    ''' </summary>
    Public Sub SnapDataConvertToMirror(ByRef SnapData As DatabaseCsdsX.SnapDataRecord)
        Dim I As Integer

        Try

            For I = 1 To SnapData.NPosition
                SnapData.BefX(I) = -SnapData.BefX(I)
                Select Case SnapData.BefFacing(I)
                    Case 0
                        SnapData.BefFacing(I) = 2
                    Case 2
                        SnapData.BefFacing(I) = 0
                End Select
                ' Roll and hex rotation are mirrored, but SnapDataConvertByRotating never changes
                ' them.
                Select Case SnapData.BefRoll(I)
                    Case 1
                        SnapData.BefRoll(I) = 255
                    Case 255
                        SnapData.BefRoll(I) = 1
                End Select
                Select Case SnapData.BefHexCcwRot(I)
                    Case 1
                        SnapData.BefHexCcwRot(I) = 2
                    Case 2
                        SnapData.BefHexCcwRot(I) = 1
                End Select
                SnapData.AftX(I) = -SnapData.AftX(I)
                Select Case SnapData.AftFacing(I)
                    Case 0
                        SnapData.AftFacing(I) = 2
                    Case 2
                        SnapData.AftFacing(I) = 0
                End Select
                Select Case SnapData.AftRoll(I)
                    Case 1
                        SnapData.AftRoll(I) = 255
                    Case 255
                        SnapData.AftRoll(I) = 1
                End Select
                Select Case SnapData.AftHexCcwRot(I)
                    Case 1
                        SnapData.AftHexCcwRot(I) = 2
                    Case 2
                        SnapData.AftHexCcwRot(I) = 1
                End Select
            Next I

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns every position one quarter. Before and after are turned alike so the movement keeps
    ''' its shape. Four calls bring the record back to its start.
    ''' </summary>
    Public Sub SnapDataConvertByRotating(ByRef SnapData As DatabaseCsdsX.SnapDataRecord)

        Dim Facing As Short, I As Int32, J As Int32, X As Short, Y As Short

        Try

            For I = 1 To SnapData.NPosition
                For J = 1 To 2
                    If J = 1 Then
                        X = SnapData.BefX(I)
                        Y = SnapData.BefY(I)
                        Facing = SnapData.BefFacing(I)
                    Else
                        X = SnapData.AftX(I)
                        Y = SnapData.AftY(I)
                        Facing = SnapData.AftFacing(I)
                    End If
                    ' The swap and negation map (X, Y) to (Y, -X). For example, (2, 1) becomes (1,
                    ' -2).
                    SwapVariablesX.SwapInt16(X, Y)
                    Y = -Y
                    Facing = CsdsMiscX.FacingRotateBy90Ccw(Facing)
                    If J = 1 Then
                        SnapData.BefX(I) = X
                        SnapData.BefY(I) = Y
                        SnapData.BefFacing(I) = Facing
                    Else
                        SnapData.AftX(I) = X
                        SnapData.AftY(I) = Y
                        SnapData.AftFacing(I) = Facing
                    End If
                Next J
            Next I

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
