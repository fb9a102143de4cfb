Option Strict On

''' <summary>
''' Snapshot database access. The file holds fixed 516-byte records, numbered from 1. The record
''' count and how far the records are sorted are kept in the registry between runs, so a full scan
''' is needed only when they no longer match the file.
''' </summary>
Module SnapDbRout

    '==================================================================
    Public SnapshotDatabaseNRec4 As Int32   ' shows how many snapshot records are in the file
    ''' <summary>
    ''' Records 1 through this value are in ascending handle-list order. A value of 0 or less, or
    ''' more than the record count, forces a rescan on open.
    ''' </summary>
    Public SnapLastRecSorted4 As Int32      ' shows the last snapshot database record that was sorted
    Public SnapLastRecProcessed4 As Int32   ' shows the last snapshot database record that was processed (written out)

    Public SnapDbFile As Integer            ' the actual SnapshotDatabase file number
    Private SnapWriteFailed As Boolean = False  ' set when the last WriteSnapshotRecord call did not write its record

    Const REG_SNAP_SHOULD_BE_NREC As String = "SnapShouldBeNRec"
    Const REG_SNAP_LAST_REC_PROCESSSED As String = "SnapLastRecProcessed"
    Const REG_SNAP_LAST_REC_SORTED As String = "SnapLastRecSorted"
    '==================================================================

    Public Sub SnapDatabaseOpen()

        'Opens the snapshot database.  See explanations in AmlDatabaseOpen().

        Try
            ' always call snapdatabaseopen, even if the global it is supposed to open is already set!

            SnapDatabasePathname = FolderAndFilename(SnapshotFolder, "SQPROOF.DB")

            Dim DatabaseVersion4 As Int16
            DatabaseVersion4 = CsdsMisc2X.DatabaseGetVersion(SnapDatabasePathname)
            ' A return of -2 leaves at once, with no message. Any other negative value goes on to
            ' the upgrade and the open.
            If DatabaseVersion4 = -2 Then
                Exit Sub
            ElseIf DatabaseVersion4 >= 0 _
            AndAlso DatabaseVersion4 <> 2 _
            AndAlso DatabaseVersion4 <> 2 Then
                Dim S As String = "Snapshot database version is " & CStr(DatabaseVersion4) & ".  " & vbCrLf & vbCrLf & _
                                   "This program requires version " & CStr(2) & ".  " & vbCrLf & vbCrLf & _
                                   "File = " & SnapDatabasePathname & vbCrLf & vbCrLf & _
                                   "Contact Sam Fielding for assistance."
                MyMsgBoxExclamation(S)
                CsdsAbort()
                Exit Sub
            End If

            SnapshotDatabaseUpgrade()
            SnapDatabaseCreate()
            Dim OpenErrorFlag As Boolean
            OpenFile(SnapDatabasePathname, SnapDbFile, 1, 516, OpenErrorFlag, 0)
            If OpenErrorFlag Then Exit Sub

            ' Integer division drops a partial trailing record. For example, 1040 bytes gives 2
            ' records.
            SnapshotDatabaseNRec4 = Convert.ToInt32(LOF(SnapDbFile) \ 516)
            If SnapshotDatabaseNRec4 <= 0 Then
                Dim S As String = "Snapshot database is too small." & vbCrLf & vbCrLf & SnapDatabasePathname
                MyMsgBox2NoReturn(S, _
                                  MsgBoxStyle.Exclamation, _
                                  "File Error", _
                                  MMB2.ME, 1, 0, 0, "", "", "")
                MainAbortProgramFlag = True
                Exit Sub
            End If

            Dim NRecShouldBe As Int32 = RegistryReadInt32(REG_SNAP_SHOULD_BE_NREC, 0)

            ' With no saved value, every existing record counts as processed.
            SnapLastRecProcessed4 = RegistryReadInt32(REG_SNAP_LAST_REC_PROCESSSED, SnapshotDatabaseNRec4)
            SnapLastRecSorted4 = RegistryReadInt32(REG_SNAP_LAST_REC_SORTED, 0)

            ' Rescan if the saved sorted count is out of range, or if the file length differs from
            ' the count saved at the last close, for example because records were added without a
            ' clean close.
            If SnapLastRecSorted4 <= 0 _
            Or SnapLastRecSorted4 > SnapshotDatabaseNRec4 _
            Or SnapshotDatabaseNRec4 <> NRecShouldBe Then
                Dim HandleArray8(20) As Int16
                Dim NHandles4 As Int32

                ' Check the database to see how long the sequence runs and that it is sorted properly

                MainInProgressBegin("Scanning snapshot database", "Abort scanning snapshot database (and exit program)")
                SnapLastRecSorted4 = 0
                Dim RecordsStillSorted As Boolean = True

                Dim LastPercent As Int16 = 0

                Dim DeltaPercent As Single = GetDeltaPercent(SnapshotDatabaseNRec4)

                Dim M, I2 As Integer
                Dim Percent As Int16

                Dim SnapshotRec As DatabaseCsdsX.SnapshotRecord
                Dim HandleArrayLast8(20) As Int16
                Dim Cmp16 As Int16

                M = 0
                ' The scan stops at the first record that breaks ascending order. Only the leading
                ' sorted run is counted.
                Do While M < SnapshotDatabaseNRec4 And RecordsStillSorted And (Not MainProcessAbortFlag)

                    M += 1
                    SnapshotRec = SnapshotRecordRead(SnapDbFile, M)
                    SnapRecExtractHandleList(SnapshotRec, NHandles4, HandleArray8)

                    If M = 1 Then
                        SnapLastRecSorted4 = 1
                        For I2 = 1 To 20
                            HandleArrayLast8(I2) = HandleArray8(I2)
                        Next I2
                    Else
                        ' Compare the two 20-entry handle lists element by element, like words in
                        ' a dictionary. The first differing entry decides: 1 means the current
                        ' list is smaller than the previous one, so the order is broken. Equal
                        ' lists count as sorted.
                        Cmp16 = 0
                        I2 = 0
                        Do While I2 < 20
                            I2 += 1
                            If HandleArray8(I2) < HandleArrayLast8(I2) Then
                                Cmp16 = 1
                                I2 = 20
                            ElseIf HandleArray8(I2) > HandleArrayLast8(I2) Then
                                Cmp16 = -1
                                I2 = 20
                            End If
                        Loop
                        If Cmp16 > 0 Then
                            RecordsStillSorted = False
                        Else
                            SnapLastRecSorted4 = M
                            For I2 = 1 To 20
                                HandleArrayLast8(I2) = HandleArray8(I2)
                            Next I2
                        End If
                    End If

                    ' Redraw the progress bar only when the whole percent changes, not on every
                    ' record.
                    Percent = Convert.ToInt16(M * DeltaPercent)
                    If Percent <> LastPercent Then
                        LastPercent = Percent
                        MainInProgressPercent(Percent)
                    End If
                Loop
                MainInProgressEnd()

                If MainProcessAbortFlag Then
                    ' A zero sorted count fails the range check above. A partial scan is therefore
                    ' never taken as the sorted length.
                    SnapLastRecSorted4 = 0
                    CsdsAbort()      ' user wants to quit
                End If

            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' A missing or empty SQPROOF.DB (which the open would refuse as too small) becomes the
    ''' plainest one it takes: one record of version 2 whose first record gives the file's version
    ''' word, with one handle (1469, nobody) so that it reads as valid, not deleted so that a sort
    ''' keeps it, and no dancers so that no call ever matches it.
    ''' </summary>
    Private Sub SnapDatabaseCreate()
        Try
            If System.IO.File.Exists(SnapDatabasePathname) AndAlso New System.IO.FileInfo(SnapDatabasePathname).Length >= DatabaseCsdsX.LEN_SNAPSHOT_RECORD Then Exit Sub
            Dim Rec As New DatabaseCsdsX.SnapshotRecord
            Rec.Initialize()
            Rec.Version = -510S
            Rec.NHandl = 1S
            Rec.HandleArray(1) = 1469S
            Rec.NMirHandl = -1S
            Rec.UnusedOne = "" : Rec.Tag = ""
            Rec.TLM = Format(Now, "yyyy-MM-dd")
            Dim FileUnit As Integer
            Dim OpenErrorFlag As Boolean
            OpenFile(SnapDatabasePathname, FileUnit, 1 Or &H400, DatabaseCsdsX.LEN_SNAPSHOT_RECORD, OpenErrorFlag, 0)
            If OpenErrorFlag Then Exit Sub
            WriteSnapshotRecord(FileUnit, Rec, 1)
            FileClose(FileUnit)
        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try
    End Sub

    Public Sub SnapDatabaseClose()

        ' Closes the SnapDatabase  and releases all resources

        FileClose(SnapDbFile)

        ' These values are what the next open compares against the file. If this close is skipped,
        ' the next open rescans whenever the record count has changed.
        RegistryWriteInt32(REG_SNAP_SHOULD_BE_NREC, SnapshotDatabaseNRec4)
        RegistryWriteInt32(REG_SNAP_LAST_REC_PROCESSSED, SnapLastRecProcessed4)
        RegistryWriteInt32(REG_SNAP_LAST_REC_SORTED, SnapLastRecSorted4)

    End Sub

    ''' <summary>
    ''' Reads record IRec (1-based) from an open 516-byte-record file. The field order and widths
    ''' must match WriteSnapshotRecord exactly. The arrays are filled from index 1.
    ''' </summary>
    Public Function SnapshotRecordRead(ByVal FileUnit As Integer, _
                                       ByVal IRec As Integer) As DatabaseCsdsX.SnapshotRecord

        ' Reads a record from the SnapshotDatabase

        Dim Snap As DatabaseCsdsX.SnapshotRecord
        ' The record is initialized before the Try, so a failed read still returns an initialized
        ' record and the check below still runs.
        Snap = New DatabaseCsdsX.SnapshotRecord
        Snap.Initialize()

        Dim I As Integer

        Try

            Dim SaveBuffer As Byte()
            ReDim SaveBuffer(516 - 1)

            NetMisc.WrapperFileGet(FileUnit, SaveBuffer, IRec)

            Dim Offset As Integer = 0

            Snap.Version = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            Snap.UserId = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            Snap.NHandl = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            For I = 1 To 20
                Snap.HandleArray(I) = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            Next I
            Snap.NMirHandl = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            For I = 1 To 20
                Snap.MirHandleArray(I) = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            Next I

            Snap.NPosition = ByteArrayExtractInt16Advance(SaveBuffer, Offset)

            For I = 1 To 16
                Snap.DancerId(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.BefX(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.BefY(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.BefFac(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.BefRoll(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.AftX(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.AftY(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.AftFac(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.AftRoll(I) = SaveBuffer(Offset)
                Offset += 1
            Next I
            For I = 1 To 16
                Snap.AftAct(I) = SaveBuffer(Offset)
                Offset += 1
            Next I

            For I = 1 To 3
                Snap.BefHexCcwRotPacked(I) = SaveBuffer(Offset)
                Offset += 1
            Next I

            Snap.UnusedByte = SaveBuffer(Offset)
            Offset += 1

            Snap.FlagMask = ByteArrayExtractInt16Advance(SaveBuffer, Offset)
            Snap.Priority = SaveBuffer(Offset)
            Offset += 1
            For I = 1 To 3
                Snap.AftHexCcwRotPacked(I) = SaveBuffer(Offset)
                Offset += 1
            Next I

            Snap.UnusedOne = ByteArrayExtractStringAdvance(SaveBuffer, Offset, 200)
            Snap.TLM = ByteArrayExtractStringAdvance(SaveBuffer, Offset, 10)

            Snap.MasterUniqueId = ByteArrayExtractInt32Advance(SaveBuffer, Offset)
            Snap.MinNBeat = SaveBuffer(Offset)
            Offset += 1
            Snap.MaxNBeat = SaveBuffer(Offset)
            Offset += 1

            Snap.Tag = ByteArrayExtractStringAdvance(SaveBuffer, Offset, 40)

            ' The fields add up to 516 bytes: 90 of counts and handles, 160 of per-dancer bytes,
            ' 3+1+2+1+3 of packed and flag bytes, 200+10 of strings, 4+1+1 of ID and beats, and 40
            ' of Tag.
            If Offset <> 516 Then
                CsdsMsgBoxSanityCheck("SnapshotRecordRead", Offset, 516)
            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "FileUnit = " & CStr(FileUnit) & _
                                 ", IRec = " & CStr(IRec))
        End Try

        ' A record with no handles is still returned after the message. Only its FlagMask is
        ' changed.
        If Snap.NHandl <= 0 Then
            Dim S As String = "SnapshotRecordRead validation error" & vbCrLf & vbCrLf & _
                              "IRec = " & CStr(IRec) & vbCrLf & _
                              "NHandl = " & CStr(Snap.NHandl) & vbCrLf & _
                              "NPosition = " & CStr(Snap.NPosition) & vbCrLf & _
                              "Master ID = " & CStr(Snap.MasterUniqueId)
            MyMsgBoxExclamation(S)
            FlagUpdate(Snap.FlagMask, 4, True)
        End If

        SnapshotRecordRead = Snap

    End Function
    ''' <summary>
    ''' SnapRec is passed ByRef, so the caller sees dependent fields refreshed by bit 1 of
    ''' OptionMask. SnapLastRecProcessed4 advances only when the write ends without an exception.
    ''' </summary>
    Public Sub SnapshotRecordWrite(ByVal IRec4 As Int32, _
                                   ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, _
                                   ByVal OptionMask As Int16)

        'Write the SnapshotRecord out to the database
        'The SnapRecord passed to this routine has already been filled in with on beats, etc ... as appropriate
        'Here we write some flag type stuff before writing out the record

        Static WriteCount8 As Int32 = 0

        Try  ' got to keep track of exceptions, so be careful adding code outside of this Try!!

            If (OptionMask And 1) <> 0 Then
                SnapRecUpdateDependentFields(SnapRec)
            End If

            WriteSnapshotRecord(SnapDbFile, SnapRec, IRec4)
            If SnapWriteFailed Then Exit Sub

            WriteCount8 += 1
            ' Every 8th write closes and reopens the file. Closing flushes buffered data to disk,
            ' so the file is brought up to date at least every 8 writes. The count is Static and
            ' runs across calls.
            If WriteCount8 >= 8 Then
                WriteCount8 = 0
                FileClose(SnapDbFile)
                Dim OpenErrorFlag As Boolean
                OpenFile(SnapDatabasePathname, SnapDbFile, 1, 516, OpenErrorFlag, 0)
                If OpenErrorFlag Then Exit Sub
            End If

            SnapLastRecProcessed4 = IRec4

        Catch Ex As Exception
            ExceptionMessage(Ex, "IRec = " & CStr(IRec4))
        End Try


    End Sub
    ''' <summary>
    ''' Writes one 516-byte record in the same layout SnapshotRecordRead expects.
    ''' </summary>
    Public Sub WriteSnapshotRecord(ByVal FileUnit As Integer, _
                                   ByVal SnapshotRec As DatabaseCsdsX.SnapshotRecord, _
                                   ByVal IRec As Integer)

        ' Writes a snapshot record into to the SnapshotDatabase

        Try
            SnapWriteFailed = True
            ' Record numbers in random-access files start at 1.
            If IRec < 1 Then
                MsgBox("WriteSnapshotRecord - IRec=" & CStr(IRec))
                Exit Sub
            End If

            Dim SaveBuffer As Byte()
            ReDim SaveBuffer(516 - 1)

            Dim I As Integer
            For I = 0 To 516 - 1
                SaveBuffer(I) = 0
            Next I

            Dim Offset As Integer = 0

            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.Version)
            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.UserId)
            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.NHandl)
            For I = 1 To 20
                ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.HandleArray(I))
            Next I
            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.NMirHandl)
            For I = 1 To 20
                ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.MirHandleArray(I))
            Next I

            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.NPosition)

            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.DancerId(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.BefX(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.BefY(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.BefFac(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.BefRoll(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.AftX(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.AftY(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.AftFac(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.AftRoll(I)
                Offset += 1
            Next I
            For I = 1 To 16
                SaveBuffer(Offset) = SnapshotRec.AftAct(I)
                Offset += 1
            Next I

            For I = 1 To 3
                SaveBuffer(Offset) = SnapshotRec.BefHexCcwRotPacked(I)
                Offset += 1
            Next I

            SaveBuffer(Offset) = SnapshotRec.UnusedByte
            Offset += 1

            ByteArrayInsertInt16Advance(SaveBuffer, Offset, SnapshotRec.FlagMask)
            SaveBuffer(Offset) = SnapshotRec.Priority
            Offset += 1
            For I = 1 To 3
                SaveBuffer(Offset) = SnapshotRec.AftHexCcwRotPacked(I)
                Offset += 1
            Next I

            ByteArrayInsertStringAdvance(SaveBuffer, Offset, SnapshotRec.UnusedOne, 200)
            ByteArrayInsertStringAdvance(SaveBuffer, Offset, SnapshotRec.TLM, 10)

            ByteArrayInsertInt32Advance(SaveBuffer, Offset, SnapshotRec.MasterUniqueId)
            SaveBuffer(Offset) = SnapshotRec.MinNBeat
            Offset += 1
            SaveBuffer(Offset) = SnapshotRec.MaxNBeat
            Offset += 1

            ByteArrayInsertStringAdvance(SaveBuffer, Offset, SnapshotRec.Tag, 40)

            FilePut(FileUnit, SaveBuffer, IRec)
            SnapWriteFailed = False

            If Offset <> 516 Then
                CsdsMsgBoxSanityCheck("WriteSnapshotRecord", Offset, 516)
            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


End Module
