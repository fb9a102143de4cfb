Imports System.Windows.Forms
Imports csds2

' The web part against the stand-in server (stubs/WebServer/webserver.py, started here on a free
' loopback port with a new store): the web choreography auto update (W1), web SQL (W2), an upload
' and its download (S8, S4), and the error paths: licence file refused, server unreachable.
Public Class WebTests
    Implements IDisposable

    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "webtest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Store As String = IO.Path.Combine(Folder, "store")
    Private ReadOnly Port As Integer
    Private ReadOnly Server As Process

    Public Sub New()
        IO.Directory.CreateDirectory(IO.Path.Combine(Store, "admin2"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Store, "csds2"))
        CSDS1.MdbFolder = Folder
        CSDS1.HtmlTempFolder = Folder
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        Port = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
        Dim Script As String = ""
        For Each Start As String In {AppDomain.CurrentDomain.BaseDirectory, IO.Path.GetDirectoryName(SourcePath())}
            Dim D As IO.DirectoryInfo = New IO.DirectoryInfo(Start)
            Do While D IsNot Nothing AndAlso Script.Length = 0
                If IO.File.Exists(IO.Path.Combine(D.FullName, "stubs", "WebServer", "webserver.py")) Then Script = IO.Path.Combine(D.FullName, "stubs", "WebServer", "webserver.py")
                D = D.Parent
            Loop
        Next Start
        Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & Script & """ """ & Store & """ " & Port) With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim Until As Date = Now.AddSeconds(10)
        Do
            Try
                Using C As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException
                If Server.HasExited Then Throw New Exception("stand-in server: " & Server.StandardError.ReadToEnd)
                If Now > Until Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
        RegistryX.RegistryWriteString(WebMiscRout.REG_WEB_STAND_IN, "127.0.0.1:" & Port)
    End Sub

    Private Shared Function SourcePath(<Runtime.CompilerServices.CallerFilePath> Optional ByVal Path As String = "") As String
        Return Path
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        RegistryX.RegistryWriteString(WebMiscRout.REG_WEB_STAND_IN, "")
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit()
        IO.Directory.Delete(Folder, True)
    End Sub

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
        IO.File.WriteAllText(IO.Path.Combine(Store, "choreodb", "records", "3.txt"), String.Join(vbLf, {"#BEGIN#", "#RECORDID:3#", "#SUBMITTEDBY:7#",
            "#SEQTYPEIND:5#", "#LEVELIND:20#", "#MODDATETIME:2020-05-06 07:08:09#", "#CREATEDATETIME:2020-05-06 07:08:09#", "#TEXT#",
            "heads square thru four", "allemande left", "#END#"}) & vbLf)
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
                   Db.MyDispose()
                   Assert.Equal(3, Rec.RecordId)
                   Assert.Contains("heads square thru four", Rec.Text)
                   Assert.Equal(7, Rec.SubmittedBy)
               End Sub)
    End Sub

    <Fact> Public Sub WebSqlIsAnsweredAndAWrongPinRefused()
        IO.File.WriteAllText(IO.Path.Combine(Store, "admin2", "pin.txt"), "2468")
        Dim Failed As Boolean
        Dim Result As String = ""
        WebExecSql.WebExecSql.SetPassword("2468")
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "CREATE TABLE Ideas (Id INTEGER, Name TEXT)", Failed, Result, 3)
        Assert.False(Failed)
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "INSERT INTO Ideas VALUES (5, 'Spin chain thru')", Failed, Result, 3)
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "SELECT Name FROM Ideas WHERE Id = 5", Failed, Result, 3)
        Assert.False(Failed)
        Assert.Contains("Spin chain thru", Result)
        WebExecSql.WebExecSql.SetPassword("1111")
        WebExecSql.WebExecSql.ExecuteSqlStr(Nothing, "", "SELECT Name FROM Ideas", Failed, Result, 3)
        Assert.True(Failed)
        Assert.Equal("Incorrect password", Result)
    End Sub

    <Fact> Public Sub AnUploadedFileCanBeDownloaded()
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
                       UploadRoutHttp.HttpUploadAndWait(Owner, "Upload", "https://www.ellavan.example/csdsupload/csds2upload.php", Source, "", Ok, 4)
                       Assert.True(Ok)
                       Dim Dl As New clsWebDownloadWithProgressBar
                       Dl.StartDownload("https://www.datafiles.example/csds2/SQPROOF.UPG", Dest, 1)
                       Assert.True(Dl.WaitForCompletion)
                   End Using
                   WindowsFormsSynchronizationContext.AutoInstall = True
               End Sub)
        Assert.Equal({1, 2, 3, 4, 5}, IO.File.ReadAllBytes(IO.Path.Combine(Store, "csds2", "SQPROOF.UPG")))
        Assert.Equal({1, 2, 3, 4, 5}, IO.File.ReadAllBytes(Dest))
    End Sub

    <Fact> Public Sub TheLicenceFileIsRefused()
        IO.File.WriteAllText(IO.Path.Combine(Store, "csds2", "userinfo.mdb"), "x")
        Dim Failed As Boolean
        Dim Text As String = WebMiscRout.GetUrlContentsText("https://downloads.example/csdsupload/userinfo.mdb", Failed, 8)
        Assert.True(Failed)
        Assert.Contains("403", Text)
        WebMiscRout.GetUrlContentsText("https://www.datafiles.example/csds2/userinfo.mdb", Failed, 8)
        Assert.True(Failed)
    End Sub

    <Fact> Public Sub AnUnreachableServerIsReportedAsNoConnection()
        Server.Kill()
        Server.WaitForExit()
        Dim Failed As Boolean
        Assert.False(WebMiscRout.GotInternetConnection("WebTests", False))
        WebMiscRout.GetUrlContentsText("https://www.vendor.example/csds2/upgrade_info.txt", Failed, 8)
        Assert.True(Failed)
    End Sub

End Class
