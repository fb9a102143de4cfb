Module ExecuteCall5X
    ' Extrapolations ExecuteCallExtrapolations.ExecuteCallTryExtrapolations dispatches to (ET types).
    ' Each clears FoundInfoRec first and sets it only when the whole rewrite was executed. The
    ' calls a concept is rewritten into run one after another, each from the formation the one
    ' before left, with every dancer active again (as ExtrapolateNtimes does). The part of a call
    ' is named by FIRST HALF (1994) and LAST HALF (1995) of it, the fraction 1/2 by 1488.

    Private Const H_FIRST_HALF As Short = 1994
    Private Const H_LAST_HALF As Short = 1995
    Private Const H_LAST_FRACT As Short = 2211
    Private Const H_ONE_HALF As Short = 1488
    Private Const H_TRADE As Short = 1175
    Private Const H_CENTERS As Short = 1442
    Private Const H_ENDS As Short = 1441
    Private Const H_ALL As Short = 1467

    ''' <summary>Handl(First..Last) as a new 1-based list, with Prefix handles in front.</summary>
    Private Function SubList(ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer, ByVal ParamArray Prefix() As Short) As Short()
        Dim L As New List(Of Short)
        L.Add(0)
        L.AddRange(Prefix)
        For I As Integer = First To Last
            L.Add(Handl(I))
        Next I
        If L.Count < 82 Then L.AddRange(New Short(81 - L.Count) {})
        Return L.ToArray
    End Function

    Private Function NOf(ByRef H() As Short) As Integer
        Dim N As Integer = UBound(H)
        While N > 0 AndAlso H(N) = 0
            N -= 1
        End While
        Return N
    End Function

    ''' <summary>
    ''' Executes Lists one after another from PassedStateData. Found only when each was found;
    ''' NewStateData is then the last result.
    ''' </summary>
    Private Sub RunSequence(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord,
                            ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord,
                            ByVal XeqMask As ExecuteCall1X.XEQ, ByVal ParamArray Lists As Short()())
        Dim Cur As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
        Dim Res As New DatabaseCsdsX.StateDataRecord
        Dim Found As ExecuteCall1X.FoundInfoRecord
        For K As Integer = 0 To Lists.Length - 1
            Dim N As Integer = NOf(Lists(K))
            If N <= 0 Then Exit Sub
            Res.Initialize()
            ExecuteCall1X.ExecuteCall(ECR, Cur, Res, Lists(K), N, Found, XeqMask Or ExecuteCall1X.XEQ.NO_PARTS)
            If Not Found.FoundFlag Then Exit Sub
            Cur = DatabaseCsdsX.CopyOfStateDataRecord(Res)
            If K < Lists.Length - 1 Then StateDataRoutinesX.StateDataSetAllActive(Cur, True)
        Next K
        NewStateData = Cur
        FoundInfoRec = Found
        FoundInfoRec.FoundFlag = True
    End Sub

    Private Function IsConceptOrFormation(ByVal Handle As Short) As Boolean
        Select Case Csds2X.ListDatabase.HandleToCallType(Handle)
            Case DatabaseCsdsX.CT_CONCEPT, DatabaseCsdsX.CT_META_CONCEPT, DatabaseCsdsX.CT_FORMATION
                Return True
        End Select
        Return False
    End Function

    ''' <summary>The number of leading concept and formation handles (the concept's own words), at least 1.</summary>
    Private Function ConceptLength(ByRef Handl() As Short, ByVal NHandl As Integer) As Integer
        Dim N As Integer = 1
        While N < NHandl - 1 AndAlso IsConceptOrFormation(Handl(N + 1)) AndAlso Not IsConceptOrFormation(Handl(NHandl))
            N += 1
        End While
        Return N
    End Function

    ''' <summary>MIRROR call: the call done in the mirror image of the formation, mirrored back.</summary>
    Public Sub ExtrapolateMirror(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExecuteCall1X.CalLStackPush("ExtrapolateMirror")
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400201)
            Dim Mirrored As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            StateDataRoutinesX.StateDataConvertToMirror(Mirrored)
            RunSequence(ECR, Mirrored, NewStateData, FoundInfoRec, XeqMask, SubList(Handl, 2, NHandl))
            If FoundInfoRec.FoundFlag Then StateDataRoutinesX.StateDataConvertToMirror(NewStateData)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ExecuteCall1X.CallStackPop("ExtrapolateMirror")
    End Sub

    ''' <summary>
    ''' TRADE (after any designators): each designated dancer (all active ones when none are named)
    ''' trades with the designated dancer beside it, two spots away across its facing: they swap
    ''' spots and turn around. Every designated dancer must have exactly one such partner.
    ''' </summary>
    Public Sub ExtrapolateTrade(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExecuteCall1X.CalLStackPush("ExtrapolateTrade")
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400202)
            If Handl(NHandl) <> H_TRADE Then GoTo Done
            Dim S As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            Dim N As Integer = S.NDancer
            Dim Designated(N) As Boolean
            If NHandl > 1 Then
                Dim Id(32) As Integer
                Dim NId, NHUsed As Integer
                Dim NIdent As Integer = NHandl - 1
                MODHANDLX.IdDancersFromHandleList(Handl, NIdent, S, Id, NId, NHUsed)
                If NId <= 0 Then GoTo Done
                For K As Integer = 1 To NId
                    Designated(Id(K)) = True
                Next K
            Else
                For K As Integer = 1 To N
                    Designated(K) = S.Active(K)
                Next K
            End If
            Dim Partner(N) As Integer
            For I As Integer = 1 To N
                If Not Designated(I) OrElse S.Facing(I) < 0 OrElse S.Facing(I) > 3 Then Continue For
                Dim NFound As Integer = 0
                For J As Integer = 1 To N
                    If J = I OrElse Not Designated(J) Then Continue For
                    If S.HexFlag AndAlso S.HexCcwRot(I) <> S.HexCcwRot(J) Then Continue For
                    Dim Beside As Boolean
                    If S.Facing(I) = 1 OrElse S.Facing(I) = 3 Then
                        Beside = S.Y(I) = S.Y(J) AndAlso Math.Abs(S.X(I) - S.X(J)) = 2
                    Else
                        Beside = S.X(I) = S.X(J) AndAlso Math.Abs(S.Y(I) - S.Y(J)) = 2
                    End If
                    If Beside Then NFound += 1 : Partner(I) = J
                Next J
                If NFound <> 1 Then GoTo Done
            Next I
            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(S)
            For I As Integer = 1 To N
                If Not Designated(I) Then
                    NewStateData.Active(I) = False
                    Continue For
                End If
                If Partner(I) = 0 OrElse Partner(Partner(I)) <> I Then GoTo Done
                NewStateData.X(I) = S.X(Partner(I))
                NewStateData.Y(I) = S.Y(Partner(I))
                NewStateData.Facing(I) = CShort((S.Facing(I) + 2) Mod 4)
                NewStateData.Active(I) = True
            Next I
            FoundInfoRec.FoundFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Done:
        ExecuteCall1X.CallStackPop("ExtrapolateTrade")
    End Sub

    ''' <summary>
    ''' STAGGER (also O, OX, butterfly): the two halves of the set, offset from each other, are
    ''' lined up, the call is done, and each dancer takes the offset of the half it ends in.
    ''' </summary>
    Public Sub ExtrapolateStagger(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExecuteCall1X.CalLStackPush("ExtrapolateStagger")
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400203)
            Dim S As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            Dim N As Integer = S.NDancer
            ' Split along X unless a dancer stands on the Y axis.
            Dim SplitOnX As Boolean = True
            For I As Integer = 1 To N
                If S.X(I) = 0 Then SplitOnX = False
            Next I
            Dim Sum(1), Cnt(1) As Integer
            For I As Integer = 1 To N
                Dim Side As Integer = If(If(SplitOnX, S.X(I), S.Y(I)) > 0, 1, 0)
                Sum(Side) += If(SplitOnX, S.Y(I), S.X(I)) : Cnt(Side) += 1
            Next I
            If Cnt(0) = 0 OrElse Cnt(1) = 0 Then GoTo Done
            Dim Off() As Integer = {CInt(Math.Round(Sum(0) / Cnt(0))), CInt(Math.Round(Sum(1) / Cnt(1)))}
            If Off(0) = Off(1) Then GoTo Done
            For I As Integer = 1 To N
                Dim Side As Integer = If(If(SplitOnX, S.X(I), S.Y(I)) > 0, 1, 0)
                If SplitOnX Then S.Y(I) -= CShort(Off(Side)) Else S.X(I) -= CShort(Off(Side))
            Next I
            RunSequence(ECR, S, NewStateData, FoundInfoRec, XeqMask, SubList(Handl, ConceptLength(Handl, NHandl) + 1, NHandl))
            If FoundInfoRec.FoundFlag Then
                For I As Integer = 1 To NewStateData.NDancer
                    Dim V As Integer = If(SplitOnX, NewStateData.X(I), NewStateData.Y(I))
                    Dim Side As Integer = If(V > 0, 1, 0)
                    If SplitOnX Then NewStateData.Y(I) += CShort(Off(Side)) Else NewStateData.X(I) += CShort(Off(Side))
                Next I
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Done:
        ExecuteCall1X.CallStackPop("ExtrapolateStagger")
    End Sub

    ''' <summary>
    ''' Setup concepts (phantom, split phantom, four phantom, triple and quadruple setups, working
    ''' together or apart): the concept's words are taken off and the call is done by each setup
    ''' the set divides into, as many dancers each as the call needs.
    ''' </summary>
    Private Sub ExtrapolateSetups(ByVal Name As String, ByVal Spot As Long, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExecuteCall1X.CalLStackPush(Name)
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, Spot)
            Dim Rest() As Short = SubList(Handl, ConceptLength(Handl, NHandl) + 1, NHandl)
            Dim NRest As Integer = NOf(Rest)
            If NRest <= 0 Then GoTo Done
            Dim NRequired As Integer = Math.Max(2, ExecuteCallSupportRout.GetNDancersRequired(Rest, NRest))
            If NRequired >= PassedStateData.NDancer Then GoTo Done
            DivideAndConquerX.DivideAndConquer(ECR, PassedStateData, NewStateData, Rest, NRest, FoundInfoRec, NRequired, False, False, XeqMask Or ExecuteCall1X.XEQ.NO_EXTRAPOLATE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Done:
        ExecuteCall1X.CallStackPop(Name)
    End Sub

    Public Sub ExtrapolatePhantom(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolatePhantom", 123400204, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateSplitPhantom(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateSplitPhantom", 123400205, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateFourPhantom(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateFourPhantom", 123400206, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateTripleSetup(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateTripleSetup", 123400207, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateQuadrupleSetup(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateQuadrupleSetup", 123400208, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateTripleWorking(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateTripleWorking", 123400209, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Public Sub ExtrapolateQuadrupleWorking(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExtrapolateSetups("ExtrapolateQuadrupleWorking", 123400210, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    ''' <summary>Runs the rewritten lists (see RunSequence) inside the usual call-stack entry.</summary>
    Private Sub RunRewrite(ByVal Name As String, ByVal Spot As Long, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByVal ParamArray Lists As Short()())
        ExecuteCall1X.CalLStackPush(Name)
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, Spot)
            If Lists IsNot Nothing AndAlso Lists.Length > 0 Then RunSequence(ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask, Lists)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ExecuteCall1X.CallStackPop(Name)
    End Sub

    ''' <summary>Index of the first of Codes in Handl(First..Last), 0 if none.</summary>
    Private Function FindH(ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer, ByVal ParamArray Codes() As Short) As Integer
        For I As Integer = First To Last
            If Array.IndexOf(Codes, Handl(I)) >= 0 Then Return I
        Next I
        Return 0
    End Function

    ''' <summary>SANDWICH A AROUND B: first half of A, then B, then the last half of A.</summary>
    Public Sub ExtrapolateSandwich(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim D As Integer = FindH(Handl, 2, NHandl, 32756)
        If D <= 2 OrElse D >= NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400211) : Exit Sub
        RunRewrite("ExtrapolateSandwich", 123400211, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 2, D - 1, H_FIRST_HALF), SubList(Handl, D + 1, NHandl), SubList(Handl, 2, D - 1, H_LAST_HALF))
    End Sub

    ''' <summary>INTERLACE A WITH B: first halves of A and B, then their last halves, alternately.</summary>
    Public Sub ExtrapolateInterlace(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim D As Integer = FindH(Handl, 2, NHandl, 32762)
        If D <= 2 OrElse D >= NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400212) : Exit Sub
        RunRewrite("ExtrapolateInterlace", 123400212, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 2, D - 1, H_FIRST_HALF), SubList(Handl, D + 1, NHandl, H_FIRST_HALF),
                   SubList(Handl, 2, D - 1, H_LAST_HALF), SubList(Handl, D + 1, NHandl, H_LAST_HALF))
    End Sub

    ''' <summary>REVERSE ORDER call: its last half, then its first half.</summary>
    Public Sub ExtrapolateReverseOrder(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        RunRewrite("ExtrapolateReverseOrder", 123400213, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 2, NHandl, H_LAST_HALF), SubList(Handl, 2, NHandl, H_FIRST_HALF))
    End Sub

    ''' <summary>SHIFT 1 call (a call in two halves): its last half, then its first half.</summary>
    Public Sub ExtrapolateShift(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim First As Integer = If(Csds2X.ListDatabase.HandleToCallType(Handl(2)) = DatabaseCsdsX.CT_NUMERIC, 3, 2)
        Dim NShift As Integer = If(First = 3, MODHANDLX.NumericFromNumericHandle(Handl(2), 0), 1)
        If NShift <> 1 OrElse First > NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400214) : Exit Sub
        RunRewrite("ExtrapolateShift", 123400214, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, First, NHandl, H_LAST_HALF), SubList(Handl, First, NHandl, H_FIRST_HALF))
    End Sub

    ''' <summary>
    ''' FIRST HALF call is the call done half way (1/2 call). The middle and last halves start
    ''' from a point inside the call, which only stored records can give, so those are not found
    ''' here.
    ''' </summary>
    Public Sub ExtrapolateFirstMiddleLastHalf(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        If Handl(1) <> H_FIRST_HALF Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400215) : Exit Sub
        RunRewrite("ExtrapolateFirstMiddleLastHalf", 123400215, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 2, NHandl, H_ONE_HALF))
    End Sub

    ''' <summary>FINISH call: all but its first half (its last half). LIKE A call: its last part.</summary>
    Public Sub ExtrapolateLikeA(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        RunRewrite("ExtrapolateLikeA", 123400216, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 2, NHandl, If(Handl(1) = csdsC.HP_FINISH, H_LAST_HALF, H_LAST_FRACT)))
    End Sub

    ''' <summary>
    ''' Which part an nthly handle names, for a call in NPart parts: 1 initially, 2 secondly ...,
    ''' NPart finally; 0 for the others (oddly, evenly, piecewise).
    ''' </summary>
    Private Function NthPart(ByVal Handle As Short, ByVal NPart As Integer) As Integer
        Select Case Handle
            Case 1807 : Return 1
            Case 1872 : Return 2
            Case 1873 : Return 3
            Case 1911 : Return 4
            Case 2157 : Return 5
            Case 1827 : Return NPart
        End Select
        Return 0
    End Function

    ''' <summary>The number of parts of the call a list ends with (1 when the call list gives none).</summary>
    Private Function CallNPart(ByRef Handl() As Short, ByVal NHandl As Integer) As Integer
        Return Math.Max(1, CInt(Csds2X.ListDatabase.HandleToNPart(Handl(NHandl))))
    End Function

    ''' <summary>
    ''' INITIALLY (SECONDLY ... FINALLY) concept call: the concept applies to that part only. A call
    ''' of one part is the concept call; of two, its halves, the concept on the named one.
    ''' </summary>
    Public Sub ExtrapolateNthly(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim NPart As Integer = CallNPart(Handl, NHandl)
        Dim K As Integer = NthPart(Handl(1), NPart)
        Dim C As Integer = CallStart(Handl, 2, NHandl)
        If K < 1 OrElse K > NPart OrElse NPart > 2 OrElse C <= 2 Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400217) : Exit Sub
        If NPart = 1 Then
            RunRewrite("ExtrapolateNthly", 123400217, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask, SubList(Handl, 2, NHandl))
        ElseIf K = 1 Then
            RunRewrite("ExtrapolateNthly", 123400217, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                       WithConcept(Handl, 2, C - 1, H_FIRST_HALF, C, NHandl), SubList(Handl, C, NHandl, H_LAST_HALF))
        Else
            RunRewrite("ExtrapolateNthly", 123400217, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                       SubList(Handl, C, NHandl, H_FIRST_HALF), WithConcept(Handl, 2, C - 1, H_LAST_HALF, C, NHandl))
        End If
    End Sub

    ''' <summary>Where the call after the concept words in Handl(First..Last) starts.</summary>
    Private Function CallStart(ByRef Handl() As Short, ByVal First As Integer, ByVal Last As Integer) As Integer
        Dim C As Integer = First
        While C < Last AndAlso IsConceptOrFormation(Handl(C))
            C += 1
        End While
        Return C
    End Function

    ''' <summary>The concept Handl(CFirst..CLast), then Part, then the call Handl(First..Last).</summary>
    Private Function WithConcept(ByRef Handl() As Short, ByVal CFirst As Integer, ByVal CLast As Integer, ByVal Part As Short, ByVal First As Integer, ByVal Last As Integer) As Short()
        Dim L As New List(Of Short)
        For I As Integer = CFirst To CLast
            L.Add(Handl(I))
        Next I
        L.Add(Part)
        Return SubList(Handl, First, Last, L.ToArray)
    End Function

    ''' <summary>
    ''' INITIALLY (... FINALLY) ADD A call2 (32749) call: call2 is danced after the named part of the
    ''' call (a call of one or two parts).
    ''' </summary>
    Public Sub ExtrapolateNthlyAdd(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        NthlyAddOrUse("ExtrapolateNthlyAdd", 123400218, 32749, True, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    ''' <summary>INITIALLY (... FINALLY) USE call2 (32750) call: call2 is danced instead of the named part.</summary>
    Public Sub ExtrapolateNthlyUse(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        NthlyAddOrUse("ExtrapolateNthlyUse", 123400219, 32750, False, ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
    End Sub

    Private Sub NthlyAddOrUse(ByVal Name As String, ByVal Spot As Long, ByVal Delimiter As Short, ByVal AddFlag As Boolean, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim D As Integer = FindH(Handl, 3, NHandl, Delimiter)
        Dim NPart As Integer = CallNPart(Handl, NHandl)
        Dim K As Integer = NthPart(Handl(1), NPart)
        If D <= 3 OrElse D >= NHandl OrElse K < 1 OrElse K > NPart OrElse NPart > 2 Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, Spot) : Exit Sub
        Dim Other() As Short = SubList(Handl, 3, D - 1)
        Dim Lists As New List(Of Short())
        If NPart = 1 Then
            If AddFlag Then Lists.Add(SubList(Handl, D + 1, NHandl))
            Lists.Add(Other)
        Else
            If K = 1 Then
                Lists.Add(If(AddFlag, SubList(Handl, D + 1, NHandl, H_FIRST_HALF), Other))
                If AddFlag Then Lists.Add(Other)
                Lists.Add(SubList(Handl, D + 1, NHandl, H_LAST_HALF))
            Else
                Lists.Add(SubList(Handl, D + 1, NHandl, H_FIRST_HALF))
                If AddFlag Then Lists.Add(SubList(Handl, D + 1, NHandl, H_LAST_HALF))
                Lists.Add(Other)
            End If
        End If
        RunRewrite(Name, Spot, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask, Lists.ToArray)
    End Sub

    ''' <summary>
    ''' Call, INTERRUPT (REPLACE) [fraction] WITH call2: the call up to the fraction (half when none
    ''' is given), call2, and after an interrupt the rest of the call.
    ''' </summary>
    Public Sub ExtrapolateInterruptOrReplace(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim P As Integer = FindH(Handl, 2, NHandl, 608, 819)
        Dim D As Integer = If(P > 0, FindH(Handl, P + 1, NHandl, 32758, 32761), 0)
        If D = 0 AndAlso P > 0 Then D = P
        If P <= 1 OrElse D >= NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400220) : Exit Sub
        Dim Fraction As Short = If(D > P + 1, Handl(P + 1), H_ONE_HALF)
        If Fraction <> H_ONE_HALF Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400220) : Exit Sub
        If Handl(P) = 608 Then
            RunRewrite("ExtrapolateInterruptOrReplace", 123400220, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                       SubList(Handl, 1, P - 1, H_FIRST_HALF), SubList(Handl, D + 1, NHandl), SubList(Handl, 1, P - 1, H_LAST_HALF))
        Else
            RunRewrite("ExtrapolateInterruptOrReplace", 123400220, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                       SubList(Handl, 1, P - 1, H_FIRST_HALF), SubList(Handl, D + 1, NHandl))
        End If
    End Sub

    ''' <summary>A lone call in two parts: its first half, then its last half.</summary>
    Public Sub ExtrapolateCallsWithParts(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        If CallNPart(Handl, NHandl) <> 2 Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400221) : Exit Sub
        RunRewrite("ExtrapolateCallsWithParts", 123400221, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 1, NHandl, H_ONE_HALF), SubList(Handl, 1, NHandl, H_LAST_HALF))
    End Sub

    ''' <summary>HUBS (RIMS) TRADE anything: the centers (ends) trade, then the anything.</summary>
    Public Sub ExtrapolateHubsRimsTradeAnything(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim Trade() As Short = SubList(Handl, 1, 0, If(Handl(1) = 577, H_CENTERS, H_ENDS), H_TRADE)
        RunRewrite("ExtrapolateHubsRimsTradeAnything", 123400222, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   Trade, SubList(Handl, 2, NHandl))
    End Sub

    ''' <summary>
    ''' Designators STABLE ALL call: everyone does the call and the designated dancers keep the
    ''' facing they had (as ExecuteCall3X.ExtrapolateStable does for all).
    ''' </summary>
    Public Sub ExtrapolateQQunStableAll(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ExecuteCall1X.CalLStackPush("ExtrapolateQQunStableAll")
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400223)
            Dim LX As Integer = MODHANDLX.HandleListCountLeadingIdentifiers(Handl, NHandl)
            If LX <= 0 OrElse LX + 2 >= NHandl OrElse Handl(LX + 2) <> H_ALL Then GoTo Done
            Dim S As DatabaseCsdsX.StateDataRecord = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            Dim Id(32) As Integer
            Dim NId, NHUsed As Integer
            MODHANDLX.IdDancersFromHandleList(Handl, LX, S, Id, NId, NHUsed)
            If NId <= 0 Then GoTo Done
            RunSequence(ECR, S, NewStateData, FoundInfoRec, XeqMask, SubList(Handl, LX + 3, NHandl))
            If FoundInfoRec.FoundFlag Then
                For K As Integer = 1 To NId
                    NewStateData.Facing(Id(K)) = S.Facing(Id(K))
                    NewStateData.Roll(Id(K)) = 0
                Next K
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Done:
        ExecuteCall1X.CallStackPop("ExtrapolateQQunStableAll")
    End Sub

    ''' <summary>
    ''' Designators START wheel-the call: the designated dancers do the first half of the call,
    ''' then everyone finishes it (its last half).
    ''' </summary>
    Public Sub ExtrapolateStartWheelThe(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim LX As Integer = MODHANDLX.HandleListCountLeadingIdentifiers(Handl, NHandl)
        If LX <= 0 OrElse LX + 2 > NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400224) : Exit Sub
        Dim Ids As New List(Of Short)
        For I As Integer = 1 To LX
            Ids.Add(Handl(I))
        Next I
        Ids.Add(H_FIRST_HALF)
        RunRewrite("ExtrapolateStartWheelThe", 123400224, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, LX + 2, NHandl, Ids.ToArray), SubList(Handl, LX + 2, NHandl, H_LAST_HALF))
    End Sub

    ''' <summary>
    ''' Anything THE WAVE: the anything (what comes before THE WAVE, handle 66) done from the wave,
    ''' then the rest of the list.
    ''' </summary>
    Public Sub ExtrapolateAnythingTheWave(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim P As Integer = FindH(Handl, 1, NHandl, 66)
        If P <= 1 OrElse P >= NHandl Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400225) : Exit Sub
        RunRewrite("ExtrapolateAnythingTheWave", 123400225, ECR, PassedStateData, NewStateData, FoundInfoRec, XeqMask,
                   SubList(Handl, 1, P - 1), SubList(Handl, P + 1, NHandl))
    End Sub
End Module
