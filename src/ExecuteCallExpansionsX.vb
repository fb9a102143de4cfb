Option Strict Off
Option Explicit On
Imports csds2
Module ExecuteCallExpansionsX

    ''' <summary>
    ''' Arrays dimensioned with this bound hold indices 0..80; the expanders get the same limit.
    ''' </summary>
    Private Const MAX_N_HANDL As Integer = 80

    ''' <summary>
    ''' Scans the handle list for compound or modified calls. It then tries up to 18 rewrites in a
    ''' fixed order, running each rewritten list through ExecuteCall until FoundInfoRec.FoundFlag is
    ''' set. Handl is 1-based, and with NHandl = 0 nothing is tried.
    ''' </summary>
    Public Sub ExecuteCallTryExpansions(ByRef ECR As ExecuteCall1X.ExecuteCallRecord,
      ByRef BeforeFlag As Boolean, ByRef Handl() As Short, ByRef NHandl As Integer,
      ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord,
      XeqMask As ExecuteCall1X.XEQ)

        ' Shared by every call, including nested ones reached through ExecuteCall, so it caps the
        ' re-entry depth. Once it exceeds 10 the sub returns at once, leaving FoundInfoRec and
        ' NewStateData as the caller passed them.
        Static n_Recursion As Integer = 0

        If n_Recursion > 10 Then Exit Sub
        ExecuteCall1X.CalLStackPush("ExecuteCallTryExpansions")
        n_Recursion += 1

        Dim FoundAndCircleFlag As Boolean
        Dim BasicPreProcesFlag As Boolean

        Try
            Const Method As Integer = 123400149
            Dim ExpandedHandl(MAX_N_HANDL) As Short
            Dim i As Integer, kk As Integer
            Dim N4Handl As Short

            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, Method)

            ' Gives the caller a defined result even when no expansion is tried.
            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

            Dim FoundDodgeFlag As Boolean = False
            Dim FoundEcho As Boolean = False
            Dim FoundFascinatingFlag As Boolean = False
            Dim FoundAfterNTimesFunnyFlag As Boolean = False
            Dim FoundNTimesFlag As Boolean = False
            Dim BasicRoutineFlag As Boolean = False
            Dim FoundTaggingCallsFlag As Boolean = False
            Dim FoundCatchFlag As Boolean = False
            Dim FoundFlowingFlag As Boolean = False
            Dim FoundLinesFlag As Boolean = False
            Dim FoundSlantFlag As Boolean = False
            Dim FoundPlentyFlag As Boolean = False
            Dim FoundAlterTheWaveFlag As Boolean = False
            Dim FoundAndCircleQuarterFlag As Boolean = False
            Dim FoundHalfAndHalfFlag As Boolean = False
            Dim FoundCounterpointFlag As Boolean = False

            For i = 1 To NHandl
                ' A tagging call sets two flags, for case 4 and case 14, and can also match a Case
                ' below.
                If MirTokenX.IsTaggingCall(Handl(i), 0) Then
                    BasicRoutineFlag = True
                    FoundTaggingCallsFlag = True
                End If

                Select Case Handl(i)
                    Case CallCode.DODGE
                        FoundDodgeFlag = True

                    Case CallCode.ECHO_CMD, CallCode.REVERSE_ECHO_CMD
                        FoundEcho = True

                    Case CallCode.FUNNY
                        FoundAfterNTimesFunnyFlag = True

                    Case CallCode.FASCINATING, CallCode.FASCINATE
                        FoundFascinatingFlag = True

                    Case CallCode.N_GROUP_OF_FUNNY, CallCode.N_TIMES_FUNNY,
                      CallCode.CHANGE_WORK_ZONE_FOR_N_TIMES, CallCode.CHANGE_WORK_ZONE_FOR_2Ns_TIMES,
                      CallCode.CHANGE_WORK_ZONE_FOR_THE_N_N_TIMES_FUNNY, CallCode.CHANGE_WORK_ZONE_FOR_THE_2Ns_N_TIMES_FUNNY,
                      CallCode.CHANGE_WORK_ZONE_FOR_THE_1_N_N_TIMES_FUNNY, CallCode.CHANGE_WORK_ZONE_FOR_THE_1_1_N_TIMES_FUNNY, CallCode.ADVANCE_WORK_ZONE_TO,
                      CallCode.N_TIMES, CallCode.CHANGE_WORK_ZONE_FOR_THE_N_TIMES, CallCode.CHANGE_WORK_ZONE_FOR_2Ns_N_TIMES,
                      CallCode.CHANGE_WORK_ZONE_FOR_THE_N_N_TIMES, CallCode.CHANGE_WORK_ZONE_FOR_THE_1_N_N_TIMES, CallCode.CHANGE_WORK_ZONE_FOR_THE_2Ns_N_TIMES, CallCode.ADVANCE_WORK_ZONE_TO_THE_CENTER_OF,
                      CallCode.CHANGE_WORK_ZONE_FOR_THE_1_1_N_TIMES, CallCode.N_TIMES_AND_A_QUARTER, CallCode.N_TIMES_AND_A_HALF,
                      CallCode.N_TIMES_AND_A_QUARTER_FUNNY, CallCode.N_TIMES_AND_A_HALF_FUNNY, CallCode.N_TIMES_AND_THREE_QUARTERS

                        FoundNTimesFlag = True

                    Case CallCode.TAG_THE_LINE, CallCode.HALF_TAG, CallCode.QUARTER_TAG, CallCode.THREE_QUARTER_TAG,
                      CallCode.VERTICAL_TAG, CallCode.VERTICAL_HALF_TAG, CallCode.FLIP_THE_LINE, CallCode.TAG_YOUR_NEIGHBOR
                        BasicRoutineFlag = True

                    Case CallCode.CATCH_CMD, CallCode.CATCH_N_CMD
                        FoundCatchFlag = True

                    Case CallCode.FLOWING, CallCode.ROLLING, CallCode.FLOWING_N, CallCode.ROLLING_N
                        FoundFlowingFlag = True

                    Case CallCode.TRY_TO_FIND_WORK_LINES_THRU
                        FoundLinesFlag = True

                    Case CallCode.ADVANCE_SLANT_BY
                        FoundSlantFlag = True

                    Case CallCode.A_COUPLE_OF, CallCode.PLENTY, CallCode.PLENTY_SPREAD
                        FoundPlentyFlag = True

                    Case CallCode.ALTER_THE_WAVE, CallCode.ALTER_THE_DIAMOND, CallCode.ALTER_AND_CIRCULATE, CallCode.ALTER_THE_WAVE_N
                        FoundAlterTheWaveFlag = True

                    ' AND_CIRCLE enables both part A (case 16) and part B (case 17), so part B is
                    ' tried only after part A has failed.
                    Case CallCode.AND_CIRCLE
                        FoundAndCircleFlag = True
                        FoundAndCircleQuarterFlag = True

                    Case CallCode.HALF_AND_HALF, CallCode.HALF_AND_HALF_N
                        FoundHalfAndHalfFlag = True

                    Case CallCode.COUNTERPOINT, CallCode.CROSS_COUNTERPOINT
                        FoundCounterpointFlag = True

                End Select
            Next i

            ' BeforeFlag splits the families between two passes. True tries everything except the
            ' tagging-call variation (case 4). False tries only case 4. Case 14 uses
            ' FoundTaggingCallsFlag, so it runs only when BeforeFlag is True.
            If BeforeFlag Then
                BasicRoutineFlag = False
            Else
                FoundNTimesFlag = False
                FoundAlterTheWaveFlag = False
                FoundFascinatingFlag = False
                FoundAndCircleFlag = False
                FoundAndCircleQuarterFlag = False
                FoundAfterNTimesFunnyFlag = False
                FoundEcho = False
                FoundCatchFlag = False
                FoundDodgeFlag = False
                FoundFlowingFlag = False
                FoundLinesFlag = False
                FoundSlantFlag = False
                FoundTaggingCallsFlag = False
                FoundPlentyFlag = False
                FoundHalfAndHalfFlag = False
                FoundCounterpointFlag = False
            End If

            kk = 0
            ' The value of kk sets the priority order, and the first success stops the loop. This
            ' count must equal the highest Case below, so a new family needs a new Case in both
            ' Selects and a larger count here.
            N4Handl = 18
            While FoundInfoRec.FoundFlag = False AndAlso kk < N4Handl
                kk = kk + 1
                Dim TryFlag As Boolean = False

                Dim ExpHandlIndex As Integer
                Dim XeqMask2 As ExecuteCall1X.XEQ

                ' The minimum lengths here are strict: NHandl > 3 means at least four handles are
                ' needed.
                Select Case kk

                    Case 1
                        If FoundEcho Then
                            If NHandl > 1 Then TryFlag = True
                        End If

                    Case 2
                        If FoundAfterNTimesFunnyFlag Then TryFlag = True

                    Case 3
                        If FoundNTimesFlag Then
                            If NHandl > 0 Then TryFlag = True
                        End If

                    Case 4
                        If BasicRoutineFlag Then
                            If NHandl > 0 AndAlso (ECR.ExpandedTaggingCallsFlag = False) Then TryFlag = True
                        End If

                    Case 5
                        If FoundCatchFlag Then
                            If NHandl > 0 Then TryFlag = True
                        End If

                    Case 6
                        If FoundFlowingFlag Then
                            If NHandl > 0 Then TryFlag = True
                        End If

                    Case 7, 8
                        If FoundLinesFlag Then
                            If NHandl > 2 Then TryFlag = True
                        End If

                    Case 9
                        If FoundSlantFlag Then
                            If NHandl > 2 Then TryFlag = True
                        End If

                    Case 10
                        If FoundPlentyFlag Then
                            If NHandl > 4 Then TryFlag = True
                        End If

                    Case 11
                        If FoundCounterpointFlag Then
                            TryFlag = True
                        End If

                    Case 12
                        If FoundAlterTheWaveFlag Then
                            If NHandl > 3 Then TryFlag = True
                        End If

                    Case 13
                        If FoundFascinatingFlag Then
                            If NHandl > 1 Then TryFlag = True
                        End If

                    Case 14
                        If FoundTaggingCallsFlag Then
                            TryFlag = True
                        End If

                    Case 15
                        If FoundDodgeFlag Then
                            If NHandl > 1 Then TryFlag = True
                        End If

                    Case 16
                        If FoundAndCircleFlag Then
                            If NHandl > 1 Then TryFlag = True
                        End If

                    Case 17
                        If FoundAndCircleQuarterFlag Then
                            If NHandl > 1 Then TryFlag = True
                        End If

                    Case 18
                        If FoundHalfAndHalfFlag AndAlso NHandl > 3 Then
                            TryFlag = True
                        End If

                End Select

                If TryFlag Then

                    ' Each attempt starts again from the caller's list, so a failed rewrite never
                    ' feeds into the next one. If NHandl is over MAX_N_HANDL this copy throws, and
                    ' the Catch below ends the whole search.
                    For i = 1 To NHandl
                        ExpandedHandl(i) = Handl(i)
                    Next i

                    ' The expanders take this as the current length and may grow it up to
                    ' MAX_N_HANDL.
                    ExpHandlIndex = NHandl

                    Select Case kk
                        Case 1
                            ExpansionsX.ExpandEcho(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding ECHO"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 2
                            ' Unlike the other expanders, this one reads the original Handl and
                            ' NHandl as well as the copy.
                            NTimesX.ExpandFunnyNTimes(Handl, NHandl, ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding FUNNY NTIMES"
                                ECR.WhatStr = ""
                            End If
                            ' The funny n-times rewrite runs with fuzzy matching turned off.
                            XeqMask2 = XeqMask Or ExecuteCall1X.XEQ.NO_FUZZY_MATCH

                        Case 3
                            NTimesX.ExpandNTimes(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding NTIMES"
                                ECR.WhatStr = ""
                            End If
                            ' Clears the NO_NTIMES bit for the nested run, even if the caller had
                            ' set it.
                            XeqMask2 = XeqMask And Not ExecuteCall1X.XEQ.NO_NTIMES

                        Case 4
                            ExpansionsX.ExpandTaggingCalls(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding TAGGING CALL variation"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 5
                            ExpansionsX.ExpandCatch(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding CATCH <anything> <n>"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 6
                            ExpansionsX.ExpandFlowing(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding FLOWING/ROLLING <anything>"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 7, 8
                            Dim FormationHasCenter1x4Flag As Boolean = ExecuteCallSupportRout.FormationHasCenter1x4(PassedStateData)

                            ExpansionsX.ExpandLinesAnythingThru(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, FormationHasCenter1x4Flag, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding LINES <anything> THRU"
                                ECR.WhatStr = ""
                            End If

                            XeqMask2 = XeqMask

                            ' Pass 8 repeats the LINES THRU expansion but throws away its flag. It
                            ' runs only when the formation has both a center 1x4 and a center
                            ' diamond and handle 2 is Q_TIP_3_4_CMD, which it swaps for
                            ' Q_TIP_1_4_CMD.
                            If kk = 8 Then
                                BasicPreProcesFlag = False
                                If FormationHasCenter1x4Flag AndAlso ExecuteCallSupportRout.FormationHasCenterDiamond(PassedStateData) AndAlso ExpandedHandl(2) = CallCode.Q_TIP_3_4_CMD Then
                                    ExpandedHandl(2) = CallCode.Q_TIP_1_4_CMD
                                    BasicPreProcesFlag = True
                                End If
                            End If

                        Case 9
                            ExpansionsX.ExpandSlant(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding SLANT <any> BY <any>"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 10
                            ExpansionsX.ExpandPlenty(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding PLENTY variation"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 11
                            ExpansionsX.ExpandCounterpoint(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding COUNTERPOINT"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 12
                            ExpansionsX.ExpandAlterTheWave(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding ALTER THE WAVE variation"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 13
                            ExpansionsX.ExpandFascinating(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding FASCINATING"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 14
                            ExpansionsX.ExpandTaggingDirection(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding <tagging call> <direction>"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 15
                            ExpansionsX.ExpandDodge(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding DODGE <anything>"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 16
                            ExpansionsX.ExpandAndCircle(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding (anything) & CIRCLE (part A)"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 17
                            ExpansionsX.ExpandAndCircleQuarter(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding (anything) & CIRCLE (part B)"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                        Case 18
                            ExpansionsX.ExpandHalfAndHalf(ExpandedHandl, ExpHandlIndex, MAX_N_HANDL, BasicPreProcesFlag)
                            If ECR.DebugFlag Then
                                ECR.WhereStr = "Expanding HALF AND HALF"
                                ECR.WhatStr = ""
                            End If
                            XeqMask2 = XeqMask

                    End Select

                    ' Only an expander that set BasicPreProcesFlag gets its list executed. For kk
                    ' = 8 the flag is set above instead.
                    If BasicPreProcesFlag Then
                        ' The flag is raised only for the nested run, so a re-entry from inside it
                        ' skips case 4 instead of expanding tagging calls again.
                        If kk = 4 Then ECR.ExpandedTaggingCallsFlag = True
                        ExecuteCall1X.ExecuteCall(ECR, PassedStateData,
                           NewStateData, ExpandedHandl,
                           ExpHandlIndex, FoundInfoRec, XeqMask2)
                        If kk = 4 Then ECR.ExpandedTaggingCallsFlag = False
                    End If
                End If
            End While

        Catch ex As Exception
            ' The exception is reported and swallowed. The stack pop and counter decrement below
            ' still run, because they sit after the Try.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ExecuteCall1X.CallStackPop("ExecuteCallTryExpansions")
        n_Recursion -= 1
    End Sub
End Module
