Option Strict Off
Option Explicit On
''' <summary>
''' Rewrites the snapshot database file in handle-list order. Fptr and Bptr hold the sorted order in
''' memory; the records themselves are only read until the final copy pass.
''' </summary>
Module SNAPSORTX
	
	'Snapshot database sort support.
	
	
	Private Fptr() As Integer
	''' <summary>
	''' Fptr and Bptr are the forward and backward links of a circular list over record numbers 0 to
	''' N. Slot 0 is the head, so Fptr(0) is the first record in order and Bptr(0) the last.
	''' </summary>
	Private Bptr() As Integer
	
	
	''' <summary>
	''' Shared with SnapSortPointers, which polls IsCancelled on it, so it must be created before
	''' that call.
	''' </summary>
	Private LocalInProgress As clsInProgress
	
	''' <summary>
	''' Set by SnapSortPointers when the pointer sort ends on an exception, so the caller does not
	''' rewrite the database in a partial link order.
	''' </summary>
	Private SortPointersFailed As Boolean
	
	''' <summary>
	''' Non-deleted records go to SQPROOF.NEW in sorted order. The old file then becomes SQPROOF.DBU
	''' and the new one takes its name. AutomaticFlag only suppresses the closing message.
	''' </summary>
	Public Sub SnapDatabaseSort(ByVal OwnerForm As Form, ByVal AutomaticFlag As Boolean)
		
		'////----////----////----////----////----////----////----////----////
		'
		'This sort sorts the database based on the contents of the handle
		'list and puts the database in sorted order.  One handle is sorted
		'first.  Then, when the handles are all checked, it is sorted by the
		'the second handle.  This process is repeated until the whole list
		'has been sorted.
		'
		'This procedure implements the Mergesort technique as described in:
		'
		'        Jon Bentley, Writing Efficient Programs, Chapter 1
		'
		'////----////----////----////----////----////----////----////----////
		
		Dim RenameErrorFlag As Boolean
		Dim FileNumber As Integer
		Dim OldPercentComplete As Short
		Dim OpenErrorFlag As Boolean
		
		Try
			
			CloseAllFormsExcept(frmMain, 0)
			
			
			Dim Filename As String
			Filename = FolderAndFilename(CSDS1.SnapshotFolder, "SQPROOF.DBU")
			
			
			Dim DestinationFilename As String
			DestinationFilename = FolderAndFilename(CSDS1.SnapshotFolder, "SQPROOF.NEW")
			
			
			Dim message As String
			' Free space is checked only when AppDataFolder starts with a drive letter; any other
			' path skips the check.
			If Mid(AppDataFolder, 2, 1) = ":" Then
				Dim RequestedDiskSpace As Integer
				' Each record takes 516 bytes, the same record length opened below. Example:
				' 10,000 records need 5,160,000 bytes. Above about 4.16 million records the
				' Integer product overflows and the Catch reports it.
				RequestedDiskSpace = SnapshotDatabaseNRec4 * 516
				
				Dim DiskDrive As String
				DiskDrive = AppDataFolder.Substring(0, 1)
				
				Dim DiskSpaceAvailable As Single
				DiskSpaceAvailable = DiskFreeBytes(DiskDrive)
				
				If RequestedDiskSpace > DiskSpaceAvailable Then
					' Deleting the previous SQPROOF.DBU backup may free enough space, so the drive
					' is measured again before giving up.
					FileDelete(Filename, 8)
					DiskSpaceAvailable = DiskFreeBytes(DiskDrive)
					If RequestedDiskSpace > DiskSpaceAvailable Then
						message = "Not enough free disk space on drive " & DiskDrive & vbCrLf & vbCrLf & CStr(RequestedDiskSpace) & " bytes of disk space is needed." & vbCrLf & vbCrLf & CStr(DiskSpaceAvailable) & " bytes are available."
						MyMsgBoxExclamation(message)
						GoTo SnapDatabaseSortx_Exit
					End If
				End If
			End If
			'
			'   The calling procedure has already done the following two things to
			'   make the database available for sorting:
			'
			'     1.  Flush() all the data recorders associated with the database.
			'         This is done to physically empty their buffers and get the
			'         data recorders into a stable state for export to disk.  This
			'         is particularly important when callback routines are waiting
			'         for events to occur associated with Flush() so that some of
			'         the events can be processed during the flush.
			'
			'     2.  Closed the snapshot database (SnapDatabaseClose()).  All of
			'         the shared pointers have been nilled, and pointer counts have
			'         been adjusted accordingly.
			
			
			'Set up the user interface:
			
			LocalInProgress = New clsInProgress
			With LocalInProgress
				.SetCallingForm(OwnerForm)
				.FormCaption = "Sort Snapshot Database"
				.CancelButtonVisible = True
				.GaugeVisible = True
				.MakeModal = True
				.GaugeMaxValue = 100
				.GaugePercent = 0
				.IpMessage = "Part 1 of 2 -- Pointer sort..."
				.BeginForm()
			End With
			
			
			Dim IRec4 As Integer
			
			'This array stores pointers to the database data records.  The
			'array contains pointers for each database record.
			
			ReDim Fptr(SnapshotDatabaseNRec4)
			
			' Both arrays span 0 to N so that slot 0 can act as the list head.
			ReDim Bptr(SnapshotDatabaseNRec4)
			
			'If the sort of the pointer array has been canceled, give up.
			
			SortPointersFailed = False
			SnapSortPointers(SnapshotDatabaseNRec4)
			
			' A cancelled pointer sort leaves the database file untouched; only the in-memory
			' order is dropped.
			If LocalInProgress.IsCancelled Or SortPointersFailed Then
				GoTo SnapDatabaseSortx_Exit
			End If
			
			'Set up the user interface:
			
			With LocalInProgress
				' The copy pass below never checks IsCancelled, so the button is hidden rather
				' than left to be ignored.
				.CancelButtonVisible = False
				.GaugePercent = 0
				.IpMessage = "Part 2 of 2 -- Physical sort..."
			End With
			
			DoEvents()
			
			Call OpenFile(DestinationFilename, FileNumber, 1025, 516, OpenErrorFlag, 0)
			If OpenErrorFlag Then
				FileNumber = 0
				GoTo SnapDatabaseSortx_Exit
			End If
			
			Dim DeltaPercent As Single
			DeltaPercent = GetDeltaPercent(SnapshotDatabaseNRec4)
			
			
			Dim SnapshotSortRecord As SnapshotRecord
			Dim NewRecNum4 As Integer
			Dim PercentComplete As Short
			Dim i4 As Integer
			
			NewRecNum4 = 0
			' Start at the record after the head. The loop runs exactly N times, so it visits
			' every record once and never reads slot 0.
			i4 = Fptr(0)
			For IRec4 = 1 To SnapshotDatabaseNRec4
				
				LocalInProgress.TryDoEvents()
				
				'Read the next record (in sorted order) from the database.
				
				SnapshotSortRecord = SnapshotRecordRead(SnapDbFile, i4)
				
				'Only store this record in the new database if it isn't flagged
				'as a delete!
				
				If (SnapshotSortRecord.FlagMask And 4) = 0 Then
					
					'Write out this record to the sort file.
					
					NewRecNum4 = NewRecNum4 + 1
					' Only kept records are numbered, so the new file runs without gaps from 1 to
					' the kept count.
					Call WriteSnapshotRecord(FileNumber, SnapshotSortRecord, NewRecNum4)
					
				End If
				
				i4 = Fptr(i4)
				
				
				'Update "percent complete" thermometer.
				
				PercentComplete = IRec4 * DeltaPercent
				If PercentComplete <> OldPercentComplete Then
					OldPercentComplete = PercentComplete
					LocalInProgress.GaugePercent = PercentComplete
				End If
				
			Next IRec4
			
			
			'We are finished with the pointer lists - free them.
			
			ReDim Bptr(0)
			ReDim Fptr(0)
			
			Dim OldLastRecSorted4 As Integer = SnapLastRecSorted4
			Dim OldNRec4 As Integer = SnapshotDatabaseNRec4
			' Deleted records were not written, so the record count shrinks to what was written.
			SnapLastRecSorted4 = NewRecNum4
			
			SnapshotDatabaseNRec4 = NewRecNum4
			' The source must be closed before its file is renamed below.
			SnapDatabaseClose()
			FileClose(FileNumber)
			FileNumber = 0
			
			' Rename order matters here. The current file becomes the SQPROOF.DBU backup first,
			' which frees its name for the sorted file.
			FileRename(SnapDatabasePathname, Filename, RenameErrorFlag, 16)    '04 Oct 2007
			If Not RenameErrorFlag Then
				FileRename(DestinationFilename, SnapDatabasePathname, RenameErrorFlag, 0)
				If RenameErrorFlag Then
					Dim RestoreErrorFlag As Boolean
					FileRename(Filename, SnapDatabasePathname, RestoreErrorFlag, 0)
				End If
			End If
			If RenameErrorFlag Then
				SnapLastRecSorted4 = OldLastRecSorted4
				SnapshotDatabaseNRec4 = OldNRec4
				SnapDatabaseOpen()
				MyMsgBoxExclamation("Snapshot database could not be replaced by the sorted file.")
				GoTo SnapDatabaseSortx_Exit
			End If
			
			Call CsdsRegistryWrite()    '04 Oct 2007
			
			' Reopens under the original pathname, which now holds the sorted records.
			SnapDatabaseOpen()
			
			
			LocalInProgress.EndForm()
			' Cleared here so the exit block does not end the form a second time.
			LocalInProgress = Nothing
			
			If Not AutomaticFlag Then
				message = "Snapshot database is now sorted." & vbCrLf & vbCrLf & CStr(SnapLastRecSorted4) & " records."
				MyMsgBoxInfo(message)
			End If
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
' Reached on success, after every GoTo and after a caught exception.
SnapDatabaseSortx_Exit: 
		
		'Clean up the user interface.
		
		
		If FileNumber <> 0 Then
			FileClose(FileNumber)
		End If
		
		If Not LocalInProgress Is Nothing Then
			LocalInProgress.EndForm()
			LocalInProgress = Nothing
		End If
		
		MainHide(False)
		
	End Sub
	
	
	''' <summary>
	''' Sorts the links, not the records. Each stacked group is split around a reference record into
	''' three parts: records that sort before it, equal records placed right after it, and records
	''' that sort after it. Groups of one or none are never stacked, since they are already in
	''' place.
	''' </summary>
	Private Sub SnapSortPointers(ByVal INum4 As Integer)
		
		'////----////----////----////----////----////----////----////----////
		'
		' Sort the pointer array based on the contents of the handle list
		' in the database.  This goes through the entire handle list.  When
		' all the records are ordered by the first handle, they are ordered
		' by the second handle.  When all are ordered the the second handle,
		' they are ordered by the third handle.  This is continued until the
		' entire database is in sorted order.
		'
		' This procedure implements the Mergesort technique as described in:
		'
		'        Jon Bentley, Writing Efficient Programs, Chapter 1
		'
		'////----////----////----////----////----////----////----////----////
		
		Dim FalsePos4 As Boolean
		Dim N2 As Integer
		Dim DeltaPercent As Single
		Dim N1 As Integer
		Dim Gp As Integer
		Dim Gp1 As Integer
		Dim K As Integer
		Dim IRec4 As Integer
		Dim PointerInx As Integer
		Dim FirstGreater As Integer
		Dim FirstLess As Integer
		Dim PercentComplete As Short
		
		'First and last records of the "less" (1) and "greater" (2)
		'sub-groups found while comparing against the reference record.
		
		Dim FirstRec(2) As Integer
		Dim LastRec(2) As Integer
		
		Dim NewRef As Integer
		Dim NewTest As Integer
		Dim SortedCount As Integer
		Dim OldPercentComplete As Short
		Dim DidSwitch As Short
		
		'Variables used in the sort algorithm: the first record, the last
		'record and the number of records of each group still to be sorted.
		
		Dim RSP(50) As Integer
		Dim RFIRST(50) As Integer
		Dim RLAST(50) As Integer
		
		Dim RefRec As SnapshotRecord
		Dim TestRec As SnapshotRecord
		
		Dim L As Integer
		Dim NHandles As Integer
		
		'These are short handle list arrays used to store the data while
		'comparisons are being made.
		
		Dim ReferenceList(20) As Short
		Dim TestList(20) As Short
		
		Try
			
			'Initialize for the first sort.  The database records are divided
			'into two groups after the first sort.  These are then sorted and
			'the process repeats until all the database records are put into
			'sorted order.
			
			L = 1
			' The whole database is the first group. RSP holds its first record, RFIRST its last
			' record and RLAST its count.
			RSP(L) = 1
			RFIRST(L) = INum4
			RLAST(L) = INum4
			
			'Initialize the two pointer arrays for the entire database.
			'The foreward and backwards pointers are initialized to
			'reference the previous and the next record.  The first and
			'last points are special cases - they go back to the last
			'and the first recrods, respectively.  In essence, this sets
			'up a circular linked list out of the database.
			
			Gp = -1
			' Runs for 0 to INum4 inclusive. The two end links written here are overwritten just
			' below to close the circle.
			Do While Gp < INum4
				Gp = Gp + 1
				Fptr(Gp) = Gp + 1
				Bptr(Gp) = Gp - 1
			Loop
			
			Fptr(INum4) = 0
			Bptr(0) = INum4
			If INum4 < 2 Then L = 0 ' one record: nothing to sort
			
			
			'Set up the percent complete thermometer indicator.
			
			SortedCount = 0
			DeltaPercent = GetDeltaPercent(INum4)
			
			
			' Ends when the stack is empty or on cancel. After a cancel the links are only partly
			' ordered, and the caller discards them.
			Do While L >= 1 And Not LocalInProgress.IsCancelled
				
				LocalInProgress.TryDoEvents()
				
				
				'Update "Percent Complete" with the number of records sorted, so we
				'can put a thermometer bar on the screen showing how much longer
				'the routine has to run.
				
				PercentComplete = SortedCount * DeltaPercent
				If (PercentComplete <> OldPercentComplete) Then
					OldPercentComplete = PercentComplete
					LocalInProgress.GaugePercent = PercentComplete
				End If
				
				'Get the next sort group to be sorted into order.
				
				Gp1 = RSP(L)
				K = RFIRST(L)
				N2 = RLAST(L) \ 2
				' The popped count is added now, and the counts of sub-groups stacked later are
				' taken off again. SortedCount therefore tracks records that reached their final
				' place.
				SortedCount = SortedCount + RLAST(L)
				L = L - 1
				' Groups of 12 or more use the middle record as reference, so input that is
				' already sorted does not split off one record at a time. The swap below exchanges
				' the first and middle records in the list. It assumes they are not neighbours,
				' which N2 > 5 guarantees.
				If N2 > 5 Then
					'Move the reference record further into the array.
					
					IRec4 = Gp1
					
					For Gp = 1 To N2
						IRec4 = Fptr(IRec4)
					Next Gp
					NewRef = Fptr(IRec4)
					Bptr(NewRef) = Gp1
					
					PointerInx = Fptr(Gp1)
					Bptr(PointerInx) = IRec4
					Fptr(IRec4) = PointerInx
					Fptr(Gp1) = NewRef
					
					NewRef = Bptr(IRec4)
					Fptr(NewRef) = Gp1
					
					PointerInx = Bptr(Gp1)
					Fptr(PointerInx) = IRec4
					Bptr(IRec4) = PointerInx
					
					Bptr(Gp1) = NewRef
					Gp1 = IRec4
				End If
				
				'Read in the reference record.
				
				RefRec = SnapshotRecordRead(SnapDbFile, Gp1)
				Call SnapRecExtractHandleList(RefRec, NHandles, ReferenceList)
				
				IRec4 = Fptr(Gp1)
				FirstLess = 0
				FirstGreater = 0
				FalsePos4 = True
				
				Do While FalsePos4 And Not LocalInProgress.IsCancelled
					'Are we at the end of the chain of remaining database records?
					If IRec4 = K Then FalsePos4 = False
					' The next record is saved before relinking, because moving IRec4 rewrites
					' Fptr(IRec4). The end test above runs first so that the last record K is
					' still compared.
					NewTest = Fptr(IRec4)
					
					'Read the record to be compared to the reference record.
					
					TestRec = SnapshotRecordRead(SnapDbFile, IRec4)
					Call SnapRecExtractHandleList(TestRec, NHandles, TestList)
					
					
					DidSwitch = 0
					N1 = 0
					
					'This is the actual comparison routine.  It is written just like
					'the compare routine in the top-level interface to the database.
					
					Do While N1 < 20
						' Setting N1 to 4000 only breaks the loop. All 20 slots are compared; the
						' first differing slot decides, and a tie in all 20 counts as equal.
						N1 = N1 + 1
						
						If TestList(N1) < ReferenceList(N1) Then
							DidSwitch = 1
							N1 = 4000
							
						ElseIf TestList(N1) > ReferenceList(N1) Then 
							DidSwitch = -1
							N1 = 4000
						End If
					Loop 
					
					' The following records are sorted in ascending order.
					
					If DidSwitch = 1 Then
						
						'   The reference record is less than the test record, so leave the
						'   test record in the same physical location in the chain and value
						'   the reference record pointers in the chain around it so it is
						'   sorted behind the test record.
						
						FirstLess = FirstLess + 1
						' The test record sorts before the reference and is moved to just in front
						' of it. Each such record lands after the previous one, so the group runs
						' from FirstRec(1) to LastRec(1) in scan order.
						If FirstLess = 1 Then FirstRec(1) = IRec4
						LastRec(1) = IRec4
						
						Fptr(Bptr(IRec4)) = NewTest
						Bptr(NewTest) = Bptr(IRec4)
						Bptr(IRec4) = Bptr(Gp1)
						Fptr(Bptr(Gp1)) = IRec4
						Bptr(Gp1) = IRec4
						Fptr(IRec4) = Gp1
						
						' The following records are sorted in the same order.
						
					ElseIf DidSwitch = 0 Then 
						
						'      The reference record is equal to the test step record.  Pop the
						'      test record out of the chain around the reference record.  This
						'      causes it to be sorted after the reference record.
						
						Fptr(Bptr(IRec4)) = NewTest
						Bptr(NewTest) = Bptr(IRec4)
						Fptr(IRec4) = Fptr(Gp1)
						Fptr(Gp1) = IRec4
						Bptr(IRec4) = Gp1
						' Equal records leave the unsorted range for good; they belong to neither
						' sub-group.
						Bptr(Fptr(IRec4)) = IRec4
						
						' The test record follows the reference record.
						
					Else
						
						' Records that sort after the reference stay where they are. Once the
						' others move out, they form one run from FirstRec(2) to LastRec(2).
						FirstGreater = FirstGreater + 1
						If FirstGreater = 1 Then FirstRec(2) = IRec4
						LastRec(2) = IRec4
					End If
					
					IRec4 = NewTest
				Loop 
				
				'Put the sub-group start and reference pointers into the
				'array indicated for each sub-group.  The sub-group
				'reference record pointer is isolated from the others
				'which can then be sorted.
				
				
				If FirstLess >= FirstGreater Then
					
					' The larger sub-group is stacked first and the smaller on top, so the smaller
					' is sorted next. This keeps the stack depth near log2 of the record count,
					' well inside the 50 entries.
					If FirstLess > 1 Then
						
						'   Add sub-group pointers to the arrays used to save them.
						'   Add the subgroup reference record pointers to the array
						'   used to save them.
						
						L = L + 1
						RSP(L) = FirstRec(1)
						RFIRST(L) = LastRec(1)
						RLAST(L) = FirstLess
						
						SortedCount = SortedCount - FirstLess
						
						If FirstGreater > 1 Then
							
							L = L + 1
							RSP(L) = FirstRec(2)
							RFIRST(L) = LastRec(2)
							RLAST(L) = FirstGreater
							
							SortedCount = SortedCount - FirstGreater
						End If
					End If
					
				ElseIf FirstGreater > 1 Then 
					
					L = L + 1
					RSP(L) = FirstRec(2)
					RFIRST(L) = LastRec(2)
					RLAST(L) = FirstGreater
					
					SortedCount = SortedCount - FirstGreater
					
					If FirstLess > 1 Then
						
						L = L + 1
						RSP(L) = FirstRec(1)
						RFIRST(L) = LastRec(1)
						RLAST(L) = FirstLess
						SortedCount = SortedCount - FirstLess
					End If
				End If
				
			Loop 
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
			SortPointersFailed = True
		End Try
		
	End Sub
End Module
