''' <summary>
''' Small helpers of the call engine. Positions: dancers stand on a grid with spacing 2; facing
''' 0 points along +X and facing 1 along -Y (CsdsMiscX.FacingRotateBy90Ccw turns 0 to 1), so a
''' quarter turn clockwise maps (x, y) to (-y, x).
''' </summary>
Module ExecuteCallSupportRout

    Private ReadOnly FacingDX() As Integer = {1, 0, -1, 0}
    Private ReadOnly FacingDY() As Integer = {0, -1, 0, 1}

    ''' <summary>
    ''' Clears an answer: not found, no record, and Spot (a debug number) as the place cleared.
    ''' </summary>
    Public Sub FoundInfoClear(ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal Spot As Int64)
        FoundInfoRec.FoundFlag = False
        FoundInfoRec.FoundPriority = 0
        FoundInfoRec.GravityModifiedFlag = False
        FoundInfoRec.FoundSnapshotRecIndex = ExecuteCall1X.FOUNDIREC_INIT
        FoundInfoRec.FoundSnapshotMasterId = 0
        FoundInfoRec.FailReason = ExecuteCall1X.EnumSuccess.FAIL_NOT_PROCESSESD
        FoundInfoRec.ClearSpot = Spot
    End Sub

    Public Sub SetExecuteCallDebugMode(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal DebugFlag As Boolean)
        ECR.DebugFlag = DebugFlag
    End Sub

    ''' <summary>
    ''' Copies handles NSkip + 1 to NHandl into NewHandl(1..), giving the count in NNewHandl.
    ''' </summary>
    Public Sub RemoveLeadingTokens(ByVal NSkip As Integer, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef NewHandl() As Short, ByRef NNewHandl As Integer)
        Dim I As Integer
        NNewHandl = 0
        If NSkip < 0 Then NSkip = 0
        If NewHandl Is Nothing Then ReDim NewHandl(80)
        For I = NSkip + 1 To NHandl
            NNewHandl = NNewHandl + 1
            If NNewHandl > NewHandl.Length - 1 Then ReDim Preserve NewHandl(NNewHandl)
            NewHandl(NNewHandl) = Handl(I)
        Next I
    End Sub

    ''' <summary>
    ''' Moves dancer I of a box centred on the origin around the centre: -1 a quarter clockwise,
    ''' 1 a quarter counter-clockwise, 0 half way (to the diagonal spot). The facing is left to the
    ''' caller.
    ''' </summary>
    Public Sub BoxRotate(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal I As Integer, ByVal Direction As Integer)
        Dim X As Short = StateData.X(I)
        Dim Y As Short = StateData.Y(I)
        Select Case Direction
            Case -1
                StateData.X(I) = -Y : StateData.Y(I) = X
            Case 1
                StateData.X(I) = Y : StateData.Y(I) = -X
            Case Else
                StateData.X(I) = -X : StateData.Y(I) = -Y
        End Select
    End Sub

    ''' <summary>
    ''' A loop range over the compass facings a facing code allows: 129 any, 130 along X (0 or 2),
    ''' 131 along Y (1 or 3); any other code only itself.
    ''' </summary>
    Public Sub GetFacingRange(ByVal Facing As Short, ByRef StartFacing As Short, ByRef EndFacing As Short, ByRef StepFacing As Short)
        Select Case Facing
            Case 129
                StartFacing = 0 : EndFacing = 3 : StepFacing = 1
            Case CDSFACE.FACE_HORIZONTAL
                StartFacing = 0 : EndFacing = 2 : StepFacing = 2
            Case CDSFACE.FACE_VERTICAL
                StartFacing = 1 : EndFacing = 3 : StepFacing = 2
            Case Else
                StartFacing = Facing : EndFacing = Facing : StepFacing = 1
        End Select
    End Sub

    ''' <summary>
    ''' Roles in a box of four at (+-1, +-1): 1 leader (facing out of the box), 2 trailer, 8 beau
    ''' (centre on the right), 16 belle. Dancers without a compass facing get 0.
    ''' </summary>
    Public Sub DetermineLeaderTrailerBeauBelleFrom2x2(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Cord() As Short)
        Dim I, F, R As Integer
        For I = 1 To 4
            Cord(I) = 0
            F = StateData.Facing(I)
            If F < 0 OrElse F > 3 Then Continue For
            R = (F + 3) Mod 4
            If StateData.X(I) * FacingDX(F) + StateData.Y(I) * FacingDY(F) > 0 Then Cord(I) = Cord(I) Or 1S Else Cord(I) = Cord(I) Or 2S
            If StateData.X(I) * FacingDX(R) + StateData.Y(I) * FacingDY(R) < 0 Then Cord(I) = Cord(I) Or 8S Else Cord(I) = Cord(I) Or 16S
        Next I
    End Sub

    Private Function DancerAt(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim I As Integer
        For I = 1 To StateData.NDancer
            If StateData.X(I) = X AndAlso StateData.Y(I) = Y Then Return I
        Next I
        Return 0
    End Function

    ''' <summary>
    ''' The same roles for any formation, from the neighbours two units away: a dancer with one in
    ''' front is a trailer, one with only a dancer behind is a leader; the partner beside (the one
    ''' farther from the centre when there are two) on the right makes a beau, on the left a belle.
    ''' </summary>
    Public Sub DetermineLeaderTrailerBeauBelleGeneralized(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Generalized() As Short)
        Dim I, F, R, X, Y, RightD, LeftD As Integer
        For I = 1 To StateData.NDancer
            Generalized(I) = 0
            F = StateData.Facing(I)
            If F < 0 OrElse F > 3 Then Continue For
            X = StateData.X(I) : Y = StateData.Y(I)
            If DancerAt(StateData, X + 2 * FacingDX(F), Y + 2 * FacingDY(F)) > 0 Then
                Generalized(I) = Generalized(I) Or 2S
            ElseIf DancerAt(StateData, X - 2 * FacingDX(F), Y - 2 * FacingDY(F)) > 0 Then
                Generalized(I) = Generalized(I) Or 1S
            End If
            R = (F + 3) Mod 4
            RightD = DancerAt(StateData, X + 2 * FacingDX(R), Y + 2 * FacingDY(R))
            LeftD = DancerAt(StateData, X - 2 * FacingDX(R), Y - 2 * FacingDY(R))
            If RightD > 0 AndAlso LeftD > 0 Then
                ' The partner is the outer neighbour: the one on the side away from the centre.
                If X * FacingDX(R) + Y * FacingDY(R) > 0 Then LeftD = 0 Else RightD = 0
            End If
            If RightD > 0 Then Generalized(I) = Generalized(I) Or 8S
            If LeftD > 0 Then Generalized(I) = Generalized(I) Or 16S
        Next I
    End Sub

    ''' <summary>
    ''' Orders four spots around their box: 1 lower left (largest Y, smallest X), 2 lower right,
    ''' 3 upper right, 4 upper left. DistortedFlag is True when they are not an upright rectangle.
    ''' </summary>
    Public Sub FindDistortedBox(ByRef BoxX() As Integer, ByRef BoxY() As Integer, ByRef BoxOrder() As Integer, ByRef DistortedFlag As Boolean)
        Dim I, J, T As Integer
        Dim CX, CY As Double
        Dim Ang(4) As Double
        For I = 1 To 4
            CX += BoxX(I) / 4.0 : CY += BoxY(I) / 4.0
        Next I
        For I = 1 To 4
            BoxOrder(I) = I
            ' Angle as seen on the floor (Y grows downwards), measured from lower left.
            Ang(I) = Math.Atan2(CY - BoxY(I), BoxX(I) - CX) * 180.0 / Math.PI - 225.0
            Do While Ang(I) < 0 : Ang(I) += 360.0 : Loop
            Do While Ang(I) >= 360 : Ang(I) -= 360.0 : Loop
        Next I
        ' Counter-clockwise on the floor from lower left; the first is the one nearest lower left.
        For I = 1 To 3
            For J = I + 1 To 4
                If Ang(BoxOrder(J)) < Ang(BoxOrder(I)) Then T = BoxOrder(I) : BoxOrder(I) = BoxOrder(J) : BoxOrder(J) = T
            Next J
        Next I
        If Ang(BoxOrder(4)) > 315 Then
            T = BoxOrder(4) : BoxOrder(4) = BoxOrder(3) : BoxOrder(3) = BoxOrder(2) : BoxOrder(2) = BoxOrder(1) : BoxOrder(1) = T
        End If
        DistortedFlag = Not (BoxX(BoxOrder(1)) = BoxX(BoxOrder(4)) AndAlso BoxX(BoxOrder(2)) = BoxX(BoxOrder(3)) AndAlso BoxY(BoxOrder(1)) = BoxY(BoxOrder(2)) AndAlso BoxY(BoxOrder(3)) = BoxY(BoxOrder(4)))
    End Sub

    ''' <summary>
    ''' Undoes StateDataRoutinesX.StateDataConvertIntoNear: NearIndicator quarter turns back.
    ''' </summary>
    Public Sub ConvertFromNear(ByVal NearIndicator As Integer, ByVal NDancer As Integer, ByRef X() As Short, ByRef Y() As Short, ByRef Facing() As Short)
        Dim K, I As Integer
        Dim T As Short
        For K = 1 To NearIndicator
            For I = 1 To NDancer
                T = X(I)
                X(I) = -Y(I)
                Y(I) = T
                Facing(I) = CsdsMiscX.FacingRotateBy90Ccw(CsdsMiscX.FacingRotateBy90Ccw(CsdsMiscX.FacingRotateBy90Ccw(Facing(I))))
            Next I
        Next K
    End Sub

    ''' <summary>
    ''' The most dancers any call of the list needs (list database), 0 when none says.
    ''' </summary>
    Public Function GetNDancersRequired(ByRef Handl() As Short, ByVal NHandl As Integer) As Integer
        Dim I, N, Best As Integer
        For I = 1 To NHandl
            N = Csds2X.ListDatabase.HandleToNDancer(Handl(I))
            If N > Best Then Best = N
        Next I
        Return Best
    End Function

    ''' <summary>
    ''' The formation can be split into groups of NRequired dancers for the call.
    ''' </summary>
    Public Function GetOkayToDivideFlag(ByVal NDancer As Integer, ByVal NRequired As Integer, ByRef Handl() As Short, ByVal NHandl As Integer) As Boolean
        If NRequired <= 0 OrElse NHandl <= 0 Then Return False
        Return NRequired < NDancer AndAlso (NDancer Mod NRequired) = 0
    End Function

    ''' <summary>
    ''' Dancers may be moved closer (breathed) unless the call keeps footprints: it ends with 617,
    ''' 621, 891, 728 or 1175, or with 1256 or 154 (dancers end where they started).
    ''' </summary>
    Public Function OkayToMoveCloser(ByRef Handl() As Short, ByVal NHandl As Integer) As Boolean
        If NHandl <= 0 Then Return False
        Select Case Handl(NHandl)
            Case 617, 621, 891, 728, 1175, 1256, 154
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Puts every dancer who ended off the spots of the formation before the call on the nearest
    ''' of those spots not yet taken, so the call keeps the same footprints.
    ''' </summary>
    Public Sub RetainFootprints(ByRef BefStateData As DatabaseCsdsX.StateDataRecord, ByRef AftStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer)
        Dim I, J, Best As Integer
        Dim D, BestD As Double
        Dim Used(32) As Boolean
        Dim Moved As New List(Of Integer)
        If BefStateData.NDancer <> AftStateData.NDancer Then Exit Sub
        For I = 1 To AftStateData.NDancer
            J = DancerAt(BefStateData, AftStateData.X(I), AftStateData.Y(I))
            If J > 0 AndAlso Not Used(J) Then Used(J) = True Else Moved.Add(I)
        Next I
        For Each I In Moved
            Best = 0 : BestD = Double.MaxValue
            For J = 1 To BefStateData.NDancer
                If Not Used(J) Then
                    D = (CDbl(AftStateData.X(I)) - BefStateData.X(J)) ^ 2 + (CDbl(AftStateData.Y(I)) - BefStateData.Y(J)) ^ 2
                    If D < BestD Then BestD = D : Best = J
                End If
            Next J
            If Best > 0 Then
                Used(Best) = True
                AftStateData.X(I) = BefStateData.X(Best)
                AftStateData.Y(I) = BefStateData.Y(Best)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes the spacing: on each axis the occupied values become consecutive, two apart and
    ''' centred, e.g. X values -3 and 3 become -1 and 1.
    ''' </summary>
    Public Sub BreatheInward(ByRef StateData As DatabaseCsdsX.StateDataRecord)
        Dim I As Integer
        Dim Xs As New SortedSet(Of Short)
        Dim Ys As New SortedSet(Of Short)
        For I = 1 To StateData.NDancer
            Xs.Add(StateData.X(I)) : Ys.Add(StateData.Y(I))
        Next I
        Dim XL As List(Of Short) = Xs.ToList
        Dim YL As List(Of Short) = Ys.ToList
        For I = 1 To StateData.NDancer
            StateData.X(I) = CShort(2 * XL.IndexOf(StateData.X(I)) - (XL.Count - 1))
            StateData.Y(I) = CShort(2 * YL.IndexOf(StateData.Y(I)) - (YL.Count - 1))
        Next I
    End Sub

    ''' <summary>
    ''' Breathing after each dancer has done their part: the dancers close up as in BreatheInward.
    ''' </summary>
    Public Sub BreatheAfterDoYourPart(ByRef StateData As DatabaseCsdsX.StateDataRecord)
        BreatheInward(StateData)
    End Sub

    ''' <summary>
    ''' A box of four is degenerate unless it has two leaders and two trailers, and two beaus and
    ''' two belles (roles as DetermineLeaderTrailerBeauBelleFrom2x2 gives them in Cord).
    ''' </summary>
    Public Function Degeneate4(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Cord() As Short) As Boolean
        Dim I, NLead, NBeau As Integer
        For I = 1 To 4
            If (Cord(I) And 1) <> 0 Then NLead += 1
            If (Cord(I) And 8) <> 0 Then NBeau += 1
        Next I
        Return NLead <> 2 OrElse NBeau <> 2
    End Function

    ''' <summary>
    ''' The four dancers nearest the centre, when they stand clearly nearer than the rest.
    ''' </summary>
    Private Function CenterFour(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Center As DatabaseCsdsX.StateDataRecord) As Boolean
        Dim Order As New List(Of Integer)
        Dim I, K As Integer
        If StateData.NDancer < 4 Then Return False
        Dim D(StateData.NDancer) As Integer
        For I = 1 To StateData.NDancer
            Order.Add(I)
            D(I) = CInt(StateData.X(I)) * StateData.X(I) + CInt(StateData.Y(I)) * StateData.Y(I)
        Next I
        Order.Sort(Function(A, B) D(A).CompareTo(D(B)))
        If StateData.NDancer > 4 AndAlso D(Order(3)) >= D(Order(4)) Then Return False
        Center = New DatabaseCsdsX.StateDataRecord
        Center.Initialize()
        Center.NDancer = 4 : Center.OrigNDancer = 4
        For K = 1 To 4
            I = Order(K - 1)
            Center.X(K) = StateData.X(I) : Center.Y(K) = StateData.Y(I)
            Center.Facing(K) = StateData.Facing(I) : Center.Couple(K) = StateData.Couple(I)
            Center.Sex(K) = StateData.Sex(I) : Center.Active(K) = True
        Next K
        Return True
    End Function

    Public Function FormationHasCenter1x4(ByRef StateData As DatabaseCsdsX.StateDataRecord) As Boolean
        Dim Center As New DatabaseCsdsX.StateDataRecord
        If Not CenterFour(StateData, Center) Then Return False
        Return FormationIsX.FormationIs1xN(Center, FormationIsX.EnumFormationType.Any)
    End Function

    Public Function FormationHasCenterDiamond(ByRef StateData As DatabaseCsdsX.StateDataRecord) As Boolean
        Dim Center As New DatabaseCsdsX.StateDataRecord
        If Not CenterFour(StateData, Center) Then Return False
        Return FormationIsX.FormationIsDiamond(Center)
    End Function

    ''' <summary>
    ''' The first handle is heads or sides (1431, 1432) and the dancers stand in a squared set.
    ''' </summary>
    Public Function IsStaticSet(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal FirstHandle As Short, ByVal SecondHandle As Short) As Boolean
        Dim Sq As DatabaseCsdsX.StateDataRecord
        Dim I, J As Integer
        If FirstHandle <> 1431 AndAlso FirstHandle <> 1432 Then Return False
        If StateData.NDancer <> 8 Then Return False
        Sq = StateDataRoutinesX.StateDataSquareUp(8, 0, StateData.HexFlag, False, 0)
        For I = 1 To 8
            J = DancerAt(Sq, StateData.X(I), StateData.Y(I))
            If J = 0 OrElse Sq.Facing(J) <> StateData.Facing(I) Then Return False
        Next I
        Return True
    End Function

    Public Function GetNumberOfHandlesInFirstConcept(ByRef Handl() As Short, ByVal NHandl As Integer) As Integer
        Return MODHANDLX.HandleListCountLeadingIdentifiers(Handl, NHandl)
    End Function

    ''' <summary>
    ''' Calls ExecuteCall3X.ExtrapolateBoxToBox computes directly for four dancers in a box.
    ''' </summary>
    Public Function IsBoxToBox(ByVal NDancer As Integer, ByRef Handl() As Short, ByVal NHandl As Integer) As Boolean
        If NDancer <> 4 OrElse NHandl < 1 OrElse NHandl > 2 Then Return False
        Select Case Handl(1)
            Case 86, 88, 167, 173, 174, 175, 177, 238, 242, 272, 301, 674, 851, 852, 870, 932, 933, 938, 940, 1048, 1050, 1070, 1105, 1229, 1256, 1267, 1307, 1308, 1309, 1315, 1391, 1754, 1756
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Calls Extrapolate2x4To2x4 computes directly for eight dancers in a 2x4; 1487 to 1489 take a
    ''' second handle.
    ''' </summary>
    Public Function Is2x4To2x4Call(ByVal NDancer As Integer, ByRef Handl() As Short, ByVal NHandl As Integer) As Boolean
        If NDancer <> 8 OrElse NHandl < 1 Then Return False
        Select Case Handl(1)
            Case 1487, 1488, 1489
                Return NHandl <= 2
            Case 123, 205, 215, 242, 244, 368, 377, 442, 458, 526, 527, 633, 899
                Return NHandl = 1
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The names of the XEQ flags set in XeqMask; Mode 1 puts one per line.
    ''' </summary>
    Public Function DecodeXeqMask(ByVal XeqMask As ExecuteCall1X.XEQ, ByVal Mode As Integer) As String
        Dim Names As New List(Of String)
        Dim V As ExecuteCall1X.XEQ
        For Each V In [Enum].GetValues(GetType(ExecuteCall1X.XEQ))
            If V <> ExecuteCall1X.XEQ.CLEAR AndAlso (XeqMask And V) = V Then Names.Add(V.ToString)
        Next
        If Names.Count = 0 Then Names.Add("CLEAR")
        Return "XeqMask = " & CStr(CLng(XeqMask)) & If(Mode = 1, vbCrLf & "  " & String.Join(vbCrLf & "  ", Names), ": " & String.Join(", ", Names))
    End Function

End Module
