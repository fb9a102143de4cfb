Option Strict Off
Option Explicit On

Module SEEIFMATX
	' *****************************************************************************************************
	' *****************************************************************************************************
	' *****************************************************************************************************
	' *****************************************************************************************************
	' **********        CCCCCCCCCC           OOOOOOOOO         DDDDDDDDD         EEEEEEEEEEEE         ****
	' **********        CCCCCCCCCCCC         OOOOOOOOOOO       DDDDDDDDDDDD      EEEEEEEEEEEE         ****
	' **********        CCCC   CCCC         OOO     OOO       DDD     DDD       EEEE                 ****
	' **********        CCCC                OOO       OOO      DDD      DDD      EEEE                 ****
	' **********        CCCC                OOO       OOO      DDD      DDD      EEEE                 ****
	' **********        CCCC                OOO       OOO      DDD     DDD       EEEE                 ****
	' **********        CCCC                OOO       OOO      DDDDDDDDDD        EEEEEEEE             ****
	' **********        CCCC                OOO       OOO      DDDDDDDDD         EEEEEEEE             ****
	' **********        CCCC                OOO       OOO      DDD      DD       EEEE                 ****
	' **********        CCCC                OOO       OOO      DDD      DD       EEEE                 ****
	' **********        CCCC                OOO       OOO      DDD       DD      EEEE                 ****
	' **********        CCCCCCCC  ***       OOO       OOO      DDD        DD     EEEE        ***      ****
	' **********       CCCCCCCCC  ***        OOO     OOO       DDD        DD     EEEE        ***      ****
	' **********      CCCCCCCCC   ***          OOOOOOOO        DDDDDDDDDDDD      EEEEEEEEEEEE ***      ****
	' **********      CCCCCCC     ***            OOOO          DDDDDDDDD         EEEEEEEEEEEE ***      ****
	' *****************************************************************************************************
	' *****************************************************************************************************
	Public Sub SnapSeeIfMatch(ByRef SnapData As DatabaseCsdsX.SnapDataRecord, _
							  ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
							  ByRef ptr() As Integer, _
							  ByRef FuzzyNDancer As Integer, _
							  ByRef FuzzyMatchingWasUsedFlag As Boolean, _
							  ByRef MatchFlag As Boolean, _
							  ByVal OptionMask As Short)
		' ******************************************************************************************************
		' DOES FIGURE IN "SNAPDATA" MATCH FIGURE IN "CURSTATEDATA" ?. IF YES, THEN RETURN PTR() IS SET SO
		' SNAPDATA FIGURE S CAN DO PERSON CURSTATEDATA S. RULES OF MATCH ARE:
		'     1)  EACH DANCER IN FIRST SET HAS A UNIQUE PARTNER IN 2ND SET & 2ND SET GUY ALSO HAS UNIQUE PARTNER
		'         (IF 2 GUYS HAVE THE SAME X'S & Y'S, THEY ARE DISTINGUISHED BY FACING DIRECTION OR CCW ROT)
		'     2)  IF ANY GUY IN ONE SET HAS 0,0 ORIGIN, THE PARTNER IN OTHER SET MUST ALSO HAVE 0,0 ORIGIN
		'     3)  IF GUY IN 1ST SET HAS ROLL THEN PARTNER FOR THAT GUY IN 2ND SET MUST HAVE SAME ROLL
		' ******************************************************************************************************
		Dim J, K, N As Integer
		Dim CurFacing As Short
		Dim CurX As Short
		Dim CurY As Short
		Dim SpotFoundFlag(16) As Boolean
		Dim CurXHi As Integer
		Dim CurXLo As Integer
		Dim CurYHi As Integer
		Dim CurYLo As Integer
		Dim FuzzyOptionFlag As Boolean
		Dim ExactFixedFacingFlag As Boolean
		Dim SpotsFoundInRound As Boolean
		Dim NSpotsFound As Integer
		Dim SpotFoundLastK As Integer
		Dim J2, K2 As Integer
		Try
			NSpotsFound = 0
			' -1 MARKS A CURRENT DANCER AS NOT YET PAIRED. THE FUZZY PASS ONLY CONSIDERS K STILL
			' AT -1, AND THE FINAL CHECK REJECTS THE MATCH IF ANY K IS STILL -1.
			For K = 1 To CurStateData.NDancer
				ptr(K) = -1
			Next K
			' ****************************************************
			'       SET MATCH FLAGS FROM OPTIONMASK PARAMETER
			' ****************************************************
			ExactFixedFacingFlag = Not ((OptionMask And 1) = 0)
			FuzzyOptionFlag = ((OptionMask And 2) = 0)
			' ***********************************************************************************
			'      DANCER BY DANCER, LOOK FOR EVIDENCE OF FIGURE AS ONE PERSON IN LIST2 MATCHING
			'      WITH FIGURE AS ONE PERSON IN LIST 1.
			'      IF SET2 MEMBER MATCHES SET 1 MEMBER EXACTLY, ONE SPOT FOR SET2 MEMBER IS FOUND
			'      IF EITHER X OR Y IS DIFFERENT, GO THRU AND SEE IF EXACTLY 1 SET2 MEMBER IS
			'       NEIGHBOR TO SET1 MEMBER. IF SO, COUNT THAT SET2 MEMBER AS HAVING BEEN FOUND
			' ***********************************************************************************
			For J = 1 To CurStateData.NDancer
				SpotFoundFlag(J) = False
				CurX = SnapData.BefX(J)
				CurY = SnapData.BefY(J)
				CurFacing = SnapData.BefHexCcwRot(J)
				For K = 1 To CurStateData.NDancer
					If CurX = CurStateData.X(K) AndAlso ptr(K) = -1 AndAlso Not SpotFoundFlag(J) Then
						If CurY = CurStateData.Y(K) Then
							If SnapData.HexFlag Then
								If CurFacing = CurStateData.HexCcwRot(K) Then
									MeValidate(SnapData, CurStateData, J, K, ExactFixedFacingFlag, NSpotsFound, SpotFoundFlag, ptr)
								End If
							Else
								MeValidate(SnapData, CurStateData, J, K, ExactFixedFacingFlag, NSpotsFound, SpotFoundFlag, ptr)
							End If
						End If
					End If
				Next K
			Next J
			' THIS IS TRUE WHENEVER THE EXACT PASS LEFT ANY DANCER UNACCOUNTED FOR. IT IS CLEARED
			' AGAIN BELOW IF THE OVERALL MATCH FAILS.
			FuzzyMatchingWasUsedFlag = (NSpotsFound <> CurStateData.NDancer)
			If FuzzyOptionFlag Then
				SpotsFoundInRound = True
				' THE PASS IS REPEATED BECAUSE EACH PAIRING REMOVES A CANDIDATE K, SO A FIGURE
				' DANCER WITH TWO NEIGHBOURS THIS ROUND MAY HAVE ONLY ONE NEXT ROUND. THE LOOP
				' STOPS AFTER A ROUND THAT PAIRS NOBODY.
				While (SpotsFoundInRound = True) And (NSpotsFound <> CurStateData.NDancer)
					SpotsFoundInRound = False
					For J = 1 To CurStateData.NDancer
						If Not SpotFoundFlag(J) Then
							CurX = SnapData.BefX(J)
							CurY = SnapData.BefY(J)
							CurFacing = SnapData.BefHexCcwRot(J)
							K2 = 0
							SpotFoundLastK = -1
							For K = 1 To CurStateData.NDancer
								If ptr(K) = -1 Then
									' THE NEIGHBOUR WINDOW IS PLUS OR MINUS 1 IN BOTH X AND Y. FOR
									' EXAMPLE, FOR X(K)=3 AND Y(K)=0, ANY BEFX FROM 2 TO 4 WITH
									' BEFY FROM -1 TO 1 COUNTS.
									CurXLo = CurStateData.X(K) - 1
									CurXHi = CurStateData.X(K) + 1
									If CurXLo > CurXHi Then
										Call SwapVariablesX.SwapInt32(CurXLo, CurXHi)
									End If
									If CurX >= CurXLo And CurX <= CurXHi Then
										CurYLo = CurStateData.Y(K) - 1
										CurYHi = CurStateData.Y(K) + 1
										If CurYLo > CurYHi Then
											Call SwapVariablesX.SwapInt32(CurYLo, CurYHi)
										End If
										If CurY >= CurYLo And CurY <= CurYHi Then
											If SnapData.HexFlag Then
												If CurFacing = CurStateData.HexCcwRot(K) Then
													K2 = K2 + 1
													SpotFoundLastK = K
												End If
											Else
												K2 = K2 + 1
												SpotFoundLastK = K
											End If
										End If
									End If
								End If
							Next K
							' IF NO CANDIDATE OR MORE THAN ONE CANDIDATE IS FOUND, J STAYS
							' UNPAIRED FOR NOW AND IS RETRIED IN A LATER ROUND.
							If K2 = 1 Then     ' FUZZY MATCH CONSIDERED SUCCESSFUL IF ONLY 1 NEIGHBOR FOUND
								K = SpotFoundLastK
								MeValidate(SnapData, CurStateData, J, K, ExactFixedFacingFlag, NSpotsFound, SpotFoundFlag, ptr)
								'   ********************************************************************
								'     IF NEIGHBOR FOUND, MARK CURRENT GUY AS    ** FOUND **, &
								'     SET SPOTSFOUNDINROUND FLAG WHICH CAUSES RUNNING FOR CYCLE HERE TO BE RERUN
								'   ********************************************************************
								If SpotFoundFlag(J) Then SpotsFoundInRound = True
							End If
						End If
					Next J
				End While
			End If
			' MATCHING COUNTS ALONE DO NOT PROVE A ONE-TO-ONE PAIRING. THE CHECKS BELOW CONFIRM
			' THAT EVERY K HAS ITS OWN DISTINCT FIGURE DANCER J2.
			MatchFlag = (NSpotsFound = CurStateData.NDancer)
			If MatchFlag Then
				For J = 1 To CurStateData.NDancer
					' SPOTFOUNDFLAG IS REUSED HERE TO MEAN "FIGURE DANCER ALREADY CLAIMED BY SOME
					' K".
					SpotFoundFlag(J) = False
				Next J
				For K = 1 To CurStateData.NDancer
					J2 = ptr(K)
					If J2 = -1 Then
						MatchFlag = False
					Else
						If SpotFoundFlag(J2) Then
							MatchFlag = False
						Else
							SpotFoundFlag(J2) = True
						End If
					End If
				Next K
				If MatchFlag Then
					For K = 1 To CurStateData.NDancer
						J2 = ptr(K)
						' X AND Y ARE TESTED INDEPENDENTLY. A CURRENT DANCER ON THE X=0 LINE MUST
						' PAIR WITH A FIGURE DANCER WHOSE BEFX IS 0.
						If CurStateData.X(K) = 0 Then
							If SnapData.BefX(J2) <> 0 Then
								MatchFlag = False
							End If
						End If
						If CurStateData.Y(K) = 0 Then
							If SnapData.BefY(J2) <> 0 Then
								MatchFlag = False
							End If
						End If
					Next K
				End If
				If MatchFlag Then
					For K = 1 To CurStateData.NDancer
						' A FIGURE ROLL OF 0 PLACES NO CONSTRAINT ON THE CURRENT DANCER'S ROLL.
						Dim CurRoll As Short = SnapData.BefRoll(ptr(K))
						If CurRoll <> 0 Then
							If CurRoll <> CurStateData.Roll(K) Then
								MatchFlag = False
							End If
						End If
					Next K
				End If
				If MatchFlag Then
					' N COUNTS THE PAIRS WHOSE POSITIONS DIFFER IN X OR Y, WHICH ARE THE
					' FUZZY-PLACED DANCERS. AN EXACT MATCH GIVES 0.
					N = 0
					For K = 1 To CurStateData.NDancer
						J2 = ptr(K)
						If CurStateData.X(K) <> SnapData.BefX(J2) Then
							N = N + 1
						ElseIf CurStateData.Y(K) <> SnapData.BefY(J2) Then
							N = N + 1
						End If
					Next K
					' FUZZYNDANCER IS BOTH A LIMIT AND A RESULT. FOR EXAMPLE, IF IT COMES IN AS 3
					' AND N IS 2, THE MATCH IS ACCEPTED AND THE VALUE TIGHTENS TO 2, SO A LATER
					' CALL WITH N=3 FAILS.
					If N > FuzzyNDancer Then
						MatchFlag = False
					Else
						FuzzyNDancer = N
					End If
				End If
			End If
			If Not MatchFlag Then FuzzyMatchingWasUsedFlag = False
		Catch excep As System.Exception
			' ON AN EXCEPTION, THE ERROR IS REPORTED AND THE BYREF OUTPUTS KEEP WHATEVER VALUES
			' THEY HELD AT THAT POINT.
			Call ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
	''' <summary>
	''' I IS THE FIGURE (SNAPDATA) INDEX AND J IS THE CURRENT DANCER INDEX, WHICH IS THE REVERSE OF
	''' THE CALLER'S J/K NAMING. ON ACCEPTANCE IT SETS PTR(J)=I, MARKS I AS FOUND AND BUMPS
	''' NSPOTSFOUND.
	''' </summary>
	Private Sub MeValidate(ByRef SnapData As DatabaseCsdsX.SnapDataRecord, _
						   ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
						   ByVal I As Integer, _
						   ByVal J As Integer, _
						   ByVal ExactFacingFlag As Boolean, _
						   ByRef NSpotsFound As Integer, _
						   ByRef SpotFoundFlag() As Boolean, _
						   ByRef ptr() As Integer)
		Dim CurFacing As Short
		Dim Match As Boolean
		Try
			Match = False
			CurFacing = CurStateData.Facing(J)
			If CurFacing = SnapData.BefFacing(I) Then
				Match = True
			ElseIf CurFacing = 129 Then 
				Match = True
			ElseIf CurFacing = 130 Then 
				Select Case SnapData.BefFacing(I)
					Case 0, 2, 254
						Match = True
				End Select
			ElseIf CurFacing = 131 Then 
				Select Case SnapData.BefFacing(I)
					Case 1, 3, 253
						Match = True
				End Select
			End If
			If Match Then
				NSpotsFound = NSpotsFound + 1
				ptr(J) = I
				SpotFoundFlag(I) = True
			Else
				' THESE FALLBACKS MIRROR 130/131 FROM THE FIGURE SIDE. THEY ARE ONLY TRIED WHEN
				' OPTIONMASK BIT 1 IS CLEAR.
				If Not ExactFacingFlag Then
					Select Case SnapData.BefFacing(I)
						Case 255        ' *** FIGURE'S COUPLE HAS NO FACING - TWO GUYS HAVE SAME XY & ROT
							NSpotsFound = NSpotsFound + 1
							ptr(J) = I
							SpotFoundFlag(I) = True
						Case 254
							Select Case CurStateData.Facing(J)
								Case 0, 2, 130
									NSpotsFound = NSpotsFound + 1
									ptr(J) = I
									SpotFoundFlag(I) = True
							End Select
						Case 253
							Select Case CurStateData.Facing(J)
								Case 1, 3, 131
									NSpotsFound = NSpotsFound + 1
									ptr(J) = I
									SpotFoundFlag(I) = True
							End Select
					End Select
				End If
			End If
		Catch excep As System.Exception
			Call ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
End Module
