' Tests of the DAO stand-in (stubs/DAO): navigation, update, seek, find, the Jet SQL rewrite,
' schema edits and the Jet error numbers the program tests through Err.Number.
Public Class DaoStandInTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder, and xUnit makes a new instance for every test, so each
    ''' test starts from the same newly built database and sees no other test's changes.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "daotest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As DAO.Database

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        ' DateTable is built through TableDef objects and GroupTable through a CREATE TABLE
        ' statement, so the tests cover both ways of making a table.
        Db = New DAO.DBEngine().CreateDatabase(IO.Path.Combine(Folder, "Test.mdb"), DAO.LanguageConstants.dbLangGeneral)
        Dim td As DAO.TableDef = Db.CreateTableDef("DateTable")
        Dim id As DAO.Field = td.CreateField("DateId", DAO.DataTypeEnum.dbLong)
        id.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
        td.Fields.Append(id)
        td.Fields.Append(td.CreateField("DanceDate", DAO.DataTypeEnum.dbDate))
        td.Fields.Append(td.CreateField("GroupId", DAO.DataTypeEnum.dbLong))
        Dim lv As DAO.Field = td.CreateField("Level", DAO.DataTypeEnum.dbText, 50)
        lv.AllowZeroLength = True
        td.Fields.Append(lv)
        td.Fields.Append(td.CreateField("Flag", DAO.DataTypeEnum.dbBoolean))
        td.Fields.Append(td.CreateField("Notes", DAO.DataTypeEnum.dbMemo))
        Dim ix As DAO.Index = td.CreateIndex("GroupId")
        ix.Fields.Append(ix.CreateField("GroupId"))
        td.Indexes.Append(ix)
        Db.TableDefs.Append(td)
        Db.Execute("CREATE TABLE GroupTable (GroupId COUNTER PRIMARY KEY, GroupName TEXT(50))")
        Dim rs As DAO.Recordset = Db.OpenRecordset("GroupTable")
        ' GroupTable gets GroupIds 1 to 3, which the duplicate-key insert into Groups in
        ' SchemaEditsWork depends on.
        For i As Integer = 1 To 3
            rs.AddNew() : rs.Fields("GroupName").Value = "Group " & i : rs.Update()
        Next
        rs = Db.OpenRecordset("DateTable")
        ' Row i (DateId i) gets year Now.Year - 5 + i, GroupId (i Mod 3) + 1, Level "Plus" & i and
        ' Flag True only for even i. For example row 2 is three years back, with GroupId 3,
        ' "Plus2" and Flag True.
        For i As Integer = 1 To 5
            rs.AddNew()
            rs.Fields("DanceDate").Value = New Date(Now.Year - 5 + i, 1, 5)
            rs.Fields("GroupId").Value = (i Mod 3) + 1
            rs.Fields("Level").Value = "Plus" & i
            rs.Fields("Flag").Value = (i Mod 2 = 0)
            rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        Next
        rs.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Close()
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Returns Err.Number from the exception the action throws, or 0 when it throws nothing. The
    ''' DAO exceptions must carry the Jet number for Err.Number to give it.
    ''' </summary>
    Private Function ErrNumber(ByVal a As Action) As Integer
        Try
            a()
        Catch ex As Exception
            Return Err.Number
        End Try
        Return 0
    End Function

    <Fact> Public Sub NavigationWalksAllRecordsAndStopsAtEof()
        Dim rs As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable ORDER BY DateId")
        Assert.Equal(5, rs.RecordCount)
        rs.MoveFirst()
        Dim n As Integer = 0
        While Not rs.EOF
            n += 1 : Assert.Equal(n, CInt(rs.Fields("DateId").Value)) : rs.MoveNext()
        End While
        Assert.Equal(5, n)
        ' Moving on once EOF is reached raises 3021.
        Assert.Equal(3021, ErrNumber(Sub() rs.MoveNext()))
        ' MoveLast lands on DateId 5 and MovePrevious on 4. Fields(0) is DateId because that field
        ' was appended first.
        rs.MoveLast() : rs.MovePrevious()
        Assert.Equal(4, CInt(rs.Fields(0).Value))
        ' The insert sets only Level, and Requery must pick up a row added after the recordset was
        ' opened, so the count goes from 5 to 6.
        Db.Execute("INSERT INTO DateTable (Level) VALUES ('New')")
        rs.Requery()
        Assert.Equal(6, rs.RecordCount)
        Dim empty As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable WHERE DateId = 99")
        ' With no rows both EOF and BOF are True, and MoveFirst raises the same 3021 as moving
        ' past the end.
        Assert.True(empty.EOF AndAlso empty.BOF)
        Assert.Equal(3021, ErrNumber(Sub() empty.MoveFirst()))
    End Sub

    <Fact> Public Sub FieldsKeepTheirTypes()
        Dim rs As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable WHERE DateId = 2")
        Assert.IsType(Of Date)(rs.Fields("DanceDate").Value)
        Assert.IsType(Of Boolean)(rs.Fields("Flag").Value)
        ' DateId 2 is an even row, so its Flag was stored True.
        Assert.True(CBool(rs.Fields("Flag").Value))
        ' A dbLong field comes back as a .NET Integer, and Type is a Short equal to the
        ' DataTypeEnum value.
        Assert.IsType(Of Integer)(rs.Fields("GroupId").Value)
        Assert.Equal(CShort(DAO.DataTypeEnum.dbDate), rs.Fields("DanceDate").Type)
        ' Notes was never written, so it reads as DBNull, not an empty string.
        Assert.True(IsDBNull(rs.Fields("Notes").Value))
    End Sub

    <Fact> Public Sub EditUpdateDeleteAndAppendChunkReachTheTable()
        Dim rs As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable WHERE DateId = 2")
        rs.Edit()
        rs.Fields("Level").Value = "Changed"
        ' Two AppendChunk calls join their text, so "ab" then "cd" reads back as "abcd".
        rs.Fields("Notes").AppendChunk("ab") : rs.Fields("Notes").AppendChunk("cd")
        rs.Update()
        Dim back As DAO.Recordset = Db.OpenRecordset("SELECT Level, Notes FROM DateTable WHERE DateId = 2")
        Assert.Equal("Changed", back.Fields("Level").Value)
        Assert.Equal("abcd", back.Fields("Notes").Value)
        ' rs is still on DateId 2, so Delete leaves 4 of the 5 rows.
        rs.Delete()
        Assert.Equal(4, Db.OpenRecordset("DateTable").RecordCount)
        ' Assigning a field with no Edit or AddNew first raises 3020.
        Assert.Equal(3020, ErrNumber(Sub() back.Fields("Level").Value = "x"))
        Dim d As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable WHERE DateId = 3")
        ' An empty string cannot go into a date field, so the assignment raises 3421.
        Assert.Equal(3421, ErrNumber(Sub()
                                         d.Edit()
                                         d.Fields("DanceDate").Value = ""
                                     End Sub))
    End Sub

    <Fact> Public Sub SeekUsesTheIndexAndSetsNoMatch()
        Dim rs As DAO.Recordset = Db.OpenRecordset("DateTable", DAO.RecordsetTypeEnum.dbOpenTable)
        ' A table-type recordset with no Index set cannot Seek and raises 3019.
        Assert.Equal(3019, ErrNumber(Sub() rs.Seek("=", 3)))
        ' The table has a PrimaryKey index besides GroupId, as the count of 2 in SchemaEditsWork
        ' also shows. Seeking 3 on it lands on the "Plus3" row.
        rs.Index = "PrimaryKey"
        rs.Seek("=", 3)
        Assert.False(rs.NoMatch)
        Assert.Equal("Plus3", rs.Fields("Level").Value)
        ' A failed Seek sets NoMatch instead of raising an error.
        rs.Seek("=", 42)
        Assert.True(rs.NoMatch)
        rs.Index = "GroupId"
        ' With ">=" the first key of at least 3 is taken. GroupId 3 exists (rows 2 and 5), so that
        ' exact value is found.
        rs.Seek(">=", 3)
        Assert.Equal(3, CInt(rs.Fields("GroupId").Value))
        ' Reading Index on a recordset opened from SQL raises 3251.
        Assert.Equal(3251, ErrNumber(Sub()
                                         Dim x As String = Db.OpenRecordset("SELECT * FROM DateTable").Index
                                     End Sub))
    End Sub

    <Fact> Public Sub FindFirstAndFindNextEvaluateJetCriteria()
        Dim rs As DAO.Recordset = Db.OpenRecordset("SELECT * FROM DateTable ORDER BY DateId")
        ' The criteria use Jet's * wildcard and match "Plus" in any case. With Flag True only on
        ' even rows, the matches are DateIds 2 and then 4.
        rs.FindFirst("Level LIKE 'plus*' AND Flag = True")
        Assert.False(rs.NoMatch)
        Assert.Equal(2, CInt(rs.Fields("DateId").Value))
        rs.FindNext("Level LIKE 'plus*' AND Flag = True")
        Assert.Equal(4, CInt(rs.Fields("DateId").Value))
        rs.FindNext("Level LIKE 'plus*' AND Flag = True")
        Assert.True(rs.NoMatch)
    End Sub

    <Fact> Public Sub JetSqlIsRewritten()
        ' y is the year of row 2 (Now.Year - 5 + 2), so the # date literal and the UCASE test both
        ' pick that one row.
        Dim y As Integer = Now.Year - 3
        Assert.Equal(1, Db.OpenRecordset("SELECT DateId FROM DateTable WHERE DanceDate = #" & y & "-01-05# AND UCASE(Level) = 'PLUS2'").RecordCount)
        ' DateDiff in years keeps rows at most two years back, which are rows 3 to 5. Each keeps
        ' one row through the LEFT JOIN, since every GroupId is in GroupTable.
        Assert.Equal(3, Db.OpenRecordset("SELECT DateId, GroupName FROM (DateTable LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) WHERE DateDiff (""yyyy"", [DanceDate], Date()) <= 2").RecordCount)
        ' All five Levels are non-empty and the GroupIds run 2, 3, 1, 2, 3, so DISTINCT gives 3
        ' values.
        Assert.Equal(3, Db.OpenRecordset("SELECT DISTINCT(GroupId) FROM DateTable WHERE LEN(Level) > 0").RecordCount)
        Assert.Equal(2, Db.OpenRecordset("SELECT TOP 2 * FROM DateTable ORDER BY DateId").RecordCount)
        ' The lower-case false and the & string join are Jet syntax. RecordsAffected shows that
        ' exactly one row changed.
        Db.Execute("UPDATE DateTable SET Flag = false, Level = 'L' & 'x' WHERE DateId = 4")
        Assert.Equal(1, Db.RecordsAffected)
        Assert.Equal("Lx", Db.OpenRecordset("SELECT Level FROM DateTable WHERE DateId = 4 AND Flag = False").Fields(0).Value)
        ' A PARAMETERS clause in a nameless QueryDef is filled through Parameters before opening.
        ' UCASE(Level) = "PLUS5" picks row 5.
        Dim q As DAO.QueryDef = Db.CreateQueryDef("", "PARAMETERS [pTitle] Text; SELECT * FROM DateTable WHERE UCASE(Level) = [pTitle]")
        q.Parameters("pTitle").Value = "PLUS5"
        Dim rs As DAO.Recordset = q.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Assert.Equal(5, CInt(rs.Fields("DateId").Value))
        ' A snapshot cannot be edited, so Edit raises 3027.
        Assert.Equal(3027, ErrNumber(Sub() rs.Edit()))
    End Sub

    <Fact> Public Sub SchemaEditsWork()
        Dim tbl As DAO.TableDef = Db.TableDefs.Item("DateTable")
        ' Appending a field with a name the table already has raises 3191.
        Assert.Equal(3191, ErrNumber(Sub() tbl.Fields.Append(tbl.CreateField("Level", DAO.DataTypeEnum.dbText))))
        tbl.Fields.Append(tbl.CreateField("Extra", DAO.DataTypeEnum.dbText))
        ' The rename goes through a new TableDefs lookup, so it must reach the stored table and
        ' not just the tbl object.
        Db.TableDefs.Item("DateTable").Fields.Item("Extra").Name = "Extra2"
        ' After ALTER COLUMN to TEXT the stored values become strings: row 1 had GroupId 2 and now
        ' reads "2".
        Db.Execute("ALTER TABLE DateTable ALTER COLUMN GroupId TEXT")
        Assert.Equal(CShort(DAO.DataTypeEnum.dbText), Db.TableDefs("DateTable").Fields("GroupId").Type)
        Assert.Equal("2", Db.OpenRecordset("SELECT GroupId FROM DateTable WHERE DateId = 1").Fields(0).Value)
        Db.Execute("ALTER TABLE DateTable ADD COLUMN TmpDate DATE")
        Db.Execute("UPDATE DateTable SET TmpDate = DanceDate")
        Db.TableDefs.Item("DateTable").Fields.Delete("TmpDate")
        ' After the rename the old name is gone from TableDefs (3265). The rows keep their keys,
        ' so inserting GroupId 1 into Groups raises 3022.
        Db.TableDefs.Item("GroupTable").Name = "Groups"
        Assert.Equal(3265, ErrNumber(Sub()
                                         Dim n As String = Db.TableDefs.Item("GroupTable").Name
                                     End Sub))
        Assert.Equal(3022, ErrNumber(Sub() Db.Execute("INSERT INTO Groups (GroupId, GroupName) VALUES (1, 'x')")))
        ' Adding and deleting fields leaves both indexes, GroupId and PrimaryKey, in place.
        Assert.Equal(2, Db.TableDefs("DateTable").Indexes.Count)
    End Sub

    <Fact> Public Sub MissingAndExistingFilesRaiseJetErrors()
        Dim e As New DAO.DBEngine
        ' Opening a missing file raises 3024, and creating over the fixture's Test.mdb raises
        ' 3204.
        Assert.Equal(3024, ErrNumber(Sub() e.OpenDatabase(IO.Path.Combine(Folder, "None.mdb"))))
        Assert.Equal(3204, ErrNumber(Sub() e.CreateDatabase(IO.Path.Combine(Folder, "Test.mdb"))))
        Dim j As New JRO.JetEngine
        j.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Folder, "Test.mdb"),
                          "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Folder, "Copy.mdb") & ";Jet OLEDB:Engine Type=5")
        ' The copy is opened under an upper-case name, so the path must match regardless of case.
        ' All 5 rows must be in it.
        Dim c As DAO.Database = e.OpenDatabase(IO.Path.Combine(Folder, "COPY.MDB"))
        Assert.Equal(5, c.OpenRecordset("DateTable").RecordCount)
        c.Close()
    End Sub

End Class
