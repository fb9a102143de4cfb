Imports System.Windows.Forms
Imports csds2

' What the job test classes share: a new data folder for each test, RunJob (a job on an STA thread
' whose windows are answered by a timer) and the helpers that answer or make things for the jobs.
Public MustInherit Class JobTestBase
    Implements IDisposable

    Protected ReadOnly Folder As String
    ' Shown keeps each closed window's caption too (WithCaption); frmMain is left open (LeaveMain).
    Private ReadOnly WithCaption, LeaveMain As Boolean

    Protected Sub New(ByVal Prefix As String, Optional ByVal WithCaption As Boolean = False, Optional ByVal LeaveMain As Boolean = False)
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), Prefix & "-" & Guid.NewGuid().ToString("N"))
        Me.WithCaption = WithCaption : Me.LeaveMain = LeaveMain
        IO.Directory.CreateDirectory(Folder)
        CSDS1.SnapshotFolder = Folder : CSDS1.ParseFolder = Folder : CSDS1.GetoutFolder = Folder
        CSDS1.MdbFolder = Folder : CSDS1.AbbrevFolder = Folder : CSDS1.SeqFolder = Folder
        CSDS1.DanceFolder = Folder : CSDS1.OutputFolder = Folder : CSDS1.PermuteFolder = Folder
        AppDataFolderX.AppDataFolder = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    ' The texts of the windows RunJob closed.
    Protected ReadOnly Shown As New List(Of String)

    ' The databases open before the job (as the program's start leaves them), and closed after it:
    ' CloseDatabases when the job returned, AfterJob in any case.
    Protected Overridable Sub OpenDatabases()
        Csds2X.ListDatabase = New clsListDatabase
        Csds2X.ListDatabase.DatabaseOpen(0)
    End Sub

    Protected Overridable Sub CloseDatabases()
    End Sub

    Protected Overridable Sub AfterJob()
    End Sub

    ' Runs Job on an STA thread whose timer gives each window to Answer (True when it handled it;
    ' in-progress windows are left alone); any other window is closed. The closed names are returned.
    Protected Function RunJob(ByVal Job As Action, ByVal Answer As Func(Of Form, Boolean)) As List(Of String)
        Dim Closed As New List(Of String)
        Shown.Clear()
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Dim Watch As New Timer With {.Interval = 150}
                AddHandler Watch.Tick, Sub()
                                           For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               If F.Name.StartsWith("frmInProgress") OrElse (LeaveMain AndAlso F.Name = "frmMain") OrElse Answer(F) Then Continue For
                                               Closed.Add(F.Name) : Shown.Add(If(WithCaption, F.Text & vbLf, "") & String.Join(vbLf, AllControls(F).Select(Function(C) C.Text)))
                                               F.Close()
                                           Next
                                       End Sub
                Watch.Start()
                Try
                    OpenDatabases()
                    Job()
                    CloseDatabases()
                Catch ex As Exception
                    Failure = ex
                End Try
                AfterJob()
                Watch.Stop()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(90000), "the job did not return")
        Assert.Null(Failure)
        Return Closed
    End Function

    Protected Shared Function AllControls(ByVal C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(X) {X}.Concat(AllControls(X)))
    End Function

    ' Answers an open or save file dialog with Pathname: typed as the file name, then Open/Save.
    Protected Shared Function AnswerFileDialog(ByVal F As Form, ByVal Pathname As String) As Boolean
        If Not F.GetType().FullName.StartsWith("System.Windows.Forms.CommonDialog") OrElse Not F.Visible Then Return False
        Dim Ctls = AllControls(F).ToList()
        Ctls.OfType(Of ComboBox).First(Function(C) C.GetType() Is GetType(ComboBox) AndAlso C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = Pathname
        F.BeginInvoke(New Action(Sub() Ctls.OfType(Of Button).First(Function(B) B.Text = "Open" OrElse B.Text = "Save").PerformClick()))
        Return True
    End Function

    ' Presses OK in the sequence database chooser once it is shown.
    Protected Shared Function AnswerSeqDbSelect(ByVal F As Form) As Boolean
        Return AnswerSeqDbSelect(F, Nothing)
    End Function

    ' Types Index (when given) into the sequence chooser and presses OK once it is shown.
    Protected Shared Function AnswerSeqDbSelect(ByVal F As Form, ByVal Index As String) As Boolean
        Dim S As frmSeqSelectDb = TryCast(F, frmSeqSelectDb)
        If S Is Nothing OrElse Not S.Visible Then Return S IsNot Nothing
        S.BeginInvoke(New Action(Sub()
                                     If Index IsNot Nothing Then S.txtIndex.Text = Index
                                     S.cmdOK.PerformClick()
                                 End Sub))
        Return True
    End Function

    ' A snapshot record (as ADDREC2X makes one): the call Handle takes each dancer of Bef to its
    ' place (same couple and sex) in Aft.
    Protected Shared Function SnapRecord(ByVal Handle As Short, ByVal Bef As DatabaseCsdsX.StateDataRecord, ByVal Aft As DatabaseCsdsX.StateDataRecord) As DatabaseCsdsX.SnapshotRecord
        Dim SD As New DatabaseCsdsX.SnapDataRecord
        SD.Initialize()
        XYZTOXYZX.StateDataToSnapData(Bef, SD)
        For J As Integer = 1 To Bef.NDancer
            For K As Integer = 1 To Aft.NDancer
                If Aft.Couple(K) <> Bef.Couple(J) OrElse Aft.Sex(K) <> Bef.Sex(J) Then Continue For
                SD.AftX(J) = Aft.X(K) : SD.AftY(J) = Aft.Y(K) : SD.AftFacing(J) = Aft.Facing(K) : SD.AftActive(J) = True
            Next K
        Next J
        Dim R As New DatabaseCsdsX.SnapshotRecord
        R.Initialize()
        R.Version = -510S : R.UnusedOne = "" : R.Tag = "" : R.TLM = ""
        XYZTOXYZX.SnapRecInsertFields(R, SD)
        XYZTOXYZX.SnapRecInsertHandleList(R, 1, New Short() {0, Handle})
        Return R
    End Function

    ' Calls in the list database, as its editor adds them: handle, name and level.
    Protected Shared Sub AddListCalls(ByVal ParamArray Calls() As Tuple(Of Short, String, String))
        MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
        For Each C In Calls
            Dim P As Integer = MASTERX.MasterGetNewPointer()
            Dim L As New DatabaseCsdsX.ListDbRecord
            L.Handle = C.Item1 : L.Text = C.Item2 : L.LevelStr = LEVROUTX.LevelLeftJustify(C.Item3) : L.CallType = "N" : L.NDancer = 8
            MASTERX.EditListDbMasterRec(P) = L
            MASTERX.MasterInsert(P)
        Next
        Csds2X.ListDatabase.UpdateFromEdit()
        MASTERX.MasterDeallocateSpace()
    End Sub

    ' The names (in capitals) of calls (handle, name) added to the open parse database.
    Protected Shared Sub AddParseCalls(ByVal ParamArray Calls() As Tuple(Of Short, String))
        For Each C In Calls
            Dim R As New PARSROUTX.ParseRecord
            R.Initialize()
            R.Text = C.Item2.ToUpper : R.LenText = CShort(C.Item2.Length) : R.Unused = "" : R.HandleArray(1) = C.Item1
            PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, R)
        Next
    End Sub

    ' In the open snapshot database: swing thru (1121) from the squared set to the lines of perm
    ' 134545743, allemande left (1429) from there back to the squared set.
    Protected Shared Sub WriteSnapshots()
        ' The formation table, as the getin/getout windows set it up.
        SqdbDisplayRecordX.SqdbFormationInit()
        Dim Er As Boolean
        Dim Sq As DatabaseCsdsX.StateDataRecord = StateDataRoutinesX.StateDataSquareUp(8, 0, False, False, 0)
        Dim Lines As DatabaseCsdsX.StateDataRecord = PERM2SQPX.PermNumberToStateData(134545743, Er)
        SnapDbRout.SnapshotRecordWrite(2, SnapRecord(1121, Sq, Lines), 0)
        SnapDbRout.SnapshotRecordWrite(3, SnapRecord(1429, Lines, Sq), 0)
        SnapDbRout.SnapshotDatabaseNRec4 = 3
    End Sub

    ' New lists of the sequence databases and the print list of this folder (its file a file
    ' number of the thread that runs the job).
    Protected Shared Sub OpenSeqLists()
        Csds2X.SeqDatabaseList = New clsSeqDatabaseList
        Csds2X.SeqPrintList = New clsPrintList
        Csds2X.SeqPrintList.Init(32)
        Csds2X.SeqPrintList.OpenIt(IO.Path.Combine(CSDS1.SeqFolder, "PrintList.dat"))
    End Sub

    ' A sequence database Name holding one sequence a text (each put in the print list).
    Protected Shared Sub AddSeqDatabase(ByVal Name As String, ByVal ParamArray Texts() As String)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SeqDbRoutX.SeqDatabaseCreate2(Name.ToLower, "Test sequences", Ier, 1)
        Assert.Equal(SeqIoRoutX.EnumSeqIoError.SUCCESS, Ier)
        Csds2X.SeqDatabaseList.Refresh()
        For Each Text As String In Texts
            Dim SeqIndex As Integer
            Dim ErrorFlag As Boolean
            SEQEDITX.SeqEditCreateNewSequence(Name, SeqIndex, ErrorFlag)
            Assert.False(ErrorFlag)
            Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(Name, SeqIndex, 1, Ier)
            SeqRecordRoutX.SeqRecordInsertText(R, Text)
            SeqIoRoutX.SeqDbDataRecPut(Name, SeqIndex, R)
        Next
    End Sub
End Class
