Module SnapMiscX

    ''' <summary>
    ''' The snapshot form of StateDataRoutinesX.StateDataConvertIntoNear: when the first handle
    ''' names a near/far spot other than near, the before and after formations are turned the same
    ''' number of quarters and the spot handles renamed, so the record is stored as seen from near.
    ''' ErrorCode is 1 for an empty handle list, else 0.
    ''' </summary>
    Public Sub SnapDataConvertToNear(ByRef SnapData As DatabaseCsdsX.SnapDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef ErrorCode As Short)
        Dim Bef, Aft As DatabaseCsdsX.StateDataRecord
        Dim HandlCopy(Math.Max(NHandl, 1)) As Short
        Dim N, Amount, I As Integer
        ErrorCode = 0
        If NHandl < 1 Then ErrorCode = 1 : Exit Sub
        Try
            SNAPROUTX.SnapDataToStateData(SnapData, Bef, SNAPROUTX.EnumBeforeAfter.BEFORE)
            SNAPROUTX.SnapDataToStateData(SnapData, Aft, SNAPROUTX.EnumBeforeAfter.AFTER)
            For I = 1 To NHandl
                HandlCopy(I) = Handl(I)
            Next I
            N = NHandl
            StateDataRoutinesX.StateDataConvertIntoNear(Bef, HandlCopy, N, Amount)
            If Amount = 0 Then Exit Sub
            N = NHandl
            StateDataRoutinesX.StateDataConvertIntoNear(Aft, Handl, N, Amount)
            For I = 1 To SnapData.NPosition
                SnapData.BefX(I) = Bef.X(I) : SnapData.BefY(I) = Bef.Y(I) : SnapData.BefFacing(I) = Bef.Facing(I)
                SnapData.AftX(I) = Aft.X(I) : SnapData.AftY(I) = Aft.Y(I) : SnapData.AftFacing(I) = Aft.Facing(I)
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
