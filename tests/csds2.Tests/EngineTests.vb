Imports System.Windows.Forms
Imports csds2

' The call engine's own rules that need no database: the mirror image of a call, the attributes
' of a handle list, the hex layers, and the start of a squared set. Then its databases on a new
' data folder: the snapshot database viewed, a getout typed in.
Public Class EngineTests

    ''' <summary>
    ''' Puts up to 20 handles into a 21-slot array from slot 1 on, leaving slot 0 and the slots
    ''' after the handles at 0, which is the 1-based form the handle-list routines take.
    ''' </summary>
    Private Shared Function List(ByVal ParamArray H() As Short) As Short()
        Dim A(20) As Short
        For I As Integer = 0 To H.Length - 1
            A(I + 1) = H(I)
        Next I
        Return A
    End Function

    <Fact> Public Sub TheMirrorOfACallSwapsRightAndLeft()
        Dim Mirror(20) As Short
        Dim N As Integer
        ' Right (1472) becomes left (1473); swing thru (1121) becomes left swing thru (631).
        TestHandleListX.HandleListToMirrorHandleList(List(1472, 1121), 2, 20, Mirror, N)
        ' N is the number of handles written, and here each handle has one mirror.
        Assert.Equal(2, N)
        Assert.Equal(1473S, Mirror(1))
        Assert.Equal(631S, Mirror(2))
    End Sub

    <Fact> Public Sub ACallWithNoHandednessIsMirroredByTheMirrorConcept()
        Dim Mirror(20) As Short
        Dim N As Integer
        ' A call with no handedness gets a second handle, 679, put before it, so N becomes 2.
        TestHandleListX.HandleListToMirrorHandleList(List(1175), 1, 20, Mirror, N)
        Assert.Equal(2, N)
        Assert.Equal(679S, Mirror(1))
        Assert.Equal(1175S, Mirror(2))
        ' And the mirror of that is the call again.
        Dim Back(20) As Short
        ' Mirroring the two-handle list again drops the 679 and leaves 1175 alone. N is passed as
        ' both the count in and the count out.
        TestHandleListX.HandleListToMirrorHandleList(Mirror, N, 20, Back, N)
        Assert.Equal(1, N)
        Assert.Equal(1175S, Back(1))
    End Sub

    <Fact> Public Sub AHandleListHasItsAttributes()
        Dim Gender, Resolve, Mxm As Boolean
        ' The flags are worked out over the whole list; this pair sets only Gender.
        TestHandleListX.HandleListToAttributeFlags(List(1435, 1175), 2, Gender, Resolve, Mxm)
        Assert.True(Gender) : Assert.False(Resolve) : Assert.False(Mxm)
        ' For the second list only Gender and Resolve are checked.
        TestHandleListX.HandleListToAttributeFlags(List(1356), 1, Gender, Resolve, Mxm)
        Assert.False(Gender) : Assert.True(Resolve)
    End Sub

    <Fact> Public Sub ASquaredHexNeedsNoAdjustmentAndASquareIsNoHex()
        Dim Changed As Boolean
        Dim Result As Integer
        ' StateDataSquareUp(12, 0, True) makes a twelve-dancer hex set. A fresh set is already on
        ' its layers, so nothing moves and Result is 0.
        Dim Hex As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(12, 0, True)
        StateDataHexRoutX.StateDataHexAdjust(Hex, Changed, Result, 0)
        Assert.False(Changed)
        Assert.Equal(0, Result)
        Dim Square As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        ' On an eight-dancer square StateDataHexAdjust changes nothing and gives Result -1.
        StateDataHexRoutX.StateDataHexAdjust(Square, Changed, Result, 0)
        Assert.False(Changed)
        Assert.Equal(-1, Result)
    End Sub

    <Fact> Public Sub AHexDancerOffItsLayerMovesToTheNearestLayer()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(12, 0, True)
        ' Dancer 1 put at (4, 0) facing east on layer 0: far from layer 0's axis, on layer 1's.
        S.X(1) = 4 : S.Y(1) = 0 : S.Facing(1) = 0 : S.HexCcwRot(1) = 0
        Dim Changed As Boolean
        Dim Result As Integer
        StateDataHexRoutX.StateDataHexAdjust(S, Changed, Result, 0)
        ' The dancer is put on layer 1 (HexCcwRot 1), and X, Y and Facing are rewritten for that
        ' layer. So (4, 0) facing 0 becomes (-2, -3) facing 3, and Result is 1.
        Assert.True(Changed)
        Assert.Equal(1, Result)
        Assert.Equal(CByte(1), S.HexCcwRot(1))
        Assert.Equal(-2S, S.X(1))
        Assert.Equal(-3S, S.Y(1))
        Assert.Equal(3S, S.Facing(1))
    End Sub

    <Fact> Public Sub AnEightDancerSquaredSetHasFourCouples()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        Assert.Equal(8S, S.NDancer)
        Assert.False(S.HexFlag)
        ' In a squared set no two dancers share a spot.
        Assert.False(StateDataRoutinesX.StateDataDancersAreOnSameSpot(S))
    End Sub
    <Fact> Public Sub TradeSwapsEachDancerWithTheOneBesideItAndTurnsItAround()
        Dim S As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
        ' Every dancer is made active, so Trade moves all eight.
        StateDataRoutinesX.StateDataSetAllActive(S, True)
        Dim ECR As ExecuteCall1X.ExecuteCallRecord = ExecuteCall1X.ExecuteCallInit("Trade")
        Dim Found As ExecuteCall1X.FoundInfoRecord
        ' The result goes into a separate record, so S stays the starting state to compare
        ' against.
        Dim After As New DatabaseCsdsX.StateDataRecord
        After.Initialize()
        ExecuteCall5X.ExtrapolateTrade(ECR, S, After, List(1175), 1, Found, ExecuteCall1X.XEQ.CLEAR)
        Assert.True(Found.FoundFlag)
        For I As Integer = 1 To 8
            ' Each dancer turns half around, (Facing + 2) Mod 4, and ends at distance 2 counted as
            ' |dX| + |dY|. For example, facing 1 becomes 3.
            Assert.Equal(CShort((S.Facing(I) + 2) Mod 4), After.Facing(I))
            Assert.Equal(2, Math.Abs(After.X(I) - S.X(I)) + Math.Abs(After.Y(I) - S.Y(I)))
        Next I
        ' Trading again brings everyone back.
        Dim Again As New DatabaseCsdsX.StateDataRecord
        Again.Initialize()
        ' The second trade starts from After and must put every dancer back on its spot in S.
        ExecuteCall5X.ExtrapolateTrade(ECR, After, Again, List(1175), 1, Found, ExecuteCall1X.XEQ.CLEAR)
        Assert.True(Found.FoundFlag)
        For I As Integer = 1 To 8
            Assert.Equal(S.X(I), Again.X(I))
            Assert.Equal(S.Y(I), Again.Y(I))
        Next I
    End Sub

    ' Runs Job on an STA thread whose timer answers the windows: Answer(F) True when it handled F,
    ' else F is closed (a message box is answered with OK). The closed windows' names are returned.
    Private Shared Function RunOnNewFolder(ByVal Job As Action(Of String), ByVal Answer As Func(Of Form, Boolean)) As List(Of String)
        ' Every data-folder setting points at one new folder, so each run starts with no data
        ' files and the databases are made there.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "engtest-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        CSDS1.SnapshotFolder = Folder : CSDS1.ParseFolder = Folder : CSDS1.GetoutFolder = Folder
        CSDS1.MdbFolder = Folder : CSDS1.AbbrevFolder = Folder : AppDataFolderX.AppDataFolder = Folder
        Dim Closed As New List(Of String)
        Dim Failure As Exception = Nothing
        ' Forms need an STA thread. The worker runs the job there and keeps any exception in
        ' Failure, so the test thread can report it.
        Dim Worker As New Threading.Thread(
            Sub()
                ' A Windows Forms timer ticks only while this thread pumps messages, that is,
                ' inside a modal window or DoEvents run by the job, which is when windows are open
                ' to be answered.
                Dim Watch As New Timer With {.Interval = 150}
                AddHandler Watch.Tick, Sub()
                                           ' ToList copies the open forms first, so closing one
                                           ' does not change the collection being walked.
                                           For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               ' A window Answer does not claim is closed and its
                                               ' Name recorded. An unexpected window then shows up
                                               ' in the returned list instead of blocking the job.
                                               If Not Answer(F) Then Closed.Add(F.Name) : F.Close()
                                           Next
                                       End Sub
                Watch.Start()
                Try
                    ' The list database is opened and the formation table made before the job, as
                    ' the program's start does.
                    Csds2X.ListDatabase = New clsListDatabase
                    Csds2X.ListDatabase.DatabaseOpen(0)
                    SqdbDisplayRecordX.SqdbFormationInit() ' the formation table, as the start makes it
                    Job(Folder)
                Catch ex As Exception
                    Failure = ex
                End Try
                Watch.Stop()
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        ' As a background thread the worker does not keep the test process alive if the job hangs
        ' past the join timeout.
        Worker.IsBackground = True
        Worker.Start()
        ' The job's exception is asserted here on the test thread, so a failure inside the job
        ' fails the test.
        Assert.True(Worker.Join(60000), "the job did not return")
        Assert.Null(Failure)
        Return Closed
    End Function

    ' Xvfb has no window manager to activate a window; the timer does it once, after Load.
    Private Shared Sub Activate(ByVal F As Form)
        ' OnActivated is protected, so it is reached by reflection. BeginInvoke runs it on the
        ' form's thread after the current tick returns.
        F.BeginInvoke(New Action(Sub() GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, New Object() {EventArgs.Empty})))
    End Sub

    <Fact> Public Sub ANewDataFolderOpensItsSnapshotDatabaseAndShowsItsRecord()
        Dim Shown As String = ""
        Dim Ticks As Integer = 0
        ' An empty SQPROOF.DB, as a refused earlier start leaves it, is made the plainest database.
        Dim Closed = RunOnNewFolder(Sub(Folder)
                                        ' The file has no bytes, yet the open must give a database
                                        ' with 1 record and leave MainAbortProgramFlag False.
                                        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "SQPROOF.DB"), New Byte() {})
                                        SnapDbRout.SnapDatabaseOpen()
                                        Assert.Equal(1, SnapDbRout.SnapshotDatabaseNRec4)
                                        Assert.False(CSDS1.MainAbortProgramFlag)
                                        SNAPVIEWX.SnapshotDatabaseView(0, 0)
                                        SnapDbRout.SnapDatabaseClose()
                                    End Sub,
                                    Function(F)
                                        ' Only frmSnapViewRec is claimed, so any other window is
                                        ' closed and recorded; Closed must end empty.
                                        If F.Name <> "frmSnapViewRec" Then Return False
                                        Ticks += 1
                                        ' The window is activated on the 2nd tick. By the 6th its
                                        ' caption must read record 1 of 1, and it is then read and
                                        ' the window closed.
                                        If Ticks = 2 Then Activate(F)
                                        If Ticks = 6 Then Shown = F.Text : F.Close()
                                        Return True
                                    End Function)
        Assert.Empty(Closed)
        Assert.Equal("Snapshot record # 1 of 1", Shown)
    End Sub

    ' A user's own call on a new data folder: a list record with the editor's next user handle
    ' (20000 up), its name in the parse database, a snapshot record of it from a squared set
    ' (each dancer to its partner's spot, facing out, as the snapshot editor saves it), and the
    ' call typed in a sequence is danced.
    <Fact> Public Sub ACallTheUserDefinesIsDancedFromItsSnapshot()
        Dim Closed = RunOnNewFolder(Sub(Folder)
                                        SnapDbRout.SnapDatabaseOpen()
                                        PARSROUTX.ParseDatabaseOpen(0S)
                                        MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
                                        Dim R As New DatabaseCsdsX.ListDbRecord
                                        ' On a new folder LastUserHandle + 1 equals
                                        ' LIST_DATABASE_MIN_USER_HANDLE, as is asserted once the
                                        ' record is stored.
                                        R.Handle = CShort(Csds2X.ListDatabase.LastUserHandle + 1)
                                        R.Text = "Swap over" : R.LevelStr = LEVROUTX.LevelIndToLevelStr(1, 0) : R.CallType = "N" : R.NDancer = 8
                                        ' The record goes in through the master edit list in this
                                        ' order: take a pointer, set the record there, insert it,
                                        ' update the list database from the edit, then free the
                                        ' space.
                                        Dim P As Integer = MASTERX.MasterGetNewPointer()
                                        MASTERX.EditListDbMasterRec(P) = R
                                        MASTERX.MasterInsert(P)
                                        Csds2X.ListDatabase.UpdateFromEdit()
                                        MASTERX.MasterDeallocateSpace()
                                        Assert.Equal(DatabaseCsdsX.LIST_DATABASE_MIN_USER_HANDLE, R.Handle)
                                        Dim PR As New PARSROUTX.ParseRecord
                                        PR.Initialize()
                                        ' The parse record maps the 9-letter upper-case text to
                                        ' the new handle and is written one past the last record.
                                        PR.Text = "SWAP OVER" : PR.LenText = 9 : PR.HandleArray(1) = R.Handle : PR.Unused = ""
                                        PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, PR)
                                        Dim Home As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
                                        Dim SD As New DatabaseCsdsX.SnapDataRecord
                                        SD.Initialize()
                                        ' The snapshot's before state is the squared set; its
                                        ' after state is filled in by hand below.
                                        XYZTOXYZX.StateDataToSnapData(Home, SD)
                                        For I As Integer = 1 To 8
                                            ' J is the partner (1 and 2 swap, 3 and 4, and so on).
                                            ' Each dancer takes J's spot and turns half around.
                                            Dim J As Integer = If(I Mod 2 = 1, I + 1, I - 1)
                                            SD.AftX(I) = Home.X(J) : SD.AftY(I) = Home.Y(J) : SD.AftFacing(I) = CShort((Home.Facing(I) + 2) Mod 4) : SD.AftActive(I) = True
                                        Next I
                                        Dim NoMirror(20) As Short
                                        ' The handle list holds only the new call, with no mirror
                                        ' handles.
                                        ADDREC2X.SnapSaveNewRecord(1, List(R.Handle), False, 0, NoMirror, 0S, 0S, 0S, 0S, "", SD)
                                        Dim H(20) As Short, N, FailLine As Integer, Err As String = ""
                                        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
                                        ' Lines are 1-based with slot 0 empty. One line is danced,
                                        ' and States(1) is the state after it.
                                        PINDSEQX.SeqTextExecute(Home, New String() {"", "Swap over"}, 1, H, N, States, FailLine, Err, False)
                                        Assert.Equal("", Err)
                                        ' Parsing "Swap over" gave the user's new handle.
                                        Assert.Equal(DatabaseCsdsX.LIST_DATABASE_MIN_USER_HANDLE, H(1))
                                        For I As Integer = 1 To 8
                                            Dim J As Integer = If(I Mod 2 = 1, I + 1, I - 1)
                                            ' The danced state must equal the after state saved in
                                            ' the snapshot, spot for spot and facing for facing.
                                            Assert.Equal(Home.X(J), States(1).X(I)) : Assert.Equal(Home.Y(J), States(1).Y(I))
                                            Assert.Equal(CShort((Home.Facing(I) + 2) Mod 4), States(1).Facing(I))
                                        Next I
                                        PARSROUTX.ParseDatabaseClose()
                                        SnapDbRout.SnapDatabaseClose()
                                    End Sub, Function(F) False)
        ' Answer returned False for every window, so an empty Closed shows that no window opened
        ' during the job.
        Assert.Empty(Closed)
    End Sub

    <Fact> Public Sub AGetoutTypedInIsStoredInANewDataFolder()
        Dim Ticks As Integer = 0
        Dim Closed = RunOnNewFolder(Sub(Folder)
                                        PARSROUTX.ParseDatabaseOpen(0S)
                                        ' A new parse database starts with 15 records.
                                        Assert.Equal(15, PARSROUTX.ParseDatabaseGetNRec())
                                        ' GETOUT.DAT is written empty before the open, which must
                                        ' still succeed with no records.
                                        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "GETOUT.DAT"), New Byte() {})
                                        Dim Er As Boolean
                                        SQDBRT2X.SqdbDatabaseOpen("GETOUT", 0S, Er)
                                        Assert.False(Er)
                                        Dim Modified As Boolean
                                        ' SqdbAddRecord shows frmSqdbEditRec. Once the Answer
                                        ' below types the line and clicks OK, the record is stored
                                        ' and Modified is set.
                                        SQDBEDITX.SqdbAddRecord(0, "", 1S Or 2S, Modified)
                                        Assert.True(Modified)
                                        Assert.Equal(1, SQDBRT2X.SqdbDatabaseNRec4)
                                        Dim Lines() As String = SQDBROUTX.SqdbTextArrayFromSqdbRec(SQDBRT2X.SqdbRecordReadByRecIndex(1), 0)
                                        Assert.Equal("Right and left grand", Lines(1))
                                        SQDBRT2X.SqdbDatabaseClose()
                                        PARSROUTX.ParseDatabaseClose()
                                    End Sub,
                                    Function(F)
                                        If F.Name <> "frmSqdbEditRec" Then Return False
                                        Ticks += 1
                                        ' The window is filled in and OK is clicked on the 3rd
                                        ' tick; earlier ticks only claim it.
                                        If Ticks = 3 Then
                                            CType(F, frmSqdbEditRec).txtText.Text = "Right and left grand"
                                            CType(F, frmSqdbEditRec).cmdOK.PerformClick()
                                        End If
                                        Return True
                                    End Function)
        ' The new parse database knows no calls yet, so the proofreading of the record says so.
        Assert.Equal(New String() {"frmMyMsgBox2"}, Closed.ToArray)
    End Sub
