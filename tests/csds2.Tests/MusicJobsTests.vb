Imports System.Windows.Forms
Imports csds2

' The music jobs as frmMain's Music menu and music controls run them, behind the licence check on a
' new data folder: a file added to the music database and loaded into the player, play and pause
' (history after play), the quick list and the queue, an edited item read back; the player opened,
' a folder of files added in the database editor, a file loaded, genre flags,
' labels, the recorder and the Winamp debug box.
Public Class MusicJobsTests

    ''' <summary>
    ''' The unique id of "Jobs Song", found once by the shared constructor and used by most tests;
    ''' the edit tests change the record but write its title back.
    ''' </summary>
    Private Shared Id As Integer
    ''' <summary>
    ''' A new temp folder for this run; every data folder of the program points into it, so the
    ''' databases the tests read and write start empty of earlier runs.
    ''' </summary>
    Private Shared Folder As String

    ''' <summary>
    ''' Runs once, before the first test of the class; the tests share everything it makes. The
    ''' folders must be set before DatabaseSchemaCreateMissing, so the schema is made in Folder, and
    ''' the music objects after it, since they read that database.
    ''' </summary>
    Shared Sub New()
        ' "musicjobs-" and the first 8 hex digits of a new GUID ("N" gives 32 digits without
        ' dashes), so each run has a folder of its own.
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), "musicjobs-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(Folder)
        ' All six folders are the one folder: database, output, temp, dance, labels and sequence
        ' files all land side by side there.
        CSDS1.MdbFolder = Folder : CSDS1.OutputFolder = Folder : CSDS1.TempFolder = Folder
        CSDS1.DanceFolder = Folder : CSDS1.LabelsFolder = Folder : CSDS1.SeqFolder = Folder
        DatabaseSchemaX.DatabaseSchemaCreateMissing(Folder)
        ' The music objects of the start (CSDSINITX.MeDatabasesOpen, MeSettingsRead)
        Csds2X.MusicDatabase = New clsMusicDatabase : Csds2X.MusicDatabase.Init(True)
        ' The player's database and the editor's database are two objects of the same class,
        ' initialized with True and False.
        Csds2X.EditMusicDatabase = New clsMusicDatabase : Csds2X.EditMusicDatabase.Init(False)
        Csds2X.MusicFlags = New clsMusicFlags : Csds2X.MusicFlags.DatabaseInit()
        Csds2X.MusicLabels = New clsMusicLabels
        Csds2X.MusicHistory = New clsMusicHistory
        Csds2X.MusicQueue = New clsMusicList(MusicX.EnumMusicListType.MusicQueue)
        Csds2X.MusicSpecialEvents = New clsMusicList(MusicX.EnumMusicListType.SpecialEvents)
        ' The quick list reads its registry settings before its data.
        Csds2X.MusicQuick = New clsMusicQuick : Csds2X.MusicQuick.RegistryRead() : Csds2X.MusicQuick.DataRead(1S)
        ' Made only when missing, so a timer already set up is kept.
        If Csds2X.TipTimer Is Nothing Then Csds2X.TipTimer = New clsTipTimer
        ' The grid's date format falls back to "MM/dd/yyyy" when the registry holds none.
        CSDS1.DateFormatGrid = RegistryX.RegistryReadString(IniFileX.REG_DATE_FORMAT_GRID, "MM/dd/yyyy") ' IniFileX.CsdsRegistryRead
        MusicX.MusicInitSoundFileType()
        MusicGridX.MusicGridInfoInitialize()
        MusicX.MpSound.Initialize()
        ' A music file added to the database as the player's "Add to music database?" adds it
        Dim Rec As DatabaseCsdsX.MusicRecord = Nothing
        ' Rec starts from the defaults MusicInitializeMusicRec gives it; only the pathname, title
        ' and length are set after it.
        MusicX.MusicInitializeMusicRec(Rec)
        Rec.MusicPathname = MusicRulesTests.MakeMp3("Jobs Song")
        Rec.Title = "Jobs Song"
        ' The same 2.61 s the folder test expects the editor to read from a MakeMp3 file.
        Rec.DurationSec = 2.61F
        Dim Ok As Boolean
        ' Id is then looked up by the pathname rather than taken from the call.
        Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
        Id = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(Rec.MusicPathname)
    End Sub

    ''' <summary>
    ''' Keeps this thread's message loop running for Ms milliseconds, so timers, BeginInvoke calls
    ''' and the player's own ticks run; with a 20 ms sleep per pass, Pump(1500) makes about 75
    ''' passes.
    ''' </summary>
    Private Shared Sub Pump(ByVal Ms As Integer)
        Dim W As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        Do While W.ElapsedMilliseconds < Ms
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Every control under C, depth first, each followed by its own children; C itself is not in
    ''' the list.
    ''' </summary>
    Private Shared Function AllControls(ByVal C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(X) {X}.Concat(AllControls(X)))
    End Function

    ' Runs Job while a timer gives each shown window to Answer until Answer returns True (it acts out
    ' of the tick); returns the texts of the program's messages met on the way.
    Private Shared Function Answering(ByVal Job As Action, ByVal Answer As Func(Of Form, Boolean)) As List(Of String)
        ' Done holds the forms Answer has taken. A form for which Answer returned False is offered
        ' again on the next tick, so Answer can wait for a window to fill.
        Dim Msgs As New List(Of String), Done As New HashSet(Of Form)
        ' A Windows Forms timer ticks on this thread only while messages are pumped, that is,
        ' while Job shows a modal window or pumps. That is why the answering works while Job is
        ' blocked.
        Dim T As New Timer With {.Interval = 150}
        AddHandler T.Tick, Sub()
                               ' A copy of the open forms, so forms opened or closed during the
                               ' pass do not disturb the loop.
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' A form not yet visible is still loading and is left for a
                                   ' later tick.
                                   If Not F.Visible OrElse Done.Contains(F) OrElse Not Answer(F) Then Continue For
                                   Done.Add(F)
                                   ' A message is counted only when Answer took it, so a message
                                   ' box that Answer passed over leaves no text.
                                   If TypeOf F Is frmMyMsgBox2 Then Msgs.Add(CType(F, frmMyMsgBox2).lblMessage.Text)
                               Next
                           End Sub
        T.Start()
        Try
            ' Job runs on the test thread; the modal windows it opens run their own message loops,
            ' and the ticks come from those.
            Job()
        Finally
            ' Stopped even when Job throws, so no later tick answers windows of the next test.
            T.Stop()
        End Try
        Return Msgs
    End Function

    ' Presses the button of F that reads Text (less "&"), out of the timer's tick.
    Private Shared Function Press(ByVal F As Form, ByVal Text As String) As Boolean
        ' The first button, in control order, whose text without "&" and spaces matches: "&Yes"
        ' matches "Yes". False when F has no such button, so Answer can try another text.
        Dim B As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(X) X.Text.Replace("&", "").Trim = Text)
        If B Is Nothing Then Return False
        ' The click is queued on F and runs after the tick handler has returned, not nested inside
        ' it.
        F.BeginInvoke(New MethodInvoker(AddressOf B.PerformClick))
        Return True
    End Function

    ' Closes the music player (stopped; any question answered No), so that the next job opens it anew.
    Private Shared Sub ClosePlayer()
        ' With no player loaded there is nothing to close.
        If Not Csds2X.MusicPlayerLoadedFlag Then Exit Sub
        ' Stopped before the close, so the window does not close while playing.
        MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
        ' Any question the close asks is answered No.
        Answering(Sub() Csds2X.FormMusicPlayer.Close(), Function(F) TypeOf F Is frmMyMsgBox2 AndAlso Press(F, "No"))
        Assert.False(Csds2X.MusicPlayerLoadedFlag)
    End Sub

    ''' <summary>
    ''' The player is shown first; the loaded title and id come from the database record of Id.
    ''' </summary>
    <Fact> Public Sub AFileInTheDatabaseLoadsIntoThePlayer()
        Assert.True(Csds2X.MusicDatabase.UniqueIdIsValid(Id))
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)          ' Music > Player
        MusicX.MusicLoadFromUniqueId(Id, 0)                        ' Music > Load from database, Load
        Assert.True(Csds2X.MusicPlayerLoadedFlag)
        Assert.True(MusicX.MpSound.FileLoadedFlag)
        Assert.Equal("Jobs Song", MusicX.MpSound.Title)
        Assert.Equal(Id, MusicX.MpSound.UniqueId)
        Assert.Equal(Of Integer)(CSDS1.SOUND_MP3, CSDS1.SoundType) ' mp3 (MusicInitSoundFileType), from the file, not the title
    End Sub

    <Fact> Public Sub PlayAndPauseFromTheMainWindowAndTheHistoryTakesThePlayedItem()
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        MusicX.MusicLoadFromUniqueId(Id, 0)
        ' History count before play; one play adds exactly one item.
        Dim NHistory As Integer = Csds2X.MusicHistory.NRec
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)       ' frmMain's MusicControl1.Play
        ' 1.5 s of message pumping lets the player start and the history take the item.
        Pump(1500)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PLAYING, CSDS1.MusicPlayerState)
        Assert.Equal(NHistory + 1, Csds2X.MusicHistory.NRec)
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
        Pump(200)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PAUSED, CSDS1.MusicPlayerState)
        Dim Cancel As Boolean                                       ' other music to load: a play changed no setting
        ' Any message box with a No button would be pressed and counted here, so an empty list
        ' means no question came up.
        Assert.Empty(Answering(Sub() MusicX.MusicUpdateModifiedParameters(Cancel), Function(F) TypeOf F Is frmMyMsgBox2 AndAlso Press(F, "No")))
        Assert.False(Cancel)
    End Sub

    ''' <summary>
    ''' The file is about 2.61 s long. After 2.5 s of play without the loop it would be near its
    ''' end; with the loop from 0.5 s to 1.5 s it must still be playing inside the loop.
    ''' </summary>
    <Fact> Public Sub TheAutomaticLoopKeepsThePlayerInsideTheLoop()
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        MusicX.MusicLoadFromUniqueId(Id, 0)
        Dim P As frmMusicPlayer = Csds2X.FormMusicPlayer
        ' Loop times are typed as mm:ss.fff text, as the user types them.
        P.txtLoopStartTime.Text = "00:00.500"
        P.txtLoopEndTime.Text = "00:01.500"
        P.chkAutoLoop.CheckState = CheckState.Checked           ' as a click on "Automatic loop" sets it
        Assert.True(MusicX.MpSound.AutoLoopOnFlag)
        MusicX.MusicPlayerControl(MusicX.Mpc.PLAY)
        Pump(2500)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PLAYING, CSDS1.MusicPlayerState)
        ' The range reaches 0.1 s before the loop start and 0.2 s past its end, for the time the
        ' player takes to notice the end and jump back.
        Assert.InRange(P.GetPositionSec(), 0.4F, 1.7F)
        MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
        ' Unchecked again, because the player is shared and later tests play straight through.
        P.chkAutoLoop.CheckState = CheckState.Unchecked
    End Sub

    <Fact> Public Sub TheQuickListAndTheQueueTakeAnItem()
        Dim Added As Boolean, Ok As Boolean
        Dim NQuick As Integer = Csds2X.MusicQuick.NRec
        ' Added tells whether the item went in; the first call must add it.
        Csds2X.MusicQuick.AddItem(Nothing, Id, Added, 1S)
        Assert.True(Added)
        Assert.Equal(NQuick + 1, Csds2X.MusicQuick.NRec)
        Csds2X.MusicQuick.AddItem(Nothing, Id, Added, 1S)         ' an item stands once in the list
        Assert.False(Added)
        Dim NQueue As Integer = Csds2X.MusicQueue.NRec
        ' The queue reports through Ok; the same item may already be in the quick list.
        Csds2X.MusicQueue.AddItem(Id, Ok, 0S)
        Assert.True(Ok)
        Assert.Equal(NQueue + 1, Csds2X.MusicQueue.NRec)
    End Sub

    ' Music > Special events: Add... puts the items chosen from the music database into the list;
    ' one of them loads into the player.
    <Fact> Public Sub ItemsAddedToTheSpecialEventsAreListedAndOneLoads()
        ' A second database item, so the special events list gets two items and the load can be
        ' checked by its id.
        Dim Rec As DatabaseCsdsX.MusicRecord = Nothing, Ok As Boolean
        MusicX.MusicInitializeMusicRec(Rec)
        Rec.MusicPathname = MusicRulesTests.MakeMp3("Birthday Song") : Rec.Title = "Birthday Song"
        Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
        Dim Id2 As Integer = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(Rec.MusicPathname)
        ' Shows the Special events window; its Add... opens the item selector, which Answer fills.
        MusicX.MusicSpecialEventsShow()
        Dim W As frmMusicSpecialEvents = Csds2X.FormMusicSpecialEvents
        Answering(Sub() W.cmdAdd.PerformClick(),
                  Function(F)
                      Dim S As frmMusicDbSelectItem = TryCast(F, frmMusicDbSelectItem)
                      ' The selector is left until its grid has rows; selecting in an empty grid
                      ' would choose nothing.
                      If S Is Nothing OrElse S.GridView1.RowCount = 0 Then Return False
                      ' Selects the rows of Id and Id2 in the selector's grid.
                      XtraGridRout1X.XtraGridSelectByArrayUniqueId(S.GridControl1, {0, Id, Id2}, 1, 1, -1)
                      ' A press while the window still loads its rows is ignored: it is pressed on each tick until it closes.
                      Press(S, "OK")
                      Return False
                  End Function)
        ' Sorted before the compare, so the order in which the list shows the items does not
        ' matter.
        Assert.Equal({"Birthday Song", "Jobs Song"}, W.lvItems.Items.Cast(Of ListViewItem).Select(Function(X) X.Text).OrderBy(Function(X) X).ToArray)
        ' The count label has a leading space: " 2 items".
        Assert.Equal(" 2 items", W.lblCount.Text)
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        ' The Birthday Song row is selected, so Load must load Id2 rather than the first row.
        W.lvItems.Items.Cast(Of ListViewItem).First(Function(X) X.Text = "Birthday Song").Selected = True
        W.cmdLoad.PerformClick()
        Assert.Equal(Id2, MusicX.MpSound.UniqueId)
        Assert.Equal(2, Csds2X.MusicSpecialEvents.NRec)            ' a special event stays in its list
        ' The window is closed so no later test finds it open.
        W.Close()
    End Sub

    <Fact> Public Sub AnEditedItemReadsBack()
        Dim Found As Boolean
        ' Found is False when no record has Id.
        Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.True(Found)
        Rec.Title = "Jobs Song Edited"
        Rec.Rating = 4
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
        Dim Back As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.Equal("Jobs Song Edited", Back.Title)
        ' Compared as Integer whatever the type of Rating.
        Assert.Equal(4, CInt(Back.Rating))
        Rec.Title = "Jobs Song"
        ' The title goes back to "Jobs Song", which other tests look for.
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
    End Sub

    ' The item's cue sheet is an "RD:" reference to no round cue sheet record: Edit cue sheet file
    ' says so and leaves the field as it was.
    <Fact> Public Sub AnItemChangedAndClosedByTheCloseBoxIsSavedOnYes()
        ' Cue sheets are looked up in the temp folder.
        CSDS1.CueSheetFolder = Folder
        Assert.NotNull(MainX.MasterImageList)                      ' the main window's images, the editor's toolbars take them
        Dim Found As Boolean
        Dim Orig As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Dim Rec As DatabaseCsdsX.MusicRecord = Orig
        ' An "RD:" reference naming record 999, which the new database does not hold.
        Rec.CueSheetPathname = "RD: 999   (Nothing)"
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
        ' State kept between ticks. On the first tick with the editor, Edited is set, the title
        ' changed and the cue-sheet button queued. Later ticks wait for CueDone, then read the
        ' field and close.
        Dim Edited, CueDone As Boolean, CueField As String = Nothing
        Dim Msgs = Answering(Sub() MusicX.MusicEditItemByUniqueId(Id, Found, 0),      ' a list's Edit item
                  Function(F)
                      Dim E As frmMusicItemEdit = TryCast(F, frmMusicItemEdit)
                      ' Every other window (the "Cue Sheet not found." message and the "Save the
                      ' changes?" question) gets OK or Yes.
                      If E Is Nothing Then Return Press(F, "OK") OrElse Press(F, "Yes")
                      If Not Edited Then
                          Edited = True
                          E.txtTitle.Text = "Jobs Song Closed"
                          ' The button is found by its tooltip.
                          Dim Item As ToolStripItem = E.ToolbarCueSheet.Items.Cast(Of ToolStripItem).First(Function(X) X.ToolTipText = "Edit cue sheet file")
                          ' As a mouse click on the button: the toolbar's ItemClicked.
                          E.BeginInvoke(New MethodInvoker(Sub()
                                                              ' CueDone is set only after the click handler
                                                              ' returns, including any message it shows, so the
                                                              ' close waits for the cue-sheet step to finish.
                                                              E.ToolbarCueSheet.GetType.GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(E.ToolbarCueSheet, {New ToolStripItemClickedEventArgs(Item)})
                                                              CueDone = True
                                                          End Sub))
                          Return False
                      End If
                      ' Until the cue-sheet click has run, the editor is offered again on the next
                      ' tick.
                      If Not CueDone Then Return False
                      CueField = E.txtCueSheet.Text
                      E.BeginInvoke(New MethodInvoker(AddressOf E.Close))     ' the close box, not OK; "Save the changes?" Yes
                      Return True
                  End Function)
        Assert.True(Found)
        Assert.Equal("RD: 999   (Nothing)", CueField)
        ' The first message taken is the cue-sheet one; the save question comes after it.
        Assert.StartsWith("Cue Sheet not found.", Msgs(0))
        Rec = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.Equal("Jobs Song Closed", Rec.Title)
        ' The field keeps the reference the editor could not resolve.
        Assert.Equal("RD: 999   (Nothing)", Rec.CueSheetPathname)
        ' The record as read before the test is written back.
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Orig)
    End Sub

    <Fact> Public Sub MusicPlayerOpensThePlayerOnceAndBringsItBack()
        ' The player is closed first, so MusicPlayerSetFocus must create it.
        ClosePlayer()
        MusicX.MusicPlayerSetFocus()                               ' Music > Player
        Pump(300)
        Dim P As frmMusicPlayer = Csds2X.FormMusicPlayer
        Assert.True(Csds2X.MusicPlayerLoadedFlag)
        Assert.True(P.Visible)
        P.WindowState = FormWindowState.Minimized
        ' A second call on a minimized player brings back the same window at Normal size rather
        ' than making another.
        MusicX.MusicPlayerSetFocus()
        Assert.Same(P, Csds2X.FormMusicPlayer)
        Assert.Equal(FormWindowState.Normal, P.WindowState)
        Assert.Equal(1, Application.OpenForms.OfType(Of frmMusicPlayer).Count)
    End Sub

    <Fact> Public Sub AFolderOfFilesIsAddedInTheEditorLessThoseAlreadyInTheDatabaseAndSaved()
        ' A subfolder of its own, so the import sees only the two files made below.
        Dim Dir As String = IO.Path.Combine(Folder, "add" & Guid.NewGuid.ToString("N").Substring(0, 6))
        IO.Directory.CreateDirectory(Dir)
        Dim Old As String = IO.Path.Combine(Dir, "Old Song.mp3"), NewFile As String = IO.Path.Combine(Dir, "New Song.mp3")
        ' MakeMp3 files are moved to give them the names Old Song.mp3 and New Song.mp3.
        IO.File.Move(MusicRulesTests.MakeMp3("Old Song"), Old)
        IO.File.Move(MusicRulesTests.MakeMp3("New Song"), NewFile)
        Dim Rec As DatabaseCsdsX.MusicRecord = Nothing, Ok As Boolean
        MusicX.MusicInitializeMusicRec(Rec)
        Rec.MusicPathname = Old : Rec.Title = "Old Song"
        ' Old Song is in the database before the import, so the import finds it as a duplicate.
        Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
        ' Count before the import; only New Song may be added.
        Dim N As Integer = Csds2X.MusicDatabase.NRec
        MusicX.MusicEditDatabaseShow()                              ' Music > Edit music database
        Dim E As frmMusicEditDb = Csds2X.FormMusicEditDb
        ' The menu click and the close each bring up windows: the import window, the flags window,
        ' the report and the save question, all answered from the ticks.
        Dim Msgs = Answering(Sub()
                                 E.mnuAddDirectoryWav.PerformClick()    ' Add new music files from folder
                                 E.Close()
                             End Sub,
                             Function(F)
                                 If TypeOf F Is frmMusicImport Then
                                     ' The folder is typed into the import window before its OK.
                                     CType(F, frmMusicImport).txtFolder.Text = Dir
                                     Return Press(F, "OK")
                                 ElseIf TypeOf F Is frmMusicItemFlags Then
                                     Return Press(F, "OK")
                                 End If
                                 ' The report is closed with OK and the save question answered
                                 ' Yes.
                                 Return TypeOf F Is frmMyMsgBox2 AndAlso (Press(F, "Yes") OrElse Press(F, "OK"))
                             End Function)
        ' The close with Yes unloaded the editor.
        Assert.False(Csds2X.MusicEditDbLoadedFlag)
        ' Msgs(0) is the import report, with one duplicate and one added file; Msgs(1) is the save
        ' question.
        Assert.Contains("1 duplicate file found.", Msgs(0))
        Assert.Contains("1 file added.", Msgs(0))
        Assert.Equal("Save changes to music database?", Msgs(1))
        Assert.Equal(N + 1, Csds2X.MusicDatabase.NRec)
        Dim Found As Boolean
        Dim Added As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Csds2X.MusicDatabase.UniqueIdFromMusicPathname(NewFile), Found, 0)
        Assert.True(Found)
        Assert.Equal("New Song", Added.Title)
        ' Compared to one decimal place: a length read from the file, not set by the test.
        Assert.Equal(2.61F, Added.DurationSec, 1)
    End Sub

    <Fact> Public Sub AMusicFileIsLoadedAndAddedToTheDatabaseOnYes()
        Dim Dir As String = IO.Path.Combine(Folder, "load" & Guid.NewGuid.ToString("N").Substring(0, 6))
        IO.Directory.CreateDirectory(Dir)
        Dim File As String = IO.Path.Combine(Dir, "Blue Moon.mp3")
        IO.File.Move(MusicRulesTests.MakeMp3("Blue Moon"), File)
        Dim Msgs = Answering(Sub() MusicX.MusicLoadFromFile(),           ' Music > Load from file
                             Function(F)
                                 ' The open-file window is recognized by its type name beginning
                                 ' with "System.Windows.Forms.CommonDialog".
                                 If F.GetType().FullName.StartsWith("System.Windows.Forms.CommonDialog") Then
                                     Dim Ctls = AllControls(F).ToList()
                                     ' The file name goes into the editable combo box; the type
                                     ' list is a DropDownList combo, and the exact type check
                                     ' passes over subclasses of ComboBox.
                                     Ctls.OfType(Of ComboBox).First(Function(C) C.GetType() Is GetType(ComboBox) AndAlso C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = File
                                     ' Open is clicked after the tick returns, as Press does.
                                     F.BeginInvoke(New Action(Sub() Ctls.OfType(Of Button).First(Function(B) B.Text = "Open").PerformClick()))
                                     Return True
                                 End If
                                 ' Yes only to the question ending "Add to music database?"; No to
                                 ' any other question.
                                 Return TypeOf F Is frmMyMsgBox2 AndAlso Press(F, If(CType(F, frmMyMsgBox2).lblMessage.Text.EndsWith("Add to music database?"), "Yes", "No"))
                             End Function)
        ' The question holds the file name, a blank line and the question.
        Assert.Contains("Blue Moon.mp3" & vbCrLf & vbCrLf & "Add to music database?", Msgs)
        Assert.True(MusicX.MpSound.FileLoadedFlag)
        Assert.Equal("Blue Moon", MusicX.MpSound.Title)
        Dim NewId As Integer = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(File)
        Assert.True(Csds2X.MusicDatabase.UniqueIdIsValid(NewId))
        Assert.Equal(NewId, MusicX.MpSound.UniqueId)
    End Sub

    <Fact> Public Sub AGenreFlagAddedIsStoredInTheMusicDatabase()
        ' The bit taken before adding; the new flag's name is then expected at this bit.
        Dim Bit As Integer = Csds2X.MusicFlags.UnusedBitIndex
        Dim Modified As Boolean, Clicked As Boolean
        Answering(Sub() MusicX.MusicGenreFlagsEdit(Modified),            ' Music > Genre flags
                  Function(F)
                      If TypeOf F Is frmMusicFlagItemEdit Then
                          CType(F, frmMusicFlagItemEdit).txtName.Text = "Hoedown"
                          CType(F, frmMusicFlagItemEdit).txtAbbreviation.Text = "HD"
                          Return Press(F, "OK")
                      End If
                      Dim L As frmMusicFlags = TryCast(F, frmMusicFlags)
                      If L Is Nothing Then Return False
                      ' Add... once; Clicked stays False if the button is not found, so the next
                      ' tick tries again. The list is offered again either way.
                      If Not Clicked Then Clicked = Press(L, "Add...") : Return False
                      ' Entries read "Name  (Abbreviation)" with two spaces; Close is pressed only
                      ' once the new flag is listed.
                      Return L.lstFlags.Items.Contains("Hoedown  (HD)") AndAlso Press(L, "Close")
                  End Function)
        Assert.True(Modified)
        Assert.Equal("Hoedown", Csds2X.MusicFlags.BitIndexToProseName(Bit))
        ' A new object reading the database shows the flag was stored, not only held in memory.
        Dim Again As New clsMusicFlags                                 ' as the next start reads them
        Again.DatabaseInit()
        Assert.Equal("Hoedown", Again.BitIndexToProseName(Bit))
        Assert.Equal("HD", Again.BitIndexToAbbreviation(Bit))
    End Sub

    <Fact> Public Sub AGenreFlagDeletedAndANewOneAddedLeaveTheOtherFlagsTheirBits()
        ' Every bit with a name, mapped to that name, before the edit.
        Dim Before = Enumerable.Range(0, Csds2X.MusicFlags.MaxNFlag).Where(Function(B) Csds2X.MusicFlags.BitIndexToProseName(B).Length > 0) _
                     .ToDictionary(Function(B) B, Function(B) Csds2X.MusicFlags.BitIndexToProseName(B))
        ' Step: 0 selects Line and presses Delete; 1 waits until Line is gone, then presses
        ' Add...; 2 waits for the flag window; 3, set by the flag window's OK, lets Close be
        ' pressed.
        Dim Modified As Boolean, [Step] As Integer
        Answering(Sub() MusicX.MusicGenreFlagsEdit(Modified),            ' Music > Genre flags: delete Line, add Contra
                  Function(F)
                      If TypeOf F Is frmMusicFlagItemEdit Then
                          CType(F, frmMusicFlagItemEdit).txtName.Text = "Contra"
                          CType(F, frmMusicFlagItemEdit).txtAbbreviation.Text = "CO"
                          [Step] = 3
                          Return Press(F, "OK")
                      End If
                      ' The delete question is answered with its "Delete Genre Flag" button.
                      If TypeOf F Is frmMyMsgBox2 Then Return Press(F, "Delete Genre Flag")
                      Dim L As frmMusicFlags = TryCast(F, frmMusicFlags)
                      If L Is Nothing Then Return False
                      ' -1 once Line is no longer in the list.
                      Dim LineAt As Integer = L.lstFlags.Items.Cast(Of String).ToList.FindIndex(Function(X) X.StartsWith("Line  ("))
                      If [Step] = 0 Then L.lstFlags.SelectedIndex = LineAt : [Step] = 1 : Press(L, "Delete") : Return False
                      If [Step] = 1 AndAlso LineAt < 0 Then [Step] = 2 : Press(L, "Add...") : Return False
                      Return [Step] = 3 AndAlso Press(L, "Close")
                  End Function)
        Assert.True(Modified)
        Dim Again As New clsMusicFlags                                 ' as the next start reads them
        Again.DatabaseInit()
        ' Every flag but Line keeps its bit in the live object and in a fresh read.
        For Each Flag In Before.Where(Function(X) X.Value <> "Line")
            Assert.Equal(Flag.Value, Csds2X.MusicFlags.BitIndexToProseName(Flag.Key))
            Assert.Equal(Flag.Value, Again.BitIndexToProseName(Flag.Key))
        Next
        ' Contra is only checked to be somewhere; its bit is not fixed by the test.
        Assert.Contains("Contra", Enumerable.Range(0, Again.MaxNFlag).Select(Function(B) Again.BitIndexToProseName(B)))
    End Sub

    <Fact> Public Sub APrivateLabelAddedIsKnownAndListedInTheLabelsWindowAfterTheNextStart()
        Dim Clicked As Boolean
        Answering(Sub() Csds2X.MusicLabels.PrivateEdit(),               ' Music > Private labels
                  Function(F)
                      Dim I As frmMusicLabelsPrivateEditItem = TryCast(F, frmMusicLabelsPrivateEditItem)
                      If I IsNot Nothing Then
                          I.txtLabelName.Text = "Test Records"
                          I.txtAbbreviationList.Text = "TR"
                          Return Press(I, "OK")
                      End If
                      Dim L As frmMusicLabelsPrivateEdit = TryCast(F, frmMusicLabelsPrivateEdit)
                      If L Is Nothing Then Return False
                      If Not Clicked Then Clicked = Press(L, "Add...") : Return False
                      ' OK is pressed once the list holds exactly one label, the new one; the
                      ' fresh database starts with no private labels.
                      Return L.lstLabels.Items.Count = 1 AndAlso Press(L, "OK")
                  End Function)
        ' The test expects the new private label at id 20000.
        Assert.Equal("Test Records", Csds2X.MusicLabels.IdToLabelName(20000, 0))
        ' A new object, so the window below reads the labels as a new start would.
        Csds2X.MusicLabels = New clsMusicLabels                         ' as the start makes it
        Csds2X.MusicLabels.ShowWindow()                                 ' Music > Labels
        Dim W As frmMusicLabels = Csds2X.FormMusicLabels
        Assert.True(Csds2X.MusicLabelsLoadedFlag)
        ' One row, with the name in the first column and the abbreviations in the second.
        Assert.Equal({"Test Records", "TR"}, W.lvLabels.Items.Cast(Of ListViewItem).Select(Function(X) X.SubItems(0).Text & "|" & X.SubItems(1).Text).Single.Split("|"c))
        Assert.Equal("Test Records", Csds2X.MusicLabels.IdToLabelName(20000, 0))
        W.Close()
        ' A label edited keeps the family, owner and blurb stored with it
        Dim Failed As Boolean
        ' Music.mdb is opened directly, to set and read fields the edit window does not show.
        Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(Folder, "Music.mdb"), Failed)
        ' Family, owner and blurb are set behind the editor's back; the edit below must keep them.
        DatabaseRout2X.SqlExecute(Dbs, "UPDATE LabelTable SET FamilyId = 5, Owner = 'me', Blurb = 'x' WHERE LabelId = 20000", 0)
        Dim Editing As Boolean
        Answering(Sub() Csds2X.MusicLabels.PrivateEdit(),
                  Function(F)
                      Dim I As frmMusicLabelsPrivateEditItem = TryCast(F, frmMusicLabelsPrivateEditItem)
                      If I IsNot Nothing Then I.txtAbbreviationList.Text = "TRX" : Return Press(I, "OK")
                      Dim L As frmMusicLabelsPrivateEdit = TryCast(F, frmMusicLabelsPrivateEdit)
                      If L Is Nothing Then Return False
                      ' Edit... is pressed once; the only label in the list is the one added
                      ' above.
                      If Not Editing Then Editing = Press(L, "Edit...") : Return False
                      ' OK is pressed only once the list shows the new abbreviation.
                      Return L.lstLabels.Items.Contains("Test Records  (TRX)") AndAlso Press(L, "OK")
                  End Function)
        Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(Dbs, "SELECT * FROM LabelTable WHERE LabelId = 20000", Failed)
        Assert.Equal("TRX", DatabaseRoutX.RsGet_TextOrEmpty(Rs, "AbbreviationList"))
        ' All three fields are compared as strings in one array, so one assert checks them
        ' together.
        Assert.Equal({"5", "me", "x"}, {CStr(DatabaseRoutX.RsGet_Int32OrNegOne(Rs, "FamilyId")), DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Owner"), DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Blurb")})
        DatabaseRout2X.RecordsetClose(Rs)
        ' The recordset is closed before its database.
        DatabaseRout2X.MdbDatabaseClose(Dbs)
    End Sub

    <Fact> Public Sub TheRecorderListsEachItemThatStartsPlayingOnce()
        MusicX.MusicRecorderShow()                                      ' Music > Recorder
        Dim R As frmMusicRecorder = Csds2X.FormMusicRecorder
        Assert.True(Csds2X.MusicRecorderLoadedFlag)
        ' Cleared, so the played list counts only this test's plays.
        R.cmdClear.PerformClick()
        Dim Rec As DatabaseCsdsX.MusicRecord = Nothing, Ok As Boolean
        MusicX.MusicInitializeMusicRec(Rec)
        Rec.MusicPathname = MusicRulesTests.MakeMp3("Recorder Song") : Rec.Title = "Recorder Song"
        Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        ' The item is loaded by the id its pathname finds.
        MusicX.MusicLoadFromUniqueId(Csds2X.MusicDatabase.UniqueIdFromMusicPathname(Rec.MusicPathname), 0)
        MusicX.MusicPlayerControl(MusicX.Mpc.PLAY)
        Pump(1200)
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
        Pump(700)
        ' The state line names the paused item after "Paused:  ".
        Assert.StartsWith("Paused:  Recorder Song", R.lblState.Text)
        ' Playing on after the pause starts the same item again.
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)          ' the same item again: no new line
        Pump(1200)
        MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
        ' One line for the item, though it started playing twice.
        Assert.Equal(1, R.lstPlayed.Items.Count)
        Assert.EndsWith("   Recorder Song", CStr(R.lstPlayed.Items(0)))
        R.Close()
        ' Closing the window unloads the recorder.
        Assert.False(Csds2X.MusicRecorderLoadedFlag)
    End Sub

    <Fact> Public Sub WinampDebugOnShowsThePlayersWinampMessages()
        ' The player is closed, so the next MusicPlayerSetFocus loads it and its Load runs again.
        ClosePlayer()
        Dim Main As frmMain = csds2.My.MyProject.Forms.frmMain
        ' The main window's check box turns the Winamp debug messages on.
        Main.chkWinampDebug.Checked = True                             ' <WinAmp Debug>
        Dim Msgs = Answering(Sub() MusicX.MusicPlayerSetFocus(), Function(F) TypeOf F Is frmMyMsgBox2 AndAlso Press(F, "OK"))
        ' The player's Load reports the Winamp state in a message box.
        Assert.Contains("WinampOpenFlag = False, via frmMusicPlayer.Load", Msgs)
        Main.chkWinampDebug.Checked = False
        ' Closed again, so the second load runs with debug off.
        ClosePlayer()
        Msgs = Answering(Sub() MusicX.MusicPlayerSetFocus(), Function(F) TypeOf F Is frmMyMsgBox2 AndAlso Press(F, "OK"))
        ' With debug off, no message box is shown.
        Assert.Empty(Msgs)
    End Sub

End Class
