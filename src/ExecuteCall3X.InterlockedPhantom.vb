Option Strict Off
Option Explicit On
Partial Module ExecuteCall3X

	Private Const MAX_N_HANDL As Integer = 80

	Public Sub ExtrapolateInterlockedPhantom(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
		Dim MidStrAlt As String = String.Empty
		Dim MidStrNor As String = String.Empty
		Dim MidStrTemp As String
		Dim CommandSel As Short
		Dim Cmd As Short
		Dim NewFacing As Short
		Dim i, j, k, ny, Temp, MaxXX, MaxYY, MinXX, MinYY As Integer
		Dim VertFlag, IgnoreFlag As Boolean
		Dim OkFlag As Boolean
		Dim TestX, TestY As Boolean
		Dim WhatItemNum() As Integer
		Dim TestStateData, TestStateDataX, WorkState, WorkStateH, WorkStateV, WorkStateDataX, WorkStateDataY As DatabaseCsdsX.StateDataRecord
		Dim NewHandl(MAX_N_HANDL) As Short
		Dim NNewHandl As Integer
		Dim InnerFoundInfoRec, NextStateFoundInfoRec As ExecuteCall1X.FoundInfoRecord
		Dim XeqMaskUsed As ExecuteCall1X.XEQ
		Dim TotalFound As Integer
		Dim Alternate As Boolean
		Dim WantNWComputedAlt As Boolean
		Dim FirstVert As Integer
		Dim NModulo As Integer

		ExecuteCall1X.CalLStackPush("ExtrapolateInterlockedPhantom")

		TestStateData.Initialize()
		WorkState.Initialize()
		TestStateDataX.Initialize()
		WorkStateH.Initialize()
		WorkStateDataX.Initialize()
		WorkStateV.Initialize()
		WorkStateDataY.Initialize()

		ReDim WhatItemNum(8)

		Try

			' Cleared first so that every jump to end_ reports not found.
			ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400074)

			CommandSel = PassedHandl(1)

			XeqMaskUsed = XeqMask

			WantNWComputedAlt = False

			FirstVert = 1

			' With 597 only these second tokens are accepted, and FirstVert then also drops that
			' token from the handles.
			If CommandSel = 597 Then
				Cmd = PassedHandl(2)
				Select Case Cmd
					Case 1558
						WantNWComputedAlt = True
						FirstVert = 2
					Case 1559, 1595
						FirstVert = 2
					Case Else
						If ECR.DebugFlag Then
							ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# A")
						End If

						GoTo end_

				End Select
			End If

			ExecuteCallSupportRout.RemoveLeadingTokens(FirstVert, PassedHandl, PassedNHandl, NewHandl, NNewHandl)

			WorkState = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

