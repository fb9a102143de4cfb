Option Strict Off
Option Explicit On

Module LDFROUTX
	
	' LdfFlagMask bits:
	'
	'     Bit          Value      Flag
	'      0              1       Include Non-Garbage Calls
	'      1              2       Include Garbage Calls
	'      2              4       Include Non-Space-Invader Calls
	'      3              8       Include Non-Sexdep Calls
	'      4             16       Include Sexdep Calls
	'      5             32       Include Space-Invader Calls
	'      6             64       Include Non-Firstpart Calls
	'      7            128       Include Firstpart Calls
	'      8            256       Include Non-Requires Flow Calls
	'      9            512       Include Non-Lastpart Calls
	'     10           1024       Include Lastpart Calls
	'     11           2048       Include Requires Flow Calls
	'     12           4096       Include Non-Mirror Calls
	'     13           8192       Include Mirror Calls
	'     14          16384       Include Non-Nodivide Calls
	'     15          32768       Include Nodivide Calls
	'
	' TypeFlags bits:
	'      1  Concept (Y)
	'      2  Call (N)
	'      4  Direction (D)
	'      8  Formation (F)
	'     16  Identifier (I)
	'     32  Pseudocall (P)
	'     64  Numeric (Z)
	'    128  Meta Concept (M)
	Public Structure LdfFirstRecord
		''' <summary>
		''' This is the stored form of a definition. Flags and call types are kept as bit masks, and
		''' use counts and ranges are kept as Short.
		''' </summary>
		Dim LdfId as Integer
		Dim ListName As String
		Dim Description As String
		Dim ActiveFlag As Boolean
		Dim BinaryTlm As Date
		Dim LdfFlagMask As Integer
		Dim LhSide As Integer
		Dim MinUse As Short
		Dim MaxUse As Short
		Dim MinNDan As Short
		Dim MaxNDan As Short
		Dim MinNPart As Short
		Dim MaxNPart As Short
		Dim TypeFlags As Short
	End Structure
	
	''' <summary>
	''' This is the unpacked form built by LdfGetDataRecord. Each flag pair has at least one side
	''' True, and level arrays are used from index 1.
	''' </summary>
	Public Structure LdfDataRecord
		Dim IncludeNonGarbageCalls As Boolean
		Dim IncludeGarbageCalls As Boolean
		Dim IncludeNonSexDepCalls As Boolean
		Dim IncludeSexDepCalls As Boolean
		Dim IncludeNonFirstPartCalls As Boolean
		Dim IncludeFirstPartCalls As Boolean
		Dim IncludeNonLastPartCalls As Boolean
		Dim IncludeLastPartCalls As Boolean
		Dim IncludeNonMirrorCalls As Boolean
		Dim IncludeMirrorCalls As Boolean
		Dim IncludeNonNoDivideCalls As Boolean
		Dim IncludeNoDivideCalls As Boolean
		Dim IncludeNonSpaceInvaderCalls As Boolean
		Dim IncludeSpaceInvaderCalls As Boolean
		Dim IncludeNonRequiresFlowCalls As Boolean
		Dim IncludeRequiresFlowCalls As Boolean
		Dim LhSide As Integer
		Dim MinUseCount As Integer
		Dim MaxUseCount As Integer
		Dim IncludeTypeConcept As Boolean
		Dim IncludeTypeMetaconcept As Boolean
		Dim IncludeTypeCall As Boolean
		Dim IncludeTypeDirection As Boolean
		Dim IncludeTypeFormation As Boolean
		Dim IncludeTypeIdentifier As Boolean
		Dim IncludeTypePseudocall As Boolean
		Dim IncludeTypeNumeric As Boolean
		Dim PrimaryLevelArray() As String
		Dim NPrimaryLevel As Integer
		Dim SecondaryLevelArray() As String
		Dim NSecondaryLevel As Integer
		Dim TypeFlags As Short
		Dim MinNDan As Integer
		Dim MaxNDan As Integer
		Dim MinNPart As Integer
		Dim MaxNPart As Integer
		
		Dim Description As String
		Dim BinaryTlm As Date
	End Structure
	
	Public Const LDF_LH_NDANCER As Integer = 1
	Public Const LDF_LH_HANDLES As Integer = 2
	Public Const LDF_LH_LEVELS As Integer = 3
	Public Const LDF_LH_NUMBERS As Integer = 4
	Public Const LDF_LH_NPART As Integer = 5
	Public Const LDF_LH_CALLTYPE As Integer = 6
	Public Const LDF_LH_USECOUNT As Integer = 7
	Public Const LDF_LH_FLAGS As Integer = 8
	
	''' <summary>
	''' These are the values held in the LdfLevelStatus array passed to LdfEntryIsDisabled, one
	''' entry per level index.
	''' </summary>
	Public Const LDFSTATUS_NOT_IN_LIST As Short = 0
	Public Const LDFSTATUS_SECONDARY As Short = 1
	Public Const LDFSTATUS_PRIMARY As Short = 2
	
	Public Const LDF_TYPE_CONCEPT As Short = 1
	Public Const LDF_TYPE_CALL As Short = 2
	Public Const LDF_TYPE_DIRECTION As Short = 4
	Public Const LDF_TYPE_FORMATION As Short = 8
	Public Const LDF_TYPE_IDENTIFIER As Short = &H10s
	Public Const LDF_TYPE_PSEUDOCALL As Short = 32
	Public Const LDF_TYPE_NUMERIC As Short = 64
	Public Const LDF_TYPE_META_CONCEPT As Short = 128
	
	''' <summary>
	''' These masks are not declared in bit order. Bit 2 (4) is non-space-invader and bit 5 (32) is
	''' space-invader, matching the table above.
	''' </summary>
	Public Const LDF_INCL_NON_GARBAGE As Integer = &H1
	Public Const LDF_INCL_GARBAGE As Integer = &H2
	Public Const LDF_INCL_NON_SEXDEP As Integer = &H8
	Public Const LDF_INCL_SEXDEP As Integer = &H10
	Public Const LDF_INCL_NON_FIRSTPART As Integer = &H40
	Public Const LDF_INCL_FIRSTPART As Integer = &H80
	Public Const LDF_INCL_NON_LASTPART As Integer = &H200
	Public Const LDF_INCL_LASTPART As Integer = &H400
	Public Const LDF_INCL_NON_MIRROR As Integer = &H1000
	Public Const LDF_INCL_MIRROR As Integer = &H2000
	Public Const LDF_INCL_NON_NODIVIDE As Integer = &H4000
	Public Const LDF_INCL_NODIVIDE As Integer = &H8000
	Public Const LDF_INCL_NON_SPACEINVADER As Integer = &H4
	Public Const LDF_INCL_SPACEINVADER As Integer = &H20
	Public Const LDF_INCL_NON_REQUIRESFLOW As Integer = &H100
	Public Const LDF_INCL_REQUIRESFLOW As Integer = &H800
	
	Public Sub LdfDelete()
		Dim ItemStr As String
		Dim IP As Integer
		Dim ISTR As Integer
		Dim NStr As Integer
		Dim PromptStr As String
		Dim IStr2 As Integer
		Dim StringSelected As Boolean
		Dim StrList As String = System.String.Empty
		Dim Proceed As Boolean
		Dim StrArray() As String
		
		Try
			Proceed = True
			' The selection dialog is offered again after every selection, whether or not deletion
			' was confirmed. The loop ends only when nothing is selected.
			Do While Proceed = True
				Proceed = False
				
				'  Get all available lists to select from.
				
				StrArray = ListDatabase.ListNameArrayGet(False, 1)
				IStr2 = StrArray.Length - 1
				
				'   Make user select the list(s) to delete.
				
				CollectionSelectRoutX.CollectionSelectItemFromStringArray("Select list definition(s) to delete", StrArray, 1, IStr2, "ID:List:Description", StrList, StringSelected, MyMsgBox2X.MMB2.FIND_RECORD, 217, 0, "")
				If StringSelected Then
					
					' Multiple selections come back as one tab-separated string.
					StrArray = Split(StrList, vbTab)
					NStr = StrArray.Length
					
					'     We now have all the lists to be deleted.
					'     Get rid of descriptor following ":".
					For ISTR = 0 To NStr - 1
						ItemStr = StrArray(ISTR)
						' Each item is "ID:List:Description" and only the middle part is kept. For
						' example "12:Basic:Mine" becomes "Basic" and "12:Basic" becomes "Basic".
						' An item with no colon, or only a trailing colon, is left unchanged.
						IP = InStr(ItemStr, ":")
						If IP > 0 And IP < ItemStr.Length Then
							ItemStr = Mid(ItemStr, IP + 1)
							IP = InStr(ItemStr, ":")
							If IP > 1 Then
								ItemStr = Mid(ItemStr, 1, IP - 1)
							End If
						End If
						StrArray(ISTR) = ItemStr
					Next ISTR
					'     If only one list specified, obtain list description, if any.
					If NStr = 1 Then
						PromptStr = ListDatabase.ListNameAndDescription(StrArray(0))
						PromptStr = PromptStr & vbCrLf & vbCrLf & "Delete this list definition?"
					Else
						PromptStr = CStr(NStr) & " list definitions selected." & vbCrLf
						' After the loop above, ISTR equals NStr, so names are listed only when
						' fewer than 10 definitions are selected.
						If ISTR < 10 Then
							For ISTR = 0 To NStr - 1
								PromptStr = PromptStr & "      " & StrArray(ISTR) & vbCrLf
							Next ISTR
						End If
						PromptStr = PromptStr & vbCrLf & "Delete these list definitions?"
					End If
					If MyMsgBox2X.ConfirmDelete(PromptStr, MyMsgBox2X.MMB2.MICROPHONE, 4098, "", 0, "") Then
						For ISTR = 0 To NStr - 1
							ListDatabase.LdfDelete(StrArray(ISTR))
						Next ISTR
					End If
					Proceed = True
				End If
			Loop 
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Sub
	
	Public Function LdfGetDataRecord(ByVal ListName As String) As LdfDataRecord
		Dim LdfFirstRec As LdfFirstRecord
		Dim LdfFlagMask As Integer
		Dim TypeFlags As Short
		Dim Eof As Boolean
		
		Try
			'  Read first record using information from control record.
			
			LdfFirstRec = ListDatabase.LdfFirstRecordRead(ListName, Eof)
			If Eof = True Then
				' On end of file the caller gets a default record: every flag False, level arrays
				' Nothing and counts zero.
				Exit Function
			End If
			
			'  Set values into data record.
			
			LdfFlagMask = LdfFirstRec.LdfFlagMask
			TypeFlags = LdfFirstRec.TypeFlags
			
			LdfGetDataRecord.IncludeNonGarbageCalls = (LdfFlagMask And LDF_INCL_NON_GARBAGE) <> 0
			LdfGetDataRecord.IncludeGarbageCalls = (LdfFlagMask And LDF_INCL_GARBAGE) <> 0
			' Both bits clear means the definition does not filter on this flag, so both sides are
			' included. The same rule applies to each pair below.
			If Not LdfGetDataRecord.IncludeNonGarbageCalls And Not LdfGetDataRecord.IncludeGarbageCalls Then
				LdfGetDataRecord.IncludeNonGarbageCalls = True : LdfGetDataRecord.IncludeGarbageCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonSexDepCalls = (LdfFlagMask And LDF_INCL_NON_SEXDEP) <> 0
			LdfGetDataRecord.IncludeSexDepCalls = (LdfFlagMask And LDF_INCL_SEXDEP) <> 0
			If Not LdfGetDataRecord.IncludeNonSexDepCalls And Not LdfGetDataRecord.IncludeSexDepCalls Then
				LdfGetDataRecord.IncludeNonSexDepCalls = True : LdfGetDataRecord.IncludeSexDepCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonFirstPartCalls = (LdfFlagMask And LDF_INCL_NON_FIRSTPART) <> 0
			LdfGetDataRecord.IncludeFirstPartCalls = (LdfFlagMask And LDF_INCL_FIRSTPART) <> 0
			If Not LdfGetDataRecord.IncludeNonFirstPartCalls And Not LdfGetDataRecord.IncludeFirstPartCalls Then
				LdfGetDataRecord.IncludeNonFirstPartCalls = True : LdfGetDataRecord.IncludeFirstPartCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonLastPartCalls = (LdfFlagMask And LDF_INCL_NON_LASTPART) <> 0
			LdfGetDataRecord.IncludeLastPartCalls = (LdfFlagMask And LDF_INCL_LASTPART) <> 0
			If Not LdfGetDataRecord.IncludeNonLastPartCalls And Not LdfGetDataRecord.IncludeLastPartCalls Then
				LdfGetDataRecord.IncludeNonLastPartCalls = True : LdfGetDataRecord.IncludeLastPartCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonMirrorCalls = (LdfFlagMask And LDF_INCL_NON_MIRROR) <> 0
			LdfGetDataRecord.IncludeMirrorCalls = (LdfFlagMask And LDF_INCL_MIRROR) <> 0
			If Not LdfGetDataRecord.IncludeNonMirrorCalls And Not LdfGetDataRecord.IncludeMirrorCalls Then
				LdfGetDataRecord.IncludeNonMirrorCalls = True : LdfGetDataRecord.IncludeMirrorCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonNoDivideCalls = (LdfFlagMask And LDF_INCL_NON_NODIVIDE) <> 0
			LdfGetDataRecord.IncludeNoDivideCalls = (LdfFlagMask And LDF_INCL_NODIVIDE) <> 0
			If Not LdfGetDataRecord.IncludeNonNoDivideCalls And Not LdfGetDataRecord.IncludeNoDivideCalls Then
				LdfGetDataRecord.IncludeNonNoDivideCalls = True : LdfGetDataRecord.IncludeNoDivideCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonSpaceInvaderCalls = (LdfFlagMask And LDF_INCL_NON_SPACEINVADER) <> 0
			LdfGetDataRecord.IncludeSpaceInvaderCalls = (LdfFlagMask And LDF_INCL_SPACEINVADER) <> 0
			If Not LdfGetDataRecord.IncludeNonSpaceInvaderCalls And Not LdfGetDataRecord.IncludeSpaceInvaderCalls Then
				LdfGetDataRecord.IncludeNonSpaceInvaderCalls = True : LdfGetDataRecord.IncludeSpaceInvaderCalls = True
			End If
			
			LdfGetDataRecord.IncludeNonRequiresFlowCalls = (LdfFlagMask And LDF_INCL_NON_REQUIRESFLOW) <> 0
			LdfGetDataRecord.IncludeRequiresFlowCalls = (LdfFlagMask And LDF_INCL_REQUIRESFLOW) <> 0
			If Not LdfGetDataRecord.IncludeNonRequiresFlowCalls And Not LdfGetDataRecord.IncludeRequiresFlowCalls Then
				LdfGetDataRecord.IncludeNonRequiresFlowCalls = True : LdfGetDataRecord.IncludeRequiresFlowCalls = True
			End If
			
			LdfGetDataRecord.IncludeTypeConcept = (TypeFlags And LDF_TYPE_CONCEPT) <> 0
			LdfGetDataRecord.IncludeTypeMetaconcept = (TypeFlags And LDF_TYPE_META_CONCEPT) <> 0
			LdfGetDataRecord.IncludeTypeCall = (TypeFlags And LDF_TYPE_CALL) <> 0
			LdfGetDataRecord.IncludeTypeDirection = (TypeFlags And LDF_TYPE_DIRECTION) <> 0
			LdfGetDataRecord.IncludeTypeFormation = (TypeFlags And LDF_TYPE_FORMATION) <> 0
			LdfGetDataRecord.IncludeTypeIdentifier = (TypeFlags And LDF_TYPE_IDENTIFIER) <> 0
			LdfGetDataRecord.IncludeTypePseudocall = (TypeFlags And LDF_TYPE_PSEUDOCALL) <> 0
			LdfGetDataRecord.IncludeTypeNumeric = (TypeFlags And LDF_TYPE_NUMERIC) <> 0
			
			LdfGetDataRecord.LhSide = LdfFirstRec.LhSide
			
			LdfGetDataRecord.MinUseCount = LdfFirstRec.MinUse
			LdfGetDataRecord.MaxUseCount = LdfFirstRec.MaxUse
			
			LdfGetDataRecord.Description = LdfFirstRec.Description
			LdfGetDataRecord.BinaryTlm = LdfFirstRec.BinaryTlm
			
			LdfGetDataRecord.TypeFlags = LdfFirstRec.TypeFlags
			LdfGetDataRecord.MinNDan = LdfFirstRec.MinNDan
			LdfGetDataRecord.MaxNDan = LdfFirstRec.MaxNDan
			LdfGetDataRecord.MinNPart = LdfFirstRec.MinNPart
			LdfGetDataRecord.MaxNPart = LdfFirstRec.MaxNPart
			
			LdfGetDataRecord.PrimaryLevelArray = ListDatabase.ListGetPrimaryLevelArray(LdfFirstRec.LdfId)
			' Level arrays are used from index 1, so the count is Length - 1 and element 0 is
			' never read.
			LdfGetDataRecord.NPrimaryLevel = LdfGetDataRecord.PrimaryLevelArray.Length - 1
			LdfGetDataRecord.SecondaryLevelArray = ListDatabase.ListGetSecondaryLevelArray(LdfFirstRec.LdfId)
			LdfGetDataRecord.NSecondaryLevel = LdfGetDataRecord.SecondaryLevelArray.Length - 1
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Function
	
	Public Sub LdfFirstRecordUpdate(ByVal ListName As String, ByVal LhSide As Integer, ByVal MinUseCount As Integer, ByVal MaxUseCount As Integer)
		Dim Eof As Boolean
		Dim LdfFirstRec As LdfFirstRecord
		
		Try
			LdfFirstRec = ListDatabase.LdfFirstRecordRead(ListName, Eof)
			If Eof = True Then
				Exit Sub
			End If
			
			'  Set values into data record.
			
			LdfFirstRec.LhSide = LhSide
			' Convert.ToInt16 throws on values outside -32768..32767. The exception is caught and
			' the record is then not written.
			LdfFirstRec.MinUse = Convert.ToInt16(MinUseCount)
			LdfFirstRec.MaxUse = Convert.ToInt16(MaxUseCount)
			
			ListDatabase.LdfFirstRecordWrite(LdfFirstRec)
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Sub
	''' <summary>
	''' True means the call fails the definition. A call that passes every test, or that raises an
	''' exception, falls through and returns the Boolean default False.
	''' </summary>
	Public Function LdfEntryIsDisabled(ByVal IRec As Integer, _
	ByRef LdfFirstRec As LdfFirstRecord, _
	ByRef LdfDataRec As LdfDataRecord, _
	ByRef LdfLevelStatus() As Short) As Boolean
		
		Dim TypeStr As String
		Dim Flags As Short
		Dim ILev As Integer
		Dim ND As Integer
		Dim Np As Integer
		Dim Handle As Short
		Dim WarnStr As String
		Try
			With DatabaseCsdsX.MasterListData(IRec)
				ILev = LEVROUTX.LevelIndexFromLevelStr(.LevelStr)
				Flags = .FlagMask
				ND = .NDancer
				Np = .NPart
				TypeStr = .CallType
				Handle = .Handle
			End With
			
			'  Check on LevelStatus info.
			
			If LEVROUTX.LevelIndexInRange(ILev) Then
				' A level with status zero (LDFSTATUS_NOT_IN_LIST) excludes the call, and so does
				' a level index outside the known range. Either way the later checks are skipped.
				If LdfLevelStatus(ILev) = 0 Then Return True
			Else
				Return True
			End If
			
			' These per-call FlagMask bits are not the LdfFlagMask bits: garbage is 1 here but 1
			' in LdfFlagMask is non-garbage. The order here is 1, 2, 8, 16, 64, 128, 256, 512, and
			' any new flag needs its own mapping.
			If (Flags And 1) <> 0 Then
				If Not LdfDataRec.IncludeGarbageCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonGarbageCalls Then Return True
			End If
			
			If (Flags And 2) <> 0 Then
				If Not LdfDataRec.IncludeSexDepCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonSexDepCalls Then Return True
			End If
			
			If (Flags And 8) <> 0 Then
				If Not LdfDataRec.IncludeFirstPartCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonFirstPartCalls Then Return True
			End If
			
			If (Flags And 16) <> 0 Then
				If Not LdfDataRec.IncludeLastPartCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonLastPartCalls Then Return True
			End If
			
			If (Flags And 64) <> 0 Then
				If Not LdfDataRec.IncludeMirrorCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonMirrorCalls Then Return True
			End If
			
			If (Flags And 128) <> 0 Then
				If Not LdfDataRec.IncludeNoDivideCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonNoDivideCalls Then Return True
			End If
			
			If (Flags And 256) <> 0 Then
				If Not LdfDataRec.IncludeSpaceInvaderCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonSpaceInvaderCalls Then Return True
			End If
			
			If (Flags And 512) <> 0 Then
				If Not LdfDataRec.IncludeRequiresFlowCalls Then Return True
			Else
				If Not LdfDataRec.IncludeNonRequiresFlowCalls Then Return True
			End If
			
			' The dancer and part ranges come from LdfFirstRec, not LdfDataRec, so the two records
			' passed in must describe the same definition.
			If ND < LdfFirstRec.MinNDan Then Return True
			If ND > LdfFirstRec.MaxNDan Then Return True
			If Np < LdfFirstRec.MinNPart Then Return True
			If Np > LdfFirstRec.MaxNPart Then Return True
			
			Select Case TypeStr
				Case "Y"
					If Not LdfDataRec.IncludeTypeConcept Then Return True
				Case "M"
					If Not LdfDataRec.IncludeTypeMetaconcept Then Return True
				Case "N"
					If Not LdfDataRec.IncludeTypeCall Then Return True
				Case "D"
					If Not LdfDataRec.IncludeTypeDirection Then Return True
				Case "F"
					If Not LdfDataRec.IncludeTypeFormation Then Return True
				Case "I"
					If Not LdfDataRec.IncludeTypeIdentifier Then Return True
				Case "P"
					If Not LdfDataRec.IncludeTypePseudocall Then Return True
				Case "Z"
					If Not LdfDataRec.IncludeTypeNumeric Then Return True
				' An unknown call type only shows a warning. The call is not excluded by it.
				Case Else
					WarnStr = "Invalid CallType='" & TypeStr & "' for handle " & CInt(Handle) & "."
					MyMsgBox2X.MyMsgBoxExclamation(WarnStr)
			End Select
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Function
	
	Public Function LdfIsPrimaryLevel(ByVal PaddedLevelStr As String, _
	ByRef LdfDataRec As LdfDataRecord) As Boolean
		
		Dim i As Integer
		
		Try
			For i = 1 To LdfDataRec.NPrimaryLevel
				' The match is exact, so PaddedLevelStr must carry the same padding as the stored
				' level strings. A default record has a count of 0 and never matches.
				If PaddedLevelStr = LdfDataRec.PrimaryLevelArray(i) Then Return True
			Next i
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Function
	
	Public Function LdfUseCountIsInRange(ByRef LdfDataRec As LdfDataRecord, ByVal UseCount As Integer) As Boolean
		Try
			' Both bounds are inclusive. If MinUseCount exceeds MaxUseCount, no count is in range.
			If UseCount >= LdfDataRec.MinUseCount Then
				If UseCount <= LdfDataRec.MaxUseCount Then
					Return True
				End If
			End If
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Function
	
	Public Function LdfPrimaryLevelListToStr(ByRef LdfDataRec As LdfDataRecord) As String
		Dim i As Integer
		Dim StrBldr As New System.Text.StringBuilder
		
		Try
			For i = 1 To LdfDataRec.NPrimaryLevel
				If i > 1 Then StrBldr.Append(", ")
				' Trim strips the stored padding. For example "A1 " and "A2" give "A1, A2".
				StrBldr.Append(LdfDataRec.PrimaryLevelArray(i).Trim)
			Next i
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
		
		Return StrBldr.ToString
	End Function
	
	Public Function LdfSecondaryLevelListToStr(ByRef LdfDataRec As LdfDataRecord) As String
		Dim i As Integer
		Dim StrBldr As New System.Text.StringBuilder
		
		Try
			For i = 1 To LdfDataRec.NSecondaryLevel
				If i > 1 Then StrBldr.Append(", ")
				' Trim strips the stored padding in the same way as the primary list.
				StrBldr.Append(LdfDataRec.SecondaryLevelArray(i).Trim)
			Next i
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
		
		Return StrBldr.ToString
	End Function
	
	Public Sub LdfFirstRecInit(ByRef LdfFirstRec As LdfFirstRecord, ByVal ListName As String, ByVal Description As String)
		Try
			LdfFirstRec.LdfId = -1
			LdfFirstRec.ListName = ListName
			LdfFirstRec.Description = Description
			LdfFirstRec.ActiveFlag = False
			LdfFirstRec.BinaryTlm = Now
			' By the bit table, bit 1 (garbage) is clear, so garbage calls are excluded by
			' default. Bits 8 and 11 are both clear, so LdfGetDataRecord reads both requires-flow
			' options as included.
			LdfFirstRec.LdfFlagMask = &H3F6FD
			' With MinUse and MaxUse both 0, LdfUseCountIsInRange accepts only a use count of 0
			' until they are changed.
			LdfFirstRec.MinUse = 0
			LdfFirstRec.MaxUse = 0
			LdfFirstRec.LhSide = LDF_LH_LEVELS
			LdfFirstRec.MinNDan = 0
			LdfFirstRec.MaxNDan = 8
			LdfFirstRec.MinNPart = 0
			LdfFirstRec.MaxNPart = 9
			' All eight type bits are set, so LdfTypeFlagsToStr shows this default as "all".
			LdfFirstRec.TypeFlags = LDF_TYPE_CONCEPT Or LDF_TYPE_CALL Or LDF_TYPE_DIRECTION Or LDF_TYPE_FORMATION Or LDF_TYPE_IDENTIFIER Or LDF_TYPE_PSEUDOCALL Or LDF_TYPE_NUMERIC Or LDF_TYPE_META_CONCEPT
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Sub
	
	''' <summary>
	''' A TypeFlags value of zero gives an empty string.
	''' </summary>
	Public Function LdfTypeFlagsToStr(ByVal TypeFlags As Short) As String
		Dim StrBldr As System.Text.StringBuilder
		
		StrBldr = New System.Text.StringBuilder
		
		If (TypeFlags And LDF_TYPE_CONCEPT) <> 0 Then StrBldr.Append("Y")
		If (TypeFlags And LDF_TYPE_META_CONCEPT) <> 0 Then StrBldr.Append("M")
		If (TypeFlags And LDF_TYPE_CALL) <> 0 Then StrBldr.Append("N")
		If (TypeFlags And LDF_TYPE_DIRECTION) <> 0 Then StrBldr.Append("D")
		If (TypeFlags And LDF_TYPE_FORMATION) <> 0 Then StrBldr.Append("F")
		If (TypeFlags And LDF_TYPE_IDENTIFIER) <> 0 Then StrBldr.Append("I")
		If (TypeFlags And LDF_TYPE_PSEUDOCALL) <> 0 Then StrBldr.Append("P")
		If (TypeFlags And LDF_TYPE_NUMERIC) <> 0 Then StrBldr.Append("Z")
		
		' This check relies on the letters being appended in the fixed order YMNDFIPZ. Reordering
		' the appends above would stop "all" from ever being returned.
		If StrBldr.ToString = "YMNDFIPZ" Then
			Return "all"
		End If
		
		Return StrBldr.ToString
	End Function
	
	''' <summary>
	''' Each item carries its LDF_LH_* value as data, so the display order (Flags second) does not
	''' affect the value chosen.
	''' </summary>
	Public Sub ListFillComboLhSide(ByRef Combo1 As System.Windows.Forms.ComboBox)
		Try
			ComboBoxRoutX.ComboBoxPopulateBegin(Combo1)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_NDANCER), LDF_LH_NDANCER)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_FLAGS), LDF_LH_FLAGS)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_HANDLES), LDF_LH_HANDLES)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_LEVELS), LDF_LH_LEVELS)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_NUMBERS), LDF_LH_NUMBERS)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_NPART), LDF_LH_NPART)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_CALLTYPE), LDF_LH_CALLTYPE)
			ComboBoxRoutX.ComboBoxAddItem(Combo1, ListLhTypeGetProseName(LDF_LH_USECOUNT), LDF_LH_USECOUNT)
			ComboBoxRoutX.ComboBoxPopulateEnd(Combo1)
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
	End Sub
	
	Public Function ListLhTypeGetProseName(ByVal LhType As Integer) As String
		Select Case LhType
			Case LDF_LH_NDANCER : Return "Dancers"
			Case LDF_LH_HANDLES : Return "Handles"
			Case LDF_LH_LEVELS : Return "Levels"
			Case LDF_LH_NPART : Return "Parts"
			Case LDF_LH_CALLTYPE : Return "Call Type"
			Case LDF_LH_USECOUNT : Return "Use Count"
			Case LDF_LH_NUMBERS : Return "Numbers"
			Case LDF_LH_FLAGS : Return "Flags"
		End Select
		' An unknown type gives an empty name.
		Return System.String.Empty
	End Function
	
	Public Function LdfGetLhStr(ByVal IRec As Integer, ByRef LdfDataRec As LdfDataRecord, ByVal UseCount As Short, ByVal Number As Integer) As String
		Dim LhStr As String = System.String.Empty
		Dim Str1 As String
		Dim IS_Renamed As Integer
		
		Try
			With DatabaseCsdsX.MasterListData(IRec)
				' An LhSide value not listed here yields an empty label.
				Select Case LdfDataRec.LhSide
					Case LDF_LH_NDANCER : LhStr = "   " & CInt(.NDancer) & " "
					Case LDF_LH_HANDLES
						Str1 = .Handle.ToString
						' This right-aligns the value in 4 columns plus a trailing space. Longer
						' values get no padding and are then cut to 5.
						IS_Renamed = 4 - Str1.Length
						If IS_Renamed < 0 Then IS_Renamed = 0
						LhStr = Space(IS_Renamed) & Str1.Substring(0, Str1.Length) & " "
					Case LDF_LH_LEVELS : LhStr = .LevelStr & " "
					Case LDF_LH_NUMBERS
						Str1 = Number.ToString
						IS_Renamed = 4 - Str1.Length
						If IS_Renamed < 0 Then IS_Renamed = 0
						LhStr = Space(IS_Renamed) & Str1.Substring(0, Str1.Length) & " "
					Case LDF_LH_NPART : LhStr = "   " & CInt(.NPart) & " "
					Case LDF_LH_CALLTYPE : LhStr = "   " & .CallType & " "
					Case LDF_LH_USECOUNT
						Str1 = UseCount.ToString
						IS_Renamed = 4 - Str1.Length
						If IS_Renamed < 0 Then IS_Renamed = 0
						LhStr = Space(IS_Renamed) & Str1.Substring(0, Str1.Length) & " "
					Case LDF_LH_FLAGS : LhStr = LISTROUTX.ListFlagValToFlagStr(.FlagMask)
				End Select
			End With
			' Every label is cut to 5 characters. For example handle 37 gives "  37 ", while
			' handle 12345 gives "12345 " cut to "12345".
			If LhStr.Length > 5 Then
				LhStr = Mid(LhStr, 1, 5)
			End If
		Catch excp As Exception
			ExceptionMessage(excp, "")
		End Try
		Return LhStr
	End Function
End Module
