Imports System.Reflection
Imports csds2.DefinitionDatabaseCsdsX

''' <summary>
''' The definition database, Definitions.mdb: DefinitionTable, one field per member of
''' DefinitionRecord. DatabaseOpen and DatabaseClose pair up: the file stays open until every
''' DatabaseOpen has had its DatabaseClose.
''' </summary>
Friend Class clsDefinitionDatabase

    Private Const DEFINITION_DATABASE_VERSION As Integer = 1
    Private Const TABLE_DEFINITION As String = "DefinitionTable"
    Private Const DEF_ID As String = "DefinitionId"

    ''' <summary>
    ''' Nesting count of DatabaseOpen calls not yet matched by DatabaseClose; 0 means closed, and
    ''' dbs is only used while it is above 0.
    ''' </summary>
    Private OpenCount As Integer = 0
    Private DatabasePathname As String
    Private dbs As DAO.Database

    ''' <summary>
    ''' ErrorFlag comes back True on failure. When the file is already open, the call only bumps the
    ''' count. Otherwise it creates a missing file with its version table, opens it, and builds
    ''' DefinitionTable from the public fields of DefinitionRecord if that table is absent.
    ''' </summary>
    Sub DatabaseOpen(ByRef ErrorFlag As Boolean)
        ErrorFlag = False
        If OpenCount > 0 Then
            OpenCount += 1
            Exit Sub
        End If
        ' Set before the work so that every Exit Sub below, and the Catch, leave the caller with a
        ' failure.
        ErrorFlag = True
        Try
            DatabasePathname = FolderAndFilename(MdbFolder, DEFINITION_DATABASE_FILENAME)
            Dim Errflag As Boolean
            If Not ExistFile(DatabasePathname) Then
                If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
                dbs = MdbDatabaseCreate(DatabasePathname, Errflag, "")
                If Errflag Then Exit Sub
                MdbVersionTableCreate(dbs, DEFINITION_DATABASE_VERSION, "CSDS", "Definition Database")
                ' The new file is closed again so that new and existing files both go through the
                ' same open at the next step.
                MdbDatabaseClose(dbs)
            End If
            dbs = MdbDatabaseOpen(DatabasePathname, Errflag)
            If Errflag Then Exit Sub
            ' An existing table is left as it is, so its columns are not compared with
            ' DefinitionRecord's fields.
            If Not TableExists(dbs, TABLE_DEFINITION) Then
                Dim bt As New clsTableCreator
                bt.TableOpen(dbs, TABLE_DEFINITION, False)
                bt.AddPrimaryKey(DEF_ID, TcPrimaryKeyType.AutoNumber)
                For Each F As FieldInfo In GetType(DefinitionRecord).GetFields()
                    If F.Name = DEF_ID Then Continue For
                    ' Maps .NET types to Access column types. Integer becomes Long and Short
                    ' becomes Integer, since Access names its 32-bit and 16-bit integers that way.
                    ' Boolean and Date keep their kinds, and any other type, such as String,
                    ' becomes Memo.
                    bt.AddField(F.Name, If(F.FieldType Is GetType(Integer), TcDataType.Long, If(F.FieldType Is GetType(Short), TcDataType.Integer, _
                        If(F.FieldType Is GetType(Boolean), TcDataType.Boolean, If(F.FieldType Is GetType(Date), TcDataType.Date, TcDataType.Memo)))), 1, -1)
                Next
                bt.TableClose()
            End If
            ' Reached only when every step succeeded; after a failure the count stays 0, so a
            ' later DatabaseClose does nothing.
            OpenCount = 1
            ErrorFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DatabaseClose()
        ' Extra closes are ignored, so the count never goes below zero.
        If OpenCount <= 0 Then Exit Sub
        OpenCount -= 1
        If OpenCount = 0 Then MdbDatabaseClose(dbs)
    End Sub

    ''' <summary>All definitions, by call name.</summary>
    Function GetAllRecords() As List(Of DefinitionRecord)
        Dim Recs As New List(Of DefinitionRecord)
        Try
            ' Returns an empty list when the database is not open or the query fails. An exception
            ' partway through returns the records read so far.
            If OpenCount <= 0 Then Return Recs
            Dim Errflag As Boolean
            ' The ORDER BY relies on a CleanCallName column, which exists only if DefinitionRecord
            ' has a field of that name.
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_DEFINITION & " ORDER BY CleanCallName", Errflag)
            If Errflag Then Return Recs
            Do Until rs.EOF
                Recs.Add(MeRecFromRecordset(rs))
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Recs
    End Function

    ''' <summary>
    ''' Uses the same type dispatch as the column mapping in DatabaseOpen, so each field is read
    ''' back in the type it was stored with.
    ''' </summary>
    Private Function MeRecFromRecordset(ByVal rs As DAO.Recordset) As DefinitionRecord
        Dim Boxed As ValueType = New DefinitionRecord ' a ValueType is not copied when passed, so SetValue fills it
        For Each F As FieldInfo In GetType(DefinitionRecord).GetFields()
            If F.FieldType Is GetType(Integer) Then
                F.SetValue(Boxed, RsGet_Int32OrZero(rs, F.Name))
            ElseIf F.FieldType Is GetType(Short) Then
                F.SetValue(Boxed, RsGet_Int16OrZero(rs, F.Name))
            ElseIf F.FieldType Is GetType(Boolean) Then
                F.SetValue(Boxed, RsGet_BooleanOrFalse(rs, F.Name))
            ElseIf F.FieldType Is GetType(Date) Then
                F.SetValue(Boxed, RsGet_Date(rs, F.Name))
            Else
                F.SetValue(Boxed, RsGet_TextOrEmpty(rs, F.Name))
            End If
        Next
        ' Unboxes the filled copy back into a DefinitionRecord value.
        Return CType(Boxed, DefinitionRecord)
    End Function

    Private Function MeOpenById(ByVal Id As Integer) As DAO.Recordset
        ' The id is passed as a typed Long parameter rather than joined into the SQL text.
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; SELECT * FROM " & TABLE_DEFINITION & " WHERE " & DEF_ID & " = [pId]")
        Qd.Parameters("pId").Value = Id
        Return Qd.OpenRecordset()
    End Function

    ''' <summary>
    ''' Saves the definition: a new record when DefinitionId is 0 or less (Rec then gets its id),
    ''' else the record of that id. LastModified is set to now.
    ''' </summary>
    Sub WriteRec(ByRef Rec As DefinitionRecord)
        Try
            If OpenCount <= 0 Then Exit Sub
            ' Set on the caller's Rec, which is passed ByRef, and before the field loop, so the
            ' saved row and the caller's copy hold the same time.
            Rec.LastModified = Now
            Dim rs As DAO.Recordset = MeOpenById(Rec.DefinitionId)
            ' An empty result means a new row. For example, DefinitionId 0 matches nothing and
            ' adds a row, while an id that is found edits that row.
            If rs.EOF Then rs.AddNew() Else rs.Edit()
            For Each F As FieldInfo In GetType(DefinitionRecord).GetFields()
                ' The id column is an AutoNumber, so the database assigns it and it is never
                ' written.
                If F.Name = DEF_ID Then Continue For
                Dim V As Object = F.GetValue(Rec)
                If F.FieldType Is GetType(Date) Then
                    RsUpdate_Date(rs, F.Name, CDate(V), 0)
                ElseIf F.FieldType Is GetType(String) Then
                    ' A Nothing string is stored as an empty string.
                    RsUpdate_Text(rs, F.Name, If(CStr(V), ""))
                Else
                    rs.Fields(F.Name).Value = V
                End If
            Next
            rs.Update()
            RecordsetClose(rs)
            ' Only new records read back their id, once Update has assigned it.
            If Rec.DefinitionId <= 0 Then Rec.DefinitionId = DbLastAutoIncrementValue(dbs, TABLE_DEFINITION, DEF_ID)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DeleteRecById(ByVal Id As Integer)
        Try
            If OpenCount <= 0 Then Exit Sub
            Dim rs As DAO.Recordset = MeOpenById(Id)
            ' An id with no row is ignored without an error.
            If Not rs.EOF Then rs.Delete()
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>True when a definition from Callerlab is stored for the handle.</summary>
    Function CallerlabDefExistsForHandle(ByVal Handle As Integer) As Boolean
        Try
            If OpenCount <= 0 OrElse Handle <= 0 Then Return False
            Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pHandle] Long, [pSource] Long; SELECT " & DEF_ID & " FROM " & TABLE_DEFINITION & " WHERE Handle = [pHandle] AND Source = [pSource]")
            Qd.Parameters("pHandle").Value = Handle
            Qd.Parameters("pSource").Value = CInt(EnumDefSource.CALLERLAB)
            Dim rs As DAO.Recordset = Qd.OpenRecordset()
            ' Assigning to the function name sets the result; if an exception occurs before this
            ' line, the function returns False.
            CallerlabDefExistsForHandle = Not rs.EOF
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

End Class
