Module DivideAndConquerX
	''' <summary>
	''' Shared by every level of recursion, so it counts nesting across calls.
	''' </summary>
	Public DacDepth As Integer
	Const MAX_DAC_DEPTH As Integer = 10
	Private DacChopHorizontalFlag(MAX_DAC_DEPTH) As Boolean
	''' <summary>
	''' Splits the set into two groups, runs the call in each, and fits the results back together.
	''' NRequired is the smallest group size allowed. Success is reported only through FoundInfoRec;
	''' NewStateData may be partly written on failure.
	''' </summary>
	Public Sub DivideAndConquer( _
			ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
			ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef PassedHandl() As Short, _
			ByVal PassedNHandl As Integer, _
			ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
			ByVal NRequired As Integer, _
			ByVal BoxFirstFlag As Boolean, _
			ByVal SkipCheckForNDancersFlag As Boolean, _
			ByVal XeqMask As ExecuteCall1X.XEQ _
			)
		Dim UndoC1PhantomTwinDiamondCount As Integer
		Dim OldFormation As FormationIsX.EnumFormationType
		Dim ProofreadFlag As Boolean
		Dim Group As Integer
		Dim StepIndex As Integer
		Dim FoundFlag As Boolean
		Dim SafetyCount As Integer
		Dim MinX As Integer
		Dim MaxX As Integer
		Dim MinY As Integer
		Dim MaxY As Integer
		Dim NewOutsideCount As Integer
		Dim JasmMax As Integer
		Dim LoopMax As Integer
		Dim NGroups As Integer
		Dim SpecialCommandNum As Integer
		Dim NIdHandl As Integer
		Dim FoundInfoRecTemp1 As New ExecuteCall1X.FoundInfoRecord
		Dim FoundInfoRecTemp2 As New ExecuteCall1X.FoundInfoRecord
		Dim FoundInfoRecTemp3 As New ExecuteCall1X.FoundInfoRecord
		Dim NIdHandles As Integer
		Dim NIdDancers As Integer
		Dim OldCommandNumber As Short
		Dim InGroupFlag As Boolean
		' Dancer arrays are 1-based and allow up to 16 dancers.
		Dim SortLink(16) As Integer
		Dim ChopHorizontalFlag As Boolean
		Dim HandListSwapSgn As Integer
		Dim J As Integer
		Dim CenterShift As Integer
		Dim DanIndex(2, 16) As Integer
		Dim SortKey(16) As Integer
		Dim BaseOffset As Integer
		Dim CsdsCmdNum As Short
		Dim SortIndex(16) As Integer
		Dim GroupMaxCoord(2) As Integer
		Dim GroupMinCoord(2) As Integer
		Dim GroupOutsideCount(2) As Integer
		Dim GroupCoordSum(2) As Integer
		Dim N As Integer
		Dim InnerPass As Integer
		Dim Section1 As Integer
		Dim DanCount As Integer
		Dim FoundMasterId As Integer
		Dim FoundRecIndex As Integer
		' Handle lists are 1-based and allow up to 80 entries.
		Dim NewHandl(80) As Short
		Dim CurNDan As Integer
		Dim NHandlOne As Integer
		Dim CurrentGroupMaxCoord As Integer
		Dim OtherMaxCoord As Integer
		Dim InnerPassMax As Integer
		Dim OuterPassMax As Integer
		Dim CurrentGroupMinCoord As Integer
		Dim OtherMinCoord As Integer
		Dim NegativeCount As Integer
		Dim Temp As String
		Dim SpecialProofreadRoutineFlag As Boolean
		Dim NDanIndex(2) As Integer
		Dim StartHandl(80) As Short
		Dim TryStepSplitsFlag As Boolean
		Dim MoveAmt As Integer
		Dim OkFlag As Boolean
		Dim StartChopHorizontalFlag As Boolean
		Dim OuterPass As Integer
		Dim CurOutsideCount As Integer
		Dim PositiveCount As Integer
		Dim OldFlag As Boolean
		Dim PushScootIndicator As Integer
		Dim DancerCoord(16) As Integer
		Dim SplitInd As EnumSplitInd
		Dim SplitPhantomTidalFlag As Boolean
		Dim UndoC1PhantomTwinDiamondFlag As Boolean
		Dim ExtendGroupsFlag As Boolean
		Dim GroupIterationCount As Integer
		Dim NewHandlLocalUsage(80) As Short
		Dim HandSav As Integer
		Dim NewHandlUsed As Integer
		Dim NCouplesReq As Integer
		Dim DriveOutOfInvalidArea As Integer
		Dim StartXeqMask As ExecuteCall1X.XEQ
		Dim StepValue(10) As Integer

		Dim WkStateData1 As New DatabaseCsdsX.StateDataRecord
		WkStateData1.Initialize()
		Dim WkStateData2 As New DatabaseCsdsX.StateDataRecord
		WkStateData2.Initialize()
		Dim StartNativeDancerFormation As New DatabaseCsdsX.StateDataRecord
		StartNativeDancerFormation.Initialize()

		Dim DebugFlag As Boolean = False

		Dim NativeDancerIsLong As Boolean
		Dim DeltaToAddX As Integer
		Dim DeltaToAddY As Integer
		Dim ZeroCount As Integer
		Dim NGroupIdDancers As Integer
		Dim JsrMax As Integer
		Dim NoFacingFlag As Boolean
		Dim OppositeIndex As Integer
		Dim OppositeArray() As Short
		Dim MatchFlag As Boolean
		Dim XCoordsTwoQuarterTagCoordMap() As Integer
		Dim FoundPos As Boolean
		Dim XCoordsTwoQuarterTag() As Short
		Dim XCoord0X() As Short
		Dim XCoord02T() As Short
		Dim XCoord02TY() As Short
		Dim XCoordsTwoQuarterTagCoord() As Short
		Dim XCoordsTwoQuarterTagCoordX() As Short
		Dim Orientation As Integer
		Dim DacDepthRaised As Boolean

		Try

			If DebugFlag Or ECR.DebugFlag Then ExecDebugRoutineEnter(DebugFlag, "DivideAndConquer", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
			' These commands are refused unless the caller has asked to skip this check.
			If SkipCheckForNDancersFlag = False Then
				Select Case PassedHandl(1)
					Case 242, 269, 1466, 1565
						GoTo 8099
				End Select
			End If

			' On eight dancers, 2190 runs as 269. SkipCheckForNDancersFlag is passed as True so
			' the exit for 269 above is not taken.
			If PassedHandl(1) = 2190 Then
				If PassedStateData.NDancer = 8 Then
					For N = 1 To PassedNHandl
						NewHandl(N) = PassedHandl(N)
					Next N
					NewHandl(1) = 269
					DivideAndConquer(ECR, PassedStateData, NewStateData, NewHandl, PassedNHandl, FoundInfoRec, NRequired, True, True, XeqMask)
					GoTo 8099
				End If
			End If
			' The exits below this point return with FoundInfoRec cleared.
			FoundInfoClear(FoundInfoRec, 123400047)
			FoundRecIndex = -12
			FoundMasterId = -1

			Select Case PassedHandl(1)
				Case 597
					GoTo 8099
				Case 600
					GoTo 8099
				Case 601
					GoTo 8099
				Case 754
					GoTo 8099
				Case 756
					GoTo 8099
				Case 761
					GoTo 8099
				Case 762
					GoTo 8099
				Case 1718
					GoTo 8099
				Case 1037
					GoTo 8099
				Case 1038
					GoTo 8099
				Case 1039
					GoTo 8099
				Case 1040
					GoTo 8099
				Case 1041
					GoTo 8099
				Case 1418
					GoTo 8099
				Case 1213
					GoTo 8099
				Case 1215
					GoTo 8099
				Case 1217
					GoTo 8099
				Case 1219
					GoTo 8099
				Case 1226
					GoTo 8099
				Case 1757
					GoTo 8099
			End Select

			If PassedStateData.NDancer <= 1 Then
				GoTo 8099
			End If

			' Hex formations are handled only with exactly 12 dancers, in three sectors.
			If PassedStateData.HexFlag Then
				If PassedStateData.NDancer <> 12 Then
					GoTo 8099
				End If
				HexDivideAndConquer(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, BoxFirstFlag, XeqMask)
				GoTo 8099
			End If

			StartXeqMask = XeqMask

			SplitInd = EnumSplitInd.NONE

			If PassedStateData.NDancer = 4 Then

				CsdsCmdNum = PassedHandl(1)

				NCouplesReq = GetNDancersRequired(PassedHandl, PassedNHandl)

				If NCouplesReq = 2 Then
					If FormationIsBox(PassedStateData) Then
						WkStateData1 = CopyOfStateDataRecord(PassedStateData)
						WkStateData1.NDancer = 2
						DanCount = 0
						For N = 1 To 4
							If WkStateData1.X(N) = -1 Then
								DanCount = DanCount + 1
								If DanCount <> N Then
									WkStateData1.Active(DanCount) = WkStateData1.Active(N)
									WkStateData1.Couple(DanCount) = WkStateData1.Couple(N)
									WkStateData1.Facing(DanCount) = WkStateData1.Facing(N)
									WkStateData1.Roll(DanCount) = WkStateData1.Roll(N)
									WkStateData1.Sex(DanCount) = WkStateData1.Sex(N)
									WkStateData1.X(DanCount) = WkStateData1.X(N)
									WkStateData1.Y(DanCount) = WkStateData1.Y(N)
								End If
							End If
						Next N

						If DebugFlag Then MsgBox("BEF TWO")
						ExecuteCall(ECR, WkStateData1, WkStateData2, PassedHandl, PassedNHandl, FoundInfoRecTemp2, StartXeqMask Or ExecuteCall1X.XEQ.NO_PROMPT)
						If DebugFlag Then ExecDebugTwo(DebugFlag, "DivideAndConquer", ECR, WkStateData1, WkStateData2, PassedHandl, PassedNHandl, FoundInfoRecTemp1, StartXeqMask, "SPOT D - Group = " & Group)
						If FoundInfoRecTemp2.FoundFlag Then

							WkStateData1 = CopyOfStateDataRecord(PassedStateData)
							WkStateData1.NDancer = 2
							DanCount = 0
							For N = 1 To 4
								If WkStateData1.Y(N) = -1 Then
									DanCount = DanCount + 1
									If DanCount <> N Then
										WkStateData1.Active(DanCount) = WkStateData1.Active(N)
										WkStateData1.Couple(DanCount) = WkStateData1.Couple(N)
										WkStateData1.Facing(DanCount) = WkStateData1.Facing(N)
										WkStateData1.Roll(DanCount) = WkStateData1.Roll(N)
										WkStateData1.Sex(DanCount) = WkStateData1.Sex(N)
										WkStateData1.X(DanCount) = WkStateData1.X(N)
										WkStateData1.Y(DanCount) = WkStateData1.Y(N)
									End If
								End If
							Next N

							If DebugFlag Then MsgBox("BEF THREE")
							ExecuteCall(ECR, WkStateData1, WkStateData2, PassedHandl, PassedNHandl, FoundInfoRecTemp3, StartXeqMask Or ExecuteCall1X.XEQ.NO_PROMPT)
							If DebugFlag Then ExecDebugTwo(DebugFlag, "DivideAndConquer", ECR, WkStateData1, WkStateData2, PassedHandl, PassedNHandl, FoundInfoRecTemp1, StartXeqMask, "SPOT C - Group = " & Group)
							If FoundInfoRecTemp3.FoundFlag Then
								If FoundInfoRecTemp2.FoundPriority <= FoundInfoRecTemp3.FoundPriority Then
									SplitInd = EnumSplitInd.SAME_X
								Else
									SplitInd = EnumSplitInd.SAME_Y
								End If
								FoundRecIndex = FoundInfoRecTemp3.FoundSnapshotRecIndex
								FoundMasterId = FoundInfoRecTemp3.FoundSnapshotMasterId
							End If
						End If
					End If
				End If
			End If

			StartNativeDancerFormation = CopyOfStateDataRecord(PassedStateData)

			OldFlag = False

			CsdsCmdNum = PassedHandl(1)

			ExtendGroupsFlag = (CsdsCmdNum = 1094)

			UndoC1PhantomTwinDiamondFlag = False

			Select Case CsdsCmdNum
				Case 1091, 1092, 1093
					'Partial list of Twin Diamond commands
					UndoC1PhantomTwinDiamondFlag = True
				Case 2076
					ExtendGroupsFlag = True
					UndoC1PhantomTwinDiamondFlag = True
			End Select

			SplitPhantomTidalFlag = CsdsCmdNum = 1443 Or CsdsCmdNum = 1693

			SpecialProofreadRoutineFlag = False

			' Extended groups and the twin diamond undo apply only to eight dancers.
			If (ExtendGroupsFlag Or UndoC1PhantomTwinDiamondFlag) AndAlso PassedStateData.NDancer <> 8 Then
				GoTo 8099
			End If

			MoveAmt = 0
			If ExtendGroupsFlag Or SplitPhantomTidalFlag Then
				MoveAmt = 1
			End If

			Select Case CsdsCmdNum

				Case 1093 'Split Phantom Becomes Spaces
					MoveAmt = 1
					NGroups = 2
					If FormationIs2x4(StartNativeDancerFormation) = False Then
						GoTo 8099
					End If

				Case 1092 'Split Phantom lines
					MoveAmt = 2
					NGroups = 2
					Select Case PassedHandl(2)

						Case 1540 '1/2 LINES
							If FormationIs1xN(StartNativeDancerFormation, FormationIsX.EnumFormationType.Lines) = False Then
								GoTo 8099
							End If

						Case 1546 '1/2 SINGLE FILE
							If FormationIs1xN(StartNativeDancerFormation, FormationIsX.EnumFormationType.Any) = False Then
								GoTo 8099
							End If

						Case 1596 '1/2 COLUMNS
							If FormationIs1xN(StartNativeDancerFormation, FormationIsX.EnumFormationType.Columns) = False Then
								GoTo 8099
							End If

						Case 1597 '1/2 DOUBLE(1/2) PASSING THRU
							If FormationIs1xN(StartNativeDancerFormation, FormationIsX.EnumFormationType.Waves) = False Then
								GoTo 8099
							End If

					End Select

				Case 1091 'Split Phantom Diamonds
					MoveAmt = 2
					NGroups = 1
					Select Case PassedHandl(2)
						' These sub-commands skip the formation redirects and go straight to the
						' split with MoveAmt 2.
						Case 1541, 1589
							GoTo 2000

					End Select


					If FormationIs2x4(StartNativeDancerFormation) Then
						NHandlOne = PassedNHandl
						For N = 1 To PassedNHandl
							NewHandl(N) = PassedHandl(N)
						Next N
						NewHandl(1) = 1093 '1/2 SPLIT PHANTOMS BECOME SPACES
						ExecuteCall(ECR, PassedStateData, NewStateData, NewHandl, NHandlOne, FoundInfoRec, XeqMask)
						GoTo 8099
					End If

					' Re-issued as 1092 with 1546. The result list is 1092, 1546 followed by
					' PassedHandl(2) onward, one entry longer than before.
					If FormationIs1xN(StartNativeDancerFormation, FormationIsX.EnumFormationType.Any) Then
						NHandlOne = PassedNHandl + 1
						For N = 1 To PassedNHandl
							NewHandl(N + 1) = PassedHandl(N)
						Next N
						NewHandl(1) = 1092 '1/2 SPLIT PHANTOM LINES
						NewHandl(2) = 1546
						ExecuteCall(ECR, PassedStateData, NewStateData, NewHandl, NHandlOne, FoundInfoRec, XeqMask)
						GoTo 8099
					End If

				Case 2076
					MoveAmt = 1
					NGroups = 2

				Case 1443 'Split Phantom Tidal Line
					MoveAmt = 1

					Select Case PassedHandl(2)
						Case 8, 1540, 1541, 1542, 1546, 1596, 1597
							SpecialProofreadRoutineFlag = True
							SpecialCommandNum = PassedHandl(2)
							If PassedHandl(2) = 8 Then
								MoveAmt = 1
							Else
								MoveAmt = 2
							End If
						' Other sub-commands are split without the per-group formation check.
						Case Else
							GoTo 2000
					End Select

				Case 1030, 1031, 1322, 1323, 1325, 1687, 1783, 1784

					MoveAmt = 0

					OldFlag = True

					Select Case CsdsCmdNum
						Case 1030 '001030 SPLIT PHANT COLUMNS
							CsdsCmdNum = 242
						Case 1031 '001031 SPLIT PHANT LINES
							CsdsCmdNum = 269
						Case 1322 '001322 SPLIT PHANT COLUMNS SPACE COLUMNS
							CsdsCmdNum = 1756
						Case 1323 '001323 SPLIT PHANT WAVES
							CsdsCmdNum = 1754
						Case 1325 '001325 SPLIT PHANT WAVES WITH SPACE WAVES
							CsdsCmdNum = 951
						Case 1687 '001687 1/2 SPLIT PHANT COLUMNS
							CsdsCmdNum = 1466
						Case 1783 '001783 SPLIT PHANT COLUMNS SPACE COLUMNS THROUGH
							CsdsCmdNum = 1755
						Case 1784 '001784 SPLIT PHANT WAVES SPACE WAVES THRU
							CsdsCmdNum = 1753
					End Select
			End Select
2000:
			' MoveAmt is the number of leading handle entries removed before the call is passed to
			' the groups. Example: with MoveAmt 2, the list 1092, 1540, X, … becomes X, …, and
			' NHandlOne is PassedNHandl - 2. The tail is zeroed up to 80 so earlier entries cannot
			' leak into the group call.
			NHandlOne = PassedNHandl - MoveAmt

			For N = 1 To NHandlOne
				NewHandl(N) = PassedHandl(N + MoveAmt)
			Next N

			For N = NHandlOne + 1 To 80
				NewHandl(N) = 0
			Next N

			' Older split phantom codes are replaced by their mapped command in slot 1. With
			' MoveAmt 0, this overwrites the original code.
			If OldFlag Then
				NewHandl(1) = CsdsCmdNum
			End If

			' Closes the gap at the centre of the long axis before the split. The loops find the
			' smallest positive bound that holds NGroups dancers, and the matching negative bound.
			' Dancers inside those bounds cross to the other side, and the rest shift by -(min +
			' max). Example with NGroups 2 and long-axis values -3, -1, 1, 3 (two dancers each):
			' max is 1 and min is -1, so 1 becomes -1, -1 becomes 1, and ±3 stay where they are.
			' Any dancer on 0 abandons the routine.
			If UndoC1PhantomTwinDiamondFlag Then

				NativeDancerIsLong = LongAxisIsX(StartNativeDancerFormation)

				For DanCount = 1 To StartNativeDancerFormation.NDancer
					If NativeDancerIsLong Then
						J = StartNativeDancerFormation.X(DanCount)
					Else
						J = StartNativeDancerFormation.Y(DanCount)
					End If
					If J = 0 Then GoTo 8099
					DancerCoord(DanCount) = J
				Next DanCount

				CurrentGroupMaxCoord = 0
				GroupIterationCount = 0

				Do While GroupIterationCount < NGroups

					CurrentGroupMaxCoord = CurrentGroupMaxCoord + 1
					GroupIterationCount = 0

					For DanCount = 1 To StartNativeDancerFormation.NDancer
						If DancerCoord(DanCount) > 0 Then
							If DancerCoord(DanCount) <= CurrentGroupMaxCoord Then
								GroupIterationCount = GroupIterationCount + 1
							End If
						End If
					Next DanCount

				Loop

				' The count can pass NGroups when more dancers share the bound coordinate than
				' needed; such a layout is refused rather than remapped.
				If GroupIterationCount <> NGroups Then GoTo 8099

				CurrentGroupMinCoord = 0
				GroupIterationCount = 0

				Do While GroupIterationCount < NGroups
					CurrentGroupMinCoord = CurrentGroupMinCoord - 1
					GroupIterationCount = 0
					For DanCount = 1 To StartNativeDancerFormation.NDancer
						If DancerCoord(DanCount) < 0 Then
							If DancerCoord(DanCount) >= CurrentGroupMinCoord Then
								GroupIterationCount = GroupIterationCount + 1
							End If
						End If
					Next DanCount
				Loop

				If GroupIterationCount <> NGroups Then GoTo 8099

				For DanCount = 1 To StartNativeDancerFormation.NDancer
					J = DancerCoord(DanCount)
					If J > 0 Then
						If J <= CurrentGroupMaxCoord Then
							J = J - CurrentGroupMaxCoord - 1
						Else
							J = J - (CurrentGroupMinCoord + CurrentGroupMaxCoord)
						End If
					Else
						If J >= CurrentGroupMinCoord Then
							J = J - CurrentGroupMinCoord + 1
						Else
							J = J - (CurrentGroupMinCoord + CurrentGroupMaxCoord)
						End If
					End If
					If NativeDancerIsLong Then
						StartNativeDancerFormation.X(DanCount) = CShort(J)
					Else
						StartNativeDancerFormation.Y(DanCount) = CShort(J)
					End If
				Next DanCount
			End If

			If DebugFlag Then ExecDebugOneWithHandles("DivideAndConquer", ECR, XeqMask, StartNativeDancerFormation, NewHandl, NHandlOne, "DivideAndConquer - SPOT A", 5)

			Dim IdDancers(16) As Integer
			Dim GroupIdDancers(16) As Integer
			Dim DontCopyNativeDancerOrderFlag As Boolean

			DontCopyNativeDancerOrderFlag = False

			' For 1441 and 1442, identified dancers are looked up with the copy-native-order
			' variant. Slot 1 is restored afterwards so the groups run the original command.
			Select Case NewHandl(1)
				Case 1441 'MAKE A DIAMOND
					DontCopyNativeDancerOrderFlag = True
					OldCommandNumber = NewHandl(1)
				Case 1442 'OPEN UP INTO A DIAMOND
					DontCopyNativeDancerOrderFlag = True
					OldCommandNumber = NewHandl(1)
			End Select

			If DontCopyNativeDancerOrderFlag Then
				Select Case OldCommandNumber
					Case 1441 '001441 MAKE A DIAMOND
						NewHandl(1) = 1766 '001766 MAKE A DIAMOND COPY NATIVE DANCER ORDER
					Case 1442 '001442 OPEN UP INTO A DIAMOND
						NewHandl(1) = 1765 '001765 OPEN UP INTO A DIAMOND COPY NATIVE DANCER ORDER
				End Select
			End If

			IdDancersFromHandleList(NewHandl, NHandlOne, StartNativeDancerFormation, IdDancers, NIdDancers, NIdHandles)

			If DontCopyNativeDancerOrderFlag Then
				NewHandl(1) = OldCommandNumber
			End If

			' DacDepth is module-wide and nested calls through ExecuteCall raise it again. The
			' decrement after the pass loops must pair with this increment.
			DacDepth = DacDepth + 1

			' At the top level the chop is across the long axis. When groups of NRequired are
			' smaller than half the set, the chop is along the long axis instead. Example with 8
			' dancers: NRequired 4 keeps the first rule, and NRequired 2 flips it. Nested levels
			' reuse the direction the parent level was trying.
			Select Case DacDepth
				Case 1
					ChopHorizontalFlag = Not LongAxisIsX(StartNativeDancerFormation)
					If NRequired * 2 < StartNativeDancerFormation.NDancer Then
						ChopHorizontalFlag = Not ChopHorizontalFlag
					End If

					If BoxFirstFlag Then
						If FormationIs2x4(StartNativeDancerFormation) AndAlso PassedHandl(1) = 1256 Then
							'MIS rule for diamonds thru {1256 2x4}
							ChopHorizontalFlag = Not ChopHorizontalFlag
							If DebugFlag Then MsgBox("Swapped - ChopHorizontalFlag changed to " & ChopHorizontalFlag)
						End If
					End If
				' DacChopHorizontalFlag has slots 0 to MAX_DAC_DEPTH only. Deeper nesting resets
				' the counter and gives up.
				Case Is > MAX_DAC_DEPTH
					If UserIsAdmin() Then
						Temp = "DacDepth error in DivideAndConquer" & vbCrLf & vbCrLf & HandleListToCallName(PassedHandl, PassedNHandl)
						ExecDebugMsg("DivideAndConquer", Temp)
					End If
					DacDepth = 0
					GoTo 8099
				Case Is <= 0
					DacDepth = 0
					GoTo 8099
				Case Else
					ChopHorizontalFlag = DacChopHorizontalFlag(DacDepth - 1)
			End Select
			DacDepthRaised = True

			If BoxFirstFlag = False Then

				Select Case NewHandl(1)

					'SPOT ON
					'SADIE HAWKINS
					'N/4 TRADE N/2 SWAP
					Case 315, 385, 1750, 1054
						If UndoC1PhantomTwinDiamondFlag = False Then
							ChopHorizontalFlag = Not ChopHorizontalFlag
						End If
				End Select
			End If

			StartChopHorizontalFlag = ChopHorizontalFlag

			' A direction found by the box pairing test overrides the depth and command rules
			' above. SAME_X chops on X and SAME_Y chops on Y.
			Select Case SplitInd
				Case EnumSplitInd.SAME_X
					StartChopHorizontalFlag = False
				Case EnumSplitInd.SAME_Y
					StartChopHorizontalFlag = True
			End Select

			' Unequal (step) splits are tried only for plain splits. Any of 158, 160, 1433 or 1434
			' anywhere in the handle list also limits the search to the centre-line split.
			TryStepSplitsFlag = Not (UndoC1PhantomTwinDiamondFlag OrElse ExtendGroupsFlag OrElse SplitPhantomTidalFlag)

			If TryStepSplitsFlag Then
				OuterPassMax = 2
				For N = 1 To NHandlOne
					Select Case NewHandl(N)
						Case 158, 160, 1433, 1434
							OuterPassMax = 1
					End Select
				Next N
			Else
				OuterPassMax = 1
			End If

			If DebugFlag Then ExecDebugOneWithHandles("DivideAndConquer", ECR, XeqMask, StartNativeDancerFormation, NewHandl, NHandlOne, "DivideAndConquer - SPOT B", 5)

			OuterPass = 0

			' Outer pass 1 splits on the centre line by sign; pass 2 tries the step sizes. Inner
			' pass 1 uses the starting direction and pass 2 tries the other axis. Success forces
			' both counters to their end.
			Do While OuterPass < OuterPassMax

				OuterPass = OuterPass + 1

				InnerPassMax = 2
				' These commands are tried in one direction only.
				If CsdsCmdNum = 269 Or CsdsCmdNum = 1466 Then
					InnerPassMax = 1
				ElseIf CsdsCmdNum = 1093 Then
					InnerPassMax = 1
				End If

				InnerPass = 0

				Do While InnerPass < InnerPassMax

					InnerPass = InnerPass + 1

					If InnerPass = 1 Then
						ChopHorizontalFlag = StartChopHorizontalFlag
					Else
						ChopHorizontalFlag = Not StartChopHorizontalFlag
					End If

					If DacDepth < 0 Then GoTo 8099

					' Saved so that a nested DivideAndConquer at the next depth starts with this
					' direction.
					DacChopHorizontalFlag(DacDepth) = ChopHorizontalFlag

					If TryStepSplitsFlag AndAlso OuterPass <> 1 Then

						' Builds the list of step-split sizes, where a size is the number of
						' dancers in group 1, the lowest ones along the chop axis. The first loop
						' takes divisors of NDancer from NDancer \ 2 down to max(NRequired, 1).
						' The second loop takes sizes above half whose remainder divides NDancer,
						' up to min(NDancer - NRequired, NDancer - 1). Example with 8 dancers and
						' NRequired 2: the list is 4, 2, 6.
						LoopMax = 0
						JasmMax = StartNativeDancerFormation.NDancer \ 2 + 1

						Do While JasmMax > NRequired AndAlso JasmMax > 1
							JasmMax = JasmMax - 1
							If StartNativeDancerFormation.NDancer \ JasmMax * JasmMax = StartNativeDancerFormation.NDancer Then
								LoopMax = LoopMax + 1
								StepValue(LoopMax) = JasmMax
							End If
						Loop

						JasmMax = StartNativeDancerFormation.NDancer \ 2
						Do While JasmMax < StartNativeDancerFormation.NDancer - NRequired And JasmMax < StartNativeDancerFormation.NDancer - 1

							JasmMax = JasmMax + 1
							JsrMax = StartNativeDancerFormation.NDancer \ (StartNativeDancerFormation.NDancer - JasmMax) * (StartNativeDancerFormation.NDancer - JasmMax)
							If JsrMax = StartNativeDancerFormation.NDancer Then
								LoopMax = LoopMax + 1
								StepValue(LoopMax) = JasmMax
							End If
						Loop
						StepIndex = 0

					End If

					Do
						If TryStepSplitsFlag AndAlso OuterPass <> 1 Then
							StepIndex = StepIndex + 1

							If StepIndex > LoopMax Then Exit Do

							JasmMax = StepValue(StepIndex)

							For N = 1 To StartNativeDancerFormation.NDancer
								If ChopHorizontalFlag Then
									J = StartNativeDancerFormation.Y(N)
								Else
									J = StartNativeDancerFormation.X(N)
								End If
								SortKey(N) = J
							Next N

							' The walk from SortLink(0) is used as the sorted order; the first
							' JasmMax dancers on it become group 1.
							QI4Sort(SortKey, StartNativeDancerFormation.NDancer, SortIndex, SortLink)
							Section1 = SortLink(0)
							NCouplesReq = 1
							For N = 1 To JasmMax - 1
								Section1 = SortLink(Section1)
								NCouplesReq = NCouplesReq + 1
							Next N
							J = SortKey(Section1)
							' A cut is refused when the last dancer of group 1 and the first of
							' group 2 are less than 2 apart on the chop axis. This keeps a clear
							' line between the groups. Example: keys -3, -3, -1, -1 cut after two
							' dancers leaves a gap of 2 and is kept.
							If SortKey(SortLink(Section1)) = J Then Continue Do
							If SortKey(SortLink(Section1)) - 1 = J Then Continue Do
							If SortKey(SortLink(Section1)) + 1 = J Then Continue Do

							NDanIndex(1) = NCouplesReq
							NDanIndex(2) = StartNativeDancerFormation.NDancer - NCouplesReq

							Section1 = SortLink(0)
							For N = 1 To NDanIndex(1)
								DanIndex(1, N) = Section1
								Section1 = SortLink(Section1)
							Next N
							For N = 1 To NDanIndex(2)
								DanIndex(2, N) = Section1
								Section1 = SortLink(Section1)
							Next N
						Else
							' Centre-line split: group 1 is the positive side and group 2 the
							' negative side. A dancer on 0, or a side with fewer than NRequired
							' dancers, fails this direction.
							Group = 1
							Do
								DanCount = 0
								For N = 1 To StartNativeDancerFormation.NDancer
									If ChopHorizontalFlag Then
										J = StartNativeDancerFormation.Y(N)
									Else
										J = StartNativeDancerFormation.X(N)
									End If
									If J = 0 Then
										FoundFlag = False
										GoTo 4379
									End If
									InGroupFlag = J > 0
									If Group = 2 Then InGroupFlag = Not InGroupFlag
									If InGroupFlag Then
										DanCount = DanCount + 1
										DanIndex(Group, DanCount) = N
									End If
								Next N
								If DanCount < NRequired Then
									FoundFlag = False
									GoTo 4379
								End If
								NDanIndex(Group) = DanCount
								Group = Group + 1
							Loop Until Group > 2
						End If

						' The outside count is the number of dancers whose coordinate along the
						' split line falls outside the other group's span. After the call the
						' groups are slid until the same count is restored, so the original
						' overlap is kept.
						GetGroupMinMaxArrays(StartNativeDancerFormation, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord)

						Group = 1
						Do
							GroupOutsideCount(Group) = 0
							OtherMinCoord = GroupMinCoord(3 - Group)
							OtherMaxCoord = GroupMaxCoord(3 - Group)
							For DanCount = 1 To NDanIndex(Group)
								N = DanIndex(Group, DanCount)
								If ChopHorizontalFlag Then
									J = StartNativeDancerFormation.X(N)
								Else
									J = StartNativeDancerFormation.Y(N)
								End If
								If J < OtherMinCoord Or J > OtherMaxCoord Then
									GroupOutsideCount(Group) = GroupOutsideCount(Group) + 1
								End If
							Next DanCount
							Group = Group + 1
						Loop Until Group > 2

						' When either group lies wholly within the other's span, the overlap is
						' taken as 0.
						If GroupOutsideCount(1) = 0 Or GroupOutsideCount(2) = 0 Then
							CurOutsideCount = 0
						Else
							CurOutsideCount = GroupOutsideCount(1) + GroupOutsideCount(2)
						End If

						If CurOutsideCount <> 0 Then
							Group = 1
							Do
								GroupCoordSum(Group) = 0
								For DanCount = 1 To NDanIndex(Group)
									N = DanIndex(Group, DanCount)
									If ChopHorizontalFlag Then
										J = StartNativeDancerFormation.X(N)
									Else
										J = StartNativeDancerFormation.Y(N)
									End If
									GroupCoordSum(Group) = GroupCoordSum(Group) + J
								Next DanCount
								Group = Group + 1
							Loop Until Group > 2
							' Equal coordinate sums mean the groups sit symmetrically, so no
							' sliding is wanted.
							If GroupCoordSum(1) = GroupCoordSum(2) Then
								CurOutsideCount = 0
							End If
						End If

						If StartNativeDancerFormation.NDancer = 8 AndAlso CurOutsideCount = 2 Then
							UndoC1PhantomTwinDiamondCount = 0
						End If

						If DebugFlag Then
							Temp = "InnerPass = " & InnerPass & vbCrLf & vbCrLf
							Temp = Temp & "OutsideCount = " & CurOutsideCount & vbCrLf & vbCrLf
							Temp = Temp & "NDancer = " & CInt(StartNativeDancerFormation.NDancer) & vbCrLf & vbCrLf
							Temp = Temp & "ChopHorizontalFlag = " & ChopHorizontalFlag & vbCrLf
							Group = 1
							Do
								Temp = Temp & vbCrLf & "Group " & Group & ":  " & vbCrLf
								Temp = Temp & "     MinCoord = " & GroupMinCoord(Group) & "   MaxCoord = " & GroupMaxCoord(Group) & vbCrLf
								For DanCount = 1 To NDanIndex(Group)
									N = DanIndex(Group, DanCount)
									Temp = Temp & "     " & GetDancerIdStr(StartNativeDancerFormation.Couple(N), StartNativeDancerFormation.Sex(N), 1) & vbCrLf
								Next DanCount
								Group = Group + 1
							Loop Until Group > 2
							ExecDebugMsg("DivideAndConquer", Temp)
						End If

						If StartNativeDancerFormation.NDancer = 8 AndAlso NDanIndex(1) = 4 AndAlso NDanIndex(2) = 4 Then
							Adjustments.AdjustUndoC1PhantomDC(StartNativeDancerFormation, DanIndex)
						End If

						FoundFlag = True

						Group = 0

						Do While Group < 2

							Group = Group + 1

							NoFacingFlag = True
							CurNDan = NDanIndex(Group)
							For DanCount = 1 To CurNDan
								StateDataAssignItem(WkStateData1, DanCount, StartNativeDancerFormation, DanIndex(Group, DanCount))
								WkStateData1.Active(DanCount) = True
								Select Case WkStateData1.Facing(DanCount)
									Case 0, 1, 2, 3
										NoFacingFlag = False
								End Select
							Next DanCount

							' A group in which no dancer has a facing of 0 to 3 takes each
							' dancer's facing as the reverse of the dancer opposite it in the full
							' set. A dancer with no opposite (index 0) keeps its value.
							If NoFacingFlag Then
								ReDim OppositeArray(StartNativeDancerFormation.NDancer)
								GetOppositeArray(StartNativeDancerFormation.X, StartNativeDancerFormation.Y, OppositeArray, StartNativeDancerFormation.NDancer)

								For DanCount = 1 To CurNDan
									OppositeIndex = OppositeArray(DanIndex(Group, DanCount))
									If OppositeIndex > 0 Then
										WkStateData1.Facing(DanCount) = FacingGetOpposite(StartNativeDancerFormation.Facing(OppositeIndex))
									End If
								Next DanCount

							End If

							WkStateData1.NDancer = CShort(CurNDan)
							WkStateData1.RotationValue = StartNativeDancerFormation.RotationValue
							WkStateData1.CircularFlag = StartNativeDancerFormation.CircularFlag
							WkStateData1.HexFlag = StartNativeDancerFormation.HexFlag
							WkStateData1.OrigNDancer = StartNativeDancerFormation.OrigNDancer

							' Counts eight-dancer splits with two outside dancers where both
							' groups come out as diamonds. The second such group raises the
							' expected count to 4, and an overall twin-diamond result lowers it
							' back to 2.
							If StartNativeDancerFormation.NDancer = 8 AndAlso CurOutsideCount = 2 AndAlso FormationIsDiamond(WkStateData1) Then
								'TETs diamonds
								UndoC1PhantomTwinDiamondCount = UndoC1PhantomTwinDiamondCount + 1
								If UndoC1PhantomTwinDiamondCount = 2 Then
									CurOutsideCount = 4
								End If
							End If

							' BaseOffset records group 1's minimum edge, or group 2's maximum
							' edge, on the chop axis before the call. The same edge of the result
							' is moved back onto it. Example with ChopHorizontalFlag true: group 1
							' has Y from 1 to 3, so BaseOffset is 0. The centred result has MinY
							' -1, so the delta is -2 and every Y gains 2, bringing the minimum
							' back to 1.
							StateDataGetMinMaxXY(WkStateData1, MinX, MaxX, MinY, MaxY)
							If ChopHorizontalFlag Then
								If Group = 1 Then
									BaseOffset = MinY - 1
								Else
									BaseOffset = MaxY + 1
								End If
							Else
								If Group = 1 Then
									BaseOffset = MinX - 1
								Else
									BaseOffset = MaxX + 1
								End If
							End If

							StateDataResetGravityBothAxes(WkStateData1, ProofreadFlag)

							' After centring, a long axis whose dancers split unevenly around 0 is
							' shifted by one, so the zero row joins the short side. Example:
							' values 0, 0, 2, 2 give Negative 0, Zero 2, Positive 2, so all move
							' by -1 to -1, -1, 1, 1. HandSav 1 selects X as the long axis.
							HandSav = StateDataToLongAxisIndicator(WkStateData1)
							NegativeCount = 0
							ZeroCount = 0
							PositiveCount = 0
							For DanCount = 1 To CurNDan
								If HandSav = 1 Then
									J = WkStateData1.X(DanCount)
								Else
									J = WkStateData1.Y(DanCount)
								End If
								If J < 0 Then
									NegativeCount = NegativeCount + 1
								ElseIf J = 0 Then
									ZeroCount = ZeroCount + 1
								Else
									PositiveCount = PositiveCount + 1
								End If
							Next DanCount

							If NegativeCount <> PositiveCount Then
								CenterShift = 0
								If NegativeCount + ZeroCount = PositiveCount Then
									CenterShift = -1
								ElseIf NegativeCount = ZeroCount + PositiveCount Then
									CenterShift = 1
								End If

								If CenterShift <> 0 Then
									For DanCount = 1 To CurNDan
										If HandSav = 1 Then
											WkStateData1.X(DanCount) = WkStateData1.X(DanCount) + CShort(CenterShift)
										Else
											WkStateData1.Y(DanCount) = WkStateData1.Y(DanCount) + CShort(CenterShift)
										End If
									Next DanCount
								End If
							End If

							If ECR.DebugFlag Then ECR.WhatStr = "DivideAndConquer extrapolation"

							' Split phantom tidal commands check each group's own formation before
							' calling, with SpecialCommandNum choosing the formation expected.
							OkFlag = True
							If SpecialProofreadRoutineFlag Then
								Select Case SpecialCommandNum
									Case 8
										OkFlag = FormationIsZ(WkStateData1)
									Case 1540, 1546, 1596, 1597
										Select Case SpecialCommandNum
											Case 1540
												OldFormation = FormationIsX.EnumFormationType.Lines
											Case 1546
												OldFormation = FormationIsX.EnumFormationType.Any
											Case 1596
												OldFormation = FormationIsX.EnumFormationType.Columns
											Case 1597
												OldFormation = FormationIsX.EnumFormationType.Waves
										End Select
										OkFlag = WkStateData1.NDancer = 4 AndAlso FormationIs1xN(WkStateData1, OldFormation)
									Case 1541 '001541 DIVIDE AND CONQUER BY HALVES
										OkFlag = FormationIsDiamond(WkStateData1)
									Case 1542 '001542 DIVIDE AND CONQUER BY HALVES
										OkFlag = FormationIsBox(WkStateData1)
								End Select
							End If

							' Four-and-four splits of O and butterfly formations are not accepted.
							If StartNativeDancerFormation.NDancer = 8 AndAlso NDanIndex(1) = 4 AndAlso NDanIndex(2) = 4 Then
								If FormationIsO(StartNativeDancerFormation) Then
									OkFlag = False
								ElseIf FormationIsButterfly(StartNativeDancerFormation) Then
									OkFlag = False
								End If
							End If

							For N = 1 To 80
								NewHandlLocalUsage(N) = NewHandl(N)
							Next N

							NewHandlUsed = NHandlOne

							' Identified dancers are taken from the whole set by couple and sex
							' and narrowed to those in this group. The leading NIdHandles entries
							' of the handle list are then replaced by NIdHandl entries that name
							' only them. Entries with Sex -1 or Couple below 1 are never matched.
							' If none of the group's dancers are identified, the list is left as
							' it is.
							If NIdHandles > 0 Then
								NGroupIdDancers = 0
								For N = 1 To WkStateData1.NDancer
									If WkStateData1.Sex(N) <> -1 AndAlso WkStateData1.Couple(N) >= 1 Then
										For DanCount = 1 To NIdDancers
											If WkStateData1.Couple(N) = PassedStateData.Couple(IdDancers(DanCount)) AndAlso WkStateData1.Sex(N) = PassedStateData.Sex(IdDancers(DanCount)) Then
												NGroupIdDancers = NGroupIdDancers + 1
												GroupIdDancers(NGroupIdDancers) = N
											End If
										Next DanCount
									End If
								Next N

								HandleListFromIdDancers(StartHandl, NIdHandl, WkStateData1, GroupIdDancers, NGroupIdDancers)

								If NIdHandl > 0 Then
									Int16ArrayRemoveRange(NewHandlLocalUsage, NewHandlUsed, 1, NIdHandles)
									NewHandlUsed = NewHandlUsed + NIdHandl
									For N = NewHandlUsed To NIdHandl + 1 Step -1
										NewHandlLocalUsage(N) = NewHandlLocalUsage(N - NIdHandl)
									Next N
									For N = 1 To NIdHandl
										NewHandlLocalUsage(N) = StartHandl(N)
									Next N
								End If
							End If

							If OkFlag Then

								If DebugFlag Then
									ExecDebugOneWithHandles("DivideAndConquer", ECR, XeqMask, WkStateData1, NewHandlLocalUsage, NewHandlUsed, "DivideAndConquer - SPOT C", 5)
								End If

								ExecuteCall(ECR, WkStateData1, WkStateData2, NewHandlLocalUsage, NewHandlUsed, FoundInfoRecTemp1, StartXeqMask)
								If DebugFlag Then
									ExecDebugTwo(DebugFlag, "DivideAndConquer", ECR, WkStateData1, WkStateData2, NewHandlLocalUsage, NewHandlUsed, FoundInfoRecTemp1, StartXeqMask, "After ExecuteCall for Group = " & Group)
								End If
							Else
								FoundInfoClear(FoundInfoRecTemp1, 123400150)
							End If

							If FoundInfoRecTemp1.FoundFlag = False Then
								FoundFlag = False
							Else
								' A group call that changes the magnitude of RotationValue cannot
								' be fitted back, so the split fails.
								If Math.Abs(WkStateData2.RotationValue) <> Math.Abs(WkStateData1.RotationValue) Then
									FoundFlag = False
								End If
								StateDataGetMinMaxXY(WkStateData2, MinX, MaxX, MinY, MaxY)
								If ChopHorizontalFlag Then
									DeltaToAddX = 0
									If Group = 1 Then
										DeltaToAddY = MinY - 1
									Else
										DeltaToAddY = MaxY + 1
									End If
									DeltaToAddY = DeltaToAddY - BaseOffset
								Else
									If Group = 1 Then
										DeltaToAddX = MinX - 1
									Else
										DeltaToAddX = MaxX + 1
									End If
									DeltaToAddX = DeltaToAddX - BaseOffset
									DeltaToAddY = 0
								End If

								For DanCount = 1 To WkStateData2.NDancer
									WkStateData2.X(DanCount) = WkStateData2.X(DanCount) - CShort(DeltaToAddX)
									WkStateData2.Y(DanCount) = WkStateData2.Y(DanCount) - CShort(DeltaToAddY)
								Next DanCount
								' Results go back into each dancer's original slot, so
								' NewStateData keeps the order of PassedStateData.
								For DanCount = 1 To CurNDan
									StateDataAssignItem(NewStateData, DanIndex(Group, DanCount), WkStateData2, DanCount)
								Next DanCount
								NewStateData.NDancer = PassedStateData.NDancer
								NewStateData.RotationValue = PassedStateData.RotationValue
								NewStateData.OrigNDancer = PassedStateData.OrigNDancer
								FoundRecIndex = FoundInfoRecTemp1.FoundSnapshotRecIndex
								FoundMasterId = FoundInfoRecTemp1.FoundSnapshotMasterId
							End If

							' One failing group ends the group loop.
							If Not FoundFlag Then
								Group = 2
							End If

						Loop

						If FoundFlag Then
							StateDataResetGravity(NewStateData, ChopHorizontalFlag, ProofreadFlag)

							If StartNativeDancerFormation.NDancer = 8 AndAlso CurOutsideCount = 4 AndAlso FormationIsTwinDiamonds(NewStateData) Then
								CurOutsideCount = 2
							End If

							' Groups are slid one unit per step until CalcStuff reports the
							' outside count taken before the call. Group 1 moves by
							' PushScootIndicator and group 2 moves the opposite way. The first
							' loop moves them apart to raise the count, and the second moves them
							' together to lower it. Sliding happens only if the result keeps the
							' same low/high order of the groups, or has no clear order. More than
							' 20 steps, or a final count that differs, fails the split.
							If CurOutsideCount > 0 Or Not GroupOutsideCount(1) = GroupOutsideCount(2) Then
								If GroupOutsideCount(1) <> GroupOutsideCount(2) Then
									PushScootIndicator = 0
									If GroupMinCoord(1) < GroupMinCoord(2) Then
										If GroupMaxCoord(1) < GroupMaxCoord(2) Then
											PushScootIndicator = -1
										End If
									ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
										PushScootIndicator = 1
									End If

									CalcStuff(NewStateData, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount)

									DriveOutOfInvalidArea = 0
									If GroupMinCoord(1) < GroupMinCoord(2) Then
										If GroupMaxCoord(1) < GroupMaxCoord(2) Then
											DriveOutOfInvalidArea = -1
										End If
									ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
										DriveOutOfInvalidArea = 1
									End If

									PushScootIndicator = 0
									Group = 1
									Do
										If Group = 1 Then
											HandListSwapSgn = PushScootIndicator
										Else
											HandListSwapSgn = -PushScootIndicator
										End If
										For DanCount = 1 To NDanIndex(Group)
											N = DanIndex(Group, DanCount)
											If ChopHorizontalFlag Then
												NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
											Else
												NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
											End If
										Next DanCount
										Group = Group + 1
									Loop Until Group > 2

								Else

									' PushScootIndicator is -1 when group 1 lies wholly below
									' group 2 on this axis, +1 when wholly above, and 0 when the
									' spans interleave.
									PushScootIndicator = 0
									If GroupMinCoord(1) < GroupMinCoord(2) Then
										If GroupMaxCoord(1) < GroupMaxCoord(2) Then
											PushScootIndicator = -1
										End If
									ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
										PushScootIndicator = 1
									End If

									CalcStuff(NewStateData, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount)

									DriveOutOfInvalidArea = 0
									If GroupMinCoord(1) < GroupMinCoord(2) Then
										If GroupMaxCoord(1) < GroupMaxCoord(2) Then
											DriveOutOfInvalidArea = -1
										End If
									ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
										DriveOutOfInvalidArea = 1
									End If

									If DriveOutOfInvalidArea = 0 OrElse DriveOutOfInvalidArea = PushScootIndicator Then
										If NewOutsideCount < CurOutsideCount Then
											SafetyCount = 0
											Do While NewOutsideCount < CurOutsideCount

												SafetyCount = SafetyCount + 1
												If SafetyCount > 20 Then
													FoundFlag = False
													GoTo 4379
												End If

												Group = 1
												Do
													If Group = 1 Then
														HandListSwapSgn = PushScootIndicator
													Else
														HandListSwapSgn = -PushScootIndicator
													End If
													For DanCount = 1 To NDanIndex(Group)
														N = DanIndex(Group, DanCount)
														If ChopHorizontalFlag Then
															NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
														Else
															NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
														End If
													Next DanCount
													Group = Group + 1
												Loop Until Group > 2
												CalcStuff(NewStateData, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount)

											Loop

										ElseIf NewOutsideCount > CurOutsideCount Then
											SafetyCount = 0
											Do While NewOutsideCount > CurOutsideCount
												SafetyCount = SafetyCount + 1
												If SafetyCount > 20 Then
													FoundFlag = False
													GoTo 4379
												End If

												Group = 1
												Do
													If Group = 1 Then
														HandListSwapSgn = -PushScootIndicator
													Else
														HandListSwapSgn = PushScootIndicator
													End If
													For DanCount = 1 To NDanIndex(Group)
														N = DanIndex(Group, DanCount)
														If ChopHorizontalFlag Then
															NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
														Else
															NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
														End If
													Next DanCount
													Group = Group + 1
												Loop Until Group > 2
												CalcStuff(NewStateData, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount)

											Loop

										End If

									End If

									If NewOutsideCount <> CurOutsideCount Then FoundFlag = False
								End If

							End If
						End If

						'=============== NOW EXTEND THE GROUPS ====================

						If FoundFlag Then
							' The same remap as the one done before the split, applied to the
							' result along the chop axis with two dancers per side. A result with
							' a dancer on 0 ends the routine without setting FoundInfoRec.
							If ExtendGroupsFlag Then
								For DanCount = 1 To StartNativeDancerFormation.NDancer
									If ChopHorizontalFlag Then
										J = NewStateData.Y(DanCount)
									Else
										J = NewStateData.X(DanCount)
									End If
									If J = 0 Then GoTo 8099
									DancerCoord(DanCount) = J
								Next DanCount

								CurrentGroupMaxCoord = 0
								GroupIterationCount = 0
								Do While GroupIterationCount < 2
									CurrentGroupMaxCoord = CurrentGroupMaxCoord + 1
									GroupIterationCount = 0
									For DanCount = 1 To StartNativeDancerFormation.NDancer
										If DancerCoord(DanCount) > 0 Then
											If DancerCoord(DanCount) <= CurrentGroupMaxCoord Then
												GroupIterationCount = GroupIterationCount + 1
											End If
										End If
									Next DanCount
								Loop

								If GroupIterationCount <> 2 Then
									FoundFlag = False
								Else
									CurrentGroupMinCoord = 0
									GroupIterationCount = 0
									Do While GroupIterationCount < 2
										CurrentGroupMinCoord = CurrentGroupMinCoord - 1
										GroupIterationCount = 0
										For DanCount = 1 To StartNativeDancerFormation.NDancer
											If DancerCoord(DanCount) < 0 Then
												If DancerCoord(DanCount) >= CurrentGroupMinCoord Then
													GroupIterationCount = GroupIterationCount + 1
												End If
											End If
										Next DanCount
									Loop

									If GroupIterationCount <> 2 Then
										FoundFlag = False
									Else
										For DanCount = 1 To StartNativeDancerFormation.NDancer
											J = DancerCoord(DanCount)
											If J > 0 Then
												If J <= CurrentGroupMaxCoord Then
													J = J - CurrentGroupMaxCoord - 1
												Else
													J = J - (CurrentGroupMinCoord + CurrentGroupMaxCoord)
												End If
											Else
												If J >= CurrentGroupMinCoord Then
													J = J - CurrentGroupMinCoord + 1
												Else
													J = J - (CurrentGroupMinCoord + CurrentGroupMaxCoord)
												End If
											End If
											If ChopHorizontalFlag Then
												NewStateData.Y(DanCount) = CShort(J)
											Else
												NewStateData.X(DanCount) = CShort(J)
											End If
										Next DanCount
									End If
								End If
							End If
						End If

						'=============== end of extend the groups ====================

						If FoundFlag Then
							InnerPass = 2
							Exit Do
						End If

						' Once the remaining group would be smaller than NRequired, larger step
						' sizes are not tried.
						If Not TryStepSplitsFlag OrElse OuterPass = 1 OrElse JasmMax + NRequired > StartNativeDancerFormation.NDancer Then
							Exit Do
						End If
					Loop
4379:
					' Success also ends the outer pass loop.
					If FoundFlag Then
						OuterPass = OuterPassMax
					End If
				Loop

				If FoundFlag Then
					InnerPass = 2
				End If
			Loop

			' Every success path reaches this decrement.
			DacDepth = DacDepth - 1
			DacDepthRaised = False

			If FoundFlag AndAlso NewStateData.NDancer = 8 Then

				' An eight-dancer result that matches the first table pair in any of four
				' orientations is moved, dancer by dancer, to the same index of the second table
				' pair. Orientations 1 and 2 use the tables as (X, Y), with Y negated in 2.
				' Orientations 3 and 4 swap the axes, with X negated in 4. Example in orientation
				' 1: a dancer at (-4, 1) matches index 1 and is moved to (-3, 1). The first
				' orientation that matches wins, and a result that matches none is left as it is.
				XCoordsTwoQuarterTag = New Short() {0, -4, 2, -2, 0, 4, -2, 2}
				XCoord0X = New Short() {2, 1, 2, 1, -2, -1, -2, -1}
				XCoord02T = New Short() {1, -3, 3, -1, -1, 3, -3, 1}
				XCoord02TY = New Short() {1, 1, 1, 1, -1, -1, -1, -1}
				ReDim XCoordsTwoQuarterTagCoord(7)
				ReDim XCoordsTwoQuarterTagCoordX(7)
				ReDim XCoordsTwoQuarterTagCoordMap(8)

				Orientation = 0
				Do While Orientation < 4

					Orientation = Orientation + 1

					Select Case Orientation
						Case 1
							For DanCount = 0 To 7
								XCoordsTwoQuarterTagCoord(DanCount) = XCoordsTwoQuarterTag(DanCount)
								XCoordsTwoQuarterTagCoordX(DanCount) = XCoord0X(DanCount)
							Next DanCount
						Case 2
							For DanCount = 0 To 7
								XCoordsTwoQuarterTagCoord(DanCount) = XCoordsTwoQuarterTag(DanCount)
								XCoordsTwoQuarterTagCoordX(DanCount) = -XCoord0X(DanCount)
							Next DanCount
						Case 3
							For DanCount = 0 To 7
								XCoordsTwoQuarterTagCoord(DanCount) = XCoord0X(DanCount)
								XCoordsTwoQuarterTagCoordX(DanCount) = XCoordsTwoQuarterTag(DanCount)
							Next DanCount
						Case 4
							For DanCount = 0 To 7
								XCoordsTwoQuarterTagCoord(DanCount) = -XCoord0X(DanCount)
								XCoordsTwoQuarterTagCoordX(DanCount) = XCoordsTwoQuarterTag(DanCount)
							Next DanCount
					End Select

					MatchFlag = True
					For N = 1 To 8
						FoundPos = False
						For DanCount = 0 To 7
							If NewStateData.X(N) = XCoordsTwoQuarterTagCoord(DanCount) AndAlso NewStateData.Y(N) = XCoordsTwoQuarterTagCoordX(DanCount) Then
								FoundPos = True
								XCoordsTwoQuarterTagCoordMap(N) = DanCount
								Exit For
							End If
						Next DanCount
						If Not FoundPos Then
							MatchFlag = False
							Exit For
						End If
					Next N

					If MatchFlag Then

						Select Case Orientation

							Case 1
								For DanCount = 0 To 7
									XCoordsTwoQuarterTagCoord(DanCount) = XCoord02T(DanCount)
									XCoordsTwoQuarterTagCoordX(DanCount) = XCoord02TY(DanCount)
								Next DanCount
							Case 2
								For DanCount = 0 To 7
									XCoordsTwoQuarterTagCoord(DanCount) = XCoord02T(DanCount)
									XCoordsTwoQuarterTagCoordX(DanCount) = -XCoord02TY(DanCount)
								Next DanCount
							Case 3
								For DanCount = 0 To 7
									XCoordsTwoQuarterTagCoord(DanCount) = XCoord02TY(DanCount)
									XCoordsTwoQuarterTagCoordX(DanCount) = XCoord02T(DanCount)
								Next DanCount
							Case 4
								For DanCount = 0 To 7
									XCoordsTwoQuarterTagCoord(DanCount) = -XCoord02TY(DanCount)
									XCoordsTwoQuarterTagCoordX(DanCount) = XCoord02T(DanCount)
								Next DanCount
						End Select
						For N = 1 To 8
							NewStateData.X(N) = XCoordsTwoQuarterTagCoord(XCoordsTwoQuarterTagCoordMap(N))
							NewStateData.Y(N) = XCoordsTwoQuarterTagCoordX(XCoordsTwoQuarterTagCoordMap(N))
						Next N

						Exit Do
					End If
				Loop
			End If

			' The snapshot fields come from the last successful group call, or from the box
			' pairing test when no group call set them.
			If FoundFlag Then

				FoundInfoRec.FoundFlag = True
				FoundInfoRec.FoundPriority = 0
				FoundInfoRec.GravityModifiedFlag = False
				FoundInfoRec.FoundSnapshotRecIndex = FoundRecIndex
				FoundInfoRec.FoundSnapshotMasterId = FoundMasterId

			End If

		Catch excep As Exception
			' An exception is reported and swallowed; FoundInfoRec stays cleared unless success
			' was already recorded.
			ExceptionMessage(excep, "")

		End Try

8099:
		If DacDepthRaised Then DacDepth = DacDepth - 1
		If DebugFlag Then ExecDebugRoutineExit(ECR.DebugFlag, "DivideAndConquer", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)

	End Sub
	''' <summary>
	''' Recomputes both groups' spans along the split line and counts the dancers outside the other
	''' group's span. Unlike the count taken before the call, this sum is never zeroed when only one
	''' group has outside dancers.
	''' </summary>
	Private Sub CalcStuff( _
			ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
			ByVal ChopHorizontalFlag As Boolean, _
			ByRef NDanIndex() As Integer, _
			ByRef DanIndex(,) As Integer, _
			ByRef GroupMinCoord() As Integer, _
			ByRef GroupMaxCoord() As Integer, _
			ByRef NewOutsideCount As Integer _
			)

		Dim TestCoordinate As Integer
		Dim CurDanIndex As Integer
		Dim CoordMax As Integer
		Dim CoordMin As Integer
		Dim DanCount(2) As Integer
		Dim Group As Integer
		Dim N As Integer

		Try
			GetGroupMinMaxArrays(CurStateData, ChopHorizontalFlag, NDanIndex, DanIndex, GroupMinCoord, GroupMaxCoord)

			NewOutsideCount = 0

			For Group = 1 To 2

				DanCount(Group) = 0

				CoordMin = GroupMinCoord(3 - Group)
				CoordMax = GroupMaxCoord(3 - Group)

				For N = 1 To NDanIndex(Group)
					CurDanIndex = DanIndex(Group, N)
					If ChopHorizontalFlag Then
						TestCoordinate = CurStateData.X(CurDanIndex)
					Else
						TestCoordinate = CurStateData.Y(CurDanIndex)
					End If
					If TestCoordinate < CoordMin Or TestCoordinate > CoordMax Then
						DanCount(Group) = DanCount(Group) + 1
					End If
				Next N

			Next Group

			NewOutsideCount = DanCount(1) + DanCount(2)

		Catch excep As Exception
			ExceptionMessage(excep, "")

		End Try

	End Sub
	''' <summary>
	''' Span of each group along the split line: X when ChopHorizontalFlag is true, Y otherwise. An
	''' empty group keeps min 20000 and max -20000.
	''' </summary>
	Private Sub GetGroupMinMaxArrays( _
			ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
			ByVal ChopHorizontalFlag As Boolean, _
			ByRef NDanIndex() As Integer, _
			ByRef DanIndex(,) As Integer, _
			ByRef GroupMinCoord() As Integer, _
			ByRef GroupMaxCoord() As Integer _
			)

		Dim TestCoordinate As Short
		Dim CurDanIndex As Integer
		Dim CoordMax As Short
		Dim CoordMin As Short
		Dim Group As Integer
		Dim N As Integer

		Try

			For Group = 1 To 2
				CoordMin = 20000
				CoordMax = -20000
				For N = 1 To NDanIndex(Group)
					CurDanIndex = DanIndex(Group, N)
					If ChopHorizontalFlag Then
						TestCoordinate = CurStateData.X(CurDanIndex)
					Else
						TestCoordinate = CurStateData.Y(CurDanIndex)
					End If

					If TestCoordinate > CoordMax Then CoordMax = TestCoordinate
					If TestCoordinate < CoordMin Then CoordMin = TestCoordinate
				Next N

				GroupMinCoord(Group) = CoordMin
				GroupMaxCoord(Group) = CoordMax
			Next Group

		Catch excep As Exception
			ExceptionMessage(excep, "")

		End Try

	End Sub
	''' <summary>
	''' Splits a 12-dancer hex set into three groups of four by HexCcwRot 0, 1 and 2. It runs the
	''' call in each group and pushes each result back out from the centre. FoundInfoRec is cleared
	''' first, so every early exit reports not found. A failure part-way leaves NewStateData partly
	''' updated.
	''' </summary>
	Private Sub HexDivideAndConquer( _
			ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
			ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef PassedHandl() As Short, _
			ByVal PassedNHandl As Integer, _
			ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
			ByRef BoxFirstFlag As Boolean, _
			ByVal XeqMask As ExecuteCall1X.XEQ _
			)

		Dim DancerIndex(12) As Integer
		Dim FormationInd As Integer
		Dim PushScootIndicator As Integer
		Dim N As Integer
		Dim DanCount As Integer
		Dim FoundInfoRecHex As New ExecuteCall1X.FoundInfoRecord
		Dim HexFormation As Integer
		Dim PartialFormationStateData As New DatabaseCsdsX.StateDataRecord
		PartialFormationStateData.Initialize()
		Dim PartialFormationStateDataTemp As New DatabaseCsdsX.StateDataRecord
		PartialFormationStateDataTemp.Initialize()
		Dim HandSav As Integer
		Dim Temp As String
		Dim ChopHorizontalFlag As Boolean
		Dim ProofreadFlag As Boolean
		Dim MinX As Integer
		Dim MaxX As Integer
		Dim MinY As Integer
		Dim MaxY As Integer

		Try
			FoundInfoClear(FoundInfoRec, 123400072)

			If PassedStateData.NDancer <> 12 Then Exit Sub
			' A handle list that contains 1031 anywhere is not split.
			For N = 1 To PassedNHandl
				If PassedHandl(N) = 1031 Then Exit Sub
			Next N

			NewStateData = CopyOfStateDataRecord(PassedStateData)

			PartialFormationStateData.NDancer = CShort(PassedStateData.NDancer / 3)
			PartialFormationStateData.HexFlag = False
			PartialFormationStateData.RotationValue = 0
			PartialFormationStateData.CircularFlag = False
			PartialFormationStateData.OrigNDancer = PassedStateData.OrigNDancer

			For HexFormation = 0 To 2
				DanCount = 0
				For N = 1 To PassedStateData.NDancer
					If PassedStateData.HexCcwRot(N) = HexFormation Then
						DanCount = DanCount + 1
						StateDataAssignItem(PartialFormationStateData, DanCount, PassedStateData, N)
						DancerIndex(DanCount) = N
					End If
				Next N

				StateDataGetMinMaxXY(PartialFormationStateData, MinX, MaxX, MinY, MaxY)
				' Each sector must lie wholly on one side of an axis. All X with the same non-zero
				' sign chops horizontally and pushes by that sign; otherwise Y is tested the same
				' way.
				If MinX <> 0 AndAlso Math.Sign(MinX) = Math.Sign(MaxX) Then
					ChopHorizontalFlag = True
					PushScootIndicator = Math.Sign(MinX)
				ElseIf MinY <> 0 AndAlso Math.Sign(MinY) = Math.Sign(MaxY) Then
					ChopHorizontalFlag = False
					PushScootIndicator = Math.Sign(MinY)
				Else
					Exit Sub
				End If

				StateDataResetGravityBothAxes(PartialFormationStateData, ProofreadFlag)

				ExecuteCall(ECR, PartialFormationStateData, PartialFormationStateDataTemp, PassedHandl, PassedNHandl, FoundInfoRecHex, XeqMask)

				If FoundInfoRecHex.FoundFlag = False Then Exit Sub

				' The push distance depends on the formation the call ends in. A box moves 3. A
				' line moves 3, or 4 when its long axis points away from the centre. A diamond
				' moves 2, or 3 in the same case. Example: a box result on the positive X side
				' gains 3 on every X. Any other formation ends the routine.
				If FormationIsBox(PartialFormationStateDataTemp) Then

					FormationInd = 3

				Else

					If FormationIs1xN(PartialFormationStateDataTemp, FormationIsX.EnumFormationType.Any) Then

						FormationInd = 3

						HandSav = StateDataToLongAxisIndicator(PartialFormationStateDataTemp)
						If ChopHorizontalFlag Then
							If HandSav = 1 Then FormationInd = 4
						Else
							If HandSav = -1 Then FormationInd = 4
						End If
					Else
						If FormationIsDiamond(PartialFormationStateDataTemp) Then

							FormationInd = 2

							HandSav = StateDataToLongAxisIndicator(PartialFormationStateDataTemp)
							If ChopHorizontalFlag Then
								If HandSav = 1 Then FormationInd = 3
							Else
								If HandSav = -1 Then FormationInd = 3
							End If
						Else
							FormationInd = 4
							If ProofreadSequencesViaListIpFlag = False Then
								Temp = "HexDivideAndConquer: Unsupported 4-dancer ending formation" & vbCrLf & vbCrLf & "Call = " & HandleListToCallName(PassedHandl, PassedNHandl)
								MyMsgBoxOk(Temp)
							End If
							Exit Sub
						End If
					End If
				End If

				For DanCount = 1 To PartialFormationStateDataTemp.NDancer
					If ChopHorizontalFlag Then
						PartialFormationStateDataTemp.X(DanCount) = CShort(PartialFormationStateDataTemp.X(DanCount) + FormationInd * PushScootIndicator)
					Else
						PartialFormationStateDataTemp.Y(DanCount) = CShort(PartialFormationStateDataTemp.Y(DanCount) + FormationInd * PushScootIndicator)
					End If
				Next DanCount

				For DanCount = 1 To PartialFormationStateDataTemp.NDancer
					StateDataAssignItem(NewStateData, DancerIndex(DanCount), PartialFormationStateDataTemp, DanCount)
				Next DanCount
			Next HexFormation

			' Sector numbers are taken again from the input so each dancer stays in its sector.
			For N = 1 To NewStateData.NDancer
				NewStateData.HexCcwRot(N) = PassedStateData.HexCcwRot(N)
			Next N

			FoundInfoRec.FoundFlag = True

		Catch excep As Exception
			ExceptionMessage(excep, "")

		End Try

	End Sub
	''' <summary>
	''' Splits a sixteen-dancer set into halves by sign, along the axis given by SixteenInd. It runs
	''' the call in each half and fits the results back with the same overlap sliding as
	''' DivideAndConquer. A dancer on 0 fails the split.
	''' </summary>
	Public Sub SixteenSplit( _
			ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
			ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
			ByRef PassedHandl() As Short, _
			ByVal PassedNHandl As Integer, _
			ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
			ByVal XeqMask As ExecuteCall1X.XEQ, _
			ByVal SpecialCommand As Short _
			)

		Dim ProofreadFlag As Boolean
		Dim SafetyCount As Integer
		Dim MinX As Integer
		Dim MaxX As Integer
		Dim MinY As Integer
		Dim MaxY As Integer
		Dim NewOutsideCount2 As Integer
		Dim FoundInfoRecTemp1 As New ExecuteCall1X.FoundInfoRecord
		Dim InGroupFlag As Boolean
		Dim ChopHorizontalFlag As Boolean
		Dim HandListSwapSgn As Integer
		Dim MasterCount As Integer
		Dim DanIndex(2, 16) As Integer
		Dim BaseOffset As Integer
		Dim GroupMaxCoord(2) As Integer
		Dim GroupMinCoord(2) As Integer
		Dim GroupOutsideCount(2) As Integer
		Dim N As Integer
		Dim Group As Integer
		Dim DanCount As Integer
		Dim OkFlag As Boolean
		Dim CurNDan As Integer
		Dim OtherMaxCoord As Integer
		Dim OtherMinCoord As Integer
		Dim NGroupDancers(2) As Integer
		Dim ExtrapolatedStateData As New DatabaseCsdsX.StateDataRecord
		ExtrapolatedStateData.Initialize()
		Dim ResultStateData As New DatabaseCsdsX.StateDataRecord
		ResultStateData.Initialize()
		Dim CurOutsideCount As Integer
		Dim PushScootIndicator As Integer
		Dim DriveOutOfInvalidArea As Integer
		Dim DeltaToAddX As Integer
		Dim DeltaToAddY As Integer

		Try

			FoundInfoClear(FoundInfoRec, 123400049)

			ChopHorizontalFlag = PassedStateData.SixteenInd = DatabaseCsdsX.EnumSixteenIndicator.SixteenHoriSplit

			Group = 1

			Do

				DanCount = 0

				For N = 1 To PassedStateData.NDancer
					If ChopHorizontalFlag Then
						MasterCount = PassedStateData.Y(N)
					Else
						MasterCount = PassedStateData.X(N)
					End If

					If MasterCount = 0 Then
						OkFlag = False
						GoTo 3338
					End If

					InGroupFlag = MasterCount > 0
					If Group = 2 Then InGroupFlag = Not InGroupFlag
					If InGroupFlag Then
						DanCount = DanCount + 1
						DanIndex(Group, DanCount) = N
					End If
				Next N

				NGroupDancers(Group) = DanCount

				Group = Group + 1
			Loop Until Group > 2

			GetGroupMinMaxArrays(PassedStateData, ChopHorizontalFlag, NGroupDancers, DanIndex, GroupMinCoord, GroupMaxCoord)

			Group = 1

			Do

				GroupOutsideCount(Group) = 0
				OtherMinCoord = GroupMinCoord(3 - Group)
				OtherMaxCoord = GroupMaxCoord(3 - Group)
				For DanCount = 1 To NGroupDancers(Group)
					N = DanIndex(Group, DanCount)
					If ChopHorizontalFlag Then
						MasterCount = PassedStateData.X(N)
					Else
						MasterCount = PassedStateData.Y(N)
					End If
					If MasterCount < OtherMinCoord Or MasterCount > OtherMaxCoord Then
						GroupOutsideCount(Group) = GroupOutsideCount(Group) + 1
					End If
				Next DanCount

				Group = Group + 1
			Loop Until Group > 2

			If GroupOutsideCount(1) = 0 Or GroupOutsideCount(2) = 0 Then
				CurOutsideCount = 0
			Else
				CurOutsideCount = GroupOutsideCount(1) + GroupOutsideCount(2)
			End If

			OkFlag = True
			Group = 0
			Do While Group < 2
				Group = Group + 1

				' A non-zero SpecialCommand (1 or 2) selects that half. Only the half is returned,
				' centred, and no call is run, so FoundInfoRec stays cleared.
				If SpecialCommand Then
					Group = SpecialCommand
				End If

				CurNDan = NGroupDancers(Group)
				For DanCount = 1 To CurNDan
					StateDataAssignItem(ExtrapolatedStateData, DanCount, PassedStateData, DanIndex(Group, DanCount))
					ExtrapolatedStateData.Active(DanCount) = True
				Next DanCount

				ExtrapolatedStateData.NDancer = CShort(CurNDan)
				ExtrapolatedStateData.RotationValue = PassedStateData.RotationValue
				ExtrapolatedStateData.HexFlag = PassedStateData.HexFlag
				ExtrapolatedStateData.SixteenInd = PassedStateData.SixteenInd
				ExtrapolatedStateData.OrigNDancer = PassedStateData.OrigNDancer

				StateDataGetMinMaxXY(ExtrapolatedStateData, MinX, MaxX, MinY, MaxY)

				If ChopHorizontalFlag Then
					If Group = 1 Then
						BaseOffset = MinY - 1
					Else
						BaseOffset = MaxY + 1
					End If
				Else
					If Group = 1 Then
						BaseOffset = MinX - 1
					Else
						BaseOffset = MaxX + 1
					End If
				End If

				StateDataResetGravityBothAxes(ExtrapolatedStateData, ProofreadFlag)

				If SpecialCommand Then
					NewStateData = CopyOfStateDataRecord(ExtrapolatedStateData)
					Exit Sub
				End If

				If ECR.DebugFlag Then ECR.WhatStr = "SPLIT-SIXTEEN extrapolation"

				ExecuteCall(ECR, ExtrapolatedStateData, ResultStateData, PassedHandl, PassedNHandl, FoundInfoRecTemp1, XeqMask)

				If FoundInfoRecTemp1.FoundFlag = False Then
					OkFlag = False
				Else

					If Math.Abs(ResultStateData.RotationValue) <> Math.Abs(ExtrapolatedStateData.RotationValue) Then
						OkFlag = False
					End If

					StateDataGetMinMaxXY(ResultStateData, MinX, MaxX, MinY, MaxY)

					If ChopHorizontalFlag Then
						DeltaToAddX = 0
						If Group = 1 Then
							DeltaToAddY = MinY - 1
						Else
							DeltaToAddY = MaxY + 1
						End If
						DeltaToAddY = DeltaToAddY - BaseOffset
					Else
						If Group = 1 Then
							DeltaToAddX = MinX - 1
						Else
							DeltaToAddX = MaxX + 1
						End If
						DeltaToAddX = DeltaToAddX - BaseOffset
						DeltaToAddY = 0
					End If

					For DanCount = 1 To ResultStateData.NDancer
						ResultStateData.X(DanCount) = ResultStateData.X(DanCount) - CShort(DeltaToAddX)
						ResultStateData.Y(DanCount) = ResultStateData.Y(DanCount) - CShort(DeltaToAddY)
					Next DanCount

					For DanCount = 1 To CurNDan
						StateDataAssignItem(NewStateData, DanIndex(Group, DanCount), ResultStateData, DanCount)
					Next DanCount

					NewStateData.NDancer = PassedStateData.NDancer
					NewStateData.RotationValue = PassedStateData.RotationValue
					NewStateData.OrigNDancer = PassedStateData.OrigNDancer
					NewStateData.SixteenInd = PassedStateData.SixteenInd
				End If

				If OkFlag = False Then
					Group = 2
				End If
			Loop

			If OkFlag Then

				StateDataResetGravity(NewStateData, ChopHorizontalFlag, ProofreadFlag)

				If CurOutsideCount > 0 Or Not GroupOutsideCount(1) = GroupOutsideCount(2) Then
					If GroupOutsideCount(1) <> GroupOutsideCount(2) Then
						PushScootIndicator = 0
						If GroupMinCoord(1) < GroupMinCoord(2) Then
							If GroupMaxCoord(1) < GroupMaxCoord(2) Then
								PushScootIndicator = -1
							End If
						ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
							PushScootIndicator = 1
						End If

						CalcStuff(NewStateData, ChopHorizontalFlag, NGroupDancers, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount2)
						DriveOutOfInvalidArea = 0
						If GroupMinCoord(1) < GroupMinCoord(2) Then
							If GroupMaxCoord(1) < GroupMaxCoord(2) Then
								DriveOutOfInvalidArea = -1
							End If
						ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
							DriveOutOfInvalidArea = 1
						End If
						PushScootIndicator = 0
						Group = 1
						Do
							If Group = 1 Then
								HandListSwapSgn = PushScootIndicator
							Else
								HandListSwapSgn = -PushScootIndicator
							End If
							For DanCount = 1 To NGroupDancers(Group)
								N = DanIndex(Group, DanCount)
								If ChopHorizontalFlag Then
									NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
								Else
									NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
								End If
							Next DanCount
							Group = Group + 1
						Loop Until Group > 2

					Else
						PushScootIndicator = 0
						If GroupMinCoord(1) < GroupMinCoord(2) Then
							If GroupMaxCoord(1) < GroupMaxCoord(2) Then
								PushScootIndicator = -1
							End If
						ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
							PushScootIndicator = 1
						End If

						CalcStuff(NewStateData, ChopHorizontalFlag, NGroupDancers, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount2)
						DriveOutOfInvalidArea = 0
						If GroupMinCoord(1) < GroupMinCoord(2) Then
							If GroupMaxCoord(1) < GroupMaxCoord(2) Then
								DriveOutOfInvalidArea = -1
							End If
						ElseIf GroupMinCoord(1) > GroupMinCoord(2) AndAlso GroupMaxCoord(1) > GroupMaxCoord(2) Then
							DriveOutOfInvalidArea = 1
						End If
						If DriveOutOfInvalidArea = 0 OrElse DriveOutOfInvalidArea = PushScootIndicator Then
							If NewOutsideCount2 < CurOutsideCount Then
								SafetyCount = 0
								Do While NewOutsideCount2 < CurOutsideCount
									SafetyCount = SafetyCount + 1
									If SafetyCount > 20 Then
										OkFlag = False
										GoTo 3338
									End If
									Group = 1
									Do
										If Group = 1 Then
											HandListSwapSgn = PushScootIndicator
										Else
											HandListSwapSgn = -PushScootIndicator
										End If
										For DanCount = 1 To NGroupDancers(Group)
											N = DanIndex(Group, DanCount)
											If ChopHorizontalFlag Then
												NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
											Else
												NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
											End If
										Next DanCount
										Group = Group + 1
									Loop Until Group > 2

									CalcStuff(NewStateData, ChopHorizontalFlag, NGroupDancers, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount2)
								Loop
							ElseIf NewOutsideCount2 > CurOutsideCount Then
								SafetyCount = SafetyCount
								Do While NewOutsideCount2 > CurOutsideCount
									SafetyCount = SafetyCount + 1
									If SafetyCount > 20 Then
										OkFlag = False
										GoTo 3338
									End If
									Group = 1
									Do
										If Group = 1 Then
											HandListSwapSgn = -PushScootIndicator
										Else
											HandListSwapSgn = PushScootIndicator
										End If
										For DanCount = 1 To NGroupDancers(Group)
											N = DanIndex(Group, DanCount)
											If ChopHorizontalFlag Then
												NewStateData.X(N) = NewStateData.X(N) + CShort(HandListSwapSgn)
											Else
												NewStateData.Y(N) = NewStateData.Y(N) + CShort(HandListSwapSgn)
											End If
										Next DanCount
										Group = Group + 1
									Loop Until Group > 2

									CalcStuff(NewStateData, ChopHorizontalFlag, NGroupDancers, DanIndex, GroupMinCoord, GroupMaxCoord, NewOutsideCount2)
								Loop
							End If
						End If
						If NewOutsideCount2 <> CurOutsideCount Then
							OkFlag = False
						End If
					End If
				End If
			End If
3338:
			If OkFlag Then
				FoundInfoRec.FoundFlag = True
				FoundInfoRec.FoundPriority = 0
				FoundInfoRec.GravityModifiedFlag = False
				' -11 marks the snapshot index as coming from this routine.
				FoundInfoRec.FoundSnapshotRecIndex = -11
				FoundInfoRec.FoundSnapshotMasterId = -1

				If ECR.DebugFlag Then
					ExecDebugOne("SixteenSplit", ECR, XeqMask, NewStateData, "SPLIT SIXTEEN", 3)
				End If
			End If
		Catch excep As Exception
			ExceptionMessage(excep, "")

		End Try

	End Sub

	''' <summary>
	''' Eight dancers whose couple numbers are all above 4 are renumbered down by 4. Example:
	''' couples 5 to 8 become 1 to 4. If any couple is 4 or below, nothing changes.
	''' </summary>
	Public Sub SixteenNormalize( _
			ByRef PassedStateData As DatabaseCsdsX.StateDataRecord _
			)

		Dim SwapCouples As Boolean

		Dim N As Integer

		Try
			If PassedStateData.NDancer <> 8 Then
				Exit Sub
			End If

			SwapCouples = True
			For N = 1 To PassedStateData.NDancer
				If PassedStateData.Couple(N) <= 4 Then
					SwapCouples = False
				End If
			Next N

			If SwapCouples = False Then
				Exit Sub
			End If

			For N = 1 To PassedStateData.NDancer
				PassedStateData.Couple(N) = PassedStateData.Couple(N) - 4
			Next N

		Catch excep As Exception
			ExceptionMessage(excep, "")

		End Try

	End Sub
	''' <summary>
	''' Result of the box pairing test, which sets the starting chop direction.
	''' </summary>
	Private Enum EnumSplitInd As Integer
		NONE = 0
		SAME_X = 1
		SAME_Y = 2
	End Enum
End Module
