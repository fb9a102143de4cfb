Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileSystem

Module SQDBRT2X
	
    Public Const SQDB_EXTENSION_DAT As String = ".DAT"
	Public Const SQDB_EXTENSION_PNA As String = ".PNA"
	
	Private SqdbDatabaseOpenFlag As Boolean
	Private SqdbFile As Integer
	Private SqdbIndexFile As Integer

    Private SqdbNRecNotSaved As Integer

    Public SqdbDatabaseName As String
	Public SqdbDatabaseNRec4 As Integer
	Public SqdbLastRecSorted4 As Integer
	
	
	''' <summary>
	''' OptionMask1 goes to the selector and OptionMask2 to SqdbDatabaseOpen. An empty name from the
	''' selector sets OpenErrorFlag.
	''' </summary>
	Public Sub SqdbDatabasePromptForThenOpen(ByVal OptionMask1 As Short, ByVal OptionMask2 As Short, ByRef ProcessAllFlag As Boolean, ByRef SelectedStartRecIndex4 As Integer, ByRef SelectedEndRecIndex4 As Integer, ByRef OpenErrorFlag As Boolean)
		Try 
            Dim DatabaseName As String = SQDBRT3X.SqdbDatabaseSelect(ProcessAllFlag, SelectedStartRecIndex4, SelectedEndRecIndex4, OptionMask1)

            If DatabaseName.Length <= 0 Then
                OpenErrorFlag = True
            Else
                SqdbDatabaseOpen(DatabaseName, OptionMask2, OpenErrorFlag)
            End If

		Catch ex As Exception
            Call ExceptionMessage(ex, "")
		End Try
	End Sub
	Public Sub SqdbDatabaseOpen(ByVal DatabaseName As String, ByVal OptionMask As Short, ByRef OpenErrorFlag As Boolean)
		'*** Opens Getin/Getout database file and permutation index file
		
        Dim CreatePERMIndexFileFlag As Boolean
        Dim FilesOpenFlag As Boolean
        Dim CurrentProgressPercent, PreviousProgressPercent As Short
        Dim DatabaseFilename As String
        Dim DatabaseVersion4 As Short
        Dim DeltaPercent As Single
        Dim IndexFilename As String
		Dim InvalidIndexFileFlag, InvertedDatabaseFlag As Boolean
		Dim iRec, LatestPermScanned As Integer
		Dim ShowPercentFlag As Boolean
		Dim ProgressBarFlag As Boolean
        Dim sMsg As String
        Dim SqdbRec As DatabaseCsdsX.SquaredbRecord

        Dim FormCurrent As Form = Form.ActiveForm

		OpenErrorFlag = False

        Try
			' Option bits used here: 128 shows a progress bar, 1 shows messages for a missing or
			' empty database, and 64 rejects an empty database.
			ProgressBarFlag = OptionMask And 128
			' Opening the name already open returns at once with OpenErrorFlag False. A different
			' name closes the current pair first.
			If SqdbDatabaseOpenFlag Then
				If DatabaseName = SqdbDatabaseName Then
					'*** Already open; do nothing
					Exit Sub
				Else
					Call SqdbDatabaseClose()
				End If
			End If
			
			DatabaseFilename = FolderAndFilename(GetoutFolder, DatabaseName + SQDB_EXTENSION_DAT)
			If Not ExistFile(DatabaseFilename) Then
				If OptionMask And 1 Then
					sMsg = "Getin/Getout database " & DatabaseName & " not found."
                    MyMsgBoxExclamation(sMsg)
				End If
				OpenErrorFlag = True
				Exit Sub
			End If
			
			' 270 is the byte total of the field layout read in
			' SqdbRecordReadByFileUnitAndRecIndex. The version is read only when at least one full
			' record exists.
			If FileLen(DatabaseFilename) >= 270 Then
				DatabaseVersion4 = DatabaseGetVersion(DatabaseFilename)
				' Negative versions and version 1 are accepted; any other version aborts the
				' program.
				If DatabaseVersion4 >= 0 And DatabaseVersion4 <> 1 And DatabaseVersion4 <> 1 Then
					OpenErrorFlag = True
					sMsg = DatabaseName & " database version is " & DatabaseVersion4 & "." & vbCrLf & vbCrLf & "This program requires version " & 1 & _
                        "." & vbCrLf & vbCrLf & "File = " & DatabaseFilename & vbCrLf & vbCrLf & "Contact Sam Rivers for assistance."
                    MyMsgBoxExclamation(sMsg)
					CsdsAbort()
					Exit Sub
				End If
			End If
			
			SqdbDatabaseNRec4 = 0
            OpenFile(DatabaseFilename, SqdbFile, 513, SQUAREDB_REC_LENGTH, OpenErrorFlag, 0)
			If OpenErrorFlag Then Exit Sub
			' Count is file length divided by record length, so a trailing partial record is
			' ignored.
			SqdbDatabaseNRec4 = LOF(SqdbFile) \ SQUAREDB_REC_LENGTH
			
			If (OptionMask And 64) And SqdbDatabaseNRec4 <= 0 Then
				If OptionMask And 1 Then
					sMsg = "Database " & DatabaseName & " is empty."
                    MyMsgBoxExclamation(sMsg)
				End If
				OpenErrorFlag = True
				FileClose(SqdbFile)
				Exit Sub
			End If
			
			'*** Now set up the permutation index
			CreatePERMIndexFileFlag = False
			
			IndexFilename = FolderAndFilename(GetoutFolder, DatabaseName + SQDB_EXTENSION_PNA)
			If Not ExistFile(IndexFilename) Then
				'*** PERM index file (DATABASENAME.PNA) does NOT exists; create it
				CreatePERMIndexFileFlag = True
			End If
			
            ' The .PNA file uses 4-byte records. Record 1 holds SqdbLastRecSorted4, and the perm
            ' of data record n is kept at record 20 + n.
            Call OpenFile(IndexFilename, SqdbIndexFile, 513, 4, OpenErrorFlag, 0)
			If OpenErrorFlag Then
				FileClose(SqdbFile)
				Exit Sub
			End If
			FilesOpenFlag = True
			
			If Not CreatePERMIndexFileFlag Then
				'*** Index file exists (it wasn't created here); check for validity
				Try 
					FileGet(SqdbIndexFile, SqdbLastRecSorted4, 1)
				Catch ex As Exception
					SqdbLastRecSorted4 = 0
				End Try
				
				' Rebuild when the file holds fewer perm slots than the stored sorted count
				' claims; e.g. a sorted count of 100 needs at least 120 four-byte records. Also
				' rebuild when the count is 0 but data exists, which is what an interrupted build
				' leaves.
				If LOF(SqdbIndexFile) \ 4 - 20 < SqdbLastRecSorted4 Then
					CreatePERMIndexFileFlag = True
				ElseIf SqdbLastRecSorted4 = 0 And SqdbDatabaseNRec4 > 0 Then 
					CreatePERMIndexFileFlag = True
				End If
			End If
			
			' An empty database gets no index build.
			If SqdbDatabaseNRec4 <= 0 Then
				CreatePERMIndexFileFlag = False
			End If
			
			If CreatePERMIndexFileFlag Then
				' Feedback is given only above 50 records. Without a progress bar the form is
				' disabled and a message shown instead. The abort flag is cleared so a stale value
				' cannot stop the loop.
				ShowPercentFlag = SqdbDatabaseNRec4 > 50
				If ShowPercentFlag Then
					If ProgressBarFlag Then
						Call MainInProgressBegin("Creating index file for database " & DatabaseName, "Abort creating index file (and exit program)")
						PreviousProgressPercent = 0
						DeltaPercent = GetDeltaPercent(SqdbDatabaseNRec4)
					Else
                        If FormCurrent IsNot Nothing Then FormCurrent.Enabled = False
                        sMsg = "Index file for database " & DatabaseName & " will be created."
                        MyMsgBoxInfo(sMsg)
						MainProcessAbortFlag = False
					End If
				End If
				' Record 1 is zeroed before the scan and gets the real count only after it. A
				' build that stops midway is therefore redone on the next open.
				SqdbLastRecSorted4 = 0
                FilePut(SqdbIndexFile, SqdbLastRecSorted4, 1)
				LatestPermScanned = 0
				' InvertedDatabaseFlag stays true while live perms do not decrease. The sorted
				' prefix ends at the last live record before the first drop. Deleted records skip
				' the comparison but still get their perm slot. Example: perms 3,0,5,4,7 give
				' SqdbLastRecSorted4 = 3.
				InvertedDatabaseFlag = True
				InvalidIndexFileFlag = False
				iRec = 0
				Do While iRec < SqdbDatabaseNRec4 And Not MainProcessAbortFlag
                    iRec += 1
                    SqdbRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, iRec)
                    FilePut(SqdbIndexFile, SqdbRec.Perm, 20 + iRec)
                    If Not SqdbRecordIsDeleted(SqdbRec) Then
                        If SqdbRec.Perm >= LatestPermScanned Then
                            LatestPermScanned = SqdbRec.Perm
                            If InvertedDatabaseFlag Then SqdbLastRecSorted4 = iRec
                        Else
                            InvertedDatabaseFlag = False
                        End If
                    End If
                    If ShowPercentFlag Then
                        If ProgressBarFlag Then
                            ' The percent is recomputed for each record but reported only when its
                            ' whole-number value changes.
                            CurrentProgressPercent = Convert.ToInt16(iRec * DeltaPercent)
                            If CurrentProgressPercent <> PreviousProgressPercent Then
                                PreviousProgressPercent = CurrentProgressPercent
                                Call MainInProgressPercent(CurrentProgressPercent)
                            End If
                        End If
                    End If
				Loop 
				
                FilePut(SqdbIndexFile, SqdbLastRecSorted4, 1)
                If ShowPercentFlag Then
					If ProgressBarFlag Then
						Call MainInProgressEnd()
						' Aborting from the progress dialog deletes the partial index and aborts
						' the program.
						If MainProcessAbortFlag Then
							FileClose(SqdbIndexFile)
                            Call FileDelete(IndexFilename, 0)
							Call CsdsAbort()
							Exit Sub
						End If
					Else
                        sMsg = "Creation of " + DatabaseName + " index file is complete."
                        MyMsgBoxInfo(sMsg)
                        If FormCurrent IsNot Nothing Then FormCurrent.Enabled = True
                    End If
				End If
			End If

            FormCurrent = Nothing
			
			If SqdbLastRecSorted4 = 0 And SqdbDatabaseNRec4 > 1 Then
                sMsg = "WARNING:  Getin/Getout database " & DatabaseName & " has no sorted records." & vbCrLf & vbCrLf & "This database should be sorted as soon as possible."
                MyMsgBoxInfo(sMsg)
            End If
			
            ' Re-read the header so SqdbLastRecSorted4 matches the disk. A failed read counts as
            ' no sorted records.
            Try 
                FileGet(SqdbIndexFile, SqdbLastRecSorted4, 1)
            Catch ex As Exception
                SqdbLastRecSorted4 = 0
            End Try

            SqdbDatabaseName = DatabaseName
			SqdbDatabaseOpenFlag = True
			
			SqdbNRecNotSaved = 0
			OpenErrorFlag = False
			
		Catch ex As Exception 
            Call ExceptionMessage(ex, "Database = " & DatabaseName)
            OpenErrorFlag = True
            If FilesOpenFlag Then
                FileClose(SqdbFile)
                FileClose(SqdbIndexFile)
            End If
		End Try
	End Sub
	Private Sub SqdbDatabaseFlush()
		'*** Closes database file and reopens it to update disk version

        Dim Filename As String
		Dim OpenErrorFlag As Boolean
		
        Try 
			FileClose(SqdbFile)
			Filename = FolderAndFilename(GetoutFolder, SqdbDatabaseName + SQDB_EXTENSION_DAT)
			OpenFile(Filename, SqdbFile, 1, SQUAREDB_REC_LENGTH, OpenErrorFlag, 0)
		Catch ex As Exception 
            Call ExceptionMessage(ex, "")
            Exit Sub
		End Try
	End Sub
	Public Sub SqdbDatabaseClose()
		'*** Closes GeTables Getin/Getout database file
		
		Try 
			If SqdbDatabaseOpenFlag Then
				FileClose(SqdbFile)
				FileClose(SqdbIndexFile)
				SqdbDatabaseOpenFlag = False
			End If
		Catch ex As Exception 
            Call ExceptionMessage(ex, "")
            Exit Sub
		End Try
	End Sub
	''' <summary>
	''' Counts live entries for PermNumber4. The sorted prefix is searched with SqdbLocRange, then
	''' every record after it is scanned, since appended or reordered records lie beyond the prefix.
	''' MaxLevelIndex &lt;= 0 disables the level filter.
	''' </summary>
	Public Sub SqdbCountNRecForPerm(ByVal PermNumber4 As Integer, ByRef Count As Integer, ByVal MaxLevelIndex As Integer)
		' *** Returns number of entries excluding deleted for specified perm
		
		Dim SqdbRec As DatabaseCsdsX.SquaredbRecord
		Dim Rec14, Rec24 As Integer
		Dim RecIndex4, RecLevelIndex As Integer
		Dim Start As Integer
		
		Try 
			Count = 0
            Call SqdbLocRange(PermNumber4, Rec14, Rec24)
			If Rec14 > 0 Then
				For RecIndex4 = Rec14 To Rec24
                    SqdbRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, RecIndex4)
                    ' The located range can include deleted perm-0 records between matches, so the
                    ' perm is checked again.
                    If SqdbRec.Perm = PermNumber4 Then
                        If Not SqdbRecordIsDeleted(SqdbRec) Then
                            If MaxLevelIndex <= 0 Then
                                Count += 1
                            Else
                                RecLevelIndex = LevelIndexFromLevelStr(SqdbRec.LevelStr)
                                If RecLevelIndex <= MaxLevelIndex Then
                                    Count += 1
                                End If
                            End If
                        End If
                    End If
				Next 
			End If
			
			Start = SqdbLastRecSorted4 + 1
			For RecIndex4 = Start To SqdbDatabaseNRec4
                SqdbRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, RecIndex4)
                If SqdbRec.Perm = PermNumber4 Then
                    If Not SqdbRecordIsDeleted(SqdbRec) Then
                        If MaxLevelIndex <= 0 Then
                            Count += 1
                        Else
                            RecLevelIndex = LevelIndexFromLevelStr(SqdbRec.LevelStr)
                            If RecLevelIndex <= MaxLevelIndex Then
                                Count += 1
                            End If
                        End If
                    End If
                End If
			Next 
		Catch ex As Exception 
            Call ExceptionMessage(ex, "")
            Exit Sub
		End Try
	End Sub
	''' <summary>
	''' Reads the key from the data record itself, not from the .PNA copy.
	''' </summary>
	Private Sub SqdbGetLocPermKey(ByVal PassedRecIndex4 As Integer, ByRef ReturnedKey4 As Integer)
		ReturnedKey4 = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, PassedRecIndex4).Perm
	End Sub
	Public Function SqdbRecordInitialize() As DatabaseCsdsX.SquaredbRecord
		'*** Returns a disk record initialized for GeTables Getin/Getout database
		
        Dim SqdbRec As DatabaseCsdsX.SquaredbRecord = Nothing
        SqdbRec.Initialize()
		
		Try 
			SqdbRec.Version = -511
			SqdbRec.UserId = 0
			SqdbRec.Perm = 0
			SqdbRec.FlagMask = 0
			SqdbRec.DayUsed = 0
			SqdbRec.MonthUsed = 0
			SqdbRec.YearUsed = 0
			SqdbRec.UseCount = 0
			SqdbRec.ShortUseCount = 0
			SqdbRec.LevelStr = ""
			SqdbRec.LastLevelUsed = ""
			SqdbRec.AText = ""
			SqdbRec.MasterUniqueId = 0
			SqdbRec.Unused = 0
			
            For i As Integer = 1 To 18
				SqdbRec.Handl(i) = 0
			Next 
			
		Catch ex As Exception 
            Call ExceptionMessage(ex, "")
		End Try
        Return SqdbRec
    End Function
	''' <summary>
	''' Binary search over the sorted prefix of the data file (records 1 to SqdbLastRecSorted4), run
	''' in two passes. Pass 1 finds the first record holding PermToFind4 and pass 2 finds the last.
	''' Both results stay -1 when there is no sorted prefix or the perm is absent. Example: sorted
	''' perms 2,5,5,5,9 with PermToFind4 = 5 give StartRec4 = 2 and EndRec4 = 4.
	''' </summary>
	Public Sub SqdbLocRange(ByVal PermToFind4 As Integer, ByRef StartRec4 As Integer, ByRef EndRec4 As Integer)
		' *** Locates start and end range of PermToFind in database
		' *** Each is relative to one
		
		Dim Key4Lo, Key4Md, Key4Hi As Integer
		Dim RecMd4, Recor4Lo, RecOR4Hi As Integer
        Dim ActualRecMd4, ActualRecord4Lo, CodedBoundary As Integer
        Dim SqdbRec As DatabaseCsdsX.SquaredbRecord

        Try 
			StartRec4 = -1
			EndRec4 = -1
			If SqdbLastRecSorted4 <= 0 Then Exit Sub
            Recor4Lo = 1
            RecOR4Hi = SqdbLastRecSorted4
            Call SqdbGetLocPermKey(Recor4Lo, Key4Lo)
            Call SqdbGetLocPermKey(RecOR4Hi, Key4Hi)
            ' Pass 1 lowers CodedBoundary whenever it lands on a key above the target. Pass 2 then
            ' starts from that tighter upper bound instead of the whole prefix.
            CodedBoundary = RecOR4Hi
            For i As Integer = 1 To 2
                If i = 2 Then RecOR4Hi = CodedBoundary
                Dim Continue2Flag As Boolean = True
                Do While Continue2Flag
                    ' Keys of zero or less are deleted records and can sit anywhere in the prefix.
                    ' Both bounds are moved inward to a live key before each step.
                    Do While Key4Lo <= 0
                        Recor4Lo = Recor4Lo + 1
                        Call SqdbGetLocPermKey(Recor4Lo, Key4Lo)
                    Loop
                    Do While Key4Hi <= 0
                        RecOR4Hi = RecOR4Hi - 1
                        Call SqdbGetLocPermKey(RecOR4Hi, Key4Hi)
                    Loop 
                    ' Pass 1 rounds the midpoint down so the upper bound closes onto the first
                    ' match. Pass 2 rounds up so the lower bound closes onto the last match.
                    ' Rounding the same way in both passes would stall once the bounds are
                    ' adjacent.
                    If i = 1 Then
                        RecMd4 = (RecOR4Hi + Recor4Lo) \ 2
                    Else
                        RecMd4 = (RecOR4Hi + Recor4Lo + 1) \ 2
                    End If
                    Call SqdbGetLocPermKey(RecMd4, Key4Md)
                    If Recor4Lo >= RecOR4Hi Then
                        Continue2Flag = False
                    Else
                        If Key4Md > 0 AndAlso (Key4Md < Key4Lo Or Key4Md > Key4Hi) Then
                            SqdbRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, RecMd4)
                            Key4Md = SqdbRec.Perm
                        End If
                        ' A deleted midpoint is replaced by the nearest live key inside the
                        ' bounds. Pass 1 looks downward first and pass 2 looks upward first. If
                        ' neither direction has one, the search ends.
                        If Key4Md <= 0 Then
                            ActualRecMd4 = RecMd4
                            ActualRecord4Lo = Key4Md
                            If i = 1 Then
                                Do While ActualRecord4Lo <= 0 And ActualRecMd4 > Recor4Lo
                                    ActualRecMd4 -= 1
                                    Call SqdbGetLocPermKey(ActualRecMd4, ActualRecord4Lo)
                                Loop 
                                If ActualRecord4Lo <= 0 Then
                                    ActualRecMd4 = RecMd4
                                    ActualRecord4Lo = Key4Md
                                    Do While ActualRecord4Lo <= 0 And ActualRecMd4 < RecOR4Hi
                                        ActualRecMd4 += 1
                                        Call SqdbGetLocPermKey(ActualRecMd4, ActualRecord4Lo)
                                    Loop 
                                    If ActualRecord4Lo <= 0 Then Continue2Flag = False
                                End If
                            Else
                                Do While ActualRecord4Lo <= 0 And ActualRecMd4 < RecOR4Hi
                                    ActualRecMd4 += 1
                                    Call SqdbGetLocPermKey(ActualRecMd4, ActualRecord4Lo)
                                Loop
                                If ActualRecord4Lo <= 0 Then
                                    ActualRecMd4 = RecMd4
                                    ActualRecord4Lo = Key4Md
                                    Do While ActualRecord4Lo <= 0 And ActualRecMd4 > Recor4Lo
                                        ActualRecMd4 -= 1
                                        Call SqdbGetLocPermKey(ActualRecMd4, ActualRecord4Lo)
                                    Loop 
                                    If ActualRecord4Lo <= 0 Then Continue2Flag = False
                                End If
                            End If
                            RecMd4 = ActualRecMd4
                            Key4Md = ActualRecord4Lo
                        End If
                        If i = 1 Then
                            If Key4Md < PermToFind4 Then
                                Recor4Lo = RecMd4
                                Key4Lo = 0
                                Do While Key4Lo <= 0
                                    Recor4Lo += 1
                                    Call SqdbGetLocPermKey(Recor4Lo, Key4Lo)
                                Loop 
                            Else
                                RecOR4Hi = RecMd4
                                Call SqdbGetLocPermKey(RecOR4Hi, Key4Hi)
                                If Key4Md > PermToFind4 Then CodedBoundary = RecOR4Hi
                            End If
                        Else
                            If Key4Md > PermToFind4 Then
                                RecOR4Hi = RecMd4
                                Key4Hi = 0
                                Do While Key4Hi <= 0
                                    RecOR4Hi -= 1
                                    Call SqdbGetLocPermKey(RecOR4Hi, Key4Hi)
                                Loop 
                            Else
                                Recor4Lo = RecMd4
                                Call SqdbGetLocPermKey(Recor4Lo, Key4Lo)
                            End If
                        End If
                    End If
                Loop
                ' On convergence RecMd4 is the boundary record. If its key is not the target, the
                ' perm is absent.
                If PermToFind4 <> Key4Md Then Exit Sub
                If i = 1 Then
                    StartRec4 = RecMd4
                Else
                    EndRec4 = RecMd4
                End If
            Next 
		Catch ex As Exception 
            Call ExceptionMessage(ex, "")
            Exit Sub
		End Try
	End Sub
	''' <summary>
	''' A record counts as deleted when its perm is 0 or bit 0 of FlagMask is set. Records from
	''' SqdbRecordInitialize therefore read as deleted.
	''' </summary>
	Public Function SqdbRecordIsDeleted(ByRef SqdbRec As DatabaseCsdsX.SquaredbRecord) As Boolean
		'*** Returns True if record is marked as deleted
		
		If SqdbRec.Perm = 0 Then
			SqdbRecordIsDeleted = True
		ElseIf SqdbRec.FlagMask And 1 Then 
			SqdbRecordIsDeleted = True
		Else
			SqdbRecordIsDeleted = False
		End If
	End Function

    Public Function SqdbRecordReadByRecIndex(ByVal IRec4 As Integer) As DatabaseCsdsX.SquaredbRecord
        '*** Read record IRec from GETABLES Getin/Getout database
        '*** If record number is illegal, returns with record variable
        '*** initialized

        Dim SqdbRec As DatabaseCsdsX.SquaredbRecord = Nothing
        SqdbRec.Initialize()

        Try
            If Not SqdbDatabaseOpenFlag Then
                Dim MsgData As String = "SqdbRecordReadByRecIndex" & vbCrLf & vbCrLf & "Getin/Getout database is not open" & vbCrLf & vbCrLf & "IRec4 = " & IRec4
                MsgBox(MsgData)
                Return SqdbRec
            End If
            ' Out-of-range indexes return an initialized record, whose perm of 0 makes it read as
            ' deleted.
            If IRec4 < 1 Or IRec4 > SqdbDatabaseNRec4 Then
                SqdbRec = SqdbRecordInitialize()
            Else
                SqdbRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, IRec4)
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        Return SqdbRec
    End Function

    ''' <summary>
    ''' IRec4 may be one past the end, which appends. An append grows the count but leaves the
    ''' sorted prefix alone, so the new record is found only by the tail scan in
    ''' SqdbCountNRecForPerm. Overwriting a live record with a perm out of order with its neighbours
    ''' cuts the prefix to IRec4 - 1 and saves it in record 1. Example: with a 10-record prefix,
    ''' writing record 6 with a perm below record 5's makes the prefix 5.
    ''' </summary>
    Public Sub SqdbRecordWriteByRecIndex(ByVal IRec4 As Integer, ByRef SqdbRec As DatabaseCsdsX.SquaredbRecord)
		'*** Writes SqdbRec to record number IRec in GeTables Getin/Getout database
		'*** If illegal record is passed, gives warning
		
		Dim InOrderFlag As Boolean
		Dim sMsg As String

        Try
			If IRec4 < 1 Or IRec4 > SqdbDatabaseNRec4 + 1 Then
				sMsg = "SqdbRecordWriteByRecIndex IRec4 OOR = " & IRec4
                MyMsgBoxExclamation(sMsg)
				Exit Sub
			End If
			
			' Converting first stops the write before anything is stored when the use count is out of range.
			Dim ShortUseCount16 As Short = Convert.ToInt16(SqdbRec.ShortUseCount)
			SqdbRecordWriteByFileUnitAndRecIndex(SqdbFile, SqdbRec, IRec4)
            FilePut(SqdbIndexFile, SqdbRec.Perm, 20 + IRec4)
			If IRec4 = SqdbDatabaseNRec4 + 1 Then
				SqdbDatabaseNRec4 += 1
            ElseIf Not SqdbRecordIsDeleted(SqdbRec) Then

                InOrderFlag = True
                If IRec4 > 1 Then
                    Dim PrevRec As DatabaseCsdsX.SquaredbRecord
                    Dim PrevRec4 As Integer = IRec4
                    Do
                        PrevRec4 -= 1
                        PrevRec = SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, PrevRec4)
                    Loop While PrevRec4 > 1 AndAlso SqdbRecordIsDeleted(PrevRec)
                    If Not SqdbRecordIsDeleted(PrevRec) AndAlso PrevRec.Perm > SqdbRec.Perm Then InOrderFlag = False
                End If
                ' The next neighbour matters only while it is inside the sorted prefix.
                If InOrderFlag And IRec4 < SqdbLastRecSorted4 Then
                    If SqdbRecordReadByFileUnitAndRecIndex(SqdbFile, IRec4 + 1).Perm < SqdbRec.Perm Then InOrderFlag = False
                End If
                If Not InOrderFlag And IRec4 - 1 < SqdbLastRecSorted4 Then
                    SqdbLastRecSorted4 = IRec4 - 1
                    FilePut(SqdbIndexFile, SqdbLastRecSorted4, 1)
                End If
            End If
            ' Every fifth write closes and reopens the data file; the .PNA file is not reopened.
            SqdbNRecNotSaved += 1
            If SqdbNRecNotSaved >= 5 Then
                Call SqdbDatabaseFlush()
                SqdbNRecNotSaved = 0
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Field order and widths must match SqdbRecordWriteByFileUnitAndRecIndex byte for byte. The
    ''' layout is 20 bytes of numbers, two 4-byte strings, 36 bytes of Handl, 200 bytes of AText,
    ''' then 4 and 2 bytes, which totals 270. The sanity check fires when the total differs from
    ''' SQUAREDB_REC_LENGTH.
    ''' </summary>
    Public Function SqdbRecordReadByFileUnitAndRecIndex(ByVal FileUnit As Integer, ByVal IRec As Integer) As DatabaseCsdsX.SquaredbRecord
        Dim i As Integer

        Dim RecLoc As Integer
        Dim RecByteArray As Byte() = New Byte(SQUAREDB_REC_LENGTH - 1) {}

        Dim SqdbRec As DatabaseCsdsX.SquaredbRecord = Nothing
        SqdbRec.Initialize()

        Try
            WrapperFileGet(FileUnit, RecByteArray, IRec)
            RecLoc = 0
            SqdbRec.Version = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.UserId = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.Perm = ByteArrayExtractInt32Advance(RecByteArray, RecLoc)
            SqdbRec.FlagMask = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.DayUsed = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.MonthUsed = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.YearUsed = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.UseCount = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.ShortUseCount = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            SqdbRec.LevelStr = ByteArrayExtractStringAdvance(RecByteArray, RecLoc, 4)
            SqdbRec.LastLevelUsed = ByteArrayExtractStringAdvance(RecByteArray, RecLoc, 4)
            For i = 1 To 18
                SqdbRec.Handl(i) = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)
            Next i
            ' AText is trimmed on read, so leading and trailing spaces do not survive a round
            ' trip.
            SqdbRec.AText = ByteArrayExtractStringAdvance(RecByteArray, RecLoc, 200).Trim
            SqdbRec.MasterUniqueId = ByteArrayExtractInt32Advance(RecByteArray, RecLoc)
            SqdbRec.Unused = ByteArrayExtractInt16Advance(RecByteArray, RecLoc)

            If RecLoc <> SQUAREDB_REC_LENGTH Then CsdsMsgBoxSanityCheck("SqdbRecordReadByFileUnitAndRecIndex", RecLoc, SQUAREDB_REC_LENGTH)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        Return SqdbRec
    End Function

    Public Sub SqdbRecordWriteByFileUnitAndRecIndex(ByVal FileUnit As Integer, ByVal SquaredbRec As DatabaseCsdsX.SquaredbRecord, ByVal IRec As Integer)
		' *** Writes database record SquaredbRec into record number IRec of device #FileUnit
        Dim i As Integer

        Dim RecLoc As Integer
        Dim RecByteArray As Byte() = New Byte(SQUAREDB_REC_LENGTH - 1) {}

        Try
			If IRec < 1 Then
				MsgBox("SqdbRecordWriteByFileUnitAndRecIndex - IRec=" & IRec)
				Exit Sub
			End If
			
			For i = 0 To SQUAREDB_REC_LENGTH - 1
				RecByteArray(i) = 0
			Next 
			
			RecLoc = 0
			Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.Version)

            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.UserId)
            Call ByteArrayInsertInt32Advance(RecByteArray, RecLoc, SquaredbRec.Perm)
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.FlagMask)

            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.DayUsed)
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.MonthUsed)
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.YearUsed)
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.UseCount)
            ' Convert.ToInt16 throws OverflowException outside -32768..32767. The catch reports it
            ' and nothing is written.
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, Convert.ToInt16(SquaredbRec.ShortUseCount))
            Call ByteArrayInsertStringAdvance(RecByteArray, RecLoc, SquaredbRec.LevelStr, 4)
            Call ByteArrayInsertStringAdvance(RecByteArray, RecLoc, SquaredbRec.LastLevelUsed, 4)
            For i = 1 To 18
                Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.Handl(i))
            Next

            Call ByteArrayInsertStringAdvance(RecByteArray, RecLoc, SquaredbRec.AText, 200)

            Call ByteArrayInsertInt32Advance(RecByteArray, RecLoc, SquaredbRec.MasterUniqueId)
            Call ByteArrayInsertInt16Advance(RecByteArray, RecLoc, SquaredbRec.Unused)

            FilePut(FileUnit, RecByteArray, IRec)

            ' This check runs after FilePut, so a layout mismatch is reported only after the bytes
            ' are on disk.
            If RecLoc <> SQUAREDB_REC_LENGTH Then CsdsMsgBoxSanityCheck("SqdbRecordWriteByFileUnitAndRecIndex", RecLoc, SQUAREDB_REC_LENGTH)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

End Module
