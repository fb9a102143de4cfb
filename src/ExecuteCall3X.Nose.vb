Option Strict Off
Option Explicit On

Imports csds2.ExecDebug
Imports csds2.ExecuteCallSupportRout
Imports csds2.ExecuteCall1X
Imports csds2.ExceptionRout
Partial Module ExecuteCall3X
    Sub ExtrapolateNose(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)


        Dim MyHandles(80) As Short
        Dim NewHandles As Integer
        Dim I As Integer
        Dim W As Short
        Dim XPredStateData As StateDataRecord
        Dim DebugFlag As Boolean
        Dim XFoundInfoRec As FoundInfoRecord
        Dim XXeqMask As XEQ
        Dim Temp2Hand As Short

        'PUSH THE CALL STACK

        CalLStackPush("ExtrapolateNose")

        'ALLOCATE PASSED DATABASES

        XPredStateData = New StateDataRecord
        XPredStateData.Initialize()

        'INIT DEBUG OPTIONS

        DebugFlag = False

        Try

            'DEBUG-PRINT NAME & PARAMETERS

            If DebugFlag = True Or ECR.DebugFlag = True Then

                ExecDebugRoutineEnter(DebugFlag, "ExtrapolateNose", PassedStateData, PassedHandl, PassedNHandl, XeqMask)

            End If

            'CLEAR OUT THE FOUNDINFO RECORD

            FoundInfoClear(FoundInfoRec, 123400722)

            'MAKE COPY OF FIRST HANDLE

            Temp2Hand = PassedHandl(1)


            'PROCESS REQUEST ACCORDING TO CALL CURRENTLY IN PROGRESS

            XXeqMask = XeqMask

            'SET NEW COMMAND WORDS

            W = 2

            'COMMAND SPECIFIC STATE DATA CHANGES TAKE PLACE HERE

            'REMOVE LEADING SEPARATOR,CENTERS,TOGET ETC

            RemoveLeadingTokens(W, PassedHandl, PassedNHandl, MyHandles, NewHandles)

            'SET PREDICTED FORMATION BY BEING DEPENDENT ON COMMAND
            'IMPORTANT CHANGE COORDINATES BEFORE HAND OR GO CRAZY

            XPredStateData = CopyOfStateDataRecord(PassedStateData)

            ' The first handle picks the variant: 1472 turns every dancer a quarter left, 1473 a
            ' quarter right. Any other value skips execution, and FoundInfoRec stays cleared, so
            ' the caller sees the call as not found.
            Select Case Temp2Hand
                Case 1472
                    ' The rotation works on a copy, so PassedStateData keeps its original facings.
                    ' Two 45-degree steps make 90 degrees.
                    For I = 1 To XPredStateData.NDancer
                        'CONVERT FACING DIRECTION TO LEFT
                        XPredStateData.Facing(I) = FacingRotateBy45(XPredStateData.Facing(I), -2)
                    Next
                Case 1473
                    For I = 1 To XPredStateData.NDancer
                        'CONVERT FACING DIRECTION TO RIGHT
                        XPredStateData.Facing(I) = FacingRotateBy45(XPredStateData.Facing(I), 2)
                    Next
                Case Else
                    GoTo ExtrapolateNoseExit
            End Select

            'SEE WHAT WE HAVE TO EXECUTE

            If ECR.DebugFlag = True Then ECR.WhatStr = "ExtrapolateNose"

            If debugflag = True Or ECR.DebugFlag = True Then

                ExecDebugOneWithHandles("ExtrapolateNose", ECR, XeqMask, XPredStateData, MyHandles, NewHandles, "bef ExecuteCall", 1)

            End If

            ' The results go into a separate FoundInfo record, so the caller's record is only
            ' filled when the call succeeds.
            ExecuteCall(ECR, XPredStateData, NewStateData, MyHandles, NewHandles, XFoundInfoRec, XXeqMask)

            ' On failure, NewStateData is left as ExecuteCall produced it, still in the rotated
            ' frame.
            If XFoundInfoRec.FoundFlag = False Then

                GoTo ExtrapolateNoseExit

            End If

            If debugflag = True Or ECR.DebugFlag = True Then

                ExecDebugOne("ExtrapolateNose", ECR, XeqMask, NewStateData, "ExtrapolateNose", 3)

            End If

            'SET THE FACINGS BACK TO WHAT THEY WERE 
            'FIX FACING DIRECTIONS 

            'WE HAVE AN OUTPUT STATE
            'USE OUTPUT FACINGS FOR GENERAL DIRECTION MOTIONS

            Select Case Temp2Hand
                ' This undoes the earlier turn in the opposite direction (+2 after -2, -2 after
                ' +2), so the output facings match the caller's frame.
                Case 1472
                    For I = 1 To NewStateData.NDancer
                        'CONVERT FACING TO RIGHT
                        NewStateData.Facing(I) = FacingRotateBy45(NewStateData.Facing(I), 2)
                    Next
                Case 1473
                    For I = 1 To NewStateData.NDancer
                        'CONVERT FACING TO LEFT
                        NewStateData.Facing(I) = FacingRotateBy45(NewStateData.Facing(I), -2)
                    Next
            End Select

            'SET VALID FOUND FLAG 

            FoundInfoRec = XFoundInfoRec

            If ECR.DebugFlag = True Then

                ExecDebugOne("ExtrapolateNose", ECR, XeqMask, NewStateData, "NOSE", 3)

            End If

        Catch ex As Exception

            ' After the error is reported, control falls through to the exit label, so the call
            ' stack is still popped.
            ExceptionMessage(ex, "")

        End Try

' Every path ends here, so each push has exactly one pop.
ExtrapolateNoseExit:

        'GET OUT

        CallStackPop("ExtrapolateNose")

    End Sub


End Module
