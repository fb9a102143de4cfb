Imports System.Windows.Forms
Imports csds2

' The music jobs as frmMain's Music menu and music controls run them, behind the licence check on a
' new data folder: a file added to the music database and loaded into the player, play and pause
' (history after play), the quick list and the queue, an edited item read back.
Public Class MusicJobsTests

    Private Shared Id As Integer

    Shared Sub New()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "musicjobs-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(Folder)
        CSDS1.MdbFolder = Folder : CSDS1.OutputFolder = Folder : CSDS1.TempFolder = Folder
        CSDS1.DanceFolder = Folder : CSDS1.LabelsFolder = Folder : CSDS1.SeqFolder = Folder
        DatabaseSchemaX.DatabaseSchemaCreateMissing(Folder)
        ' The music objects of the start (CSDSINITX.MeDatabasesOpen, MeSettingsRead)
        Csds2X.MusicDatabase = New clsMusicDatabase : Csds2X.MusicDatabase.Init(True)
        Csds2X.EditMusicDatabase = New clsMusicDatabase : Csds2X.EditMusicDatabase.Init(False)
        Csds2X.MusicFlags = New clsMusicFlags : Csds2X.MusicFlags.DatabaseInit()
        Csds2X.MusicLabels = New clsMusicLabels
        Csds2X.MusicHistory = New clsMusicHistory
        Csds2X.MusicQueue = New clsMusicList(MusicX.EnumMusicListType.MusicQueue)
        Csds2X.MusicSpecialEvents = New clsMusicList(MusicX.EnumMusicListType.SpecialEvents)
        Csds2X.MusicQuick = New clsMusicQuick : Csds2X.MusicQuick.RegistryRead() : Csds2X.MusicQuick.DataRead(1S)
        If Csds2X.TipTimer Is Nothing Then Csds2X.TipTimer = New clsTipTimer
        MusicX.MusicInitSoundFileType()
        MusicGridX.MusicGridInfoInitialize()
        MusicX.MpSound.Initialize()
        ' A music file added to the database as the player's "Add to music database?" adds it
        Dim Rec As DatabaseCsdsX.MusicRecord = Nothing
        MusicX.MusicInitializeMusicRec(Rec)
        Rec.MusicPathname = MusicRulesTests.MakeMp3("Jobs Song")
        Rec.Title = "Jobs Song"
        Rec.DurationSec = 2.61F
        Dim Ok As Boolean
        Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
        Id = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(Rec.MusicPathname)
    End Sub

    Private Shared Sub Pump(ByVal Ms As Integer)
        Dim W As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        Do While W.ElapsedMilliseconds < Ms
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact> Public Sub AFileInTheDatabaseLoadsIntoThePlayer()
        Assert.True(Csds2X.MusicDatabase.UniqueIdIsValid(Id))
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)          ' Music > Player
        MusicX.MusicLoadFromUniqueId(Id, 0)                        ' Music > Load from database, Load
        Assert.True(Csds2X.MusicPlayerLoadedFlag)
        Assert.True(MusicX.MpSound.FileLoadedFlag)
        Assert.Equal("Jobs Song", MusicX.MpSound.Title)
        Assert.Equal(Id, MusicX.MpSound.UniqueId)
    End Sub

    <Fact> Public Sub PlayAndPauseFromTheMainWindowAndTheHistoryTakesThePlayedItem()
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        MusicX.MusicLoadFromUniqueId(Id, 0)
        Dim NHistory As Integer = Csds2X.MusicHistory.NRec
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)       ' frmMain's MusicControl1.Play
        Pump(1500)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PLAYING, CSDS1.MusicPlayerState)
        Assert.Equal(NHistory + 1, Csds2X.MusicHistory.NRec)
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
        Pump(200)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PAUSED, CSDS1.MusicPlayerState)
    End Sub

    <Fact> Public Sub TheAutomaticLoopKeepsThePlayerInsideTheLoop()
        MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
        MusicX.MusicLoadFromUniqueId(Id, 0)
        Dim P As frmMusicPlayer = Csds2X.FormMusicPlayer
        P.txtLoopStartTime.Text = "00:00.500"
        P.txtLoopEndTime.Text = "00:01.500"
        P.chkAutoLoop.CheckState = CheckState.Checked           ' as a click on "Automatic loop" sets it
        Assert.True(MusicX.MpSound.AutoLoopOnFlag)
        MusicX.MusicPlayerControl(MusicX.Mpc.PLAY)
        Pump(2500)
        Assert.Equal(CSDS1.EnumMusicPlayerState.PLAYING, CSDS1.MusicPlayerState)
        Assert.InRange(P.GetPositionSec(), 0.4F, 1.7F)
        MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
        P.chkAutoLoop.CheckState = CheckState.Unchecked
    End Sub

    <Fact> Public Sub TheQuickListAndTheQueueTakeAnItem()
        Dim Added As Boolean, Ok As Boolean
        Dim NQuick As Integer = Csds2X.MusicQuick.NRec
        Csds2X.MusicQuick.AddItem(Nothing, Id, Added, 1S)
        Assert.True(Added)
        Assert.Equal(NQuick + 1, Csds2X.MusicQuick.NRec)
        Csds2X.MusicQuick.AddItem(Nothing, Id, Added, 1S)         ' an item stands once in the list
        Assert.False(Added)
        Dim NQueue As Integer = Csds2X.MusicQueue.NRec
        Csds2X.MusicQueue.AddItem(Id, Ok, 0S)
        Assert.True(Ok)
        Assert.Equal(NQueue + 1, Csds2X.MusicQueue.NRec)
    End Sub

    <Fact> Public Sub AnEditedItemReadsBack()
        Dim Found As Boolean
        Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.True(Found)
        Rec.Title = "Jobs Song Edited"
        Rec.Rating = 4
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
        Dim Back As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.Equal("Jobs Song Edited", Back.Title)
        Assert.Equal(4, CInt(Back.Rating))
        Rec.Title = "Jobs Song"
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
    End Sub

    <Fact> Public Sub AnItemChangedAndClosedByTheCloseBoxIsSavedOnYes()
        Dim Closed As Boolean = False
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf F Is frmMusicItemEdit AndAlso Not Closed Then
                                       Closed = True
                                       CType(F, frmMusicItemEdit).txtTitle.Text = "Jobs Song Closed"
                                       F.BeginInvoke(New MethodInvoker(AddressOf F.Close)) ' the close box, not OK
                                   ElseIf TypeOf F Is frmMyMsgBox2 Then
                                       T.Stop()
                                       CType(F.AcceptButton, Button).PerformClick()   ' "Save the changes?" Yes
                                   End If
                               Next
                           End Sub
        T.Start()
        Dim Found As Boolean
        MusicX.MusicEditItemByUniqueId(Id, Found, 0)                  ' a list's Edit item
        T.Stop()
        Assert.True(Found)
        Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        Assert.Equal("Jobs Song Closed", Rec.Title)
        Rec.Title = "Jobs Song"
        Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec)
    End Sub

End Class
