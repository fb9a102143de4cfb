''' <summary>
''' Lyrics.mdb: one table of lyrics records keyed by LyricsId (the lyrics archive's id, or the
''' next free number for a lyric added here). Opened in New and kept open until MyDispose.
''' </summary>
Public Class clsLyricsDatabase

    ''' <summary>
    ''' Written into the version table only when the file is first created; opening an existing file
    ''' does not read it back.
    ''' </summary>
    Const LYRICS_DATABASE_VERSION As Integer = 1
    Const TABLE_LYRICS As String = "LyricsDb"

    ''' <summary>
    ''' Column names for the one table. The SQL strings below spell the key as the literal LyricsId
    ''' in their WHERE clauses, so renaming this constant alone would not change those queries.
    ''' </summary>
    Const LYR_LYRICS_ID As String = "LyricsId"
    Const LYR_TITLE As String = "Title"
    Const LYR_TEXT As String = "Text"
    Const LYR_LYRICS_YEAR As String = "LyricsYear"
    Const LYR_COMMENTS As String = "Comments"
    Const LYR_LYRICS_BY As String = "LyricsBy"
    Const LYR_COMPOSED_BY As String = "ComposedBy"
    Const LYR_RECORDED_BY As String = "RecordedBy"
    Const LYR_LINKS As String = "Links"
    Const LYR_LAST_MODIFIED As String = "LastModified"
    Const LYR_N_MUSIC_ID As String = "NMusicId"
    Const LYR_MUSIC_ID_LIST As String = "MusicIdList"
    Const LYR_PIANO_PC_ID As String = "PianoPcId"

    Dim DatabasePathname As String = String.Empty
    ''' <summary>
    ''' Nothing whenever the file could not be opened or has been closed; every data member checks
    ''' this first and returns its empty result instead of failing.
    ''' </summary>
    Dim dbs As DAO.Database

    Public Sub New()
        ' The path is fixed here and reused by ClearContents and ShowFileProperties, so the object
        ' always works on one file.
        DatabasePathname = FolderAndFilename(CSDS1.MdbFolder, MUSIC_LYRICS_DATABASE_FILENAME)
        DatabaseOpen()
    End Sub

    Public Sub MyDispose()
        DatabaseClose()
    End Sub

    Private Sub DatabaseOpen()
        Dim FailedFlag As Boolean
        Try
            ' A missing file is created and given its version table, then closed, so that a new
            ' file and an existing one both pass through the same open and table check below.
            If ExistFile(DatabasePathname) = 0 Then
                dbs = MdbDatabaseCreate(DatabasePathname, FailedFlag, "")
                If FailedFlag Then Exit Sub
                MdbVersionTableCreate(dbs, LYRICS_DATABASE_VERSION, "CSDS", "Lyrics Database")
                MdbDatabaseClose(dbs)
            End If
            dbs = MdbDatabaseOpen(DatabasePathname, FailedFlag)
            ' Clearing dbs makes every later call see the database as closed.
            If FailedFlag Then
                dbs = Nothing
                Exit Sub
            End If
            ' Creates the table on a brand-new file, and also on an existing file that lacks it.
            If Not TableExists(dbs, TABLE_LYRICS) Then CreateTableLyrics()
        Catch ex As Exception
            ' Errors are reported, not rethrown, so the constructor always returns; callers learn
            ' of a failure only through dbs being Nothing.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub DatabaseClose()
        ' A second call does nothing, because dbs is cleared after closing.
        If dbs IsNot Nothing Then MdbDatabaseClose(dbs)
        dbs = Nothing
    End Sub

    Private Sub CreateTableLyrics()
        Dim TableCreator As New clsTableCreator
        TableCreator.TableOpen(dbs, TABLE_LYRICS, False)
        ' LyricsId is the primary key, so a lookup by id finds at most one row; PutRec and
        ' GetRecByLyricsId rely on this.
        TableCreator.AddPrimaryKey(LYR_LYRICS_ID, TcPrimaryKeyType.LongInteger)
        TableCreator.AddField(LYR_TITLE, TcDataType.Text, 1, -1)
        TableCreator.AddField(LYR_TEXT, TcDataType.Memo, 1, -1)
        TableCreator.AddField(LYR_LYRICS_YEAR, TcDataType.Long, 0, -1)
        TableCreator.AddField(LYR_COMMENTS, TcDataType.Memo, 1, -1)
        TableCreator.AddField(LYR_LYRICS_BY, TcDataType.Text, 1, -1)
        TableCreator.AddField(LYR_COMPOSED_BY, TcDataType.Text, 1, -1)
        TableCreator.AddField(LYR_RECORDED_BY, TcDataType.Text, 1, -1)
        TableCreator.AddField(LYR_LINKS, TcDataType.Memo, 1, -1)
        TableCreator.AddField(LYR_LAST_MODIFIED, TcDataType.Date, 0, -1)
        TableCreator.AddField(LYR_N_MUSIC_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(LYR_MUSIC_ID_LIST, TcDataType.Memo, 1, -1)
        TableCreator.AddField(LYR_PIANO_PC_ID, TcDataType.Long, 0, -1)
        TableCreator.TableClose()
    End Sub

    Private Function MeQueryById(ByVal Sql As String, ByVal LyricsId As Integer) As DAO.QueryDef
        ' The id travels as a typed Long parameter rather than being pasted into the SQL. The
        ' caller either opens the query as a recordset or executes it.
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pId] Long; " & Sql)
        Qd.Parameters("pId").Value = LyricsId
        Return Qd
    End Function

    Public ReadOnly Property NRec() As Integer
        Get
            ' A closed database reports 0, the same as an empty table.
            If dbs Is Nothing Then Return 0
            Return DbTableRecordCount(dbs, TABLE_LYRICS, LYR_LYRICS_ID, "")
        End Get
    End Property

    ''' <summary>
    ''' Returns a record with LyricsId -1 when the id is not on file.
    ''' </summary>
    Friend Function GetRecByLyricsId(ByVal LyricsId As Integer) As DatabaseCsdsX.LyricsRecord
        Dim rst As DAO.Recordset
        ' Preset so that a closed database, a missing id or an error all return a record with
        ' LyricsId -1.
        GetRecByLyricsId = MeEmptyRec()
        Try
            If dbs Is Nothing Then Exit Function
            rst = MeQueryById("SELECT * FROM " & TABLE_LYRICS & " WHERE LyricsId = [pId]", LyricsId).OpenRecordset()
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                GetRecByLyricsId = LyricsRecFromRecordset(rst)
            End If
            RecordsetClose(rst)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    Private Function MeEmptyRec() As DatabaseCsdsX.LyricsRecord
        Dim R As New DatabaseCsdsX.LyricsRecord
        R.LyricsId = -1
        R.Title = "" : R.Text = "" : R.Comments = "" : R.LyricsBy = "" : R.ComposedBy = ""
        R.RecordedBy = "" : R.Links = "" : R.MusicIdList = ""
        Return R
    End Function

    Friend Function LyricsRecFromRecordset(ByVal rst As DAO.Recordset) As DatabaseCsdsX.LyricsRecord
        ' Each field is read in turn. If one read throws, the fields after it keep their empty
        ' defaults and the partly filled record is still returned.
        Dim R As DatabaseCsdsX.LyricsRecord = MeEmptyRec()
        Try
            R.LyricsId = RsGet_Int32OrNegOne(rst, LYR_LYRICS_ID)
            R.Title = RsGet_TextOrEmpty(rst, LYR_TITLE)
            R.Text = RsGet_TextOrEmpty(rst, LYR_TEXT)
            R.LyricsYear = RsGet_Int32OrZero(rst, LYR_LYRICS_YEAR)
            R.Comments = RsGet_TextOrEmpty(rst, LYR_COMMENTS)
            R.LyricsBy = RsGet_TextOrEmpty(rst, LYR_LYRICS_BY)
            R.ComposedBy = RsGet_TextOrEmpty(rst, LYR_COMPOSED_BY)
            R.RecordedBy = RsGet_TextOrEmpty(rst, LYR_RECORDED_BY)
            R.Links = RsGet_TextOrEmpty(rst, LYR_LINKS)
            R.LastModified = RsGet_Date(rst, LYR_LAST_MODIFIED)
            R.NMusicId = RsGet_Int32OrZero(rst, LYR_N_MUSIC_ID)
            R.MusicIdList = RsGet_TextOrEmpty(rst, LYR_MUSIC_ID_LIST)
            R.PianoPcId = RsGet_Int32OrZero(rst, LYR_PIANO_PC_ID)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return R
    End Function

    ''' <summary>
    ''' Adds or replaces the record with LyricsRec.LyricsId. A LyricsId of zero or less gets the
    ''' next free number, written back into LyricsRec.
    ''' </summary>
    Friend Sub PutRec(ByRef LyricsRec As DatabaseCsdsX.LyricsRecord)
        Dim rst As DAO.Recordset
        Try
            If dbs Is Nothing Then Exit Sub
            ' The new id is one past the current maximum: a maximum of 41 gives 42. Math.Max makes
            ' the first id 1 when the maximum comes back as zero or less.
            If LyricsRec.LyricsId <= 0 Then LyricsRec.LyricsId = Math.Max(DbGetMaxValue(dbs, TABLE_LYRICS, LYR_LYRICS_ID, ""), 0) + 1
            rst = MeQueryById("SELECT * FROM " & TABLE_LYRICS & " WHERE LyricsId = [pId]", LyricsRec.LyricsId).OpenRecordset()
            With rst
                ' An existing row is edited in place and keeps its key; only a new row has its
                ' LyricsId written.
                If .RecordCount > 0 Then
                    .MoveFirst()
                    .Edit()
                Else
                    .AddNew()
                    RsUpdate_Int32(rst, LYR_LYRICS_ID, LyricsRec.LyricsId)
                End If
                ' A Nothing string is stored as an empty one, matching what LyricsRecFromRecordset
                ' hands back.
                RsUpdate_Text(rst, LYR_TITLE, If(LyricsRec.Title, ""))
                RsUpdate_Text(rst, LYR_TEXT, If(LyricsRec.Text, ""))
                RsUpdate_Int32(rst, LYR_LYRICS_YEAR, LyricsRec.LyricsYear)
                RsUpdate_Text(rst, LYR_COMMENTS, If(LyricsRec.Comments, ""))
                RsUpdate_Text(rst, LYR_LYRICS_BY, If(LyricsRec.LyricsBy, ""))
                RsUpdate_Text(rst, LYR_COMPOSED_BY, If(LyricsRec.ComposedBy, ""))
                RsUpdate_Text(rst, LYR_RECORDED_BY, If(LyricsRec.RecordedBy, ""))
                RsUpdate_Text(rst, LYR_LINKS, If(LyricsRec.Links, ""))
                ' An unset date (Date.MinValue) is stamped with the current time. Any other value
                ' is stored as given, so an edit refreshes the timestamp only if the caller clears
                ' it first.
                RsUpdate_Date(rst, LYR_LAST_MODIFIED, If(LyricsRec.LastModified = Date.MinValue, Now, LyricsRec.LastModified), 0)
                RsUpdate_Int32(rst, LYR_N_MUSIC_ID, LyricsRec.NMusicId)
                RsUpdate_Text(rst, LYR_MUSIC_ID_LIST, If(LyricsRec.MusicIdList, ""))
                RsUpdate_Int32(rst, LYR_PIANO_PC_ID, LyricsRec.PianoPcId)
                ' Commits the Edit or AddNew; closing the recordset without this discards the
                ' changes.
                .Update()
            End With
            RecordsetClose(rst)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Sub DeleteByLyricsId(ByVal LyricsId As Integer)
        Try
            If dbs Is Nothing Then Exit Sub
            ' An id that is not on file matches no rows, and the delete does nothing.
            MeQueryById("DELETE FROM " & TABLE_LYRICS & " WHERE LyricsId = [pId]", LyricsId).Execute()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>All records, ordered by title (OptionMask 1) or by LyricsId.</summary>
    Public Function GetAllRecords(ByVal OptionMask As Integer) As DAO.Recordset
        Dim ErrorFlag As Boolean
        If dbs Is Nothing Then Return Nothing
        ' Only bit 1 of OptionMask counts: 3 sorts by title, 2 sorts by LyricsId. The caller owns
        ' the returned recordset and must close it.
        Return RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_LYRICS & " ORDER BY " & If((OptionMask And 1) <> 0, LYR_TITLE, LYR_LYRICS_ID), ErrorFlag)
    End Function

    Public Sub ClearContents()
        ' The file is closed before it is deleted. DatabaseOpen then builds a new file holding
        ' only the version table and an empty lyrics table.
        DatabaseClose()
        FileDelete(DatabasePathname, 9)
        DatabaseOpen()
    End Sub

    Public Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub

    ''' <summary>
    ''' Lets the user pick a lyric by title. LookupId/LookupTitle return the choice (LookupId 0
    ''' when none); CurrentText ("LY: id   (title)") preselects the current one.
    ''' </summary>
    Friend Sub BrowseForItem(ByVal CallingForm As Form, ByRef LookupId As Integer, ByRef LookupTitle As String, ByVal CurrentText As String)
        Dim rst As DAO.Recordset
        Dim Items As New Collection
        Dim SelectedItem As String = ""
        Dim SelectedFlag As Boolean
        Dim CurrentId As Integer
        ' Reset first so that every early exit reports no choice; LookupTitle is left untouched on
        ' those exits.
        LookupId = 0
        Try
            ' For "LY: 17   (Love Song)", the prefix is cut off and the parenthesised title
            ' removed, leaving "17", which gives 17. Text without the prefix leaves CurrentId at
            ' 0.
            If CurrentText IsNot Nothing AndAlso CurrentText.Trim.StartsWith(LY_ID) Then
                CurrentId = NetMisc.ValInt32(RemoveParenX.RemoveParentheses(CurrentText.Trim.Substring(LY_ID.Length), RemoveParenX.ParenType.NORMAL).Trim)
            End If
            rst = GetAllRecords(1)
            If rst Is Nothing Then Exit Sub
            Do While Not rst.EOF
                ' Each entry reads like "Rain   [12]", and the id is parsed back out of it after
                ' the user chooses.
                Dim Item As String = RsGet_TextOrEmpty(rst, LYR_TITLE).Trim & "   [" & RsGet_Int32OrZero(rst, LYR_LYRICS_ID) & "]"
                Items.Add(Item)
                ' Remembers the entry for the current id so the selection dialog can open with it
                ' chosen.
                If RsGet_Int32OrZero(rst, LYR_LYRICS_ID) = CurrentId Then SelectedItem = Item
                rst.MoveNext()
            Loop
            RecordsetClose(rst)
            If Items.Count = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The Lyrics Database is empty.")
                Exit Sub
            End If
            CollectionSelectRoutX.CollectionSelectItem("Lyrics Database", Items, "Title   [Lyrics ID]", SelectedItem, SelectedFlag, MyMsgBox2X.MMB2.DATABASE, 0, 0, "")
            If Not SelectedFlag Then Exit Sub
            ' LastIndexOf splits at the final bracket, so a title that contains brackets stays
            ' whole. For "A [B]   [12]" this yields id 12 and title "A [B]".
            Dim P As Integer = SelectedItem.LastIndexOf("[")
            If P < 0 Then Exit Sub
            LookupId = NetMisc.ValInt32(SelectedItem.Substring(P + 1).TrimEnd("]"c))
            LookupTitle = SelectedItem.Substring(0, P).Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
