Imports csds2

' Dances: the dance database (clsDanceData), sequence list texts (DanceRout3), the dances on disk
' (DanceSelectX), and the job "create a dance with frames and sequences, call it, mark one used".
Public Class DanceTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so each test gets its own folder.
    ''' The GUID is formatted with "N", which gives 32 hex digits with no dashes, so the folder name
    ''' has no separators in it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "dancetest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly SaveDanceFolder As String = CSDS1.DanceFolder

    ''' <summary>
    ''' Points the shared dance folder at the new folder. The listing test expects exactly the
    ''' dances it writes itself, and it relies on this redirection to see nothing else.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.DanceFolder = Folder
        ' The tip timer is shared and is created only when none exists. A timer left by an earlier
        ' test is reused, and Dispose does not clear it.
        If Csds2X.TipTimer Is Nothing Then Csds2X.TipTimer = New clsTipTimer
    End Sub

    ''' <summary>
    ''' Restores the shared folder setting first, then deletes the temporary folder. The True
    ''' argument also removes every file the test wrote into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CSDS1.DanceFolder = SaveDanceFolder
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Splits a flat argument list of alternating database name and index into two parallel lists.
    ''' For example, Items("PLUS", 1, "MS", 4) gives ({"PLUS", "MS"}, {1, 4}). The arguments must
    ''' come in pairs.
    ''' </summary>
    Private Shared Function Items(ByVal ParamArray Pairs() As Object) As Tuple(Of List(Of String), List(Of Integer))
        Dim Dbs As New List(Of String), Idx As New List(Of Integer)
        For I As Integer = 0 To Pairs.Length - 1 Step 2
            Dbs.Add(CStr(Pairs(I)))
            Idx.Add(CInt(Pairs(I + 1)))
        Next
        Return Tuple.Create(Dbs, Idx)
    End Function

    ''' <summary>
    ''' Consecutive indexes in one database collapse into a dash range: PLUS 1, 2, 3, 7 becomes
    ''' "1-3,7". A change of database starts a new heading. PLUS 9 after MS gets its own PLUS
    ''' heading rather than merging with the first one, so the order of the items survives the round
    ''' trip.
    ''' </summary>
    <Fact> Public Sub ASequenceListKeepsItsOrderAndJoinsRuns()
        Dim T = Items("PLUS", 1, "PLUS", 2, "PLUS", 3, "PLUS", 7, "MS", 4, "PLUS", 9)
        Dim Text As String = DanceRout3.SeqListTextFromItems(T.Item1, T.Item2)
        ' Each heading sits on its own line, and its indexes follow on the next line, indented by
        ' three spaces.
        Assert.Equal("PLUS" & vbCrLf & "   1-3,7" & vbCrLf & "MS" & vbCrLf & "   4" & vbCrLf & "PLUS" & vbCrLf & "   9", Text)
        Dim Dbs As List(Of String) = Nothing, Idx As List(Of Integer) = Nothing
        Dim Valid As Boolean
        DanceRout3.SeqListItemsFromText(Text, Dbs, Idx, Valid)
        Assert.True(Valid)
        Assert.Equal(T.Item1, Dbs)
        Assert.Equal(T.Item2, Idx)
    End Sub

    <Fact> Public Sub ABadTokenIsReportedAndSkipped()
        Dim Dbs As List(Of String) = Nothing, Idx As List(Of Integer) = Nothing
        Dim Valid As Boolean
        ' The index "5" comes before any heading and is dropped. Text after the name, as in "MS
        ' (Mainstream)", is ignored, so the heading reads as MS. "x" is not a number and "6-4"
        ' runs downward, so both are rejected. Valid becomes False, yet the good items 2 and 8 are
        ' still returned.
        DanceRout3.SeqListItemsFromText("   5" & vbCrLf & "MS  (Mainstream)" & vbCrLf & "   2,x,6-4,8", Dbs, Idx, Valid)
        Assert.False(Valid)
        Assert.Equal(New List(Of String) From {"MS", "MS"}, Dbs)
        Assert.Equal(New List(Of Integer) From {2, 8}, Idx)
    End Sub

    <Fact> Public Sub ADanceDatabaseKeepsWhatIsWritten()
        Dim Db As New clsDanceData
        Dim ErrorFlag As Boolean
        Db.DatabaseOpen("SAT", True, ErrorFlag)
        Assert.True(ErrorFlag)                        ' a missing dance is not made when it must exist
        Db.DatabaseOpen("SAT", False, ErrorFlag)
        Assert.False(ErrorFlag)
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Rec.DanceDescription = "Saturday dance"
        Rec.DanceDate = New Date(2026, 3, 7)
        Rec.Location = "Town hall"
        Rec.Frame(2).Title = "Openers"
        Rec.Frame(2).BackgroundColor = Color.FromArgb(255, 10, 20, 30)
        ' FirstPtr holds the index of the first record in frame 2's list, which here is Frames(1).
        Rec.Frame(2).FirstPtr = 1
        Rec.TipSeconds = 330
        Dim ErrorCode As Integer
        Db.InfoWrite(Rec, ErrorCode)
        Assert.Equal(0, ErrorCode)
        ' The array covers indexes 0 to 2. Slot 0 is left empty, so the records are 1-based.
        ' Record 1 links forward to 2 and record 2 links back to 1; -1 ends the chain in each
        ' direction.
        Dim Frames(2) As DanceInfoRout.DanceFrameRecord
        Frames(1) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "PLUS", .SeqIndex = 5, .FrameIndex = 2, .Bptr = -1, .Fptr = 2}
        Frames(2) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "PLUS", .SeqIndex = 6, .FrameIndex = 2, .Bptr = 1, .Fptr = -1, .IsUsedFlag = True}
        Db.FrmWrite(2, Frames, ErrorCode)
        Assert.Equal(0, ErrorCode)
        Dim Titles(12) As String, Paths(12) As String
        Titles(1) = "Program" : Paths(1) = "/tmp/program.txt"
        Db.DocumentsWrite(Titles, Paths, ErrorCode)
        Db.ExcludedDatesWrite(New Integer() {0, 11, 12}, 2, ErrorCode)
        Db.MusicHistoryAdd(42, ErrorCode)
        Db.MusicHistoryAdd(43, ErrorCode)
        Db.DatabaseClose()

        ' The earlier open created the dance, so opening it with must-exist now clears the flag.
        Db.DatabaseOpen("SAT", True, ErrorFlag)
        Assert.False(ErrorFlag)
        Dim Back As DanceInfoRout.DanceInfoRecord = Db.InfoRead()
        Assert.Equal("Saturday dance", Back.DanceDescription)
        Assert.Equal(New Date(2026, 3, 7), Back.DanceDate)
        Assert.Equal("Town hall", Back.Location)
        Assert.Equal("Openers", Back.Frame(2).Title)
        Assert.Equal(Color.FromArgb(255, 10, 20, 30).ToArgb, Back.Frame(2).BackgroundColor.ToArgb)
        Assert.Equal(1, Back.Frame(2).FirstPtr)
        ' Frame 3 was never given a list, so its head reads -1, the same end marker the pointers
        ' use.
        Assert.Equal(-1, Back.Frame(3).FirstPtr)
        Assert.Equal(330, Back.TipSeconds)
        Dim FrmBack() As DanceInfoRout.DanceFrameRecord = Db.FrmRead()
        ' The length is 3: the empty slot 0 plus the two records written.
        Assert.Equal(3, FrmBack.Length)
        Assert.Equal(6, FrmBack(2).SeqIndex)
        Assert.True(FrmBack(2).IsUsedFlag)
        ' Record 1 carries no flag and record 2 carries IsUsedFlag, so the counts are one unused,
        ' one used and none held.
        Assert.Equal(1, Db.UnusedCount())
        Assert.Equal(1, Db.UsedCount())
        Assert.Equal(0, Db.HeldCount())
        ' a new record written by index is added
        Db.FrameRecordWrite(New DanceInfoRout.DanceFrameRecord With {.SeqDb = "MS", .SeqIndex = 1, .FrameIndex = DanceViewX.DV_FRAME_SEQ_HELD, .Bptr = -1, .Fptr = -1, .IsHeldFlag = True}, 3)
        Assert.Equal("MS", Db.FrameRecordRead(3).SeqDb)
        ' Reading past the end does not fail; it returns a record whose FrameIndex is -1.
        Assert.Equal(-1, Db.FrameRecordRead(9).FrameIndex)     ' no record 9
        Assert.Equal(1, Db.HeldCount())
        Dim T2(12) As String, P2(12) As String
        Db.DocumentsRead(T2, P2, ErrorCode)
        Assert.Equal("Program", T2(1))
        Assert.Equal("/tmp/program.txt", P2(1))
        Assert.Equal(New Integer() {0, 11, 12}, Db.ExcludedDatesRead(ErrorCode))
        Assert.Equal(2, Db.MusicHistoryCount())
        Dim Music() As DanceInfoRout.DanceMusicItem = Db.MusicHistoryRead()
        ' The music history is 1-based too: Music(1) is the first item added, with MusicId 42.
        Assert.Equal(42, Music(1).MusicId)
        ' Removal goes by the history row's own MusicHistoryId, not by its MusicId.
        Db.MusicHistoryRemoveSeveralItems(New Integer() {Music(1).MusicHistoryId})
        Assert.Equal(1, Db.MusicHistoryCount())
        Db.DatabaseClose()
    End Sub

    <Fact> Public Sub TheDancesOnDiskAreListedAndDeleted()
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecWrite("ZED", Rec, Ok)
        Assert.True(Ok)
        DanceInfoRout.DanceInfoRecWrite("ALPHA", Rec, Ok)
        ' Writing an info record alone is enough for the dance to be listed. The array starts with
        ' an empty slot 0, and the names come back sorted: ALPHA precedes ZED even though it was
        ' written second.
        Assert.Equal(New String() {"", "ALPHA", "ZED"}, DanceSelectX.GetDanceNameArray())
        Assert.True(DanceSelectX.DanceExists("ZED"))
        Assert.True(DanceSelectX.DanceAtLeastOneExists(0))
        DanceSelectX.DanceDelete("ZED")
        Assert.False(DanceSelectX.DanceExists("ZED"))
        ' The header number is one more than the frame index, so index 2 gives "F3".
        Assert.Equal("F3", DanceSelectX.DanceFrameHeaderFromFrameIndex(2))
    End Sub

    ' Job: a dance is made with a frame of sequences; calling it uses one sequence, which moves to
    ' the used list; the frame then lists the rest.
    <Fact> Public Sub ADanceGetsSequencesAndOneIsMarkedUsed()
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Rec.DanceDescription = "Club night"
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecWrite("CLUB", Rec, Ok)
        Assert.True(Ok)
        Dim NAdded As Integer
        ' The name and index arrays are 1-based, with a placeholder in slot 0. The count 3 covers
        ' PLUS 1, 2 and 3.
        DanceFileRoutX.DanceSequenceAdd("CLUB", DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST, CSDS1.MOVETO_LAST, True, 3, New String() {"", "PLUS", "PLUS", "PLUS"}, New Integer() {0, 1, 2, 3}, NAdded)
        Assert.Equal(3, NAdded)
        ' DanceSequenceAdd works from the dance name and updates the record on disk. The local Rec
        ' is therefore stale until it is read again here.
        DanceInfoRout.DanceInfoRecRead("CLUB", Rec, Ok)
        Dim Frm() As DanceInfoRout.DanceFrameRecord = DanceInfoRout.DanceFrmRead("CLUB")
        ' an empty frame takes each new sequence first (DanceSequenceAdd), so the batch ends reversed
        Assert.Equal("PLUS" & vbCrLf & "   3,2,1", DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, Frm, DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST))

        ' use the first sequence: unlink it from frame 0, link it as the used list
        Dim P As Integer = Rec.Frame(DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST).FirstPtr
        ' P is the head of the list, sequence 3. Its successor becomes the new head of frame 0.
        Rec.Frame(DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST).FirstPtr = Frm(P).Fptr
        ' The new head must have no predecessor. This step depends on the frame holding more than
        ' one record, as it does here with three.
        Frm(Frm(P).Fptr).Bptr = -1
        Frm(P).IsUsedFlag = True
        ' The used list holds only this record, so its forward pointer ends the chain. Its back
        ' pointer is already -1 because it was the head.
        Frm(P).Fptr = -1
        Rec.UsedFirstPtr = P
        ' The count excludes the empty slot 0. The pointers live in both the frame records and the
        ' info record, so both must be written back.
        DanceInfoRout.DanceFrmWrite("CLUB", Frm.Length - 1, Frm, Ok)
        DanceInfoRout.DanceInfoRecWrite("CLUB", Rec, Ok)

        DanceInfoRout.DanceInfoRecRead("CLUB", Rec, Ok)
        Frm = DanceInfoRout.DanceFrmRead("CLUB")
        Assert.Equal(2, Rec.UnusedCount)
        Assert.Equal(1, Rec.UsedCount)
        Assert.Equal("PLUS" & vbCrLf & "   2,1", DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, Frm, DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST))
        ' The used list now shows the single moved sequence, 3.
        Assert.Equal("PLUS" & vbCrLf & "   3", DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, Frm, DanceViewX.DV_FRAME_SEQ_USED))
        ' The Counts array has one slot per unused frame, up to DV_FRAME_SEQ_UNUSED_LAST.
        Dim Counts(DanceViewX.DV_FRAME_SEQ_UNUSED_LAST) As Integer, Used, Held As Integer
        DanceFileRoutX.DanceFileCountSeqsInEachFrame("CLUB", Counts, Used, Held)
        Assert.Equal(2, Counts(DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST))
        Assert.Equal(1, Used)
    End Sub

    ' Job: a sequence already in the frame is added again (Last), and the question is answered with
    ' "Yes, and remove duplicate(s)"; the frame then holds it once.
    <Fact> Public Sub ASequenceAddedAgainWithItsDuplicateRemovedStaysInTheFrame()
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecWrite("CLUB", Rec, Ok)
        Dim NAdded As Integer
        ' This first add puts PLUS 1 into an empty frame, so no duplicate question is asked.
        DanceFileRoutX.DanceSequenceAdd("CLUB", DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST, CSDS1.MOVETO_LAST, False, 1, New String() {"", "PLUS"}, New Integer() {0, 1}, NAdded)
        Assert.Equal(1, NAdded)
        ' The duplicate question gets its second button; any other window is closed.
        Dim Asked As Boolean
        ' A Windows Forms timer ticks through the thread's message loop, so this handler runs
        ' while the question window is up and waiting. Every 150 ms it scans the open forms.
        Dim Answer As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler Answer.Tick, Sub()
                                    ' The collection is copied with ToList first, because closing
                                    ' a form changes OpenForms while it is being enumerated.
                                    For Each F As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                        Dim Remove As Windows.Forms.Button = F.Controls.OfType(Of Windows.Forms.Button).FirstOrDefault(Function(B) B.Text = "Yes, and remove duplicate(s)")
                                        ' In this single-line If, both setting Asked and clicking
                                        ' the button belong to the Then branch. Every other form
                                        ' is closed.
                                        If Remove IsNot Nothing Then Asked = True : Remove.PerformClick() Else F.Close()
                                    Next
                                End Sub
        Answer.Start()
        DanceFileRoutX.DanceSequenceAdd("CLUB", DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST, CSDS1.MOVETO_LAST, False, 1, New String() {"", "PLUS"}, New Integer() {0, 1}, NAdded)
        ' Stopping the timer keeps it from clicking or closing windows after the add returns.
        Answer.Stop()
        Assert.True(Asked)
        Assert.Equal(1, NAdded)
        DanceInfoRout.DanceInfoRecRead("CLUB", Rec, Ok)
        Assert.Equal("PLUS" & vbCrLf & "   1", DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, DanceInfoRout.DanceFrmRead("CLUB"), DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST))
    End Sub

    ' Job: a date is added with its group and location, and a used sequence is recorded on it.
    <Fact> Public Sub ADateKeepsItsGroupLocationAndSequences()
        Dim SaveMdbFolder As String = CSDS1.MdbFolder
        ' clsDatesDatabase works in MdbFolder, so the folder is redirected here. The Finally block
        ' restores it even if an assertion fails.
        CSDS1.MdbFolder = Folder
        Dim Dates As New clsDatesDatabase
        Try
            Dim Id As Integer = -1
            Dates.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
            Assert.True(Id > 0)
            Dim D As Date, L As String = "", G As String = "", Got As Boolean
            Dates.ReadHeaderByDateId(Id, D, L, G, Got)
            Assert.True(Got)
            ' Only the date part is compared, so any stored time of day does not matter.
            Assert.Equal(New Date(2026, 3, 7), D.Date)
            Assert.Equal("Town hall", L)
            Assert.Equal("Squares", G)
            Dim Ok As Boolean
            Dates.AddSeqToDateId("PLUS", 5, Id, Ok)
            Assert.True(Ok)
            Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing
            Dim N As Integer
            Dates.GetInfoForSeq("PLUS", 5, Info, N, 0)
            Assert.Equal(1, N)
            Assert.Equal(Id, Info(1).Id)
            Assert.Equal("Squares", Info(1).Group)
            Dates.GetInfoForSeq("PLUS", 6, Info, N, 0)
            Assert.Equal(0, N)
        Finally
            Dates.MyDispose()
            CSDS1.MdbFolder = SaveMdbFolder
        End Try
    End Sub

    <Fact> Public Sub ALoopInALinkedListEnds()
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Rec.Frame(0).FirstPtr = 1
        Dim Frm(2) As DanceInfoRout.DanceFrameRecord
        ' Records 1 and 2 point forward to each other, so the list has no end marker.
        Frm(1) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "A", .SeqIndex = 1, .Fptr = 2}
        Frm(2) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "A", .SeqIndex = 2, .Fptr = 1}
        Dim Text As String = DanceRout3.FrameSeqListFromFrameIndex("X", Rec, Frm, 0)
        ' The walk visits 1, 2 and then 1 again before stopping, which makes the text "1-2,1".
        ' Only the start of the text is checked, because what follows it is not fixed.
        Assert.StartsWith("A" & vbCrLf & "   1-2,1", Text)
        ' A frame index with no list gives an empty string.
        Assert.Equal("", DanceRout3.FrameSeqListFromFrameIndex("X", Rec, Frm, 30))
    End Sub

    ' A template saved from a dance is found by its name (any case), read back and deleted.
    <Fact> Public Sub ADanceTemplateIsSavedFoundAndDeleted()
        Dim SaveMdbFolder As String = CSDS1.MdbFolder
        CSDS1.MdbFolder = Folder
        Dim Manager As New clsDanceManager
        Try
            Dim T As New DatabaseCsdsX.DanceTemplateRecord
            T.Initialize()
            T.Title = "Saturday"
            ' A TemplateId of -1 is used when putting a template that has no id yet.
            T.TemplateId = -1
            T.Frame(0).Title = "Openers"
            T.Frame(0).SeqList = "PLUS" & vbCrLf & "   1-3"
            Manager.TemplatePutRec(T)
            ' The lookup uses lower case and still finds "Saturday", so names match regardless of
            ' case.
            Dim Id As Integer = Manager.TemplateNameToTemplateId("saturday")
            Assert.True(Id > 0)
            Dim Back As DatabaseCsdsX.DanceTemplateRecord = Manager.TemplateGetRecByTemplateId(Id)
            Assert.Equal("Openers", Back.Frame(0).Title)
            Assert.Equal("PLUS" & vbCrLf & "   1-3", Back.Frame(0).SeqList)
            Manager.TemplateDeleteByTemplateId(Id)
            Assert.Equal(-1, Manager.TemplateNameToTemplateId("Saturday"))
            ' Its twenty frame rows go with it.
            Dim Failed As Boolean
            ' Dance.mdb is opened directly in the redirected folder, to check the rows left behind
            ' after the delete.
            Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(Folder, "Dance.mdb"), Failed)
            Assert.False(Failed)
            Assert.Equal(0, DatabaseRout2X.DbTableRecordCount(Dbs, "FrameTable", "TemplateId", " WHERE TemplateId = " & Id))
            DatabaseRout2X.MdbDatabaseClose(Dbs)
        Finally
            Manager.MyDispose()
            CSDS1.MdbFolder = SaveMdbFolder
        End Try
    End Sub

    ' The used sequences of a dance (its used list, as frmDanceEdit reads it) go to a date.
    <Fact> Public Sub TheUsedSequencesOfADanceGoToADate()
        Dim SaveMdbFolder As String = CSDS1.MdbFolder
        CSDS1.MdbFolder = Folder
        Dim Dates As New clsDatesDatabase
        Try
            Dim Rec As New DanceInfoRout.DanceInfoRecord
            DanceInfoRout.DanceInfoRecInit(Rec)
            ' The used list starts at record 1, which links forward to record 2.
            Rec.UsedFirstPtr = 1
            Dim Frm(2) As DanceInfoRout.DanceFrameRecord
            Frm(1) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "PLUS", .SeqIndex = 4, .Bptr = -1, .Fptr = 2, .IsUsedFlag = True}
            Frm(2) = New DanceInfoRout.DanceFrameRecord With {.SeqDb = "PLUS", .SeqIndex = 9, .Bptr = 1, .Fptr = -1, .IsUsedFlag = True}
            Dim Dbs As List(Of String) = Nothing, Idx As List(Of Integer) = Nothing, Valid As Boolean
            ' The used list's text is parsed back into parallel lists, giving PLUS 4 and PLUS 9.
            DanceRout3.SeqListItemsFromText(DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, Frm, DanceViewX.DV_FRAME_SEQ_USED), Dbs, Idx, Valid)
            Assert.True(Valid)
            Dim Id As Integer = -1
            Dates.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
            Dim List As New clsPrintList
            List.Clear()
            For I As Integer = 0 To Dbs.Count - 1
                List.AddItem(Dbs(I), Idx(I), 1)
            Next
            ' The print list is sorted before its items are recorded on the date.
            List.Sort()
            Dim Ok As Boolean
            Dates.AddPrintListToDateId(List, Id, Ok)
            Assert.True(Ok)
            Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing, N As Integer
            ' Both sequences must point back to the same date and carry its location.
            For Each SeqIndex As Integer In {4, 9}
                Dates.GetInfoForSeq("PLUS", SeqIndex, Info, N, 0)
                Assert.Equal(1, N)
                Assert.Equal(Id, Info(1).Id)
                Assert.Equal("Town hall", Info(1).Location)
            Next
        Finally
            Dates.MyDispose()
            CSDS1.MdbFolder = SaveMdbFolder
        End Try
    End Sub

    ' The date chooser's New date, OK and Cancel buttons lie inside its window.
    <Fact> Public Sub TheDateChoosersButtonsAreInsideItsWindow()
        ' The form is created but never shown, and Using disposes it afterwards.
        Using F As New frmDateSelect
            For Each B As Windows.Forms.Button In {F.cmdAdd, F.cmdOK, F.cmdCancel}
                ' Button bounds are measured relative to the parent control, so this check treats
                ' each button as a direct child of the form. The failure message names the button
                ' and its bounds.
                Assert.True(F.ClientRectangle.Contains(B.Bounds), B.Text & " " & B.Bounds.ToString)
            Next
        End Using
    End Sub

End Class
