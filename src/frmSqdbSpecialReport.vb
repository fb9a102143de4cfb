Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmSqdbSpecialReport
	Inherits System.Windows.Forms.Form
	
	'========================================================================
	' frmSqdbSpecialReport -- form for GetIn/GetOut special report
	' 1996 Aug 12 - Created
	' 1996 Aug 15 - Made sure stubs with multiple getin time are handled properly
	' 1996 Aug 15 - Changed output format
	' 1996 Aug 16 - Check box for unmatched records
	' 1996 Aug 16 - Fixed minor bug... /wo/ check box was finding 1 record in each level, even w/o call match
	'========================================================================
	
	
	
	Private Const REG_DATABASE As String = "SqdbSpecRepDatabase"
	Private Const REG_LEVEL_MIN As String = "SqdbSpecRepLevelMin"
	Private Const REG_LEVEL_MAX As String = "SqdbSpecRepLevelMax"
	Private Const REG_HANDLE_STR As String = "SqdbSpecRepHandleStr"
	Private Const REG_PROCESS_UNMATCHED As String = "SqdbSpecRepProcUnmatched"
	
	' One structure for each record in the database.
	Private Structure RuStructure
		Dim RuIndex As Integer ' which record
		Dim NextPtr As Integer ' index of next one that matches
	End Structure
	
	
	
	Dim ThisFormFtt As Boolean = True
	
	Dim SSrProcessUnmatchedRecordsFlag As Boolean
	
	Dim SsrDatabase As String = String.Empty
	Dim SsrOutputPathname As String = String.Empty
	Dim SsrHandle As Short
	Dim SsrMinLevelIndex As Integer
	Dim SsrMaxLevelIndex As Integer
	
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		GetPathX.TxtBrowseOutputPathname("Output file", txtOutputPathname)
	End Sub
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	
	''' <summary>
	''' Each input is checked in turn. On the first bad one, focus moves to that control and the
	''' method exits. The Ssr fields are set only from values that passed the checks.
	''' </summary>
	Private Sub cmdGenerateReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGenerateReport.Click
		Try
			
			Dim Tstr As String
			
			SsrDatabase = comboDatabase.Text
			
			' OUTPUT PATHNAME?
			Tstr = txtOutputPathname.Text.Trim
			If ValidPathnameX.ValidOutputPathname("Output", Tstr) = False Then
				Misc.SetFocusTo((txtOutputPathname))
				Exit Sub
			End If
			SsrOutputPathname = Tstr
			
			' MIN, MAX LEVELS?
			Dim MinLevelIndex As Integer = LEVROUTX.LevelIndexFromLevelStr((comboMinLevel.Text))
			Dim MaxLevelIndex As Integer = LEVROUTX.LevelIndexFromLevelStr((comboMaxLevel.Text))
			' Indices rather than strings are compared, so the range follows level order.
			If MaxLevelIndex < MinLevelIndex Then
				Tstr = "Start Level must be  <=  End Level."
				MyMsgBox2X.MyMsgBoxExclamation(Tstr)
				Misc.SetFocusTo((comboMinLevel))
				Exit Sub
			End If
			SsrMinLevelIndex = MinLevelIndex
			SsrMaxLevelIndex = MaxLevelIndex
			
			' HANDLE?
			Tstr = txtHandle.Text.Trim
			' Abbreviations are expanded before parsing, the same way txtHandle_Leave does it, so
			' both see the same handle.
			Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(Tstr, 0, 1)
			Dim Handle As Short = 0
			If Tstr <> "" Then Handle = EXTHANX.FirstHandleFromString(Tstr)
			' An empty box means no additional call (handle 0). Other entries must yield a handle.
			If Tstr <> "" AndAlso Handle <= 0 Then
				Tstr = "Bad value for call (or handle): " & Tstr
				MyMsgBox2X.MyMsgBoxExclamation(Tstr)
				Misc.SetFocusTo((txtHandle))
				Exit Sub
			End If
			SsrHandle = Handle
			
			' UNMATCHED CHECKBOX?
			SSrProcessUnmatchedRecordsFlag = CheckBoxRoutX.CheckBoxIsChecked((chkProcUnmatchedRecs))
			
			' Stored as the default so that the next first activation preselects this database.
			CSDS1.DefaultSqdbDatabaseName = SsrDatabase
			
			SqdbSpecialReport()
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	Private Sub cmdVerifyLevels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVerifyLevels.Click
		' The second argument's meaning is defined in SqdbVerifyLevel.
		SqdbVerifyLevelX.SqdbVerifyLevel((comboDatabase.Text), 1)
		Me.BringToFront()
	End Sub
	
	
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
		Dim OK As Boolean
		Dim OK2 As Boolean
		
		' Setup runs only on the first activation. Activated fires every time the form regains
		' focus, and running again would overwrite the user's choices.
		If ThisFormFtt = False Then Exit Sub
		ThisFormFtt = False
		
		Try
			
			' Fill the level combo boxes.
			LEVROUTX.LevelsFillComboBox(comboMinLevel, -1, 1)
			LEVROUTX.LevelsFillComboBox(comboMaxLevel, -1, 2)
			
			CsdsX.InitOutputPathname(SsrOutputPathname, "CSDS GetInOut Special Report.txt")
			txtOutputPathname.Text = SsrOutputPathname
			
			' Different database for every entry.  Fill combo box with
			' a list of all the database names.
			SQDBRT3X.SqdbFillComboBoxWithDbNames(comboDatabase)
			
			' Get previous default database.
			ComboBoxRoutX.ComboBoxSetListIndexByItem((comboDatabase), CSDS1.DefaultSqdbDatabaseName, OK, 8)
			
			' Get stored values from registry.
			ComboBoxRoutX.ComboBoxSetListIndexByItem((comboDatabase), RegistryX.RegistryReadString((REG_DATABASE), "?"), OK2, 1)
			ComboBoxRoutX.ComboBoxSetListIndexByItem((comboMinLevel), RegistryX.RegistryReadString((REG_LEVEL_MIN), "?"), OK2, 1)
			ComboBoxRoutX.ComboBoxSetListIndexByItem((comboMaxLevel), RegistryX.RegistryReadString((REG_LEVEL_MAX), "?"), OK2, 1)
			txtHandle.Text = RegistryX.RegistryReadString((REG_HANDLE_STR), "")
			CheckBoxRoutX.CheckBoxSetValue((chkProcUnmatchedRecs), RegistryX.RegistryReadBoolean((REG_PROCESS_UNMATCHED), False))
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	
	' Form load procedure must not be polluted with other junk.  Anything that might
	' trigger another form to load should be put in the Activated procedure.  Otherwise
	' an endless loop results.
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		ThisFormFtt = True
		
		Try
			
			CsdsX.UseMainIcon(Me)
			
			'----------------------------------------------------------------------------
			'   Install 'CLOSE FORM ON ESCAPE OR CONTROL-Q' processing for this form.
			'----------------------------------------------------------------------------
			Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ((Me))
			
			BlueOrBlackX.BlueOrBlackInitAll((Me), 1)
			
			ComboBoxRoutX.ComboBoxAutoIncrementEnable((comboMinLevel))
			ComboBoxRoutX.ComboBoxAutoIncrementEnable((comboMaxLevel))
			
			SetPictureRout.ButtonSetPicture((cmdClose), 117, 0)
			SetPictureRout.ButtonSetPicture((cmdBrowse), 2, 0)
			
			lblExplanation.Text = "Shows all getin/getout records, grouped by call, within given level range." & Chr(13) & Chr(10) & "If an additional call is specified, records must also contain that call."
			
			' Cleared here and filled in Activated, which runs after Load.
			txtOutputPathname.Text = ""
			
			txtHandle.Text = ""
			
			SelectAllOnEnterRout.SelectAllOnEnterTextBox((txtHandle))
			
			' Restore form position and size.
			Call FormPropertiesNewX.FormPropertiesRestoreNew((Me), Me.Name, 8)
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	
	''' <summary>
	''' The settings are saved on every close, including when no report was run.
	''' </summary>
	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		
		Try
			
			RegistryX.RegistryWriteString((REG_DATABASE), comboDatabase.Text)
			RegistryX.RegistryWriteString((REG_LEVEL_MIN), comboMinLevel.Text)
			RegistryX.RegistryWriteString((REG_LEVEL_MAX), comboMaxLevel.Text)
			RegistryX.RegistryWriteString((REG_HANDLE_STR), txtHandle.Text.Trim)
			RegistryX.RegistryWriteBoolean((REG_PROCESS_UNMATCHED), CheckBoxRoutX.CheckBoxIsChecked((chkProcUnmatchedRecs)))
			
			MainX.MainMenuShow()
			
			' Save form position and size.
			Call FormPropertiesNewX.FormPropertiesSaveNew((Me), Me.Name)
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Rewrites a valid entry as "CALL (n)". Generate parses this text again, so the format must
	''' still yield the same handle from FirstHandleFromString.
	''' </summary>
	Private Sub txtHandle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHandle.Leave
		Try
			
			Dim Tstr As String = txtHandle.Text.Trim
			Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(Tstr, 0, 1)
			Dim Handle As Short = EXTHANX.FirstHandleFromString(Tstr)
			' An entry that does not parse is left as typed. Generate reports it.
			If Handle > 0 Then
				txtHandle.Text = Csds2X.ListDatabase.HandleToCallName(Handle) & " (" & CStr(CInt(Handle)) & ")"
				Call Misc.TextBoxHighlight((txtHandle))
			End If
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	Private Sub txtOutputPathname_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutputPathname.Leave
		Try
			
			' The path is stored upper-cased, and the box is refreshed to show the stored form.
			SsrOutputPathname = txtOutputPathname.Text.Trim.ToUpper
			txtOutputPathname.Text = SsrOutputPathname
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	Private Sub SqdbSpecialReport()
		Const CALL_INC As Integer = 60
		
		Dim HeadPtr(60) As Integer
		Dim TCap As String
		Dim RecLevelIndex As Integer
		Dim MatchFlag1 As Boolean
		Dim PrevStubPtr(60) As Integer
		Dim HandleArray(60) As Short
		Dim Ti As Integer
		Dim SearchIndex As Integer
		Dim RecIndex As Integer
		Dim Zptr As Integer
		Dim NRuSlots As Integer
		Dim ListIndex(60) As Integer
		Dim MatchFlag(60) As Boolean
		Dim AlsoSearchForFlag(1) As Boolean
		Dim MaxLevelStr As String
		Dim MinLevelStr As String
		Dim Scr As String = String.Empty
		Dim NCall As Integer
		Dim NListRec As Integer
		Dim NRecIndex As Integer
		Dim Ip2CancelFlag As Boolean
		Dim Title As String
		Dim NListIndex As Integer
		Dim Itemp As Integer
		Dim HandleArray1(1) As Short
		Dim AdditionalCallStr As String
		Dim SqdbRec As DatabaseCsdsX.SquaredbRecord
		Dim LevelIndex As Integer
		Dim Tstr1 As String
		Dim Tstr2 As String
		Dim Tstr3 As String
		Dim NCallsDone As Integer
		Dim ip2 As frmInProgress2
		Dim Refresher As clsRefresh
		Dim RecList() As Integer
		Dim Ru() As RuStructure
		Dim Sptr As Integer
		
		' Each record is written under every call it holds, so one record can appear in several
		' groups. Calls are handled in batches of at most CALL_INC (60), which the 0..60 arrays
		' above must be able to hold at indices 1 to 60. For example, 150 calls in range give
		' batches of 60, 60 and 30.
		Try
			
			SQDBRT2X.SqdbDatabaseOpen(SsrDatabase, 65, Ip2CancelFlag)
			If Ip2CancelFlag Then
				Exit Sub
			End If
			
			' For putting up messages.
			MinLevelStr = LEVROUTX.LevelIndToLevelStr(SsrMinLevelIndex, 1)
			MaxLevelStr = LEVROUTX.LevelIndToLevelStr(SsrMaxLevelIndex, 1)
			
			TCap = "Special Report"
			
			Tstr1 = "Generating special report for " & SsrDatabase & " database..." & vbNewLine & vbNewLine & "Searching level"
			If SsrMinLevelIndex = SsrMaxLevelIndex Then
				Tstr1 = Tstr1 & " " & MinLevelStr & "."
			Else
				Tstr1 = Tstr1 & "s " & MinLevelStr & " to " & MaxLevelStr & "."
			End If
			
			ip2 = New frmInProgress2
			With ip2
				.Ip2Mask = 1 + 2 + 4 + 8 + 4096
				.Ip2Caption = TCap
				.Ip2Explanation = Tstr1
				.Ip2Prose1 = "0"
				.Ip2Value1 = "call(s) processed so far"
				.Ip2Prose2 = ""
				.Ip2Value2 = ""
				.Ip2Prose3 = ""
				.Ip2Value3 = ""
				.Ip2Prose4 = ""
				.Ip2Value4 = ""
				.Show(Me)
			End With
			NetMisc.DoEvents()
			
			NRuSlots = 5000
			ReDim Ru(NRuSlots)
			
			HandleArray1(1) = SsrHandle
			
			' TITLE
			Title = "Special Report -- " & SsrDatabase & " database -- "
			If SsrMinLevelIndex = SsrMaxLevelIndex Then
				Title = Title & "Level " & MinLevelStr
			Else
				Title = Title & "Levels " & MinLevelStr & " to " & MaxLevelStr
			End If
			Title = Title & "  (" & Format(Today, CSDS1.DateFormatGrid) & ")"
			' A handle of 0 means no additional call. Every record then counts as matching it.
			If HandleArray1(1) = 0 Then
				AdditionalCallStr = ""
			Else
				AdditionalCallStr = "Additional call: " & Csds2X.ListDatabase.HandleToCallName(HandleArray1(1)) & "  [" & CStr(CInt(HandleArray1(1))) & "]"
			End If
			SqdbHardcopyX.SqdbHardcopyInit2(SsrOutputPathname, False, Title, AdditionalCallStr)
			
			' RecList is 1-based and can hold every database record. Later batches rescan only its
			' first NRecIndex entries, not the whole database.
			ReDim RecList(SQDBRT2X.SqdbDatabaseNRec4)
			
			' Make list of indices of handles to search for.
			NListRec = Csds2X.ListDatabase.NRec
			NCallsDone = 0
			NCall = 0
			SearchIndex = 0
			
			' The form stays disabled until the report ends, so the settings cannot change while
			' the batches run.
			Me.Enabled = False
			Refresher = New clsRefresh
			
			While SearchIndex < NListRec And NCall < CALL_INC And Not ip2.Ip2CancelFlag
				
				Refresher.TryDoEvents()
				
				SearchIndex = SearchIndex + 1
				With DatabaseCsdsX.MasterListData(SearchIndex)
					LevelIndex = LEVROUTX.LevelIndexFromLevelStr(.LevelStr)
					If LevelIndex >= SsrMinLevelIndex And LevelIndex <= SsrMaxLevelIndex Then
						' The additional call gets no group of its own. Otherwise every listed
						' record would also be listed under it.
						If .Handle <> HandleArray1(1) Then
							' Here is some CSDS with a legit call that is in the target level range.
							NCall = NCall + 1
							ListIndex(NCall) = SearchIndex
							HandleArray(NCall) = .Handle
							HeadPtr(NCall) = -1
							PrevStubPtr(NCall) = -1
						End If
					End If
				End With
			End While
			
			Sptr = 0
			
			Tstr1 = "Scanning database for records in level "
			If SsrMinLevelIndex = SsrMaxLevelIndex Then
				Tstr1 = Tstr1 & MinLevelStr
			Else
				Tstr1 = Tstr1 & "range " & MinLevelStr & " to " & MaxLevelStr
			End If
			With ip2.lblValue4
				.Text = Tstr1
				.Refresh()
			End With
			ip2.Refresh()
			
			' *********************
			' *** MAIN LOOP ***
			' *********************
			' Go through all records in the database...
			
			RecIndex = 0
			NListIndex = 0
			While NListIndex < SQDBRT2X.SqdbDatabaseNRec4 And Not ip2.Ip2CancelFlag
				
				Refresher.TryDoEvents()
				
				NListIndex = NListIndex + 1
				SqdbRec = SQDBRT2X.SqdbRecordReadByRecIndex(NListIndex)
				
				RecLevelIndex = LEVROUTX.LevelIndexFromLevelStr(SqdbRec.LevelStr)
				If RecLevelIndex >= SsrMinLevelIndex And RecLevelIndex <= SsrMaxLevelIndex Then
					' Records with no first handle never enter RecList, so they appear in no group
					' and not in the unmatched list either.
					If SqdbRec.Handl(1) <> 0 Then
						RecIndex = RecIndex + 1
						' The sign marks whether any group has output the record. Negative means
						' not yet output. The report loop flips it to positive, and the unmatched
						' section lists only entries still negative. Entries are added before the
						' additional-call test, so records lacking that call stay negative and
						' land in the unmatched list.
						RecList(RecIndex) = -NListIndex
						
						' If there was an additional call and the current
						' record does not contain it, skip this one.
						If HandleArray1(1) = 0 Then
							MatchFlag1 = True
						Else
							MeSeeIfMatch(SqdbRec, HandleArray1, AlsoSearchForFlag, 1)
							MatchFlag1 = AlsoSearchForFlag(1)
						End If
						
						If MatchFlag1 Then
							MeSeeIfMatch(SqdbRec, HandleArray, MatchFlag, NCall)
							
							' Now go through and add this item to all matched calls.
							For Ti = 1 To NCall
								If MatchFlag(Ti) Then
									' Enter this item in the list of activities for the
									' current level and callstr.
									Sptr = Sptr + 1
									' Ru starts with 5000 slots and grows by 2000 as needed. For
									' example, the 5001st entry grows it to 7000.
									If Sptr > NRuSlots Then
										NRuSlots = NRuSlots + 2000
										ReDim Preserve Ru(NRuSlots)
									End If
									' PrevStubPtr holds each call's tail, so entries are appended
									' and each group keeps database order.
									Zptr = PrevStubPtr(Ti)
									If Zptr = -1 Then
										HeadPtr(Ti) = Sptr
									Else
										Ru(Zptr).NextPtr = Sptr
									End If
									PrevStubPtr(Ti) = Sptr
									With Ru(Sptr)
										.NextPtr = -1
										.RuIndex = RecIndex
									End With
								End If
							Next Ti
						End If
					End If
				End If
			End While
			' *********************
			' *** END OF LOOP ***
			' *********************
			
			NRecIndex = RecIndex
			
			Tstr1 = CStr(NRecIndex) & " parsed record(s) will be searched"
			With ip2.lblValue4
				.Text = Tstr1
				.Refresh()
			End With
			
			' The loop ends when a batch finds no calls in range. That happens after a short
			' batch, or after an exact multiple of 60.
			While NCall > 0 And Not ip2.Ip2CancelFlag
				
				Refresher.TryDoEvents()
				
				' Create the hardcopy here.
				
				Ti = 0
				While Ti < NCall And Not ip2.Ip2CancelFlag
					Ti = Ti + 1
					
					With DatabaseCsdsX.MasterListData(ListIndex(Ti))
						Tstr2 = .Text
						Tstr3 = .LevelStr.TrimEnd
						Tstr2 = Tstr2 & "  [" & Tstr3 & "]"
					End With
					
					With ip2.lblValue2
						.Text = AmpersandX.Ampersand(Tstr2)
						.Refresh()
					End With
					
					SqdbHardcopyX.SqdbHardcopyResetTitle(Title, AdditionalCallStr)
					SqdbHardcopyX.SqdbHardcopyOutputString(Tstr2, 1)
					
					Zptr = HeadPtr(Ti)
					While Zptr <> -1 And Not ip2.Ip2CancelFlag
						
						' RuIndex is a position in RecList, not a database record index.
						NListIndex = System.Math.Abs(RecList(Ru(Zptr).RuIndex))
						' The record is marked as output before the deleted check, so a deleted
						' record matched by any call is also kept out of the unmatched list.
						RecList(Ru(Zptr).RuIndex) = System.Math.Abs(RecList(Ru(Zptr).RuIndex))
						
						SqdbRec = SQDBRT2X.SqdbRecordReadByRecIndex(NListIndex)
						If SQDBRT2X.SqdbRecordIsDeleted(SqdbRec) = False Then
							SqdbHardcopyX.SqdbHardcopyOutputRec(SqdbRec, NListIndex, 1)
						End If
						
						Zptr = Ru(Zptr).NextPtr
						
					End While
					
					NCallsDone = NCallsDone + 1
					
					With ip2.lblProse1
						.Text = NCallsDone.ToString()
						.Refresh()
					End With
					
				End While
				
				' Now put up the next batch of callstrs.
				
				NListRec = Csds2X.ListDatabase.NRec
				NCall = 0
				While SearchIndex < NListRec And NCall < CALL_INC And Not ip2.Ip2CancelFlag
					
					Refresher.TryDoEvents()
					
					SearchIndex = SearchIndex + 1
					With DatabaseCsdsX.MasterListData(SearchIndex)
						LevelIndex = LEVROUTX.LevelIndexFromLevelStr(.LevelStr)
						If LevelIndex >= SsrMinLevelIndex And LevelIndex <= SsrMaxLevelIndex Then
							If .Handle <> HandleArray1(1) Then
								' Here is some CSDS with a legit call that is in the target level range.
								NCall = NCall + 1
								ListIndex(NCall) = SearchIndex
								HandleArray(NCall) = .Handle
								HeadPtr(NCall) = -1
								PrevStubPtr(NCall) = -1
							End If
						End If
					End With
				End While
				
				' Each batch rebuilds its lists from slot 1, reusing Ru. Slot 0 is never used.
				' HeadPtr and PrevStubPtr equal to -1 mean a call has no records yet.
				Sptr = 0 ' initialize pointer to RU array.
				
				If NCall > 0 Then
					' A batch shorter than 60 means the master list is used up. An exactly full
					' final batch is still labelled "next".
					If NCall < CALL_INC Then
						Tstr1 = "last"
					Else
						Tstr1 = "next"
					End If
					Tstr1 = "Scanning database for " & Tstr1 & " " & CStr(NCall) & " calls"
					With ip2.lblValue4
						.Text = Tstr1
						.Refresh()
					End With
				End If
				
				' Read through all records in range and
				' find the ones we need.
				
				If NCall > 0 Then
					RecIndex = 0
					While RecIndex < NRecIndex And Not ip2.Ip2CancelFlag
						
						Refresher.TryDoEvents()
						
						RecIndex = RecIndex + 1
						NListIndex = System.Math.Abs(RecList(RecIndex))
						
						SqdbRec = SQDBRT2X.SqdbRecordReadByRecIndex(NListIndex)
						
						' Find out if the current record matches the additional call if specified.
						If HandleArray1(1) = 0 Then
							MatchFlag1 = True
						Else
							MeSeeIfMatch(SqdbRec, HandleArray1, AlsoSearchForFlag, 1)
							MatchFlag1 = AlsoSearchForFlag(1)
						End If
						If MatchFlag1 Then
							MeSeeIfMatch(SqdbRec, HandleArray, MatchFlag, NCall)
							
							' Now go through and add this item to all matched calls.
							For Ti = 1 To NCall
								If MatchFlag(Ti) Then
									' Enter this item in the list of activities for the
									' current level and callstr.
									Sptr = Sptr + 1
									If Sptr > NRuSlots Then
										NRuSlots = NRuSlots + 2000
										ReDim Preserve Ru(NRuSlots)
									End If
									Zptr = PrevStubPtr(Ti)
									If Zptr = -1 Then
										HeadPtr(Ti) = Sptr
									Else
										Ru(Zptr).NextPtr = Sptr
									End If
									PrevStubPtr(Ti) = Sptr
									With Ru(Sptr)
										.NextPtr = -1
										.RuIndex = RecIndex
									End With
								End If
							Next Ti
						End If
						
					End While
				End If
			End While
			
			' ********************
			' *** END OF LOOP ***
			' ********************
			
			' For unmatched records -- list the records that no call claimed
			'  if the unmatched flag is set
			
			If ip2.Ip2CancelFlag = False AndAlso SSrProcessUnmatchedRecordsFlag = True Then
				
				Tstr1 = "Searching for unmatched records"
				With ip2.lblValue4
					.Text = Tstr1
					.Refresh()
				End With
				
				SqdbHardcopyX.SqdbHardcopyOutputString("=== UNMATCHED RECORDS ===", 1)
				
				RecIndex = 0
				
				While RecIndex < NRecIndex And Not ip2.Ip2CancelFlag
					RecIndex = RecIndex + 1
					Itemp = RecList(RecIndex)
					If Itemp < 0 Then
						NListIndex = System.Math.Abs(Itemp)
						SqdbRec = SQDBRT2X.SqdbRecordReadByRecIndex(NListIndex)
						LevelIndex = LEVROUTX.LevelIndexFromLevelStr(SqdbRec.LevelStr)
						If LevelIndex >= SsrMinLevelIndex And LevelIndex <= SsrMaxLevelIndex Then
							If SQDBRT2X.SqdbRecordIsDeleted(SqdbRec) = False Then
								SqdbHardcopyX.SqdbHardcopyOutputRec(SqdbRec, NListIndex, 1)
							End If
						End If
					End If
				End While
				
			End If
			
			' A cancel still closes the output file, so the partial report ends with this line.
			If ip2.Ip2CancelFlag Then
				SqdbHardcopyX.SqdbHardcopyOutputString("Search aborted via user command", 1)
			End If
			
			Refresher = Nothing
			
			Me.Enabled = True
			Call NorleniaMisc.FormSetFocus((Me))
			
			Call SqdbHardcopyX.SqdbHardcopyClose()  ' close and print the printer file.
			Call SQDBRT2X.SqdbDatabaseClose()          ' close the database
			
			ip2.ControlEnd()
			ip2.Close()
			ip2 = Nothing
			
			Scr = Title & vbNewLine & AdditionalCallStr
			OutputFileCreatedX.OutputFileCreated(Scr, "Special Report", SsrOutputPathname, 0)
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Sets MatchFlag(Ti) for each of the first NCall entries in HandleArray that the record holds.
	''' The flags are cleared first, because the arrays are reused between records.
	''' </summary>
	Private Sub MeSeeIfMatch(ByRef SqdbRec As DatabaseCsdsX.SquaredbRecord, ByRef HandleArray() As Short, ByRef MatchFlag() As Boolean, ByVal NCall As Integer)
		Try
			
			Dim Ti As Integer
			Dim ValidStubFlag As Boolean
			Dim Handle As Short
			Dim XChangeCount As Integer
			Dim SearchFlag As Boolean
			
			' First initialize all flags to False.
			For Ti = 1 To NCall
				MatchFlag(Ti) = False
			Next Ti
			
			ValidStubFlag = True
			XChangeCount = 0
			
			While ValidStubFlag = True
				XChangeCount = XChangeCount + 1
				
				Handle = SqdbRec.Handl(XChangeCount)
				
				' A zero handle ends the record's handle list.
				If Handle = 0 Then
					ValidStubFlag = False
				Else
					
					Ti = 0
					SearchFlag = True
					While SearchFlag = True
						Ti = Ti + 1
						If Ti > NCall Then
							SearchFlag = False
						ElseIf Handle = HandleArray(Ti) Then 
							MatchFlag(Ti) = True
							SearchFlag = False
						End If
					End While
				End If
				
				' A record holds at most 18 handles. Scanning stops there even if no zero was
				' found.
				If XChangeCount >= 18 Then ValidStubFlag = False
			End While
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
End Class
