''' <summary>
''' The parts database, Parts.mdb: PartsTable holds the parts of the calls that have several
''' (ListDbRecord.NPart): for a handle and a part number, the calls that part is made of.
''' </summary>
Friend Class clsPartsDatabase

    ''' <summary>
    ''' One row of PartsTable. WriteRec treats a PartsId of 0 or less as a record not yet stored.
    ''' </summary>
    Friend Structure PartsRecord
        Dim PartsId As Integer
        Dim Handle As Short
        Dim PartNumber As Short
        Dim PartText As String
    End Structure

    ''' <summary>
    ''' Written into the version table only when Init creates the file.
    ''' </summary>
    Private Const PARTS_DATABASE_VERSION As Integer = 1
    Private Const TABLE_PARTS As String = "PartsTable"
    Private Const PARTS_ID As String = "PartsId"
    Private Const PARTS_HANDLE As String = "Handle"
    Private Const PARTS_PART_NUMBER As String = "PartNumber"
    Private Const PARTS_PART_TEXT As String = "PartText"

    ''' <summary>
    ''' Set only after the open succeeds. Every public method checks it, so calls before Init or
    ''' after a failed Init do nothing or return an empty list.
    ''' </summary>
    Private IsOpenFlag As Boolean
    Private DatabasePathname As String
    Private dbs As DAO.Database

    Sub Init()
        Try
            DatabasePathname = FolderAndFilename(MdbFolder, PARTS_DATABASE_FILENAME)
            Dim Errflag As Boolean
            ' A new file is created with its version table, closed, and then opened below like an
            ' existing file. Both cases then go through the same table check.
            If Not ExistFile(DatabasePathname) Then
                If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
                dbs = MdbDatabaseCreate(DatabasePathname, Errflag, "")
                If Errflag Then Exit Sub
                MdbVersionTableCreate(dbs, PARTS_DATABASE_VERSION, "CSDS", "Parts Database")
                MdbDatabaseClose(dbs)
            End If
            dbs = MdbDatabaseOpen(DatabasePathname, Errflag)
            If Errflag Then Exit Sub
            IsOpenFlag = True
            ' The table is built on first open. This also covers a file that exists but lacks the
            ' table.
            If Not TableExists(dbs, TABLE_PARTS) Then
                Dim bt As New clsTableCreator
                bt.TableOpen(dbs, TABLE_PARTS, False)
                bt.AddPrimaryKey(PARTS_ID, TcPrimaryKeyType.AutoNumber)
                bt.AddField(PARTS_HANDLE, TcDataType.Integer, 0, -1)
                bt.AddField(PARTS_PART_NUMBER, TcDataType.Integer, 0, -1)
                bt.AddField(PARTS_PART_TEXT, TcDataType.Memo, 1, -1)
                bt.TableClose()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub MyDispose()
        ' The flag is cleared even when nothing was open, so a second call does not close the
        ' database twice.
        If IsOpenFlag Then MdbDatabaseClose(dbs)
        IsOpenFlag = False
    End Sub

    ''' <summary>All parts, by handle and part number.</summary>
    Function GetAllRecords() As List(Of PartsRecord)
        Dim Recs As New List(Of PartsRecord)
        Try
            If Not IsOpenFlag Then Return Recs
            Dim Errflag As Boolean
            ' Ordered by handle and then part number, so all parts of one handle come out together
            ' in part order.
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_PARTS & " ORDER BY " & PARTS_HANDLE & ", " & PARTS_PART_NUMBER, Errflag)
            If Errflag Then Return Recs
            Do Until rs.EOF
                ' Each pass sets all four fields before Add, so no value carries over from the
                ' previous row.
                Dim R As PartsRecord
                R.PartsId = RsGet_Int32OrZero(rs, PARTS_ID)
                R.Handle = RsGet_Int16OrZero(rs, PARTS_HANDLE)
                R.PartNumber = RsGet_Int16OrZero(rs, PARTS_PART_NUMBER)
                R.PartText = RsGet_TextOrEmpty(rs, PARTS_PART_TEXT)
                Recs.Add(R)
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Recs
    End Function

    Private Function MeOpenById(ByVal Id As Integer) As DAO.Recordset
        ' The id goes in as a query parameter, not as text joined into the SQL.
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_PARTS & " WHERE " & PARTS_ID & " = [pId]")
        Qd.Parameters("pId").Value = Id
        Return Qd.OpenRecordset()
    End Function

    ''' <summary>Saves the part: a new record when PartsId is 0 or less (Rec then gets its id).</summary>
    Sub WriteRec(ByRef Rec As PartsRecord)
        Try
            If Not IsOpenFlag Then Exit Sub
            Dim rs As DAO.Recordset = MeOpenById(Rec.PartsId)
            ' When no row has this id, a new row is added and its AutoNumber key is assigned on
            ' Update.
            If rs.EOF Then rs.AddNew() Else rs.Edit()
            RsUpdate_Int16(rs, PARTS_HANDLE, Rec.Handle)
            RsUpdate_Int16(rs, PARTS_PART_NUMBER, Rec.PartNumber)
            RsUpdate_Text(rs, PARTS_PART_TEXT, If(Rec.PartText, ""))
            rs.Update()
            RecordsetClose(rs)
            ' The new key is read back only for new records. For example, PartsId 0 goes in and
            ' Rec comes back with the key just given.
            If Rec.PartsId <= 0 Then Rec.PartsId = DbLastAutoIncrementValue(dbs, TABLE_PARTS, PARTS_ID)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DeleteRecById(ByVal Id As Integer)
        Try
            If Not IsOpenFlag Then Exit Sub
            Dim rs As DAO.Recordset = MeOpenById(Id)
            ' An id with no row deletes nothing.
            If Not rs.EOF Then rs.Delete()
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
