Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module ExecuteCall3X

	''' <summary>
	''' Tries to carry a four-dancer box through the call in PassedHandl and returns the result in
	''' NewStateData. Each dancer's facing is expanded to its range of candidates, and every
	''' combination is tried in nested order. FoundFlag is True only when a combination is accepted.
	''' NewStateData is left untouched if the input is rejected before the search starts.
	''' </summary>
	Public Sub ExtrapolateBoxToBox(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundFlag As Boolean, ByVal XeqMask As ExecuteCall1X.XEQ)

		Dim Handle2 As Short
		Dim i, j, k, m, p As Short
		Dim StringFound_Renamed As Boolean
		Dim WorkNCalls As Short
		Dim FoundInfo As ExecuteCall1X.FoundInfoRecord
		Dim Starto As Short
		Dim Endo As Short
		Dim Cord(4) As Short
		Dim Dz As DatabaseCsdsX.StateDataRecord
		Dim WhatHandle As Short
		Dz.Initialize()

		' This exit comes before CalledStackPush, so it needs no pop. Every later exit must go
		' through Bye so the push and pop stay balanced. FoundFlag is not reset on this path, so
		' callers see whatever value it already had.
		If Not FormationIsX.FormationIsBox(PassedStateData) Then Exit Sub
		ExecuteCall1X.CalLStackPush("ExtrapolateBoxToBox")
		StringFound_Renamed = False
		Try
			' StringFound_Renamed is always False at this point, so only ECR.DebugFlag turns on
			' the enter and exit tracing.
			If StringFound_Renamed Or ECR.DebugFlag Then ExecDebug.ExecDebugRoutineEnter(StringFound_Renamed, "ExtrapolateBoxToBox", PassedStateData, PassedHandl, PassedNHandl, XeqMask)

			FoundFlag = False
			If PassedStateData.NDancer <> 4 Then GoTo Bye

			' Handle arrays are 1-based. Slot 1 holds the main call and slot 2 holds a modifier.
			WhatHandle = PassedHandl(1)
			With PassedStateData
				' WorkNCalls is the exact handle count each call accepts. 175 needs two, and the
				' second must be 1487. 238 takes one, or two when the second is 1488 or 1489.
				' 1307/1308 and 1754/1756 take two, and every other call takes one. Handle2 stays
				' 0 unless it is read here.
				WorkNCalls = 1
				Select Case WhatHandle
					Case 175
						Handle2 = PassedHandl(2)
						WorkNCalls = 2
						If Handle2 <> 1487 Then GoTo Bye
					Case 238
						WorkNCalls = 1
						If PassedNHandl > 1 Then
							Handle2 = PassedHandl(2)
							Select Case Handle2
								Case 1488, 1489
									WorkNCalls = 2
							End Select
						End If
					Case 1307, 1308
						Handle2 = PassedHandl(2)
						WorkNCalls = 2
					Case 1754, 1756
						WorkNCalls = 2
				End Select
				' Any count other than the expected one rejects the call. For example, 238
				' followed by a modifier other than 1488 or 1489 keeps WorkNCalls at 1 against a
				' count of 2, and exits.
				If PassedNHandl <> WorkNCalls Then GoTo Bye

				' Every dancer must stand at X = ±1 and Y = ±1, which means a 2x2 box centred on
				' the origin. BoxRotate and DetermineLeaderTrailerBeauBelleFrom2x2 work on these
				' spots.
				For i = 1 To 4
					If Abs(.X(i)) <> 1 Then GoTo Bye
					If Abs(.Y(i)) <> 1 Then GoTo Bye
				Next i

				If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateBoxToBox"
				' The search works on a copy so PassedStateData is never changed. For 851, 852 and
				' 1754 the copy is mirrored first. The same conversion is applied again to the
				' result before returning, so these two lists of handles must stay in step.
				Dz = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
				Select Case WhatHandle
					Case 851, 852, 1754
						StateDataRoutinesX.StateDataConvertToMirror(Dz)
				End Select

				Dim NLeadBox As Integer
				Dim NTrailBox As Integer
				NLeadBox = 0
				NTrailBox = 0
				' Facing 129 is narrowed when every dancer with a facing from 0 to 3 falls in the
				' same group. It becomes 131 if they all have 1 or 3, and 130 if they all have 0
				' or 2. For example, facings 1, 3, 129, 1 give NLeadBox = 3 and NTrailBox = 0, so
				' the 129 becomes 131. If the groups are mixed, or no dancer has 0 to 3, 129 stays
				' as it is.
				For i = 1 To 4
					Select Case Dz.Facing(i)
						Case 1, 3
							NLeadBox = NLeadBox + 1
						Case 0, 2
							NTrailBox = NTrailBox + 1
					End Select
				Next i
				Dim ResetToFace As Boolean
				Dim ResetFacing As Short
				ResetToFace = False
				If (NLeadBox > 0) And (NTrailBox = 0) Then
					ResetToFace = True
					ResetFacing = 131
				ElseIf (NTrailBox > 0) And (NLeadBox = 0) Then
					ResetToFace = True
					ResetFacing = 130
				End If
				If ResetToFace = True Then
					For i = 1 To 4
						If Dz.Facing(i) = 129 Then Dz.Facing(i) = ResetFacing
					Next i
				End If

				Dim StartFacingIndex(4) As Short
				Dim MaskIndex(4) As Short
				Dim FacingMask(4) As Short
				' GetFacingRange turns each facing into a start, an end and a step for the loops
				' below. A dancer whose facing allows only one value loops once.
				ExecuteCallSupportRout.GetFacingRange(Dz.Facing(1), StartFacingIndex(1), MaskIndex(1), FacingMask(1))
				ExecuteCallSupportRout.GetFacingRange(Dz.Facing(2), StartFacingIndex(2), MaskIndex(2), FacingMask(2))
				ExecuteCallSupportRout.GetFacingRange(Dz.Facing(3), StartFacingIndex(3), MaskIndex(3), FacingMask(3))
				ExecuteCallSupportRout.GetFacingRange(Dz.Facing(4), StartFacingIndex(4), MaskIndex(4), FacingMask(4))

				For j = StartFacingIndex(1) To MaskIndex(1) Step FacingMask(1)
					For k = StartFacingIndex(2) To MaskIndex(2) Step FacingMask(2)
						For m = StartFacingIndex(3) To MaskIndex(3) Step FacingMask(3)
							For p = StartFacingIndex(4) To MaskIndex(4) Step FacingMask(4)
								' A fresh copy is made for every combination. Changes left by a
								' rejected combination, including ones abandoned partway through
								' the dancer loop, never carry into the next one.
								NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(Dz)
								NewStateData.Facing(1) = j
								NewStateData.Facing(2) = k
								NewStateData.Facing(3) = m
								NewStateData.Facing(4) = p
								' Cord is computed from the trial facings, so it must come after
								' they are assigned. Each entry is a set of bit flags, and the
								' cases below test bits 1, 2, 8 and 16.
								ExecuteCallSupportRout.DetermineLeaderTrailerBeauBelleFrom2x2(NewStateData, Cord)

								Select Case WhatHandle
									' A handle with no matching case leaves FoundFlag False and
									' still reaches the GoTo Bye below, so the search ends after
									' the first combination.
									Case 86, 88
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											' This reset is needed on every pass because a Dim
											' inside a loop body keeps its value from the previous
											' iteration.
											CalledRoll = 0
											If Cord(i) And 8 Then
												If WhatHandle = 86 Then
													CalledRoll = 1
												Else
													CalledRoll = 255
												End If
											Else
												If WhatHandle = 86 Then
													CalledRoll = 255
												Else
													CalledRoll = 1
												End If
											End If
											ProcessIntrinsic.ExecuteRoll(TmpFacing, CalledRoll)
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 167
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											' TmpFacing is read before BoxRotate and written back
											' after it. The stored facing is therefore the one
											' built from TmpFacing.
											TmpFacing = NewStateData.Facing(i)
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 255
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 1
												End If
											ElseIf Cord(i) And 2 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
												If Cord(i) And 8 Then CalledRoll = 1 Else CalledRoll = 255
												ProcessIntrinsic.ExecuteRoll(TmpFacing, CalledRoll)
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										' If two dancers end on the same spot, this combination is
										' rejected and the next facing combination is tried.
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 173
										For i = 1 To 4
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 255
												End If
											ElseIf Cord(i) And 2 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												End If
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 174, 242
										' With NO_DEGENERATIVE set, a degenerate arrangement ends
										' the whole search with FoundFlag False. It does not just
										' skip to the next combination. The same rule applies in
										' 301, 932, 1050, 1267, 1307/1308, 1309 and 1315.
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											If Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											ElseIf Cord(i) And 16 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
											End If
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 1
												ElseIf Cord(i) And 16 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 255
												End If
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 175
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											CalledRoll = 0
											TmpFacing = NewStateData.Facing(i)
											If Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												CalledRoll = 1
											ElseIf Cord(i) And 16 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 177
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											CalledRoll = 0
											TmpFacing = NewStateData.Facing(i)
											If Cord(i) And 1 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 255
												End If
											ElseIf Cord(i) And 2 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												End If
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 238
										' Endo adds extra rotate-and-roll steps: none by default,
										' 1 for modifier 1488 and 2 for 1489. For example, with
										' 1489 each dancer gets one BoxRotate 0 followed by two
										' BoxRotate -1, and three ExecuteRoll calls with 1.
										Endo = 0
										If WorkNCalls = 2 Then
											If Handle2 = 1488 Then
												Endo = 1
											ElseIf Handle2 = 1489 Then
												Endo = 2
											End If
										End If
										For i = 1 To 4
											' Any dancer with bit 1 set rejects the whole
											' combination.
											If Cord(i) And 1 Then GoTo NextHand
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
											For Starto = 1 To Endo
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)	' Inefficient
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
											Next
											NewStateData.Facing(i) = TmpFacing
											' Roll is recorded as 0 even though the facing was
											' rolled.
											NewStateData.Roll(i) = 0
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 272
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											CalledRoll = 0
											TmpFacing = NewStateData.Facing(i)
											If Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
												CalledRoll = 1
											ElseIf Cord(i) And 16 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 301
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											Dim TmpFacing As Short
											Dim CalledRoll As Short
											TmpFacing = NewStateData.Facing(i)
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 255
												End If
											Else
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 674, 938, 940
										' 674 rejects combinations in which any dancer has bit 2
										' set, 940 rejects those with bit 1 set, and 938 accepts
										' every combination.
										For i = 1 To 4
											If WhatHandle = 674 Then
												If Cord(i) And 2 Then GoTo NextHand
											ElseIf WhatHandle = 940 Then
												If Cord(i) And 1 Then GoTo NextHand
											End If
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 1
												End If
											ElseIf Cord(i) And 2 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												End If
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 870
										For i = 1 To 4
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
												End If
												CalledRoll = 1
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 932
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 1
											ElseIf Cord(i) And 2 Then
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 933
										For i = 1 To 4
											' Any dancer with bit 2 set rejects the combination.
											If Cord(i) And 2 Then GoTo NextHand
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
											Dim CalledRoll As Short
											CalledRoll = 1
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 851, 1048
										For i = 1 To 4
											' Any dancer with bit 1 set rejects the combination.
											' Only the remaining dancers are rotated and rolled.
											If (Cord(i) And 1) Then GoTo NextHand
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
											Dim CalledRoll As Short
											CalledRoll = 1
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 852, 1105
										For i = 1 To 4
											If (Cord(i) And 1) Then GoTo NextHand
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)

											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 8 Then
												TmpFacing = NewStateData.Facing(i)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
												CalledRoll = 1
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 1050
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 1
												Else
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
													CalledRoll = 255
												End If
											Else
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1070
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												Else
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												End If
											ElseIf Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
											Else
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1229
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 8 Then
												If Cord(i) And 1 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 255
												End If
											ElseIf Cord(i) And 1 Then
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											Else
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												CalledRoll = 1
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 1256
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											' Every dancer rolls with 73. Only the recorded Roll
											' depends on bit 8.
											If Cord(i) And 8 Then
												CalledRoll = 1
											Else
												CalledRoll = 255
											End If
											ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 1267
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											' Only positions move for 1267. Facing is not touched,
											' and Roll is cleared.
											If Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											ElseIf Cord(i) And 16 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
											End If
											NewStateData.Roll(i) = 0
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1307, 1308
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											' 1308 rolls dancers with bit 1 set using 1, and 1307
											' rolls them using 255. Dancers without bit 1 are
											' chosen by Handle2.
											If Cord(i) And 1 Then
												If WhatHandle = 1308 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 1
												Else
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 255
												End If
											ElseIf Handle2 = 1308 Then
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												CalledRoll = 1
											Else
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
									Case 1309
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 255
												Else
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
													CalledRoll = 1
												End If
											ElseIf Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
												CalledRoll = 1
											Else
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												CalledRoll = 255
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1315
										If ((XeqMask And ExecuteCall1X.XEQ.NO_DEGENERATIVE) <> 0) Then
											If Degeneate4(NewStateData, Cord) Then GoTo Bye
										End If
										For i = 1 To 4
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											Dim CalledRoll As Short
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
													CalledRoll = 255
												Else
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
													CalledRoll = 1
												End If
											ElseIf Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
											Else
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
											End If
											' TmpFacing is never rolled in 1315, so the facing is
											' written back unchanged and only positions and Roll
											' change.
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1391
										For i = 1 To 4
											Dim CalledRoll As Short
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											CalledRoll = 0
											If Cord(i) And 1 Then
												If Cord(i) And 8 Then
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
													CalledRoll = 1
												Else
													ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
													ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
												End If
											ElseIf Cord(i) And 8 Then
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, 0)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 1)
											Else
												ExecuteCallSupportRout.BoxRotate(NewStateData, i, -1)
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 255)
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = CalledRoll
											NewStateData.Active(i) = True
										Next i
										If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then GoTo NextHand
										FoundFlag = True
									Case 1754, 1756
										For i = 1 To 4
											ExecuteCallSupportRout.BoxRotate(NewStateData, i, 1)
											Dim TmpFacing As Short
											TmpFacing = NewStateData.Facing(i)
											' All four dancers rotate. Only dancers with bit 1 set
											' also roll with 73, and every dancer records Roll
											' 255.
											If Cord(i) And 1 Then
												ProcessIntrinsic.ExecuteRoll(TmpFacing, 73)
											End If
											NewStateData.Facing(i) = TmpFacing
											NewStateData.Roll(i) = 255
											NewStateData.Active(i) = True
										Next i
										FoundFlag = True
								End Select

								Select Case WhatHandle
									Case 851, 852, 1754
										StateDataRoutinesX.StateDataConvertToMirror(NewStateData)
								End Select
								' The debug dump runs only for an accepted result.
								If FoundFlag AndAlso ECR.DebugFlag Then
									ExecDebug.ExecDebugOne("ExtrapolateBoxToBox", ECR, XeqMask, NewStateData, "BOX TO BOX", 3)
								End If
								' Any path that reaches this line ends the search, whether or not
								' FoundFlag is set. Only the GoTo NextHand jumps let the loops try
								' another combination.
								GoTo Bye
NextHand:
							Next p
						Next m
					Next k
				Next j

			End With

		Catch ex As System.Exception
			' Exceptions are reported but not rethrown. Execution falls through to Bye so the call
			' stack is still popped, and FoundFlag keeps whatever value it had when the exception
			' was raised.
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
Bye:
		If StringFound_Renamed Or ECR.DebugFlag Then ExecDebug.ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateBoxToBox", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfo, XeqMask)
		ExecuteCall1X.CallStackPop("ExtrapolateBoxToBox")
	End Sub


End Module
