Module SeqResolveX

    '===========================================================================================
    ' Resolve Type constants
    '
    Public Const RESOLVE_NORMAL = 0  ' Not applicable
    ''' <summary>
    ''' Complete-resolve headers map ModuleTo to the constant with the same number. Value 4 is
    ''' reached only from the stir-bucket sequence type.
    ''' </summary>
    Public Const RESOLVE_ZERO_BOX = 1
    Public Const RESOLVE_ZERO_LINE = 2
    Public Const RESOLVE_STATIC_SET = 3
    Public Const RESOLVE_STIR_BUCKET = 4
    Public Const RESOLVE_OPPOSITE_LINE = 5
    Public Const RESOLVE_L4P = 6
    Public Const RESOLVE_ZERO__WAVE = 7
    Public Const RESOLVE_DIXIE_GRAND = 8
    Public Const RESOLVE_HEADS_LEAD_RIGHT = 9
    Public Const RESOLVE_SWING_THE_FRACTIONS = 10
    Public Const RESOLVE_SQUARE_THRU_THREE = 11
    Public Const RESOLVE_PASS_THRU = 12
    Public Const RESOLVE_ACROSS_BOX = 13
    Public Const RESOLVE_CORNER_LINE = 14


    '=========================================================================================
    ' SeqDetermineIfSeqResolves
    '=========================================================================================
    Public Sub SeqDetermineIfSeqResolves(ByVal SeqIdStr As String,
                                         ByRef SeqFirstRec As SeqFirstRecord,
                                         ByRef FinalStateData As StateDataRecord,
                                         ByRef SeqText() As String,
                                         ByRef NSeqText As Int32,
                                         ByRef PromHomeDistance As Int16,
                                         ByRef IncorrectResolveFlag As Boolean,
                                         ByRef SuccessFlag As Boolean)
        '-----------------------------------------------------------------------------------------
        ' A resolve can be "correct", that is, match the expected ending, or fail.
        '   Failures are marked with IncorrectResolveFlag BUT NOT CORRECTED.
        ' The final state data and the starting configuration (in the header) are passed.
        '
        '===========================================================================================

        Dim NCompleteSeqText As Int32, ResolveType As Int32, PermNumber As Int32
        Dim DetectedCorrectNResolve As Boolean
        Dim ResolveString As String, Jpc1 As Int32, Jpc2 As Int16, Istat1 As Boolean
        Dim StateData1 As StateDataRecord, StateData2 As StateDataRecord
        Dim HandlList(80) As Int16, NHandl As Int32, ResolveStrPos1 As Int32
        Dim WarningMsg As String, XtraVariationStr As String = String.Empty
        Dim ResolveFlagMask As Int16, ListNumber As Int32
        Dim ResolveListEntry As Int32, ListIndex As Int32, ResolveHandl As Int16
        Dim ResolveMakesSense As Boolean
        Dim ResolveAsDialog As Boolean, CheckResolveFlag As Boolean, IstatRlistNum As Int32
        Dim IstatBitMask As Int16, CorrectSeqResolveList As Boolean
        Dim SeqType As Int32, Istat2 As Boolean, BearingAdd As Int16
        Dim LOrig(1) As Int16, MoveHandl(1) As Int16, Hand As Int16, To3X3Active As Boolean
        Dim VectoringOn3X8 As Boolean
        Dim ExecuteCallRec As ExecuteCallRecord, SideOutProblem As Boolean
        Dim ExecuteIndex As Int32
        Dim ExecuteMessage As String, ExecuteError As Boolean
        Dim FoundInfo As ExecuteCall1X.FoundInfoRecord

        StateData2.Initialize()

        Try

            ' Set success flag to failure in case of early return
            SuccessFlag = False
            ' All three outputs are reset first, so any early exit reports failure without marking
            ' the resolve incorrect.
            IncorrectResolveFlag = False
            PromHomeDistance = 0

            ' SeqText lines are read from index 1 to NSeqText.
            If NSeqText <= 0 Then
                ' No text
                GoTo GetOut
            End If

            ResolveType = SeqResolveTypeFromSeqFirstRec(SeqFirstRec)
            ' Complete resolves are judged only by the final permutation number. They never set
            ' IncorrectResolveFlag or PromHomeDistance. Every type that reaches here has a
            ' permutation number, so the -1 fallback is not used.
            If ResolveType <> RESOLVE_NORMAL And ResolveType <> RESOLVE_STIR_BUCKET Then

                PermNumber = SeqResolveTypeToPermNumber(ResolveType)
                NCompleteSeqText = SQDBROUTX.StateDataToPermNumber(FinalStateData, _
                                                                   DetectedCorrectNResolve)
                ' NCompleteSeqText is reused here to hold the permutation number of the final
                ' state, not a line count.
                SuccessFlag = (NCompleteSeqText = PermNumber)
            Else
                ' Analyze a normal resolve


                ' Clean up the resolve text
                ' NSeqText is the number of lines in the Text
                ExecuteCallRec = ExecuteCallInit("SeqDetermineIfSeqResolves")
                NCompleteSeqText = NSeqText
                Istat1 = True
                Do While Istat1
                    Istat1 = False
                    ResolveString = SeqText(NCompleteSeqText)
                    ParseCleanStr(ResolveString, 1)
                    If String.IsNullOrEmpty(ResolveString) Then
                        If NCompleteSeqText > 1 Then
                            NCompleteSeqText -= 1
                            Istat1 = True
                        End If
                    End If
                Loop
                ParseCallName(SeqText(NCompleteSeqText),
                                    NHandl, HandlList, ResolveStrPos1,
                                    Istat2, XtraVariationStr, CheckResolveFlag, 8)
                ' If the last line does not parse, or is not a recognised resolve call, nothing is
                ' marked. SuccessFlag and IncorrectResolveFlag both stay False.
                If Istat2 Then
                    Select Case ResolveType
                        Case RESOLVE_NORMAL
                            TestHandleListX.HandleListToAttributeFlags(HandlList, NHandl, 0,
                                            CorrectSeqResolveList,
                                            DetectedCorrectNResolve)
                        ' Only RESOLVE_STIR_BUCKET reaches Case Else here. It must end with handle
                        ' 1896, the hinge ending tested below.
                        Case Else
                            CorrectSeqResolveList = (HandlList(NHandl) = 1896)
                    End Select
                    If CorrectSeqResolveList Then
                        Select Case SeqFirstRec.SeqType
                            Case SequenceTypeEnum.ZERO_LINE
                                ResolveFlagMask = 1
                            Case SequenceTypeEnum.OPPOSITE_LINE
                                ResolveFlagMask = 2
                            Case Else
                                ResolveFlagMask = 0
                        End Select

                        ' A 16-dancer result must pass in both split alignments. The second is
                        ' tried only after the first passes, and a joined sixteen fails outright.
                        If FinalStateData.NDancer = 16 Then
                            ' This is tricky
                            ' All alignments must be checked; the tricky one is the diamonds
                            If FinalStateData.SixteenInd = EnumSixteenIndicator.SixteenJoined Then
                                ' Do nothing; success flag = false; resolve failed
                                SuccessFlag = False
                            Else

                                ' Try the first alignment.  If it passes, try the other one also
                                DivideAndConquerX.SixteenSplit(ExecuteCallRec, FinalStateData, StateData2,
                                             HandlList, NHandl,
                                             FoundInfo,
                                             ExecuteCall1X.XEQ.CLEAR, 1)
                                ' Both splits write into StateData2 and set SuccessFlag, so the
                                ' second check decides the result.
                                StateDataCheckSequence(StateData2, SuccessFlag, ResolveFlagMask)
                                If SuccessFlag Then
                                    ' Try the other diamond alignment
                                    DivideAndConquerX.SixteenSplit(ExecuteCallRec, FinalStateData, StateData2,
                                                 HandlList, NHandl,
                                                 FoundInfo,
                                                 ExecuteCall1X.XEQ.CLEAR, 2)
                                    StateDataCheckSequence(StateData2, SuccessFlag, ResolveFlagMask)
                                End If
                            End If
                        Else


                            StateDataCheckSequence(FinalStateData, SuccessFlag, ResolveFlagMask)
                        End If

                        ' Check against the box result
                        If SuccessFlag Then
                            ' Endings with handle 1508 or 1896 get a further test against a
                            ' squared set. Other endings keep the result from above.
                            Select Case HandlList(NHandl)
                                Case 1508  ' End with across for a normal resolve
                                    Select Case SeqFirstRec.SeqType
                                        Case SequenceTypeEnum.ZERO_LINE, SequenceTypeEnum.OPPOSITE_LINE
                                            ' Works if resolves anyway (Done in statedatacheck)
                                        Case Else
                                            ' Resolves must be box
                                            StateData1 = StateDataRoutinesX.StateDataSquareUp(FinalStateData.NDancer, 0, _
                                                                    FinalStateData.HexFlag, _
                                                                    SeqFirstRec.SixDancer123Flag, 0)
                                            ' For sequence types other than the two line types,
                                            ' the final state must equal a squared-up set built
                                            ' with the header's hex and six-dancer flags.
                                            SuccessFlag = StateDataRoutinesX.StateDataTwoRecordsMatch(StateData1, FinalStateData)
                                    End Select
                                Case 1896  ' End with hinge
                                    ' Rotate the starting set to produce the hinge
                                    StateData1 = StateDataRoutinesX.StateDataSquareUp(FinalStateData.NDancer, 0, False, False, 0)
                                    ' StateData2 is overwritten here; in the 16-dancer case it
                                    ' held the split result.
                                    StateData2 = DatabaseCsdsX.CopyOfStateDataRecord(FinalStateData)
                                    For Jpc2 = 1 To StateData2.NDancer
                                        ' Each couple number moves up by one, wrapping past
                                        ' NDancer \ 2 to 1. With 8 dancers, 1 becomes 2, 2 becomes
                                        ' 3, 3 becomes 4 and 4 becomes 1. The shifted copy must
                                        ' then match a plain squared set.
                                        Jpc1 = StateData2.Couple(Jpc2) + 1
                                        If Jpc1 > StateData2.NDancer \ 2 Then
                                            Jpc1 = 1
                                        End If
                                        StateData2.Couple(Jpc2) = Convert.ToInt16(Jpc1)
                                    Next Jpc2
                                    SuccessFlag = StateDataRoutinesX.StateDataTwoRecordsMatch(StateData1, _
                                                                    StateData2)
                            End Select
                        End If

                        ' The home distance is computed only for a successful normal resolve; stir
                        ' buckets keep 0.
                        If SuccessFlag Then
                            If ResolveType <> RESOLVE_STIR_BUCKET Then
                                StateDataCalcPromHomeDistance(FinalStateData, HandlList, _
                                                NHandl, PromHomeDistance)
                            End If
                        Else
                            ' Reached only when the resolve call was recognised. The failure is
                            ' marked, but the text is left as it is.
                            IncorrectResolveFlag = True
                        End If

                    End If

                End If

            End If


