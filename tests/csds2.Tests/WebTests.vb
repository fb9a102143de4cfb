Imports System.Windows.Forms
Imports csds2

' The web part against the stand-in server (stubs/WebServer/webserver.py, started here on a free
' loopback port with a new store): the web choreography auto update, web SQL, an upload
' and its download, and the error paths: licence file refused, server unreachable.
Public Class WebTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temporary folder, named with a GUID in "N" form (32 hex digits,
    ''' no hyphens), so runs never share files. Dispose deletes the whole folder recursively.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "webtest-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The server script is given this folder as its first argument. Tests control what it answers
    ''' by putting files under it, and they read back what it received (uploads land under
    ''' store/csds2).
    ''' </summary>
    Friend ReadOnly Store As String = IO.Path.Combine(Folder, "store")
    Friend ReadOnly Port As Integer
    Private ReadOnly Server As Process

    Public Sub New()
        ' Both folders exist before the server starts. Tests write the PIN file into admin2, and
        ' the upload tests read their results from csds2.
        IO.Directory.CreateDirectory(IO.Path.Combine(Store, "admin2"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Store, "csds2"))
        ' The program's database and HTML temp folders point into this instance's folder, so
        ' anything the code writes there is removed by Dispose.
        CSDS1.MdbFolder = Folder
        CSDS1.HtmlTempFolder = Folder
        ' A free port: the system's choice, or the one WEBTEST_PORT names (a run beside another's).
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(Val(Environment.GetEnvironmentVariable("WEBTEST_PORT"))))
        ' Binding port 0 lets the system pick a free port. When WEBTEST_PORT is unset, Val of the
        ' missing value gives 0. The listener is stopped at once so the script can bind the same
        ' port.
        L.Start()
        Port = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
        ' The script is searched for by walking up through parent folders, first from the test
        ' binary's folder and then from this source file's folder. Once Script is non-empty, the
        ' loop condition stops both walks.
        Dim Script As String = ""
        For Each Start As String In {AppDomain.CurrentDomain.BaseDirectory, IO.Path.GetDirectoryName(SourcePath())}
            Dim D As IO.DirectoryInfo = New IO.DirectoryInfo(Start)
            Do While D IsNot Nothing AndAlso Script.Length = 0
                If IO.File.Exists(IO.Path.Combine(D.FullName, "stubs", "WebServer", "webserver.py")) Then Script = IO.Path.Combine(D.FullName, "stubs", "WebServer", "webserver.py")
                D = D.Parent
            Loop
        Next Start
        ' Store and port are passed as the script's two arguments, with the store path quoted.
        ' Standard error is redirected so the constructor can show the script's own message if it
        ' dies while starting.
        Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & Script & """ """ & Store & """ " & Port) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' The server counts as ready once a TCP connection to its port succeeds. Attempts repeat
        ' every 100 ms for up to 10 seconds.
        Dim Until As Date = Now.AddSeconds(10)
        Do
            Try
                Using C As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException
                ' An exited process will never listen, so its error output is reported at once
                ' instead of waiting for the deadline. After the deadline, the last socket error
                ' is rethrown.
                If Server.HasExited Then Throw New Exception("stand-in server: " & Server.StandardError.ReadToEnd)
                If Now > Until Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
        ' With this value set to host:port, WebMiscRout.WebUrlMap rewrites web addresses to this
        ' server, as AddressesGoToTheStandInOnlyWhenItIsSet shows. An empty value turns the
        ' mapping off again.
        RegistryX.RegistryWriteString(WebMiscRout.REG_WEB_STAND_IN, "127.0.0.1:" & Port)
    End Sub

    ''' <summary>
    ''' CallerFilePath makes the compiler fill Path with the full path of this source file at the
    ''' call site, so callers pass no argument.
    ''' </summary>
    Private Shared Function SourcePath(<Runtime.CompilerServices.CallerFilePath> Optional ByVal Path As String = "") As String
        Return Path
    End Function

    ''' <summary>
    ''' The mapping is cleared first so that later code uses the real addresses. The server may
    ''' already have been killed (AnUnreachableServerIsReportedAsNoConnection does this), hence the
    ''' HasExited check. WaitForExit comes before the folder is deleted so that no running process
    ''' still uses the store.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RegistryX.RegistryWriteString(WebMiscRout.REG_WEB_STAND_IN, "")
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit()
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Forms and the database code are run on a single-threaded-apartment thread. Any exception is
    ''' caught there and reported through Assert.Null after the join. IsBackground keeps a worker
    ''' that hangs past the 60-second join from holding the test process open.
    ''' </summary>
    Private Shared Sub RunSta(ByVal Work As Action)
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(Sub()
                                               Try
                                                   Work()
                                               Catch ex As Exception
                                                   Failure = ex
                                               End Try
                                           End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        ' Join returns False if the worker is still running after 60000 ms, which fails the test
        ' with the message given.
        Assert.True(Worker.Join(60000), "the work did not return")
        Assert.Null(Failure)
    End Sub

    <Fact> Public Sub AddressesGoToTheStandInOnlyWhenItIsSet()
        Assert.Equal("http://127.0.0.1:" & Port & "/www.vendor.example/csds2/a.txt?x=1", WebMiscRout.WebUrlMap("https://www.vendor.example/csds2/a.txt?x=1"))
        RegistryX.RegistryWriteString(WebMiscRout.REG_WEB_STAND_IN, "")
        Assert.Equal("https://www.vendor.example/csds2/a.txt", WebMiscRout.WebUrlMap("https://www.vendor.example/csds2/a.txt"))
    End Sub

    <Fact> Public Sub AutoUpdateBringsAWebChoreoRecordIntoTheDatabase()
        IO.Directory.CreateDirectory(IO.Path.Combine(Store, "choreodb", "records"))
        ' A web choreography record in the layout the server serves: #BEGIN#, #NAME:value# header
        ' lines, #TEXT#, the body lines, and #END#, joined with LF. It is stored under
        ' choreodb/records and named by its record id.
        IO.File.WriteAllText(IO.Path.Combine(Store, "choreodb", "records", "3.txt"), String.Join(vbLf, {"#BEGIN#", "#RECORDID:3#", "#SUBMITTEDBY:7#",
            "#SEQTYPEIND:5#", "#LEVELIND:20#", "#MODDATETIME:2020-05-06 07:08:09#", "#CREATEDATETIME:2020-05-06 07:08:09#", "#TEXT#",
            "heads square thru four", "allemande left", "#END#"}) & vbLf)
        ' AutoUpdateFromWebBegin returns before the transfer ends, and UpdateIpFlag stays True
        ' until then. The loop pumps messages with DoEvents so that completion work queued to this
        ' thread can run, and it gives up after 30 seconds. Reading the record afterwards shows
        ' whether the update wrote it.
        RunSta(Sub()
                   Dim Db As New clsWebChoreoDatabase
                   Using Owner As New Form
                       Owner.Show()
                       Db.AutoUpdateFromWebBegin(Owner, False)
                       Dim Until As Date = Now.AddSeconds(30)
                       Do While Db.UpdateIpFlag AndAlso Now < Until
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                   End Using
                   Dim Rec As DatabaseCsdsX.ChoreoRecord = Db.GetRecByChoreoId(3)
                   ' The database is released before the asserts, so it is closed even when an
                   ' assertion then fails.
                   Db.MyDispose()
                   Assert.Equal(3, Rec.RecordId)
                   Assert.Contains("heads square thru four", Rec.Text)
                   Assert.Equal(7, Rec.SubmittedBy)
               End Sub)
    End Sub

    <Fact> Public Sub WebSqlIsAnsweredAndAWrongPinRefused()
        ' The server compares the PIN the client sends with this file's contents. SetPassword sets
        ' the PIN that the client sends.
        IO.File.WriteAllText(IO.Path.Combine(Store, "admin2", "pin.txt"), "2468")
        Dim Failed As Boolean
        Dim Result As String = ""
        WebExecSql.WebExecSql.SetPassword("2468")
        ' Failed and Result are outputs. A SELECT returns its rows in Result, which is why the
        ' value inserted below can be found there.
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "CREATE TABLE Ideas (Id INTEGER, Name TEXT)", Failed, Result, 3)
        Assert.False(Failed)
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "INSERT INTO Ideas VALUES (5, 'Spin chain thru')", Failed, Result, 3)
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "SELECT Name FROM Ideas WHERE Id = 5", Failed, Result, 3)
        Assert.False(Failed)
        Assert.Contains("Spin chain thru", Result)
        ' With a PIN that differs from pin.txt, the call is refused. Failed is set, and Result
        ' holds exactly "Incorrect password".
        WebExecSql.WebExecSql.SetPassword("1111")
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "SELECT Name FROM Ideas", Failed, Result, 3)
        Assert.True(Failed)
        Assert.Equal("Incorrect password", Result)
    End Sub

    <Fact> Public Sub AnUploadedFileCanBeDownloaded()
        ' The upload keeps the source's file name. The asserts after the worker ends show that the
        ' file arrives at store/csds2/SQPROOF.UPG, and that the download address for the same name
        ' returns the same five bytes to Dest.
        Dim Source As String = IO.Path.Combine(Folder, "SQPROOF.UPG")
        Dim Dest As String = IO.Path.Combine(Folder, "back.upg")
        IO.File.WriteAllBytes(Source, {1, 2, 3, 4, 5})
        RunSta(Sub()
                   Dim Ok As Boolean
                   ' The transfers report their end through the thread's synchronization context. Mono's
                   ' WinForms context posts to the first thread that made one (an earlier test's), so
                   ' this thread takes a plain one: the ends then come on pool threads.
                   WindowsFormsSynchronizationContext.AutoInstall = False
                   Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext)
                   Using Owner As New Form
                       Owner.Show()
                       ' Ok is an output of HttpUploadAndWait, which returns after the transfer
                       ' ends.
                       UploadRoutHttp.HttpUploadAndWait(Owner, "Upload", "https://www.ellavan.example/csdsupload/csds2upload.php", Source, "", Ok, 4)
                       Assert.True(Ok)
                       Dim Dl As New clsWebDownloadWithProgressBar
                       Dl.StartDownload("https://www.datafiles.example/csds2/SQPROOF.UPG", Dest, 1)
                       Assert.True(Dl.WaitForCompletion)
                   End Using
                   ' AutoInstall is set back so that later work on other threads gets the WinForms
                   ' context again. The plain context set above belongs only to this worker
                   ' thread, which ends here.
                   WindowsFormsSynchronizationContext.AutoInstall = True
               End Sub)
        Assert.Equal({1, 2, 3, 4, 5}, IO.File.ReadAllBytes(IO.Path.Combine(Store, "csds2", "SQPROOF.UPG")))
        Assert.Equal({1, 2, 3, 4, 5}, IO.File.ReadAllBytes(Dest))
    End Sub

    <Fact> Public Sub TheLicenceFileIsRefused()
        ' The file exists in the store, so any failure to fetch it comes from the server refusing
        ' it. The returned text carries the 403 status. The second fetch, through a different host
        ' and folder, is refused as well.
        IO.File.WriteAllText(IO.Path.Combine(Store, "csds2", "userinfo.mdb"), "x")
        Dim Failed As Boolean
        Dim Text As String = WebMiscRout.GetUrlContentsText("https://downloads.example/csdsupload/userinfo.mdb", Failed, 8)
        Assert.True(Failed)
        Assert.Contains("403", Text)
        WebMiscRout.GetUrlContentsText("https://www.datafiles.example/csds2/userinfo.mdb", Failed, 8)
        Assert.True(Failed)
    End Sub

    <Fact> Public Sub AnUnreachableServerIsReportedAsNoConnection()
        ' Once the server is killed, its port refuses connections. GotInternetConnection then
        ' reports False, and a fetch sets Failed. Dispose later finds HasExited True and skips the
        ' Kill.
        Server.Kill()
        Server.WaitForExit()
        Dim Failed As Boolean
        Assert.False(WebMiscRout.GotInternetConnection("WebTests", False))
        WebMiscRout.GetUrlContentsText("https://www.vendor.example/csds2/upgrade_info.txt", Failed, 8)
        Assert.True(Failed)
    End Sub

End Class

' The web jobs run from frmMain's menu behind the start (MainJobsBase), against the stand-in server
' WebTests starts: upgrading the program and the data files, the auto update, the web
' sequence databases, a database upload, the web choreography window, the web update.
Public Class WebJobsTests
    Inherits MainJobsBase
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds one instance of this class per test, so each test gets its own server, port,
    ''' store and temporary folder.
    ''' </summary>
    Private ReadOnly Web As New WebTests
    ''' <summary>
    ''' Holds the texts of the message windows collected by Told, in order of appearance. Many tests
    ''' assert that exactly one message appeared.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Implements IDisposable.Dispose under a different name, so the inherited Dispose can still be
    ''' called here. The server is stopped and its folder removed before that inherited cleanup
    ''' runs.
    ''' </summary>
    Private Sub DisposeBoth() Implements IDisposable.Dispose
        Web.Dispose()
        Dispose()
    End Sub

    ' The transfers report their end through the thread's synchronization context (see WebTests).
    Private Shared Sub PlainContext()
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext)
    End Sub

    ' Keeps the text of a message window, which is then closed; False for any other window.
    Private Function Told(ByVal F As Form) As Boolean
        ' frmMyMsgBox2 exposes its text as MsgStr, while the text of a frmMyMsgBox is read through
        ' Viewed. Either way the window is not kept.
        If TypeOf F Is frmMyMsgBox2 Then Messages.Add(CType(F, frmMyMsgBox2).MsgStr)
        If TypeOf F Is frmMyMsgBox Then Messages.Add(Viewed(F))
        Return False
    End Function

    ' Ticks in a frmMultipleCheckbox only the boxes whose text starts with Start, then OK.
    Private Shared Function Choose(ByVal F As Form, ByVal Start As String) As Boolean
        If Not TypeOf F Is frmMultipleCheckbox Then Return False
        For Each B As CheckBox In AllControls(F).OfType(Of CheckBox)
            B.Checked = B.Text.StartsWith(Start)
        Next
        Return Later(F, Sub() CType(F, frmMultipleCheckbox).cmdOK.PerformClick())
    End Function

    ''' <summary>
    ''' Rel uses forward slashes, and Path.Combine keeps them, so "choreodb/records/3.txt" lands in
    ''' nested folders. Missing folders are created. Serve("csds2", {}) writes an empty file named
    ''' csds2, which is how a folder is replaced by a file.
    ''' </summary>
    Private Sub Serve(ByVal Rel As String, ByVal Bytes() As Byte)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(Web.Store, Rel)))
        IO.File.WriteAllBytes(IO.Path.Combine(Web.Store, Rel), Bytes)
    End Sub

    Private Sub ServeChoreoRecord()
        ' The same record layout as in WebTests, with one body line.
        Serve("choreodb/records/3.txt", Text.Encoding.UTF8.GetBytes(String.Join(vbLf, {"#BEGIN#", "#RECORDID:3#", "#SUBMITTEDBY:7#", "#SEQTYPEIND:5#",
            "#LEVELIND:20#", "#MODDATETIME:2020-05-06 07:08:09#", "#CREATEDATETIME:2020-05-06 07:08:09#", "#TEXT#", "heads square thru four", "#END#"}) & vbLf))
    End Sub

    <Fact> Public Sub UpgradeProgramOffersTheNewerWebVersion()
        ' The version file holds NAME=value lines with LF endings. The message shows 99.5 as
        ' "99.50", with two decimals.
        Serve("csds2/upgrade_info.txt", Text.Encoding.ASCII.GetBytes("VERSION=99.5" & vbLf & "EXE=csds2_995.exe" & vbLf))
        RunJob(Sub(Main)
                   PlainContext()
                   Main.mnuUpgradeProgramFromWeb.PerformClick()
               End Sub, AddressOf Told)
        ' The offer is closed unanswered: nothing is downloaded.
        Assert.Contains("New version = 99.50", Assert.Single(Messages))
    End Sub

    <Fact> Public Sub UpgradeDataFilesReplacesTheChosenDatabase()
        ' Only the Getin box is ticked. The downloaded GETIN.UPG must end up as GETIN plus the
        ' data extension in GetoutFolder, with no .UPG left beside it. The single message must
        ' name the Getin database and not the Getout one.
        Serve("csds2/GETIN.UPG", {9, 8, 7, 6})
        RunJob(Sub(Main)
                   PlainContext()
                   Main.mnuUpgradeDataFilesFromWeb.PerformClick()
               End Sub, Function(F) Choose(F, "Getin") OrElse Told(F))
        Assert.Equal({9, 8, 7, 6}, IO.File.ReadAllBytes(IO.Path.Combine(CSDS1.GetoutFolder, "GETIN" & SQDBRT2X.SQDB_EXTENSION_DAT)))
        Assert.False(IO.File.Exists(IO.Path.Combine(CSDS1.GetoutFolder, "GETIN.UPG")))
        Assert.Contains("Getin database", Assert.Single(Messages))
        Assert.DoesNotContain("Getout", Messages(0))
    End Sub

    <Fact> Public Sub AutoUpdateFromWebUpdatesTheChosenDatabase()
        ServeChoreoRecord()
        Dim Rec As DatabaseCsdsX.ChoreoRecord = Nothing
        RunJob(Sub(Main)
                   PlainContext()
                   Main.mnuAutoUpdateFromWeb.PerformClick()
                   ' The record is read on the job thread while the program's shared database is
                   ' still open.
                   Rec = Csds2X.WebChoreoDatabase.GetRecByChoreoId(3)
               End Sub, Function(F) Choose(F, "Web choreo") OrElse Told(F))
        Assert.Equal(3, Rec.RecordId)
        Assert.Contains("heads square thru four", Rec.Text)
    End Sub

    <Fact> Public Sub DownloadSeqDatabasesBringsTheChosenLevel()
        ' Every name is served with a copy of the same QTEST database, so the WM copy in the store
        ' serves as the expected content for all four downloads.
        Dim Names() As String = {"WMSCS", "WM", "WMZB", "WMZL"}, Served As String = IO.Path.Combine(Web.Store, "csds2", "WM.SeqMdb")
        RunJob(Sub(Main)
                   PlainContext()
                   MakeSeqDatabase("heads square thru four")
                   For Each Name As String In Names
                       IO.File.Copy(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName("QTEST"), IO.Path.Combine(Web.Store, "csds2", Name & ".SeqMdb"))
                   Next
                   Main.mnuDownloadSeqDatabasesFromWeb.PerformClick()
               End Sub, Function(F) Choose(F, "WM ") OrElse Told(F))
        For Each Name As String In Names
            Assert.Equal(IO.File.ReadAllBytes(Served), IO.File.ReadAllBytes(IO.Path.Combine(CSDS1.SeqFolder, Name & ".SeqMdb")))
        Next
        ' The single message lists the four downloaded names in this order, separated by
        ' whitespace, and nothing else.
        Assert.Matches("^Downloaded:\s+WMSCS\s+WM\s+WMZB\s+WMZL\s*$", Assert.Single(Messages))
    End Sub

    <Fact> Public Sub UploadingTheFaqDatabaseSendsItToTheWeb()
        Dim Local As String = Nothing, Confirmed As Boolean
        RunJob(Sub(Main)
                   PlainContext()
                   Local = IO.Path.Combine(CSDS1.MdbFolder, "faq.mdb")
                   Main.mnuUploadFaqMdb.PerformClick()
               End Sub, Function(F)
                            ' Only the first confirmation whose text starts with "HTTP Upload
                            ' faq.mdb" (two spaces) is answered, by clicking the button whose text
                            ' without the & accelerator is "Yes". Every other window, including
                            ' later ones with the same text, goes to Told. This is why the
                            ' confirmation itself is not among Messages.
                            If Confirmed OrElse Not TypeOf F Is frmMyMsgBox2 OrElse Not CType(F, frmMyMsgBox2).MsgStr.StartsWith("HTTP Upload  faq.mdb") Then Return Told(F)
                            Confirmed = True
                            Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Yes").PerformClick())
                        End Function)
        Assert.True(Confirmed)
        ' The local file is read after the job, so the comparison uses the database as it was when
        ' sent.
        Assert.Equal(IO.File.ReadAllBytes(Local), IO.File.ReadAllBytes(IO.Path.Combine(Web.Store, "csds2", "faq.mdb")))
        Assert.StartsWith("faq.mdb compacted.", Assert.Single(Messages))
    End Sub

    <Fact> Public Sub TheWebChoreoWindowShowsWhatItsAutoUpdateFetched()
        ServeChoreoRecord()
        Dim Started, Parsed As Boolean, Rows As Integer
        RunJob(Sub(Main)
                   PlainContext()
                   Main.mnuWebChoreoDatabase.PerformClick()
               End Sub, Function(F)
                            ' The window is handled in stages. On its first appearance the auto
                            ' update is started. While the grid is empty or the update still runs,
                            ' True keeps the window. Then Parse all is clicked once. The window is
                            ' kept until a message containing "processed." has been collected.
                            If Not TypeOf F Is frmWebChoreoDatabase Then Return Told(F)
                            Dim W As frmWebChoreoDatabase = CType(F, frmWebChoreoDatabase)
                            If Not Started Then
                                Started = True
                                Return Later(F, Sub() W.mnuAutoUpdateFromWeb.PerformClick())
                            End If
                            Rows = W.GridView1.DataRowCount
                            If Rows = 0 OrElse Csds2X.WebChoreoDatabase.UpdateIpFlag Then Return True
                            ' Tools > Parse all then counts the record it read as processed.
                            If Not Parsed Then
                                Parsed = True
                                Return Later(F, Sub() W.mnuToolsParseAll.PerformClick())
                            End If
                            Return Not Messages.Any(Function(M) M.Contains("processed."))
                        End Function)
        ' Rows is the grid row count at the stage where the update had finished, so 1 means the
        ' one served record was shown.
        Assert.Equal(1, Rows)
        Assert.Contains("1 record processed.", Messages.Single(Function(M) M.Contains("processed.")))
    End Sub

    ' Upgrade files that are databases (a chest definition as ELLAVAN_CHEST.UPG, a square cue sheet as
    ' SquareCue.mdb, made here by the program's own classes) replace the open ones; a file the web
    ' lacks (the lyrics) leaves the database as it was and nothing beside it.
    ' Tools > Update web seq databases: a download the web fails (a record there is a folder) stops the
    ' run before the old database is replaced; an upload it refuses (its folder there is a file)
    ' stops the run after the first database, building no other.
    <Fact> Public Sub AFailedDownloadOrUploadStopsTheWebSeqDatabaseUpdate()
        ServeChoreoRecord()
        ' A folder named 9.txt among the records makes that record's download fail. Deleting
        ' csds2, which is still empty here, and writing an empty file in its place makes uploads
        ' into it fail.
        IO.Directory.CreateDirectory(IO.Path.Combine(Web.Store, "choreodb", "records", "9.txt"))
        IO.Directory.Delete(IO.Path.Combine(Web.Store, "csds2"))
        Serve("csds2", {})
        Dim Started, Finished, Kept As Boolean, Old As String = Nothing
        RunJob(Sub(Main)
                   PlainContext()
                   MakeSeqDatabase("heads square thru four")
                   Old = IO.Path.Combine(CSDS1.SeqFolder, "WMSCS.SeqMdb")
                   IO.File.Copy(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName("QTEST"), Old)
                   Main.mnuWebChoreoDatabase.PerformClick()
               End Sub, Function(F)
                            If Not TypeOf F Is frmWebChoreoDatabase Then Return Told(F)
                            ' After the first visit, the window is kept until both runs of the
                            ' update have finished.
                            If Started Then Return Not Finished
                            Started = True
                            Dim W As frmWebChoreoDatabase = CType(F, frmWebChoreoDatabase)
                            Return Later(F, Sub()
                                                ' Kept compares the old WMSCS database before and
                                                ' after the first run, which meets the failing
                                                ' download. Removing the 9.txt folder lets the
                                                ' second run download, so only the refused upload
                                                ' stops it. The WM database must then not exist.
                                                Dim Before() As Byte = IO.File.ReadAllBytes(Old)
                                                W.mnuToolsUpdateWebSeqDatabases.PerformClick()
                                                Kept = Before.SequenceEqual(IO.File.ReadAllBytes(Old))
                                                IO.Directory.Delete(IO.Path.Combine(Web.Store, "choreodb", "records", "9.txt"))
                                                W.mnuToolsUpdateWebSeqDatabases.PerformClick()
                                                ' The failures were reported (and logged).
                                                IO.File.Delete(SystemToolsX.ErrorLogPathname())
                                                Finished = True
                                            End Sub)
                        End Function)
        Assert.True(Kept)
        Assert.False(IO.File.Exists(IO.Path.Combine(CSDS1.SeqFolder, "WM.SeqMdb")))
    End Sub

    <Fact> Public Sub UpgradeDataFilesReplaceTheirDatabases()
        ' Cue gets its UniqueId from PutRecByUniqueId, and the delete and the lookup after the
        ' upgrade both use that id.
        Dim Cue As New DatabaseCsdsX.CueSheetRecord With {.Title = "Try Cue"}, Found As DatabaseCsdsX.CueSheetRecord = Nothing, CallName As String = Nothing
        Dim Lyrics As String = Nothing, LyricsBefore() As Byte = Nothing
        RunJob(Sub(Main)
                   PlainContext()
                   ' The chest database and the cue sheet are filled and then copied into the
                   ' store as the files the upgrade downloads. After that, the local chest records
                   ' and the cue sheet are removed, so any data found later came back through the
                   ' upgrade.
                   Dim Chest As New EllavanChestDefX.EllavanChestRecord
                   Chest.Initialize()
                   Chest.CallName = "Swing Thru"
                   Chest.PhpFilename = "swing_thru.php"
                   Chest.HandleArray(1) = 20001
                   Dim Db As New clsEllavanChestDatabase
                   Db.WriteRec(Chest)
                   ' MyDispose before the copy, so the chest mdb is not held open while it is
                   ' copied or later replaced.
                   Db.MyDispose()
                   Csds2X.CueSheetDatabase.PutRecByUniqueId(0, Cue)
                   IO.File.Copy(IO.Path.Combine(CSDS1.MdbFolder, "EllavanChest.mdb"), IO.Path.Combine(Web.Store, "csds2", "ELLAVAN_CHEST.UPG"))
                   IO.File.Copy(IO.Path.Combine(CSDS1.MdbFolder, "SquareCue.mdb"), IO.Path.Combine(Web.Store, "csds2", "SquareCue.mdb"))
                   Db = New clsEllavanChestDatabase
                   Db.ClearAllEllavanChestRecords()
                   Db.MyDispose()
                   Csds2X.CueSheetDatabase.DeleteByUniqueId(Cue.UniqueId)
                   ' The store has no lyrics file, although Lyrics is ticked below. Its bytes are
                   ' kept so the asserts can show the database was left as it was, with no .tmp
                   ' file beside it.
                   Lyrics = IO.Path.Combine(CSDS1.MdbFolder, "Lyrics.mdb")
                   LyricsBefore = IO.File.ReadAllBytes(Lyrics)
                   Main.mnuUpgradeDataFilesFromWeb.PerformClick()
                   Found = Csds2X.CueSheetDatabase.RecFromUniqueId(Cue.UniqueId)
                   Db = New clsEllavanChestDatabase
                   ' The chest record is looked up through handle 20001, which the record written
                   ' above carries in HandleArray(1).
                   CallName = Db.ReadRecById(Db.EllavanChestIdFromHandle(20001)).CallName
                   Db.MyDispose()
               End Sub, Function(F)
                            If Not TypeOf F Is frmMultipleCheckbox Then Return Told(F)
                            For Each B As CheckBox In AllControls(F).OfType(Of CheckBox)
                                B.Checked = {"Chest", "Square", "Lyrics"}.Any(Function(S) B.Text.StartsWith(S))
                            Next
                            Return Later(F, Sub() CType(F, frmMultipleCheckbox).cmdOK.PerformClick())
                        End Function)
        Assert.Equal("Try Cue", Found.Title)
        Assert.Equal("Swing Thru", CallName)
        Assert.Equal(LyricsBefore, IO.File.ReadAllBytes(Lyrics))
        Assert.Empty(IO.Directory.GetFiles(CSDS1.MdbFolder, "*.tmp"))
        ' The single message names only the two replaced databases. Lyrics does not appear because
        ' nothing was downloaded for it.
        Assert.Matches("^Upgraded:\s+Chest definitions database\s+Square cue sheet database\s*$", Assert.Single(Messages))
    End Sub

    ' The parse database is closed while it is sent and reads its records again afterwards.
    <Fact> Public Sub UploadingTheParseDatabaseLeavesItOpen()
        Dim Local As String = Nothing, Confirmed As Boolean, NRec As Integer
        RunJob(Sub(Main)
                   PlainContext()
                   Local = IO.Path.Combine(CSDS1.ParseFolder, "SQPARSE.DAT")
                   ' The database is opened before the upload, so the record count read afterwards
                   ' shows that it is open again.
                   PARSROUTX.ParseDatabaseOpen(0)
                   Main.mnuUpgParseDatabase.PerformClick()
                   NRec = PARSROUTX.ParseDatabaseGetNRec()
               End Sub, Function(F)
                            If Confirmed OrElse Not TypeOf F Is frmMyMsgBox2 OrElse Not CType(F, frmMyMsgBox2).MsgStr.StartsWith("HTTP Upload  SQPARSE.DAT") Then Return Told(F)
                            Confirmed = True
                            Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Yes").PerformClick())
                        End Function)
        Assert.True(Confirmed)
        Assert.Equal(IO.File.ReadAllBytes(Local), IO.File.ReadAllBytes(IO.Path.Combine(Web.Store, "csds2", "SQPARSE.DAT")))
        ' The count must equal the file length divided by the record length, using integer
        ' division: a 1000-byte file with 100-byte records gives 10.
        Assert.Equal(CInt(New IO.FileInfo(Local).Length \ PARSROUTX.LEN_PARSE_RECORD), NRec)
    End Sub

    ' Upload upgrade files > CONTRA.UPG: the contra calls made here reach the upgrade file sent to
    ' the web, and Upgrade data files brings them into an emptied database.
    <Fact> Public Sub ContraCallsMadeHereReachTheUpgradeFileAndComeBackThroughTheDataFilesUpgrade()
        Dim Emptied As Integer = -1, Upgraded As Integer = -1, Sent As String = ""
        RunJob(Sub(Main)
                   PlainContext()
                   ' An id of 0 adds a new call. Two are added, so the upgrade should bring back
                   ' 2.
                   Csds2X.ContraCallsDatabase.UpdateByContraCallsId(0, "", "BAL", "Balance", "balance", 4, "")
                   Csds2X.ContraCallsDatabase.UpdateByContraCallsId(0, "", "SW", "Swing", "swing", 8, "")
                   Main.mnuUpgContraCalls.PerformClick()
                   ' The upgrade file is read as text, and it holds the call names in single
                   ' quotes.
                   Sent = IO.File.ReadAllText(IO.Path.Combine(Web.Store, "csds2", "CONTRA.UPG"))
                   Csds2X.ContraCallsDatabase.ClearDatabaseContents()
                   ' NItem read right after ClearDatabaseContents shows the database is empty
                   ' before the upgrade refills it.
                   Emptied = Csds2X.ContraCallsDatabase.NItem
                   Main.mnuUpgradeDataFilesFromWeb.PerformClick()
                   Upgraded = Csds2X.ContraCallsDatabase.NItem
               End Sub, Function(F)
                            ' There is no Confirmed flag here, so every upload confirmation is
                            ' answered Yes.
                            If TypeOf F Is frmMyMsgBox2 AndAlso CType(F, frmMyMsgBox2).MsgStr.StartsWith("HTTP Upload") Then
                                Return Later(F, Sub() AllControls(F).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Yes").PerformClick())
                            End If
                            Return Choose(F, "Contra") OrElse Told(F)
                        End Function)
        Assert.Contains("'Balance'", Sent)
        Assert.Contains("'Swing'", Sent)
        Assert.Equal(0, Emptied)
        Assert.Equal(2, Upgraded)
    End Sub

    <Fact> Public Sub WebUpdateSendsTheListDatabaseToTheWeb()
        IO.File.WriteAllText(IO.Path.Combine(Web.Store, "admin2", "pin.txt"), "2468")
        Dim Failed As Boolean, Result As String = "", Clicked As Boolean, Answered As New HashSet(Of Form)
        WebExecSql.WebExecSql.SetPassword("2468")
        ' The server-side table that the web update fills is created through web SQL with the same
        ' PIN. Failed is checked with Result as the message, so the server's error text is shown
        ' if creation fails.
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "CREATE TABLE ListDb (Text TEXT, LevelInd INTEGER, CoopWeek INTEGER, CoopModule INTEGER, Handle INTEGER PRIMARY KEY, " &
            "GarbageFlag INTEGER, CallType TEXT, NPart INTEGER, NDan INTEGER, VariantFlag INTEGER, Ordinal INTEGER, CsdsLevelText TEXT, FlagStr TEXT)", Failed, Result, 3)
        Assert.False(Failed, Result)
        RunJob(Sub(Main)
                   PlainContext()
                   AddCalls()
                   Main.mnuWebUpdate.PerformClick()
               End Sub, Function(F)
                            If TypeOf F Is frmWebUpdate Then
                                ' Update is clicked on the first visit. After that, the window is
                                ' kept while no message has yet been collected.
                                If Clicked Then Return Messages.Count = 0
                                Clicked = True
                                Return Later(F, Sub() CType(F, frmWebUpdate).cmdUpdateListDb.PerformClick())
                            ElseIf F.Text = "Password" Then ' the PIN set above is offered
                                ' HashSet.Add returns False for a window already seen, so each
                                ' Password window's accept button is clicked once. True is
                                ' returned on every visit.
                                If Answered.Add(F) Then Later(F, Sub() CType(F.AcceptButton, Button).PerformClick())
                                Return True
                            End If
                            Return Told(F)
                        End Function)
        Assert.StartsWith("Done", Assert.Single(Messages))
        ' Result holds one row per line with tab-separated columns, so Handle, Text and
        ' CsdsLevelText appear as "20001", tab, "Swing Thru", tab, "PL".
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "SELECT Handle, Text, CsdsLevelText FROM ListDb ORDER BY Handle", Failed, Result, 3)
        Assert.False(Failed, Result)
        Assert.Contains("20001" & vbTab & "Swing Thru" & vbTab & "PL", Result)
        Assert.Contains("20002" & vbTab & "Circulate", Result)
    End Sub

    ' Web Update > Add Handles to Phrases with the output to the web and the trace file: the trace is open
    ' before the SELECT of the phrases, which is written to it and sent to the web.
    <Fact> Public Sub AddHandlesToPhrasesSendsItsSelectToTheWebAndTheTrace()
        IO.File.WriteAllText(IO.Path.Combine(Web.Store, "admin2", "pin.txt"), "2468")
        Dim Failed As Boolean, Result As String = "", Clicked As Boolean, Answered As New HashSet(Of Form)
        WebExecSql.WebExecSql.SetPassword("2468")
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "CREATE TABLE Phrases (RecordId INTEGER PRIMARY KEY, Phrase TEXT, Handle INTEGER, Handle2 INTEGER, " &
            "Handle3 INTEGER, Handle4 INTEGER)", Failed, Result, 3)
        Assert.False(Failed, Result)
        Try
            RunJob(Sub(Main)
                       PlainContext()
                       Main.mnuWebUpdate.PerformClick()
                   End Sub, Function(F)
                                If TypeOf F Is frmWebUpdate Then
                                    If Clicked Then Return Messages.Count = 0
                                    Clicked = True
                                    Return Later(F, Sub()
                                                        ' Selecting optToBoth sends the output to both the
                                                        ' web and the trace file before the button is
                                                        ' clicked.
                                                        CType(F, frmWebUpdate).optToBoth.Checked = True
                                                        CType(F, frmWebUpdate).cmdAddHandlesToPhrases.PerformClick()
                                                    End Sub)
                                ElseIf F.Text = "Password" Then
                                    If Answered.Add(F) Then Later(F, Sub() CType(F.AcceptButton, Button).PerformClick())
                                    Return True
                                End If
                                Return Told(F)
                            End Function)
        Finally
            RegistryX.RegistryWriteInt32("WebUpdateOutputTo", 1) ' the next web update goes to the web only
        End Try
        ' The trace must start with the SELECT of the phrases that have no handle.
        Assert.StartsWith("SELECT RecordId, Phrase FROM Phrases WHERE Handle <= 0", IO.File.ReadAllText(IO.Path.Combine(CSDS1.OutputFolder, "WebUpdateTrace.sql")))
    End Sub

    ' Auto update from web with the help and FAQ databases ticked: the help item and the FAQ item of the store, in the
    ' form the web databases keep them, reach the help window and the FAQ window.
    <Fact> Public Sub AutoUpdateFromWebBringsTheHelpAndFaqItemsIntoTheirWindows()
        ' A help record uses #NAME:value# header lines, with its HTML body between #B1# and #B2#.
        ' FAQ sections are tab-separated lines. A FAQ record keeps its question between #Q1# and
        ' #Q2# and its answer between #A1# and #A2#.
        Serve("helpdb/records/2.txt", Text.Encoding.UTF8.GetBytes(String.Join(vbLf, {"#BEGIN#", "#TITLE:Getting around#", "#UNIQUEID:2#", "#PROGRAMID:1#",
            "#MODDATETIME:2026-11-01 10:00:00#", "#DATATYPE:1#", "#DONEFLAG:1#", "#B1#", "<P>Use the menus.</P>", "#B2#", "#END#"}) & vbLf))
        Serve("faqdb/sections.txt", Text.Encoding.UTF8.GetBytes("1" & vbTab & "General" & vbTab & "1" & vbLf))
        Serve("faqdb/records/1.txt", Text.Encoding.UTF8.GetBytes(String.Join(vbLf, {"#BEGIN#", "#RECORDID:1#", "#SECTIONID:1#", "#CATEGORYID:4#",
            "#SHORTTITLE:Tip timer#", "#MODDATETIME:2026-11-02 10:00:00#", "#CREATEDATETIME:2026-11-02 10:00:00#", "#Q1#", "How is the tip timer set?", "#Q2#",
            "#A1#", "In Preferences.", "#A2#", "#END#"}) & vbLf))
        Dim HelpTitles() As String = Nothing, FaqTitle As String = Nothing, Answer As String = Nothing, FaqItems As Integer
        RunJob(Sub(Main)
                   PlainContext()
                   ' A local FAQ item past the web's last id (1) stays as it is.
                   Dim Failed As Boolean
                   ' The local FAQ item is written straight into the mdb before the update, with
                   ' id 7, above the web's only id.
                   Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(CSDS1.MdbFolder, "faq.mdb"), Failed)
                   DatabaseRout2X.SqlExecute(Dbs, "INSERT INTO FaqDb (RecordId, ShortTitle, SectionId) VALUES (7, 'Local tip', 2)", 0)
                   DatabaseRout2X.MdbDatabaseClose(Dbs)
                   Main.mnuAutoUpdateFromWeb.PerformClick()
                   Main.mnuHelpDatabase.PerformClick()
                   Main.mnuFaqDatabase.PerformClick()
               End Sub, Function(F)
                            ' Only the Help and FAQ boxes are ticked. The help window is kept
                            ' until its "html" node has children, and the FAQ window until an
                            ' answer is shown. Once the values are captured, each window goes to
                            ' Told.
                            If TypeOf F Is frmMultipleCheckbox Then
                                For Each B As CheckBox In AllControls(F).OfType(Of CheckBox)
                                    B.Checked = B.Text.StartsWith("Help") OrElse B.Text.StartsWith("FAQ")
                                Next
                                Return Later(F, Sub() CType(F, frmMultipleCheckbox).cmdOK.PerformClick())
                            ElseIf TypeOf F Is frmHelpDatabaseView Then
                                Dim Root As TreeNode = CType(F, frmHelpDatabaseView).TreeView1.Nodes("html")
                                If Root Is Nothing OrElse Root.Nodes.Count = 0 Then Return True
                                HelpTitles = Root.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).ToArray
                            ElseIf TypeOf F Is frmFaqDatabaseView Then
                                Dim V As frmFaqDatabaseView = CType(F, frmFaqDatabaseView)
                                If V.txtAnswer.Text = "" Then Return True
                                ' The short title is read from the second column of the first list
                                ' item.
                                FaqTitle = V.ListView1.Items(0).SubItems(1).Text : Answer = V.txtAnswer.Text : FaqItems = V.ListView1.Items.Count
                            End If
                            Return Told(F)
                        End Function)
        Assert.Equal(New String() {"Getting around"}, HelpTitles)
        Assert.Equal("Tip timer", FaqTitle)
        Assert.Equal("In Preferences.", Answer)
        ' Two items means the web's item was added and the local one kept. Each database reports
        ' its own "1 added" message.
        Assert.Equal(2, FaqItems)
        Assert.Equal(2, Messages.Where(Function(M) M.StartsWith("1 added")).Count)
    End Sub

    ' Help Database > Administrator > Upload All, while the web's update after the upload fails (it has no
    ' folder for its records): the changed item is reported as failed and stays to be uploaded.
    <Fact> Public Sub AHelpItemWhoseWebUpdateFailsStaysToBeUploaded()
        ' An empty file named records takes the place of the help records folder, so the web
        ' update after the upload fails.
        Serve("helpdb/records", {})
        Dim Dirty As Boolean, Log As String = Nothing
        RunJob(Sub(Main)
                   PlainContext()
                   Dim Failed As Boolean
                   ' Dbs stays open across the window's actions, so the same connection reads
                   ' DirtyFlag afterwards.
                   Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(CSDS1.MdbFolder, "Help.mdb"), Failed)
                   HelpAndChestViewTests.AddHelpPage(Dbs, 5, "Getting around", "<P>Use the menus.</P>", True)
                   Main.mnuHelpDatabase.PerformClick()
                   Application.OpenForms.OfType(Of frmHelpDatabaseView).Single().mnuAdminUploadAll.PerformClick()
                   Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(Dbs, "SELECT DirtyFlag FROM HelpDb WHERE UniqueId = 5", Failed)
                   Dirty = DatabaseRoutX.RsGet_BooleanOrFalse(Rs, "DirtyFlag")
                   DatabaseRout2X.RecordsetClose(Rs)
                   DatabaseRout2X.MdbDatabaseClose(Dbs)
                   ' The failure is reported (and logged) as the web's.
                   Log = IO.File.ReadAllText(SystemToolsX.ErrorLogPathname())
                   IO.File.Delete(SystemToolsX.ErrorLogPathname())
               End Sub, Function(F) TypeOf F Is frmHelpDatabaseView AndAlso Messages.Count = 0 OrElse Told(F))
        Assert.True(Dirty)
        Assert.Contains("update_after_upload.php?UniqueId=5", Log)
        ' The single message reports 0 items uploaded and names item 5 with the failing call.
        Assert.Matches("^0 items uploaded\s+U=5  Fail - GetUrlContentsText\s*$", Assert.Single(Messages))
    End Sub

    ' The square cue sheet window's auto update brings the web's cue sheet into an empty database.
    <Fact> Public Sub TheCueSheetAutoUpdateFillsAnEmptyDatabase()
        ' A cue sheet is served as Name=value lines, then #TEXT# and the body. Its file name, 5,
        ' comes back as WebRecordId.
        Serve("recorddb/cuesheets/5.txt", Text.Encoding.UTF8.GetBytes(String.Join(vbLf, {"Title=Blue Moon", "LabelId=3", "LabelNumber=101",
            "Modified=2026-11-03 10:00:00", "#TEXT#", "OPENER: circle left, promenade"}) & vbLf))
        Dim Started As Boolean, Rows As Integer, Rec As DatabaseCsdsX.CueSheetRecord = Nothing
        RunJob(Sub(Main)
                   PlainContext()
                   ' The cue sheet folder, as Preferences sets it.
                   CSDS1.CueSheetFolder = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "cue")).FullName
                   Main.mnuSquareCueSheetDatabase.PerformClick()
               End Sub, Function(F)
                            If Not TypeOf F Is frmCueSheetDatabase Then Return Told(F)
                            Dim W As frmCueSheetDatabase = CType(F, frmCueSheetDatabase)
                            If Not Started Then
                                Started = True
                                Return Later(F, Sub() W.mnuAutoUpdateFromWeb.PerformClick())
                            End If
                            Rows = XtraGridDataTableRowCount(W.GridControl1)
                            If Rows > 0 Then Rec = Csds2X.CueSheetDatabase.RecFromUniqueId(XtraGridGetUniqueIdOfFocusedRow(W.GridControl1))
                            ' Auto update is clicked on the first visit. The window is then kept
                            ' while the grid has no rows, and the focused row's record is read
                            ' once one appears.
                            Return Rows = 0
                        End Function)
        Assert.Equal(1, Rows)
        Assert.Equal("Blue Moon", Rec.Title)
        Assert.Equal(5, Rec.WebRecordId)
        Assert.Contains("circle left", Rec.Text)
        Assert.Empty(Messages)
    End Sub

    ' How to upgrade and the revision history hand the system's opener the mapped addresses of
    ' their pages of the program's site, which the stand-in serves from the store. There is no opener
    ' here; Mono's shell start runs a file that the address names as a path under the current
    ' folder, so a script put there records what it was given.
    <Fact> Public Sub HowToUpgradeAndTheRevisionHistoryOpenTheirPages()
        Serve("how-to-upgrade.html", Text.Encoding.UTF8.GetBytes("Upgrade steps"))
        Serve("revision-history.html", Text.Encoding.UTF8.GetBytes("Changes"))
        Dim Site As String = "http://127.0.0.1:" & Web.Port & "/www.csds2.example/"
        Dim Here As String = IO.Path.Combine(IO.Path.GetDirectoryName(Web.Store), "here"), Log As String = IO.Path.Combine(Here, "opened.txt")
        For Each Page As String In {"how-to-upgrade.html", "revision-history.html"}
            Dim Opener As String = IO.Path.Combine(Here, (Site & Page).Replace("//", "/"))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Opener))
            ' Each script appends its page name to the log, and chmod makes it executable so it
            ' can be run.
            IO.File.WriteAllText(Opener, "#!/bin/sh" & vbLf & "echo """ & Page & """ >> """ & Log & """" & vbLf)
            Process.Start("/bin/chmod", "+x """ & Opener & """").WaitForExit()
        Next
        Dim OldFolder As String = Environment.CurrentDirectory
        ' The current folder is switched to Here only for the job, and Finally restores it even if
        ' the job fails.
        Environment.CurrentDirectory = Here
        Try
            RunJob(Sub(Main)
                       Main.mnuHowToUpgrade.PerformClick()
                       Main.mnuWebChangeList.PerformClick()
                   End Sub, AddressOf Told)
        Finally
            Environment.CurrentDirectory = OldFolder
        End Try
        ' The scripts run on their own, so the log is polled for up to 10 seconds until it has two
        ' lines.
        Dim Until As Date = Now.AddSeconds(10)
        Do While (Not IO.File.Exists(Log) OrElse IO.File.ReadAllLines(Log).Length < 2) AndAlso Now < Until
            Threading.Thread.Sleep(100)
        Loop
        ' Both pages are opened, each by a process of its own; which is first to write is not fixed.
        Assert.Equal({"how-to-upgrade.html", "revision-history.html"}, IO.File.ReadAllLines(Log).OrderBy(Function(L) L))
        Dim Failed As Boolean
        Assert.Equal("Upgrade steps", WebMiscRout.GetUrlContentsText(WebMiscRout.WebUrlMap("https://www.csds2.example/how-to-upgrade.html"), Failed, 8))
        Assert.Empty(Messages)
    End Sub

End Class
