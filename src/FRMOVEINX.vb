Option Strict Off
Option Explicit On
Imports csds2
Module FRMOVEINX

    ''' <summary>
    ''' Moves the dancers named by the leading handles inward along the axis they face, then runs
    ''' the remaining call on the shifted state. The caller's NewStateData and FoundInfoRec change
    ''' only when that run succeeds.
    ''' </summary>
    Public Sub ExecuteCallTryMoveIn(ByRef ECR As ExecuteCall1X.ExecuteCallRecord,
      ByRef CurStateData As DatabaseCsdsX.StateDataRecord,
      ByRef PassedHandleArray() As Short, PassedNHandl As Integer,
      ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord,
      FindRecXeqMask As ExecuteCall1X.XEQ, OptionMask As Short)

        Dim NewCurStateData As DatabaseCsdsX.StateDataRecord
        Dim CapIndex As Integer
        Dim TempFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim CapListIncludeX(40) As Short
        Dim DancerList(16) As Integer
        Dim DebugFlag As Boolean
        Dim FirstHandlCount As Integer
        Dim Good As Boolean
        Dim HandlIndex1 As Integer
        Dim HandlIndex2 As Integer
        Dim i As Integer
        Dim IncludeX(40) As Short
        Dim NFoundDancers As Integer
        Dim NIncludeX As Integer
        Dim NewStateNoHandsData As DatabaseCsdsX.StateDataRecord
        Dim ReqId As String
        Dim SaveIncludeX() As Short
        Dim SaveNHandl As Integer
        Dim Spot As Integer
        Dim XPosSave, XNegSave, YPosSave, YNegSave As Integer

        ExecuteCall1X.CalLStackPush("ExecuteCallTryMoveIn")
        Spot = 0
        NewCurStateData.Initialize()
        NewStateNoHandsData.Initialize()

        Try
            Const Method As Integer = 123400132

            'USED FROM NEIGHBOR CALLS
            'NEEDS TO BE RECURSIVE
            ReqId = ""
            DebugFlag = False

            SaveNHandl = PassedNHandl

            ReDim SaveIncludeX(SaveNHandl + 10)

            For i = 1 To SaveNHandl
                SaveIncludeX(i) = PassedHandleArray(i)
            Next i

            ' Puts the couple or tandem handle ahead of BEAU; the swap works on the copy, so the
            ' caller's array is untouched.
            If SaveIncludeX(1) = CallCode.BEAU Then
                Select Case SaveIncludeX(2)
                    Case CallCode.COUPLE_BEAU_CALL,
                      CallCode.COUPLE_BELLE_CALL, CallCode.TANDEM_BEAU_CALL,
                      CallCode.TANDEM_BELLE_CALL, CallCode.COUPLE_CALL,
                      CallCode.TANDEM_CALL, CallCode.BOX_THE_ONE_BEHIND,
                      CallCode.PARTIAL_TANDEM_BEAUS_2422_CALL,
                      CallCode.SPLIT_BEAUS_2422_CALL

                        Dim temp As Short = SaveIncludeX(1)
                        SaveIncludeX(1) = SaveIncludeX(2)
                        SaveIncludeX(2) = temp
                End Select
            End If

            If DebugFlag Then
                ExecDebug.ExecDebugOneWithHandles("ExecuteCallTryMoveIn", ECR, FindRecXeqMask, CurStateData, SaveIncludeX, SaveNHandl, "ExecuteCallTryMoveIn - ENTER", 5)
            End If

            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, Method)

            If ECR.DebugFlag Then ReqId = ECR.WhereStr

            ' Any handle with list flag 256 rules out move-in altogether.
            For i = 1 To SaveNHandl
                If PARSROUTX.HandleHasListFlagSet(SaveIncludeX(i), 256) Then
                    Spot = 1
                    GoTo NotOK
                End If
            Next i

            'WE CAN NO LONGER MARK ALL 8 DANCERS WHERE THE CALL IS ONLY
            'MEANT FOR 4 DANCERS - SAY LOCKIT

            'WE CAN RUN THE RISK IF WE PASS AT LEAST ONE ACTIVE DANCER
            'TO RUN A SMALLER NUMBER OF DANCERS IN WHICH CASE THE BUMP 
            'WOULD TELL US TO IGNORE DANCERS MARKED INACTIVE
            'BUT IF WE PASS ALL 8 DANCERS IN THE BOX WE CANNOT TOLERATE
            'IT THAT THE CALL RUNS ONLY 4 - WE WILL SAY FAILED AND THE CALL WILL SUCEED WITH DOUBLE BOXER4

            'THIS IS ALL OK AS LONG AS WE ARE NOT RUNNING A PART BOX CALL SUCH
            'AS SELECT LEADERS OR HALF THE BOX
            'IN THOSE CASES WE HAVE TO TELL ALL WHICH GUYS ARE INVOLEVED
            'BUT EVEN FOR THERE WE CAN DO IT IF THE CALL HAS KINGS OR CONCEPTS
            'SELECT LEADERS, SELECT CENTERS AND HALF THE BOX WOULD BE OFFICIALLY
            'MARKED TO ALL 8 MEMBERS - OR AT LEAST ONE AS A FLAG IN THE CONCEPT LISTS

            If (OptionMask And 1) = 0 Then

                'LETS SEE IF WE CAN IDENTIFY WHICH HANDLES ARE IDENTIFIERS AND WHICH ARE DANCER CALLED THINGS
                MODHANDLX.IdDancersFromHandleList(SaveIncludeX, SaveNHandl, CurStateData, DancerList, HandlIndex1, HandlIndex2)
                NFoundDancers = HandlIndex1
                If HandlIndex2 <= 0 Then
                    If NFoundDancers >= 1 Then
                        FirstHandlCount = 1
                        MODHANDLX.IdDancersFromHandleList(SaveIncludeX, FirstHandlCount, CurStateData, DancerList, HandlIndex1, HandlIndex2)
                    End If
                    If HandlIndex2 <= 0 Then
                        Spot = 2
                        GoTo NotOK
                    End If
                End If

                'NOW ANY OF THOSE ARE ALSO MARKED AS DANCER CALLED MATCHES
                'IF THEY ARE THEN WE MAY NOT HAVE AN IDENTIFIED DANCER AND CALL
                'IF NOT THEN WE DO HAVE THEM
                If HandlIndex1 = 0 Then
                    Spot = 3
                    GoTo NotOK
                End If

            Else
                'IF WE ARE WITH THIS OPTION DONT CONSIDER ANY VB BATCH ROUTINE IS A NO GOOD

                HandlIndex1 = 0
                ' With option bit 1 set, the active dancers are moved, or all dancers if none are
                ' active. HandlIndex2 = 0 makes the whole list the call.
                For i = 1 To CurStateData.NDancer
                    If CurStateData.Active(i) = True Then
                        HandlIndex1 = HandlIndex1 + 1
                        DancerList(HandlIndex1) = i
                    End If
                Next i
                If HandlIndex1 = 0 Then
                    For i = 1 To CurStateData.NDancer
                        HandlIndex1 = HandlIndex1 + 1
                        DancerList(HandlIndex1) = i
                    Next i
                End If
                HandlIndex2 = 0
            End If

            ' The copy is moved, so CurStateData still holds the original facings used when the
            ' result is restored.
            NewCurStateData = DatabaseCsdsX.CopyOfStateDataRecord(CurStateData)
            ' These sentinels stay put if no selected dancer lies off-centre on that axis. Dancers
            ' exactly at 0 are left out of the minimum search.
            XPosSave = 10000
            XNegSave = -10000
            YPosSave = 10000
            YNegSave = -10000

            For Index2 As Integer = 1 To HandlIndex1
                Dim Index3 As Integer = DancerList(Index2)
                Select Case NewCurStateData.Facing(Index3)
                    Case 1, 3, 131
                        ' takes care of rotation (circulate) of ends and centers
                        If NewCurStateData.Y(Index3) > 0 Then
                            If NewCurStateData.Y(Index3) < YPosSave Then YPosSave = NewCurStateData.Y(Index3)
                        ElseIf NewCurStateData.Y(Index3) < 0 Then
                            If NewCurStateData.Y(Index3) > YNegSave Then YNegSave = NewCurStateData.Y(Index3)
                        End If
                    Case 0, 2, 130
                        ' takes care of rotation (circulate) of couples
                        If NewCurStateData.X(Index3) > 0 Then
                            If NewCurStateData.X(Index3) < XPosSave Then XPosSave = NewCurStateData.X(Index3)
                        ElseIf NewCurStateData.X(Index3) < 0 Then
                            If NewCurStateData.X(Index3) > XNegSave Then XNegSave = NewCurStateData.X(Index3)
                        End If
                End Select
            Next Index2

            ' For a 12-dancer hex, each found minimum is pulled one step toward zero, so the moved
            ' dancers stop one unit further out. For example, a minimum Y of 3 becomes 2, and a
            ' dancer at 3 lands on 2 instead of 1.
            If NewCurStateData.HexFlag And NewCurStateData.NDancer = 12 Then
                If YPosSave <> 10000 Then YPosSave -= 1
                If YNegSave <> -10000 Then YNegSave += 1
                If XPosSave <> 10000 Then XPosSave -= 1
                If XNegSave <> -10000 Then XNegSave += 1
            End If

            Good = True

            For Index2 As Integer = 1 To HandlIndex1
                Dim Index3 As Integer = DancerList(Index2)
                Select Case NewCurStateData.Facing(Index3)
                    Case 1, 3, 131
                        ' takes care of rotation (motion) of ends and centers
                        If NewCurStateData.Y(Index3) > 1 Then
                            ' Shifts so the nearest selected dancer lands on 1 or -1 and the
                            ' spacing is kept. Selected dancers at Y = 3 and 5 end at 1 and 3, and
                            ' a dancer at -3 with YNegSave = -3 ends at -1.
                            NewCurStateData.Y(Index3) = Convert.ToInt16(NewCurStateData.Y(Index3) - YPosSave + 1)
                        ElseIf NewCurStateData.Y(Index3) < -1 Then
                            NewCurStateData.Y(Index3) = Convert.ToInt16(NewCurStateData.Y(Index3) - YNegSave - 1)
                        Else
                            Good = False
                        End If
                    Case 0, 2, 130
                        ' takes care of rotation (motion) of couples
                        If NewCurStateData.X(Index3) > 1 Then
                            NewCurStateData.X(Index3) = Convert.ToInt16(NewCurStateData.X(Index3) - XPosSave + 1)
                        ElseIf NewCurStateData.X(Index3) < -1 Then
                            NewCurStateData.X(Index3) = Convert.ToInt16(NewCurStateData.X(Index3) - XNegSave - 1)
                        Else
                            Good = False
                        End If
                    Case Else
                        Good = False
                End Select
            Next

            If Good = False Then
                Spot = 4
                GoTo NotOK
            End If

            ' Moving in must not put two dancers on one spot.
            If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewCurStateData) Then Spot = 5 : GoTo NotOK

            MODHANDLX.HandleListFromIdDancers(IncludeX, NIncludeX, NewCurStateData, DancerList, HandlIndex1)
            If NIncludeX <= 0 Then
                Spot = 6
                GoTo NotOK
            End If
            ' Identifier handles plus call handles must fit in CapListIncludeX, which holds 40.
            ' For example, 3 identifiers with 10 handles of which 2 were identifiers gives 11. If
            ' over the limit, the first run is skipped with a cleared result.
            If NIncludeX + SaveNHandl - HandlIndex2 > 40 Then
                ExecuteCallSupportRout.FoundInfoClear(TempFoundInfoRec, 123400141)
                GoTo B
            End If
            CapIndex = 0
            For i = 1 To NIncludeX
                CapIndex = CapIndex + 1
                CapListIncludeX(CapIndex) = IncludeX(i)
            Next i
            ' Handles after HandlIndex2 are the call itself, and they follow the rebuilt
            ' identifier handles.
            For i = HandlIndex2 + 1 To SaveNHandl
                CapIndex = CapIndex + 1
                CapListIncludeX(CapIndex) = SaveIncludeX(i)
            Next i
            For i = CapIndex + 1 To 40
                CapListIncludeX(i) = 0
            Next i

            If ECR.DebugFlag Then
                ECR.WhereStr = ReqId
                ECR.WhatStr = "USING handle identifier list"
            End If

            ExecuteCall1X.ExecuteCall(ECR, NewCurStateData, NewStateNoHandsData, CapListIncludeX, CapIndex, TempFoundInfoRec, FindRecXeqMask Or ExecuteCall1X.XEQ.NO_PROMPT Or ExecuteCall1X.XEQ.NO_MOVEIN)

' A second try, only for a split-square-thru-like call. It uses the call handles alone, without
' identifiers, on the already moved state.
B:          If TempFoundInfoRec.FoundFlag = False AndAlso (HandleListFixUpX.SplitSquareThruIsh(SaveIncludeX(HandlIndex2 + 1))) Then
                'LETS TRY DOING IT WITH THE ACTUAL INSTRUCTIONS THAT WERE GIVEN
                CapIndex = 0
                For i = HandlIndex2 + 1 To SaveNHandl
                    CapIndex = CapIndex + 1
                    CapListIncludeX(CapIndex) = SaveIncludeX(i)
                Next i
                For i = CapIndex + 1 To 40
                    CapListIncludeX(i) = 0
                Next i

                If ECR.DebugFlag Then
                    ECR.WhereStr = ReqId
                    ECR.WhatStr = "NOT USING handle identifier list"
                End If
                ExecuteCall1X.ExecuteCall(ECR, NewCurStateData, NewStateNoHandsData, CapListIncludeX, CapIndex, TempFoundInfoRec, FindRecXeqMask Or ExecuteCall1X.XEQ.NO_PROMPT Or ExecuteCall1X.XEQ.NO_MOVEIN)
            End If

            If TempFoundInfoRec.FoundFlag Then
                FoundInfoRec = TempFoundInfoRec

                NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateNoHandsData)
                For i = 1 To NewStateData.NDancer

                    ' Only facing codes 253 to 255 in the result are replaced by the dancer's
                    ' facing before the move.
                    Select Case NewStateData.Facing(i)
                        Case 253, 254, 255
                        Case Else
                            Continue For
                    End Select
                    NewStateData.Facing(i) = CurStateData.Facing(i)
                Next
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

' Both the rejections and the normal path end here. Spot records which rejection happened, with 0
' meaning none.
NotOK:

        If DebugFlag Then
            ExecDebug.ExecDebugMsg("EXIT *** spot = " & CStr(Spot) & "   modified = " & CStr(FoundInfoRec.FoundFlag))
        End If

        ExecuteCall1X.CallStackPop("ExecuteCallTryMoveIn")
    End Sub
End Module