GetOut:
            Return

        Catch ex As Exception
            ' An exception leaves the outputs as last set before it.
            ExceptionMessage(ex, "")
        End Try


    End Sub

    '=========================================================================================
    ' SeqResolveTypeFromSeqFirstRec
    '=========================================================================================
    Function SeqResolveTypeFromSeqFirstRec(ByVal SeqFirstRec As SeqFirstRecord) As Int32
        '-----------------------------------------------------------------------------------------
        ' This routine gets the complete resolve type (or returns RESOLVE_NORMAL)
        '
        Try

            ' Only COMPLETE_RESOLVE and STIR_BUCKET headers give a special type. A complete
            ' resolve with an unlisted ModuleTo, such as 4, falls back to RESOLVE_NORMAL.
            Select Case SeqFirstRec.SeqType

                Case SequenceTypeEnum.COMPLETE_RESOLVE
                    Select Case SeqFirstRec.ModuleTo
                        Case 1
                            Return RESOLVE_ZERO_BOX
                        Case 2
                            Return RESOLVE_ZERO_LINE
                        Case 5
                            Return RESOLVE_OPPOSITE_LINE
                        Case 14
                            Return RESOLVE_CORNER_LINE
                        Case 3
                            Return RESOLVE_STATIC_SET
                        Case 6
                            Return RESOLVE_L4P
                        Case 7
                            Return RESOLVE_ZERO__WAVE
                        Case 8
                            Return RESOLVE_DIXIE_GRAND
                        Case 9
                            Return RESOLVE_HEADS_LEAD_RIGHT
                        Case 10
                            Return RESOLVE_SWING_THE_FRACTIONS
                        Case 11
                            Return RESOLVE_SQUARE_THRU_THREE
                        Case 12
                            Return RESOLVE_PASS_THRU
                        Case 13
                            Return RESOLVE_ACROSS_BOX
                    End Select
                Case SequenceTypeEnum.STIR_BUCKET
                    Return RESOLVE_STIR_BUCKET
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return RESOLVE_NORMAL

    End Function

    '=========================================================================================
    ' SeqResolveTypeToPermNumber
    '=========================================================================================
    Function SeqResolveTypeToPermNumber(ByVal ResolveType As Int32) As Int32
        '-----------------------------------------------------------------------------------------
        ' Used in SeqDetermineIfSeqResolves
        '
        Select Case ResolveType
            Case RESOLVE_ZERO_BOX
                Return PERM69075082_ZERO_LINE_BOX_RESOLVE
            Case RESOLVE_ZERO_LINE
                Return PERM81985837_POLAR_ZERO_LINE_RESOLVE
            Case RESOLVE_STATIC_SET
                Return PERM270467958_CENTER_BOX_12INCH_WAVES_MATCH_ENDS
            Case RESOLVE_OPPOSITE_LINE
                Return PERM83034925_L4P_ZERO_LINE_RESOLVE
            Case RESOLVE_CORNER_LINE
                Return PERM82510381_CORNER_DANCERS_TALL_LINE_RESOLVE

            Case RESOLVE_L4P
                Return PERM83034413_POLAR_L4P_RESOLVE
            Case RESOLVE_ZERO__WAVE
                Return PERM71237927_L4P_ZERO__WAVE_RESOLVE
            Case RESOLVE_DIXIE_GRAND
                Return PERM68682396_FOUR_DIAMOND_DIXIE_GRAND
            Case RESOLVE_HEADS_LEAD_RIGHT
                Return PERM69075098_ZERO_WAVE_TRADES_LEAD_RIGHT_RESOLVE
            Case RESOLVE_SWING_THE_FRACTIONS
                Return PERM78316467_SWING_THE_FRACTIONS
            Case RESOLVE_SQUARE_THRU_THREE
                Return PERM67633308_SQUARE_THRU_THREE_AT_THE_END
            Case RESOLVE_PASS_THRU
                Return PERM68681868_PASS_THRU
            Case RESOLVE_ACROSS_BOX
                Return PERM68026522_ACROSS_BOX_ACROSS_REV_ACROSS_BOX
        End Select

        ' Returns -1 for RESOLVE_NORMAL, RESOLVE_STIR_BUCKET and unknown values.
        ' SeqDetermineIfSeqResolves never asks for those.
        Return -1   ' Should not reach here

    End Function

End Module
