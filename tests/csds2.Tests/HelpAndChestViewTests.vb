Imports csds2
Imports System.Windows.Forms
Imports System.Linq

' The help database view, the chest definitions records it rests on, the column
' types of the older grids, and the grid export dialog; on a new data folder.
Public Class HelpAndChestViewTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder per test instance keeps one test's databases and temporary files out of
    ''' another's.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "helptest-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Captured before the constructor changes it, so Dispose can put it back.
    ''' </summary>
    Private ReadOnly SaveHtmlTempFolder As String = CSDS1.HtmlTempFolder

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.MdbFolder = Folder
        CSDS1.HtmlTempFolder = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CSDS1.HtmlTempFolder = SaveHtmlTempFolder
        ' Recursive, so the databases and any other files written there go with the folder.
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Runs Work on its own STA thread, as WinForms windows need, and waits up to 60 seconds. An
    ''' exception on that thread is captured and then fails the test through Assert.Null, because it
    ''' would not otherwise reach the test thread. IsBackground keeps a hung worker from holding the
    ''' process open.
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
        Assert.True(Worker.Join(60000), "the work did not return")
        Assert.Null(Failure)
    End Sub

    ''' <summary>
    ''' Pumps messages on the calling thread until Done is true or 20 seconds pass; on timeout it
    ''' returns quietly, and the caller's next assertion reports the failure.
    ''' </summary>
    Private Shared Sub PumpUntil(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(20)
        Do While Not Done() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Adds one HTML help page to the HelpDb table the way the help database stores it: the body is
    ''' encoded with the help database password, so the view must decode it before showing it.
    ''' </summary>
    Friend Shared Sub AddHelpPage(ByVal Dbs As DAO.Database, ByVal Id As Integer, ByVal Title As String, ByVal Html As String, Optional ByVal Dirty As Boolean = False)
        Dim Failed As Boolean
        Dim Rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(Dbs, "HelpDb", Failed, 0)
        Assert.False(Failed)
        Rs.AddNew()
        DatabaseRoutX.RsUpdate_Int32(Rs, "UniqueId", Id)
        DatabaseRoutX.RsUpdate_Int32(Rs, "ProgramId", CSDS1.CSDS_HELP_DATABASE_PROGRAM_ID)
        DatabaseRoutX.RsUpdate_Int32(Rs, "DataType", HelpDatabaseX.HELP_DATATYPE_HTML)
        DatabaseRoutX.RsUpdate_Text(Rs, "Title", Title)
        DatabaseRoutX.RsUpdate_Text(Rs, "DataBlob", EncodeDecode.EncodeString(Html, HelpDatabaseX.HelpDbPassword))
        DatabaseRoutX.RsUpdate_Date(Rs, "ModDateTime", Now, 0)
        DatabaseRoutX.RsUpdate_Boolean(Rs, "DirtyFlag", Dirty)
        DatabaseRoutX.RsUpdate_Boolean(Rs, "DoneFlag", False)
        Rs.Update()
        DatabaseRout2X.RecordsetClose(Rs)
    End Sub

    <Fact> Public Sub TheHelpViewShowsThePageAskedForAndGoesBackThroughItsHistory()
        Dim Pathname As String = IO.Path.Combine(Folder, "Help.mdb")
        HelpDatabaseX.HelpDatabase = New clsHelpDatabase
        ' The test relies on this open leaving a Help.mdb with a HelpDb table at Pathname, which
        ' the separate DAO connection below then writes into.
        HelpDatabaseX.HelpDatabase.DatabaseOpen(CSDS1.CSDS_HELP_DATABASE_PROGRAM_ID, Pathname, 1)
        Dim Failed As Boolean
        Dim Dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(Pathname, Failed)
        Assert.False(Failed)
        AddHelpPage(Dbs, 42, "Getting Started", "<P>Welcome</P>")
        ' The *sq* markers in the title are expected to show as single quotes in the tree.
        AddHelpPage(Dbs, 43, "About *sq*Sequences*sq*", "<P>See " & "<A HREF=""x"">this</A></P>")
        RunSta(Sub()
                   Dim VF As New frmHelpDatabaseView
                   VF.dbs = Dbs
                   VF.InitialUniqueId = 42
                   VF.Show()
                   ' The form selects the initial page once it has loaded, so the test waits for
                   ' the node named after id 42.
                   PumpUntil(Function() VF.TreeView1.SelectedNode IsNot Nothing AndAlso VF.TreeView1.SelectedNode.Name = "Child42")
                   Assert.Equal("Child42", VF.TreeView1.SelectedNode.Name)
                   Dim Root As TreeNode = VF.TreeView1.Nodes("html")
                   Assert.Equal(2, Root.Nodes.Count)
                   ' Sorted by title, "About..." comes before "Getting Started".
                   Assert.Equal("About 'Sequences'", Root.Nodes(0).Text) ' by title, quote escapes undone
                   Assert.False(VF.mnuBack.Enabled)
                   ' Choosing another page adds to the history, which enables Back; going back to
                   ' 42 leaves nothing earlier and makes Forward available.
                   VF.TreeView1.SelectedNode = Root.Nodes(0)
                   Application.DoEvents()
                   Assert.True(VF.mnuBack.Enabled)
                   VF.mnuBack.PerformClick()
                   Application.DoEvents()
                   Assert.Equal("Child42", VF.TreeView1.SelectedNode.Name)
                   Assert.False(VF.mnuBack.Enabled)
                   Assert.True(VF.mnuForward.Enabled)
                   VF.Close()
               End Sub)
        ' The test's own DAO connection is closed before the help database it wrote into.
        DatabaseRout2X.MdbDatabaseClose(Dbs)
        HelpDatabaseX.HelpDatabase.DatabaseClose()
    End Sub

    <Fact> Public Sub AChestDefinitionIsWrittenAndFoundByItsPage()
        Dim Cc As New clsEllavanChestDatabase
        Dim R As New EllavanChestDefX.EllavanChestRecord
        R.Initialize()
        ' An id of -1 makes WriteRec add a new record and return its new positive id.
        R.EllavanChestId = -1
        R.CallName = "Swing Thru"
        R.PhpFilename = "swing_thru.php"
        R.EnglishText = "<P>turn half</P>"
        R.HandleArray(1) = 512
        Dim Id As Integer = Cc.WriteRec(R)
        Assert.True(Id > 0)
        Assert.Equal(Id, Cc.EllavanChestIdFromPhpFilename("swing_thru.php"))
        ' An unknown page gives -1.
        Assert.Equal(-1, Cc.EllavanChestIdFromPhpFilename("no_such.php"))
        Assert.Equal(Id, Cc.EllavanChestIdFromHandle(512))
        R = Cc.ReadRecById(Id)
        R.EnglishText = "<P>changed</P>"
        ' A record read by id keeps its id, so writing it again updates that record in place.
        Assert.Equal(Id, Cc.WriteRec(R)) ' the same record, not a new one
        Assert.Equal("<P>changed</P>", Cc.ReadRecById(Id).EnglishText)
        Assert.Equal(512S, Cc.ReadRecById(Id).HandleArray(1))
        Cc.MyDispose()
        ' After MyDispose nothing is written, and WriteRec returns -1.
        Assert.Equal(-1, Cc.WriteRec(R)) ' closed: nothing written
    End Sub

    <Fact> Public Sub TheOlderGridsColumnTypesGiveTheirTypeAndAlignment()
        Dim G As New clsGridDataInformation
        G.ColumnAdd("Size", 60, GridXEnumsX.GridXFORMAT_ENUM.GridXFORMAT_NONE, "", GridXEnumsX.GridXALIGN_ENUM.GridXALIGN_RIGHT)
        G.ColumnAdd("When", 60, GridXEnumsX.GridXFORMAT_ENUM.GridXFORMAT_DATE_TIME, "", GridXEnumsX.GridXALIGN_ENUM.GridXALIGN_CENTER)
        G.ColumnAdd("Text", 60, -1, "", GridRoutX.WIRTYP.CHAR)
        G.ColumnAdd("Type", 60, -1, "", GridRoutX.WIRTYP.ALIGN_CENTER)
        ' Expected per field id, in the order the columns were added: a format code with no WIRTYP
        ' gives Int32 right-aligned or Date centered, WIRTYP.CHAR gives a left-aligned string, and
        ' WIRTYP.ALIGN_CENTER gives a centered string.
        Dim Types() As XftTypeEnum = {XftTypeEnum.xftInt32, XftTypeEnum.xftDate, XftTypeEnum.xftString, XftTypeEnum.xftString}
        Dim Aligns() As HorizontalAlignment = {HorizontalAlignment.Right, HorizontalAlignment.Center, HorizontalAlignment.Left, HorizontalAlignment.Center}
        For Id As Integer = 0 To 3
            Dim Rec As GridDataRecord
            Dim Index As Integer
            G.GetValuesFromFieldId(Id, Rec, Index)
            Assert.Equal(Types(Id), Rec.xftType)
            Assert.Equal(Aligns(Id), Rec.Alignment)
        Next
    End Sub

    <Fact> Public Sub TheExportDialogFollowsTheFormatAndCancelGivesNone()
        RunSta(Sub()
                   Dim F As New frmXtraGridExport
                   F.OutputPathname = IO.Path.Combine(IO.Path.GetTempPath(), "Grid.xlsx")
                   ' Answering from the Shown handler lets ShowDialog return without a user:
                   ' choose HTML, then OK.
                   AddHandler F.Shown, Sub()
                                           F.optType(XgExportType.HTML).Checked = True
                                           F.cmdOK.PerformClick()
                                       End Sub
                   F.ShowDialog()
                   Assert.Equal(XgExportType.HTML, F.ExportType)
                   ' Choosing HTML changed the extension of the given pathname from .xlsx to
                   ' .html.
                   Assert.Equal(IO.Path.Combine(IO.Path.GetTempPath(), "Grid.html"), F.OutputPathname)
                   Dim F2 As New frmXtraGridExport
                   F2.OutputPathname = F.OutputPathname
                   AddHandler F2.Shown, Sub() F2.cmdCancel.PerformClick()
                   F2.ShowDialog()
                   Assert.Equal(XgExportType.NONE, F2.ExportType)
               End Sub)
    End Sub

    <Fact> Public Sub TheChestDefinitionsWindowShowsALevelIndexAndSearches()
        CSDS1.AbbrevFolder = Folder
        Csds2X.ListDatabase = New clsListDatabase
        Csds2X.ListDatabase.DatabaseOpen(0)
        Dim Cc As New clsEllavanChestDatabase
        ' "index_plus.php" is the Plus index page; its name's leading "- " is expected to be
        ' dropped in the window's combo and caption.
        For Each P As String() In {New String() {"index_plus.php", "- Plus Index", "<P>Plus calls</P>"}, New String() {"swing_thru.php", "Swing Thru", "<P>Turn half by the right</P>"}}
            Dim R As New EllavanChestDefX.EllavanChestRecord
            R.Initialize()
            R.PhpFilename = P(0) : R.CallName = P(1) : R.EnglishText = P(2)
            Assert.True(Cc.WriteRec(R) > 0)
        Next
        ' The records are written and the chest database closed before the window opens.
        Cc.MyDispose()
        RunSta(Sub()
                   EllavanChestDefX.EllavanChestDefNewWindow(-1, 0)
                   ' Single fails unless exactly one definitions window was opened by the call
                   ' above.
                   Dim F As frmEllavanChestDefinitions = Application.OpenForms.OfType(Of frmEllavanChestDefinitions)().Single()
                   Assert.Equal("Ellavan Chest Definitions", F.Text) ' nothing chosen yet: the index links
                   F.comboLevel.SelectedIndex = 0 ' Mainstream: no index page here
                   Assert.Equal(0, F.comboCallConcept.Items.Count)
                   F.comboLevel.SelectedIndex = 1
                   Assert.Equal("Plus Index", F.comboCallConcept.Text)
                   Assert.Equal("Ellavan Chest Definitions  -  Plus Index", F.Text)
                   ' The search is expected to match "by the right" in the Swing Thru text
                   ' whatever the letter case, and the caption shows the search as it was typed.
                   F.txtFind.Text = "by the RIGHT"
                   F.cmdFindGo.PerformClick()
                   Assert.Equal("Ellavan Chest Definitions  -  Search: by the RIGHT", F.Text)
                   F.Close()
               End Sub)
        ' Closed after the window thread has finished with it.
        Csds2X.ListDatabase.DatabaseClose()
    End Sub
End Class