End Class

' A call put into the parse database is parsed, and a new specialty square of each
' kind starts with its dancers.
Public Class ParseAndSpecialtyTests
    <Fact> Public Sub ACallAddedToTheParseDatabaseIsParsedAndAnUnknownWordReported()
        ' ParseFolder is a shared setting. Finally closes the parse database and puts the setting
        ' back even when an assertion fails.
        Dim SaveFolder As String = CSDS1.ParseFolder
        CSDS1.ParseFolder = IO.Path.Combine(IO.Path.GetTempPath(), "parse-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(CSDS1.ParseFolder)
        Try
            PARSROUTX.ParseDatabaseOpen(0)
            ' Each word becomes one parse record at index NRec + 1, with its handle in
            ' HandleArray(1).
            For Each Rec In {Tuple.Create("HEADS", 1435S), Tuple.Create("SWING THRU", 1121S)}
                Dim R As New PARSROUTX.ParseRecord
                R.Initialize()
                R.Text = Rec.Item1 : R.LenText = CShort(Rec.Item1.Length) : R.Unused = "" : R.HandleArray(1) = Rec.Item2
                PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, R)
            Next
            Dim Unknown As String = ""
            Dim N As Integer
            Dim H(20) As Short
            ' The text matches the two records regardless of case, and their handles come back in
            ' order in H(1) and H(2).
            PARSROUTX.ParseTextString("Heads swing thru", Unknown, N, H, 1)
            Assert.Equal("", Unknown)
            Assert.Equal(2, N)
            Assert.Equal(1435S, H(1)) : Assert.Equal(1121S, H(2))
            ' A word with no record comes back upper case in Unknown.
            PARSROUTX.ParseTextString("heads xyzzy", Unknown, N, H, 1)
            Assert.Equal("XYZZY", Unknown)
        Finally
            PARSROUTX.ParseDatabaseClose()
            CSDS1.ParseFolder = SaveFolder
        End Try
    End Sub

    <Fact> Public Sub EachSpecialtySquareStartsWithItsDancers()
        Dim Failure As Exception = Nothing
        Dim Counts As New List(Of Integer)
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    ' Each square is shown on the STA worker. DoEvents lets its start-up code run
                    ' before the private StateData field is read.
                    For Each SeqType As Integer In {DatabaseCsdsX.SEQ_TYPE_KALEIDOSCOPE_ROTH, DatabaseCsdsX.SEQ_TYPE_KALEIDOSCOPE_VIC, DatabaseCsdsX.SEQ_TYPE_TANDEM,
                                                    DatabaseCsdsX.SEQ_TYPE_CONTRA_BECKET, DatabaseCsdsX.SEQ_TYPE_CONTRA_IMPROPER, DatabaseCsdsX.SEQ_TYPE_SICILIAN_CIRCLE,
                                                    DatabaseCsdsX.SEQ_TYPE_HEX, DatabaseCsdsX.SEQ_TYPE_TRIANGLE, DatabaseCsdsX.SEQ_TYPE_RECTANGLE, DatabaseCsdsX.SEQ_TYPE_EXPLODING}
                        Using F As New frmSpecialtySquares
                            F.PassedSeqType = SeqType
                            F.Show()
                            System.Windows.Forms.Application.DoEvents()
                            ' StateData is a private array read by reflection; element 1 is the
                            ' state the square starts in.
                            Dim S = CType(GetType(frmSpecialtySquares).GetField("StateData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F), DatabaseCsdsX.StateDataRecord())
                            Counts.Add(S(1).NDancer)
                            F.Hide()
                        End Using
                    Next
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
        Assert.True(Worker.Join(60000))
        Assert.Null(Failure)
        ' The counts follow the order of the types above; for example the tandem square starts
        ' with 4 dancers and the hex one with 12.
        Assert.Equal(New Integer() {8, 8, 4, 4, 4, 4, 12, 6, 12, 8}, Counts.ToArray)
    End Sub

    ' A specialty square opened on QTEST-1, one past the end of its database: closed with a line
    ' typed and "Save changes?" answered Yes, the save cannot read the sequence, so the window stays
    ' open with the line (the second close is answered No).
    <Fact> Public Sub ASpecialtySquareWhoseSequenceCannotBeReadStaysOpenOnSave()
        Dim SaveSeqFolder As String = CSDS1.SeqFolder
        ' SeqFolder points at a new folder while the worker runs and is put back after the join.
        CSDS1.SeqFolder = IO.Path.Combine(IO.Path.GetTempPath(), "specsq-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(CSDS1.SeqFolder)
        Dim Asked As Integer = 0, KeptOpen As Boolean, Kept As String = ""
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Dim Answer As New Timer With {.Interval = 150}
                AddHandler Answer.Tick, Sub()
                                            For Each M As frmMyMsgBox2 In Application.OpenForms.OfType(Of frmMyMsgBox2).ToList()
                                                ' Only a visible box asking "Save changes ?" is
                                                ' answered: Yes the first time and No after that.
                                                If Not M.Visible OrElse Not M.MsgStr.EndsWith("Save changes ?") Then Continue For
                                                Asked += 1
                                                Dim Reply As String = If(Asked = 1, "Yes", "No")
                                                ' The button is picked by its caption with the &
                                                ' accelerator mark removed.
                                                Dim B As Button = {M.cmdButton1, M.cmdButton2, M.cmdButton3}.First(Function(X) X.Text.Replace("&", "") = Reply)
                                                ' The click is queued with BeginInvoke, so it runs
                                                ' in the box's own message loop after this tick
                                                ' returns.
                                                M.BeginInvoke(New MethodInvoker(AddressOf B.PerformClick))
                                            Next
                                        End Sub
                Try
                    Csds2X.SeqDatabaseList = New clsSeqDatabaseList
                    Dim Ier As SeqIoRoutX.EnumSeqIoError
                    ' The new database qtest has no sequences, so index 1 in QTEST lies past its
                    ' end.
                    SeqDbRoutX.SeqDatabaseCreate2("qtest", "Test sequences", Ier, 1)
                    Csds2X.SeqDatabaseList.Refresh()
                    Answer.Start()
                    Using F As New frmSpecialtySquares With {.PassedSeqType = DatabaseCsdsX.SEQ_TYPE_KALEIDOSCOPE_ROTH, .PassedSeqDbName = "QTEST", .PassedSeqIndex = 1}
                        F.Show()
                        Application.DoEvents()
                        F.rtfEditBuffer.Text = "Heads square thru 4"
                        ' The line goes in through the insert-new-line command, so closing has a
                        ' change to ask about.
                        F.mnuEditInsertNewLine.PerformClick()
                        ' This Close asks Save changes and gets Yes. The save cannot read the
                        ' sequence, so the form must stay shown with its text.
                        F.Close()
                        KeptOpen = Not F.IsDisposed AndAlso F.Visible
                        Kept = F.rtfEditBuffer.Text
                        ' The second Close is answered No, and the form closes.
                        If KeptOpen Then F.Close()
                    End Using
                Catch ex As Exception
                    Failure = ex
                End Try
                Answer.Stop()
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
        Assert.True(Worker.Join(60000))
        CSDS1.SeqFolder = SaveSeqFolder
        Assert.Null(Failure)
        Assert.True(Asked >= 1, "Save changes? was not asked")
        Assert.True(KeptOpen, "the window closed with the line not saved")
        Assert.Contains("Heads square thru 4", Kept)
    End Sub

    ' A sequence's lines are parsed and danced in turn: Trade swaps partners and turns them
    ' about, Trade again brings them home, and a line with a word the parser does not know is reported.
    <Fact> Public Sub ASequenceIsDancedLineByLineAndAnUnknownLineReported()
        Dim SaveParse As String = CSDS1.ParseFolder, SaveMdb As String = CSDS1.MdbFolder
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "seqexec-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        ' Both the list and the parse databases go in the new folder, and Finally restores both
        ' settings.
        CSDS1.ParseFolder = Folder : CSDS1.MdbFolder = Folder
        Try
            Csds2X.ListDatabase = New clsListDatabase
            Csds2X.ListDatabase.DatabaseOpen(0)
            MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
            Dim P As Integer = MASTERX.MasterGetNewPointer()
            Dim R As New DatabaseCsdsX.ListDbRecord
            R.Handle = 1175 : R.Text = "Trade" : R.LevelStr = LEVROUTX.LevelLeftJustify("MS") : R.CallType = "N" : R.NDancer = 8
            MASTERX.EditListDbMasterRec(P) = R
            MASTERX.MasterInsert(P)
            Csds2X.ListDatabase.UpdateFromEdit()
            MASTERX.MasterDeallocateSpace()
            PARSROUTX.ParseDatabaseOpen(0)
            Dim PR As New PARSROUTX.ParseRecord
            PR.Initialize()
            PR.Text = "TRADE" : PR.LenText = 5 : PR.HandleArray(1) = 1175 : PR.Unused = ""
            PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, PR)
            Dim Home As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8)
            ' Lines are 1-based with an empty slot 0; three lines are given.
            Dim Lines() As String = {"", "Trade", "Trade", "Xyzzy"}
            Dim H(20) As Short, N, FailLine As Integer, Err As String = ""
            Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
            ' N is 2 because the third line stops the run, and H(2) is Trade's handle.
            PINDSEQX.SeqTextExecute(Home, Lines, 3, H, N, States, FailLine, Err, False)
            Assert.Equal(2, N) : Assert.Equal(1175S, H(2))
            ' Dancer 1 stands where his partner stood, facing out; after the second Trade all are home.
            Assert.Equal(Home.X(2), States(1).X(1)) : Assert.Equal(Home.Y(2), States(1).Y(1))
            Assert.Equal(CShort((Home.Facing(1) + 2) Mod 4), States(1).Facing(1))
            For I As Integer = 1 To 8
                Assert.Equal(Home.X(I), States(2).X(I)) : Assert.Equal(Home.Y(I), States(2).Y(I)) : Assert.Equal(Home.Facing(I), States(2).Facing(I))
            Next I
            ' The failing line is reported by its number, with the unknown word in upper case.
            Assert.Equal(3, FailLine)
            Assert.Equal("Line 3 not understood: XYZZY", Err)
        Finally
            PARSROUTX.ParseDatabaseClose()
            CSDS1.ParseFolder = SaveParse : CSDS1.MdbFolder = SaveMdb
        End Try
    End Sub

    ' A new progressive square draws each of its rows x columns of sets, and its processed
    ' text (RTF with the colour table of SEQLINE1X) is read by the text box.
    <Fact> Public Sub AProgressiveSquareIsDrawnInEachOfItsSets()
        Dim Drawn As New List(Of Boolean)
        Dim Processed As String = ""
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    Using F As New frmSpecialtySquares
                        F.PassedSeqType = DatabaseCsdsX.SEQ_TYPE_PROGRESSIVE
                        F.Show()
                        System.Windows.Forms.Application.DoEvents()
                        ' ProgPicture is a private 2-D array with one picture box per set, read by
                        ' reflection. Its indexes start at 1, so row and column 0 are skipped.
                        Dim Pics = CType(GetType(frmSpecialtySquares).GetField("ProgPicture", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F), PictureBox(,))
                        For I As Integer = 1 To Pics.GetUpperBound(0)
                            For J As Integer = 1 To Pics.GetUpperBound(1)
                                Drawn.Add(Pics(I, J).Image IsNot Nothing)
                            Next J
                        Next I
                        ' Text gives the plain text of the RTF, which must be only the heading.
                        Processed = F.rtfProcessed.Text
                        F.Hide()
                    End Using
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
        Assert.True(Worker.Join(60000))
        Assert.Null(Failure)
        Assert.Equal("(Progressive Squares)", Processed.Trim)
        Assert.NotEmpty(Drawn)
        ' Every set's picture box has an image.
        Assert.DoesNotContain(False, Drawn)
    End Sub
End Class
