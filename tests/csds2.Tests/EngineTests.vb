Imports csds2

' The call engine's own rules that need no database: the mirror image of a call, the attributes
' of a handle list, the hex layers, and the start of a squared set.
Public Class EngineTests

    Private Shared Function List(ByVal ParamArray H() As Short) As Short()
        Dim A(20) As Short
        For I As Integer = 0 To H.Length - 1
            A(I + 1) = H(I)
        Next I
        Return A
    End Function

    <Fact> Public Sub TheMirrorOfACallSwapsRightAndLeft()
        Dim Mirror(20) As Short
        Dim N As Integer
        ' Right (1472) becomes left (1473); swing thru (1121) becomes left swing thru (631).
        TestHandleListX.HandleListToMirrorHandleList(List(1472, 1121), 2, 20, Mirror, N)
        Assert.Equal(2, N)
        Assert.Equal(1473S, Mirror(1))
        Assert.Equal(631S, Mirror(2))
    End Sub

    <Fact> Public Sub ACallWithNoHandednessIsMirroredByTheMirrorConcept()
        Dim Mirror(20) As Short
        Dim N As Integer
        TestHandleListX.HandleListToMirrorHandleList(List(1175), 1, 20, Mirror, N)
        Assert.Equal(2, N)
        Assert.Equal(679S, Mirror(1))
        Assert.Equal(1175S, Mirror(2))
        ' And the mirror of that is the call again.
        Dim Back(20) As Short
        TestHandleListX.HandleListToMirrorHandleList(Mirror, N, 20, Back, N)
        Assert.Equal(1, N)
        Assert.Equal(1175S, Back(1))
    End Sub

    <Fact> Public Sub AHandleListHasItsAttributes()
        Dim Gender, Resolve, Mxm As Boolean
        TestHandleListX.HandleListToAttributeFlags(List(1435, 1175), 2, Gender, Resolve, Mxm)
        Assert.True(Gender) : Assert.False(Resolve) : Assert.False(Mxm)
        TestHandleListX.HandleListToAttributeFlags(List(1356), 1, Gender, Resolve, Mxm)
        Assert.False(Gender) : Assert.True(Resolve)
    End Sub

    <Fact> Public Sub ASquaredHexNeedsNoAdjustmentAndASquareIsNoHex()
        Dim Changed As Boolean
        Dim Result As Integer
        Dim Hex As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(12, 0, True)
        StateDataHexRoutX.StateDataHexAdjust(Hex, Changed, Result, 0)
        Assert.False(Changed)
        Assert.Equal(0, Result)
        Dim Square As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        StateDataHexRoutX.StateDataHexAdjust(Square, Changed, Result, 0)
        Assert.False(Changed)
        Assert.Equal(-1, Result)
    End Sub

    <Fact> Public Sub AHexDancerOffItsLayerMovesToTheNearestLayer()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(12, 0, True)
        ' Dancer 1 put at (4, 0) facing east on layer 0: far from layer 0's axis, on layer 1's.
        S.X(1) = 4 : S.Y(1) = 0 : S.Facing(1) = 0 : S.HexCcwRot(1) = 0
        Dim Changed As Boolean
        Dim Result As Integer
        StateDataHexRoutX.StateDataHexAdjust(S, Changed, Result, 0)
        Assert.True(Changed)
        Assert.Equal(1, Result)
        Assert.Equal(CByte(1), S.HexCcwRot(1))
        Assert.Equal(-2S, S.X(1))
        Assert.Equal(-3S, S.Y(1))
        Assert.Equal(3S, S.Facing(1))
    End Sub

    <Fact> Public Sub AnEightDancerSquaredSetHasFourCouples()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        Assert.Equal(8S, S.NDancer)
        Assert.False(S.HexFlag)
        Assert.False(StateDataRoutinesX.StateDataDancersAreOnSameSpot(S))
    End Sub
    <Fact> Public Sub TradeSwapsEachDancerWithTheOneBesideItAndTurnsItAround()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        StateDataRoutinesX.StateDataSetAllActive(S, True)
        Dim ECR As ExecuteCall1X.ExecuteCallRecord = ExecuteCall1X.ExecuteCallInit("Trade")
        Dim Found As ExecuteCall1X.FoundInfoRecord
        Dim After As New DatabaseCsdsX.StateDataRecord
        After.Initialize()
        ExecuteCall5X.ExtrapolateTrade(ECR, S, After, List(1175), 1, Found, ExecuteCall1X.XEQ.CLEAR)
        Assert.True(Found.FoundFlag)
        For I As Integer = 1 To 8
            Assert.Equal(CShort((S.Facing(I) + 2) Mod 4), After.Facing(I))
            Assert.Equal(2, Math.Abs(After.X(I) - S.X(I)) + Math.Abs(After.Y(I) - S.Y(I)))
        Next I
        ' Trading again brings everyone back.
        Dim Again As New DatabaseCsdsX.StateDataRecord
        Again.Initialize()
        ExecuteCall5X.ExtrapolateTrade(ECR, After, Again, List(1175), 1, Found, ExecuteCall1X.XEQ.CLEAR)
        Assert.True(Found.FoundFlag)
        For I As Integer = 1 To 8
            Assert.Equal(S.X(I), Again.X(I))
            Assert.Equal(S.Y(I), Again.Y(I))
        Next I
    End Sub
End Class
