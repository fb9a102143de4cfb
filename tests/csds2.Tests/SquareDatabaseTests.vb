Imports System.Windows.Forms
Imports csds2

' Getin/getout and snapshot database jobs on a new data folder, each run from frmMain's menu (or
' its routine) with its windows answered: view, find, dump, proofread, create,
' rename and delete, sort, move proofread records, validate, duplicates, export
' and import, statistics, getouts from snapshots, getouts from sequences, short
' sequences, getin tree, special report; snapshot export and import, un-delete,
' master ids, sort.
Public Class SquareDatabaseTests
    Inherits JobTestBase

    ''' <summary>
    ''' The base class is given the key "sqdbtest", and every test below works through the base's
    ''' Folder, RunJob, AllControls and Shown members.
    ''' </summary>
    Public Sub New()
        MyBase.New("sqdbtest")
    End Sub

    ' Chooses the next of Names in the getin/getout database window and presses OK.
    Private Shared Function AnswerSqdbSelect(ByVal F As Form, ByVal Names As Queue(Of String)) As Boolean
        ' The return value tells the caller whether this form is handled here. Any form that is
        ' not the database chooser gives False, so a caller can chain answerers with OrElse. A
        ' chooser that is hidden or still has an empty list gives True without taking a name, so
        ' the name is kept for a later call. A visible, filled chooser gets the next name: with
        ' Names {"TST", "TST2"}, the first chooser shown gets TST and the second gets TST2.
        Dim S As frmSqdbSelectDb = TryCast(F, frmSqdbSelectDb)
        If S Is Nothing OrElse Not S.Visible OrElse S.List1.Items.Count = 0 Then Return S IsNot Nothing
        ' Out of the timer's tick: a message the choice brings up must not stop the timer.
        Dim Name As String = Names.Dequeue()
        ' FindStringExact returns -1 when the name is not in the list, which clears the selection
        ' before OK is pressed. The name is dequeued before BeginInvoke, so queue order follows
        ' the order in which the choosers appear, not the order in which the posted actions run.
        S.BeginInvoke(New Action(Sub()
                                     S.List1.SelectedIndex = S.List1.FindStringExact(Name)
                                     S.cmdOK.PerformClick()
                                 End Sub))
        Return True
    End Function

    ' A sorted getin/getout database Name holding one record a text line, all at one perm.
    Private Shared Sub MakeSqdb(ByVal Name As String, ByVal ParamArray Texts() As String)
        ' WriteAllBytes replaces any file of the same name, so each call starts Name.DAT in
        ' CSDS1.GetoutFolder from zero bytes and discards records left by an earlier call.
        IO.File.WriteAllBytes(IO.Path.Combine(CSDS1.GetoutFolder, Name & ".DAT"), New Byte() {})
        Dim Er As Boolean
        ' Er reports a failed open. The assert stops here rather than writing records into a
        ' database that did not open.
        SQDBRT2X.SqdbDatabaseOpen(Name, 0S, Er)
        Assert.False(Er)
        ' Record indices start at 1, as SqdbTexts reads them, so Texts(I) goes to record I + 1.
        ' MakeSqdb("TST", "A", "B") writes A to record 1 and B to record 2. MakeSqdb("TST2") with
        ' no texts leaves an empty, sorted database.
        For I As Integer = 0 To Texts.Length - 1
            Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
            ' Formation 2, couples 1 1 2 2, sexes M L M L, facings R U L D (SqdbCalcPerm's example).
            Rec.Perm = 134545743
            Dim Ier As Short
            ' The text array keeps element 0 empty and the line at element 1, the same shape
            ' SqdbTextArrayFromSqdbRec returns and SqdbTexts reads back at (1). Ier is not
            ' checked.
            SQDBROUTX.SqdbInsertText(Rec, New String() {"", Texts(I)}, 1, Ier)
            SQDBRT2X.SqdbRecordWriteByRecIndex(I + 1, Rec)
        Next I
        SQDBRT2X.SqdbDatabaseClose()
        ' The sort is run by name after the close. The records all share one perm, and the tests
        ' read them back in the order passed (for example "Right and left grand" before "Allemande
        ' left"), so the written order stays.
        SQDBRT3X.SqdbDatabaseSort(Name, False, False)
    End Sub

    ' Gives record Index of database Name the Perm and FlagMask.
    Private Shared Sub SqdbRewrite(ByVal Name As String, ByVal Index As Integer, ByVal Perm As Integer, ByVal FlagMask As Short)
        ' Each call opens and closes the database itself, so it can run between the other helpers
        ' that do the same. Er is not checked here.
        Dim Er As Boolean
        SQDBRT2X.SqdbDatabaseOpen(Name, 0S, Er)
        Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(Index)
        ' Only Perm and FlagMask are replaced; the text and other fields read from the record are
        ' written back unchanged. A FlagMask of 0 clears any flags the record had.
        Rec.Perm = Perm : Rec.FlagMask = FlagMask
        SQDBRT2X.SqdbRecordWriteByRecIndex(Index, Rec)
        SQDBRT2X.SqdbDatabaseClose()
    End Sub

    ' Answers Yes to the program's question.
    Private Shared Function AnswerYes(ByVal F As Form) As Boolean
        ' Only a visible frmMyMsgBox2 is handled. Any other form, or one not yet shown, gives
        ' False so the caller can try something else.
        If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
        ' The button is found by its caption "&Yes", with the accelerator ampersand. A question
        ' without such a button gives False below and is left unanswered.
        Dim Yes As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "&Yes")
        If Yes Is Nothing Then Return False
        F.BeginInvoke(New Action(Sub() Yes.PerformClick()))
        Return True
    End Function

    ''' <summary>
    ''' The database is opened and closed around the read, so this helper runs after a job has
    ''' finished with it. It returns the first text line (element 1 of the text array) of records 1
    ''' to SqdbDatabaseNRec4, in record order. An empty database gives an empty list.
    ''' </summary>
    Private Shared Function SqdbTexts(ByVal Name As String) As List(Of String)
        Dim Er As Boolean
        Dim Texts As New List(Of String)
        SQDBRT2X.SqdbDatabaseOpen(Name, 0S, Er)
        Assert.False(Er)
        For I As Integer = 1 To SQDBRT2X.SqdbDatabaseNRec4
            Texts.Add(SQDBROUTX.SqdbTextArrayFromSqdbRec(SQDBRT2X.SqdbRecordReadByRecIndex(I), 0)(1))
        Next I
        SQDBRT2X.SqdbDatabaseClose()
        Return Texts
    End Function

    ''' <summary>
    ''' A snapshot record is exported to a file and imported back into the same snapshot database.
    ''' The count is checked in memory and again after a reopen, to show the import reached the
    ''' file.
    ''' </summary>
    <Fact> Public Sub SnapshotRecordsExportedAreImportedBack()
        Dim ExportFile As String = IO.Path.Combine(Folder, "SNAPEXP.DAT")
        Dim Closed = RunJob(Sub()
                                ' Starting SQPROOF.DB from zero bytes makes the count below known.
                                ' The assert shows that opening the empty file leaves one record.
                                IO.File.WriteAllBytes(IO.Path.Combine(Folder, "SQPROOF.DB"), New Byte() {})
                                SnapDbRout.SnapDatabaseOpen()
                                Assert.Equal(1, SnapDbRout.SnapshotDatabaseNRec4)
                                SnapExportX.SnapExport(csds2.My.MyProject.Forms.frmMain, ExportFile, True)
                                ' One exported record takes exactly LEN_SNAPSHOT_RECORD bytes, so
                                ' the file length shows that one record was exported.
                                Assert.Equal(Of Long)(DatabaseCsdsX.LEN_SNAPSHOT_RECORD, New IO.FileInfo(ExportFile).Length)
                                SnapJobsX.SnapImport(csds2.My.MyProject.Forms.frmMain)
                                ' The import appends, so the count goes from 1 to 2.
                                Assert.Equal(2, SnapDbRout.SnapshotDatabaseNRec4)
                                SnapDbRout.SnapDatabaseClose()
                                ' Reopening rereads the count from the file. A 2 here means the
                                ' imported record was written out and is not only counted in
                                ' memory.
                                SnapDbRout.SnapDatabaseOpen()
                                Assert.Equal(2, SnapDbRout.SnapshotDatabaseNRec4)
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F) AnswerFileDialog(F, ExportFile))
        ' Across the export and the import, exactly one frmMyMsgBox2 message was closed. The file
        ' dialogs, answered with ExportFile, are not in the list.
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
    End Sub

    ' The export is proposed in the output folder (the start's data folder), not among the databases.
    <Fact> Public Sub GetinGetoutRecordsExportedAreImportedIntoAnotherDatabase()
        ' With the databases in their own subfolder, the export file at Folder cannot be mistaken
        ' for a database. The two-element database list checked below depends on this.
        CSDS1.GetoutFolder = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Getout")).FullName
        Dim ExportFile As String = IO.Path.Combine(Folder, "TST_EXPORT.DAT")
        ' The export's chooser gets TST (the source) and the import's chooser gets TST2 (the
        ' target), in that order.
        Dim Names As New Queue(Of String)({"TST", "TST2"})
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                MakeSqdb("TST2")
                                SqdbJobsX.SqdbExport()
                                ' Two records of LEN_SQUAREDB_RECORD bytes each means both records
                                ' of TST were exported.
                                Assert.Equal(2L * DatabaseCsdsX.LEN_SQUAREDB_RECORD, New IO.FileInfo(ExportFile).Length)
                                SQDBRT3X.SqdbGetDatabaseList()
                                ' After the refresh the list holds an empty element 0 and then the
                                ' two databases. This shows that TST2, although empty, is there to
                                ' be chosen as the import target.
                                Assert.Equal(New String() {"", "TST", "TST2"}, SQDBRT3X.GlobSqdbDatabaseName)
                                SqdbJobsX.SqdbImportFromFile()
                                ' The import copies the records into TST2 in their exported order.
                                Assert.Equal(New String() {"Right and left grand", "Allemande left"}, SqdbTexts("TST2").ToArray)
                            End Sub,
                            Function(F)
                                ' The export's file as proposed; the import's typed.
                                If AllControls(F).Any(Function(C) TypeOf C Is Button AndAlso C.Text = "Save") Then Return AnswerFileDialog(F, "TST_EXPORT.DAT")
                                ' The file dialog answer is tried before the chooser, so the
                                ' import's open dialog gets ExportFile and the chooser gets the
                                ' next queued name.
                                Return AnswerFileDialog(F, ExportFile) OrElse AnswerSqdbSelect(F, Names)
                            End Function)
        ' Both jobs end with one frmMyMsgBox2 message each.
        Assert.Equal(New String() {"frmMyMsgBox2", "frmMyMsgBox2"}, Closed.ToArray)
    End Sub

    ' A sequence database QTEST holding one sequence a text (on the thread that runs the job).
    Private Shared Sub MakeSeqDatabase(ByVal ParamArray Texts() As String)
        ' QTEST is made the default sequence database name before it is filled. Each text passed
        ' in becomes one sequence, with its calls separated by vbCrLf, as the callers build them.
        OpenSeqLists()
        CSDS1.DefaultSeqDatabaseName = "QTEST"
        AddSeqDatabase("QTEST", Texts)
    End Sub

    ' Presses OK in the sequence chooser once it is shown.
    Private Shared Function AnswerSeqSelect(ByVal F As Form) As Boolean
        ' This follows the same pattern as AnswerSqdbSelect. A hidden chooser is claimed with True
        ' and left alone; once visible, OK accepts whatever it already has selected.
        Dim S As frmSeqSelectOneOrAll = TryCast(F, frmSeqSelectOneOrAll)
        If S Is Nothing OrElse Not S.Visible Then Return S IsNot Nothing
        S.BeginInvoke(New Action(Sub() S.cmdOK.PerformClick()))
        Return True
    End Function

    ''' <summary>
    ''' Both sequences start with HEADS SQUARE THRU 4, so the tree has a single root with two
    ''' branches. The fourth call, Bend the line, lies past the first three calls and does not
    ''' appear.
    ''' </summary>
    <Fact> Public Sub TheGetinTreeGetsTheFirstThreeCallsOfEachSequence()
        Dim Closed = RunJob(Sub()
                                MakeSeqDatabase("Heads square thru 4" & vbCrLf & "Swing thru" & vbCrLf & "Boys run" & vbCrLf & "Bend the line",
                                                "Heads square thru 4" & vbCrLf & "Right and left thru" & vbCrLf & "Pass thru")
                                ' The update reads its sequences through the chooser, which
                                ' AnswerSeqSelect accepts as it is; the dump then shows the
                                ' resulting tree.
                                ADDGETINX.GetinTreeUpdateFromSeqs()
                                ADDGETINX.GetinTreeDumpDatabase(csds2.My.MyProject.Forms.frmMain)
                            End Sub,
                            AddressOf AnswerSeqSelect)
        ' Two messages come up: the update's frmMyMsgBox2, then the dump's frmMyMsgBox. Shown(0)
        ' and Shown(1) below hold them in that order.
        Assert.Equal(New String() {"frmMyMsgBox2", "frmMyMsgBox"}, Closed.ToArray)
        ' Both sequences were read by the update.
        Assert.Contains("2 sequences processed.", Shown(0))
        ' The calls are kept cleaned (in capitals), each level in order, below the calls before it.
        Assert.Contains("HEADS SQUARE THRU 4" & vbLf & "   RIGHT AND LEFT THRU" & vbLf & "      PASS THRU" & vbLf & "   SWING THRU" & vbLf & "      BOYS RUN", Shown(1))
    End Sub

    ' What the engine needs to execute swing thru from the squared set to the lines of perm 134545743
    ' and allemande left from there: the two calls in the list database (as its editor adds them),
    ' the parse database and two snapshots.
    Private Sub MakeCallsAndSnapshots()
        ' Both calls are added at level MS, with ids 1121 and 1429; the same ids are given to the
        ' parse database below.
        AddListCalls(Tuple.Create(1121S, "Swing Thru", "MS"), Tuple.Create(1429S, "Allemande Left", "MS"))
        ' The parse database is opened before AddParseCalls writes to it, and it stays open. The
        ' tests that use this helper close it, and the snapshot database, at the end of their job.
        PARSROUTX.ParseDatabaseOpen(0S)
        AddParseCalls(Tuple.Create(1121S, "Swing Thru"), Tuple.Create(1429S, "Allemande Left"))
        ' With no handles given, MakeSnapDb leaves the database with the single record its open
        ' makes. WriteSnapshots then adds the swing thru and allemande left snapshots, and the
        ' database stays open.
        MakeSnapDb()
        WriteSnapshots()
    End Sub

    ''' <summary>
    ''' The sequence swing thru, allemande left ends at the squared set. Only the trailing allemande
    ''' left is saved as a getout, at the perm where swing thru leaves the dancers.
    ''' </summary>
    <Fact> Public Sub AGetoutIsExtractedFromTheEndOfASequence()
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                MakeSeqDatabase("Swing thru" & vbCrLf & "Allemande left")
                                ' Settings the program's start makes.
                                If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
                                If String.IsNullOrEmpty(CSDS1.DateFormatGrid) Then CSDS1.DateFormatGrid = "MM/dd/yyyy"
                                ' The menu runs the extraction. Its sequence database chooser is
                                ' answered by AnswerSeqDbSelect, from the base class.
                                csds2.My.MyProject.Forms.frmMain.mnuExtractGETOUTsFromSequences.PerformClick()
                                ' The new database XTRCTGO holds one record, with only the last
                                ' call of the sequence.
                                Assert.Equal(New String() {"Allemande left"}, SqdbTexts("XTRCTGO").ToArray)
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("XTRCTGO", 0S, Er)
                                ' 134545743 is the lines formation that swing thru reaches from
                                ' the squared set (see MakeCallsAndSnapshots), which is where
                                ' allemande left starts.
                                Assert.Equal(134545743, SQDBRT2X.SqdbRecordReadByRecIndex(1).Perm)
                                SQDBRT2X.SqdbDatabaseClose()
                                SnapDbRout.SnapDatabaseClose()
                                ' Both databases opened by MakeCallsAndSnapshots are closed inside
                                ' the job, on the thread that opened them.
                                PARSROUTX.ParseDatabaseClose()
                            End Sub,
                            AddressOf AnswerSeqDbSelect)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        ' The message names both the source (QTEST) and the target (XTRCTGO) of the extraction.
        Assert.Contains("1 getout extracted from QTEST into XTRCTGO.", Shown(0))
    End Sub

    <Fact> Public Sub ADatabaseIsSortedByPerm()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                ' Formation 1 instead of 2, the same dancers: a lower perm for the second record.
                                SqdbRewrite("TST", 2, 134545743 - 67108864, 0)
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbSortDb.PerformClick()
                                ' The order is reversed from the written order, which shows the
                                ' records moved.
                                Assert.Equal(New String() {"Allemande left", "Right and left grand"}, SqdbTexts("TST").ToArray)
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, Names))
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        ' No records were marked deleted, so the sort removes none and keeps both.
        Assert.Contains("TST sorted: 2 records, 0 deleted records removed.", Shown(0))
    End Sub

    <Fact> Public Sub ADuplicateRecordIsDeleted()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Closed = RunJob(Sub()
                                ' Record 2 differs from record 1 only in letter case and a doubled
                                ' space; record 3 differs in its words.
                                MakeSqdb("TST", "Right and left grand", "right and  LEFT grand", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbFindDup.PerformClick()
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("TST", 0S, Er)
                                ' The duplicate is marked deleted but kept in place: all three
                                ' indices still read, and only index 2 carries the deleted mark.
                                Assert.Equal({False, True, False}, Enumerable.Range(1, 3).Select(Function(I) SQDBRT2X.SqdbRecordIsDeleted(SQDBRT2X.SqdbRecordReadByRecIndex(I))).ToArray)
                                SQDBRT2X.SqdbDatabaseClose()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, Names))
        ' The duplicate search ends with a frmMyMsgBox, not a frmMyMsgBox2 question. Shown(0)
        ' names the record and the record it duplicates.
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Assert.Contains("Record 2 (same as record 1) deleted.", Shown(0))
    End Sub

    ' <Remove leading ALL + more>: ALL (1467) before allemande left (1429) is dropped from record 1's handles.
    <Fact> Public Sub ALeadingAllIsRemovedFromTheHandles()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Lists As New List(Of Short())
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "All allemande left", "Allemande left")
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("TST", 0S, Er)
                                ' Handles are set by hand instead of by parsing. Record 1 holds
                                ' 1467, 1429 and record 2 holds 1429 alone, so only record 1
                                ' starts with ALL.
                                For I As Integer = 1 To 2
                                    Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(I)
                                    Rec.Handl(1) = If(I = 1, 1467S, 1429S) : Rec.Handl(2) = If(I = 1, 1429S, 0S)
                                    SQDBRT2X.SqdbRecordWriteByRecIndex(I, Rec)
                                Next I
                                SQDBRT2X.SqdbDatabaseClose()
                                ' The job removes the leading handle and moves the rest down.
                                ' Record 2 already starts with 1429 and is not counted as changed.
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbRemoveLeadingAll.PerformClick()
                                SQDBRT2X.SqdbDatabaseOpen("TST", 0S, Er)
                                ' Take(3) compares elements 0 to 2, which covers the moved handle
                                ' and the emptied slot after it.
                                Lists.AddRange(Enumerable.Range(1, 2).Select(Function(I) SQDBRT2X.SqdbRecordReadByRecIndex(I).Handl.Take(3).ToArray))
                                SQDBRT2X.SqdbDatabaseClose()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, Names))
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("1 record changed in TST.", Shown(0))
        ' Record 1 went from {_, 1467, 1429} to {0, 1429, 0}. 1467 is gone, and 1429 now sits
        ' where 1467 was.
        Assert.Equal(New Short() {0, 1429, 0}, Lists(0))
        ' Record 2 is unchanged, matching the "1 record changed" message.
        Assert.Equal(New Short() {0, 1429, 0}, Lists(1))
    End Sub

    <Fact> Public Sub ProofreadNewGetoutsAreMovedIntoGetout()
        Dim Closed = RunJob(Sub()
                                ' GETOUT starts with one record, and NEWGO with two, of which only
                                ' record 1 is marked proofread below.
                                MakeSqdb("GETOUT", "Right and left grand")
                                MakeSqdb("NEWGO", "Allemande left", "Promenade home")
                                ' The perm is rewritten unchanged; only the proofread bit is set.
                                SqdbRewrite("NEWGO", 1, 134545743, DatabaseCsdsX.SQDB_PROOFREAD_BIT)
                                ' The move asks a Yes/No question, which AnswerYes confirms.
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbMoveProofreadNewgo.PerformClick()
                                ' The proofread record is appended after GETOUT's existing record.
                                Assert.Equal(New String() {"Right and left grand", "Allemande left"}, SqdbTexts("GETOUT").ToArray)
                                ' The moved record is taken out of NEWGO; the unmarked one stays.
                                Assert.Equal(New String() {"Promenade home"}, SqdbTexts("NEWGO").ToArray)
                            End Sub,
                            AddressOf AnswerYes)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("1 proofread record processed", Shown(0))
    End Sub

    <Fact> Public Sub RecordsAreDumpedToATextFile()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbDumpRec.PerformClick()
                            End Sub,
                            Function(F)
                                ' Forms other than the dump's setup window go to the database
                                ' chooser. A hidden setup window is claimed with True and answered
                                ' once it is visible.
                                Dim H As frmSqdbHardcopyInit = TryCast(F, frmSqdbHardcopyInit)
                                If H Is Nothing Then Return AnswerSqdbSelect(F, Names)
                                If H.Visible Then H.BeginInvoke(New Action(Sub() H.cmdOK.PerformClick()))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        ' The dump is written to Folder as the database name with a .txt extension, and it holds
        ' the text of both records.
        Dim Dump As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "TST.txt"))
        Assert.Contains("Right and left grand", Dump)
        Assert.Contains("Allemande left", Dump)
    End Sub

    <Fact> Public Sub TheStatisticsCountTheRecords()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbStatistics.PerformClick()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, Names))
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        ' The regex allows any run of spaces after Total and asks for a space after the 2, so a
        ' count such as 20 would not match.
        Assert.Matches("Total +2 ", Shown(0))
    End Sub

    <Fact> Public Sub ARecordWithABadPermIsReportedByValidation()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                ' Perm 268 (couples 1 1 2 2, sexes M M M L) puts the man of couple 1 in twice.
                                SqdbRewrite("TST", 2, 268, 0)
                                ' Validation ends with a frmMyMsgBox whose text lists each bad
                                ' record under its index.
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbValidateRec.PerformClick()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, Names))
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Assert.Contains("1 bad record found.", Shown(0))
        ' Removing carriage returns lets the vbLf in the expected text match the message's line
        ' breaks, whether they are CRLF or LF.
        Assert.Contains("Record 2: " & vbLf & "   Invalid perm number 268", Shown(0).Replace(vbCr, ""))
    End Sub

    <Fact> Public Sub AShortSequenceJoinsTheGetinsAndGetoutsOfAPerm()
        Dim Text As String = AutoGenText("Heads square thru 4")
        ' IndexOf > 0 requires the getin text to be found, and not at the very start of the file.
        ' The getout's call must come after it, as the short sequence joins getin then getout.
        Assert.True(Text.IndexOf("Heads square thru 4") > 0 AndAlso Text.IndexOf("Right and left grand") > Text.IndexOf("Heads square thru 4"), Text)
    End Sub

    <Fact> Public Sub AShortSequenceBreaksALongRunWithoutSpaces()
        ' The run is 68 characters with no spaces: 20 + 11 + 9 + 14 + 14.
        Const LongRun As String = "Heads-square-thru-4,swing-thru,boys-run,bend-the-line,pass-the-ocean"
        Dim Text As String = AutoGenText(LongRun)
        ' The run is cut at 57 characters and goes on in the next line.
        Assert.Contains(LongRun.Substring(0, 57) & Environment.NewLine, Text)
        Assert.Contains("   " & LongRun.Substring(57) & Environment.NewLine, Text)
        ' The getout is placed after the continued line, not inside the broken run.
        Assert.True(Text.IndexOf("Right and left grand") > Text.IndexOf(LongRun.Substring(57)), Text)
    End Sub

    ' Runs Auto generate on a getin and a getout record marked for quick use; returns GENBIG.TXT.
    Private Function AutoGenText(ByVal GetinText As String) As String
        ' A single getin and a single getout, both at the same perm, are the only material the job
        ' can join.
        Dim Closed = RunJob(Sub()
                                MakeSqdb("GETIN", GetinText)
                                MakeSqdb("GETOUT", "Right and left grand")
                                ' Only records marked for quick use (the proofread bit) are used.
                                SqdbRewrite("GETIN", 1, 134545743, DatabaseCsdsX.SQDB_PROOFREAD_BIT)
                                SqdbRewrite("GETOUT", 1, 134545743, DatabaseCsdsX.SQDB_PROOFREAD_BIT)
                                ' The generate window is accepted through its AcceptButton. The
                                ' result file GENBIG.TXT is read from Folder after the job ends.
                                csds2.My.MyProject.Forms.frmMain.mnuAutoGen.PerformClick()
                            End Sub,
                            Function(F)
                                ' Any form other than frmGenBig gives False and is left to the
                                ' job. A hidden frmGenBig is claimed with True and accepted once
                                ' it is visible.
                                If Not TypeOf F Is frmGenBig Then Return False
                                If F.Visible Then F.BeginInvoke(New Action(Sub() F.AcceptButton.PerformClick()))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Return IO.File.ReadAllText(IO.Path.Combine(Folder, "GENBIG.TXT"))
    End Function

    ' Types the next of Texts into an input box (a plain form titled Getin/Getout Database) and presses OK.
    Private Shared Function AnswerInputBox(ByVal F As Form, ByVal Texts As Queue(Of String)) As Boolean
        ' The exact type check matches a plain Form, such as an input box built on the spot. The
        ' program's own windows, which are subclasses of Form, are passed over.
        If F.GetType() IsNot GetType(Form) OrElse Not F.Visible Then Return False
        ' The control list is taken before the posted action, which then fills the first TextBox
        ' and clicks the first button captioned "OK".
        Dim Ctls = AllControls(F).ToList()
        ' Each input box takes the next queued text, so the order of prompts must match the order
        ' of Texts.
        Dim Text As String = Texts.Dequeue()
        F.BeginInvoke(New Action(Sub()
                                     Ctls.OfType(Of TextBox).First().Text = Text
                                     Ctls.OfType(Of Button).First(Function(B) B.Text = "OK").PerformClick()
                                 End Sub))
        Return True
    End Function

    ' Presses OK in the program's question.
    Private Shared Function AnswerOk(ByVal F As Form) As Boolean
        If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
        ' Both OK and Cancel must be visible, so only a two-choice frmMyMsgBox2 is answered. A
        ' frmMyMsgBox2 showing only OK gives False here.
        Dim Ok As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "OK" AndAlso B.Visible)
        Dim Cancel As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "Cancel" AndAlso B.Visible)
        If Ok Is Nothing OrElse Cancel Is Nothing Then Return False
        F.BeginInvoke(New Action(Sub() Ok.PerformClick()))
        Return True
    End Function

    <Fact> Public Sub ADatabaseIsCreatedRenamedAndDeleted()
        ' The rename's chooser is given NEWDB, and the delete's chooser NEWDB2.
        Dim Names As New Queue(Of String)({"NEWDB", "NEWDB2"})
        ' The names are typed in lower case. The files checked below are upper case, so the job
        ' upper-cases the names it is given.
        Dim Typed As New Queue(Of String)({"newdb", "newdb2"})
        Dim Closed = RunJob(Sub()
                                ' Create asks for a name in an input box, and AnswerInputBox types
                                ' "newdb".
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbCreateDb.PerformClick()
                                Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "NEWDB.DAT")))
                                ' Rename picks NEWDB in the chooser and then takes the typed
                                ' "newdb2".
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbRenameDb.PerformClick()
                                Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "NEWDB.DAT")))
                                Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "NEWDB2.DAT")))
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbDeleteDb.PerformClick()
                                Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "NEWDB2.DAT")))
                            End Sub,
                            Function(F) AnswerInputBox(F, Typed) OrElse AnswerSqdbSelect(F, Names) OrElse AnswerOk(F))
        ' The create and the rename each end with a frmMyMsgBox2, held in Shown(0) and Shown(1).
        Assert.Equal(New String() {"frmMyMsgBox2", "frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Getin/Getout database NEWDB created.", Shown(0))
        Assert.Contains("Getin/Getout database NEWDB renamed NEWDB2.", Shown(1))
    End Sub

    ' A new snapshot database (its first record has handle 1469) with one record a handle added, left open.
    Private Sub MakeSnapDb(ByVal ParamArray Handl() As Short)
        ' The file is rewritten empty so the open below starts from the single record it makes for
        ' an empty file. The handles then follow as records 2, 3 and so on.
        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "SQPROOF.DB"), New Byte() {})
        SnapDbRout.SnapDatabaseOpen()
        For Each H As Short In Handl
            Dim R As New DatabaseCsdsX.SnapshotRecord
            R.Initialize()
            R.Version = -510S : R.UnusedOne = "" : R.Tag = "" : R.TLM = ""  ' as ADDREC2X makes a new record
            ' The handle list uses element 1 for the handle and leaves element 0 at 0;
            ' HandleArray(1) reads that handle back.
            XYZTOXYZX.SnapRecInsertHandleList(R, 1, New Short() {0, H})
            ' The count is raised before the write, so each record goes to the new last index.
            ' MakeSnapDb(1429, 1121) writes 1429 to record 2 and 1121 to record 3.
            SnapDbRout.SnapshotDatabaseNRec4 += 1
            SnapDbRout.SnapshotRecordWrite(SnapDbRout.SnapshotDatabaseNRec4, R, 0)
        Next
    End Sub

    Private Shared Function SnapRec(ByVal I As Integer) As DatabaseCsdsX.SnapshotRecord
        ' This reads from SnapDbFile, so the snapshot database must still be open. The callers
        ' close it only after their last SnapRec.
        Return SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
    End Function

    <Fact> Public Sub TheSnapshotDatabaseIsSortedByHandleList()
        Dim Found As New List(Of Short)
        Dim Closed = RunJob(Sub()
                                ' Made by the program's start; the sort saves its settings.
                                If Csds2X.MusicQuick Is Nothing Then Csds2X.MusicQuick = New clsMusicQuick
                                ' Before the sort the handles are 1469, 1429, 1121. The sort must
                                ' fully reverse them to give 1121, 1429, 1469.
                                MakeSnapDb(1429, 1121)
                                csds2.My.MyProject.Forms.frmMain.mnuSnapSortDb.PerformClick()
                                For I As Integer = 1 To SnapDbRout.SnapshotDatabaseNRec4
                                    Found.Add(SnapRec(I).HandleArray(1))
                                Next
                                ' A value of 3 means all three records count as sorted.
                                Assert.Equal(3, SnapDbRout.SnapLastRecSorted4)
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F) False)
        ' The handles were read before the close, in record order after the sort.
        Assert.Equal(New Short() {1121, 1429, 1469}, Found.ToArray)
        ' The last message is checked, as the sort may show others before it.
        Assert.Contains("Snapshot database is now sorted.", Shown.Last())
    End Sub

    <Fact> Public Sub EveryDeletedSnapshotRecordIsUndeleted()
        Dim Closed = RunJob(Sub()
                                MakeSnapDb(1121, 1429)
                                ' Record 2 is marked deleted first, and the assert confirms that
                                ' only the deleted bit of its flags is set by the toggle.
                                SNAPROUTX.SnapshotRecordToggleDelete(2, False)
                                Assert.Equal(DatabaseCsdsX.SNAP_BIT_DELETED, SnapRec(2).FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED)
                                csds2.My.MyProject.Forms.frmMain.mnuSnapUndeleteAllRecords.PerformClick()
                                ' After un-delete, the bit is clear again on record 2.
                                Assert.Equal(0S, SnapRec(2).FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED)
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            AddressOf AnswerOk)
        Assert.Contains("1 record un-deleted.", Shown.Last())
    End Sub

    <Fact> Public Sub RecordsWithoutAMasterIdGetNewOnes()
        Dim Closed = RunJob(Sub()
                                MakeSnapDb(1121, 1429)
                                Dim R As DatabaseCsdsX.SnapshotRecord = SnapRec(2)
                                ' Only record 2 gets an id before the job; records 1 and 3 have
                                ' none.
                                R.MasterUniqueId = 7
                                SnapDbRout.SnapshotRecordWrite(2, R, 0)
                                csds2.My.MyProject.Forms.frmMain.mnuSnapUpdateMasterIDs.PerformClick()
                                ' The id 7 is kept. The two records without one get 8 and 9 in
                                ' record order, numbered above the 7 already in use.
                                Assert.Equal({8, 7, 9}, Enumerable.Range(1, 3).Select(Function(I) SnapRec(I).MasterUniqueId).ToArray)
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F) False)
        ' Two records were assigned ids, the two that had none.
        Assert.Contains("2 master ids assigned.", Shown.Last())
    End Sub

    <Fact> Public Sub ARecordIsViewedAndTheNextOneShown()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Seen As New List(Of String)
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbViewRec.PerformClick()
                            End Sub,
                            Function(F)
                                ' Until the view window comes up, the answer is the database
                                ' chooser.
                                If Not TypeOf F Is frmSqdbViewRec Then Return AnswerSqdbSelect(F, Names)
                                If Not F.Visible Then Return True
                                Dim Ctls = AllControls(F).ToList()
                                ' The window title carries the name and the position, "TST #1 of
                                ' 2", and the RichTextBox shows the record's text. Both go into
                                ' Seen on each visible call.
                                Seen.Add(F.Text & ": " & Ctls.OfType(Of RichTextBox).Single().Text.Trim)
                                Dim NextButton As Button = Ctls.OfType(Of Button).Single(Function(B) B.Text = "&Next >")
                                ' Next is pressed directly, inside the callback, until it is
                                ' disabled at the last record; the window is then closed. The two
                                ' entries in Seen show one step per record.
                                If NextButton.Enabled Then NextButton.PerformClick() Else F.Close()
                                Return True
                            End Function)
        ' Neither the view nor its Next button brings up a message.
        Assert.Empty(Closed)
        Assert.Equal(New String() {"TST #1 of 2: Right and left grand", "TST #2 of 2: Allemande left"}, Seen.ToArray)
    End Sub

    <Fact> Public Sub RecordsFoundByTextAreShownAsARange()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Found As Integer() = Nothing
        ' The starting values of -1 and True differ from the expected 2 and False, so the asserts
        ' fail if the range window was never read.
        Dim Rows As Integer = -1, Tools As Boolean = True
        Dim Watch As New Diagnostics.Stopwatch
        Dim Closed = RunJob(Sub()
                                MakeSqdb("TST", "Right and left grand", "Allemande left", "Promenade home")
                                SqdbDisplayRecordX.SqdbFormationInit() ' the formation table, as the start makes it
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbFindRec.PerformClick()
                            End Sub,
                            Function(F)
                                Dim Find As frmSqdbFindRec = TryCast(F, frmSqdbFindRec)
                                If Find IsNot Nothing Then
                                    If Find.Visible Then Find.BeginInvoke(New Action(Sub()
                                                                                         ' Tab 1 is the text search; AnswerFindByPerm uses
                                                                                         ' tab 0 for the perm.
                                                                                         Find.SSTab1.SelectedIndex = 1
                                                                                         Find.chkText.Checked = True
                                                                                         ' "LEFT" in capitals matches "Right and left grand"
                                                                                         ' and "Allemande left" but not "Promenade home", so
                                                                                         ' the text search ignores case.
                                                                                         Find.txtText.Text = "LEFT"
                                                                                         Find.cmdOK.PerformClick()
                                                                                     End Sub))
                                    Return True
                                End If
                                Dim R As frmSqdbRangeDisplay = TryCast(F, frmSqdbRangeDisplay)
                                If R IsNot Nothing Then
                                    ' Shown (Xvfb has no window manager to activate it), it fills its grid; closed when
                                    ' filled, or after 5 seconds.
                                    If R.Visible AndAlso Not Watch.IsRunning Then Watch.Start()
                                    If R.Visible AndAlso (R.GridView1.DataRowCount > 0 OrElse Watch.ElapsedMilliseconds > 5000) Then
                                        ' FoundIndices4 is 1-based, so Skip(1) drops element 0,
                                        ' and NFoundIndices4 limits the count. They are read
                                        ' before the close.
                                        Found = SQDBFINDX.FoundIndices4.Skip(1).Take(SQDBFINDX.NFoundIndices4).ToArray
                                        Rows = R.GridView1.DataRowCount : Tools = R.mnuTools.Visible
                                        ' Closing here ends the find job, so RunJob can return.
                                        R.Close()
                                    End If
                                    Return True
                                End If
                                Return AnswerSqdbSelect(F, Names)
                            End Function)
        ' The range display asks what kind of database a name other than GETIN or GETOUT is.
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Is TST a GETOUT database?", Shown(0))
        ' Records 1 and 2 are the two that contain "left".
        Assert.Equal(New Integer() {1, 2}, Found)
        ' The grid shows one row per record found.
        Assert.Equal(2, Rows)
        Assert.False(Tools) ' the private menu hidden
    End Sub

    ' Searches for Perm in the find window (its perm tab) and presses OK.
    Private Shared Function AnswerFindByPerm(ByVal F As Form, ByVal Perm As Integer) As Boolean
        Dim Find As frmSqdbFindRec = TryCast(F, frmSqdbFindRec)
        ' A hidden find window is claimed with True and filled in once it is visible. Any other
        ' form gives False.
        If Find Is Nothing OrElse Not Find.Visible Then Return Find IsNot Nothing
        Find.BeginInvoke(New Action(Sub()
                                        Find.SSTab1.SelectedIndex = 0
                                        ' The perm is typed as the string PermNumberToPermStr
                                        ' makes of it, not as the number.
                                        Find.txtTextString.Text = SQDBROUTX.PermNumberToPermStr(Perm)
                                        Find.cmdOK.PerformClick()
                                    End Sub))
        Return True
    End Function

    ' Find by perm on a database with records added after its sort: only the records of the perm are
    ' found, each row holds its level, and the limit on a level keeps that level's rows.
    <Fact> Public Sub RecordsFoundByPermAreThoseOfThePermWithTheirLevels()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Found As Integer() = Nothing, Levels As New List(Of String), Limited As Integer = -1
        Dim Watch As New Diagnostics.Stopwatch
        RunJob(Sub()
                   MakeSqdb("TST", "Right and left grand")
                   Dim Er As Boolean, Ier As Short
                   SQDBRT2X.SqdbDatabaseOpen("TST", 0S, Er)
                   ' Both records are appended after the sort, at NRec4 + 1 each time, and the
                   ' count grows with each write. The record at 134545743 becomes record 3, out of
                   ' sorted order behind record 2 at 69075082.
                   For Each Added In {Tuple.Create(69075082, "PL", "Allemande left"), Tuple.Create(134545743, "MS", "Promenade home")}
                       Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
                       ' The level string is set left-justified by LevelLeftJustify, as the record
                       ' stores it.
                       Rec.Perm = Added.Item1 : Rec.LevelStr = LEVROUTX.LevelLeftJustify(Added.Item2)
                       SQDBROUTX.SqdbInsertText(Rec, New String() {"", Added.Item3}, 1, Ier)
                       SQDBRT2X.SqdbRecordWriteByRecIndex(SQDBRT2X.SqdbDatabaseNRec4 + 1, Rec)
                   Next
                   SQDBRT2X.SqdbDatabaseClose()
                   SqdbDisplayRecordX.SqdbFormationInit()
                   csds2.My.MyProject.Forms.frmMain.mnuSqdbFindRec.PerformClick()
               End Sub,
               Function(F)
                   Dim R As frmSqdbRangeDisplay = TryCast(F, frmSqdbRangeDisplay)
                   ' Before the range window, the find window gets the perm and the chooser gets
                   ' TST.
                   If R Is Nothing Then Return AnswerFindByPerm(F, 134545743) OrElse AnswerSqdbSelect(F, Names)
                   If R.Visible AndAlso Not Watch.IsRunning Then Watch.Start()
                   If R.Visible AndAlso (R.GridView1.DataRowCount > 0 OrElse Watch.ElapsedMilliseconds > 5000) Then
                       ' The found indices are sorted before comparing, so the order in which the
                       ' search found them does not matter. Record 1, sorted, and record 3,
                       ' appended, both hold 134545743, while record 2 does not.
                       Found = SQDBFINDX.FoundIndices4.Skip(1).Take(SQDBFINDX.NFoundIndices4).OrderBy(Function(I) I).ToArray
                       ' Each row's Level cell holds a level index, turned into its level string
                       ' for the check.
                       For H As Integer = 0 To R.GridView1.DataRowCount - 1
                           ' As the Level column draws its cell (LevelCustomDrawCell).
                           Levels.Add(LEVROUTX.LevelIndToLevelStr(NetMisc.ValInt16(CStr(R.GridView1.GetRowCellValue(H, "Level"))), 1))
                       Next
                       ' LimitLevel is not public, so it is called through reflection with "MS".
                       ' It filters the grid, and the row count is read right after.
                       R.GetType.GetMethod("LimitLevel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(R, {"MS"})
                       Limited = R.GridView1.DataRowCount
                       R.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal(New Integer() {1, 3}, Found)
        Assert.Contains("MS", Levels)
        ' After limiting to MS, one row is left of the two found.
        Assert.Equal(1, Limited)
    End Sub

    ' Find > Next perm # / Previous perm # after a perm search of a sorted database: the window
    ' shows the records of the perm after or before, and at the first and last perm stays as it is.
    <Fact> Public Sub NextAndPreviousPermNumberShowTheNeighbouringPerms()
        Dim Names As New Queue(Of String)({"TST"})
        Dim Steps As New List(Of String), Started As Boolean
        RunJob(Sub()
                   MakeSqdb("TST", "Right and left grand", "Allemande left", "Promenade home", "Swing thru")
                   ' The perms written are 69075082, 134545743, 262412 and 69075082. The sort on
                   ' the next line puts them in order.
                   SqdbRewrite("TST", 1, 69075082, 0) : SqdbRewrite("TST", 2, 134545743, 0)
                   SqdbRewrite("TST", 3, 262412, 0) : SqdbRewrite("TST", 4, 69075082, 0)
                   SQDBRT3X.SqdbDatabaseSort("TST", False, False)
                   SqdbDisplayRecordX.SqdbFormationInit()
                   csds2.My.MyProject.Forms.frmMain.mnuSqdbFindRec.PerformClick()
               End Sub,
               Function(F)
                   Dim R As frmSqdbRangeDisplay = TryCast(F, frmSqdbRangeDisplay)
                   ' The search is for 69075082, which two of the four records hold.
                   If R Is Nothing Then Return AnswerFindByPerm(F, 69075082) OrElse AnswerSqdbSelect(F, Names)
                   ' Started makes sure the steps run only once, on the first call that sees a
                   ' filled grid.
                   If R.Visible AndAlso R.GridView1.DataRowCount > 0 AndAlso Not Started Then
                       Started = True
                       R.BeginInvoke(New Action(Sub()
                                                    ' The leading Nothing records the state before any
                                                    ' click. Two Nexts then run past the last perm, and
                                                    ' three Previouses run past the first.
                                                    For Each Item In {Nothing, R.mnuFindNext, R.mnuFindNext, R.mnuFindPrev, R.mnuFindPrev, R.mnuFindPrev}
                                                        If Item IsNot Nothing Then Item.PerformClick()
                                                        ' Each step lists the perms of the records now
                                                        ' found, followed by the grid's row count.
                                                        Steps.Add(String.Join(" ", SQDBFINDX.FoundIndices4.Skip(1).Take(SQDBFINDX.NFoundIndices4).Select(Function(I) SQDBRT2X.SqdbRecordReadByRecIndex(I).Perm)) & " / " & R.GridView1.DataRowCount)
                                                    Next
                                                    R.Close()
                                                End Sub))
                   End If
                   Return True
               End Function)
        ' The steps are: 69075082 ×2; Next gives 134545743; Next again stays at the last perm;
        ' Previous gives 69075082 ×2; Previous gives 262412; Previous again stays at the first
        ' perm.
        Assert.Equal(New String() {"69075082 69075082 / 2", "134545743 / 1", "134545743 / 1", "69075082 69075082 / 2", "262412 / 1", "262412 / 1"}, Steps.ToArray)
    End Sub

    <Fact> Public Sub AGetoutThatExecutesAndResolvesIsProofread()
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' The single getout, allemande left, starts from perm 134545743.
                                ' The snapshot and call databases above let the engine execute it.
                                MakeSqdb("GETOUT", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuProofSqdb.PerformClick()
                                SnapDbRout.SnapDatabaseClose()
                                PARSROUTX.ParseDatabaseClose()
                            End Sub,
                            Function(F)
                                Dim P As frmProofReductionType = TryCast(F, frmProofReductionType)
                                If P Is Nothing Then Return False
                                If P.Visible Then P.BeginInvoke(New Action(Sub()
                                                                               ' GETOUT is chosen by its exact name, and the range
                                                                               ' "1" limits the proofread to the one record.
                                                                               P.comboDatabaseName.SelectedIndex = P.comboDatabaseName.FindStringExact("GETOUT")
                                                                               P.txtRangeStr.Text = "1"
                                                                               P.cmdOK.PerformClick()
                                                                           End Sub))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        ' The one record both executes and resolves, so it counts as good.
        Assert.Contains("1 processed, 1 good, 0 bad.", Shown(0))
    End Sub

    <Fact> Public Sub GetoutsAreGeneratedFromASnapshot()
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' Record 4: swing thru from the lines back to lines, marked symmetric for getout generation.
                                Dim Er As Boolean
                                ' The lines state is built from perm 134545743. Er is not checked.
                                Dim Lines As DatabaseCsdsX.StateDataRecord = PERM2SQPX.PermNumberToStateData(134545743, Er)
                                ' The same state is used as both the before and the after
                                ' formation, so this swing thru snapshot leaves the lines as they
                                ' were.
                                Dim R As DatabaseCsdsX.SnapshotRecord = SnapRecord(1121, Lines, Lines)
                                R.FlagMask = DatabaseCsdsX.SNAP_BIT_SYMMETRIC
                                SnapDbRout.SnapshotRecordWrite(4, R, 0)
                                ' The record was written at index 4, and the count is set to match
                                ' so the job reads it.
                                SnapDbRout.SnapshotDatabaseNRec4 = 4
                                ' GETOUT.GEN, as the start makes it (of its resolves only allemande left has a snapshot here).
                                CSDSINITX.GengoFileCreateMissing(Folder)
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbGenGetouts.PerformClick()
                                SnapDbRout.SnapDatabaseClose()
                                PARSROUTX.ParseDatabaseClose()
                                ' The getout starts with the snapshot's call, at the perm of its before formation.
                                Assert.Equal(New String() {"Swing Thru"}, SqdbTexts("NEWGO").ToArray)
                                SQDBRT2X.SqdbDatabaseOpen("NEWGO", 0S, Er)
                                Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(1)
                                SQDBRT2X.SqdbDatabaseClose()
                                ' The getout is stored at the perm of the snapshot's before
                                ' formation.
                                Assert.Equal(134545743, Rec.Perm)
                                ' The text array has an empty element 0, the call from the
                                ' snapshot, and then "L.A.", the resolve that ends it.
                                Assert.Equal(New String() {"", "Swing Thru", "L.A."}, SQDBROUTX.SqdbTextArrayFromSqdbRec(Rec, 0))
                            End Sub,
                            Function(F)
                                If Not TypeOf F Is frmSnapGenerateGetouts Then Return False
                                ' The generation window is accepted through its AcceptButton once
                                ' visible. Other forms give False.
                                If F.Visible Then F.BeginInvoke(New Action(Sub() F.AcceptButton.PerformClick()))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("1 getout added to NEWGO database.", Shown(0))
    End Sub

    <Fact> Public Sub TheSpecialReportGroupsRecordsByCall()
        ' Swing thru is listed with the record holding it and the additional call; record 2 has no other call.
        Dim Report As String = SpecialReport("Allemande left")
        ' Record 1 holds swing thru and allemande left. It is listed under Swing Thru [MS], with
        ' its position string, level MS and record number 1.
        Assert.Contains("Swing Thru  [MS]" & vbLf & "   C-1MR-1LU-2ML-2LD   MS        1", Report)
        ' Record 2 holds only allemande left, the call given as additional, so it has no other
        ' call to be listed under.
        Assert.DoesNotContain("MS        2", Report)
        ' With no additional call every record is listed under each call it holds.
        Report = SpecialReport("")
        Assert.DoesNotContain("Additional call:", Report)
        ' With no additional call, record 2 appears in the report.
        Assert.Contains("MS        2", Report)
    End Sub

    ' The special report of a GETOUT database of two records, with
    ' HandleText typed as the additional call; the report's text.
    Private Function SpecialReport(ByVal HandleText As String) As String
        ' The file name carries HandleText's length, so the two calls write to separate files:
        ' REPORT14.TXT for "Allemande left" and REPORT0.TXT for "".
        Dim OutFile As String = IO.Path.Combine(Folder, "REPORT" & HandleText.Length & ".TXT")
        Dim Clicked As Boolean = False
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' The abbreviation database is made only if nothing has made it
                                ' yet.
                                If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
                                MakeSqdb("GETOUT", "Swing thru" & vbCrLf & "Allemande left", "Allemande left")
                                ' The records parsed into their handles and level, as parsing a getin/getout database does.
                                Dim Er, Changed, Ok As Boolean
                                Dim Msg As String = ""
                                SQDBRT2X.SqdbDatabaseOpen("GETOUT", 0S, Er)
                                ' Each record is parsed into handles and level while the database
                                ' is open. Msg, Changed and Ok are not checked.
                                PINDSQDBX.ParseIndivSqdb(1, Msg, Changed, Ok, 0)
                                PINDSQDBX.ParseIndivSqdb(2, Msg, Changed, Ok, 0)
                                SQDBRT2X.SqdbDatabaseClose()
                                csds2.My.MyProject.Forms.frmMain.mnuSqdbSpecialReport.PerformClick()
                                SnapDbRout.SnapDatabaseClose()
                                PARSROUTX.ParseDatabaseClose()
                            End Sub,
                            Function(F)
                                Dim R As frmSqdbSpecialReport = TryCast(F, frmSqdbSpecialReport)
                                If R Is Nothing Then Return False
                                ' Clicked limits the filling in and the generate to the first
                                ' visible, enabled call. A later call that finds the window
                                ' enabled again closes it, which ends the job.
                                If R.Visible AndAlso R.Enabled AndAlso Not Clicked Then
                                    Clicked = True
                                    R.BeginInvoke(New Action(Sub()
                                                                 R.comboDatabase.SelectedIndex = R.comboDatabase.FindStringExact("GETOUT")
                                                                 ' Index 0 is chosen for both the lowest and the
                                                                 ' highest level.
                                                                 R.comboMinLevel.SelectedIndex = 0 : R.comboMaxLevel.SelectedIndex = 0
                                                                 R.txtOutputPathname.Text = OutFile
                                                                 R.txtHandle.Text = HandleText
                                                                 R.cmdGenerateReport.PerformClick()
                                                             End Sub))
                                ElseIf R.Visible AndAlso R.Enabled Then
                                    R.Close()
                                End If
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        ' If the report file is missing, the first message shown is given as the reason.
        Assert.True(IO.File.Exists(OutFile), Shown(0))
        ' Carriage returns are removed so the vbLf in the expected texts matches the report's
        ' lines.
        Return IO.File.ReadAllText(OutFile).Replace(vbCr, "")
    End Function

    <Fact> Public Sub GetinsAreGeneratedFromTheGetinTree()
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' GETIN is made empty, so the generated getins come from the tree
                                ' alone.
                                MakeSqdb("GETIN")
                                ' The repeated allemande left makes a third level in the tree.
                                ' Executed from the squared set, it is not found.
                                MakeSeqDatabase("Swing thru" & vbCrLf & "Allemande left" & vbCrLf & "Allemande left")
                                ADDGETINX.GetinTreeUpdateFromSeqs()
                                csds2.My.MyProject.Forms.frmMain.mnuGenGetin.PerformClick()
                                ' Each branch executed from the squared set that ends in a formation with a perm is a getin:
                                ' swing thru (lines), swing thru and allemande left (the squared set); allemande left
                                ' from there is not found.
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("NEWGETIN", 0S, Er)
                                Dim Recs = Enumerable.Range(1, SQDBRT2X.SqdbDatabaseNRec4).Select(Function(I) SQDBRT2X.SqdbRecordReadByRecIndex(I)).ToList()
                                SQDBRT2X.SqdbDatabaseClose()
                                ' The calls come out as the list database spells them ("Swing
                                ' Thru"), one per line, with trailing padding trimmed.
                                Assert.Equal(New String() {"Swing Thru", "Swing Thru" & vbCrLf & "Allemande Left"}, Recs.Select(Function(R) R.AText.TrimEnd).ToArray)
                                ' The first getin ends at perm 134545743, the lines that swing
                                ' thru reaches.
                                Assert.Equal(134545743, Recs(0).Perm)
                                SnapDbRout.SnapDatabaseClose()
                                PARSROUTX.ParseDatabaseClose()
                            End Sub,
                            Function(F)
                                ' The sequence chooser is answered first. Any other form is
                                ' answered only if it is a visible frmMyMsgBox2 with a No button.
                                If AnswerSeqSelect(F) Then Return True
                                ' "Pause for 'call not found' messages?" No.
                                Dim No As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "&No" AndAlso B.Visible)
                                If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible OrElse No Is Nothing Then Return False
                                F.BeginInvoke(New Action(Sub() No.PerformClick()))
                                Return True
                            End Function)
        ' Two frmMyMsgBox2 questions are closed, the second holding the count of records added.
        Assert.Equal(New String() {"frmMyMsgBox2", "frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("2 records added to NEWGETIN database.", Shown(1))
    End Sub

End Class
