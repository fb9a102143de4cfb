Imports System.Text

''' <summary>
''' Keeps a 1-based in-memory array of every row of the contra calls table and mirrors each add,
''' edit and delete into both the database and the array, so NItem, IndexToData and
''' ContraCallsIdToIndex never need to query the database. Init must run first: it sizes the array,
''' opens or creates the database file, ensures the table exists and loads the rows.
''' </summary>
Friend Class clsContraCallsDatabase
    ''' <summary>
    ''' One table row held in memory; the fields match the table columns created in
    ''' CreateTableContraCalls and read in MeReadData. As a structure it is a value type, so
    ''' IndexToData hands callers a copy, and changing that copy leaves the array untouched.
    ''' </summary>
    Friend Structure ContraCallsRecord
        Dim ContraCallsId As Integer
        Dim MasterId As Integer
        Dim UserId As Short
        Dim ContraPermStr As String
        Dim Abbreviation As String
        Dim DisplayText As String
        Dim ExecutionText As String
        Dim NumberOfBeats As Integer
        Dim Notes As String
        Dim LastModified As Date
    End Structure

    Private Const CONTRA_CALLS_DATABASE_VERSION As Integer = 1
    ''' <summary>
    ''' Placeholder for line breaks inside upgrade file statements. CreateUpgradeFile swaps each
    ''' vbCrLf for it so every SQL statement fits on one text line, and ApplyUpgrade swaps it back
    ''' after reading each line.
    ''' </summary>
    Private Const CRLF As String = "#CRLF#"

    ''' <summary>
    ''' These table and column names must stay in step with the literal "ContraCallsTable" and
    ''' column names written directly into the SQL strings in the update, delete, master numbering
    ''' and upgrade methods.
    ''' </summary>
    Private Const TABLE_CONTRA_CALLS As String = "ContraCallsTable"
    Private Const CONTRA_CALLS_CONTRA_CALLS_ID As String = "ContraCallsId"
    Private Const CONTRA_CALLS_MASTER_ID As String = "MasterId"
    Private Const CONTRA_CALLS_USERID As String = "UserId"
    Private Const CONTRA_CALLS_CONTRA_PERM_STR As String = "ContraPermStr"
    Private Const CONTRA_CALLS_ABBREVIATION As String = "Abbreviation"
    Private Const CONTRA_CALLS_DISPLAY_TEXT As String = "DisplayText"
    Private Const CONTRA_CALLS_EXECUTION_TEXT As String = "ExecutionText"
    Private Const CONTRA_CALLS_NUMBER_OF_BEATS As String = "NumberOfBeats"
    Private Const CONTRA_CALLS_NOTES As String = "Notes"
    Private Const CONTRA_CALLS_LAST_MODIFIED As String = "LastModified"

    ''' <summary>
    ''' True only after MdbDatabaseOpen succeeds in MeDatabaseOpen; set back to False by Init and
    ''' MeDatabaseClose.
    ''' </summary>
    Private IsOpenFlag As Boolean
    Private DatabasePathname As String
    Private dbs As dao.Database
    ''' <summary>
    ''' Capacity of ContraCallsRec. Because of ReDim semantics the array holds indexes 0 to this
    ''' value, and index 0 is never used.
    ''' </summary>
    Private ContraCallsMaxNCall As Integer
    ''' <summary>
    ''' Number of loaded records, which occupy indexes 1 to this value.
    ''' </summary>
    Private ContraCallsNCall As Integer
    Private ContraCallsRec() As ContraCallsRecord

    Sub New()
        IsOpenFlag = False
    End Sub

    ''' <summary>
    ''' Shows the edit dialog modally for one call. ModifiedFlag comes back False unless the dialog
    ''' reports a change, and it also stays False if an exception is raised.
    ''' </summary>
    Sub ItemEdit(ContraCallsId As Integer, ContraPermStr As String, ByRef ModifiedFlag As Boolean)
        Try
            ModifiedFlag = False
            Dim frm As New frmContraCallsEdit
            frm.ContraCallsId = ContraCallsId
            frm.ContraPermStr = ContraPermStr
            frm.ShowDialog()
            ModifiedFlag = frm.ModifiedFlag
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' When the database form is not already loaded, it is opened modally and the row chosen there
    ''' is returned in SelectedIndex. When it is already loaded, it is only brought into view, and
    ''' SelectedIndex keeps whatever value the caller passed in.
    ''' </summary>
    Sub DatabaseView(ContraPermStr As String, ByRef SelectedIndex As Integer)
        Try
            If Not Csds2X.ContraCallsDatabaseLoadedFlag Then
                Csds2X.FormContraCallsDatabase = New frmContraCallsDatabase
                With Csds2X.FormContraCallsDatabase
                    .PassedContraPermStr = ContraPermStr
                    .ShowDialog()
                    SelectedIndex = .SelectedIndex
                End With
            Else
                FormEnsureVisible(Csds2X.ContraCallsDatabaseLoadedFlag,
                                  Csds2X.FormContraCallsDatabase)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' Tells the caller that nothing was selected when the form failed.
            SelectedIndex = -1
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here. The array and path must be set before MeDatabaseOpen, and MeReadData
    ''' needs the open dbs handle. Initial capacity 200 gives slots 0 to 200.
    ''' </summary>
    Sub Init()
        Try
            ContraCallsMaxNCall = 200
            ReDim ContraCallsRec(ContraCallsMaxNCall)
            ContraCallsNCall = 0
            IsOpenFlag = False
            DatabasePathname = FolderAndFilename(MdbFolder, "ContraCalls.mdb")
            MeDatabaseOpen()
            MeReadData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the cache from the table in storage order. The count is reset first, so older
    ''' entries past the new count are ignored. If the recordset cannot be opened, the count stays
    ''' at 0.
    ''' </summary>
    Private Sub MeReadData()
        Try
            ContraCallsNCall = 0
            Dim Errflag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_CONTRA_CALLS, Errflag, 0)
            If Errflag Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do Until rs.EOF
                        ContraCallsNCall += 1
                        ' Grows the array in steps of 50 only when needed. For example, the 201st
                        ' row raises capacity from 200 to 250, and ReDim Preserve keeps rows 1 to
                        ' 200.
                        If ContraCallsNCall > ContraCallsMaxNCall Then
                            ContraCallsMaxNCall += 50
                            ReDim Preserve ContraCallsRec(ContraCallsMaxNCall)
                        End If
                        With ContraCallsRec(ContraCallsNCall)
                            ' The OrNegOne and OrEmpty helpers give -1 or an empty string in place
                            ' of a missing value, so a null column never leaves a field unset.
                            .ContraCallsId = RsGet_Int32OrNegOne(rs, CONTRA_CALLS_CONTRA_CALLS_ID)
                            .MasterId = RsGet_Int16OrNegOne(rs, CONTRA_CALLS_MASTER_ID)
                            .UserId = RsGet_Int16OrNegOne(rs, CONTRA_CALLS_USERID)
                            .ContraPermStr = RsGet_TextOrEmpty(rs, CONTRA_CALLS_CONTRA_PERM_STR)
                            .Abbreviation = RsGet_TextOrEmpty(rs, CONTRA_CALLS_ABBREVIATION)
                            .DisplayText = RsGet_TextOrEmpty(rs, CONTRA_CALLS_DISPLAY_TEXT)
                            .ExecutionText = RsGet_TextOrEmpty(rs, CONTRA_CALLS_EXECUTION_TEXT)
                            .NumberOfBeats = RsGet_Int16OrNegOne(rs, CONTRA_CALLS_NUMBER_OF_BEATS)
                            .Notes = RsGet_TextOrEmpty(rs, CONTRA_CALLS_NOTES)
                            .LastModified = RsGet_Date(rs, CONTRA_CALLS_LAST_MODIFIED)
                        End With
                        rs.MoveNext()
                    Loop
                End If
            End With
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Count of cached records, and the highest valid index for IndexToData.
    ''' </summary>
    ReadOnly Property NItem() As Integer
        Get
            Return ContraCallsNCall
        End Get
    End Property

    ''' <summary>
    ''' A missing file is created first, but MeDatabaseCreate closes what it creates, so the file is
    ''' always reopened here. If the open fails, IsOpenFlag stays False and the table check is
    ''' skipped.
    ''' </summary>
    Private Sub MeDatabaseOpen()
        Try
            Dim Errflag As Boolean
            If Not ExistFile(DatabasePathname) Then MeDatabaseCreate()
            dbs = MdbDatabaseOpen(DatabasePathname, Errflag)
            If Errflag Then Exit Sub
            IsOpenFlag = True
            ' Adds the contra calls table when it is absent, which is always the case for a file
            ' just created by MeDatabaseCreate.
            MeVerifyTables()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeDatabaseClose()
        MdbDatabaseClose(dbs)
        IsOpenFlag = False
    End Sub

    ''' <summary>
    ''' Closes the database. Nothing in this class reopens it except Init.
    ''' </summary>
    Friend Sub MyDispose()
        MeDatabaseClose()
    End Sub

    ''' <summary>
    ''' Creates a file holding only the version table (version 1). The contra calls table is added
    ''' afterward by MeVerifyTables once MeDatabaseOpen reopens the file.
    ''' </summary>
    Private Sub MeDatabaseCreate()
        Try
            If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
            Dim Errflag As Boolean
            dbs = MdbDatabaseCreate(DatabasePathname, Errflag, "")
            If Errflag Then Exit Sub
            MdbVersionTableCreate(dbs,
                                  CONTRA_CALLS_DATABASE_VERSION,
                                  "CSDS",
                                  "Contra Calls Database")
            MdbDatabaseClose(dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeVerifyTables()
        If Not TableExists(dbs, TABLE_CONTRA_CALLS) Then CreateTableContraCalls()
    End Sub

    ''' <summary>
    ''' The primary key column is ContraCallsId. UpdateByContraCallsId reads its new value back with
    ''' DbLastAutoIncrementValue after an insert, and the upgrade INSERTs leave it out so the
    ''' database assigns it.
    ''' </summary>
    Private Sub CreateTableContraCalls()
        Try
            Dim bt As New clsTableCreator
            bt.TableOpen(dbs, TABLE_CONTRA_CALLS, False)
            bt.AddPrimaryKey(CONTRA_CALLS_CONTRA_CALLS_ID, 0)
            bt.AddField(CONTRA_CALLS_MASTER_ID, TcDataType.Integer, 0, -1)
            bt.AddField(CONTRA_CALLS_USERID, TcDataType.Integer, 0, -1)
            bt.AddField(CONTRA_CALLS_CONTRA_PERM_STR, TcDataType.Text, 0, -1)
            bt.AddField(CONTRA_CALLS_ABBREVIATION, TcDataType.Text, 1, -1)
            bt.AddField(CONTRA_CALLS_DISPLAY_TEXT, TcDataType.Text, 0, -1)
            bt.AddField(CONTRA_CALLS_EXECUTION_TEXT, TcDataType.Text, 1, -1)
            bt.AddField(CONTRA_CALLS_NUMBER_OF_BEATS, TcDataType.Integer, 0, -1)
            bt.AddField(CONTRA_CALLS_NOTES, TcDataType.Text, 1, -1)
            bt.AddField(CONTRA_CALLS_LAST_MODIFIED, TcDataType.Date, 0, -1)
            bt.TableClose()
            bt = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Linear search over slots 1 to NItem that returns the first match, or -1 when the id is not
    ''' cached. For example, ids 12, 15, 19 in slots 1 to 3 make a search for 15 return 2.
    ''' </summary>
    Function ContraCallsIdToIndex(ContraCallsId As Integer) As Integer
        Try
            'Find index for contracall id
            For n = 1 To ContraCallsNCall
                If ContraCallsRec(n).ContraCallsId = ContraCallsId Then
                    Return n
                End If
            Next n
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' An index outside 1 to NItem returns a default record: zero numbers, Nothing strings and the
    ''' minimum date. Callers cannot tell that apart from real data except by checking the index
    ''' first.
    ''' </summary>
    Function IndexToData(Index As Integer) As ContraCallsRecord
        Dim rtn As ContraCallsRecord
        Try
            If Index >= 1 AndAlso Index <= ContraCallsNCall Then
                'Assign data for index
                Return ContraCallsRec(Index)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' An id of 0 or less adds a new row. A positive id edits the existing row and keeps its stored
    ''' MasterId and UserId. Either way the database is written first, and the cache changes only
    ''' after .Update succeeds, so a lookup failure leaves the cache untouched.
    ''' </summary>
    Sub UpdateByContraCallsId(ContraCallsId As Integer,
                              ContraPermStr As String,
                              Abbreviation As String,
                              DisplayText As String,
                              ExecutionText As String,
                              NumberOfBeats As Integer,
                              Notes As String)
        Try
            Dim Index As Integer, CurrentDate As Date, Errflag As Boolean,
                rs As dao.Recordset, SqlCommand As String, UserId As Short,
                MasterId As Integer = 0

            'Retrieve existing record
            If ContraCallsId <= 0 Then
                'Addnew - get UserId
                UserId = CurrentUserId
                ' New rows start with MasterId 0. That marks them as local, so
                ' UpdateMasterIdNumbers will number them later and CreateUpgradeFile will skip
                ' them until then.
                rs = RecordsetOpenTable(dbs, TABLE_CONTRA_CALLS, Errflag, 0)
                If Errflag Then Exit Sub
                With rs
                    'Initialize new record
                    .AddNew()
                    RsUpdate_Int32(rs, CONTRA_CALLS_MASTER_ID, MasterId)
                    RsUpdate_Int16(rs, CONTRA_CALLS_USERID, CurrentUserId)
                End With
            Else
                'Edit - get MasterId & UserId
                SqlCommand = "SELECT * FROM ContraCallsTable WHERE ContraCallsId = " & ContraCallsId
                rs = RecordsetOpenSql(dbs, SqlCommand, Errflag, 0)
                If Errflag Then Exit Sub
                With rs
                    ' An unknown id is reported and abandoned before .Edit, so neither the table
                    ' nor the cache changes.
                    If .RecordCount <= 0 Then
                        Dim str As String =
                        "clsContraCallsDatabase.UpdateByContraCallsId:" & vbCrLf &
                        "ContraCallsId=" & ContraCallsId & " not found in database"
                        MyMsgBox2NoReturn(str, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                        RecordsetClose(rs)
                        Exit Sub
                    End If
                    .MoveFirst()
                    ' Preserved so the cache entry written below keeps the row's existing MasterId
                    ' and UserId rather than the defaults used for a new row.
                    MasterId = RsGet_Int32OrZero(rs, CONTRA_CALLS_MASTER_ID)
                    UserId = RsGet_Int16OrNegOne(rs, CONTRA_CALLS_USERID)
                    'Prepare to update existing record
                    .Edit()
                End With
            End If

            'Variables common to edit and addnew
            CurrentDate = Now()

            'Update record
            With rs
                RsUpdate_Text(rs, CONTRA_CALLS_CONTRA_PERM_STR, ContraPermStr)
                RsUpdate_Text(rs, CONTRA_CALLS_ABBREVIATION, Abbreviation)
                RsUpdate_Text(rs, CONTRA_CALLS_DISPLAY_TEXT, DisplayText)
                RsUpdate_Text(rs, CONTRA_CALLS_EXECUTION_TEXT, ExecutionText)
                RsUpdate_Int32(rs, CONTRA_CALLS_NUMBER_OF_BEATS, NumberOfBeats)
                RsUpdate_Text(rs, CONTRA_CALLS_NOTES, Notes)
                ' The same CurrentDate value goes to both the database and the cache, so the two
                ' LastModified values match.
                RsUpdate_Date(rs, CONTRA_CALLS_LAST_MODIFIED, CurrentDate, 0)

                .Update()
            End With
            RecordsetClose(rs)

            'Assign array data
            If ContraCallsId <= 0 Then
                'Add new item
                ContraCallsNCall += 1
                ' Same growth rule as MeReadData: capacity rises by 50 when the new count passes
                ' it.
                If ContraCallsNCall > ContraCallsMaxNCall Then
                    ContraCallsMaxNCall += 50
                    ReDim Preserve ContraCallsRec(ContraCallsMaxNCall)
                End If
                Index = ContraCallsNCall
                ' The new key exists only after .Update, so it is read back from the table's
                ' autoincrement counter rather than from the recordset.
                ContraCallsId = DbLastAutoIncrementValue(dbs,
                                                         TABLE_CONTRA_CALLS,
                                                         CONTRA_CALLS_CONTRA_CALLS_ID)
            Else
                ' For an edit, the cache slot is found by id. The slot's position in the array
                ' does not change.
                Index = ContraCallsIdToIndex(ContraCallsId)
            End If
            With ContraCallsRec(Index)
                .ContraCallsId = ContraCallsId
                .MasterId = MasterId
                .UserId = UserId
                .ContraPermStr = ContraPermStr
                .Abbreviation = Abbreviation
                .DisplayText = DisplayText
                .ExecutionText = ExecutionText
                .NumberOfBeats = NumberOfBeats
                .Notes = Notes
                .LastModified = CurrentDate
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Confirms the row exists, deletes it with SQL, then closes the gap in the cache by shifting
    ''' later records down one slot. An unknown id is reported and leaves both the table and the
    ''' cache alone.
    ''' </summary>
    Sub DeleteByContraCallsId(ContraCallsId As Integer)
        Try
            'Confirm existing record
            Dim str As String =
                "SELECT * FROM ContraCallsTable WHERE ContraCallsId = " &
                ContraCallsId
            Dim Errflag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, str, Errflag, 0)
            If Errflag Then Exit Sub
            With rs
                If .RecordCount <= 0 Then
                    str = "clsContraCallsDatabase.DeleteByContraCallsId:" & vbCrLf &
                    "ContraCallsId=" & ContraCallsId & " not found in database"
                    MyMsgBox2NoReturn(str, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                    RecordsetClose(rs)
                    Exit Sub
                End If
            End With
            RecordsetClose(rs)

            'Delete record
            str = "DELETE FROM ContraCallsTable WHERE ContraCallsId = " &
                ContraCallsId
            SqlExecute(dbs, str, 0)

            'Remove item from array
            Dim Index As Integer = ContraCallsIdToIndex(ContraCallsId)
            ' Shift example: with 5 records and the target in slot 2, the count becomes 4, and
            ' slots 2 to 4 receive copies of slots 3 to 5. Slot 5 keeps a stale copy, but it now
            ' lies past NItem and is never read.
            ContraCallsNCall -= 1
            For n = Index To ContraCallsNCall
                With ContraCallsRec(n)
                    .ContraCallsId = ContraCallsRec(n + 1).ContraCallsId
                    .MasterId = ContraCallsRec(n + 1).MasterId
                    .UserId = ContraCallsRec(n + 1).UserId
                    .ContraPermStr = ContraCallsRec(n + 1).ContraPermStr
                    .Abbreviation = ContraCallsRec(n + 1).Abbreviation
                    .DisplayText = ContraCallsRec(n + 1).DisplayText
                    .ExecutionText = ContraCallsRec(n + 1).ExecutionText
                    .NumberOfBeats = ContraCallsRec(n + 1).NumberOfBeats
                    .Notes = ContraCallsRec(n + 1).Notes
                    .LastModified = ContraCallsRec(n + 1).LastModified
                End With
            Next n
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub

    ''' <summary>
    ''' Gives every row whose MasterId is 0 or less a new number above the current highest MasterId,
    ''' in ContraCallsId order, then reloads the cache. For example, a highest value of 40 and three
    ''' unnumbered rows with ids 7, 9 and 12 gives them 41, 42 and 43. UpdateCount returns how many
    ''' rows were numbered.
    ''' </summary>
    Sub UpdateMasterIdNumbers(ByRef UpdateCount As Integer)
        Try
            UpdateCount = 0
            Dim MaxMasterId As Integer = 0, MasterId As Integer,
                rs As dao.Recordset, Errflag As Boolean
            'Get max MasterId, and number of records with no masterids
            Dim nNoMasterId As Integer = 0
            ' The highest value and the unnumbered count both come from the cache, so it must
            ' match the table. A record counts as unnumbered only when its MasterId is 0 or less.
            For ctr = 1 To ContraCallsNCall
                MasterId = ContraCallsRec(ctr).MasterId
                If MasterId > MaxMasterId Then
                    MaxMasterId = ContraCallsRec(ctr).MasterId
                ElseIf MasterId <= 0 Then
                    nNoMasterId += 1
                End If
            Next ctr
            ' The database is touched only when at least one cached record lacks a MasterId.
            If nNoMasterId <= 0 Then Exit Sub 'All records have MasterId numbers
            'Readin non-master records
            Dim sqlstring As String =
                "SELECT * FROM ContraCallsTable WHERE MasterId <= 0 ORDER BY  ContraCallsId"
            rs = RecordsetOpenSql(dbs, sqlstring, Errflag, 0)
            If Errflag Then Exit Sub
            With rs
                If .RecordCount > 0 Then
                    'Cycle through nonmaster recordsets updating MasterID's
                    .MoveFirst()
                    ' Each row is edited and saved in turn, so any rows already saved keep their
                    ' new numbers if a later step fails.
                    Do Until .EOF
                        .Edit()
                        MaxMasterId += 1
                        RsUpdate_Int32(rs, CONTRA_CALLS_MASTER_ID, MaxMasterId)
                        .Update()
                        UpdateCount += 1
                        .MoveNext()
                    Loop
                End If
            End With
            RecordsetClose(rs) 'Close Recordset

            'Reload data
            MeReadData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds an upgrade script and uploads it. The first line deletes every row that has a
    ''' MasterId above 0. Each following line is an INSERT for one numbered cached record. Rows
    ''' without a MasterId are left out, and the script's delete leaves rows like that alone in any
    ''' database it is applied to.
    ''' </summary>
    Sub CreateUpgradeFile()
        Try
            If Not GotInternetConnection("ContraCallsUpgradeFile", True) Then Exit Sub
            'Number the calls made here, so the file holds them
            UpdateMasterIdNumbers(0)

            'Create upgrade file
            Dim sqlInsert As New StringBuilder, Errflag As Boolean,
                upgradePathname As String,
                sqlstringDelete As New StringBuilder, DownloadErrflag As Boolean
            'Loop through records
            sqlstringDelete.AppendLine("DELETE FROM ContraCallsTable WHERE MasterId > 0;")
            For ctr = 1 To ContraCallsNCall
                If ContraCallsRec(ctr).MasterId > 0 Then
                    'Initialize
                    sqlInsert.Length = 0
                    'Start SQL statement
                    sqlInsert.Append("INSERT INTO ContraCallsTable (")
                    sqlInsert.Append("MasterId, ")
                    sqlInsert.Append("UserId, ")
                    sqlInsert.Append("ContraPermStr, ")
                    sqlInsert.Append("Abbreviation, ")
                    sqlInsert.Append("DisplayText, ")
                    sqlInsert.Append("ExecutionText, ")
                    sqlInsert.Append("NumberOfBeats, ")
                    sqlInsert.Append("Notes, ")
                    sqlInsert.Append("LastModified)")
                    sqlInsert.Append(" VALUES (")
                    'Data fields
                    With ContraCallsRec(ctr)
                        sqlInsert.Append(.MasterId.ToString() & ", ")
                        sqlInsert.Append(.UserId.ToString() & ", ")
                        ' Text values go through SqlAddSurroundingSingleQuotes for quoting.
                        ' Numbers are written bare, and the date is written as a quoted yyyy-MM-dd
                        ' HH:mm:ss literal.
                        sqlInsert.Append(SqlAddSurroundingSingleQuotes(.ContraPermStr) & ", ")
                        sqlInsert.Append(SqlAddSurroundingSingleQuotes(.Abbreviation) & ", ")
                        sqlInsert.Append(SqlAddSurroundingSingleQuotes(.DisplayText) & ", ")
                        sqlInsert.Append(SqlAddSurroundingSingleQuotes(.ExecutionText) & ", ")
                        sqlInsert.Append(.NumberOfBeats.ToString() & ", ")
                        sqlInsert.Append(SqlAddSurroundingSingleQuotes(.Notes) & ", ")
                        sqlInsert.Append("'" & Format(.LastModified, "yyyy-MM-dd HH:mm:ss") & "'")
                    End With
                    'End SQL statement
                    sqlInsert.Append(");")
                    ' AppendLine ends each statement with a line break. Any line breaks inside the
                    ' values are replaced with the placeholder first, so ApplyUpgrade can read
                    ' each statement back with a single LineInput.
                    sqlstringDelete.AppendLine(sqlInsert.ToString().Replace(vbCrLf, CRLF))
                End If
            Next ctr
            'Write file
            upgradePathname = FolderAndFilename(OutputFolder,
                                                "CONTRA.UPG")
            ' Any earlier CONTRA.UPG is removed so the new write starts from an empty file.
            FileDelete(upgradePathname, 0)
            FileContentsWriteString(upgradePathname,
                                            sqlstringDelete.ToString(),
                                            Errflag)
            ' The upload happens only after the file has been written without error.
            If Errflag Then Exit Sub

            'Upload file to web
            UploadToEllavanDotNetCsds2(upgradePathname, DownloadErrflag, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs each non-empty line of the file as SQL, in order, then deletes the file and reloads the
    ''' cache. If a statement fails, the file is closed, the cache is reloaded to match the table as
    ''' it now stands, and the error is rethrown to the outer handler. That handler reports the
    ''' failing statement, and the file is not deleted.
    ''' </summary>
    Sub ApplyUpgrade(UpgradePathname As String)
        Dim sqlstring As String = String.Empty
        Try
            'Get text lines
            Dim FileNumber As Integer = FreeFile()

            FileOpen(FileNumber, UpgradePathname, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            Try
                Do Until EOF(FileNumber)
                    ' Trimming removes stray whitespace and blank lines. The placeholder is turned
                    ' back into vbCrLf so multi-line text values are restored before the statement
                    ' runs.
                    sqlstring = LineInput(FileNumber).Trim().Replace(CRLF, vbCrLf)
                    If sqlstring.Length > 0 Then
                        'Perform Sql command
                        SqlExecute(dbs, sqlstring, 0)
                    End If
                Loop
            Catch ex As Exception
                FileClose(FileNumber)
                MeReadData()
                Throw
            End Try
            FileClose(FileNumber)
            ' The file is deleted only after every statement has run. AutoUpdateFromWebBegin
            ' checks that the file is gone to decide whether the upgrade succeeded.
            FileDelete(UpgradePathname, 9)
            MeReadData()

            MyMsgBox2OwnerNoReturn(System.Windows.Forms.Form.ActiveForm, "Contra Calls Database upgraded", MsgBoxStyle.OkOnly, "Contra Calls Database - Auto Update from Web", MMB2.MSIE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, sqlstring)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the table and reloads, so NItem becomes 0.
    ''' </summary>
    Sub ClearDatabaseContents()
        Try
            TableClearContents(dbs, TABLE_CONTRA_CALLS)
            MeReadData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Downloads CONTRA.UPG into the application data folder, applies it, and records today's date
    ''' in the registry. The date is written only when the downloaded file has disappeared
    ''' afterward, which happens when ApplyUpgrade finished every statement.
    ''' </summary>
    Sub AutoUpdateFromWebBegin()
        Try
            Const filename As String = "CONTRA.UPG"
            Dim Errflag As Boolean, pathname As String =
                FolderAndFilename(AppDataFolder, "CONTRA.UPG")
            With New clsWebDownloadWithProgressBar
                .Caption = "Csds2 - Download File"
                .StartDownload("https://www.dancecalls.example/csds2/" & filename, pathname, 1)
                Errflag = .WaitForCompletion
            End With
            ' The method continues only when WaitForCompletion returned True.
            If Not Errflag Then Exit Sub
            'Upgrade contra calls database
            If ExistFile(pathname) Then
                ApplyUpgrade(pathname)

                'Set Registry to show that this item has been updated today
                If Not ExistFile(pathname) Then
                    ' The date is stored as yyyy-MM-dd under a registry name built from the
                    ' database file name.
                    RegistryWriteString(RegUpgradedDate("ContraCalls.mdb"), Format(Now(), "yyyy-MM-dd"))
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a display name for a known position string by exact match. Any other string,
    ''' including one that differs only in spacing, returns an empty string.
    ''' </summary>
    Function PermStrToStartFormation(ContraPermStr As String) As String
        Try
            Select Case ContraPermStr
                Case "-1,-1,3,1;-1,1,1,0;1,-1,3,0;1,1,1,1;"
                    Return "Becket (Facing Lines)"
                Case "-1,-1,0,0;-1,1,0,1;1,-1,2,1;1,1,2,0;"
                    Return "Improper (Eight Chain Thru)"
                Case "-1,-1,2,1;-1,1,2,0;1,-1,0,0;1,1,0,1;"
                    Return "Trade By"
                Case "-1,-1,1,0;-1,1,3,1;1,-1,1,1;1,1,3,0;"
                    Return "Out-Facing Lines"
                Case "-1,-1,0,1;-1,1,0,0;1,-1,2,0;1,1,2,1;"
                    Return "Half-Sashayed 8CT"
                Case "0,-3,3,1;0,-1,2,0;0,1,0,0;0,3,1,1;"
                    Return "T-Bone R-H Wave, Men Center"
                Case "0,-3,3,0;0,-1,0,1;0,1,2,1;0,3,1,0;"
                    Return "T-Bone L-H Wave, Ladies Center"
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Lists every cached call whose position string matches exactly, lets the user pick one, and
    ''' returns its cache index in Index. Index stays -1 when nothing matches, the choice is
    ''' cancelled, or the chosen value is out of range.
    ''' </summary>
    Sub SelectByContraPermStr(ContraPermStr As String, ByRef Index As Integer)
        Try
            'Find index to perm str in Contra calls database
            Index = -1
            ' Reads through the shared Csds2X.ContraCallsDatabase instance rather than Me. strArr
            ' is filled from slot 1, so its size of NItem plus one leaves room for every record.
            Dim nContraCalls As Integer = Csds2X.ContraCallsDatabase.NItem,
                NCall As Integer, strArr(nContraCalls) As String,
                rec As clsContraCallsDatabase.ContraCallsRecord,
                selectStartFormation As String =
                PermStrToStartFormation(ContraPermStr)
            ' When the position is not a known formation, the raw position string is shown in the
            ' messages instead.
            If selectStartFormation.Length <= 0 Then selectStartFormation = ContraPermStr
            NCall = 0
            For ctr = 1 To nContraCalls
                rec = Csds2X.ContraCallsDatabase.IndexToData(ctr)
                If rec.ContraPermStr = ContraPermStr Then
                    NCall += 1
                    ' Each row is colon-separated to match ColumnTitles. For example, record 7
                    ' shown as Swing, abbreviated Sw, with 8 beats and a move-on step, becomes
                    ' "7:Swing:Sw:8:Yes". The leading index is what is read back after the choice.
                    strArr(NCall) = ctr.ToString() & ":" & rec.DisplayText & ":" &
                        rec.Abbreviation & ":" & rec.NumberOfBeats & ":"
                    ' The MoveOn column reads Yes when the execution text contains
                    ' "contracallmoveon", compared case-insensitively, and is otherwise left
                    ' empty.
                    If InStr(rec.ExecutionText, "contracallmoveon", CompareMethod.Text) > 0 Then
                        strArr(NCall) &= "Yes"
                    End If
                End If
            Next ctr
            If NCall <= 0 Then
                MyMsgBox2("No contra calls found for current position" & vbCrLf & vbCrLf &
                          selectStartFormation, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            'Select a contra call
            Dim ColumnTitles As String = "ID:Call:Abbreviation:Beats:MoveOn",
                st As String = "", Errflag As Boolean
            CollectionSelectItemFromStringArray("Select contra call  -  from " & selectStartFormation, strArr,
                                                1, NCall, ColumnTitles, st,
                                            Errflag, MMB2.FIND_RECORD, 89, 0, "")
            ' A selection is used only when the chooser sets Errflag to True.
            If Not Errflag Then Exit Sub
            'Assign the selected contra call
            Index = ValInt32(st)
            If Index <= 0 Or Index > nContraCalls Then
                Index = -1
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
