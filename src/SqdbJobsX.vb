''' <summary>
''' The Getin/Getout jobs that work on whole databases: create, delete and rename a database (the
''' .DAT file and its perm index .PNA in GetoutFolder), dump records, consistent capitalization,
''' duplicate records, export and import of records, parsing several records and extracting
''' getouts from sequences into XTRCTGO.
''' </summary>
Module SqdbJobsX

    ''' <summary>
    ''' Used as the title of both the name prompt and the delete confirmation.
    ''' </summary>
    Private Const TITLE_JOBS As String = "Getin/Getout Database"

    ''' <summary>
    ''' Every database path is built here as the name plus extension in GetoutFolder, so a
    ''' database's .DAT and .PNA files always sit side by side.
    ''' </summary>
    Private Function MeDbPath(ByVal DatabaseName As String, ByVal Extension As String) As String
        Return FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, DatabaseName & Extension)
    End Function

    ''' <summary>
    ''' Asks for a new database name (letters, digits and underscores, up to 8); "" when cancelled
    ''' or the name is taken.
    ''' </summary>
    Private Function MeAskNewName(ByVal PromptStr As String, ByVal DefaultName As String) As String
        ' The name is trimmed and upper-cased before it is checked, so " abc " becomes "ABC". A
        ' cancelled InputBox gives "" and returns at the next line.
        Dim Name As String = InputBox(PromptStr, TITLE_JOBS, DefaultName).Trim.ToUpper
        If Name.Length = 0 Then Return ""
        ' The anchored pattern rejects empty names, names longer than 8 and any other character.
        ' For example, "NEW-GO" fails on the hyphen.
        If Not Text.RegularExpressions.Regex.IsMatch(Name, "^[A-Z0-9_]{1,8}$") Then
            MyMsgBox2X.MyMsgBoxExclamation("Invalid database name " & Name & "." & vbCrLf & vbCrLf & "Use 1 to 8 letters, digits or underscores.")
            Return ""
        End If
        ' Only the .DAT file decides whether a name is taken; a leftover .PNA under that name does
        ' not block it.
        If System.IO.File.Exists(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT)) Then
            MyMsgBox2X.MyMsgBoxExclamation("Getin/Getout database " & Name & " already exists.")
            Return ""
        End If
        Return Name
    End Function

    Public Sub SqdbCreateDatabase()
        Try
            Dim Name As String = MeAskNewName("Name of the new Getin/Getout database:", "")
            If Name.Length = 0 Then Exit Sub
            ' Whatever database is open is closed before any file is written.
            SQDBRT2X.SqdbDatabaseClose()
            ' A new database is just an empty .DAT file; no .PNA is written here.
            System.IO.File.WriteAllBytes(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT), New Byte() {})
            ' The database list is reloaded so the new name shows up in later selections.
            SQDBRT3X.SqdbGetDatabaseList()
            MyMsgBox2X.MyMsgBoxInfo("Getin/Getout database " & Name & " created.")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Full paths are compared ignoring case, so a relative path and a differently cased path to
    ''' the same file count as equal. This keeps a database from being exported or imported onto
    ''' itself.
    ''' </summary>
    Private Function MeSamePath(ByVal A As String, ByVal B As String) As Boolean
        Return String.Compare(System.IO.Path.GetFullPath(A), System.IO.Path.GetFullPath(B), True) = 0
    End Function

    ''' <summary>GETIN and GETOUT are the program's own databases and are kept.</summary>
    Private Function MeIsMainDatabase(ByVal Name As String) As Boolean
        ' The comparison ignores case, and the function shows the warning itself, so a caller only
        ' needs to exit on True.
        If String.Compare(Name, "GETIN", True) = 0 OrElse String.Compare(Name, "GETOUT", True) = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation(Name & " may not be deleted or renamed.")
            Return True
        End If
        Return False
    End Function

    Public Sub SqdbDeleteDatabase()
        Try
            ' An empty name means nothing was chosen.
            Dim Name As String = SQDBRT3X.SqdbDatabaseSelect(512S Or 256S Or 128S)
            If Name.Length = 0 OrElse MeIsMainDatabase(Name) Then Exit Sub
            ' DefaultButton2 makes Cancel the default, so pressing Enter keeps the database.
            If MyMsgBox2X.MyMsgBox2("Delete Getin/Getout database " & Name & "?", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, TITLE_JOBS, MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            ' The open database is closed first, so neither file is held open while it is deleted.
            SQDBRT2X.SqdbDatabaseClose()
            FileRoutX.FileDelete(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT), 0)
            ' The perm index goes together with its data file.
            FileRoutX.FileDelete(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_PNA), 0)
            SQDBRT3X.SqdbGetDatabaseList()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SqdbRenameDatabase()
        Try
            ' As in delete, an empty name or a main database stops the job.
            Dim OldName As String = SQDBRT3X.SqdbDatabaseSelect(512S Or 256S Or 64S)
            If OldName.Length = 0 OrElse MeIsMainDatabase(OldName) Then Exit Sub
            Dim NewName As String = MeAskNewName("New name of Getin/Getout database " & OldName & ":", OldName)
            If NewName.Length = 0 Then Exit Sub
            SQDBRT2X.SqdbDatabaseClose()
            Dim ErrFlag As Boolean
            ' Only the .DAT file is renamed. If the rename fails, ErrFlag stops the job before the
            ' old index is touched.
            FileRoutX.FileRename(MeDbPath(OldName, SQDBRT2X.SQDB_EXTENSION_DAT), MeDbPath(NewName, SQDBRT2X.SQDB_EXTENSION_DAT), ErrFlag, 1)
            If ErrFlag Then Exit Sub
            ' The perm index is rebuilt by the next open.
            FileRoutX.FileDelete(MeDbPath(OldName, SQDBRT2X.SQDB_EXTENSION_PNA), 0)
            SQDBRT3X.SqdbGetDatabaseList()
            MyMsgBox2X.MyMsgBoxInfo("Getin/Getout database " & OldName & " renamed " & NewName & ".")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a database and a record range and opens it; False when cancelled.
    ''' </summary>
    Private Function MeSelectRange(ByRef FromRec As Integer, ByRef ToRec As Integer) As Boolean
        Dim ProcessAll, OpenError As Boolean
        ' The chosen database is left open for the caller, and every caller closes it when done.
        SQDBRT2X.SqdbDatabasePromptForThenOpen(1792, 65, ProcessAll, FromRec, ToRec, OpenError)
        If OpenError Then Return False
        ' Processing all records, or a start below 1, begins at record 1.
        If ProcessAll OrElse FromRec < 1 Then FromRec = 1
        ' The end is clamped to the record count: with 500 records, a ToRec of 0 or 900 becomes
        ' 500. A FromRec above ToRec is not changed, and the callers' loops then run zero times.
        If ProcessAll OrElse ToRec < 1 OrElse ToRec > SQDBRT2X.SqdbDatabaseNRec4 Then ToRec = SQDBRT2X.SqdbDatabaseNRec4
        Return True
    End Function

    ''' <summary>The records of a range written to a text file (SqdbHardcopyX).</summary>
    Public Sub SqdbDumpRecords()
        Try
            Dim FromRec, ToRec As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            ' The name is read while the database is still open, before the close at the end.
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            Dim OkFlag As Boolean
            ' The output goes into GetoutFolder, named after the database; for GETOUT that is
            ' GETOUT.txt.
            SqdbHardcopyX.SqdbHardcopyInit("Dump " & Name & " Records", FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, Name & ".txt"), Name & " records " & FromRec & " to " & ToRec, OkFlag)
            If OkFlag Then
                For I As Integer = FromRec To ToRec
                    Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                    ' Only empty slots (Perm 0) are skipped here; this loop does not test the
                    ' deleted bit.
                    If Rec.Perm <> 0 Then SqdbHardcopyX.SqdbHardcopyOutputRec(Rec, I, 0)
                Next I
                SqdbHardcopyX.SqdbHardcopyTerm()
            End If
            ' The database is closed whether or not the hardcopy could be started.
            SQDBRT2X.SqdbDatabaseClose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Shows a job's report as SqdbValidate does.</summary>
    Private Sub MeReport(ByVal TitleStr As String, ByVal Body As String)
        ' The report starts with the title and a time stamp, then a blank line and the body.
        MYMSGBOXX.MyTextViewerOwner(frmMain, -1, -1, MyMsgBox2X.MMB2.NONE, TitleStr, "", TitleStr & vbCrLf & GetTimeStampStr(CSDS1.DateFormatGrid, 0) & vbCrLf & vbCrLf & Body, "", 12803, 1600, 0)
    End Sub

    ''' <summary>
    ''' Every line of every record in a range made consistent with the call list
    ''' (ConsistentLine, capitalization on).
    ''' </summary>
    Public Sub SqdbConsistentCapitalization()
        ' The user's setting is saved outside the Try and restored after it, so it comes back even
        ' when a record raises an exception.
        Dim KeepCapFlag As Boolean = ConsistentCapitalizationFlag
        Try
            Dim FromRec, ToRec, NChanged As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            ConsistentCapitalizationFlag = True
            For I As Integer = FromRec To ToRec
                Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                ' Empty slots and deleted records are left untouched.
                If Rec.Perm = 0 OrElse SQDBRT2X.SqdbRecordIsDeleted(Rec) Then Continue For
                Dim Lines() As String = SQDBROUTX.SqdbTextArrayFromSqdbRec(Rec, 0)
                Dim ChangedFlag As Boolean = False
                ' Lines are taken from index 1; index 0 of the text array is not treated as a
                ' record line.
                For L As Integer = 1 To Lines.Length - 1
                    Dim S As String = Lines(L)
                    ' ConsistentLine changes S in place, and comparing it with the stored line
                    ' shows whether anything changed.
                    ConsistentLine(S)
                    If S <> Lines(L) Then Lines(L) = S : ChangedFlag = True
                Next L
                ' Records with no changed line are not rewritten.
                If Not ChangedFlag Then Continue For
                Dim Ier As Short
                SQDBROUTX.SqdbInsertText(Rec, Lines, Lines.Length - 1, Ier)
                ' A nonzero Ier leaves the stored record as it was and uncounted.
                If Ier <> 0 Then Continue For
                SQDBRT2X.SqdbRecordWriteByRecIndex(I, Rec)
                NChanged += 1
            Next I
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            SQDBRT2X.SqdbDatabaseClose()
            MyMsgBox2X.MyMsgBoxInfo(PluralX.Plural(NChanged, "record", 0) & " changed in " & Name & ".")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ConsistentCapitalizationFlag = KeepCapFlag
    End Sub

    ''' <summary>
    ''' A record with the perm and text (ignoring case and spacing) of an earlier one in
    ''' the range is marked deleted; the records so marked are listed.
    ''' </summary>
    Public Sub SqdbDeleteDuplicates()
        Try
            Dim FromRec, ToRec, NDeleted As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            ' Maps each key to the index of the first record in the range that has it.
            Dim Seen As New Dictionary(Of String, Integer)
            Dim Sb As New System.Text.StringBuilder
            For I As Integer = FromRec To ToRec
                Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                If Rec.Perm = 0 OrElse SQDBRT2X.SqdbRecordIsDeleted(Rec) Then Continue For
                ' The key is the perm, then "|", then the text with each whitespace run collapsed
                ' to one space, trimmed and upper-cased. For example, perm 12 with "Swing  thru"
                ' followed by a line break and "boys run" gives "12|SWING THRU BOYS RUN". A record
                ' with no text gives an empty text part.
                Dim Key As String = CStr(Rec.Perm) & "|" & Text.RegularExpressions.Regex.Replace(If(Rec.AText, ""), "\s+", " ").Trim.ToUpper
                ' The first occurrence is kept, so the survivor is always the lowest index in the
                ' range. Records outside the range are never compared.
                If Not Seen.ContainsKey(Key) Then
                    Seen.Add(Key, I)
                Else
                    ' The record is only flagged as deleted: it keeps its slot and is skipped by
                    ' the later jobs, export and import into GETOUT.
                    Misc.FlagUpdate(Rec.FlagMask, DatabaseCsdsX.SQDB_DELETED_BIT, True)
                    SQDBRT2X.SqdbRecordWriteByRecIndex(I, Rec)
                    NDeleted += 1
                    Sb.AppendLine("Record " & I & " (same as record " & Seen(Key) & ") deleted.")
                End If
            Next I
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            SQDBRT2X.SqdbDatabaseClose()
            MeReport("Delete Duplicate " & Name & " Records", "Record range processed: " & FromRec & " to " & ToRec & vbCrLf & vbCrLf & PluralX.Plural(NDeleted, "duplicate record", 512) & "deleted." & vbCrLf & vbCrLf & Sb.ToString)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Remove leading ALL + more: the handle list of each record of a range cleaned up by
    ''' CLEANHANX.HandleListCleanUp (a leading ALL dropped, then its further passes) and written back
    ''' when it changed.
    ''' </summary>
    Public Sub SqdbRemoveLeadingAll()
        Try
            Dim FromRec, ToRec, NChanged As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            For I As Integer = FromRec To ToRec
                Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                If Rec.Perm = 0 OrElse SQDBRT2X.SqdbRecordIsDeleted(Rec) Then Continue For
                ' The cleanup works on a clone, so Rec.Handl still holds the original for the
                ' comparison below.
                Dim Handl() As Short = CType(Rec.Handl.Clone, Short())
                ' Index 0 is unused, so the zero-based index of the last positive handle equals
                ' the handle count. Handles at 1..3 give 3, and no handle gives -1, which becomes
                ' 0.
                Dim NHandl As Integer = Math.Max(0, Array.FindLastIndex(Handl, Function(H) H > 0))
                CLEANHANX.HandleListCleanUp(Handl, NHandl, 0)
                ' The cleaned list is compared element by element with the original, and only a
                ' changed list is written back.
                If Handl.SequenceEqual(Rec.Handl) Then Continue For
                Rec.Handl = Handl
                SQDBRT2X.SqdbRecordWriteByRecIndex(I, Rec)
                NChanged += 1
            Next I
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            SQDBRT2X.SqdbDatabaseClose()
            MyMsgBox2X.MyMsgBoxInfo(PluralX.Plural(NChanged, "record", 0) & " changed in " & Name & ".")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The records of a range (deleted ones left out) copied, as they are stored, to a
    ''' file that SqdbImportFromFile reads back.
    ''' </summary>
    Public Sub SqdbExport()
        Try
            Dim FromRec, ToRec, N As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            SQDBRT2X.SqdbDatabaseClose()
            ' The default file goes in OutputFolder as the name plus "_EXPORT", for example
            ' GETOUT_EXPORT with the .DAT extension.
            Dim OutPath As String = FileRoutX.FolderAndFilename(CSDS1.OutputFolder, Name & "_EXPORT" & SQDBRT2X.SQDB_EXTENSION_DAT)
            ' Read first: the chosen file is emptied by GetOutputPathname, and may be this database.
            Dim Db() As Byte = System.IO.File.ReadAllBytes(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT))
            Dim Selected As Boolean
            GetPathX.GetOutputPathname("file to export " & Name & " records to", OutPath, SQDBRT2X.SQDB_EXTENSION_DAT, 2, Selected, 0)
            If Not Selected Then Exit Sub
            ' If the database itself was picked, it has just been emptied, so its saved bytes are
            ' written back before the warning.
            If MeSamePath(OutPath, MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT)) Then
                System.IO.File.WriteAllBytes(OutPath, Db)
                MyMsgBox2X.MyMsgBoxExclamation("Records can not be exported into their own database.")
                Exit Sub
            End If
            Using Fs As New System.IO.FileStream(OutPath, System.IO.FileMode.Create)
                For I As Integer = FromRec To ToRec
                    Dim Off As Integer = (I - 1) * SQDBRT3X.SQUAREDB_REC_LENGTH
                    ' The loop stops at a partial trailing record, or past the end of the file.
                    If Off + SQDBRT3X.SQUAREDB_REC_LENGTH > Db.Length Then Exit For
                    ' Perm at byte 4 and FlagMask at byte 8 (SQDBRT2X's record layout).
                    If BitConverter.ToInt32(Db, Off + 4) = 0 OrElse (BitConverter.ToInt16(Db, Off + 8) And DatabaseCsdsX.SQDB_DELETED_BIT) <> 0 Then Continue For
                    ' Raw bytes are copied, so the export file has the database's own record
                    ' layout and import can append it unchanged.
                    Fs.Write(Db, Off, SQDBRT3X.SQUAREDB_REC_LENGTH)
                    N += 1
                Next I
            End Using
            OutputFileCreated(PluralX.Plural(N, "record", 0) & " exported from " & Name & ".", "", OutPath, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The records of a file written by SqdbExport added to the end of a chosen database
    ''' (unsorted; the database should then be sorted).
    ''' </summary>
    Public Sub SqdbImportFromFile()
        Try
            ' The file dialog starts in OutputFolder.
            Dim InPath As String = CSDS1.OutputFolder & "\"
            Dim Selected, ReadOnlyFlag As Boolean
            GetPathX.GetInputPathname("file of Getin/Getout records to import", InPath, "All Files (*.*)|*.*|*.DAT|*.DAT", 2, Selected, ReadOnlyFlag, 0)
            If Not Selected Then Exit Sub
            Dim Name As String = SQDBRT3X.SqdbDatabaseSelect(512S Or 256S Or 8S)
            If Name.Length = 0 Then Exit Sub
            ' The paths are compared before anything is closed or written.
            If MeSamePath(InPath, MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT)) Then
                MyMsgBox2X.MyMsgBoxExclamation("Records can not be imported into their own database.")
                Exit Sub
            End If
            ' The open database is closed before its file is appended to.
            SQDBRT2X.SqdbDatabaseClose()
            Dim Src() As Byte = System.IO.File.ReadAllBytes(InPath)
            Dim N As Integer
            Using Fs As New System.IO.FileStream(MeDbPath(Name, SQDBRT2X.SQDB_EXTENSION_DAT), System.IO.FileMode.Append)
                ' The file is read in whole records; a shorter tail is ignored. A file 2.5 records
                ' long yields 2 records, and an empty file yields none.
                For Off As Integer = 0 To Src.Length - SQDBRT3X.SQUAREDB_REC_LENGTH Step SQDBRT3X.SQUAREDB_REC_LENGTH
                    ' Only empty slots are skipped here; the deleted bit is not tested.
                    If BitConverter.ToInt32(Src, Off + 4) = 0 Then Continue For
                    Fs.Write(Src, Off, SQDBRT3X.SQUAREDB_REC_LENGTH)
                    N += 1
                Next Off
            End Using
            MyMsgBox2X.MyMsgBoxInfo(PluralX.Plural(N, "record", 0) & " imported into " & Name & "." & vbCrLf & vbCrLf & "Sort " & Name & " before using it.")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each record of a range parsed into its handles and level (PINDSQDBX.ParseIndivSqdb);
    ''' the records changed and those with lines not understood are reported.
    ''' </summary>
    Public Sub SqdbParseDatabase()
        Try
            Dim FromRec, ToRec, NChanged, NBad As Integer
            If Not MeSelectRange(FromRec, ToRec) Then Exit Sub
            Dim Sb As New System.Text.StringBuilder
            ' Shows the busy cursor while the records are parsed; MousePop restores it after the
            ' loop.
            MousePush(frmMain, True)
            For I As Integer = FromRec To ToRec
                Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                If Rec.Perm = 0 OrElse SQDBRT2X.SqdbRecordIsDeleted(Rec) Then Continue For
                Dim Msg As String = ""
                Dim Changed, Ok As Boolean
                ' Parses the record by its index in the open database; Changed and Ok report the
                ' outcome.
                PINDSQDBX.ParseIndivSqdb(I, Msg, Changed, Ok, 0)
                If Changed Then NChanged += 1
                If Not Ok Then
                    NBad += 1
                    Sb.AppendLine("Record " & I & ":")
                    ' A message of several lines is indented by three spaces under its record
                    ' heading.
                    Sb.AppendLine("   " & Msg.TrimEnd.Replace(vbCrLf, vbCrLf & "   "))
                End If
            Next I
            MousePop(frmMain)
            Dim Name As String = SQDBRT2X.SqdbDatabaseName
            SQDBRT2X.SqdbDatabaseClose()
            MeReport("Parse " & Name & " Records", "Record range processed: " & FromRec & " to " & ToRec & vbCrLf & vbCrLf & PluralX.Plural(NChanged, "record", 512) & "updated." & vbCrLf & PluralX.Plural(NBad, "record", 512) & "not understood." & vbCrLf & vbCrLf & Sb.ToString)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The ending of each sequence of a database that executes and ends in a resolve is
    ''' added to XTRCTGO (created when missing), from the earliest position with a perm number from
    ''' which the rest of the sequence fits a record. The records are then proofread and moved
    ''' into GETOUT (SqdbMoveProofreadRecords).
    ''' </summary>
    Public Sub SqdbExtractGetoutsFromSequences(ByVal OwnerForm As Form)
        Const DEST As String = "XTRCTGO"
        ' Db is closed after the Try block, so it is closed after every early exit and every
        ' caught exception.
        Dim Db As New clsSeqDatabase
        Try
            Dim SeqDbName As String = String.Empty
            Dim StartIndex, EndIndex As Integer
            Dim OkFlag As Boolean
            SeqRout2X.SeqDatabaseSelect("Extract Getouts from Sequences", SeqDbName, StartIndex, EndIndex, OkFlag, 512)
            If Not OkFlag Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Db.DatabaseOpen(SeqDbName, 0, Ier)
            ' If the sequence database fails to open, the job returns before any Getin/Getout
            ' database is closed or created.
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            SQDBRT2X.SqdbDatabaseClose()
            ' XTRCTGO is created empty when missing, the same way SqdbCreateDatabase creates a
            ' database.
            If Not System.IO.File.Exists(MeDbPath(DEST, SQDBRT2X.SQDB_EXTENSION_DAT)) Then System.IO.File.WriteAllBytes(MeDbPath(DEST, SQDBRT2X.SQDB_EXTENSION_DAT), New Byte() {})
            Dim OpenError As Boolean
            SQDBRT2X.SqdbDatabaseOpen(DEST, 1, OpenError)
            If OpenError Then Exit Sub
            MousePush(OwnerForm, True)
            ' Every sequence is executed from this one start formation.
            Dim Start As DatabaseCsdsX.StateDataRecord = PINDSEQX.SeqStartState(SeqDbName)
            Dim NAdded As Integer
            For SeqIndex As Integer = StartIndex To EndIndex
                Dim R As DatabaseCsdsX.SeqRecord = Db.DataRecGet(SeqIndex, Ier, 1)
                ' Records that can't be read, or that have no text, are skipped.
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse R.LenText <= 0 Then Continue For
                Dim All() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(R, 5)
                Dim Lines As New List(Of String) From {""}
                For L As Integer = 1 To All.Length - 1
                    Dim S As String = All(L)
                    SeqLineRemoveFormatting(S)
                    ' Formatting is removed first. Then blank lines, the formation placeholder and
                    ' formation text lines are dropped, and the kept lines are trimmed.
                    If S.Trim.Length > 0 AndAlso S.Trim <> "(#formation#)" AndAlso Not SeqRout2X.SdFormationText(S) Then Lines.Add(S.Trim)
                Next L
                Dim N As Integer = Lines.Count - 1
                ' At least two lines are needed: a position to start from (K = 1) and at least one
                ' line after it.
                If N < 2 Then Continue For
                Dim Arr() As String = Lines.ToArray
                Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
                Dim NHandl, FailLine As Integer
                Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
                Dim ErrorStr As String = ""
                ' If any line fails (FailLine above 0), the whole sequence is skipped. States(K)
                ' is used below as the formation that lines K+1 to N start from.
                PINDSEQX.SeqTextExecute(Start, Arr, N, Handl, NHandl, States, FailLine, ErrorStr, False)
                If FailLine > 0 Then Continue For
                ' The sequence must end in a resolve: its last handle (SqdbGetResolveStr's test).
                Dim LastLine As String = Arr(N)
                MAKESTARX.UndoStar(LastLine)
                LastLine = RemoveParenX.RemoveParentheses(LastLine, RemoveParenX.ParenType.NORMAL).Trim
                ' Holds up to 80 handles parsed from the last line.
                Dim LastH(80) As Short
                Dim NLast As Integer
                Dim Unknown As String = ""
                PARSROUTX.ParseTextString(LastLine, Unknown, NLast, LastH, 5)
                Dim Test As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
                ' Only the last SQUAREDB_MAX_N_HANDL handles are kept, placed from index 1. With
                ' NLast 25 and a maximum of 20, LastH(6..25) fill Test.Handl(1..20).
                For J As Integer = 1 To Math.Min(NLast, DatabaseCsdsX.SQUAREDB_MAX_N_HANDL)
                    Test.Handl(J) = LastH(NLast - Math.Min(NLast, DatabaseCsdsX.SQUAREDB_MAX_N_HANDL) + J)
                Next J
                ' An empty resolve string means the last line is not a resolve, so the sequence
                ' adds nothing.
                If SQDBROUTX.SqdbGetResolveStr(Test).Length = 0 Then Continue For
                ' Positions are tried earliest first, and the loop stops at the first one that
                ' gives a stored record, so each sequence adds at most one record.
                For K As Integer = 1 To N - 1
                    Dim HeadsSidesOkay As Boolean
                    ' States with no perm number (Perm 0 or less) are passed over.
                    Dim Perm As Integer = SQDBROUTX.StateDataToPermNumber(States(K), HeadsSidesOkay)
                    If Perm <= 0 Then Continue For
                    Dim Tail(N - K) As String
                    Array.Copy(Arr, K + 1, Tail, 1, N - K)
                    Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
                    Rec.Perm = Perm
                    Dim IerText As Short
                    SQDBROUTX.SqdbInsertText(Rec, Tail, N - K, IerText)
                    ' If the text can't be inserted, the next K is tried, which gives a shorter
                    ' tail.
                    If IerText <> 0 Then Continue For
                    ' The record is appended as the new last record of XTRCTGO.
                    Dim NewIndex As Integer = SQDBRT2X.SqdbDatabaseNRec4 + 1
                    SQDBRT2X.SqdbRecordWriteByRecIndex(NewIndex, Rec)
                    Dim Msg As String = ""
                    Dim Changed, Ok As Boolean
                    ' The new record is parsed at once. It is counted whatever the parse reports.
                    PINDSQDBX.ParseIndivSqdb(NewIndex, Msg, Changed, Ok, 0)
                    NAdded += 1
                    Exit For
                Next K
            Next SeqIndex
            MousePop(OwnerForm)
            SQDBRT2X.SqdbDatabaseClose()
            MyMsgBox2X.MyMsgBoxInfo(PluralX.Plural(NAdded, "getout", 0) & " extracted from " & SeqDbName & " into " & DEST & "." & vbCrLf & vbCrLf & "Proofread them, then move the proofread records into GETOUT.")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Db.DatabaseClose()
    End Sub

End Module
