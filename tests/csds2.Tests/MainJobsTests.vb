Imports System.Windows.Forms
Imports csds2

' The main window's System, Help, List, Dance and Date jobs, each run from frmMain's menu (or the
' routine it calls) behind the licence check on a new data folder, set up by the start's own steps
' (CSDSINITX), with its windows answered by a timer. MainJobsBase holds what both classes share.
Public MustInherit Class MainJobsBase
    Implements IDisposable

    Protected ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mainjobs-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    ' What CsdsInit does once the user key is accepted: folders, databases, settings, histories.
    Protected Sub StartBehindTheLicenceCheck()
        AppDataFolderX.AppDataFolder = Folder & "\"
        Dim Init As Type = GetType(CSDSINITX)
        For Each StepName As String In {"MeFoldersInit", "MeDatabasesOpen", "", "MeHistoriesInit", "MeSettingsRead"}
            If StepName = "" Then IniFileX.CsdsRegistryRead() : Continue For
            Init.GetMethod(StepName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
        Next
    End Sub

    ' Runs Job on an STA thread behind the start; a timer gives each window to Answer (True when it
    ' handled it) and closes any other. Windows the job left open are waited for. The names of the
    ' closed windows are returned; no failure may have reached the error log.
    Friend Function RunJob(ByVal Job As Action(Of frmMain), ByVal Answer As Func(Of Form, Boolean)) As List(Of String)
        Dim Closed As New List(Of String)
        Dim Closing As New HashSet(Of Form)
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Dim Watch As New Timer With {.Interval = 150}
                Dim Started As Boolean = False
                Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
                AddHandler Watch.Tick, Sub()
                                           For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               ' After 20 seconds every window is closed, so that a job left waiting fails.
                                               If TypeOf F Is frmMain OrElse F.Name.StartsWith("frmInProgress") OrElse Not F.Visible OrElse Closing.Contains(F) OrElse
                                                   (Started AndAlso Clock.ElapsedMilliseconds < 20000 AndAlso Answer(F)) Then Continue For
                                               ' Closed out of the tick: a question the close asks must not hold the timer.
                                               Closed.Add(F.Name) : Closing.Add(F)
                                               F.BeginInvoke(Sub()
                                                                 F.Close()
                                                                 Closing.Remove(F)
                                                             End Sub)
                                           Next
                                       End Sub
                Try
                    ' The start's own questions (an empty label table: update from the web?) are closed.
                    Watch.Start()
                    StartBehindTheLicenceCheck()
                    Closed.Clear()
                    Started = True
                    Job(csds2.My.MyProject.Forms.frmMain)
                    Dim Until As Date = Now.AddSeconds(30)
                    Do While Now < Until AndAlso Application.OpenForms.Cast(Of Form).Any(Function(F) Not TypeOf F Is frmMain AndAlso F.Visible)
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Loop
                Catch ex As Exception
                    Failure = ex
                End Try
                Watch.Stop()
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(120000), "the job did not return")
        Assert.Null(Failure)
        Dim LogPathname As String = SystemToolsX.ErrorLogPathname()
        Dim Log As String = If(IO.File.Exists(LogPathname), IO.File.ReadAllText(LogPathname), "")
        Assert.True(Log = "", Log)
        Return Closed
    End Function

    ' Runs Act out of the timer's tick, so that a window it opens does not hold the timer.
    Protected Shared Function Later(ByVal F As Form, ByVal Act As Action) As Boolean
        F.BeginInvoke(Act)
        Return True
    End Function

    ' The text a frmMyMsgBox shows (its RTF as plain text).
    Protected Shared Function Viewed(ByVal F As Form) As String
        Dim Message As String = CType(F, frmMyMsgBox).MessageStr
        If Not Message.StartsWith("{\rtf") Then Return Message
        Using R As New RichTextBox With {.Rtf = Message}
            Return R.Text
        End Using
    End Function

    Protected Shared Function AllControls(ByVal C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(X) {X}.Concat(AllControls(X)))
    End Function

    ' Answers an open file dialog with Pathname: typed as the file name, then Open.
    Protected Shared Function AnswerFileDialog(ByVal F As Form, ByVal Pathname As String) As Boolean
        If Not F.GetType().FullName.StartsWith("System.Windows.Forms.CommonDialog") Then Return False
        Dim Ctls = AllControls(F).ToList()
        Ctls.OfType(Of ComboBox).First(Function(C) C.GetType() Is GetType(ComboBox) AndAlso C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = Pathname
        Return Later(F, Sub() Ctls.OfType(Of Button).First(Function(B) B.Text = "Open").PerformClick())
    End Function

    ' A new sequence database QTEST, one sequence a text (on the thread that runs the job).
    Protected Shared Sub MakeSeqDatabase(ByVal ParamArray Texts() As String)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SeqDbRoutX.SeqDatabaseCreate2("qtest", "Test sequences", Ier, 1)
        Csds2X.SeqDatabaseList.Refresh()
        Dim SeqIndex As Integer, ErrorFlag As Boolean
        For Each Text As String In Texts
            SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
            Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
            SeqRecordRoutX.SeqRecordInsertText(R, Text)
            SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
        Next
    End Sub

    ' The dance view is given a second to load its pages, then closed; Viewed is its dance. It is
    ' not closed from a tick that runs inside its own code (a DoEvents of its first activation).
    Private ViewSeen As Diagnostics.Stopwatch
    Protected Function ViewShown(ByRef Viewed As String) As Boolean
        If ViewSeen Is Nothing Then ViewSeen = Diagnostics.Stopwatch.StartNew : Viewed = CSDS1.DvDanceName
        If New Diagnostics.StackTrace().GetFrames().Any(Function(Frame) InView(Frame.GetMethod().DeclaringType)) Then Return True
        Return ViewSeen.ElapsedMilliseconds < 1000
    End Function

    Private Shared Function InView(ByVal T As Type) As Boolean
        Return T IsNot Nothing AndAlso (T Is GetType(frmDanceView) OrElse InView(T.DeclaringType))
    End Function

    ' Swing Thru (20001, Plus) and Circulate (20002, Mainstream) in the list database, as its editor
    ' adds them.
    Protected Shared Sub AddCalls()
        MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
        For Each C In {Tuple.Create(20001S, "Swing Thru", "PL"), Tuple.Create(20002S, "Circulate", "MS")}
            Dim P As Integer = MASTERX.MasterGetNewPointer()
            MASTERX.EditListDbMasterRec(P) = New DatabaseCsdsX.ListDbRecord With {.Handle = C.Item1, .Text = C.Item2, .LevelStr = LEVROUTX.LevelLeftJustify(C.Item3), .CallType = "N", .NDancer = 8}
            MASTERX.MasterInsert(P)
        Next
        Csds2X.ListDatabase.UpdateFromEdit()
        MASTERX.MasterDeallocateSpace()
    End Sub

    ' A dance (CLUB) on disk, as a new dance is written.
    Protected Shared Sub MakeDance(ByVal Description As String, Optional ByVal Name As String = "CLUB")
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        DanceInfoRout.DanceInfoRecInit(Rec)
        Rec.DanceDescription = Description
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecWrite(Name, Rec, Ok)
        Assert.True(Ok)
    End Sub

    Protected Shared Function DanceDescription(ByVal Name As String) As String
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        Dim Ok As Boolean
        DanceInfoRout.DanceInfoRecRead(Name, Rec, Ok)
        Assert.True(Ok)
        Return Rec.DanceDescription.Trim
    End Function
End Class

' System, Help and List jobs.
Public Class MainJobsTests
    Inherits MainJobsBase

    ' System | Status: the report counts the sequence databases and their sequences.
    <Fact> Public Sub TheStatusReportCountsTheSequences()
        Dim Report As String = Nothing
        RunJob(Sub(Main)
                   MakeSeqDatabase("Heads square thru 4", "Sides lead right")
                   Main.mnuSystemStatus.PerformClick()
               End Sub,
            Function(F)
                If F.Text = "CSDS System Status" Then Report = Viewed(F)
                Return False
            End Function)
        Assert.Contains("1 sequence database containing 2 sequences", Report)
        Assert.Contains("Application data folder = " & Folder, Report)
    End Sub

    ' System | Change data folder: the folder dialog is shown even for a usable folder; Cancel,
    ' or OK on the same folder, leaves the program running on its folder.
    <Fact> Public Sub TheDataFolderDialogLeavesTheFolderOnCancelOrTheSameFolder()
        Dim Offered As New List(Of String)
        RunJob(Sub(Main)
                   RegistryX.RegistryWriteString(AppDataFolderX.REG_APP_DATA_FOLDER, Folder)
                   Main.ChangeApplicationDataFolderToolStripMenuItem.PerformClick()
                   Main.ChangeApplicationDataFolderToolStripMenuItem.PerformClick()
               End Sub,
            Function(F)
                Dim A As frmAppFolder = TryCast(F, frmAppFolder)
                If A Is Nothing OrElse A.txtFolder.Text = "" Then Return A IsNot Nothing
                Offered.Add(A.txtFolder.Text)
                Dim Button As Button = If(Offered.Count = 1, A.cmdCancel, A.cmdOK)
                Return Later(F, Sub() Button.PerformClick())
            End Function)
        Assert.Equal(New String() {Folder, Folder}, Offered.ToArray)
        Assert.Equal(Folder, AppDataFolderX.AppDataFolder.TrimEnd("\"c))
        Assert.Equal(Folder, RegistryX.RegistryReadString(AppDataFolderX.REG_APP_DATA_FOLDER, ""))
        Assert.NotNull(Csds2X.DatesDatabase) ' the program did not end
    End Sub

    ' System | Run from portable drive: the choice is kept and taken back by a second click.
    <Fact> Public Sub RunFromPortableDriveIsToggledAndKept()
        Dim States As New List(Of Boolean)
        RunJob(Sub(Main)
                   For I As Integer = 1 To 2
                       Main.mnuRunFromPortableDrive.PerformClick()
                       States.Add(CSDS1.RunFromPortableDriveFlag)
                       States.Add(RegistryX.RegistryReadBoolean("RunFromPortableDriveFlag", Not CSDS1.RunFromPortableDriveFlag))
                       States.Add(Main.mnuRunFromPortableDrive.Checked)
                   Next
               End Sub, Function(F) False)
        Assert.Equal(New Boolean() {True, True, True, False, False, False}, States.ToArray)
    End Sub

    ' System | Exit (the main window's closing runs CsdsTerm): the settings are written, the
    ' temporary files deleted and the databases let go.
    <Fact> Public Sub ExitWritesTheSettingsAndDeletesTheTemporaryFiles()
        RegistryX.RegistryWriteString(CSDS1.REG_TEMP_FOLDER, Folder)
        Dim TempFile As String = IO.Path.Combine(Folder, "_temp_page.html")
        RunJob(Sub(Main)
                   IO.File.WriteAllText(TempFile, "")
                   CSDS1.DefaultDanceName = "CLUB"
                   CSDSTERMX.CsdsTerm()
               End Sub, Function(F) False)
        RegistryX.RegistryWriteString(CSDS1.REG_TEMP_FOLDER, IO.Path.GetTempPath)
        Assert.Equal("CLUB", RegistryX.RegistryReadString(IniFileX.REG_DEFAULT_DANCE_NAME, ""))
        Assert.False(IO.File.Exists(TempFile))
        Assert.Null(Csds2X.DatesDatabase)
        Assert.Null(HelpDatabaseX.HelpDatabase)
    End Sub

    ' System | Background picture: the picture chosen fills the main window and is kept;
    ' Clear takes it away.
    <Fact> Public Sub ABackgroundPictureIsShownKeptAndCleared()
        Dim Picture As String = IO.Path.Combine(Folder, "back.png")
        Using B As New Bitmap(5, 3)
            B.Save(Picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim Shown As Size, Kept As String = Nothing, Cleared As Boolean
        RunJob(Sub(Main)
                   Main.mnuBackgroundPicture.PerformClick()
                   Shown = Main.imageBackground.Image.Size
                   Kept = RegistryX.RegistryReadString(IniFileX.REG_MAIN_WINDOW_BACKGROUND, "")
                   Main.mnuClearBackgroundPicture.PerformClick()
                   Cleared = Main.imageBackground.Image Is Nothing AndAlso RegistryX.RegistryReadString(IniFileX.REG_MAIN_WINDOW_BACKGROUND, "?") = ""
               End Sub, Function(F) AnswerFileDialog(F, Picture))
        Assert.Equal(New Size(5, 3), Shown)
        Assert.Equal(Picture, Kept)
        Assert.True(Cleared)
    End Sub

    ' Help | FAQ: a user who is not the administrator reads an item, and may not edit it.
    <Fact> Public Sub TheFaqShowsAnItemToReadOnly()
        Dim Question As String = Nothing, Answer As String = Nothing, EditShown As Boolean = True
        RunJob(Sub(Main)
                   Dim Failed As Boolean
                   Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(CSDS1.MdbFolder, "faq.mdb"), Failed)
                   Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(Dbs, "FaqDb", Failed, 0)
                   Rs.AddNew()
                   DatabaseRoutX.RsUpdate_Int32(Rs, "RecordId", 3)
                   DatabaseRoutX.RsUpdate_Text(Rs, "ShortTitle", "Tip timer")
                   DatabaseRoutX.RsUpdate_Text(Rs, "Question", EncodeDecode.EncodeString("How is the tip timer set?", clsFaqDatabase.FAQ_DB_PASSWORD))
                   DatabaseRoutX.RsUpdate_Text(Rs, "Answer", EncodeDecode.EncodeString("In Preferences.", clsFaqDatabase.FAQ_DB_PASSWORD))
                   Rs.Update()
                   DatabaseRout2X.RecordsetClose(Rs)
                   DatabaseRout2X.MdbDatabaseClose(Dbs)
                   Main.mnuFaqDatabase.PerformClick()
               End Sub,
            Function(F)
                Dim V As frmFaqDatabaseView = TryCast(F, frmFaqDatabaseView)
                If V Is Nothing Then Return False
                If V.txtAnswer.Text = "" Then Return True
                Question = V.txtQuestion.Text : Answer = V.txtAnswer.Text : EditShown = V.cmdSave.Visible
                Return False
            End Function)
        Assert.Equal("How is the tip timer set?", Question)
        Assert.Equal("In Preferences.", Answer)
        Assert.False(EditShown)
    End Sub

    ' Help | Error log: the reports are shown, and Clear (Yes) empties the log.
    <Fact> Public Sub TheErrorLogIsShownAndCleared()
        Dim Shown As String = Nothing
        Dim Done As New HashSet(Of Form)
        RunJob(Sub(Main)
                   SystemToolsX.ErrorLogAppend("first report")
                   Main.mnuErrorLogViewer.PerformClick()
               End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                If F.Text.StartsWith("Error Log - ") Then
                    Dim Txt As TextBox = AllControls(F).OfType(Of TextBox).Single
                    If Shown IsNot Nothing Then Return Txt.Text <> "" ' closed once cleared
                    Shown = Txt.Text
                    Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text = "Clear").PerformClick())
                ElseIf TypeOf F Is frmMyMsgBox2 Then ' "Clear the error log?"
                    Done.Add(F)
                    Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Yes").PerformClick())
                End If
                Return False
            End Function)
        Assert.Contains("first report", Shown)
    End Sub

    ' Help | About: the version and the licensee.
    <Fact> Public Sub TheAboutBoxNamesTheVersionAndTheLicensee()
        Dim Revision As String = Nothing, Licence As String = Nothing
        RunJob(Sub(Main) Main.mnuHelpAbout.PerformClick(),
            Function(F)
                If TypeOf F Is frmAbout Then Revision = CType(F, frmAbout).lblRevision.Text : Licence = CType(F, frmAbout).lblLicense.Text
                Return False
            End Function)
        Assert.StartsWith(" Version " & Misc.ProgramVersion(0), Revision)
        Assert.StartsWith(" Licensed to ", Licence)
    End Sub

    ' Other | <Def2>: the Def2 table in a grid, the call name without its markup and the handles
    ' that are set.
    <Fact> Public Sub TheDef2TableIsListed()
        Dim Row As String = Nothing
        RunJob(Sub(Main)
                   Dim Cc As New clsEllavanChestDatabase
                   Cc.MyDispose()
                   Dim Failed As Boolean
                   Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(CSDS1.MdbFolder, "EllavanChest.mdb"), Failed)
                   DatabaseRout2X.SqlExecute(Dbs, "INSERT INTO Def2Table (Def2Id, CallName, Handle1, Handle2, Handle3) VALUES (3, '<b>Swing &amp; Thru</b>', 512, 0, 7)", 0)
                   DatabaseRout2X.MdbDatabaseClose(Dbs)
                   Main.mnuDef2.PerformClick()
               End Sub,
            Function(F)
                Dim D As frmDef2 = TryCast(F, frmDef2)
                If D Is Nothing Then Return False
                If D.GridView1.RowCount = 0 Then Return True
                Row = D.GridView1.GetRowCellValue(0, "CallName").ToString & "|" & D.GridView1.GetRowCellValue(0, "HandleList").ToString
                Return False
            End Function)
        Assert.Equal("Swing & Thru|512,7", Row)
    End Sub

    ' Other | Definition database: a definition entered and saved is kept, and the database the
    ' start opened stays open after the window closes.
    <Fact> Public Sub ADefinitionEnteredIsKept()
        Dim Saved As Boolean
        RunJob(Sub(Main) Main.mnuDefDatabase.PerformClick(),
            Function(F)
                Dim D As frmDefinitionDatabase = TryCast(F, frmDefinitionDatabase)
                If D Is Nothing Then Return False
                If Saved Then Return D.ListView1.Items.Count = 0 ' closed once listed
                Saved = True
                D.txtCallName.Text = "Swing Thru" : D.txtHandle.Text = "512" : D.txtText.Text = "Turn half by the right."
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(D.comboSource, DefinitionDatabaseCsdsX.EnumDefSource.CALLERLAB)
                Return Later(F, Sub() D.cmdSave.PerformClick())
            End Function)
        Dim All As List(Of DefinitionDatabaseCsdsX.DefinitionRecord) = Csds2X.DefinitionDatabase.GetAllRecords()
        Assert.Single(All)
        Assert.Equal("Swing Thru", All(0).CleanCallName)
        Assert.Equal("Turn half by the right.", All(0).Text)
        Assert.True(Csds2X.DefinitionDatabase.CallerlabDefExistsForHandle(512))
    End Sub

    ' Other | Contra calls database: a call added in its editor is kept (abbreviation in
    ' capitals) and read back by the next start.
    <Fact> Public Sub AContraCallAddedIsKept()
        Dim NewClicked As Boolean
        RunJob(Sub(Main) Main.mnuContraCallsDatabase.PerformClick(),
            Function(F)
                If TypeOf F Is frmContraCallsDatabase Then
                    Dim D As frmContraCallsDatabase = CType(F, frmContraCallsDatabase)
                    If NewClicked Then Return D.ListView1.Items.Count = 0 ' closed once listed
                    NewClicked = True
                    Return Later(F, Sub() D.cmdNew.PerformClick())
                ElseIf TypeOf F Is frmContraCallsEdit Then
                    Dim E As frmContraCallsEdit = CType(F, frmContraCallsEdit)
                    If E.txtAbbreviation.Text = "bs" Then Return True
                    E.txtAbbreviation.Text = "bs" : E.txtDisplayText.Text = "Balance and swing"
                    E.txtExecutionText.Text = "balance, swing" : E.txtNumberOfBeats.Text = "16"
                    Return Later(F, Sub() E.cmdOK.PerformClick())
                End If
                Return False
            End Function)
        Dim Again As New clsContraCallsDatabase
        Again.Init()
        Assert.Equal(1, Again.NItem)
        Dim R As clsContraCallsDatabase.ContraCallsRecord = Again.IndexToData(1)
        Assert.Equal("BS", R.Abbreviation)
        Assert.Equal("Balance and swing", R.DisplayText)
        Assert.Equal(16, R.NumberOfBeats)
        Again.MyDispose()
    End Sub

    ' List | Manager: a new list is named, its calls chosen in the simplified editor, and it is
    ' selected as the default list.
    <Fact> Public Sub AListMadeInTheManagerKeepsTheCallsChosen()
        Dim NewClicked As Boolean
        Dim Done As New HashSet(Of Form)
        Dim Selected As String = Nothing
        RunJob(Sub(Main)
                   AddCalls()
                   Selected = LISTROUTX.ListSelect(2S) ' as mnuListManager runs it, with its result
               End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmListManager
                        Dim M As frmListManager = CType(F, frmListManager)
                        If Not NewClicked Then NewClicked = True : Return Later(F, Sub() M.cmdNew.PerformClick())
                        If M.List1.SelectedItem IsNot Nothing AndAlso M.List1.SelectedItem.ToString = "Plus" Then Done.Add(F) : Return Later(F, Sub() M.cmdSelect.PerformClick())
                        Return True
                    Case TypeOf F Is frmEditTextTwo
                        Done.Add(F)
                        Dim T As frmEditTextTwo = CType(F, frmEditTextTwo)
                        T.txtOne.Text = "Plus" : T.txtTwo.Text = "my plus"
                        Return Later(F, Sub() T.cmdOK.PerformClick())
                    Case F.Text = "Select List Editor"
                        Done.Add(F)
                        Return Later(F, Sub() F.Controls.OfType(Of Button).First(Function(B) B.Text.StartsWith("Simplified")).PerformClick())
                    Case TypeOf F Is frmListEditSimplified
                        Done.Add(F)
                        Dim E As frmListEditSimplified = CType(F, frmListEditSimplified)
                        For I As Integer = 0 To E.CheckedListBox1.Items.Count - 1
                            E.CheckedListBox1.SetItemChecked(I, E.CheckedListBox1.Items(I).ToString.StartsWith("Circulate"))
                        Next
                        Return Later(F, Sub() E.cmdOK.PerformClick())
                End Select
                Return False
            End Function)
        Assert.Equal("Plus", Selected)
        Assert.Equal("Plus -- my plus", Csds2X.ListDatabase.ListNameAndDescription("Plus"))
        Dim UseCount() As Short = Csds2X.ListDatabase.UseCountArrayGet("Plus")
        Assert.True(UseCount(20002) < DatabaseCsdsX.USE_COUNT_THRESHOLD) ' Circulate in the list
        Assert.True(UseCount(20001) >= DatabaseCsdsX.USE_COUNT_THRESHOLD) ' Swing Thru left out
        Assert.Equal("Plus", LISTROUTX.ListDefaultNameGet())
    End Sub

    ' List | Edit list database: calls added one after another (the grid scrolled by then) and
    ' saved on close (Yes) are in the list database.
    <Fact> Public Sub CallsAddedInTheListDatabaseEditorAreSaved()
        Dim Calls As New Queue(Of String)({"Square Thru", "Swing Thru", "Boys Run", "Bend the Line", "Allemande Left", "Heads", "Spin Chain Thru"})
        RunJob(Sub(Main) Main.mnuListDatabaseEdit.PerformClick(),
            Function(F)
                Dim E As frmListDatabaseEdit = TryCast(F, frmListDatabaseEdit)
                If E IsNot Nothing Then
                    If Not E.Enabled OrElse Calls.Count = 0 Then Return E.GroupBoxEdit.Visible ' all saved: closed
                    If Not E.GroupBoxEdit.Visible Then Return Later(F, Sub() E.mnuAdd.PerformClick())
                    E.txtEditText.Text = Calls.Dequeue()
                    Return Later(F, Sub() E.cmdSaveEdits.PerformClick())
                ElseIf TypeOf F Is frmMyMsgBox2 Then ' "Save changes to list database?"
                    Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Yes").PerformClick())
                End If
                Return False
            End Function)
        Assert.Equal(7, Csds2X.ListDatabase.NRec)
        Assert.Equal("Allemande Left", DatabaseCsdsX.MasterListData(1).Text)
        Assert.Equal("Swing Thru", Csds2X.ListDatabase.HandleToCallName(20001))
        Assert.Equal(20006S, Csds2X.ListDatabase.LastUserHandle)
    End Sub

    ' List | Dump list database: every call, in name order, with its level and handle.
    <Fact> Public Sub TheListDatabaseDumpListsEveryCall()
        Dim Dump As String = Nothing
        RunJob(Sub(Main)
                   AddCalls()
                   Main.mnuListDatabaseDump.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmMyMsgBox Then Dump = Viewed(F)
                Return False
            End Function)
        Dim Lines() As String = Dump.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, Lines.Length)
        Assert.StartsWith("Circulate ", Lines(0))
        Assert.Contains(" MS ", Lines(0))
        Assert.EndsWith("20002", Lines(0))
        Assert.StartsWith("Swing Thru ", Lines(1))
    End Sub

    ' List | All handles: each call of the list database with its handle.
    <Fact> Public Sub AllHandlesListsEachCallWithItsHandle()
        Dim Rows As New List(Of String)
        RunJob(Sub(Main)
                   AddCalls()
                   Main.AllHandlesInListDatabaseToolStripMenuItem.PerformClick()
               End Sub,
            Function(F)
                Dim H As frmListHandles = TryCast(F, frmListHandles)
                If H Is Nothing Then Return False
                If H.GridView1.RowCount = 0 Then Return True
                For R As Integer = 0 To H.GridView1.RowCount - 1
                    Rows.Add(H.GridView1.GetRowCellValue(R, "Text").ToString & "=" & H.GridView1.GetRowCellValue(R, "ID").ToString)
                Next
                Return False
            End Function)
        Rows.Sort()
        Assert.Equal(New String() {"Circulate=20002", "Swing Thru=20001"}, Rows.ToArray)
    End Sub

    ' List | Change levels of calls: a call picked gets the level chosen, kept in the list
    ' database; the calls are offered again until Cancel.
    <Fact> Public Sub ACallGetsTheLevelChosen()
        ' Counted by window: a close asked for while a window still loads is not taken, and it is met again.
        Dim Offered As New HashSet(Of Form)
        RunJob(Sub(Main)
                   AddCalls()
                   Main.mnuLevelsChange.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmCollectionSelectItem Then
                    Dim C As frmCollectionSelectItem = CType(F, frmCollectionSelectItem)
                    If C.GridView1.RowCount = 0 OrElse C.SelectedFlag Then Return True
                    Offered.Add(C)
                    If Offered.Count > 1 Then Return False ' closed: Cancel
                    XtraGridRout1X.XtraGridSelectByFieldAndValue(C.GridControl1, "Text", "PL    Swing Thru", 1)
                    Return Later(F, Sub() C.cmdOK.PerformClick())
                ElseIf TypeOf F Is frmLevelSelect Then
                    Dim L As frmLevelSelect = CType(F, frmLevelSelect)
                    If L.ReturnValue = MsgBoxResult.Ok Then Return True
                    L.comboLevel.SelectedIndex = L.comboLevel.Items.Cast(Of Object).ToList.FindIndex(Function(I) I.ToString = "A1")
                    Return Later(F, Sub() L.cmdOK.PerformClick())
                End If
                Return False
            End Function)
        Assert.Equal(2, Offered.Count)
        Csds2X.ListDatabase.DatabaseClose()
        Csds2X.ListDatabase.DatabaseOpen(0)
        Assert.Equal(LEVROUTX.LevelIndexFromLevelStr("A1"), Csds2X.ListDatabase.HandleToLevelIndex(20001))
        Assert.Equal(LEVROUTX.LevelIndexFromLevelStr("MS"), Csds2X.ListDatabase.HandleToLevelIndex(20002))
    End Sub

    ' List | View level: the calls of the level chosen; the level is asked again until Cancel.
    <Fact> Public Sub AViewedLevelShowsItsCallsOnly()
        Dim Shown As String = Nothing, Asked As New HashSet(Of Form)
        RunJob(Sub(Main)
                   AddCalls()
                   Main.mnuListLevelView.PerformClick()
               End Sub,
            Function(F)
                Dim L As frmLevelSelect = TryCast(F, frmLevelSelect)
                If L IsNot Nothing Then
                    Asked.Add(L)
                    If Asked.Count > 1 Then Return False ' closed: Cancel
                    L.comboLevel.SelectedIndex = L.comboLevel.Items.Cast(Of Object).ToList.FindIndex(Function(I) I.ToString = "PL")
                    Return Later(F, Sub() L.cmdOK.PerformClick())
                End If
                If TypeOf F Is frmMyMsgBox Then Shown = Viewed(F)
                Return False
            End Function)
        Assert.Equal(2, Asked.Count)
        Assert.Contains("Swing Thru", Shown)
        Assert.DoesNotContain("Circulate", Shown)
    End Sub

    ' Help | Help database: the viewer opens on the contents, the pages by title.
    <Fact> Public Sub TheHelpDatabaseOpensOnItsContents()
        Dim Titles As String() = Nothing
        RunJob(Sub(Main)
                   Dim Failed As Boolean
                   Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(CSDS1.MdbFolder, "Help.mdb"), Failed)
                   Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(Dbs, "HelpDb", Failed, 0)
                   For Each P In {Tuple.Create(42, "Getting Started"), Tuple.Create(43, "About Dances")}
                       Rs.AddNew()
                       DatabaseRoutX.RsUpdate_Int32(Rs, "UniqueId", P.Item1)
                       DatabaseRoutX.RsUpdate_Int32(Rs, "ProgramId", CSDS1.CSDS_HELP_DATABASE_PROGRAM_ID)
                       DatabaseRoutX.RsUpdate_Int32(Rs, "DataType", HelpDatabaseX.HELP_DATATYPE_HTML)
                       DatabaseRoutX.RsUpdate_Text(Rs, "Title", P.Item2)
                       DatabaseRoutX.RsUpdate_Text(Rs, "DataBlob", EncodeDecode.EncodeString("<P>" & P.Item2 & "</P>", HelpDatabaseX.HelpDbPassword))
                       Rs.Update()
                   Next
                   DatabaseRout2X.RecordsetClose(Rs)
                   DatabaseRout2X.MdbDatabaseClose(Dbs)
                   Main.mnuHelpDatabase.PerformClick()
               End Sub,
            Function(F)
                Dim V As frmHelpDatabaseView = TryCast(F, frmHelpDatabaseView)
                If V Is Nothing Then Return False
                Dim Root As TreeNode = V.TreeView1.Nodes("html")
                If Root Is Nothing OrElse Root.Nodes.Count = 0 Then Return True
                Titles = Root.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).ToArray
                Return False
            End Function)
        Assert.Equal(New String() {"About Dances", "Getting Started"}, Titles)
    End Sub

    ' System | Status counts a sequence of a database with a long name once in the print list,
    ' also after the next start has read the list back from its file and the sequence is ticked
    ' "In print list" again.
    <Fact> Public Sub TheStatusReportCountsThePrintListOfALongDatabaseName()
        Dim Report As String = Nothing
        RunJob(Sub(Main)
                   Dim Ier As SeqIoRoutX.EnumSeqIoError
                   SeqDbRoutX.SeqDatabaseCreate2("mymainstream", "Test sequences", Ier, 1)
                   Csds2X.SeqDatabaseList.Refresh()
                   Dim SeqIndex As Integer, ErrorFlag As Boolean
                   For Each Text As String In {"Heads square thru 4", "Sides lead right"}
                       SEQEDITX.SeqEditCreateNewSequence("MYMAINSTREAM", SeqIndex, ErrorFlag)
                       Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("MYMAINSTREAM", SeqIndex, 1, Ier)
                       SeqRecordRoutX.SeqRecordInsertText(R, Text)
                       SeqIoRoutX.SeqDbDataRecPut("MYMAINSTREAM", SeqIndex, R)
                       SeqRout2X.SeqsInPrintListUpdate("MYMAINSTREAM", SeqIndex, True)
                   Next
                   Csds2X.SeqPrintList.CloseIt()
                   GetType(CSDSINITX).GetMethod("MeHistoriesInit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
                   SeqRout2X.SeqsInPrintListUpdate("MYMAINSTREAM", 2, True)
                   Main.mnuSystemStatus.PerformClick()
               End Sub,
            Function(F)
                If F.Text = "CSDS System Status" Then Report = Viewed(F)
                Return False
            End Function)
        Assert.Contains("1 sequence database containing 2 sequences", Report)
        Assert.Contains("2 sequences in print list.", Report)
    End Sub

    ' System | Run previous version offers the other programs of the program's folder by their
    ' file names, never the running program (CSDS2.EXE) itself; with none it says so.
    <Fact> Public Sub ThePreviousVersionsOfferedAreTheOtherProgramsOfTheFolder()
        Dim Offered As String() = {}
        Dim Said As String = ""
        RunJob(Sub(Main) Main.mnuRunPreviousVersion.PerformClick(),
            Function(F)
                Dim P As frmPreviousVersionSelect = TryCast(F, frmPreviousVersionSelect)
                If P Is Nothing Then
                    Said &= String.Join(" ", AllControls(F).Select(Function(C) C.Text)) & vbLf
                    Dim OK As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) B.Text = "OK")
                    Return F.Text = "Warning" AndAlso Later(F, Sub() OK.PerformClick())
                End If
                If P.GridControl1.DataSource Is Nothing Then Return True
                Offered = CType(P.GridControl1.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("File"))).OrderBy(Function(N) N).ToArray
                Return False
            End Function)
        Dim Others As String() = IO.Directory.GetFiles(NorleniaMisc.AppExeFolder(), "*.exe").Select(Function(P) IO.Path.GetFileName(P)) _
            .Where(Function(N) N.ToUpper <> "CSDS2.EXE").OrderBy(Function(N) N).ToArray
        Assert.Equal(Others, Offered)
        If Others.Length = 0 Then Assert.Contains("No previous versions found", Said)
    End Sub
