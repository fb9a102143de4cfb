' Tests of the data-access layer over the DAO stand-in: databases made and reopened through
' DatabaseRout2X, tables through clsTableCreator, the VersionTable, and a database no code creates
' made from its schema on a first open (DatabaseSchemaX).
Public Class DatabaseLayerTests
    Implements IDisposable

    ''' <summary>
    ''' One folder per test instance. Dispose deletes it together with every database made in it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "dbtest-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact> Public Sub ARecordWrittenIsReadBackAfterReopening()
        Dim Pathname As String = IO.Path.Combine(Folder, "Dance.mdb")
        Dim Failed As Boolean
        ' Failed is an output flag that each DatabaseRout2X call sets.
        Dim dbs As DAO.Database = DatabaseRout2X.MdbDatabaseCreate(Pathname, Failed, "")
        Assert.False(Failed)
        ' The version starts at 3; it is later put to 4 and read back after a reopen.
        DatabaseRoutVersionTable.MdbVersionTableCreate(dbs, 3, "CSDS", "Dance Database")
        Dim Tc As New clsTableCreator
        Tc.TableOpen(dbs, "TemplateTable", False)
        Tc.AddPrimaryKey("TemplateId", 0)
        Tc.AddField("Title", TcDataType.Text, 0, -1)
        Tc.AddField("SeqList", TcDataType.Memo, 1, -1)
        Tc.TableClose()
        ' MdbDatabaseClose also sets the caller's variable to Nothing, so dbs holds no database
        ' after a close.
        DatabaseRout2X.MdbDatabaseClose(dbs)
        Assert.Null(dbs)

        dbs = DatabaseRout2X.MdbDatabaseOpen(Pathname, Failed)
        Assert.False(Failed)
        Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, "TemplateTable", Failed, 0)
        rs.AddNew()
        DatabaseRoutX.RsUpdate_Text(rs, "Title", "Saturday")
        ' The bytes are stored in a memo field and must come back byte for byte after the reopen.
        DatabaseRoutX.RsUpdate_ByteArrayMemo(rs, "SeqList", New Byte() {1, 2, 3})
        rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        DatabaseRout2X.RecordsetClose(rs)
        ' The first row of a new table gets autoincrement value 1.
        Dim Id As Integer = DatabaseRout2X.DbLastAutoIncrementValue(dbs, "TemplateTable", "TemplateId")
        Assert.Equal(1, Id)
        DatabaseRoutVersionTable.MdbVersionTablePutVersion(dbs, 4)
        DatabaseRout2X.MdbDatabaseClose(dbs)

        ' Reopening shows that the row, the bytes and the version reached the file.
        dbs = DatabaseRout2X.MdbDatabaseOpen(Pathname, Failed)
        rs = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT * FROM TemplateTable WHERE TemplateId = " & Id, Failed)
        Assert.False(Failed)
        Assert.Equal(1, rs.RecordCount)
        rs.MoveFirst()
        Assert.Equal("Saturday", DatabaseRoutX.RsGet_TextOrEmpty(rs, "Title"))
        Assert.Equal(New Byte() {1, 2, 3}, DatabaseRoutX.RsGet_ByteArrayMemo(rs, "SeqList"))
        DatabaseRout2X.RecordsetClose(rs)
        Assert.Equal(4, DatabaseRoutVersionTable.MdbVersionTableGetVersion(dbs))
        Assert.True(DatabaseRout2X.TableExists(dbs, "VersionTable"))
        Assert.Equal("TemplateId", DatabaseRout2X.TablePrimaryFieldGetName(dbs, "TemplateTable", 0))
        Assert.Equal(1, DatabaseRout2X.DbTableRecordCount(dbs, "TemplateTable", "TemplateId", ""))
        ' TableClearContents removes the rows but keeps the table, so the count drops from 1 to 0.
        DatabaseRout2X.TableClearContents(dbs, "TemplateTable")
        Assert.Equal(0, DatabaseRout2X.DbTableRecordCount(dbs, "TemplateTable", "TemplateId", ""))
        DatabaseRout2X.MdbDatabaseClose(dbs)
    End Sub

    <Fact> Public Sub ADatabaseNoCodeCreatesIsMadeFromItsSchema()
        Dim Pathname As String = IO.Path.Combine(Folder, "RoundCue.mdb")
        Dim Failed As Boolean
        ' RoundCue.mdb does not exist, yet the open succeeds and gives a RoundsTable with these
        ' columns and no rows.
        Dim dbs As DAO.Database = DatabaseRout2X.MdbDatabaseOpen(Pathname, Failed)
        Assert.False(Failed)
        Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT RoundsId, Title, Type, Full, Phase, Choreo FROM RoundsTable WHERE LenCueSheet > 0", Failed, DatabaseRout2X.DaoCursorType.DEFAULT)
        Assert.False(Failed)
        Assert.Equal(0, rs.RecordCount)
        DatabaseRout2X.RecordsetClose(rs)
        DatabaseRout2X.MdbDatabaseClose(dbs)
        ' Opening this one database does not also create userinfo.mdb.
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "userinfo.mdb")))
    End Sub

    <Fact> Public Sub FixedLayoutFieldsRoundTrip()
        ' Buf(13) holds 14 bytes: 8 for the string, 2 for the Int16 and 4 for the Int32, so Ptr
        ' ends at 14.
        Dim Buf(13) As Byte, Ptr As Integer = 0
        ByteArrayRoutX.ByteArrayInsertStringAdvance(Buf, Ptr, "Hello", 8)
        ByteArrayRoutX.ByteArrayInsertInt16Advance(Buf, Ptr, -2)
        ByteArrayRoutX.ByteArrayInsertInt32Advance(Buf, Ptr, 123456)
        Ptr = 0
        ' "Hello" fills 5 of its 8 bytes and reads back without the padding.
        Assert.Equal("Hello", ByteArrayRoutX.ByteArrayExtractStringAdvance(Buf, Ptr, 8))
        Assert.Equal(-2S, ByteArrayRoutX.ByteArrayExtractInt16Advance(Buf, Ptr))
        Assert.Equal(123456, ByteArrayRoutX.ByteArrayExtractInt32Advance(Buf, Ptr))
        Assert.Equal(14, Ptr)
    End Sub

End Class
