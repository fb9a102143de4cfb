Option Strict Off
Option Explicit On
Imports DevExpress.XtraEditors
Module SnapShowX
	'*****************************************************************************************************
	'****                                                                                             ****
	'**                REGISTRY SETTING CONSTANTS FOR REC AND FORMAT DLOGS                                **
	'****                                                                                             ****
	'*****************************************************************************************************

	Public Const REG_SNAP_SHOW_FUZZY_FLAG As String = "SnapShowFuzzyFlag"
	''' <summary>
	''' THESE STRINGS ARE THE STORED SETTING NAMES. RENAMING ONE MEANS A PREVIOUSLY SAVED VALUE IS
	''' NO LONGER FOUND UNDER IT.
	''' </summary>
	Public Const REG_SNAP_SHOW_MIN_LEVEL_INDEX As String = "SnapShowMinLevelIndex"
	Public Const REG_SNAP_SHOW_MAX_LEVEL_INDEX As String = "SnapShowMaxLevelIndex"
	Public Const REG_SNAP_SHOW_NO_PROMPT_FLAG As String = "SnapShowNoPromptFlag"
	Public Const REG_SNAP_SHOW_LAST_SEQ_DB As String = "SnapShowLastSeqDb"
	' ****************************************************************************************************
	' ****************************************************************************************************
	' ****************************************************************************************************
	' ****************************************************************************************************
	' **********         SSSSSSSSSS          NNNNNNNNNNN          AAA        PPPPPPPPPPP                 ****
	' **********        SSSSSSSSSSSS         NNNNNNNNNNNN        AAAAA       PPPPPPPPPPPP                ****
	' **********        SSSS     SSSS        NNNN     NNN       AAA AAA      PPPP      PPP               ****
	' **********         SSSS                NNNN      NNNN    AAA   AAA     PPPP       PPP              ****
	' **********          SSSS               NNNN       NNNN   AAA   AAA     PPPP        PPP             ****
	' **********            SSSSSS           NNNN       NNNN  AAA     AAA    PPPP        PPP             ****
	' **********              SSSSSS         NNNNNNNNNNNNNNN  AAAAAAAAAAAAA   PPPPPPPPPPPP              ****
	' **********                 SSSSSS      NNNNNNNNNNNNN    AAAAAAAAAAAAA   PPPPPPPPPPPP              ****
	' **********                   SSSS      NNNN      NNN    AAA       AAA   PPPP                      ****
	' **********          SSSS     SSSS      NNNN       NNNN  AAA       AAA   PPPP                      ****
	' **********           SSSSSSSSSSS       NNNN        NNNN AAA        AAA  PPPP            PPP       ****
	' **********  PPP       SSSSSSSSS        NNNN         NNNNAAA        AAA  PPPP            PPP       ****
	' **********  PPP         SSSS           NNNN         NNNAAA         AAA PPPP             PPP       ****
	' ****************************************************************************************************
	' ****************************************************************************************************
	' ****************************************************************************************************
	' ****************************************************************************************************

	Public Sub SnapShowMeSpecialCase(ByVal ListDbRecHandle As Short, _
									 ByVal NHandl As Integer, _
									 ByRef NExtra As Integer, _
									 ByRef NExtraLoop As Integer, _
									 ByRef ExtraPosition As Integer, _
									 ByRef Handl() As Short, _
									 ByRef ExtraHandl() As Short)
		' *******************************************************************************************************
		' THE RELEVENT    SNAP GROUP     TO BE SHOWN MUST BE IN    1 GROUP WHEN THIS ROUTINE IS CALLED.
		' "NEXTRA" IS THE # OF SHOW X EQUIVALENT DANCERS THIS PARTICULAR SNAPSHOT'S SHOW BOX MUTANT
		' REPRESENTS. FOR EXAMPLE, IF NEXTRA IS 2 THEN IT IS CASTING 2 DIFFERENT DANCER FIGURES,
		' AS FAR AS DETERMINING PATTERN # GOES VIA SHOW X ACTION INDEXING SCHEME.
		' EXTRA POSITION IS WHERE IN THE LIST OF NAMES THE EXRA NAMES GET PLACED IN WITH THE SHOW X
		' DANCERS. (IN A STANDARD SHOW X SETUP. EG. NAMES GO 1,2,3,4,1,2,3,4,... ETC. SO ONE IS
		' PUTTING THE MUTANT IN ONE OF THE EXTRA POSITIONS.)
		' *******************************************************************************************************
		Try
			' HANDL MUST HAVE ROOM FOR NHANDL+2 ENTRIES. IN EVERY SPECIAL CASE THIS CALL'S OWN
			' HANDLE TAKES WHICHEVER OF NHANDL+1 AND NHANDL+2 THAT EXTRAPOSITION DOES NOT. FOR
			' EXAMPLE, WITH NHANDL=4 A MINI ALLEMANDE PUTS THE HANDLE AT 5 AND THE EXTRA AT 6.
			Select Case ListDbRecHandle
				Case 82, 222, 561, 626, 732, 962, 977, 1101, 1261
					' ****************************************************************
					'     MINI          ALLEMANDE ***************************************
					' ****************************************************************
					NExtra = 2
					' NEXTRALOOP IS THE NUMBER OF EXTRAHANDL ENTRIES FILLED, NOT A COPY OF NEXTRA.
					' ENTRIES BEYOND IT ARE LEFT AS THEY WERE.
					NExtraLoop = 2
					ExtraHandl(1) = 1472
					ExtraHandl(2) = 1473
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case 20, 21, 22, 23, _
				 1932
					' ************************************************************************************************
					'    DOUBLE FEATURE      SAND TIMER/NEUTRON BOMB            NEUTRON BOMB THEN SAND TIMER **********
					' ************************************************************************************************
					NExtra = 2
					NExtraLoop = 2
					ExtraHandl(1) = 1472
					ExtraHandl(2) = 1473
					' HERE THE EXTRA GOES FIRST, SO THE ORDER IS THE REVERSE OF THE MINI ALLEMANDE
					' CASE.
					ExtraPosition = NHandl + 1
					Handl(NHandl + 2) = ListDbRecHandle
				Case 77, 184, 204, 300, 523, 686, 1028, 1047, 1058, 1060, 1036, 1145, 1171
					' ***************************************************************************
					'        HUSTLER,      SNAKE,     GRASSHOPPER              LOL ALL ******
					' ***************************************************************************
					NExtra = 2
					NExtraLoop = 4
					ExtraHandl(1) = 1479
					ExtraHandl(2) = 1480
					ExtraHandl(3) = 1481
					ExtraHandl(4) = 1482
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case 509, 621, 891, 1175, 1256
					' ***************************************************************
					'     CAT              RECEIVING LINE, READING WEATHER ********
					' ***************************************************************
					NExtra = 2
					' SIX EXTRA HANDLES ARE FILLED, BUT NEXTRA STAYS 2.
					NExtraLoop = 6
					ExtraHandl(1) = 1435
					ExtraHandl(2) = 1436
					ExtraHandl(3) = 1433
					ExtraHandl(4) = 1434
					ExtraHandl(5) = 1441
					ExtraHandl(6) = 1442
					ExtraPosition = NHandl + 1
					Handl(NHandl + 2) = ListDbRecHandle
				Case 473
					' ***************************************************************************
					'      AMOEBA *****************************************************************
					' ***************************************************************************
					NExtra = 2
					NExtraLoop = 4
					ExtraHandl(1) = 1470
					ExtraHandl(2) = 1471
					ExtraHandl(3) = 1472
					ExtraHandl(4) = 1473
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case 1259
					' ****************************************************************************
					'      SWAT          WEAVE   *******************************************************
					' ****************************************************************************
					NExtra = 2
					' THIS IS THE LARGEST EXTRA LIST, SO EXTRAHANDL MUST HOLD AT LEAST INDEX 8.
					NExtraLoop = 8
					ExtraHandl(1) = 1532
					ExtraHandl(2) = 1511
					ExtraHandl(3) = 1512
					ExtraHandl(4) = 1542
					ExtraHandl(5) = 593
					ExtraHandl(6) = 1589
					ExtraHandl(7) = 103
					ExtraHandl(8) = 8
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case 1302
					' ****************************************************************************
					'    POP  CATCH 1-4         RADAR DISH  *******************************************
					' ****************************************************************************
					NExtra = 2
					' FIVE ENTRIES MEANS THE LOOP COUNT NEED NOT BE EVEN.
					NExtraLoop = 5
					ExtraHandl(1) = 1532
					ExtraHandl(2) = 1511
					ExtraHandl(3) = 1512
					ExtraHandl(4) = 593
					ExtraHandl(5) = 1525
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case 115, 93
					' *********************************************************************************
					'      NO-NC-THRU BACK TO BACK  ALWAYS   2 GROUP, NOT NEC. SAME SIZE GROUPS *********
					' *********************************************************************************
					NExtra = 2
					NExtraLoop = 2
					ExtraHandl(1) = 1762
					ExtraHandl(2) = 1763
					ExtraPosition = NHandl + 2
					Handl(NHandl + 1) = ListDbRecHandle
				Case Else
					' IN THE DEFAULT CASE, EXTRAPOSITION AND EXTRAHANDL ARE NOT TOUCHED, SO
					' CALLERS MUST NOT READ THEM WHEN NEXTRA IS 1.
					NExtra = 1
					NExtraLoop = 1
					Handl(NHandl + 1) = ListDbRecHandle
			End Select
		Catch excep As System.Exception
			' ON AN EXCEPTION, THE OUTPUTS CAN BE LEFT PARTLY ASSIGNED, FOR EXAMPLE WITH NEXTRA
			' SET BUT HANDL NOT YET WRITTEN.
			Call ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
End Module
