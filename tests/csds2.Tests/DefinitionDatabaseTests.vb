Imports csds2

' The definition database (clsDefinitionDatabase over Definitions.mdb) and the chest definitions
' database (clsEllavanChestDatabase over EllavanChest.mdb), on a new data folder.
Public Class DefinitionDatabaseTests
    Implements IDisposable

    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "deftest-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        ' MdbFolder is a shared setting. Pointing it at the new folder makes the definition
        ' databases live there.
        CSDS1.MdbFolder = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact> Public Sub ADefinitionIsAddedFoundAndDeleted()
        Dim Db As New clsDefinitionDatabase
        Dim ErrorFlag As Boolean
        Db.DatabaseOpen(ErrorFlag)
        Assert.False(ErrorFlag)
        Dim R As New DefinitionDatabaseCsdsX.DefinitionRecord
        R.CleanCallName = "Swing Thru"
        R.Text = "Turn half by the right, then by the left."
        R.Handle = 512
        R.Source = DefinitionDatabaseCsdsX.EnumDefSource.CALLERLAB
        ' WriteRec gives R its new DefinitionId, which is above 0.
        Db.WriteRec(R)
        Assert.True(R.DefinitionId > 0)
        Db.DatabaseOpen(ErrorFlag) ' a second user (frmDef2) ...
        Db.DatabaseClose() ' ... closing does not close it for the first
        Dim All As List(Of DefinitionDatabaseCsdsX.DefinitionRecord) = Db.GetAllRecords()
        Assert.Single(All)
        Assert.Equal("Swing Thru", All(0).CleanCallName)
        Assert.Equal(R.Text, All(0).Text)
        ' The lookup goes by Handle: 512 was written and 513 was not.
        Assert.True(Db.CallerlabDefExistsForHandle(512))
        Assert.False(Db.CallerlabDefExistsForHandle(513))
        Db.DeleteRecById(R.DefinitionId)
        Assert.Empty(Db.GetAllRecords())
        Db.DatabaseClose()
        Assert.Empty(Db.GetAllRecords()) ' closed: nothing, no failure
    End Sub

    <Fact> Public Sub AChestDefinitionIsFoundByIdAndByHandle()
        Dim Cc As New clsEllavanChestDatabase
        ' A first instance is made and disposed before the rows go in directly. The second
        ' instance, made afterwards, reads them.
        Cc.MyDispose()
        Dim Failed As Boolean
        Dim dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(IO.Path.Combine(Folder, "EllavanChest.mdb"), Failed)
        Assert.False(Failed)
        ' This row's Handle2 is 514, which comes back as HandleArray(2) and is what
        ' EllavanChestIdFromHandle finds below.
        DatabaseRout2X.SqlExecute(dbs, "INSERT INTO EllavanChestTable (EllavanChestId, CallName, Handle1, Handle2, EnglishText) VALUES (7, 'Swing Thru', 512, 514, 'turn')", 0)
        DatabaseRout2X.SqlExecute(dbs, "INSERT INTO Def2Table (Def2Id, CallName, EnglishSubDefText) VALUES (3, '<b>Swing &amp; Thru</b>', 'sub')", 0)
        DatabaseRout2X.MdbDatabaseClose(dbs)
        Cc = New clsEllavanChestDatabase
        Dim R As EllavanChestDefX.EllavanChestRecord = Cc.ReadRecById(7)
        Assert.Equal("Swing Thru", R.CallName)
        Assert.Equal(514S, R.HandleArray(2))
        ' A missing id gives a record whose EllavanChestId is -1 instead of an error. A handle no
        ' row has likewise gives -1.
        Assert.Equal(-1, Cc.ReadRecById(8).EllavanChestId)
        ' 514 is only the row's second handle, so the lookup searches past Handle1.
        Assert.Equal(7, Cc.EllavanChestIdFromHandle(514))
        Assert.Equal(-1, Cc.EllavanChestIdFromHandle(513))
        Cc.MyDispose()
        Dim Pathname As String = IO.Path.Combine(Folder, "d2.html")
        Dim ErrorFlag As Boolean
        ' The HTML title is the CallName with its tags removed and the &amp; entity kept as it is.
        DefRoutX.Def2GetHtml(3, Pathname, ErrorFlag)
        Assert.False(ErrorFlag)
        Assert.Contains("<title>Swing &amp; Thru</title>", IO.File.ReadAllText(Pathname))
        ' Def2Id 4 has no row, so ErrorFlag is set.
        DefRoutX.Def2GetHtml(4, Pathname, ErrorFlag)
        Assert.True(ErrorFlag)
    End Sub
End Class
