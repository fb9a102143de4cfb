Module StateDataHexRoutX
    ' A hex formation (12 dancers) is three four-dancer layers on one grid: a dancer's true
    ' position is its X, Y turned HexCcwRot times 120 degrees counter-clockwise. Layer k's own
    ' axis is its Y axis turned that way, so the layers' axes are 60 degrees apart.

    ''' <summary>
    ''' Puts every dancer of a hex formation in the layer whose axis is nearest its true position
    ''' (ties keep the present layer), with X, Y and facing recomputed in that layer and rounded to the grid.
    ''' OptionMask 1 prefers boxes: the change is kept only when every layer ends with as many
    ''' dancers as before; otherwise nothing changes and Result is 2. ModifiedFlag tells whether a
    ''' dancer moved; Result is then the number moved (0 when none; -1 for a formation that is not
    ''' a hex).
    ''' </summary>
    Public Sub StateDataHexAdjust(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef ModifiedFlag As Boolean, ByRef Result As Integer, ByVal OptionMask As Integer)
        ModifiedFlag = False
        Result = 0
        Try
            If Not StateData.HexFlag OrElse StateData.NDancer < 3 Then Result = -1 : Exit Sub
            Dim N As Integer = StateData.NDancer
            Dim NewRot(N), Count(2), NewCount(2) As Integer
            Dim NewX(N), NewY(N), NewFac(N) As Short
            Dim Moved As Integer = 0
            For I As Integer = 1 To N
                Dim R As Integer = StateData.HexCcwRot(I) Mod 3
                Count(R) += 1
                Dim A As Double = R * 2 * Math.PI / 3
                Dim TX As Double = StateData.X(I) * Math.Cos(A) - StateData.Y(I) * Math.Sin(A)
                Dim TY As Double = StateData.X(I) * Math.Sin(A) + StateData.Y(I) * Math.Cos(A)
                Dim Best As Integer = R
                Dim BestDist As Double = AxisDistance(TX, TY, R)
                For K As Integer = 0 To 2
                    If AxisDistance(TX, TY, K) < BestDist - 0.5 Then Best = K : BestDist = AxisDistance(TX, TY, K)
                Next K
                NewRot(I) = Best
                NewCount(Best) += 1
                If Best = R Then
                    NewX(I) = StateData.X(I) : NewY(I) = StateData.Y(I) : NewFac(I) = StateData.Facing(I)
                Else
                    A = -Best * 2 * Math.PI / 3
                    NewX(I) = CShort(Math.Round(TX * Math.Cos(A) - TY * Math.Sin(A)))
                    NewY(I) = CShort(Math.Round(TX * Math.Sin(A) + TY * Math.Cos(A)))
                    ' A facing 0..3 (quarter turns from +X) turns with the dancer, to the nearest quarter.
                    NewFac(I) = StateData.Facing(I)
                    If NewFac(I) >= 0 AndAlso NewFac(I) <= 3 Then NewFac(I) = CShort((CInt(Math.Round((NewFac(I) * 90 + (R - Best) * 120) / 90.0)) Mod 4 + 4) Mod 4)
                    Moved += 1
                End If
            Next I
            If Moved = 0 Then Exit Sub
            If (OptionMask And 1) <> 0 Then
                For K As Integer = 0 To 2
                    If Count(K) <> NewCount(K) Then Result = 2 : Exit Sub
                Next K
            End If
            For I As Integer = 1 To N
                StateData.X(I) = NewX(I)
                StateData.Y(I) = NewY(I)
                StateData.Facing(I) = NewFac(I)
                StateData.HexCcwRot(I) = CByte(NewRot(I))
            Next I
            ModifiedFlag = True
            Result = Moved
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Distance of the point TX, TY from layer K's axis (the Y axis turned K * 120 degrees).</summary>
    Private Function AxisDistance(ByVal TX As Double, ByVal TY As Double, ByVal K As Integer) As Double
        Dim A As Double = K * 2 * Math.PI / 3
        ' The axis direction is (-sin A, cos A); the distance is the cross product's size.
        Return Math.Abs(TX * Math.Cos(A) + TY * Math.Sin(A))
    End Function

    ''' <summary>
    ''' StateDataHexAdjust on the before formation of a snapshot record. FoundNorm tells whether
    ''' it changed; the after formation is not touched.
    ''' </summary>
    Public Sub SnapDataConvertHexAdjustBef(ByRef SnapData As DatabaseCsdsX.SnapDataRecord, ByRef FoundNorm As Boolean)
        FoundNorm = False
        Try
            If Not SnapData.HexFlag Then Exit Sub
            Dim StateData As New DatabaseCsdsX.StateDataRecord
            StateData.Initialize()
            StateData.NDancer = SnapData.NPosition
            StateData.OrigNDancer = SnapData.NPosition
            StateData.HexFlag = True
            For I As Integer = 1 To SnapData.NPosition
                StateData.X(I) = SnapData.BefX(I)
                StateData.Y(I) = SnapData.BefY(I)
                StateData.Facing(I) = SnapData.BefFacing(I)
                StateData.HexCcwRot(I) = SnapData.BefHexCcwRot(I)
            Next I
            Dim Result As Integer
            StateDataHexAdjust(StateData, FoundNorm, Result, 0)
            If FoundNorm Then
                For I As Integer = 1 To SnapData.NPosition
                    SnapData.BefX(I) = StateData.X(I)
                    SnapData.BefY(I) = StateData.Y(I)
                    SnapData.BefFacing(I) = StateData.Facing(I)
                    SnapData.BefHexCcwRot(I) = StateData.HexCcwRot(I)
                Next I
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