NextExtrapolation:
			NewFacing = 129

			'  Find out what type of extrapolation we are to do,
			Select Case CommandSel
				Case 600
					StateDataRoutinesX.StateDataGetMinMaxXY(WorkState, MinXX, MaxXX, MinYY, MaxYY)
					' Alternate is set when the X span is no wider than the Y span, e.g. X -1..1
					' against Y -7..7 gives 2 <= 14.
					Alternate = (MaxXX - MinXX <= MaxYY - MinYY)
				Case 597
					If FormationIsX.FormationIsC1Phantoms(WorkState) Then
						Adjustments.AdjustUndoC1PhantomEasy(WorkState)
					End If

					StateDataRoutinesX.StateDataAllVerticalOrNot(WorkState, VertFlag, IgnoreFlag)

					' With mixed facings, each half is solved by recursion with the same handles,
					' and both must succeed with equal RotationValue.
					If IgnoreFlag Then
						StateDataRoutinesX.StateDataSplitIntoHoriVert(WorkState, WorkStateH, WorkStateV)

						ExtrapolateInterlockedPhantom(ECR, WorkStateH, WorkStateDataX, PassedHandl, PassedNHandl, NextStateFoundInfoRec, XeqMask)
						If Not NextStateFoundInfoRec.FoundFlag Then GoTo end_

						ExtrapolateInterlockedPhantom(ECR, WorkStateV, WorkStateDataY, PassedHandl, PassedNHandl, InnerFoundInfoRec, XeqMask)
						If Not InnerFoundInfoRec.FoundFlag Then GoTo end_

						If WorkStateDataX.RotationValue <> WorkStateDataY.RotationValue Then
							If ECR.DebugFlag Then
								ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# D")
							End If

							GoTo end_
						End If
						' The j-th horizontal dancer is paired with item j of WorkStateDataX, so
						' the split must list dancers in this loop's order. Facings not listed
						' here are not copied.
						j = 0
						k = 0
						For i = 1 To WorkState.NDancer
							Select Case WorkState.Facing(i)
								Case 0, 2, 130
									j = j + 1
									StateDataRoutinesX.StateDataAssignItem(NewStateData, i, WorkStateDataX, j)
									NewStateData.RotationValue = WorkStateDataX.RotationValue
								Case 1, 3, 131
									k = k + 1
									StateDataRoutinesX.StateDataAssignItem(NewStateData, i, WorkStateDataY, k)
									NewStateData.RotationValue = WorkStateDataY.RotationValue
							End Select
						Next i
						NewStateData.NDancer = WorkState.NDancer
						NewStateData.OrigNDancer = WorkState.OrigNDancer

						FoundInfoRec = NextStateFoundInfoRec

						GoTo end_
					End If

					StateDataRoutinesX.StateDataGetMinMaxXY(WorkState, MinXX, MaxXX, MinYY, MaxYY)

					' IgnoreFlag is reused from here on to mean the dancers lie on one line. It
					' then picks the single-line tables and the 1xN wave check.
					IgnoreFlag = (MaxXX = 0) Or (MaxYY = 0)
					If IgnoreFlag Then
						Alternate = (MaxXX = 0)

						If Cmd = 1595 Then
							If Alternate Then
								OkFlag = VertFlag
							Else
								OkFlag = Not VertFlag
							End If
						ElseIf Alternate Then
							OkFlag = Not VertFlag
						Else
							OkFlag = VertFlag
						End If

						If Not OkFlag Then
							If ECR.DebugFlag Then
								ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# F")
							End If

							GoTo end_
						End If
					Else
						If Cmd = 1595 Then
							Alternate = Not VertFlag
						Else
							Alternate = VertFlag
						End If
					End If
					If VertFlag Then
						NewFacing = 131
					Else
						NewFacing = 130
					End If
				Case 601
					TestX = True
					TestY = True

					For i = 1 To WorkState.NDancer
						Temp = System.Math.Abs(WorkState.X(i))
						If Temp = 0 Or Temp = 2 Then
						Else
							TestX = False
						End If
						Temp = System.Math.Abs(WorkState.Y(i))
						If Temp = 0 Or Temp = 2 Then
						Else
							TestY = False
						End If

					Next i

					If TestX = TestY Then
						'   This should never happen !
						'   It means there are no outer dancers, so just leave his command unchanged.

						If ECR.DebugFlag Then
							ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# G")
						End If

						GoTo end_
					End If
					Alternate = TestX

			End Select

			TotalFound = 0

			k = 0
			Do While k < 2

				k = k + 1

				For i = 1 To 8

					' Unmatched slots stay as sexless, uncoupled placeholders so that ExecuteCall
					' always sees eight spots.
					WhatItemNum(i) = -1

					TestStateData.Couple(i) = -1
					TestStateData.Sex(i) = -1
					TestStateData.Facing(i) = NewFacing
					TestStateData.Roll(i) = 0
					TestStateData.Active(i) = True

				Next i

				TestStateData.NDancer = 8
				TestStateData.OrigNDancer = 8

				Select Case CommandSel

					Case 600
						Select Case k
							Case 1
								' Each table holds eight fixed-width fields, four characters
								' apart, of which the first three are read. Pass 1 takes the far
								' negative spots and the near positive ones, so the 600 row
								' -7,-7,-5,-5,3,3,1,1 becomes -3,-3,-1,-1,3,3,1,1 once the
								' negatives get +4.
								MidStrNor = " -7, -7, -5, -5,  3,  3,  1,  1,"
								MidStrAlt = " -1,  1, -1,  1, -1,  1, -1,  1,"
							Case 2
								MidStrNor = "  7,  7,  5,  5, -3, -3, -1, -1,"
								MidStrAlt = " -1,  1, -1,  1, -1,  1, -1,  1,"
						End Select
						NModulo = 4

					Case 597
						If IgnoreFlag Then
							Select Case k
								Case 1
									MidStrNor = "-15,-13,-11, -9,  7,  5,  3,  1,"
									MidStrAlt = "  0,  0,  0,  0,  0,  0,  0,  0,"
								Case 2
									MidStrNor = " 15, 13, 11,  9, -7, -5, -3, -1,"
									MidStrAlt = "  0,  0,  0,  0,  0,  0,  0,  0,"
							End Select
							NModulo = 8
						Else
							Select Case k
								Case 1
									MidStrNor = " -3, -3, -3, -3,  1,  1,  1,  1,"
									MidStrAlt = " -3, -1,  1,  3, -3, -1,  1,  3,"
								Case 2
									MidStrNor = "  3,  3,  3,  3, -1, -1, -1, -1,"
									MidStrAlt = " -3, -1,  1,  3, -3, -1,  1,  3,"
							End Select
							NModulo = 2
						End If

					Case 601

						Select Case k
							Case 1
								MidStrNor = " -7, -6, -6, -5,  3,  2,  2,  1,"
								MidStrAlt = "  0, -2,  2,  0,  0, -2,  2,  0,"
							Case 2
								MidStrNor = "  7,  6,  6,  5, -3, -2, -2, -1,"
								MidStrAlt = "  0,  2, -2,  0,  0,  2, -2,  0,"
						End Select
						NModulo = 4

				End Select

				' Swapping the two strings puts the long axis on Y when Alternate is set.
				If Alternate Then
					MidStrTemp = MidStrNor
					MidStrNor = MidStrAlt
					MidStrAlt = MidStrTemp
				End If

				Temp = 1
				For i = 1 To 8
					TestStateData.X(i) = NetMisc.ValInt16(Mid(MidStrNor, Temp, 3))
					TestStateData.Y(i) = NetMisc.ValInt16(Mid(MidStrAlt, Temp, 3))
					Temp = Temp + 4
				Next i

				For i = 1 To WorkState.NDancer
					j = 0
					Do While j < 8
						j = j + 1
						' Each dancer fills at most one slot. A dancer on no slot is not counted,
						' and the total is checked after both passes.
						If WorkState.X(i) = TestStateData.X(j) AndAlso WorkState.Y(i) = TestStateData.Y(j) Then
							WhatItemNum(j) = i
							StateDataRoutinesX.StateDataAssignItem(TestStateData, j, WorkState, i)
							TotalFound = TotalFound + 1
							Exit Do
						End If
					Loop
				Next i

				TestStateData.RotationValue = WorkState.RotationValue
				TestStateData.CircularFlag = WorkState.CircularFlag
				TestStateData.HexFlag = WorkState.HexFlag

				TestStateData.OrigNDancer = WorkState.OrigNDancer

				' Pass 1 pulls the negative side inward by NModulo and pass 2 pulls the positive
				' side inward, so each half is run as one compact eight-spot formation.
				If k = 1 Then
					For i = 1 To 8
						If Alternate Then
							If TestStateData.Y(i) < 0 Then TestStateData.Y(i) = CType(TestStateData.Y(i) + Convert.ToInt16(NModulo), Short)

						Else
							If TestStateData.X(i) < 0 Then TestStateData.X(i) = CType(TestStateData.X(i) + Convert.ToInt16(NModulo), Short)
						End If
					Next i

				Else
					For i = 1 To 8
						If Alternate Then
							If TestStateData.Y(i) > 0 Then TestStateData.Y(i) = CType(TestStateData.Y(i) - Convert.ToInt16(NModulo), Short)

						Else
							If TestStateData.X(i) > 0 Then TestStateData.X(i) = CType(TestStateData.X(i) - Convert.ToInt16(NModulo), Short)
						End If
					Next i
				End If

				If WantNWComputedAlt Then
					If IgnoreFlag Then
						If Not FormationIsX.FormationIs1xN(TestStateData, FormationIsX.EnumFormationType.Waves) Then
							If ECR.DebugFlag Then
								ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# H")
							End If

							GoTo end_
						End If
					Else
						If Not FormationIsX.FormationIs2xN(TestStateData, FormationIsX.EnumFormationType.Waves) Then
							If ECR.DebugFlag Then
								ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# I")
							End If

							GoTo end_
						End If
					End If
				End If

				If ECR.DebugFlag Then
					ECR.WhatStr = "ExtrapolateInterlockedPhantom"
				End If

				TestStateData.NDancer = 8

				TestStateData.OrigNDancer = WorkState.OrigNDancer

				ExecuteCall1X.ExecuteCall(ECR, TestStateData, TestStateDataX, NewHandl, NNewHandl, InnerFoundInfoRec, XeqMaskUsed)


				If InnerFoundInfoRec.FoundFlag Then

					' On pass 2 this compares against pass 1's rotation, so the two halves must
					' turn by the same amount.
					If k = 2 AndAlso System.Math.Abs(NewStateData.RotationValue) <> System.Math.Abs(TestStateDataX.RotationValue) Then
						ExecuteCallSupportRout.FoundInfoClear(InnerFoundInfoRec, 123400077)
					End If

					' This undoes the squeeze after the call. NModulo becomes the largest positive
					' result plus one, e.g. a largest value of 3 moves -1 out to -5. A result on
					' zero cannot be given a side, so the call is abandoned.
					If k = 1 Then
						NModulo = 0
						For i = 1 To 8
							If Alternate Then
								If TestStateDataX.Y(i) > NModulo Then NModulo = TestStateDataX.Y(i)
							Else
								If TestStateDataX.X(i) > NModulo Then NModulo = TestStateDataX.X(i)
							End If
						Next i
						NModulo = NModulo + 1
						For i = 1 To 8
							If Alternate Then
								If TestStateDataX.Y(i) < 0 Then
									TestStateDataX.Y(i) = CType(TestStateDataX.Y(i) - Convert.ToInt16(NModulo), Short)
								ElseIf TestStateDataX.Y(i) = 0 Then
									'  THIS SHOULD NEVER HAPPEN !
									If ECR.DebugFlag Then
										ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# J")
									End If

									GoTo end_
								End If
							ElseIf TestStateDataX.X(i) < 0 Then
								TestStateDataX.X(i) = CType(TestStateDataX.X(i) - Convert.ToInt16(NModulo), Short)
							ElseIf TestStateDataX.X(i) = 0 Then
								'  THIS SHOULD NEVER HAPPEN !
								If ECR.DebugFlag Then
									ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# K")
								End If

								GoTo end_
							End If
						Next i
					Else
						NModulo = 0
						For i = 1 To 8
							If Alternate Then
								If TestStateDataX.Y(i) < NModulo Then NModulo = TestStateDataX.Y(i)

							Else
								If TestStateDataX.X(i) < NModulo Then NModulo = TestStateDataX.X(i)
							End If
						Next i
						' Here NModulo is the smallest result minus one, so subtracting it pushes
						' positives outward: with a smallest value of -3, a 1 becomes 5.
						NModulo = NModulo - 1
						For i = 1 To 8
							If Alternate Then
								If TestStateDataX.Y(i) > 0 Then
									TestStateDataX.Y(i) = CType(TestStateDataX.Y(i) - Convert.ToInt16(NModulo), Short)

									'  Check To make sure nothing crosses the Y line
								ElseIf TestStateDataX.Y(i) = 0 Then
									'  THIS SHOULD NEVER HAPPEN !
									If ECR.DebugFlag Then
										ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# L")
									End If

									GoTo end_
								End If
							ElseIf TestStateDataX.X(i) > 0 Then
								TestStateDataX.X(i) = CType(TestStateDataX.X(i) - Convert.ToInt16(NModulo), Short)

								'  Check To make sure nothing crosses the X line
							ElseIf TestStateDataX.X(i) = 0 Then
								'  THIS SHOULD NEVER HAPPEN !
								If ECR.DebugFlag Then
									ExecDebug.ExecDebugMsg("ExtrapolateInterlockedPhantom", "# M")
								End If

								GoTo end_
							End If
						Next i
					End If

					' Slots still holding -1 are placeholders and are not copied back.
					For i = 1 To 8
						j = WhatItemNum(i)
						If j > 0 Then StateDataRoutinesX.StateDataAssignItem(NewStateData, j, TestStateDataX, i)
					Next i

					NewStateData.RotationValue = TestStateDataX.RotationValue
					NewStateData.NDancer = WorkState.NDancer
					NewStateData.OrigNDancer = WorkState.OrigNDancer
				End If

				' A failure on pass 1 skips pass 2.
				If Not InnerFoundInfoRec.FoundFlag Then k = 2

			Loop

			'  Make sure all dancers extrapolated correctly.
			If TotalFound <> WorkState.NDancer Then
				ExecuteCallSupportRout.FoundInfoClear(InnerFoundInfoRec, 123400069)
			End If

			If Not InnerFoundInfoRec.FoundFlag Then
				' The call is retried once with 1842 prefixed. Once the first handle is 1842 this
				' branch is not taken again.
				If NewHandl(1) <> 1842 Then
					'  Keep trying.
					If NNewHandl < MAX_N_HANDL Then
						NNewHandl += 1

						For ny = NNewHandl To 2 Step -1
							NewHandl(ny) = NewHandl(ny - 1)
						Next ny

						NewHandl(1) = 1842

						GoTo NextExtrapolation

					End If
				End If

				GoTo end_
			End If

			FoundInfoRec = InnerFoundInfoRec

			If ECR.DebugFlag Then
				ExecDebug.ExecDebugOne("ExtrapolateInterlockedPhantom", ECR, XeqMask, NewStateData, "INTERLOCKED PHANTOM", 3)
			End If

		Catch excep As Exception

			ExceptionRout.ExceptionMessage(excep, "")

		End Try

' Every exit, including the Catch path, reaches this pop, which keeps the call stack balanced with
' the push.
end_:

		ExecuteCall1X.CallStackPop("ExtrapolateInterlockedPhantom")

	End Sub

End Module