End Class

' Dance and Date jobs; dance templates and the used sequences of a dance going to a date are in DanceTests.
Public Class DanceAndDateJobsTests
    Inherits MainJobsBase

    ' Dance | Call from screen: with no default dance the dance is picked, and opens in the
    ' dance view; it becomes the default and a recent dance.
    <Fact> Public Sub ADancePickedOpensInTheDanceView()
        Dim Viewed As String = Nothing
        RunJob(Sub(Main)
                   MakeDance("Club night")
                   CSDS1.DefaultDanceName = ""
                   Main.mnuDanceView.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmDanceSelect Then Return Later(F, Sub() CType(F, frmDanceSelect).cmdOK.PerformClick())
                If TypeOf F Is frmDanceView Then Return ViewShown(Viewed)
                Return False
            End Function)
        Assert.Equal("CLUB", Viewed)
        Assert.Equal("CLUB", CSDS1.DefaultDanceName)
        Assert.Equal("CLUB", Csds2X.DanceHistory.DanceNameFromIndex(1))
    End Sub

    ' In the dance view, Find by sequence ID adds QTEST-4, not yet in the dance, to frame F2; the
    ' frame that was active keeps its three sequences.
    <Fact> Public Sub ASequenceAddedByIdLeavesTheActiveFrameItsSequences()
        Dim Before As String = Nothing, Opened, FindClicked, MoveAnswered As Boolean
        Dim Done As New HashSet(Of Form)
        RunJob(Sub(Main)
                   MakeSeqDatabase("Heads square thru 4", "Sides square thru 4", "Heads lead right", "Sides lead right")
                   MakeDance("Club night")
                   Dim NAdded As Integer, Ok As Boolean, Rec As New DanceInfoRout.DanceInfoRecord
                   DanceFileRoutX.DanceSequenceAdd("CLUB", DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST, CSDS1.MOVETO_LAST, True, 3, New String() {"", "QTEST", "QTEST", "QTEST"}, New Integer() {0, 1, 2, 3}, NAdded)
                   DanceInfoRout.DanceInfoRecRead("CLUB", Rec, Ok)
                   Before = DanceRout3.FrameSeqListFromFrameIndex("CLUB", Rec, DanceInfoRout.DanceFrmRead("CLUB"), DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST)
                   CSDS1.DefaultDanceName = "CLUB"
                   Main.mnuDanceView.PerformClick()
                   Opened = True ' the view shown and first activated
               End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmDanceView
                        Dim V As frmDanceView = CType(F, frmDanceView)
                        If MoveAnswered Then Return V.Cursor Is Cursors.WaitCursor ' closed once moved
                        If FindClicked OrElse Not Opened OrElse Not V.mnuFindBySeqId.Enabled Then Return True
                        FindClicked = True
                        Return Later(F, Sub() V.mnuFindBySeqId.PerformClick())
                    Case TypeOf F Is frmSeqFindById
                        Done.Add(F)
                        Dim S As frmSeqFindById = CType(F, frmSeqFindById)
                        S.NumericUpDown1.Value = 4
                        Return Later(F, Sub() S.cmdOK.PerformClick())
                    Case TypeOf F Is frmMyMsgBox2 ' "QTEST-4 not found in dance. Add QTEST-4 to the dance?"
                        Done.Add(F)
                        Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Add to Dance").PerformClick())
                    Case TypeOf F Is frmDanceMoveSeq
                        Done.Add(F)
                        Dim M As frmDanceMoveSeq = CType(F, frmDanceMoveSeq)
                        M.listFrames.SelectedIndex = 1 : M.optTop.Checked = True
                        MoveAnswered = True
                        Return Later(F, Sub() M.cmdOK.PerformClick())
                End Select
                Return False
            End Function)
        Dim After As New DanceInfoRout.DanceInfoRecord, Read As Boolean
        DanceInfoRout.DanceInfoRecRead("CLUB", After, Read)
        Dim Frm() As DanceInfoRout.DanceFrameRecord = DanceInfoRout.DanceFrmRead("CLUB")
        Assert.StartsWith("QTEST", Before)
        Assert.Equal(Before, DanceRout3.FrameSeqListFromFrameIndex("CLUB", After, Frm, 0))
        Assert.Equal("QTEST" & vbCrLf & "   4", DanceRout3.FrameSeqListFromFrameIndex("CLUB", After, Frm, 1))
    End Sub

    ' In the dance view with the formation window on and no row highlighted, Next moves frame F1
    ' from QTEST-2 (a line that does not parse) to QTEST-1 (a remark only, danced from the squared
    ' set). Row highlighting is then turned on in the main window's preferences, and Enter
    ' highlights the first line of QTEST-1: the formation window shows its formation.
    <Fact> Public Sub AHighlightAfterANewSequenceShowsItsFormation()
        Dim Opened, Moved, PrefsClosed, Pressed As Boolean, Stage As Integer = 0
        Dim PanelShown, FormationShown As Boolean
        RunJob(Sub(Main)
                   MakeSeqDatabase("{Squared set}", "Xyzzy")
                   MakeDance("Club night")
                   Dim NAdded As Integer
                   DanceFileRoutX.DanceSequenceAdd("CLUB", DanceViewX.DV_FRAME_SEQ_UNUSED_FIRST, CSDS1.MOVETO_LAST, True, 2, New String() {"", "QTEST", "QTEST"}, New Integer() {0, 1, 2}, NAdded)
                   CSDS1.DefaultDanceName = "CLUB"
                   DanceViewX.DanceViewSettings.ShowFormationWindowFlag = True
                   Main.mnuDanceView.PerformClick()
                   Opened = True ' the view shown and first activated
               End Sub,
            Function(F)
                Select Case True
                    Case TypeOf F Is frmDanceView
                        Dim V As frmDanceView = CType(F, frmDanceView)
                        ' Each step waits until the formation window's update of the last has run.
                        If Not Opened OrElse V.TimerUpdatePict.Enabled Then Return True
                        Select Case Stage
                            Case 0
                                Stage = 1
                                Return Later(F, Sub()
                                                    V.mnuNext.PerformClick()
                                                    Moved = True
                                                End Sub)
                            Case 1
                                If Not Moved Then Return True
                                Stage = 2
                                Return Later(F, Sub()
                                                    csds2.My.MyProject.Forms.frmMain.mnuPreferences.PerformClick()
                                                    PrefsClosed = True
                                                End Sub)
                            Case 2
                                If Not PrefsClosed Then Return True
                                Stage = 3
                                Return Later(F, Sub()
                                                    GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, New Object() {New KeyEventArgs(Keys.Enter)})
                                                    Pressed = True
                                                End Sub)
                            Case 3
                                If Not Pressed Then Return True
                                PanelShown = V.PanelCurrentPosition.Visible
                                FormationShown = V.PictureDvcpAfter.Visible
                        End Select
                        Return False
                    Case TypeOf F Is frmPreferences
                        Dim P As frmPreferences = CType(F, frmPreferences)
                        If Not P.chkDanceViewShowFormationWindow.Checked Then Return True ' not yet filled
                        P.chkDanceViewHighlightRow.Checked = True
                        Return False ' closed: saved
                End Select
                Return False
            End Function)
        DanceViewX.DanceViewSettings.HighlightRowFlag = False
        DanceViewX.DanceViewSettings.ShowFormationWindowFlag = False
        DanceViewX.DanceViewRegistryWrite()
        Assert.True(PanelShown, "the formation window is hidden")
        Assert.True(FormationShown, "the formation window shows no formation")
    End Sub

    ' The results of the dance view's Find all (QTEST-1 and QTEST-2 hold "Swing thru"): with the
    ' preview pane hidden, Properties shows the row focused after the load, not the one selected then.
    <Fact> Public Sub TheFindAllResultsActOnTheFocusedRowWithThePreviewHidden()
        Dim Focused, PropsClicked As Boolean, Expected As String = Nothing, Props As String = Nothing
        RunJob(Sub(Main)
                   MakeSeqDatabase("Heads square thru 4" & vbCrLf & "Swing thru", "Sides square thru 4" & vbCrLf & "Swing thru")
                   RegistryX.RegistryWriteBoolean("DvfResultsShowPreview", False)
                   ' As frmDanceView.FindText shows what it found in frame F1.
                   Using R As New frmDanceViewFindResults With {.FormCaption = "Find All - Results", .PassedSaveId = -1, .StringToFind = "SWING THRU", .HandleToFind = -1}
                       R.AddData(2, {0, 0, 0}, {"", "QTEST", "QTEST"}, {0, 1, 2}, {0, 1, 2}, {0, 1, 2}, Enumerable.Repeat("F1", 38).ToArray)
                       R.ShowDialog()
                   End Using
               End Sub,
            Function(F)
                Select Case True
                    Case TypeOf F Is frmDanceViewFindResults
                        Dim R As frmDanceViewFindResults = CType(F, frmDanceViewFindResults)
                        If Props IsNot Nothing Then Return False ' closed once shown
                        Dim Field = Function(Name As String) CBool(GetType(frmDanceViewFindResults).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(R))
                        If R.GridView1.RowCount < 2 OrElse Field("ThisFormFtt") OrElse Field("LoadDataIpFlag") Then Return True ' loading
                        If Not Focused Then ' the other row, as a click on it focuses and selects it
                            Focused = True
                            Dim Other As Integer = If(R.GridView1.FocusedRowHandle = 0, 1, 0)
                            Expected = R.GridView1.GetRowCellValue(Other, "Sequence").ToString
                            R.GridView1.FocusedRowHandle = Other
                            Return True
                        End If
                        If R.TimerAfterNavigate.Enabled OrElse PropsClicked Then Return True
                        PropsClicked = True
                        Return Later(F, Sub() R.mnuFileProperties.PerformClick())
                    Case TypeOf F Is frmMyMsgBox2 AndAlso F.Text = "Sequence Properties"
                        Props = CType(F, frmMyMsgBox2).MsgStr
                End Select
                Return False
            End Function)
        RegistryX.RegistryWriteBoolean("DvfResultsShowPreview", True)
        Assert.StartsWith("QTEST-", Expected)
        Assert.StartsWith("Sequence " & Expected & vbCrLf, Props)
    End Sub

    ' Dance | Empty dance: the empty dance is made afresh and opens in the dance view.
    <Fact> Public Sub TheEmptyDanceOpensInTheDanceView()
        Dim Viewed As String = Nothing
        RunJob(Sub(Main) Main.mnuDanceViewEmpty.PerformClick(),
            Function(F)
                If TypeOf F Is frmDanceView Then Return ViewShown(Viewed)
                Return False
            End Function)
        Assert.Equal("DANCEMPT", Viewed)
        Assert.Equal("EMPTY Dance", DanceDescription("DANCEMPT"))
    End Sub

    ' Dance | New: the heading is entered, the dance is written and opens in the dance editor.
    <Fact> Public Sub ANewDanceIsWrittenAndOpensInTheEditor()
        Dim Edited As String = Nothing
        Dim Done As New HashSet(Of Form)
        Dim Closed = RunJob(Sub(Main) Main.mnuDanceNew.PerformClick(),
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmDanceNew
                        Done.Add(F)
                        Dim N As frmDanceNew = CType(F, frmDanceNew)
                        N.txtDanceName.Text = "CLUB" : N.txtDescription.Text = "Club night"
                        Return Later(F, Sub() N.cmdOK.PerformClick())
                    Case TypeOf F Is frmDanceEdit
                        Edited = CType(F, frmDanceEdit).DanceEditDanceName
                        Return CType(F, frmDanceEdit).txtDanceDescription.Text.Trim <> "Club night" ' closed once loaded
                End Select
                Return False
            End Function)
        Assert.Equal("CLUB", Edited)
        Assert.True(DanceSelectX.DanceExists("CLUB"))
        Assert.Equal("Club night", DanceDescription("CLUB"))
        Assert.Equal("CLUB", CSDS1.DefaultDanceName)
        Assert.DoesNotContain("frmMyMsgBox2", Closed)
    End Sub

    ' Dance | Edit: the dance is picked, its description changed, and the change saved on close.
    ' Frame F1 lists QTEST-1, which has a problem and a rating both left out: the report counts it
    ' once, as a problem.
    <Fact> Public Sub AnEditedDanceIsSavedOnClose()
        Dim Done As New HashSet(Of Form)
        Dim Report As String = Nothing
        Dim Closed = RunJob(Sub(Main)
                                MakeDance("Club night")
                                MakeSeqDatabase("Heads square thru 4")
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)
                                R.ProblemTypeMask = SeqProblem.SeqProblemFlagValue(1) : R.Rating = 3
                                SeqIoRoutX.SeqDbDataRecPut("QTEST", 1, R)
                                Main.mnuDanceEdit.PerformClick()
                            End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmDanceSelect
                        Done.Add(F)
                        Dim S As frmDanceSelect = CType(F, frmDanceSelect)
                        Return Later(F, Sub() S.cmdOK.PerformClick())
                    Case TypeOf F Is frmDanceEdit
                        Dim E As frmDanceEdit = CType(F, frmDanceEdit)
                        If E.txtDanceDescription.Text.Trim = "Saturday club night" Then Return False ' edited: closed
                        If E.txtDanceDescription.Text.Trim = "Club night" Then
                            E.txtDanceDescription.Text = "Saturday club night"
                            AllControls(E).First(Function(C) C.Name = "txtSequenceList0").Text = "QTEST" & vbCrLf & "   1"
                            CType(AllControls(E).First(Function(C) C.Name = "chkProblem0"), CheckBox).Checked = True
                            E.chkRating3.Checked = True
                        End If
                        Return True
                    Case TypeOf F Is frmDanceEditSaveChanges
                        Done.Add(F)
                        Return Later(F, Sub() CType(F, frmDanceEditSaveChanges).cmdSaveChanges.PerformClick())
                    Case F.Text.StartsWith("Dance saved - ")
                        Report = String.Join(vbLf, AllControls(F).Select(Function(C) C.Text))
                End Select
                Return False
            End Function)
        Assert.Equal("Saturday club night", DanceDescription("CLUB"))
        Assert.Contains("with problems:  1", Report)
        Assert.DoesNotContain("by rating", Report)
    End Sub

    ' The recent dances at the end of the Dance menu (those that still exist); one chosen opens
    ' in the dance view.
    <Fact> Public Sub ARecentDanceFromTheDanceMenuOpens()
        Dim Items As String() = Nothing, Viewed As String = Nothing
        RunJob(Sub(Main)
                   MakeDance("Club night")
                   MakeDance("Saturday", "SAT")
                   For Each Name As String In {"CLUB", "GONE", "SAT"}
                       Csds2X.DanceHistory.AddDanceName(Name)
                   Next
                   Main.mnuDance.PerformClick()
                   Items = Main.mnuDanceHistory.Skip(1).Where(Function(M) M.Available).Select(Function(M) M.Text).ToArray
                   Main.mnuDanceHistory.Skip(1).First(Function(M) M.Text.Contains("CLUB")).PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmDanceView Then Return ViewShown(Viewed)
                Return False
            End Function)
        Assert.Equal(2, Items.Length)
        Assert.Contains("SAT", Items(0))
        Assert.Contains("CLUB", Items(1))
        Assert.Equal("CLUB", Viewed)
    End Sub

    ' Date | Add: the new date keeps its group and location, and opens in the date editor.
    <Fact> Public Sub AnAddedDateKeepsItsGroupAndLocation()
        Dim Done As New HashSet(Of Form)
        Dim EditedId As Integer = -1
        Dim Closed = RunJob(Sub(Main) Main.mnuDatesAdd.PerformClick(),
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmDateNew
                        Done.Add(F)
                        Dim N As frmDateNew = CType(F, frmDateNew)
                        N.DateTimePicker1.Value = New Date(2026, 3, 7)
                        N.comboGroup.Text = "Squares" : N.comboLocation.Text = "Town hall"
                        Return Later(F, Sub() N.cmdOK.PerformClick())
                    Case TypeOf F Is frmDateEditItem
                        EditedId = CType(F, frmDateEditItem).DateId
                End Select
                Return False
            End Function)
        Assert.Contains("frmDateEditItem", Closed)
        Dim Ids() As Integer = Csds2X.DatesDatabase.GetDateIdArrayFromDate(New Date(2026, 3, 7))
        Assert.Equal(2, Ids.Length)
        Assert.Equal(Ids(1), EditedId)
        Dim D As Date, L As String = "", G As String = "", Got As Boolean
        Csds2X.DatesDatabase.ReadHeaderByDateId(Ids(1), D, L, G, Got)
        Assert.True(Got)
        Assert.Equal("Town hall", L)
        Assert.Equal("Squares", G)
    End Sub

    ' Date | Edit: the date is picked, sequences typed in and the location changed, and saved
    ' on close (Yes).
    <Fact> Public Sub AnEditedDateKeepsItsSequencesAfterSaving()
        Dim Done As New HashSet(Of Form)
        Dim Id As Integer = -1
        RunJob(Sub(Main)
                   Csds2X.DatesDatabase.AddDate2(New Date(2026, 2, 7), "School", "Squares", Id)
                   Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
                   Main.mnuDatesEdit.PerformClick()
               End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                Select Case True
                    Case TypeOf F Is frmDateSelect
                        Done.Add(F)
                        Dim S As frmDateSelect = CType(F, frmDateSelect)
                        S.ListView1.Items.Cast(Of ListViewItem).Single(Function(I) CInt(I.Tag) = Id).Selected = True
                        Return Later(F, Sub() S.cmdOK.PerformClick())
                    Case TypeOf F Is frmDateEditItem
                        Done.Add(F)
                        Dim E As frmDateEditItem = CType(F, frmDateEditItem)
                        E.RichTextBox1.Text = "PLUS" & vbCrLf & "   5,7-8"
                        E.comboLocation.SelectedItem = "School"
                        Return Later(F, Sub() F.Close())
                    Case TypeOf F Is frmMyMsgBox2
                        Done.Add(F)
                        Return Later(F, Sub() CType(F.AcceptButton, Button).PerformClick())
                End Select
                Return False
            End Function)
        Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing, N As Integer
        For Each SeqIndex As Integer In {5, 7, 8}
            Csds2X.DatesDatabase.GetInfoForSeq("PLUS", SeqIndex, Info, N, 0)
            Assert.Equal(1, N)
            Assert.Equal(Id, Info(1).Id)
            Assert.Equal("School", Info(1).Location)
        Next
        Csds2X.DatesDatabase.GetInfoForSeq("PLUS", 6, Info, N, 0)
        Assert.Equal(0, N)
    End Sub

    ' Date | Proofread sequences used: the sequences listed on the date picked are proofread
    ' (on a new data folder no call is known, so the one used is reported).
    <Fact> Public Sub TheSequencesOfADateAreProofread()
        Dim Reports As New List(Of String)
        RunJob(Sub(Main)
                   MakeSeqDatabase("Heads square thru 4", "Sides lead right")
                   Dim Id As Integer, Ok As Boolean
                   Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
                   Csds2X.DatesDatabase.AddSeqToDateId("QTEST", 2, Id, Ok)
                   Main.mnuProofDatesUsed.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmDateSelect Then Return Later(F, Sub() CType(F, frmDateSelect).cmdOK.PerformClick())
                If TypeOf F Is frmMyMsgBox Then Reports.Add(F.Text & vbLf & Viewed(F))
                Return False
            End Function)
        Dim Report As String = Reports.Single(Function(R) R.StartsWith("Proofreading Sequences used on"))
        Assert.Contains("1 processed, 0 good, 1 bad.", Report)
        Assert.Contains("QTEST-2" & vbCrLf & "Parse error on line 1", Report.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        Assert.DoesNotContain("QTEST-1", Report)
    End Sub

    ' Date | Clean up: a sequence database that no longer exists is taken off the dates; the
    ' sequences of one that exists stay.
    <Fact> Public Sub CleanUpRemovesADatabaseNotFoundFromTheDates()
        Dim Done As New HashSet(Of Form)
        RunJob(Sub(Main)
                   MakeSeqDatabase("Heads square thru 4")
                   Dim Id As Integer, Ok As Boolean
                   Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
                   Csds2X.DatesDatabase.AddSeqToDateId("QTEST", 1, Id, Ok)
                   Csds2X.DatesDatabase.AddSeqToDateId("GONE", 3, Id, Ok)
                   Main.mnuDatesCleanUp.PerformClick()
               End Sub,
            Function(F)
                If Done.Contains(F) Then Return True
                If TypeOf F Is frmDateCleanUp Then
                    Done.Add(F)
                    CType(F, frmDateCleanUp).chkRemoveNotFound.Checked = True
                    Return Later(F, Sub() CType(F, frmDateCleanUp).cmdOK.PerformClick())
                ElseIf TypeOf F Is frmMyMsgBox2 AndAlso Not Done.OfType(Of frmMyMsgBox2).Any Then ' "Sequences will be removed ... Continue?"
                    Done.Add(F)
                    Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "OK").PerformClick())
                End If
                Return False
            End Function)
        Dim Info() As clsDatesDatabase.DateInfoRecord = Nothing, N As Integer
        Csds2X.DatesDatabase.GetInfoForSeq("GONE", 3, Info, N, 0)
        Assert.Equal(0, N)
        Csds2X.DatesDatabase.GetInfoForSeq("QTEST", 1, Info, N, 0)
        Assert.Equal(1, N)
    End Sub

    ' Date | Group table: a group added there is offered for the dates.
    <Fact> Public Sub AGroupAddedToTheTableIsOffered()
        Dim NewClicked As Boolean
        RunJob(Sub(Main) Main.mnuDateGroupTable.PerformClick(),
            Function(F)
                If TypeOf F Is frmDatesSingleColumnTableModal Then
                    If NewClicked Then Return Not CType(F, frmDatesSingleColumnTableModal).ChangesMadeFlag
                    NewClicked = True
                    ' New  (Ctrl+N)
                    Return Later(F, Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, New Object() {New KeyEventArgs(Keys.Control Or Keys.N)}))
                ElseIf TypeOf F Is frmEditText Then
                    CType(F, frmEditText).Text1.Text = "Squares"
                    Return Later(F, Sub() CType(F, frmEditText).cmdOK.PerformClick())
                End If
                Return False
            End Function)
        Assert.Contains("Squares", Csds2X.DatesDatabase.GetGroupArray())
    End Sub

    ' Date | List dates for a year: only that year's dates are listed.
    <Fact> Public Sub TheDatesOfTheYearAskedForAreListed()
        Dim Listing As String = Nothing
        RunJob(Sub(Main)
                   Dim Id As Integer
                   Csds2X.DatesDatabase.AddDate2(New Date(2025, 5, 1), "Old hall", "Squares", Id)
                   Csds2X.DatesDatabase.AddDate2(New Date(2026, 3, 7), "Town hall", "Squares", Id)
                   Main.mnuDatesListSpecificYear.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmGetYear Then
                    CType(F, frmGetYear).UpDownYear.Value = 2026
                    Return Later(F, Sub() CType(F, frmGetYear).cmdOK.PerformClick())
                End If
                If TypeOf F Is frmMyMsgBox Then Listing = Viewed(F)
                Return False
            End Function)
        Assert.Contains("Town hall", Listing)
        Assert.DoesNotContain("Old hall", Listing)
    End Sub

    ' Dance | Dance music history: two items played in the music player with the dance open in the
    ' dance view are the dance's music history, and stand in Music | Composite history list with
    ' the dance's name.
    <Fact> Public Sub TheDanceMusicHistoryListsThePlaysOfTheDance()
        Dim Ids As New List(Of String), Rows As New List(Of String), Composite As New List(Of String)
        Dim Played As Boolean = False
        RunJob(Sub(Main)
                   MakeDance("Club night")
                   CSDS1.DefaultDanceName = "CLUB"
                   Main.mnuDanceView.PerformClick()
                   For Each Title As String In {"First Song", "Second Song"}
                       Dim Rec As DatabaseCsdsX.MusicRecord = Nothing, Ok As Boolean
                       MusicX.MusicInitializeMusicRec(Rec)
                       Rec.MusicPathname = MusicRulesTests.MakeMp3(Title) : Rec.Title = Title
                       Csds2X.MusicDatabase.AddNewItem(Rec, Ok, 0)
                       Dim Id As Integer = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(Rec.MusicPathname)
                       Ids.Add(CStr(Id))
                       MusicX.MusicPlayerLoad(MusicX.MUSIC_PLAYER_SHOW)
                       MusicX.MusicLoadFromUniqueId(Id, 0)
                       MusicX.MusicPlayerControl(MusicX.Mpc.PLAY)
                       Dim Until As Date = Now.AddSeconds(1.5)
                       Do While Now < Until
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                       MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
                   Next
                   Played = True
                   Main.DanceMusicHistoryToolStripMenuItem.PerformClick()
                   Main.mnuMusicCompositeHistoryList.PerformClick()
               End Sub,
            Function(F)
                If TypeOf F Is frmDanceView OrElse TypeOf F Is frmMusicPlayer Then Return Not Played
                Dim H As frmMusicDanceHistory = TryCast(F, frmMusicDanceHistory)
                Dim C As frmMusicCompositeHistory = TryCast(F, frmMusicCompositeHistory)
                Dim View As DevExpress.XtraGrid.Views.Grid.GridView = If(H IsNot Nothing, H.GridView1, If(C IsNot Nothing, C.GridView1, Nothing))
                If View Is Nothing Then Return False
                If View.RowCount = 0 Then Return True
                For R As Integer = 0 To View.RowCount - 1
                    Dim Id As String = View.GetRowCellValue(R, "MusicUniqueId").ToString
                    If H IsNot Nothing Then Rows.Add(Id) Else Composite.Add(Id & " " & View.GetRowCellValue(R, "DanceName").ToString)
                Next
                Return False
            End Function)
        Ids.Sort() : Rows.Sort() : Composite.Sort()
        Assert.Equal(2, DanceInfoRout.DanceMusicHistoryCount("CLUB"))
        Assert.Equal(Ids.ToArray, Rows.ToArray)
        Assert.Equal(Ids.Select(Function(Id) Id & " CLUB").ToArray, Composite.ToArray)
    End Sub

End Class
