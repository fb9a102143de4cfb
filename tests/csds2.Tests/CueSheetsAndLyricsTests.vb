Imports csds2
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Linq

' Cue sheets and lyrics: the square cue sheet database (SquareCue.mdb), the lyrics
' database (Lyrics.mdb), the round cue sheet database (RoundCue.mdb), cue sheet sections, style
' sheet and files, and the lyrics fonts; on new data folders.
Public Class CueSheetsAndLyricsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets its own unique
    ''' temporary tree, and the constructor and Dispose run around every test.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cuetest-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The CSDS1 folder settings are shared by the whole program, so each test repoints them at its
    ''' own empty subfolders before it creates the cue sheet and lyrics database objects.
    ''' MusicLabels is created only once and is kept across tests.
    ''' </summary>
    Public Sub New()
        For Each Sub1 As String In {"db", "cue", "tmp", "lyr"}
            IO.Directory.CreateDirectory(IO.Path.Combine(Folder, Sub1))
        Next
        CSDS1.MdbFolder = IO.Path.Combine(Folder, "db")
        CSDS1.CueSheetFolder = IO.Path.Combine(Folder, "cue")
        CSDS1.TempFolder = IO.Path.Combine(Folder, "tmp")
        CSDS1.LyricsFolder = IO.Path.Combine(Folder, "lyr")
        If Csds2X.MusicLabels Is Nothing Then Csds2X.MusicLabels = New clsMusicLabels
        Csds2X.CueSheetDatabase = New clsCueSheetDatabase
        Csds2X.CueSheetDatabase.Init()
        Csds2X.LyricsDatabase = New clsLyricsDatabase
    End Sub

    ''' <summary>
    ''' Both databases are closed before the recursive delete, because their files lie under Folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Csds2X.CueSheetDatabase.DatabaseClose()
        Csds2X.LyricsDatabase.MyDispose()
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Several tests depend on these values. The label number "0045" is later looked up as "45".
    ''' The text has three heads: OPENER:, FIGURE: and CLOSER, the last without a colon. Its calls
    ''' are marked with &lt;c&gt;, and one call also has an alt attribute.
    ''' </summary>
    Private Shared Function NewCueSheet() As DatabaseCsdsX.CueSheetRecord
        Dim R As New DatabaseCsdsX.CueSheetRecord
        R.Title = "Blue Moon" : R.LabelId = 12 : R.LabelNumber = "0045" : R.ArtistsList = "Joe Caller"
        R.WebRecordId = 777 : R.WebTypeId = DatabaseCsdsX.WebTypeEnum.Singer : R.LyricsId = 0
        R.Text = "OPENER:" & vbCrLf & "<c>Circle left</c> walk around" & vbCrLf & "FIGURE:" & vbCrLf &
                 "<c alt=""heads square thru four"">Heads square thru</c>" & vbCrLf & "CLOSER" & vbCrLf & "<c>promenade</c> home"
        Return R
    End Function

    <Fact> Public Sub ACueSheetIsAddedFoundShownAndRemoved()
        Dim Db As clsCueSheetDatabase = Csds2X.CueSheetDatabase
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        ' A unique id of 0 adds a new record. The test expects the new id, 1 for an empty
        ' database, to be written back into R.
        Db.PutRecByUniqueId(0, R)
        Assert.Equal(1, R.UniqueId)
        Assert.Equal(1, Db.NRec)
        Dim Found As Boolean
        ' The pathname is built from label 12, number "45" and the title. The match against the
        ' stored "0045" shows that leading zeros do not matter here either.
        Dim F As DatabaseCsdsX.CueSheetRecord = Db.RecFromPathname(MusicX.GetCueSheetPathname(12, "45", "Blue Moon"), Found)
        Assert.True(Found)
        Assert.Equal("Joe Caller", F.ArtistsList)
        Assert.Equal(DatabaseCsdsX.WebTypeEnum.Singer, F.WebTypeId)
        ' The HTML form links the style sheet cuesheet2.css, and each <c> call becomes a SPAN with
        ' the class "call".
        Dim Html As String = CueSheetsX.CueSheetTextFromRec(F, CueSheetsX.CUESHEET_TYPE_HTML, 0, 0)
        Assert.Contains("HREF=""cuesheet2.css""", Html)
        Assert.Contains("<SPAN CLASS=""call"">Circle left</SPAN>", Html)
        Dim Pathname As String = "", Created As Boolean
        ' Created and Pathname come back by reference. The RTF file is then loaded into a
        ' RichTextBox to check that the call text survived the conversion.
        CueSheetsX.CueSheetCreateFile(F, Created, CueSheetsX.CUESHEET_TYPE_RTF, Pathname, 1)
        Assert.True(Created)
        Using Rtf As New RichTextBox
            Rtf.LoadFile(Pathname, RichTextBoxStreamType.RichText)
            Assert.Contains("Heads square thru", Rtf.Text)
        End Using
        ' A lookup that misses returns a record whose UniqueId is -1, not Nothing. This -1 marks a
        ' miss throughout these tests.
        Db.DeleteByUniqueId(1)
        Assert.Equal(-1, Db.RecFromUniqueId(1).UniqueId)
        Assert.Equal(0, Db.NRec)
    End Sub

    <Fact> Public Sub TheNamedEntitiesOfACueSheetAreShownAsTheirCharacters()
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        ' Worked example: &rsquo;, &ndash; and &euro; must come out as the characters 8217, 8211
        ' and 8364, which gives "Don’t Stop – €5".
        R.Title = "Don&rsquo;t Stop &ndash; &euro;5"
        Dim Text As String = CueSheetsX.CueSheetTextFromRec(R, CueSheetsX.CUESHEET_TYPE_TEXT, 0, 0)
        Assert.Contains("Don" & ChrW(8217) & "t Stop " & ChrW(8211) & " " & ChrW(8364) & "5", Text)
    End Sub

    <Fact> Public Sub CueSheetLookupsAndTheirMisses()
        Dim Db As clsCueSheetDatabase = Csds2X.CueSheetDatabase
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        Db.PutRecByUniqueId(0, R)
        Dim Found As Boolean, X As DatabaseCsdsX.CueSheetRecord = Nothing
        Assert.Equal(R.UniqueId, Db.RecFromLabelIdAndNumber(12, "45", 0).UniqueId) ' leading zeros ignored
        ' The same label with the number "46" matches nothing and yields the -1 miss record.
        Assert.Equal(-1, Db.RecFromLabelIdAndNumber(12, "46", 0).UniqueId)
        ' This lookup takes the id as a string and reports a hit only through Found. Both an
        ' existing id and an absent "99" are tried.
        Db.RecFromUniqueIdStr(X, CStr(R.UniqueId), Found)
        Assert.True(Found)
        Db.RecFromUniqueIdStr(X, "99", Found)
        Assert.False(Found)
        ' A pathname that is not built from a cue sheet's label, number and title finds nothing.
        Db.RecFromPathname("/music/cue/blue.txt", Found)
        Assert.False(Found)
        Db.DatabaseOpen() : Db.DatabaseOpen() : Db.DatabaseClose() ' nested: still open
        ' NRec is checked after each close. A count of 1 after the full close also shows that the
        ' record was kept in the database file.
        Assert.Equal(1, Db.NRec)
        Db.DatabaseClose()
        Assert.Equal(1, Db.NRec) ' closed: a single call opens it again
    End Sub

    <Fact> Public Sub LevelsAndProgressionsForTheGrid()
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        ' Worked example: Figure 1 (MS, progression 1) and Figure 2 (PL, progression 1) are
        ' expected to join as "MS/PL" and "Corner/Corner=". The OMC entry with progression 3 is
        ' expected to give "Unknown".
        R.Figure1Level = "MS" : R.Figure1Progression = 1 : R.Figure2Level = "PL" : R.Figure2Progression = 1
        R.Omc1Level = "MS" : R.Omc1Progression = 3
        Dim L As String = "", P As String = "", OL As String = "", OP As String = ""
        Csds2X.CueSheetDatabase.LevelAndProgressionFromRecForGrid(R, L, P, OL, OP, 1)
        Assert.Equal("MS/PL", L)
        Assert.Equal("Corner/Corner=", P)
        Assert.Equal("MS", OL)
        Assert.Equal("Unknown", OP)
    End Sub

    <Fact> Public Sub SectionsOfACueSheet()
        Dim N As Integer, Heads() As String = Nothing, Bodies() As String = Nothing
        ' "Intro words" goes in front of the sample text, so a section with no head comes before
        ' OPENER. That makes N = 4. Heads and Bodies are indexed from 1, with element 0 left
        ' empty. The heads come back without their colons, and CLOSER counts as a head even though
        ' it has none.
        CueSheetsX.CueSheetExtractSections("Intro words" & vbCrLf & NewCueSheet().Text, N, Heads, Bodies)
        Assert.Equal(4, N)
        Assert.Equal({"", "", "OPENER", "FIGURE", "CLOSER"}, Heads)
        Assert.Equal("Intro words", Bodies(1))
        Assert.True(CueSheetsX.CsIsFigure(Heads(3)))
        Assert.True(CueSheetsX.CsIsOMC(Heads(2)) AndAlso CueSheetsX.CsIsOMC(Heads(4)))
        Assert.False(CueSheetsX.CsIsOMC(Heads(3)))
        ' Worked example: clean-up removes the <c> tags, the "(8 beats)" note and the punctuation,
        ' so "<c>Heads</c> (8 beats) square, thru!" becomes "Heads square thru".
        Assert.Equal("Heads square thru", CueSheetsX.CueSheetParsingCleanUp("<c>Heads</c> (8 beats) square, thru!"))
        ' Empty text gives zero sections.
        CueSheetsX.CueSheetExtractSections("", N, Heads, Bodies)
        Assert.Equal(0, N)
    End Sub

    <Fact> Public Sub TheStyleSheetIsMadeAndRead()
        ' Style holds nine entries, 0 to 8. When no style sheet exists, reading it writes
        ' cuesheet2.css with defaults, and entry 1 then reads as 16 pt bold.
        Dim Style(8) As CueSheetsX.CueSheetStyleRecord
        CueSheetsX.CueSheetCssFileRead(Style)
        Assert.True(IO.File.Exists(IO.Path.Combine(CSDS1.CueSheetFolder, "cuesheet2.css")))
        Assert.Equal(16.0F, Style(1).FontSize)
        Assert.True(Style(1).FontBoldFlag)
        ' The replacement sheet has only a .call rule, which the test expects to land in entry 6.
        ' Every entry without a rule falls back to the plain default.
        IO.File.WriteAllText(IO.Path.Combine(CSDS1.CueSheetFolder, "cuesheet2.css"),
            ".call { font-family: Tahoma; font-size: 13pt; font-weight: normal; font-style: italic; color: #FF0000; background-color: #FFFFFF; text-transform:uppercase; }")
        CueSheetsX.CueSheetCssFileRead(Style)
        Assert.Equal("Tahoma", Style(6).FontName)
        Assert.True(Style(6).UppercaseFlag AndAlso Style(6).FontItalicFlag)
        Assert.Equal(Color.Red.ToArgb, Style(6).ForeColor.ToArgb)
        Assert.Equal("Arial", Style(1).FontName) ' no rule: the plain default
    End Sub

    <Fact> Public Sub ALyricIsAddedFoundShownAndRemoved()
        Dim Ly As New DatabaseCsdsX.LyricsRecord
        Ly.Title = "Blue Moon" : Ly.Text = "Blue moon" & vbCrLf & "you saw me standing alone" : Ly.RecordedBy = "Elvis"
        Ly.LyricsYear = 1934 : Ly.Comments = "" : Ly.LyricsBy = "" : Ly.ComposedBy = "" : Ly.Links = "" : Ly.MusicIdList = ""
        ' PutRec writes the new LyricsId into the record: 1 for an empty database.
        Csds2X.LyricsDatabase.PutRec(Ly)
        Assert.Equal(1, Ly.LyricsId)
        Assert.Equal(1, Csds2X.LyricsDatabase.NRec)
        Dim G As DatabaseCsdsX.LyricsRecord = Csds2X.LyricsDatabase.GetRecByLyricsId(1)
        Assert.Equal("Elvis", G.RecordedBy)
        ' The lyrics come back as RTF. They go through LyricsRtfConvertContents, which applies the
        ' lyrics fonts, before the RichTextBox parses them.
        Dim Rtf As String = LyricsX.LyricsTextFromLyricsRec(G, 1, 10, 1)
        LyricsFontX.LyricsRtfConvertContents(Rtf)
        Using Box As New RichTextBox
            Box.Rtf = Rtf
            Assert.Contains("standing alone", Box.Text)
        End Using
        Csds2X.LyricsDatabase.DeleteByLyricsId(1)
        Assert.Equal(-1, Csds2X.LyricsDatabase.GetRecByLyricsId(1).LyricsId)
        Assert.Equal(0, Csds2X.LyricsDatabase.NRec)
    End Sub

    <Fact> Public Sub TheLyricsFontsReachTheRtfAndHtml()
        ' Font slot 1 is set to Courier New, 20 pt, bold, red. The sample RTF below starts out as
        ' Arial, \fs24, \b0, with a blue first color entry.
        LyricsFontX.LyricsRtfFontPut(1, "Courier New", 20, True, False, Color.Red)
        Dim Rtf As String = "{\rtf1 {\fonttbl" & vbCrLf & "  {\f1\fswiss Arial;}" & vbCrLf & " }{\colortbl\red0\green0\blue255;\red0\green0\blue0;}\plain\f1\fs24\cf1\b0\i0 x}"
        LyricsFontX.LyricsRtfConvertContents(Rtf)
        ' After conversion the font name is replaced, and the size becomes \fs40, because RTF
        ' counts font size in half-points (20 × 2). \b0 becomes \b, and the first color entry
        ' becomes red.
        Assert.Contains("{\fonttbl{\f1\fswiss Courier New;}}", Rtf)
        Assert.Contains("\f1\fs40\cf1\b\i0", Rtf)
        Assert.Contains("\red255\green0\blue0;", Rtf)
        Assert.Contains("font-family:Courier New; font-size:20pt; color:#FF0000; font-weight:bold", LyricsFontX.LyricsRtfGetHtmlStyle(1))
        ' Slot 9 has no style, so it gives an empty string.
        Assert.Equal("", LyricsFontX.LyricsRtfGetHtmlStyle(9))
        ' The lyrics fonts are shared settings, so slot 1 is reset here for the tests that follow.
        LyricsFontX.LyricsRtfFontPut(1, "Arial", 12, False, False, Color.Black)
    End Sub

    ' Adds a round with this title and cue sheet to RoundCue.mdb (made when missing); its RoundsId.
    Private Shared Function AddRoundCueSheet(ByVal Title As String, ByVal CueSheet As String) As Integer
        ' The auto-increment value is read on Dbs before the database is closed, so it comes from
        ' the same connection that added the row.
        RoundCueRoutX.RoundCueDatabaseVerify()
        Dim Failed As Boolean
        Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(RoundCueRoutX.RoundCueDatabasePathname(), Failed)
        Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(Dbs, "SELECT * FROM RoundsTable", Failed)
        Rs.AddNew()
        DatabaseRoutX.RsUpdate_Text(Rs, "Title", Title)
        DatabaseRoutX.RsUpdate_Text(Rs, "CueSheet", CueSheet)
        Rs.Update()
        DatabaseRout2X.RecordsetClose(Rs)
        AddRoundCueSheet = DatabaseRout2X.DbLastAutoIncrementValue(Dbs, "RoundsTable", "RoundsId")
        DatabaseRout2X.MdbDatabaseClose(Dbs)
    End Function

    <Fact> Public Sub ARoundCueSheetIsAddedFoundShownAndRemoved()
        ' Checks are run against the id returned for the new round: its title lookup and a
        ' standalone cue sheet file at CsPathname.
        Dim Id As Integer = AddRoundCueSheet("Waltz Away", "INTRO" & vbCrLf & "wait 2 meas")
        Assert.True(RoundCueRoutX.RoundCueDatabaseFound())
        Dim Title As String = ""
        RoundCueRoutX.RoundCueTitleFromUniqueId(Id, Title)
        Assert.Equal("Waltz Away", Title)
        Dim Ok As Boolean, Text As String = "", CsFolder As String = "", CsPathname As String = ""
        RoundCueRoutX.RoundCueGenerateCueSheetStandalone(Id, Ok, Text, CsFolder, CsPathname, Title)
        Assert.True(Ok)
        Assert.Contains("wait 2 meas", IO.File.ReadAllText(CsPathname))
        Dim Failed As Boolean
        Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(RoundCueRoutX.RoundCueDatabasePathname(), Failed)
        ' Every row is deleted, so the same id must now give an empty title.
        DatabaseRout2X.SqlExecute(Dbs, "DELETE FROM RoundsTable", 0)
        DatabaseRout2X.MdbDatabaseClose(Dbs)
        RoundCueRoutX.RoundCueTitleFromUniqueId(Id, Title)
        Assert.Equal("", Title)
    End Sub

    ' The cue sheet and lyrics frames: the references a music item stores ("LY: id", "RD: id") are
    ' written to files holding the lyrics and the round cue sheet, which the dance view loads; a
    ' file name, or lyrics not found, stay as stored.
    <Fact> Public Sub TheLyricsAndRoundCueSheetOfAMusicItemBecomeFiles()
        Dim Ly As New DatabaseCsdsX.LyricsRecord
        Ly.Title = "Country Roads" : Ly.Text = "Almost heaven" & vbCrLf & "Blue Ridge Mountains" : Ly.RecordedBy = "J. Denver"
        Ly.LyricsYear = 1971 : Ly.Comments = "" : Ly.LyricsBy = "" : Ly.ComposedBy = "" : Ly.Links = "" : Ly.MusicIdList = ""
        Csds2X.LyricsDatabase.PutRec(Ly)
        Dim RdId As Integer = AddRoundCueSheet("Cha Cha Sunrise", "INTRO: WAIT 1 MEAS" & vbCrLf & "PART A: BASIC; NEW YORKER")
        ' A reference of the form "LY: id   (title)" is turned into a file holding the lyrics
        ' text, and "RD: id" does the same for a round cue sheet. The test reads back the files
        ' they name.
        Assert.Contains("Blue Ridge Mountains", IO.File.ReadAllText(MusicX.GetLyricsPathname("LY: " & Ly.LyricsId & "   (Country Roads)")))
        Assert.Contains("PART A: BASIC; NEW YORKER", IO.File.ReadAllText(MusicX.GetCueSheetPathname("RD: " & RdId & "   (Cha Cha Sunrise)")))
        ' Lyrics id 99 does not exist, so the reference comes back trimmed ("LY: 99" without its
        ' trailing space). Likewise, a plain pathname is returned without its leading space.
        Assert.Equal("LY: 99", MusicX.GetLyricsPathname("LY: 99 "))
        Assert.Equal("/music/cues/song.txt", MusicX.GetCueSheetPathname(" /music/cues/song.txt"))
    End Sub

    ' Runs Work on an STA thread with a message loop of its own (the windows' timers need one).
    ' A message box that opens meanwhile is closed, as a user would; none may report an exception.
    Private Shared Sub RunSta(ByVal Work As Action)
        ' Failure and Seen are filled on the worker thread and read here only after Join. An
        ' assertion that fails inside Work is caught and reported on the test thread through
        ' Assert.Null(Failure).
        Dim Failure As Exception = Nothing
        Dim Seen As New List(Of String)
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    ' This is a Windows Forms timer, so its ticks run on the worker's own message
                    ' loop. That includes the loop of a modal message box, which the tick
                    ' recognizes by the type name MessageBoxForm.
                    Dim Watch As New Timer With {.Interval = 200}
                    AddHandler Watch.Tick,
                        Sub()
                            For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If F.GetType.Name <> "MessageBoxForm" Then Continue For
                                Seen.Add(F.Text)
                                F.Close()
                            Next
                        End Sub
                    Watch.Start()
                    Work()
                    Watch.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        ' The thread is a background thread, so a worker stuck past the 60-second Join cannot keep
        ' the test process alive.
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(60000), "the work did not return")
        Assert.Null(Failure)
        Assert.DoesNotContain(Seen, Function(Caption) Caption.StartsWith("Exception"))
    End Sub

    ''' <summary>
    ''' Processes window messages every 20 ms until Done returns True or 20 seconds pass. A timeout
    ''' does not fail the test; the caller's next Assert does. It must run on the thread that owns
    ''' the windows.
    ''' </summary>
    Private Shared Sub PumpUntil(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(20)
        Do While Not Done() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' The grid fills only as messages are processed, so the test pumps until a row appears.
    ''' RefreshPreview(1) writes preview_cuesheet.html into the temp folder. Closing the window
    ''' clears the loaded flag only once its messages have been pumped.
    ''' </summary>
    <Fact> Public Sub TheSquareCueSheetWindowListsAndPreviewsTheDatabase()
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        Csds2X.CueSheetDatabase.PutRecByUniqueId(0, R)
        RunSta(Sub()
                   CueSheetsX.CueSheetDatabaseShow()
                   Assert.True(Csds2X.SquareCueDatabaseLoadedFlag)
                   Dim Frm As frmCueSheetDatabase = Csds2X.FormSquareCueDatabase
                   PumpUntil(Function() XtraGridDataTableRowCount(Frm.GridControl1) > 0)
                   Assert.Equal(1, XtraGridDataTableRowCount(Frm.GridControl1))
                   Frm.RefreshPreview(1)
                   Dim Preview As String = IO.File.ReadAllText(IO.Path.Combine(CSDS1.TempFolder, "preview_cuesheet.html"))
                   Assert.Contains("Blue Moon", Preview)
                   Assert.Contains("<SPAN CLASS=""call"">promenade</SPAN>", Preview)
                   Frm.Close()
                   PumpUntil(Function() Not Csds2X.SquareCueDatabaseLoadedFlag)
                   Assert.False(Csds2X.SquareCueDatabaseLoadedFlag)
               End Sub)
    End Sub

    ' Validate All FIGUREs: a singing call's figure written "Side pairs trade" is read as "sides
    ' trade", parsed and danced (here a user's identifier Sides and its snapshot from a squared set).
    <Fact> Public Sub AFigureOfSidePairsIsValidated()
        Dim R As DatabaseCsdsX.CueSheetRecord = NewCueSheet()
        R.Text = "FIGURE:" & vbCrLf & "<c>Side pairs trade</c>"
        Csds2X.CueSheetDatabase.PutRecByUniqueId(0, R)
        Dim Report As String = ""
        RunSta(Sub()
                   ' The parse and snapshot databases are placed in the test's database folder,
                   ' next to the list database.
                   CSDS1.ParseFolder = CSDS1.MdbFolder : CSDS1.SnapshotFolder = CSDS1.MdbFolder
                   Csds2X.ListDatabase = New clsListDatabase
                   Csds2X.ListDatabase.DatabaseOpen(0)
                   PARSROUTX.ParseDatabaseOpen(0)
                   MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
                   ' Two list entries are added: handle 20001 "Sides" with type I, and 1175
                   ' "Trade" with type N, both at MS level for 8 dancers. Each gets a master
                   ' record and a parse record, written at the index after the last existing one.
                   For Each C In {Tuple.Create(20001S, "Sides", "I"), Tuple.Create(1175S, "Trade", "N")}
                       Dim P As Integer = MASTERX.MasterGetNewPointer()
                       Dim L As New DatabaseCsdsX.ListDbRecord
                       L.Handle = C.Item1 : L.Text = C.Item2 : L.LevelStr = LEVROUTX.LevelLeftJustify("MS") : L.CallType = C.Item3 : L.NDancer = 8
                       MASTERX.EditListDbMasterRec(P) = L
                       MASTERX.MasterInsert(P)
                       Dim PR As New PARSROUTX.ParseRecord
                       PR.Initialize()
                       PR.Text = C.Item2.ToUpper : PR.LenText = CShort(C.Item2.Length) : PR.Unused = "" : PR.HandleArray(1) = C.Item1
                       PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, PR)
                   Next
                   ' The edited master records are committed to the list database before their
                   ' space is released.
                   Csds2X.ListDatabase.UpdateFromEdit()
                   MASTERX.MasterDeallocateSpace()
                   ' Sides trade: each side dancer takes his partner's spot, facing out.
                   IO.File.WriteAllBytes(IO.Path.Combine(CSDS1.SnapshotFolder, "SQPROOF.DB"), New Byte() {})
                   SnapDbRout.SnapDatabaseOpen()
                   Dim Home As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
                   Dim SD As New DatabaseCsdsX.SnapDataRecord
                   SD.Initialize()
                   XYZTOXYZX.StateDataToSnapData(Home, SD)
                   For I As Integer = 1 To 8
                       Dim J As Integer = If(Home.Couple(I) Mod 2 = 1, I, If(I Mod 2 = 1, I + 1, I - 1))
                       SD.AftX(I) = Home.X(J) : SD.AftY(I) = Home.Y(J) : SD.AftFacing(I) = If(I = J, Home.Facing(I), CShort((Home.Facing(I) + 2) Mod 4)) : SD.AftActive(I) = True
                   Next I
                   ' The saved handle list, with element 0 unused, is 20001 then 1175, the same
                   ' handles as the Sides and Trade entries above. This ties the snapshot to the
                   ' parsed figure.
                   ADDREC2X.SnapSaveNewRecord(2, New Short() {0, 20001, 1175}, False, 0, New Short(20) {}, 0S, 0S, 0S, 0S, "", SD)
                   CueSheetsX.CueSheetDatabaseShow()
                   Dim Frm As frmCueSheetDatabase = Csds2X.FormSquareCueDatabase
                   PumpUntil(Function() XtraGridDataTableRowCount(Frm.GridControl1) > 0)
                   ' The report of Validate All is read and closed.
                   Dim Viewer As New Timer With {.Interval = 100}
                   AddHandler Viewer.Tick, Sub()
                                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                   If F Is Frm OrElse Not F.Visible Then Continue For
                                                   Report &= String.Join(vbLf, Texts(F))
                                                   F.Close()
                                               Next
                                           End Sub
                   Viewer.Start()
                   Frm.mnuValidateAllFigures.PerformClick()
                   Viewer.Stop()
                   Frm.Close()
                   PumpUntil(Function() Not Csds2X.SquareCueDatabaseLoadedFlag)
                   SnapDbRout.SnapDatabaseClose()
                   PARSROUTX.ParseDatabaseClose()
                   Csds2X.ListDatabase.DatabaseClose()
               End Sub)
        ' The report must count one validated cue sheet and name the parsed calls. The validation
        ' is also expected to store the figure's MS level in the record.
        Assert.Contains("1 of 1 cue sheet validated", Report)
        Assert.Contains("Sides Trade", Report)
        Assert.Equal("MS", Csds2X.CueSheetDatabase.RecFromUniqueId(R.UniqueId).Figure1Level)
    End Sub

    ''' <summary>
    ''' Returns the control's own text followed by the texts of all its descendants, depth first.
    ''' </summary>
    Private Shared Function Texts(ByVal C As Control) As IEnumerable(Of String)
        Return {C.Text}.Concat(C.Controls.Cast(Of Control).SelectMany(AddressOf Texts))
    End Function

    <Fact> Public Sub TheLyricsWindowListsFindsAndPreviews()
        ' Zebra is added first and gets id 1; Apple gets id 2. The test expects the list to select
        ' Apple first, so SelectedLyricsId is 2.
        For Each T As String In {"Zebra", "Apple"}
            Dim Ly As New DatabaseCsdsX.LyricsRecord
            Ly.Title = T : Ly.Text = "la la " & T.ToLower : Ly.RecordedBy = "" : Ly.Comments = "" : Ly.LyricsBy = "" : Ly.ComposedBy = ""
            Csds2X.LyricsDatabase.PutRec(Ly)
        Next
        RunSta(Sub()
                   LyricsX.LyricsDatabaseShow()
                   Dim Frm As frmLyricsDatabase = Csds2X.FormLyricsDatabase
                   Assert.True(Csds2X.LyricsDatabaseLoadedFlag)
                   Assert.Equal(2, Frm.ListView1.Items.Count)
                   Assert.Equal(2, Frm.SelectedLyricsId) ' Apple, first by title
                   Assert.Contains("la la apple", Frm.rtfPreview.Text)
                   ' FindText searches from the given id and returns the id it finds. The
                   ' upper-case "ZEBRA" matches the lower-case "la la zebra", and the result is -1
                   ' when nothing matches.
                   Frm.LoadData(Frm.FindText("ZEBRA", Frm.SelectedLyricsId))
                   Assert.Contains("la la zebra", Frm.rtfPreview.Text)
                   Assert.Equal(-1, Frm.FindText("no such words", -1))
                   Frm.Close()
                   PumpUntil(Function() Not Csds2X.LyricsDatabaseLoadedFlag)
               End Sub)
    End Sub

    <Fact> Public Sub ALyricIsAddedThroughTheWindowsDialog()
        RunSta(Sub()
                   LyricsX.LyricsDatabaseShow()
                   Dim Frm As frmLyricsDatabase = Csds2X.FormLyricsDatabase
                   ' The timer stops on its first match, so the dialog is filled and accepted only
                   ' once. The text "1963" must become the LyricsYear number.
                   Dim Answer As New Timer With {.Interval = 100}
                   AddHandler Answer.Tick, Sub()
                                               For Each Dlg As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                   If Dlg.Text <> "New Lyrics" Then Continue For
                                                   Answer.Stop()
                                                   Dlg.Controls("txtField1").Text = "Danke Schoen"
                                                   Dlg.Controls("txtField2").Text = "1963"
                                                   Dlg.Controls("txtField6").Text = "Danke schoen darling" & vbCrLf & "danke schoen"
                                                   CType(Dlg.AcceptButton, Button).PerformClick()
                                               Next
                                           End Sub
                   Answer.Start()
                   ' MeItemEdit(0) opens the "New Lyrics" dialog, which the timer answers. The
                   ' test expects it to return the new id, 1.
                   Assert.Equal(1, Frm.MeItemEdit(0))
                   Assert.Equal(1963, Csds2X.LyricsDatabase.GetRecByLyricsId(1).LyricsYear)
                   Assert.Contains("darling", Frm.rtfPreview.Text)
                   Frm.Close()
                   PumpUntil(Function() Not Csds2X.LyricsDatabaseLoadedFlag)
               End Sub)
    End Sub

    <Fact> Public Sub TheRoundCueSheetWindowListsFindsAndPreviews()
        RoundCueRoutX.RoundCueDatabaseVerify()
        Dim Failed As Boolean
        Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(RoundCueRoutX.RoundCueDatabasePathname(), Failed)
        ' The rows are added straight through SQL. -1 and 0 are the Access true and false values
        ' for Full.
        DatabaseRout2X.SqlExecute(Dbs, "INSERT INTO RoundsTable (Title, Phase, Full, CueSheet) VALUES ('Waltz Away', 3, -1, 'INTRO wait 2 meas')", 0)
        DatabaseRout2X.SqlExecute(Dbs, "INSERT INTO RoundsTable (Title, Phase, Full, CueSheet) VALUES ('Cha Cha Time', 4, 0, 'PART A fwd lock')", 0)
        DatabaseRout2X.MdbDatabaseClose(Dbs)
        RunSta(Sub()
                   RoundCueRoutX.RoundCueDatabaseShow()
                   Dim Frm As frmRoundCueSheetDatabase = Csds2X.FormRoundCueDatabase
                   Assert.True(Csds2X.RoundCueDatabaseLoadedFlag)
                   Assert.Equal(2, Frm.ListView1.Items.Count)
                   ' The test expects "Cha Cha Time" in the first row, with the title in the
                   ' second column, and expects its cue sheet to be the one shown in the preview.
                   Assert.Equal("Cha Cha Time", Frm.ListView1.Items(0).SubItems(1).Text)
                   Assert.Contains("fwd lock", Frm.rtfPreview.Text)
                   ' "WAIT 2" matches "INTRO wait 2 meas" regardless of case, and the row it finds
                   ' is loaded into the preview.
                   Frm.LoadData(Frm.FindText("WAIT 2", Frm.SelectedRoundsId))
                   Assert.Contains("INTRO wait 2 meas", Frm.rtfPreview.Text)
                   Frm.Close()
                   PumpUntil(Function() Not Csds2X.RoundCueDatabaseLoadedFlag)
               End Sub)
    End Sub

End Class
