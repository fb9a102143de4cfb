Imports System.Reflection
Imports csds2.EllavanChestDefX

''' <summary>
''' The chest definitions database, EllavanChest.mdb: EllavanChestTable (one definition per call,
''' with its ten handles and its text in each language) and the Def2 tables: Def2Table, Def2ItemTable
''' (the text items of a Def2 entry) and Def2PictureTable. The Def2 tables have one field per member
''' of Def2Record, Def2ItemRecord and Def2PictureRecord.
''' </summary>
Friend Class clsEllavanChestDatabase

    Private Const ELLAVAN_CHEST_DATABASE_VERSION As Integer = 1
    Private Const TABLE_ELLAVAN_CHEST As String = "EllavanChestTable"
    Private Const CC_ID As String = "EllavanChestId"
    Private Const CC_HANDLE As String = "Handle" ' Handle1 .. Handle10
    Friend Const TABLE_DEF2 As String = "Def2Table"
    Friend Const TABLE_DEF2_ITEM As String = "Def2ItemTable"
    Friend Const TABLE_DEF2_PICTURE As String = "Def2PictureTable"

    ''' <summary>
    ''' Set only after the database has opened. The public methods that test it return their empty
    ''' or -1 result while it is False.
    ''' </summary>
    Private IsOpenFlag As Boolean
    Private DatabasePathname As String
    Private dbs As DAO.Database

    Sub New()
        Try
            ' The file sits in MdbFolder, and a missing file is created first with only the
            ' version table.
            DatabasePathname = FolderAndFilename(MdbFolder, ELLAVAN_CHEST_DATABASE_FILENAME)
            Dim Errflag As Boolean
            If Not ExistFile(DatabasePathname) Then
                If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
                dbs = MdbDatabaseCreate(DatabasePathname, Errflag, "")
                If Errflag Then Exit Sub
                MdbVersionTableCreate(dbs, ELLAVAN_CHEST_DATABASE_VERSION, "CSDS", "Ellavan Chest Database")
                ' The new file is closed and then opened again below, so a created file and an
                ' existing file take the same path from here.
                MdbDatabaseClose(dbs)
            End If
            dbs = MdbDatabaseOpen(DatabasePathname, Errflag)
            If Errflag Then Exit Sub
            IsOpenFlag = True
            ' Each table is created only when it is missing. A table that already exists is left
            ' as it is, and a database lacking some tables gets those tables added.
            If Not TableExists(dbs, TABLE_ELLAVAN_CHEST) Then MeCreateTable(TABLE_ELLAVAN_CHEST, GetType(EllavanChestRecord), CC_ID)
            If Not TableExists(dbs, TABLE_DEF2) Then MeCreateTable(TABLE_DEF2, GetType(Def2Record), "Def2Id")
            If Not TableExists(dbs, TABLE_DEF2_ITEM) Then MeCreateTable(TABLE_DEF2_ITEM, GetType(Def2ItemRecord), "Def2ItemId")
            If Not TableExists(dbs, TABLE_DEF2_PICTURE) Then MeCreateTable(TABLE_DEF2_PICTURE, GetType(Def2PictureRecord), "Def2PictureId")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the database only when it is open. Afterwards every method that tests IsOpenFlag does
    ''' nothing.
    ''' </summary>
    Sub MyDispose()
        If IsOpenFlag Then MdbDatabaseClose(dbs)
        IsOpenFlag = False
    End Sub

    ''' <summary>A field per member of the record (an array member: Name1 .. Name10).</summary>
    Private Sub MeCreateTable(ByVal TableName As String, ByVal RecType As Type, ByVal IdName As String)
        Dim bt As New clsTableCreator
        ' The primary key column is added first. Every other public field of RecType becomes one
        ' column with the same name.
        bt.TableOpen(dbs, TableName, False)
        bt.AddPrimaryKey(IdName, TcPrimaryKeyType.LongInteger)
        For Each F As FieldInfo In RecType.GetFields()
            ' The id field is already the primary key, so it is not added a second time.
            If F.Name = IdName Then Continue For
            If F.FieldType.IsArray Then
                For J As Integer = 1 To 10
                    ' An array member becomes the ten columns Handle1 .. Handle10, whatever the
                    ' member is called, matching what WriteRec and EllavanChestRecFromRecordset
                    ' read and write.
                    bt.AddField(CC_HANDLE & CStr(J), TcDataType.Integer, 0, -1)
                Next J
            Else
                bt.AddField(F.Name, MeFieldType(F.FieldType), 1, -1)
            End If
        Next
        bt.TableClose()
    End Sub

    Private Function MeFieldType(ByVal T As Type) As TcDataType
        ' Integer maps to Long and Short to Integer, following the Access names, where Long is
        ' 32-bit and Integer is 16-bit. String and every type not listed get a Memo column.
        If T Is GetType(Integer) Then Return TcDataType.Long
        If T Is GetType(Short) Then Return TcDataType.Integer
        If T Is GetType(Boolean) Then Return TcDataType.Boolean
        If T Is GetType(Date) Then Return TcDataType.Date
        Return TcDataType.Memo
    End Function

    ''' <summary>Fills the record (boxed; a ValueType is not copied when passed) from the current record of the recordset.</summary>
    Private Function MeRecFromRecordset(ByVal rs As DAO.Recordset, ByVal Rec As ValueType) As ValueType
        ' Rec refers to a boxed structure, so FieldInfo.SetValue changes the box itself. The
        ' caller must box the record, pass the box and unbox the result. Fields of other types,
        ' such as Date or arrays, keep the values they had.
        For Each F As FieldInfo In Rec.GetType.GetFields()
            If F.FieldType Is GetType(Integer) Then
                F.SetValue(Rec, RsGet_Int32OrZero(rs, F.Name))
            ElseIf F.FieldType Is GetType(Short) Then
                F.SetValue(Rec, RsGet_Int16OrZero(rs, F.Name))
            ElseIf F.FieldType Is GetType(Boolean) Then
                F.SetValue(Rec, RsGet_BooleanOrFalse(rs, F.Name))
            ElseIf F.FieldType Is GetType(String) Then
                F.SetValue(Rec, RsGet_TextOrEmpty(rs, F.Name))
            End If
        Next
        Return Rec
    End Function

    '------------------------------------------------------- CHEST DEFINITIONS
    Function GetAllRecords() As DAO.Recordset
        Dim Errflag As Boolean
        ' Sorted by CallName, the order EllavanChestIdFromHandle depends on to choose the first
        ' match. The recordset stays open and belongs to the caller.
        Return RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_ELLAVAN_CHEST & " ORDER BY CallName", Errflag)
    End Function

    Function EllavanChestRecFromRecordset(ByVal rs As DAO.Recordset) As EllavanChestRecord
        Dim R As New EllavanChestRecord
        ' Initialize runs first, so the fields that MeRecFromRecordset does not read keep their
        ' initial values.
        R.Initialize()
        Dim Boxed As ValueType = R
        MeRecFromRecordset(rs, Boxed)
        R = CType(Boxed, EllavanChestRecord)
        ' HandleArray gets 11 elements. Index 0 is unused, and 1 .. 10 take columns Handle1 ..
        ' Handle10, with Null read as 0.
        ReDim R.HandleArray(10)
        For J As Integer = 1 To 10
            R.HandleArray(J) = RsGet_Int16OrZero(rs, CC_HANDLE & CStr(J))
        Next J
        Return R
    End Function

    ''' <summary>The definition of that id; EllavanChestId is -1 when there is none.</summary>
    Function ReadRecById(ByVal Id As Integer) As EllavanChestRecord
        Dim R As New EllavanChestRecord
        R.Initialize()
        R.EllavanChestId = -1
        Try
            ' The record returned keeps EllavanChestId -1 when the database is closed, when the id
            ' is 0 or less, when no record matches, or when an error occurs before a record is
            ' read.
            If Not IsOpenFlag OrElse Id <= 0 Then Return R
            Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_ELLAVAN_CHEST & " WHERE " & CC_ID & " = [pId]")
            Qd.Parameters("pId").Value = Id
            Dim rs As DAO.Recordset = Qd.OpenRecordset()
            If Not rs.EOF Then R = EllavanChestRecFromRecordset(rs)
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return R
    End Function

    Sub DeleteRecById(ByVal Id As Integer)
        Try
            If Not IsOpenFlag Then Exit Sub
            ' An id that no record has deletes nothing.
            Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; DELETE FROM " & TABLE_ELLAVAN_CHEST & " WHERE " & CC_ID & " = [pId]")
            Qd.Parameters("pId").Value = Id
            Qd.Execute()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub ClearAllEllavanChestRecords()
        ' Removes every chest definition; the Def2 tables are not touched.
        If IsOpenFlag Then TableClearContents(dbs, TABLE_ELLAVAN_CHEST)
    End Sub

    ''' <summary>The first definition (by call name) that lists the handle, -1 when none does.</summary>
    Function EllavanChestIdFromHandle(ByVal Handle As Integer) As Integer
        Try
            ' A handle of 0 or less is rejected because WriteRec fills empty handle slots with 0,
            ' so 0 would match nearly every record.
            If Not IsOpenFlag OrElse Handle <= 0 Then Return -1
            Dim rs As DAO.Recordset = GetAllRecords()
            Do Until rs.EOF
                For J As Integer = 1 To 10
                    ' Every slot of every record is checked in CallName order. If handle 37 is in
                    ' Handle4 of "Alpha" and in Handle1 of "Beta", the id of "Alpha" is returned.
                    If RsGet_Int16OrZero(rs, CC_HANDLE & CStr(J)) = Handle Then
                        ' The id is assigned to the function name before the recordset is closed
                        ' and the function is left.
                        EllavanChestIdFromHandle = RsGet_Int32OrZero(rs, CC_ID)
                        RecordsetClose(rs)
                        Exit Function
                    End If
                Next J
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    '------------------------------------------------------- DEF2
    Function Def2GetAllRecords() As DAO.Recordset
        Return MeGetAll(TABLE_DEF2, "CallName")
    End Function

    Function Def2RecFromRecordset(ByVal rs As DAO.Recordset) As Def2Record
        ' The new Def2Record is boxed when it is passed as a ValueType, and the box that is
        ' returned, now filled, is unboxed.
        Return CType(MeRecFromRecordset(rs, New Def2Record), Def2Record)
    End Function

    Function Def2ItemGetAllRecords() As DAO.Recordset
        ' Items come grouped by their Def2 entry, then by language, then by SpotInd.
        Return MeGetAll(TABLE_DEF2_ITEM, "Def2Id, LangId, SpotInd")
    End Function

    Function Def2PictureGetAllRecords() As DAO.Recordset
        Return MeGetAll(TABLE_DEF2_PICTURE, "Def2PictureId")
    End Function

    ''' <summary>The records of the recordset as a table (one column per field), for a grid.</summary>
    Function RecordsetToDataTable(ByVal rs As DAO.Recordset) As DataTable
        Dim Dt As New DataTable
        Try
            For Each F As DAO.Field In rs.Fields
                ' Every column is a String, so Date, Boolean and number fields all show as text.
                Dt.Columns.Add(F.Name, GetType(String))
            Next
            Do Until rs.EOF
                Dim Row As DataRow = Dt.NewRow
                For Each F As DAO.Field In rs.Fields
                    ' Null becomes an empty string. Any other value is shown as its CStr text.
                    Row(F.Name) = If(IsDBNull(F.Value) OrElse F.Value Is Nothing, "", CStr(F.Value))
                Next
                Dt.Rows.Add(Row)
                rs.MoveNext()
            Loop
            ' The recordset is read to its end and closed, so the caller must not use it
            ' afterwards. After an error, the rows read so far are returned.
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Dt
    End Function

    Private Function MeGetAll(ByVal TableName As String, ByVal OrderBy As String) As DAO.Recordset
        Dim Errflag As Boolean
        ' OrderBy is placed in the SQL text as it is, so it must be a valid list of columns, such
        ' as "Def2Id, LangId, SpotInd".
        Return RecordsetOpenSql(dbs, "SELECT * FROM " & TableName & " ORDER BY " & OrderBy, Errflag)
    End Function

    ''' <summary>
    ''' Replaces the Def2 tables with the web backup files the user picks in a folder: Def2Table.txt,
    ''' Def2ItemTable.txt and Def2PictureTable.txt, each a line of field names and then one line
    ''' per record, fields separated by tabs. SaveFlag tells whether a table was replaced.
    ''' </summary>
    Sub ReplaceDataFromWebBackupFiles(ByVal OwnerForm As Form, ByRef SaveFlag As Boolean)
        SaveFlag = False
        Try
            If Not IsOpenFlag Then Exit Sub
            Dim Dlg As New FolderBrowserDialog
            Dlg.Description = "Folder of the web backup files (" & TABLE_DEF2 & ".txt, ...)"
            If Dlg.ShowDialog(OwnerForm) <> DialogResult.OK Then Exit Sub
            ' Each of the three files is optional. A missing or empty file leaves its table
            ' untouched.
            For Each TableName As String In New String() {TABLE_DEF2, TABLE_DEF2_ITEM, TABLE_DEF2_PICTURE}
                Dim Pathname As String = IO.Path.Combine(Dlg.SelectedPath, TableName & ".txt")
                If Not IO.File.Exists(Pathname) Then Continue For
                Dim Lines() As String = IO.File.ReadAllLines(Pathname)
                If Lines.Length = 0 Then Continue For
                ' The first line gives the column names, and each later value is matched to the
                ' name at the same position.
                Dim Names() As String = Lines(0).Split(vbTab(0))
                ' The table is cleared before it is filled, so it ends up holding only the rows of
                ' the file.
                TableClearContents(dbs, TableName)
                Dim Errflag As Boolean
                Dim rs As DAO.Recordset = RecordsetOpenTable(dbs, TableName, Errflag, 0)
                ' A failure to open ends the whole import. Tables replaced earlier keep their new
                ' rows, and SaveFlag stays True for them.
                If Errflag Then Exit Sub
                For L As Integer = 1 To Lines.Length - 1
                    If Lines(L).Length = 0 Then Continue For
                    Dim Values() As String = Lines(L).Split(vbTab(0))
                    rs.AddNew()
                    ' Only the shorter of the header and the line is used. With 5 names and 3
                    ' values, only the first 3 fields are set. Each value goes in as text and is
                    ' converted by DAO to the type of the field.
                    For K As Integer = 0 To Math.Min(Names.Length, Values.Length) - 1
                        rs.Fields(Names(K).Trim).Value = Values(K)
                    Next K
                    rs.Update()
                Next L
                RecordsetClose(rs)
                SaveFlag = True
            Next
            ' Shown only when no table was replaced, either because no file was there or because
            ' every file was empty.
            If Not SaveFlag Then MyMsgBoxExclamation("No web backup files found in" & vbCrLf & Dlg.SelectedPath)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
