Module HandleListFixUpX
	Sub HandleListFixUp(ByRef Handl() As Short, ByRef NHandl As Integer, ByRef AllActiveFlag As Boolean, ByVal OptionMask As Short) ' Handle List Fix Up: Remove address number for RT and RP (and minor miscellaneous)

		' OptionMask was added 7/28/03

		Dim Ichange As Integer
		Dim k As Integer
		Dim K1 As Integer
		Dim OnlyOne As Boolean
		Dim Debug1 As Boolean
		Dim MaxI As Integer
		Dim StringI As String
		Dim StartI As Integer
		Dim I As Integer
		Dim J As Integer
		Dim MirrorFlag As Boolean

		Try

			' Reset on every call. It is set again when a leading code is removed, or when the
			' list starts with 1476, 1879 or 1880.
			AllActiveFlag = False

			' The list is 1-based. MaxI is the last usable slot, and NHandl never grows past it.
			MaxI = Handl.Length - 1

			If NHandl > 0 Then

				k = 0

				' If start with if mirror, one of the standard ends, or if on unknown = work begins

				Select Case Handl(1)
					Case 1467  ' if mirror = condition HM
						MirrorFlag = True
						' If the next code usually needs a leading identifier, 1467 is rewritten
						' to 1910 and kept instead of removed.
						If NHandl > 1 Then
							If HandleUsuallyRequiresLeadingIdentifier(Handl(2)) Then
								MirrorFlag = False
								Handl(1) = 1910 ' ON IDENTIFIER (MIRROR)
							End If
						End If
						If MirrorFlag Then
							k = 1
							K1 = 1
						End If
					Case 1443  ' none = works 
						Select Case Handl(2)
							Case 1540, 1541, 1542, 1546, 1596, 1597  ' work, op, etc. = works
								k = 1
								K1 = 2
								If Handl(2) = 1541 Then ' op
									If Handl(3) = 242 Then ' the
										k = 1
									ElseIf Handl(3) = 522 AndAlso Handl(4) = 242 Then ' in the
										k = 1
									End If
								End If
						End Select
				End Select
				If k > 0 Then
					IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, k, K1)   ' remove word = works from handle list

					AllActiveFlag = True
				End If
			End If

			If Csds2X.ListDatabase.HandleToCallType(Handl(1)) = "I" Then
				Ichange = -1
				I = 0
				' Ichange stays -1 when no code in the list matches.
				Do While I < NHandl ' include to operative, occurs can never begin work
					' allow begins work to reflect minor now (to correct OCC) 2/07/13

					I = I + 1
					If SplitSquareThruIsh(Handl(I)) Then
						Ichange = I
						Exit Do
					End If
				Loop
				If Ichange > 0 Then
					If Debug1 Then ExecDebug.ExecDebugHandleList("HandleListFixUp", "BEFORE Remove IDENTIFIER(S) (START) (LEFT|MIRROR)", Handl, NHandl)
					StartI = MODHANDLX.HandleListCountLeadingIdentifiers(Handl, NHandl) ' some now start with two identifiers
					If Handl(StartI + 1) = 1408 Then  ' IF ONLY ONE FOLLOWING IDENTIFIER
						' With bit 1 of OptionMask set, the 1408 is kept as 32377 and no
						' identifier is removed. Otherwise the 1408 is dropped and Ichange follows
						' the shift.
						If (OptionMask And 1) <> 0 Then
							Handl(StartI + 1) = 32377 ' MISC
							GoTo Label1
						Else
							IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, StartI + 1, StartI + 1)
							Ichange = Ichange - 1
						End If
					End If

					Select Case Handl(StartI + 1)
						Case 1018, 1019 ' begins work and ends work don't remove
						Case Else
							' One of these codes may sit between the identifiers and the matched
							' code. Removal happens only if the step back lands exactly on StartI.
							' With StartI = 1, Ichange = 3 and Handl(2) = 630, slot 1 is removed.
							' Without the 630 it is not.
							Select Case Handl(Ichange - 1)
								Case 630, 1506, 679 ' device or person
									Ichange = Ichange - 1
								Case Else
							End Select
							Ichange = Ichange - 1
							If Ichange = StartI Then
								IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, 1, StartI)   ' remove left,mirror,etc. = works from handle list
							End If
					End Select
