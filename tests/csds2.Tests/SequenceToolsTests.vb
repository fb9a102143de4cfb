Imports System.Windows.Forms
Imports csds2

' The Sequence - Tools jobs from frmMain's menus on a new data folder, their windows answered by a
' timer: consistent capitalization, duplicates found and resolved, compact and
' optimize, sequences above their database's level, formation pictures redone,
' text found and replaced and the checker mover.
Public Class SequenceToolsTests
    Inherits JobTestBase

    ''' <summary>
    ''' The base class is given the folder tag and WithCaption:=True. The grid's date format is set
    ''' only when it is empty.
    ''' </summary>
    Public Sub New()
        MyBase.New("seqtools", WithCaption:=True)
        If String.IsNullOrEmpty(CSDS1.DateFormatGrid) Then CSDS1.DateFormatGrid = "MM/dd/yyyy"
    End Sub

    ' The databases the start opens.
    Protected Overrides Sub OpenDatabases()
        ' The missing databases are created in Folder, and the dates database object is made
        ' before the base class opens its databases. The abbreviation database and the history are
        ' set up afterwards.
        DatabaseSchemaX.DatabaseSchemaCreateMissing(Folder)
        Csds2X.DatesDatabase = New clsDatesDatabase
        MyBase.OpenDatabases()
        Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
        If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
    End Sub

    ''' <summary>
    ''' Closes the list database and disposes the dates database.
    ''' </summary>
    Protected Overrides Sub CloseDatabases()
        Csds2X.ListDatabase.DatabaseClose()
        Csds2X.DatesDatabase.MyDispose()
    End Sub

    ''' <summary>
    ''' This is the project's default frmMain instance, so clicking its menu items runs the
    ''' program's real handlers.
    ''' </summary>
    Private Shared ReadOnly Property Main As frmMain
        Get
            Return csds2.My.MyProject.Forms.frmMain
        End Get
    End Property

    ' A sequence database QTEST holding one sequence a text.
    Private Sub MakeSeqDatabase(ByVal ParamArray Texts() As String)
        ' After the sequence lists are opened, QTEST is made the default database and given one
        ' sequence per text, in order (index 1, 2, and so on). The list's entry for QTEST is then
        ' updated.
        OpenSeqLists()
        CSDS1.DefaultSeqDatabaseName = "QTEST"
        AddSeqDatabase("QTEST", Texts)
        Csds2X.SeqDatabaseList.UpdateValuesForDatabase("QTEST")
    End Sub

    ''' <summary>
    ''' Reads part 1 of a sequence in QTEST and returns its text.
    ''' </summary>
    Private Shared Function SeqText(ByVal SeqIndex As Integer) As String
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Return SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier))
    End Function

    ' Presses the button Caption of the program's question (one with a Cancel button).
    Private Shared Function AnswerQuestion(ByVal F As Form, ByVal Caption As String) As Boolean
        ' Only a visible frmMyMsgBox2 that has both the wanted button and a Cancel button counts.
        ' Any other window gets False and is left to the rest of the handler.
        If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
        Dim B As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(X) X.Text = Caption)
        If B Is Nothing OrElse Not AllControls(F).OfType(Of Button).Any(Function(X) X.Text = "Cancel") Then Return False
        ' The click is queued with BeginInvoke, so it runs after the handler has returned True.
        F.BeginInvoke(New Action(Sub() B.PerformClick()))
        Return True
    End Function

    ' Every call word is spelt as in the list database; an SD-formatted sequence is left alone.
    <Fact> Public Sub CallWordsAreCapitalizedAsInTheCallList()
        Dim Closed = RunJob(Sub()
                                ' Two calls are added to the list database: one id for Swing Thru
                                ' and one for Square Thru.
                                AddListCalls(Tuple.Create(1121S, "Swing Thru", "MS"), Tuple.Create(1100S, "Square Thru", "MS"))
                                ' Sequence 1 mixes cases and has a doubled space; sequence 2 is
                                ' then flagged as SD style.
                                MakeSeqDatabase("heads SQUARE thru 4" & vbCrLf & "swing  thru", "swing thru")
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 1, Ier)
                                R.FlagMask = R.FlagMask Or DatabaseCsdsX.SEQ_SD_STYLE_BIT
                                SeqIoRoutX.SeqDbDataRecPut("QTEST", 2, R)
                                Main.mnuSeqCap.PerformClick()
                                ' "heads" stays lower case because it is not one of the listed
                                ' call words. "SQUARE thru" and "swing  thru" become the list
                                ' spellings, and the doubled space is collapsed as well.
                                Assert.Equal("heads Square Thru 4" & vbCrLf & "Swing Thru", SeqText(1))
                                Assert.Equal("swing thru", SeqText(2))
                            End Sub,
                            Function(F) AnswerSeqDbSelect(F) OrElse AnswerQuestion(F, "OK"))
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("1 sequence changed in QTEST.", Shown(0))
    End Sub

    ' The sequences whose text is the same but for case and spacing are listed.
    <Fact> Public Sub DuplicateSequencesAreListed()
        Dim Listed As String = Nothing
        Dim Closed = RunJob(Sub()
                                ' Sequence 3 matches sequence 1 except for case and a doubled
                                ' space.
                                MakeSeqDatabase("Heads square thru 4" & vbCrLf & "Swing thru", "Sides roll away", "heads  square thru 4" & vbCrLf & "swing THRU")
                                Main.mnuSeqFindDup.PerformClick()
                            End Sub,
                            Function(F)
                                Dim G As frmSeqGridList = TryCast(F, frmSeqGridList)
                                ' The grid's contents are captured the first time the grid is
                                ' seen. The grid is not a chooser, so it falls through and ends up
                                ' in Closed.
                                If G IsNot Nothing AndAlso Listed Is Nothing Then Listed = G.ContentsStr
                                Return AnswerSeqDbSelect(F)
                            End Function)
        Assert.Equal(New String() {"frmSeqGridList"}, Closed.ToArray)
        ' The database name is given on one line, with the duplicate indices 1 and 3 below it.
        Assert.Equal("QTEST" & vbCrLf & "   1,3", Listed.Trim)
    End Sub

    ' The dates of the second of two sequences go to the first, and the second is cleared.
    <Fact> Public Sub ADuplicateIsResolvedIntoTheFirst()
        Dim Stage As Integer = 0
        Dim DateId As Integer = -1
        Dim Defaults As Decimal() = Nothing
        Dim Closed = RunJob(Sub()
                                MakeSeqDatabase("Heads square thru 4", "Sides roll away", "Heads square thru 4")
                                Dim Ok As Boolean
                                Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", DateId)
                                ' Only sequence 3 is tied to the date before the resolve runs.
                                Csds2X.DatesDatabase.AddSeqToDateId("QTEST", 3, DateId, Ok)
                                Assert.True(Ok)
                                Main.ResolveDuplicateSequencesToolStripMenuItem.PerformClick()
                                Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing, N As Integer
                                ' The date information comes back numbered from 1, so Info(1) is
                                ' the single date that sequence 1 now holds.
                                Csds2X.DatesDatabase.GetInfoForSeq("QTEST", 1, Info, N, 0)
                                Assert.Equal(1, N)
                                Assert.Equal(DateId, Info(1).Id)
                                Csds2X.DatesDatabase.GetInfoForSeq("QTEST", 3, Info, N, 0)
                                Assert.Equal(0, N)
                                Assert.Equal("", SeqText(3).Trim)
                                Assert.Equal("Heads square thru 4", SeqText(1))
                            End Sub,
                            Function(F)
                                Dim R As frmSeqResolveDuplicate = TryCast(F, frmSeqResolveDuplicate)
                                ' Other windows return False. The resolve form returns True while
                                ' it is not yet visible, so it is held until it can be used.
                                If R Is Nothing OrElse Not R.Visible Then Return R IsNot Nothing
                                ' On the first visible sighting, the spinner values are recorded
                                ' and the Resolve click is queued. While Stage is 1, the form
                                ' keeps returning True. Once Stage is 2 it returns False, which is
                                ' why the asserts expect it closed after the report box.
                                If Stage = 0 Then
                                    Stage = 1
                                    ' The spinners are left at their defaults: the first and the last index.
                                    Defaults = {R.NumericUpDown1.Value, R.NumericUpDown2.Value}
                                    R.BeginInvoke(New Action(Sub()
                                                                 R.cmdResolveDuplicate.PerformClick()
                                                                 Stage = 2
                                                             End Sub))
                                    Return True
                                End If
                                Return Stage = 1
                            End Function)
        Assert.Equal(New Decimal() {1, 3}, Defaults)
        Assert.Equal(New String() {"frmMyMsgBox2", "frmSeqResolveDuplicate"}, Closed.ToArray)
        Assert.Contains("Sequence QTEST-3 cleared.", Shown(0))
    End Sub

    ' Empty sequences are removed and the later ones renumbered, with their print list entry;
    ' then every database is optimized (compacted) and still reads.
    <Fact> Public Sub ADatabaseIsCompactedAndOptimized()
        Dim Closed = RunJob(Sub()
                                MakeSeqDatabase("Heads square thru 4", "Swing thru", "Sides roll away")
                                ' Sequence 2 is emptied, and the print list is left holding only
                                ' QTEST-3, so renumbering can be seen to move that entry.
                                SeqIoRoutX.SeqTextClear("QTEST", 2)
                                Csds2X.SeqPrintList.Clear()
                                Csds2X.SeqPrintList.AddItem("QTEST", 3, 0)
                                Main.mnuSeqDatabaseCompact.PerformClick()
                                ' After compacting, the old sequence 3 is sequence 2, the end
                                ' index is 2, and the print list entry has moved from 3 to 2.
                                Assert.Equal("Sides roll away", SeqText(2))
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Assert.Equal(2, Csds2X.SeqDatabaseList.FirstRecGet("QTEST", Ier).EndSeqIndex)
                                Assert.True(Csds2X.SeqPrintList.ItemIsInList("QTEST", 2))
                                Assert.False(Csds2X.SeqPrintList.ItemIsInList("QTEST", 3))
                                Main.mnuSeqToolsOptimizeDatabases.PerformClick()
                                Assert.Equal("Heads square thru 4", SeqText(1))
                                Assert.Equal("Sides roll away", SeqText(2))
                                ' After optimizing, no ".Backup" file is left beside the database
                                ' file.
                                Assert.False(IO.File.Exists(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName("QTEST") & ".Backup"))
                            End Sub,
                            Function(F) AnswerSeqDbSelect(F) OrElse AnswerQuestion(F, "OK"))
        ' Two reports are closed: the first from compacting (the index range) and the second from
        ' optimizing (the count of databases).
        Assert.Equal(New String() {"frmMyMsgBox2", "frmMyMsgBox2"}, Closed.ToArray)
        Assert.Contains("Index range is now 1 to 2", Shown(0))
        Assert.Contains("1 sequence database compacted.", Shown(1))
    End Sub

    ' A sequence with a call above its database's level (PLUS database, an A2 call) is listed.
    <Fact> Public Sub ASequenceAboveItsDatabaseLevelIsListed()
        Dim Listed As String = Nothing
        Dim Closed = RunJob(Sub()
                                ' One call is given level MS and the other A2. Sequence 2 uses
                                ' both calls.
                                AddListCalls(Tuple.Create(1121S, "Swing Thru", "MS"), Tuple.Create(1200S, "Transfer the Column", "A2"))
                                MakeSeqDatabase("Swing thru", "Swing thru" & vbCrLf & "Transfer the column")
                                Dim F As SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet("QTEST", 4, Nothing)
                                ' The database's top level is set to PL, and the list is refreshed
                                ' so that it sees the change.
                                F.MaxLevel = LEVROUTX.LevelLeftJustify("PL")
                                SeqIoRoutX.SeqDbFirstRecPut("QTEST", F)
                                Csds2X.SeqDatabaseList.Refresh()
                                ' The handles as proofreading stores them.
                                For Each S In {Tuple.Create(1, New Short() {0, 1121}), Tuple.Create(2, New Short() {0, 1121, 1200})}
                                    Dim Ier As SeqIoRoutX.EnumSeqIoError
                                    Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", S.Item1, 1, Ier)
                                    R.NHandl = CShort(S.Item2.Length - 1)
                                    For I As Integer = 1 To R.NHandl
                                        R.Handl(I) = S.Item2(I)
                                    Next
                                    SeqIoRoutX.SeqDbDataRecPut("QTEST", S.Item1, R)
                                Next
                                Main.mnuSeqFindSequencesNotAtLevelOfDatabase.PerformClick()
                            End Sub,
                            Function(F)
                                Dim G As frmSeqGridList = TryCast(F, frmSeqGridList)
                                If G IsNot Nothing AndAlso Listed Is Nothing Then Listed = G.ContentsStr
                                ' Always returning False leaves every window to the base class;
                                ' the grid's contents are captured before that.
                                Return False
                            End Function)
        Assert.Equal(New String() {"frmSeqGridList"}, Closed.ToArray)
        Assert.Equal("QTEST" & vbCrLf & "   2", Listed.Trim)
    End Sub

    ' The sequences with a (#formation#) line are proofread again and get their pictures.
    <Fact> Public Sub FormationPicturesAreRedone()
        Dim NPicture As Integer, PictList As String = Nothing
        RunJob(Sub()
                                MakeSeqDatabase("Heads square thru 4", "PERM=134545743" & vbCrLf & "(#formation#)")
                                ' The parse database is opened around the menu command and closed
                                ' after it.
                                PARSROUTX.ParseDatabaseOpen(0S)
                                Main.mnuSeqRedoFormationPictures.PerformClick()
                                PARSROUTX.ParseDatabaseClose()
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 5, Ier)
                                ' Sequence 2, the one holding the (#formation#) line, is expected
                                ' to end with one picture whose index list is "1".
                                NPicture = R.NPicture : PictList = R.PictIndexArray
                            End Sub,
                            AddressOf AnswerSeqDbSelect)
        Assert.Equal(1, NPicture)
        Assert.Equal("1", PictList)
    End Sub

    ' A text is replaced in every sequence that holds it, which then needs proofreading again.
    <Fact> Public Sub TextIsReplacedInTheSequenceDatabases()
        Dim Stage As Integer = 0
        Dim Found As New List(Of String)
        Dim Closed = RunJob(Sub()
                                MakeSeqDatabase("Heads square thru 4" & vbCrLf & "Swing thru", "Sides roll away", "Square Thru 2")
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 3, 1, Ier)
                                ' Marking sequence 3 as proofread lets the test see that the
                                ' replacement clears the mark.
                                R.FlagMask = R.FlagMask Or DatabaseCsdsX.SEQ_PROOFREAD_BIT
                                SeqIoRoutX.SeqDbDataRecPut("QTEST", 3, R)
                                Main.mnuSeqSubstitution.PerformClick()
                                Assert.Equal("Heads square through 4" & vbCrLf & "Swing through", SeqText(1))
                                Assert.Equal("Sides roll away", SeqText(2))
                                Assert.Equal("Square through 2", SeqText(3))
                                Assert.Equal(0, SeqIoRoutX.SeqDbDataRecGet("QTEST", 3, 1, Ier).FlagMask And DatabaseCsdsX.SEQ_PROOFREAD_BIT)
                            End Sub,
                            Function(F)
                                ' Questions with OK and Cancel are answered OK first. For the
                                ' search form, the Find and Replace texts are set and Find is
                                ' queued once. The results are copied when the click finishes, and
                                ' Stage 2 then lets the form be closed.
                                If AnswerQuestion(F, "OK") Then Return True
                                Dim T As frmTextSearch = TryCast(F, frmTextSearch)
                                If T Is Nothing OrElse Not T.Visible Then Return T IsNot Nothing
                                If Stage = 0 Then
                                    Stage = 1
                                    T.txtFind.Text = "thru" : T.txtReplace.Text = "through"
                                    T.BeginInvoke(New Action(Sub()
                                                                 T.cmdFind.PerformClick()
                                                                 Found.AddRange(T.lstResults.Items.Cast(Of Object).Select(Function(X) X.ToString))
                                                                 Stage = 2
                                                             End Sub))
                                End If
                                Return Stage = 1
                            End Function)
        Assert.Equal(New String() {"frmTextSearch"}, Closed.ToArray)
        ' The expected list has one entry per matching sequence, showing its first matching line.
        ' QTEST-3 matches although it has "Thru", so the search ignores case.
        Assert.Equal(New String() {"QTEST-1:  Heads square thru 4", "QTEST-3:  Square Thru 2"}, Found.ToArray)
    End Sub

    ' The Up arrow key pressed in the checker mover (its hidden box takes the keys).
    Private Shared Sub MoveUp(ByVal S As frmSnapEditRec)
        ' OnKeyDown is a protected method of Control, so it is reached by reflection with the
        ' NonPublic and Instance flags. It is invoked on rtfHidden, where a real Up key would go.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(S.rtfHidden, New Object() {New KeyEventArgs(Keys.Up)})
    End Sub

    ' A text is found in a getin/getout database the user picks.
    <Fact> Public Sub TextIsFoundInAGetinGetoutDatabase()
        Dim Stage As Integer = 0
        Dim Found As New List(Of String)
        Dim Closed = RunJob(Sub()
                                ' An empty TST.DAT file is opened as a database, and each text is
                                ' written as a new record at the index after the current count.
                                IO.File.WriteAllBytes(IO.Path.Combine(Folder, "TST.DAT"), New Byte() {})
                                Dim Er As Boolean
                                SQDBRT2X.SqdbDatabaseOpen("TST", 0S, Er)
                                Assert.False(Er)
                                For Each T In {"Right and left grand", "Promenade home", "Allemande LEFT"}
                                    Dim Rec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordInitialize()
                                    Rec.Perm = 134545743
                                    Dim Ier As Short
                                    ' The text array starts with an empty element 0, so the text
                                    ' is at index 1.
                                    SQDBROUTX.SqdbInsertText(Rec, New String() {"", T}, 1, Ier)
                                    SQDBRT2X.SqdbRecordWriteByRecIndex(SQDBRT2X.SqdbDatabaseNRec4 + 1, Rec)
                                Next
                                SQDBRT2X.SqdbDatabaseClose()
                                Main.mnuSqdbSearText.PerformClick()
                            End Sub,
                            Function(F)
                                Dim D As frmSqdbSelectDb = TryCast(F, frmSqdbSelectDb)
                                If D IsNot Nothing Then
                                    ' Once the picker's list is filled, TST is selected and OK is
                                    ' clicked in a queued call. The picker returns True, so it is
                                    ' never closed from outside.
                                    If D.Visible AndAlso D.List1.Items.Count > 0 Then D.BeginInvoke(New Action(Sub()
                                                                                                                D.List1.SelectedIndex = D.List1.FindStringExact("TST")
                                                                                                                D.cmdOK.PerformClick()
                                                                                                            End Sub))
                                    Return True
                                End If
                                Dim T As frmTextSearch = TryCast(F, frmTextSearch)
                                If T Is Nothing OrElse Not T.Visible Then Return T IsNot Nothing
                                If Stage = 0 Then
                                    Stage = 1
                                    T.txtFind.Text = "left"
                                    T.BeginInvoke(New Action(Sub()
                                                                 T.cmdFind.PerformClick()
                                                                 Found.AddRange(T.lstResults.Items.Cast(Of Object).Select(Function(X) X.ToString))
                                                                 Stage = 2
                                                             End Sub))
                                End If
                                Return Stage = 1
                            End Function)
        Assert.Equal(New String() {"frmTextSearch"}, Closed.ToArray)
        ' TST-2 has no "left". "LEFT" in TST-3 matches, so this search also ignores case.
        Assert.Equal(New String() {"TST-1:  Right and left grand", "TST-3:  Allemande LEFT"}, Found.ToArray)
    End Sub

    ' The checker mover opens on a squared set of eight; a dancer moved, it closes only when the
    ' user confirms.
    <Fact> Public Sub TheCheckerMoverClosesOnlyWhenConfirmed()
        Dim Asked As Integer = 0, Pending As Boolean = False, Ticks As Integer = 0
        Dim NDancer As Integer = -1
        ' The job only opens the mover; everything else happens in the handler.
        Dim Closed = RunJob(Sub() Main.mnuCheckerMover.PerformClick(),
                            Function(F)
                                Dim S As frmSnapEditRec = TryCast(F, frmSnapEditRec)
                                If S IsNot Nothing Then
                                    Ticks += 1
                                    ' The handler waits three sightings of the mover, and Pending
                                    ' keeps a second queued call from starting while a close is
                                    ' still in progress.
                                    If Not S.Visible OrElse Pending OrElse Ticks < 3 Then Return True
                                    Pending = True
                                    S.BeginInvoke(New Action(Sub()
                                                                 ' Both statements after Then belong to the
                                                                 ' single-line If, so the dancers are counted and Up
                                                                 ' is pressed only on the first attempt. Close then
                                                                 ' asks its question.
                                                                 If NDancer < 0 Then NDancer = S.ComboDancer.Items.Count : MoveUp(S)
                                                                 S.Close()
                                                                 Pending = False
                                                             End Sub))
                                    Return True
                                End If
                                ' Only the mover's visible questions are answered here; any other
                                ' window gets False.
                                If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
                                Asked += 1
                                ' Cancel the first time (the mover stays open), then Close.
                                Return AnswerQuestion(F, If(Asked = 1, "Cancel", "Close"))
                            End Function)
        ' The mover shows eight dancers. Two questions are asked, and no window is left for the
        ' base class to close.
        Assert.Equal(8, NDancer)
        Assert.Equal(2, Asked)
        Assert.Empty(Closed)
    End Sub

End Class
