Imports System.Windows.Forms
Imports csds2

' The Parse menu's jobs on a new data folder, each run from frmMain's menu with its windows
' answered: dump the parse database, edit the abbreviation database (and check it against
' the parse database), dump it, parse one getin/getout (and find another from the parse
' window) or sequence, parse a getin/getout database, parse the sequences of a database, of
' all databases, of the print list or of a date, and permute.
Public Class ParseJobsTests
    Inherits JobTestBase

    Public Sub New()
        MyBase.New("parsejobs", WithCaption:=True, LeaveMain:=True)
        ' As the program's start (IniFileX) sets it.
        CSDS1.DateFormatGrid = "MM/dd/yyyy"
    End Sub

    ' The list, parse, snapshot and abbreviation databases are open, as the program's start leaves them.
    Protected Overrides Sub OpenDatabases()
        ' The base's databases open first. The abbreviation database is made here because the
        ' editor, its dumps and AbbreviationsExpandInsideString all go through
        ' Csds2X.AbbreviationDatabase, and the parse and snapshot databases serve the parse jobs.
        MyBase.OpenDatabases()
        Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
        Csds2X.AbbreviationDatabase.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
        PARSROUTX.ParseDatabaseOpen(0S)
        SnapDbRout.SnapDatabaseOpen()
    End Sub

    Protected Overrides Sub AfterJob()
        ' The snapshot and parse databases are closed in the reverse of the order they were
        ' opened.
        SnapDbRout.SnapDatabaseClose()
        PARSROUTX.ParseDatabaseClose()
    End Sub

    ' Calls in the list database (as its editor adds them) and their names in the parse database.
    Private Shared Sub AddCalls(ByVal ParamArray Calls() As Tuple(Of Short, String))
        ' Each call enters the list database at level MS, the level the parse windows and parsed
        ' records later report. It then enters the parse database under the same handle and name.
        AddListCalls(Calls.Select(Function(C) Tuple.Create(C.Item1, C.Item2, "MS")).ToArray)
        AddParseCalls(Calls)
    End Sub

    <Fact> Public Sub TheParseDatabaseIsDumpedShortAndLong()
        ' Both dump menus are clicked in one job and no form is answered. The two message boxes
        ' holding the dumps are therefore what Closed lists, with Shown(0) the short dump and
        ' Shown(1) the long one.
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1121S, "Swing Thru"))
                                csds2.My.MyProject.Forms.frmMain.mnuParseDatabaseDumpShort.PerformClick()
                                csds2.My.MyProject.Forms.frmMain.mnuParseDatabaseDumpLong.PerformClick()
                            End Sub,
                            Function(F) False)
        Assert.Equal(New String() {"frmMyMsgBox", "frmMyMsgBox"}, Closed.ToArray)
        Dim ShortDump As String = Shown(0).Replace(vbCr, "")
        Assert.Contains("Short format", ShortDump)
        ' The short format prints the name in upper case, padded, then the handle: SWING THRU, 42
        ' spaces, 1121. The long format puts the upper-case name on its own line, then the handle
        ' with the name as entered.
        Assert.Contains(vbLf & "SWING THRU" & Space(42) & "1121" & vbLf, ShortDump)
        Dim LongDump As String = Shown(1).Replace(vbCr, "")
        Assert.Contains("Long format", LongDump)
        Assert.Contains(vbLf & "SWING THRU" & vbLf & "    1121  Swing Thru" & vbLf, LongDump)
    End Sub

    ' Answers Yes to the program's question.
    Private Shared Function AnswerYes(ByVal F As Form) As Boolean
        ' Acts only on a visible frmMyMsgBox2 that has a visible &Yes button. For any other form
        ' it returns False, so the caller's next answer can deal with it.
        If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
        Dim Yes As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "&Yes" AndAlso B.Visible)
        If Yes Is Nothing Then Return False
        ' The click is posted with BeginInvoke, so it runs from the form's message loop after this
        ' answer returns, not inside it.
        F.BeginInvoke(New Action(Sub() Yes.PerformClick()))
        Return True
    End Function

    ' ABBREV1.DB holding the pairs (abbreviation, expansion) in 96-byte records as the editor writes them.
    Private Sub MakeAbbreviations(ByVal ParamArray Pairs()() As String)
        ' Each record is the abbreviation, a tab and the expansion in Latin-1, padded to
        ' ABBREVIATION_MAXLEN_ASTR, then three shorts: 0, the length of that string and the
        ' abbreviation's length. CI with circulate gives 12 and 2. PadRight only pads, so each
        ' pair must fit within the maximum.
        Dim Bytes As New List(Of Byte)
        For Each P As String() In Pairs
            Dim AStr As String = P(0) & vbTab & P(1)
            Bytes.AddRange(Text.Encoding.GetEncoding("iso-8859-1").GetBytes(AStr.PadRight(DatabaseCsdsX.ABBREVIATION_MAXLEN_ASTR)))
            Bytes.AddRange(BitConverter.GetBytes(0S))
            Bytes.AddRange(BitConverter.GetBytes(CShort(AStr.Length)))
            Bytes.AddRange(BitConverter.GetBytes(CShort(P(0).Length)))
        Next
        ' WriteAllBytes replaces any abbreviation database already in Folder.
        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "ABBREV1.DB"), Bytes.ToArray())
    End Sub

    <Fact> Public Sub AnAbbreviationAddedInTheEditorIsSavedInOrderAndExpanded()
        MakeAbbreviations({"CI", "circulate"}, {"ZZ", "zoom"})
        ' Ticks counts the ticks on which the editor is visible. The editor is filled on the
        ' second tick, giving it one tick to load its records, and ST goes in between CI and ZZ.
        Dim Ticks As Integer = 0
        Dim Expanded As String = "heads st"
        Dim Closed = RunJob(Sub()
                                csds2.My.MyProject.Forms.frmMain.mnuAbbreviationDatabaseEdit.PerformClick()
                                ' Runs after the editor's menu returns, so it sees the saved ST.
                                ' The string is expanded in place, and the lower-case st is
                                ' matched by ST.
                                Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(Expanded, 0, 0)
                            End Sub,
                            Function(F)
                                Dim E As frmAbbreviationDatabaseEdit = TryCast(F, frmAbbreviationDatabaseEdit)
                                ' Any other window goes to AnswerYes, so a question asked on the
                                ' way is answered Yes.
                                If E Is Nothing Then Return AnswerYes(F)
                                If E.Visible Then Ticks += 1
                                If Ticks = 2 Then E.BeginInvoke(New Action(Sub()
                                                                               E.mnuAdd.PerformClick()
                                                                               E.txtAbbreviation.Text = "ST"
                                                                               E.txtExpansion.Text = "swing thru"
                                                                               E.cmdSaveEdits.PerformClick()
                                                                               E.Close()
                                                                           End Sub))
                                ' True marks the editor as handled on every tick, even before it
                                ' is filled.
                                Return True
                            End Function)
        ' Every window was answered, so Closed is empty.
        Assert.Empty(Closed)
        Assert.Equal("heads swing thru", Expanded)
        ' The records are written back in order of abbreviation.
        Dim Abbrev As New clsAbbreviationDatabase
        Abbrev.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
        Dim Found As New List(Of String)
        ' Records are read by 1-based index up to NRec.
        For I As Integer = 1 To Abbrev.NRec
            Dim A As String = "", X As String = ""
            Abbrev.GetIthRecord(I, A, X)
            Found.Add(A & "=" & X)
        Next I
        Assert.Equal(New String() {"CI=circulate", "ST=swing thru", "ZZ=zoom"}, Found.ToArray)
    End Sub

    <Fact> Public Sub TheAbbreviationsAreDumpedByAbbreviationAndByExpansion()
        ' The pairs are crossed so the two orders differ: by abbreviation, CI (zoom) comes first;
        ' by expansion, circulate (ZZ) does.
        MakeAbbreviations({"ZZ", "circulate"}, {"CI", "zoom"})
        Dim Closed = RunJob(Sub()
                                csds2.My.MyProject.Forms.frmMain.mnuAbbreviationDatabaseDumpByAbbreviation.PerformClick()
                                csds2.My.MyProject.Forms.frmMain.mnuAbbreviationDatabaseDumpByExpansion.PerformClick()
                            End Sub,
                            Function(F) False)
        Assert.Equal(New String() {"frmMyMsgBox", "frmMyMsgBox"}, Closed.ToArray)
        ' The abbreviation column is 13 wide (CI and 11 spaces). The expansion dump writes the
        ' expansion, two spaces, =, two spaces, then the abbreviation.
        Assert.Contains("CI" & Space(11) & "zoom" & vbCrLf & "ZZ" & Space(11) & "circulate", Shown(0))
        Assert.Contains("circulate  =  ZZ" & vbCrLf & "zoom  =  CI", Shown(1))
    End Sub

    ' A getin/getout database Name holding one record a text, all at one perm.
    Private Shared Sub MakeSqdb(ByVal Name As String, ByVal ParamArray Texts() As String)
        ' An empty .DAT file is written into the getout folder first, so SqdbDatabaseOpen finds
        ' the database empty; Er must come back False.
        IO.File.WriteAllBytes(IO.Path.Combine(CSDS1.GetoutFolder, Name & ".DAT"), New Byte() {})
        Dim Er As Boolean
        SQDBRT2X.SqdbDatabaseOpen(Name, 0S, Er)
        Assert.False(Er)
        For I As Integer = 0 To Texts.Length - 1
            Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
            Rec.Perm = 134545743
            Dim Ier As Short
            ' The leading CrLf makes Lines(0) empty and puts the text lines from index 1, with
            ' Lines.Length - 1 as their count. Swing thru CrLf Xyzzy becomes an empty entry and
            ' two lines, count 2.
            Dim Lines() As String = (vbCrLf & Texts(I)).Split(New String() {vbCrLf}, StringSplitOptions.None)
            SQDBROUTX.SqdbInsertText(Rec, Lines, Lines.Length - 1, Ier)
            SQDBRT2X.SqdbRecordWriteByRecIndex(I + 1, Rec)
        Next I
        SQDBRT2X.SqdbDatabaseClose()
    End Sub

    ' Chooses Name and record Index in the getin/getout database window and presses OK.
    Private Shared Function AnswerSqdbSelect(ByVal F As Form, ByVal Name As String, ByVal Index As String, Optional ByVal EndIndex As String = Nothing) As Boolean
        Dim S As frmSqdbSelectDb = TryCast(F, frmSqdbSelectDb)
        ' Returns False for any other form. A select window that is hidden, or whose database list
        ' is still empty, is waited on by returning True without acting.
        If S Is Nothing OrElse Not S.Visible OrElse S.List1.Items.Count = 0 Then Return S IsNot Nothing
        S.BeginInvoke(New Action(Sub()
                                     S.List1.SelectedIndex = S.List1.FindStringExact(Name)
                                     If S.txtIndex.Visible Then S.txtIndex.Text = Index
                                     ' A one-line If keeps both statements after Then under it.
                                     ' The end index is therefore set only when the range boxes
                                     ' show, and it defaults to Index for a one-record range.
                                     If S.txtStartIndex.Visible Then S.txtStartIndex.Text = Index : S.txtEndIndex.Text = If(EndIndex, Index)
                                     S.cmdOK.PerformClick()
                                 End Sub))
        Return True
    End Function

    ' Keeps the parse window's text and level once it has shown its record, then closes it.
    Private Shared Function AnswerParseWindow(ByVal F As Form, ByVal Seen As List(Of String)) As Boolean
        Dim P As frmParseSingleRecord = TryCast(F, frmParseSingleRecord)
        If P Is Nothing Then Return False
        ' Waits until the window is enabled and has parsed text. Seen.Count = 0 makes it capture
        ' only once: the caption, the database-index label, the text without CR, and the level.
        If P.Visible AndAlso P.Enabled AndAlso P.RichTextBox1.Text.Length > 0 AndAlso Seen.Count = 0 Then
            Seen.AddRange({P.Text, P.lblDatabaseAndIndex.Text.Trim, P.RichTextBox1.Text.Replace(vbCr, ""), P.lblParsedLevel.Text.Trim})
            P.BeginInvoke(New Action(AddressOf P.Close))
        End If
        ' True for every parse window, so a window still loading is left open.
        Return True
    End Function

    <Fact> Public Sub AGetoutRecordIsParsedCallByCallAndAnUnknownWordShown()
        Dim Seen As New List(Of String)
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1121S, "Swing Thru"))
                                SqdbDisplayRecordX.SqdbFormationInit()
                                ' Two records make the chosen one the second. Right and left grand
                                ' is not parsed, while Swing thru resolves to 1121 at level MS and
                                ' Xyzzy is listed as unknown.
                                MakeSqdb("GETOUT", "Right and left grand", "Swing thru" & vbCrLf & "Xyzzy")
                                csds2.My.MyProject.Forms.frmMain.mnuParseOneSqdbRec.PerformClick()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, "GETOUT", "2") OrElse AnswerParseWindow(F, Seen))
        Assert.Empty(Closed)
        Assert.Equal("Parse A Getin/Getout", Seen(0))
        Assert.Equal("GETOUT-2", Seen(1))
        Assert.Contains(" Swing thru" & vbLf & "   1121  N   MS    Swing Thru" & vbLf, Seen(2))
        Assert.Contains("Unknown tokens:  XYZZY", Seen(2))
        Assert.Equal("MS", Seen(3))
    End Sub

    <Fact> Public Sub TheRecordsOfAGetoutDatabaseAreParsedIntoTheirHandlesAndLevel()
        Dim Recs As New List(Of DatabaseCsdsX.SquaredbRecord)
        ' The records are read back inside the job, after the parse menu returns, by reopening the
        ' database.
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1121S, "Swing Thru"))
                                MakeSqdb("GETOUT", "Swing thru", "Xyzzy")
                                csds2.My.MyProject.Forms.frmMain.mnuParseSquareDb.PerformClick()
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("GETOUT", 0S, Er)
                                Recs.Add(SQDBRT2X.SqdbRecordReadByRecIndex(1))
                                Recs.Add(SQDBRT2X.SqdbRecordReadByRecIndex(2))
                                SQDBRT2X.SqdbDatabaseClose()
                            End Sub,
                            Function(F) AnswerSqdbSelect(F, "GETOUT", "1", "2"))
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Dim Report As String = Shown(0).Replace(vbCr, "")
        ' Record 1 gets handle 1121 in Handl(1) and level MS. Record 2 is not understood and keeps
        ' a zero handle, and the report counts one of each.
        Assert.Contains("Record range processed: 1 to 2" & vbLf & vbLf & " 1 record updated." & vbLf & " 1 record not understood.", Report)
        Assert.Contains("Record 2:" & vbLf & "   Line 1 not understood: XYZZY", Report)
        Assert.Equal(1121S, Recs(0).Handl(1))
        Assert.Equal("MS", Recs(0).LevelStr.Trim)
        Assert.Equal(0S, Recs(1).Handl(1))
    End Sub

    ' A sequence database QTEST holding one sequence a text, the default database (on the thread
    ' that runs the job), with the sequence history the program's start makes.
    Private Shared Sub MakeSeqDatabase(ByVal ParamArray Texts() As String)
        OpenSeqLists()
        Csds2X.SeqHistory = New clsHistory
        AddSeqDatabase("QTEST", Texts)
        CSDS1.DefaultSeqDatabaseName = "QTEST"
    End Sub

    <Fact> Public Sub ASequenceIsParsedCallByCallAndAnUnknownWordShown()
        Dim Seen As New List(Of String)
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1121S, "Swing Thru"))
                                ' Record 1 holds Heads, which must not appear in the window,
                                ' showing that only record 2 was parsed.
                                MakeSeqDatabase("Heads square thru 4", "Swing thru" & vbCrLf & "Xyzzy")
                                csds2.My.MyProject.Forms.frmMain.mnuParseOneSeqRec.PerformClick()
                            End Sub,
                            Function(F) AnswerSeqDbSelect(F, "2") OrElse AnswerParseWindow(F, Seen))
        Assert.Empty(Closed)
        Assert.Equal("Parse A Sequence", Seen(0))
        Assert.Equal("QTEST-2", Seen(1))
        Assert.Contains(" Swing thru" & vbLf & "   1121  N   MS    Swing Thru" & vbLf, Seen(2))
        Assert.Contains("Unknown tokens:  XYZZY", Seen(2))
        Assert.DoesNotContain("Heads", Seen(2))
    End Sub

    ' Swing thru and allemande left known to the engine: swing thru from the squared set to the
    ' lines of perm 134545743, allemande left from there back to the squared set.
    Private Sub MakeCallsAndSnapshots()
        AddCalls(Tuple.Create(1121S, "Swing Thru"), Tuple.Create(1429S, "Allemande Left"))
        WriteSnapshots()
    End Sub

    ' The calls of the sequences parsed (not of those that failed) are added to the use counts of
    ' the list chosen.
    <Fact> Public Sub TheSequencesOfADatabaseAreParsedAndExecutedAndTheFailuresListed()
        Dim Recs As New List(Of SeqRecord)
        Dim UseCount() As Short = Nothing
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' A Club list with zeroed use counts for both calls, so any count
                                ' after the job comes from the parse.
                                Dim Ldf As New LDFROUTX.LdfFirstRecord
                                LDFROUTX.LdfFirstRecInit(Ldf, "Club", "")
                                Csds2X.ListDatabase.LdfFirstRecordWrite(Ldf)
                                UseCount = Csds2X.ListDatabase.UseCountArrayGet("Club")
                                UseCount(1121) = 0 : UseCount(1429) = 0
                                Csds2X.ListDatabase.UseCountArrayPut("Club", UseCount)
                                ' Record 1 parses and runs: swing thru from the squared set to
                                ' lines, then allemande left back. Record 2 has an unknown word.
                                ' Record 3 parses, but allemande left cannot run from the squared
                                ' set, where no snapshot starts it.
                                MakeSeqDatabase("Swing thru" & vbCrLf & "Allemande left", "Xyzzy", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuParseSeq.PerformClick()
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Recs.Add(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 5, Ier))
                                Recs.Add(SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 5, Ier))
                                UseCount = Csds2X.ListDatabase.UseCountArrayGet("Club")
                            End Sub,
                            Function(F)
                                Dim P As frmParseAll = TryCast(F, frmParseAll)
                                ' Picks entry 1 of the list box, the list whose use counts the
                                ' asserts read, before AnswerParseAll presses OK.
                                If P IsNot Nothing AndAlso P.Visible Then P.comboListName.SelectedIndex = 1
                                Return AnswerSeqDbSelect(F, Nothing) OrElse AnswerParseAll(F)
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("1 sequence(s) parsed, 2 failed." & vbLf & vbLf & "QTEST-2:  Line 1 not understood: XYZZY" & vbLf & "QTEST-3:  Line 1 could not be executed", Shown(0).Replace(vbCr, ""))
        Assert.Equal(1S, UseCount(1121))
        Assert.Equal(1S, UseCount(1429)) ' not counted for QTEST-3, which failed
        ' Record 1 keeps its two handles in slots 1 and 2, in call order, and is flagged parsed;
        ' record 2 is not.
        Assert.Equal(2S, Recs(0).NHandl)
        Assert.Equal(New Short() {1121, 1429}, Recs(0).Handl.Skip(1).Take(2).ToArray)
        Assert.True(Recs(0).ParseFlag)
        Assert.False(Recs(1).ParseFlag)
    End Sub

    ' Presses the button Text of F once it is shown.
    Private Shared Sub Press(ByVal F As Form, ByVal Text As String)
        ' First throws when no button has that text, so Text must match exactly, ampersand
        ' included.
        Dim B As Button = AllControls(F).OfType(Of Button).First(Function(X) X.Text = Text)
        F.BeginInvoke(New Action(Sub() B.PerformClick()))
    End Sub

    <Fact> Public Sub APermuteCallEnteredInANewDatabaseIsShownForEachStart()
        ' Stage steps from 0 to 4: New pressed, call entered, Show pressed, and Close pressed once
        ' the report is in Shown.
        Dim Stage As Integer = 0
        Dim Saved() As Byte = Nothing
        Dim Closed = RunJob(Sub()
                                csds2.My.MyProject.Forms.frmMain.mnuPermute.PerformClick()
                                ' PERMUTE.DAT is read after the menu returns, to check what the
                                ' editor wrote.
                                Saved = IO.File.ReadAllBytes(IO.Path.Combine(Folder, "PERMUTE.DAT"))
                            End Sub,
                            Function(F)
                                ' Hidden forms are waited on.
                                If Not F.Visible Then Return True
                                ' "Permute Database not found": no download; "Create it?": Yes.
                                If F.GetType() Is GetType(Form) AndAlso F.Text.Contains("Initialization") Then Press(F, "Cancel") : Return True
                                If AnswerYes(F) Then Return True
                                Dim E As frmPermuteEdit = TryCast(F, frmPermuteEdit)
                                If E IsNot Nothing Then
                                    ' The editor is filled only once, at Stage 1; later ticks for
                                    ' it just return True.
                                    If Stage = 1 Then
                                        Stage = 2
                                        E.BeginInvoke(New Action(
                                            Sub()
                                                ' Lines (E to L); each dancer turns back on its spot: U to D, R to L, and so on.
                                                E.txtCallName.Text = "U-turn back"
                                                ' The after grid is filled between the two Continue
                                                ' presses.
                                                E.cmd2x4.PerformClick()
                                                E.cmdContinue.PerformClick()
                                                Dim V = CType(E.GridAfter.MainView, DevExpress.XtraGrid.Views.Base.ColumnView)
                                                For Row As Integer = 0 To 3
                                                    ' Rows 0 to 3 give the spots E, F, G and H.
                                                    Dim Spot As String = Chr(Asc("E") + Row)
                                                    V.SetRowCellValue(Row, "U", Spot & "D") : V.SetRowCellValue(Row, "R", Spot & "L")
                                                    V.SetRowCellValue(Row, "D", Spot & "U") : V.SetRowCellValue(Row, "L", Spot & "R")
                                                Next Row
                                                E.cmdContinue.PerformClick()
                                            End Sub))
                                    End If
                                    Return True
                                End If
                                ' frmPermute is acted on only when no more than two forms are
                                ' open, so a dialog over it is dealt with first. Other forms
                                ' return False.
                                If Not TypeOf F Is frmPermute OrElse Application.OpenForms.Count > 2 Then Return TypeOf F Is frmPermute
                                Select Case Stage
                                    Case 0 : Stage = 1 : Press(F, "&New...")
                                    Case 2 : Stage = 3 : Press(F, "S&how")
                                    ' Close is pressed only once the Show report has been captured
                                    ' in Shown.
                                    Case 3 : If Shown.Count > 0 Then Stage = 4 : Press(F, "Close")
                                End Select
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Dim Report As String = Shown(0).Replace(vbCr, "")
        Assert.Contains("Symmetric setups only", Report)
        ' E and F each end on their own spot with the facing turned.
        Assert.Contains(vbLf & "     E   ED   EL   EU   ER" & vbLf & "     F   FD   FL   FU   FR" & vbLf, Report)
        ' The first start drawn: the heads' dancers facing up on E to H, their opposites down on I to L.
        Assert.Contains(vbLf & "!           !", Report)
        Assert.Matches("\n!  A A A A  !.*\n!  V V V V  !", Report)
        ' The database's blank first record and the call (its name, then dancer 1's new spot for each facing).
        Assert.Equal(2 * PERMUTEX.LEN_PERMUTE_RECORD, Saved.Length)
        Assert.Equal("U-turn back", Text.Encoding.ASCII.GetString(Saved, PERMUTEX.LEN_PERMUTE_RECORD + 2, 11))
        Assert.Equal(New Byte() {5, 5, 5, 5}, Saved.Skip(PERMUTEX.LEN_PERMUTE_RECORD + 62).Take(4).ToArray)
    End Sub

    ' Presses OK in the parse-several options once they are shown.
    Private Shared Function AnswerParseAll(ByVal F As Form) As Boolean
        ' True for any frmParseAll, so it is never left unanswered; OK is pressed on each tick it
        ' is visible.
        Dim P As frmParseAll = TryCast(F, frmParseAll)
        If P Is Nothing Then Return False
        If P.Visible Then P.BeginInvoke(New Action(Sub() P.cmdOK.PerformClick()))
        Return True
    End Function

    <Fact> Public Sub OnlyTheSequencesUsedOnTheDateChosenAreParsed()
        Dim Recs As New List(Of SeqRecord)
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                ' Records 1 and 3 would fail if parsed. 0 failed therefore shows
                                ' that only record 2, the one attached to the date, was taken.
                                MakeSeqDatabase("Xyzzy", "Swing thru" & vbCrLf & "Allemande left", "Xyzzy")
                                ' The schema is created in the folder before the dates database is
                                ' made on it.
                                DatabaseSchemaX.DatabaseSchemaCreateMissing(Folder)
                                Csds2X.DatesDatabase = New clsDatesDatabase
                                Dim DateId As Integer, Ok As Boolean
                                Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", DateId)
                                Csds2X.DatesDatabase.AddSeqToDateId("QTEST", 2, DateId, Ok)
                                csds2.My.MyProject.Forms.frmMain.mnuParseSeqDate.PerformClick()
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Recs.Add(SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 5, Ier))
                                Csds2X.DatesDatabase.MyDispose()
                            End Sub,
                            Function(F)
                                Dim D As frmDateSelect = TryCast(F, frmDateSelect)
                                ' OK is pressed as soon as the date window shows, taking its
                                ' selection, which here can only be the one date added.
                                If D IsNot Nothing AndAlso D.Visible Then D.BeginInvoke(New Action(Sub() D.cmdOK.PerformClick()))
                                Return D IsNot Nothing OrElse AnswerParseAll(F)
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Parse sequences used 07-Mar-26", Shown(0))
        Assert.Contains("1 sequence(s) parsed, 0 failed.", Shown(0))
        Assert.True(Recs(0).ParseFlag)
    End Sub

    ' In the parse window, Find record (F8) chooses another database and record and shows it.
    <Fact> Public Sub AnotherGetinGetoutRecordIsFoundFromTheParseWindow()
        ' The first select window gets GETOUT 1 and the one F8 opens gets GETIN 2. Once the queue
        ' is empty, later select windows are left alone.
        Dim Names As New Queue(Of String())({New String() {"GETOUT", "1"}, New String() {"GETIN", "2"}})
        Dim Seen As New List(Of String)
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1121S, "Swing Thru"), Tuple.Create(1429S, "Allemande Left"))
                                SqdbDisplayRecordX.SqdbFormationInit()
                                MakeSqdb("GETOUT", "Swing thru")
                                MakeSqdb("GETIN", "Swing thru", "Allemande left")
                                csds2.My.MyProject.Forms.frmMain.mnuParseOneSqdbRec.PerformClick()
                            End Sub,
                            Function(F)
                                If TypeOf F Is frmSqdbSelectDb Then
                                    If Not F.Visible OrElse CType(F, frmSqdbSelectDb).List1.Items.Count = 0 OrElse Names.Count = 0 Then Return True
                                    Dim N() As String = Names.Dequeue()
                                    Return AnswerSqdbSelect(F, N(0), N(1))
                                End If
                                Dim P As frmParseSingleRecord = TryCast(F, frmParseSingleRecord)
                                If P Is Nothing OrElse Not P.Visible OrElse Not P.Enabled OrElse P.RichTextBox1.Text.Length = 0 Then Return P IsNot Nothing
                                ' On the first record the label is kept and F8 is sent. OnKeyDown
                                ' is protected, so it is called through reflection on the window
                                ' itself.
                                If Seen.Count = 0 Then
                                    Seen.Add(P.lblDatabaseAndIndex.Text.Trim)
                                    ' The F8 key (Xvfb has no window manager to give the window the keyboard).
                                    P.BeginInvoke(New Action(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(P, New Object() {New KeyEventArgs(Keys.F8)})))
                                ElseIf Seen.Count = 1 AndAlso Names.Count = 0 AndAlso P.lblDatabaseAndIndex.Text.Trim <> Seen(0) Then
                                    ' The second record is taken only after both select windows
                                    ' were answered and the label has changed to the new record.
                                    Seen.AddRange({P.lblDatabaseAndIndex.Text.Trim, P.RichTextBox1.Text.Replace(vbCr, "")})
                                    P.BeginInvoke(New Action(AddressOf P.Close))
                                End If
                                Return True
                            End Function)
        Assert.Empty(Closed)
        Assert.Equal("GETOUT-1", Seen(0))
        Assert.Equal("GETIN-2", Seen(1))
        Assert.Contains(" Allemande left" & vbLf & "   1429  N   MS    Allemande Left" & vbLf, Seen(2))
    End Sub

    <Fact> Public Sub TheSequencesOfAllDatabasesAreParsed()
        ' QTEST parses and runs; QTEST2 holds only Xyzzy, so the report lists its one failure
        ' under QTEST2-1.
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                MakeSeqDatabase("Swing thru" & vbCrLf & "Allemande left")
                                AddSeqDatabase("QTEST2", "Xyzzy")
                                csds2.My.MyProject.Forms.frmMain.mnuParseSeqAllDb.PerformClick()
                            End Sub,
                            AddressOf AnswerParseAll)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Parse sequences of all databases", Shown(0))
        Assert.Contains("1 sequence(s) parsed, 1 failed." & vbLf & vbLf & "QTEST2-1:  Line 1 not understood: XYZZY", Shown(0).Replace(vbCr, ""))
    End Sub

    <Fact> Public Sub OnlyTheSequencesOfThePrintListAreParsed()
        Dim Recs As New List(Of SeqRecord)
        Dim Closed = RunJob(Sub()
                                MakeCallsAndSnapshots()
                                MakeSeqDatabase("Xyzzy", "Swing thru" & vbCrLf & "Allemande left", "Xyzzy")
                                ' Taking records 1 and 3 off the print list leaves record 2. Both
                                ' removed records would fail, so 0 failed shows they were skipped.
                                Csds2X.SeqPrintList.RemoveItem("QTEST", 1, 0)
                                Csds2X.SeqPrintList.RemoveItem("QTEST", 3, 0)
                                csds2.My.MyProject.Forms.frmMain.mnuParseSeqPrintList.PerformClick()
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Recs.Add(SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 5, Ier))
                            End Sub,
                            AddressOf AnswerParseAll)
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Parse sequences of the print list", Shown(0))
        Assert.Contains("1 sequence(s) parsed, 0 failed.", Shown(0))
        Assert.True(Recs(0).ParseFlag)
    End Sub

    ' The editor's Validate | Check against parse database: a parse record whose text, with its
    ' abbreviations expanded, parses to other calls is listed.
    <Fact> Public Sub AnAbbreviationThatChangesAParsedCallIsReported()
        ' Sq Thru expands to Square Thru, which parses to 1120 rather than its own user handle, so
        ' it is reported. St expands to Swing Thru, which parses to 1121 as before, so it is not.
        MakeAbbreviations({"SQ", "square"}, {"ST", "swing thru"})
        Dim Ticks As Integer = 0
        Dim Closed = RunJob(Sub()
                                AddCalls(Tuple.Create(1120S, "Square Thru"), Tuple.Create(DatabaseCsdsX.LIST_DATABASE_MIN_USER_HANDLE, "Sq Thru"), Tuple.Create(1121S, "Swing Thru"), Tuple.Create(1121S, "St"))
                                csds2.My.MyProject.Forms.frmMain.mnuAbbreviationDatabaseEdit.PerformClick()
                            End Sub,
                            Function(F)
                                Dim E As frmAbbreviationDatabaseEdit = TryCast(F, frmAbbreviationDatabaseEdit)
                                If E Is Nothing Then Return False
                                ' The editor is counted only on ticks when it is the only open
                                ' form, so no report box is still open.
                                If Not E.Visible OrElse Not Application.OpenForms.Cast(Of Form).All(Function(X) X Is E) Then Return True
                                Ticks += 1
                                ' Tick 2 runs the check and tick 4 closes the editor. The report
                                ' box shown between them gets False from this answer and is the
                                ' frmMyMsgBox in Closed.
                                If Ticks = 2 Then E.BeginInvoke(New Action(Sub() E.mnuCheckParse.PerformClick()))
                                If Ticks = 4 Then E.BeginInvoke(New Action(AddressOf E.Close))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Dim Report As String = Shown(0).Replace(vbCr, "")
        Assert.Contains("Before: SQ THRU" & vbLf & "After: SQUARE THRU" & vbLf, Report)
        Assert.DoesNotContain("Before: ST", Report)
    End Sub

End Class