Label1:
					If Debug1 Then ExecDebug.ExecDebugHandleList("HandleListFixUp", "AFTER Remove IDENTIFIER(S) (START) (LEFT|MIRROR)", Handl, NHandl)
				End If
			End If

			' following two sections commented 10/05/06 (can't be done until new disclosure and questioning are done)
			'   making them active again 7/2/09, they are necessary for some CP's 
			' Then, handle R487, removed R487 and then if an OP or OCC follows, insert a conjucntion
			k = 0
			Do While k < NHandl
				k = k + 1

				Select Case Handl(k)
					Case 175, 269, 1031, 2190  ' event, information, cleanup, then, before this was amp = cleanup
						If k = NHandl Then
							If NHandl < MaxI Then
								NHandl = NHandl + 1
								k = k + 1
								Handl(k) = 1487 ' CON
							End If
						Else
							' No conjunction goes before a type "Z" code. It also needs a free
							' slot, since the shift writes Handl(NHandl + 1).
							If Csds2X.ListDatabase.HandleToCallType(Handl(k + 1)) <> "Z" AndAlso NHandl < MaxI Then  ' added this condition 9/5/13
								' Copies from the end downwards so no code is overwritten before
								' it moves.
								For I = NHandl To k + 1 Step -1
									Handl(I + 1) = Handl(I)
								Next
								NHandl = NHandl + 1
								' Steps past the inserted 1487 so it is not scanned again.
								k = k + 1
								Handl(k) = 1487 ' CON
							End If
						End If
				End Select
			Loop

			' when work involves an op and occs, change work into all op or all occ (if first is an OP or OCC)
			k = 1
			' k starts at 1 so Handl(k - 1) is never below slot 1.
			Do While k < NHandl
				k = k + 1
				Select Case Handl(k)
					Case 622, 1964  ' work
						K1 = k - 1
						Select Case Handl(K1)
							Case 1480, 1482 ' pictures and photos
							Case Else
								Continue Do
						End Select
						Ichange = 0
						OnlyOne = True
						' Walks back from the code before K1. Reaching the list start, or one of
						' these types before a type "N", removes the 1480/1482 at k - 1.
						Do While OnlyOne
							If K1 <= 1 Then
								OnlyOne = False
								Ichange = 1
							Else
								K1 = K1 - 1
								StringI = Csds2X.ListDatabase.HandleToCallType(Handl(K1))
								Select Case StringI
									Case "D", "F", "I", "Z", "Y", "M", "P"
										OnlyOne = False
										Ichange = 1
									Case "N"
										OnlyOne = False
								End Select
							End If
						Loop
						If Ichange > 0 Then
							NHandl = NHandl - 1
							For I = k - 1 To NHandl
								Handl(I) = Handl(I + 1)
							Next
						End If
				End Select
			Loop

			' remove records following DTS in cases where there should only be one DTS
			I = 0
			Do While I < NHandl
				I = I + 1
				Select Case Handl(I)
					Case 1134 ' datas transmit
						NHandl = I
				End Select
			Loop

			' This records specific problems with 0 and/or 2 handles (moved to 1)
			'   1 (0 and/or 2 op or occ, remove 0 and/or; 1 if, insert 1 if, then insert 1 then)
			If Handl(1) = 8 Then ' if
				I = 2
				If Handl(I) = 522 Then  ' go right to an OP or OCC
					I = I + 1
				ElseIf Handl(I) = 1601 AndAlso Handl(I + 1) = 1408 Then  ' even if next to condition
					I = I + 2
				End If
				' Drops the leading 8 and shifts the whole list left by one.
				If Handl(I) = 7 Or Handl(I) = 1334 Then ' 1334 is op begins watch
					NHandl = NHandl - 1
					For J = 1 To NHandl
						Handl(J) = Handl(J + 1)
					Next
				End If
			End If

			' This records specific problems with 0 and/or 2 handles (moved to 1)
			'   2 (0 and/or 2 op or occ, remove 0 and/or; insert 1 if, insert 1 then)
			MirrorFlag = False
			If Handl(1) = 1488 Then  ' 1488 is at location
				' Other time at is primarily for the other than routine below (0 based interviews, and before done interview etc.)
				If Handl(2) = 522 Then ' 522 is in 
					If Handl(3) = 1030 Then ' 1030 is a time
						MirrorFlag = True
						I = 1
					End If
				End If
			ElseIf Handl(1) = 522 Then ' in
				If Handl(2) = 1030 Then  ' time
					MirrorFlag = True
					I = 0
				End If
			End If

			' This records specific problems with 0 and/or 2 handles (moved to 1)
			'   2 (0 and/or 2 op or occ, remove 0 and/or; insert 1 if, insert 1 then)
			If MirrorFlag AndAlso NHandl < MaxI Then
				NHandl = NHandl + 1
				For J = NHandl To 2 Step -1
					Handl(J) = Handl(J - 1)
				Next
				Handl(1) = 1693
				If I = 1 Then Handl(2) = 1488 ' at, will become 3
				Handl(2 + I) = 522
				Handl(3 + I) = 242
			End If

			' remove described as later to the event (953)
			If NHandl > 2 AndAlso Handl(1) = 953 Then
				Select Case Handl(2)
					Case 149, 273, 948, 950, 1150, 1151  ' activity, condition, incident, injurt, problems, symptoms
						NHandl = NHandl - 2
						For I = 1 To NHandl
							Handl(I) = Handl(I + 2)
						Next
				End Select
			End If

			' remove machine - - machine noted by misc

			MirrorFlag = True
			For I = 1 To NHandl
				Select Case Handl(I)
					Case 1556, 1557  ' machine, machine 1 or 2
						MirrorFlag = False
				End Select
			Next
			If MirrorFlag Then
				I = 0 ' finished so goes to beginning
			Else
				I = NHandl
			End If

			' Add if before every I (not exclusive I: z interviewer I) before
			' following changes means should not be applied within a call below outcome
			'   However, except for misc (must add for BS or final)
			Do While I < NHandl
				I = I + 1
				' I > 1 so Handl(I - 1) stays in range.
				If Handl(I) = 679 AndAlso I > 1 Then ' is word 
					MirrorFlag = False
					StringI = Csds2X.ListDatabase.HandleToCallType(Handl(I - 1))
					Select Case StringI
						Case "Z"
							If I = 2 Then
								' apparently misc amp z has no if
								MirrorFlag = True
								StartI = 1
							End If
						Case "I"
							If I - 1 = 1 Then
								Select Case Handl(I - 1)
									Case 158, 160  ' 158 complex event, 160 simple event (do not want if added before word is in these cases
									' Should not add if if misc z and then if other z (making too aggressive) or intro
									' EXAMPLE: I - interviewer, z - interviewee   will not add if
									' 
									Case Else  ' includes misc
										MirrorFlag = True
										StartI = 1
								End Select
								If MirrorFlag Then
									J = I
									' Any later type "I" code cancels the move. J = NHandl ends
									' the scan.
									Do While J < NHandl
										J = J + 1
										If Csds2X.ListDatabase.HandleToCallType(Handl(J)) = "I" Then
											MirrorFlag = False
											J = NHandl
										End If
									Loop
								End If
							End If
						Case "F", "Y"
							Select Case Handl(I - 1)
								Case 74, 119, 172, 231, 606, 636, 702, 719, 828, 984, 1170, 1408, 491, 1860, 1336, 1547, 1836, 1870, 2148
									' break and event, this and begins work or ends work for each event 5/09/04, begins work problem ?
								Case Is >= 20000
								Case 282, 830  ' miss data, because this are really abbreviated responses
									MirrorFlag = True
									StartI = 1
									If I - 2 >= 1 Then
										Select Case Handl(I - 2)
											Case 1487, 1488, 1489 ' this, conclusion, before, then after
												StartI = 2
										End Select
									End If
								Case 73, 78, 1915 ' 1915 device is now a begins work when put in before in handle list rev. 7 new handle list coding
									' care giver status, relationship marital status can be signled with no cascade structure now
									MirrorFlag = True
									StartI = 2
								Case 1737  ' no action verb directly no cascades
									MirrorFlag = True
									StartI = 3
								Case 1540, 1541, 1542, 1596, 1597
									MirrorFlag = True
									StartI = 1
									If I - 2 >= 1 Then
										Select Case Handl(I - 2)
											Case 162, 660, 699, 1213, 1214, 1457, 1605, 1659, 1660 ' form medical therapy therapy cardiopulmonary endorsement support surgical physician physics region across coverage ?
												StartI = 2
											Case 694, 481, 1884, 1885
												MirrorFlag = False
										End Select
									End If
								Case 1558, 1559, 1595  ' work role problem, solve, or decision
									MirrorFlag = True
									StartI = 1
									If I - 2 >= 1 Then
										Select Case Handl(I - 2)
											Case 162, 754, 1037, 1226  ' occurs potential forms checklists
												StartI = 2
										End Select
									End If
								Case 616  ' goals
									MirrorFlag = True
									StartI = 1
									If I - 2 >= 1 Then
										Select Case Handl(I - 2)
											Case 1696  ' physician's 
												StartI = 2
											Case 1472, 1473  ' organizational and project goals
												MirrorFlag = False
										End Select
									End If
								Case 3, 1589 ' accomodations and adaptors
									MirrorFlag = True
									StartI = 1
									If I - 2 >= 1 Then
										If Handl(I - 2) = 1747 Then ' uses (direct action verb (I) that is)
											StartI = 2
											If I - 3 >= 1 Then
												If Csds2X.ListDatabase.HandleToCallType(Handl(I - 3)) <> "I" Then
													MirrorFlag = False
												Else
													StartI = 3  ' direct action verb via occurs I (and so 3rd if)
													If I - 4 >= 1 Then
														If Csds2X.ListDatabase.HandleToCallType(Handl(I - 4)) = "I" Then
															MirrorFlag = False
														End If
													End If
												End If
											End If
										End If
									End If
								Case Else
									MirrorFlag = True
									StartI = 1
							End Select
						Case Else
					End Select
					If MirrorFlag Then
						' A move would reach slot 0 or below, which the 1-based list never uses.
						If I - StartI <= 0 Then
							MirrorFlag = False
						Else
							If I - 1 - StartI >= 1 Then
								' A type "M" code just before the target slot blocks the move.
								If Csds2X.ListDatabase.HandleToCallType(Handl(I - 1 - StartI)) = "M" Then
									' don't change no matter what this is now 6/3/11
									' do change if just a misc before 2/07/13
									MirrorFlag = False
								End If
							End If
						End If
						If MirrorFlag Then
							' No move when another 679 sits directly before.
							If Handl(I - 1) <> 679 Then
								For J = I To I - StartI + 1 Step -1
									Handl(J) = Handl(J - 1)
								Next
								Handl(I - StartI) = 679 ' word
								' Rescanning resumes at the moved 679's new slot, I - StartI.
								I = I - StartI - 1
							End If
						End If
					End If
				End If
			Loop

			Select Case Handl(1)
				Case 1476, 1879, 1880  ' deduces_that, deduced amount of time left, etc. 9-29-17
					AllActiveFlag = True
			End Select

			' Only one trailing 1510 is dropped.
			If NHandl > 0 Then
				If Handl(NHandl) = 1510 Then
					Handl(NHandl) = 0 ' remove '' if on end of list, which have occured
					NHandl = NHandl - 1
				End If
			End If

			' Slots past the new count are zeroed so codes left over from shifting are cleared.
			For J = NHandl + 1 To MaxI
				Handl(J) = 0
			Next

		Catch ex As System.Exception
			' Handl and NHandl are changed in place, so any edits made before an exception remain.
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub
	''' <summary>
	''' Codes not listed return False.
	''' </summary>
	Function SplitSquareThruIsh(ByVal Handl As Short) As Boolean ' routine name consists of [ thru ~
		Select Case Handl
			Case 373, 523, 1018, 1019, 1025, 1027, 1028, 1032, 1033, 1034, 1035, 1036, 1045, 1046, 1047, 1209
				Return True
		End Select
	End Function
	Function HandleUsuallyRequiresLeadingIdentifier(ByVal PassedHandle As Short) As Boolean
		Select Case PassedHandle
			Case 25, 26, 573, 621, 329, 891, 893, 342, 1132, 350, 1374, 1922, 1923
				' admin info general, contact, object material, occurs technique, person, planning control, work
				Return True
		End Select
	End Function
	Function HandleRequiresLeadingIdentifier(ByVal PassedHandle As Short) As Boolean
		Select Case PassedHandle ' 11/09/04, Added = identifier works for ads + 1594 on 8/30/11
			Case 13, 25, 26, 329, 342, 344, 350, 492, 573, 619, 621, 629, 636, 871, 881, 891, _
				893, 895, 944, 1132, 1133, 1158, 1159, 1167, 1168, 1169, _
				1281, 1374, 1375, 1410, 1547
				Return True
		End Select
	End Function
End Module
