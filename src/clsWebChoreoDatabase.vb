Option Strict Off
Option Explicit On

Imports csds2
Imports VB = Microsoft.VisualBasic

Friend Class clsWebChoreoDatabase

    ''' <summary>
    ''' Newly created files are stamped with this value, and UpgradeDatabaseToCurrentVersion must
    ''' reach it. When adding an upgrade step, raise it and add the new fields to CreateTableChoreo.
    ''' </summary>
    Const CHOREO_DATABASE_VERSION As Integer = 3

    Const TABLE_CHOREO As String = "ChoreoDb"
    Const TABLE_AUTHOR As String = "AuthorTable"

    '... choreo table
    Const CHOREO_CHOREO_ID As String = "ChoreoId"
    Const CHOREO_TEXT As String = "Text"
    Const CHOREO_COMMENTS As String = "Comments"
    Const CHOREO_EXTERNAL_COMMENTS As String = "ExternalComments"
    Const CHOREO_MOD_DATE_TIME As String = "LastModified"
    Const CHOREO_CREATE_DATE_TIME As String = "Created"
    Const CHOREO_CHECKED_BY_NORLENIA As String = "CheckedByNorlenia"
    Const CHOREO_LEVEL_VALIDATED As String = "LevelValidated"
    Const CHOREO_SEQ_TYPE_IND As String = "SeqTypeInd"
    Const CHOREO_SUBMITTED_BY As String = "SubmittedBy"
    Const CHOREO_WEB_LEVEL_IND As String = "LevelInd"
    Const CHOREO_SSD_WEEK As String = "SsdWeek"
    Const CHOREO_DIFFICULTY_IND As String = "DifficultyInd"
    Const CHOREO_VIC_THUMBS As String = "VicThumbs"
    Const CHOREO_HANDLE_LIST As String = "HandleList"
    Const CHOREO_IS_GIMMICK As String = "IsGimmick"
    Const CHOREO_IS_COMPLETE_DANCE As String = "IsCompleteDance"
    Const CHOREO_IS_ASYMMETRIC As String = "IsAsymmetric"
    Const CHOREO_N_TEXT_LINE As String = "NTextLine"

    '... author table
    Const AUTHOR_AUTHOR_ID As String = "AuthorId"
    Const AUTHOR_SUBMITTED_BY As String = "SubmittedBy"
    Const AUTHOR_NAME As String = "AuthorName"

    Dim DatabasePathname As String = String.Empty
    Dim IsOpenFlag As Boolean = False
    Dim AutoUpdateOutputResultsFlag As Boolean
    Dim MeUpdateIpFlag As Boolean = False
    ' Author stuff
    Dim NAuthor As Integer = 0
    Dim AuthorIdArray() As Integer
    Dim AuthorNameArray() As String
    ' Database handle
    Dim dbs As dao.Database

    ' AutoUpdateFromWeb ...
    Delegate Sub MyNextIteration()
    Dim MeInProgress As clsInProgress
    Dim AufwLastId As Integer ' last record id
    Dim AufwISpot As Integer ' where in the RecordAndDateList()
    Dim AufwLenRecordAndDateList As Integer ' len of RecordAndDateList
    Dim AufwRecordAndDateList As String ' all the data
    Dim AufwClassRefresh As clsRefresh

    Dim LolSectionName As String = "Web Choreo Database - Auto Update from Web"
    Dim TextLine() As String
    Dim MaxNTextLine As Integer
    Dim NTextLine As Integer
    Dim CommentsLine() As String
    Dim MaxNCommentsLine As Integer
    Dim NCommentsLine As Integer
    Dim ExternalCommentsLine() As String
    Dim MaxNExternalCommentsLine As Integer
    Dim NExternalCommentsLine As Integer
    Dim NAdded4 As Integer
    Dim NDeleted4 As Integer
    Dim NReplaced4 As Integer
    Dim NScanned4 As Integer
    Dim LolRecordId As Integer
    Dim LolChoreoRec As DatabaseCsdsX.ChoreoRecord = Nothing
    Dim LolModDateStr As String = String.Empty
    Dim LolCreateDateStr As String = String.Empty

    Dim lolHandleList As String
    Dim lolCheckedByNorlenia As Integer
    Dim lolLevelValidated As Integer
    Dim lolSubmittedBy As Integer
    Dim lolSeqTypeInd As Integer
    Dim lolLevelInd As Integer
    Dim lolDifficultyInd As Integer
    Dim lolVicThumbs As Integer
    Dim lolIsGimmick As Boolean
    Dim lolIsCompleteDance As Boolean
    Dim lolIsAsymmetric As Boolean
    Dim lolNTextLine As Integer

    Const SEC_UNKNOWN As Short = 0
    Const SEC_IGNORE As Short = 1
    Const SEC_TEXT As Short = 2
    Const SEC_COMMENTS As Short = 3
    Const SEC_EXTERNAL_COMMENTS As Short = 4

    Dim SectionInd As Integer

    Public Sub New()
        MyBase.New()

        IsOpenFlag = False

        ' The same file name keys the registry date written in AutoUpdateFromWebEnd.
        DatabasePathname = FolderAndFilename(CSDS1.MdbFolder, "WebChoreo.mdb")
        DatabaseOpen()
    End Sub

    Public Sub MyDispose()
        DatabaseClose()
    End Sub

    ''' <summary>
    ''' Creates the file if it is absent, then opens it. If the open reports a conversion, it
    ''' returns with IsOpenFlag False and no table check, author load or upgrade. Tables must exist
    ''' before the author list is read, and the upgrade runs after both.
    ''' </summary>
    Private Sub DatabaseOpen( _
            )
        Dim HadToConvertFlag As Boolean

        Try

            If ExistFile(DatabasePathname) = 0 Then
                ' A new file is stamped with the current version, and its tables are then created
                ' in full by MeVerifyTables. The upgrade steps are therefore skipped for it.
                MeCreateDatabase()
            End If

            dbs = MdbDatabaseOpen(DatabasePathname, HadToConvertFlag)
            If HadToConvertFlag Then
                Exit Sub
            End If


            IsOpenFlag = True

            MeVerifyTables()

            MeGetAuthorList()
            UpgradeDatabaseToCurrentVersion()


        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    Private Sub DatabaseClose()
        IsOpenFlag = False

        MdbDatabaseClose(dbs)
    End Sub

    Private Sub MeVerifyTables()

        If Not TableExists(dbs, TABLE_CHOREO) Then
            CreateTableChoreo()
        End If

        If Not TableExists(dbs, TABLE_AUTHOR) Then
            CreateTableAuthor()
        End If

    End Sub

    ''' <summary>
    ''' Deleting the file and reopening it makes DatabaseOpen create a new empty database.
    ''' </summary>
    Public Sub ClearContents()
        DatabaseClose()
        FileDelete(DatabasePathname, 9)
        DatabaseOpen()
    End Sub

    Public ReadOnly Property NRec() As Integer
        Get

            NRec = DbTableRecordCount(dbs, TABLE_CHOREO, CHOREO_CHOREO_ID, "")

        End Get
    End Property

    Public ReadOnly Property UpdateIpFlag() As Boolean
        Get
            UpdateIpFlag = MeUpdateIpFlag
        End Get
    End Property

    ''' <summary>
    ''' Inserts or updates by RecordId. Text that is empty after trimming is refused with a message,
    ''' and nothing is written.
    ''' </summary>
    Friend Sub PutRec(ByRef ChoreoRec As DatabaseCsdsX.ChoreoRecord)
        Dim rst As dao.Recordset
        Dim Sql As String
        Dim QueryDefFlag As Boolean

        Try

            If ChoreoRec.Text.Trim.Length <= 0 Then
                MsgBox("WebChoreoDatabase.PutRec, Text.Len <= 0 for RecordId = " & ChoreoRec.RecordId)
                Exit Sub
            End If

            Sql = "SELECT * FROM ChoreoDb " & _
                    "WHERE ChoreoId = " & ChoreoRec.RecordId

            rst = RecordsetOpenSql(dbs, Sql, QueryDefFlag, 0)
            If QueryDefFlag Then
                Exit Sub
            End If

            With rst
                If .RecordCount > 0 Then
                    ' Already on file - update it
                    .MoveFirst()
                    .Edit()
                Else
                    ' Not yet on file - add it
                    .AddNew()
                    ' The key is written only on add, so an edit keeps the existing key.
                    Call RsUpdate_Int32(rst, CHOREO_CHOREO_ID, ChoreoRec.RecordId)
                End If

                ' The text is stored encoded with DbPassword. ChoreoRecFromRecordset decodes it
                ' with the same password, so both must change together.
                Call RsUpdate_Text(rst, CHOREO_TEXT, EncodeDecode.EncodeString(ChoreoRec.Text, CSDS1.DbPassword))
                Call RsUpdate_Text(rst, CHOREO_COMMENTS, ChoreoRec.Comments)
                Call RsUpdate_Text(rst, CHOREO_EXTERNAL_COMMENTS, ChoreoRec.ExternalComments)
                Call RsUpdate_Date(rst, CHOREO_MOD_DATE_TIME, ChoreoRec.ModDateTime, 0)
                Call RsUpdate_Date(rst, CHOREO_CREATE_DATE_TIME, ChoreoRec.CreateDateTime, 0)
                Call RsUpdate_Int32(rst, CHOREO_CHECKED_BY_NORLENIA, ChoreoRec.CheckedByNorlenia)
                Call RsUpdate_Int32(rst, CHOREO_LEVEL_VALIDATED, ChoreoRec.LevelValidated)
                Call RsUpdate_Int32(rst, CHOREO_SEQ_TYPE_IND, ChoreoRec.SeqTypeInd)
                Call RsUpdate_Int32(rst, CHOREO_SUBMITTED_BY, ChoreoRec.SubmittedBy)
                Call RsUpdate_Int32(rst, CHOREO_WEB_LEVEL_IND, ChoreoRec.WebLevelInd)
                Call RsUpdate_Int32(rst, CHOREO_DIFFICULTY_IND, ChoreoRec.DifficultyInd)
                Call RsUpdate_Int32(rst, CHOREO_VIC_THUMBS, ChoreoRec.VicThumbs)
                Call RsUpdate_Text(rst, CHOREO_HANDLE_LIST, ChoreoRec.HandleList)
                Call RsUpdate_Boolean(rst, CHOREO_IS_GIMMICK, ChoreoRec.IsGimmick)
                Call RsUpdate_Boolean(rst, CHOREO_IS_COMPLETE_DANCE, ChoreoRec.IsCompleteDance)
                Call RsUpdate_Boolean(rst, CHOREO_IS_ASYMMETRIC, ChoreoRec.IsAsymmetric)
                Call RsUpdate_Int32(rst, CHOREO_N_TEXT_LINE, ChoreoRec.NTextLine)

                .Update()
            End With

            Call RecordsetClose(rst)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' Returns a record with RecordId -1 when the id is not on file or the query fails. Callers
    ''' test for RecordId &gt; 0.
    ''' </summary>
    Friend Function GetRecByChoreoId(ByVal ChoreoId As Integer) As DatabaseCsdsX.ChoreoRecord
        Dim QueryDefFlag As Boolean
        Dim rst As dao.Recordset
        Dim Sql As String

        GetRecByChoreoId = New DatabaseCsdsX.ChoreoRecord
        GetRecByChoreoId.RecordId = -1

        Try
            Sql = "SELECT * FROM ChoreoDb " & _
                    "WHERE ChoreoId = " & ChoreoId
            rst = RecordsetOpenSql(dbs, Sql, QueryDefFlag, 0)
            If QueryDefFlag Then
                Exit Function
            End If

            With rst
                If .RecordCount > 0 Then
                    ' Already on file
                    .MoveFirst()

                    GetRecByChoreoId = ChoreoRecFromRecordset(rst)
                End If
            End With

            Call RecordsetClose(rst)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Function

    Private Sub MeCreateDatabase( _
            )
        Dim HadToConvertFlag As Boolean

        Try

            dbs = MdbDatabaseCreate(DatabasePathname, HadToConvertFlag, "")

            Call MdbVersionTableCreate(dbs, CHOREO_DATABASE_VERSION, "CSDS", "Web Choreo Database")

            MdbDatabaseClose(dbs)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' These fields must match what the upgrade steps add to older files, so that new and upgraded
    ''' tables have the same layout.
    ''' </summary>
    Private Sub CreateTableChoreo( _
            )
        Dim TableCreator As clsTableCreator

        Try

            TableCreator = New clsTableCreator
            TableCreator.TableOpen(dbs, TABLE_CHOREO, False)

            ' The key is the web record id, which PutRec writes, so it is no AutoNumber.
            TableCreator.AddPrimaryKey(CHOREO_CHOREO_ID, TcPrimaryKeyType.LongInteger)

            TableCreator.AddField(CHOREO_TEXT, TcDataType.Memo, 0, -1)
            TableCreator.AddField(CHOREO_COMMENTS, TcDataType.Memo, 1, -1)
            TableCreator.AddField(CHOREO_EXTERNAL_COMMENTS, TcDataType.Memo, 1, -1)
            TableCreator.AddField(CHOREO_MOD_DATE_TIME, TcDataType.Date, 0, -1)

            TableCreator.AddField(CHOREO_CREATE_DATE_TIME, TcDataType.Date, 0, -1)
            TableCreator.AddField(CHOREO_CHECKED_BY_NORLENIA, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_LEVEL_VALIDATED, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_SEQ_TYPE_IND, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_SUBMITTED_BY, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_WEB_LEVEL_IND, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_SSD_WEEK, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_DIFFICULTY_IND, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_VIC_THUMBS, TcDataType.Long, 0, -1)
            TableCreator.AddField(CHOREO_HANDLE_LIST, TcDataType.Memo, 1, -1)
            TableCreator.AddField(CHOREO_IS_GIMMICK, TcDataType.Boolean, 0, -1)
            TableCreator.AddField(CHOREO_IS_COMPLETE_DANCE, TcDataType.Boolean, 0, -1)
            TableCreator.AddField(CHOREO_IS_ASYMMETRIC, TcDataType.Boolean, 0, -1)
            TableCreator.AddField(CHOREO_N_TEXT_LINE, TcDataType.Long, 0, -1)
            TableCreator.TableClose()
            TableCreator = Nothing

            Exit Sub
        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub CreateTableAuthor( _
            )
        Dim TableCreator As clsTableCreator

        Try

            TableCreator = New clsTableCreator
            TableCreator.TableOpen(dbs, TABLE_AUTHOR, False)

            ' Lookups in this class go by SubmittedBy, not by this key.
            TableCreator.AddPrimaryKey(AUTHOR_AUTHOR_ID, 0)

            TableCreator.AddField(AUTHOR_NAME, TcDataType.Text, 0, -1)
            TableCreator.AddField(AUTHOR_SUBMITTED_BY, TcDataType.Long, 0, -1)
            TableCreator.TableClose()
            TableCreator = Nothing

            Exit Sub
        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try

    End Sub

    ''' <summary>
    ''' Bit 1 of OptionMask leaves out rows with CheckedByNorlenia = 1. The recordset is returned open,
    ''' ordered by ChoreoId.
    ''' </summary>
    Public Function GetAllRecords(ByVal OptionMask As Integer) As dao.Recordset
        Dim Sql As String
        Dim QueryDefFlag As Boolean

        Sql = "SELECT * FROM ChoreoDb"
        If (OptionMask And 1) Then
            Sql &= " WHERE CheckedByNorlenia <> 1"
        End If
        Sql &= " ORDER BY ChoreoId ASC"

        GetAllRecords = RecordsetOpenSql(dbs, Sql, QueryDefFlag, 0)
    End Function

    ''' <summary>
    ''' Reads the current row of rst. Null numbers become -1, but a null NTextLine becomes 0 and
    ''' null flags become False, which covers rows from before version 3. If an exception occurs,
    ''' the fields read so far are kept.
    ''' </summary>
    Public Function ChoreoRecFromRecordset(ByVal rst As dao.Recordset) As DatabaseCsdsX.ChoreoRecord

        ChoreoRecFromRecordset = New DatabaseCsdsX.ChoreoRecord
        ChoreoRecFromRecordset.RecordId = -1

        Try

            ChoreoRecFromRecordset.RecordId = RsGet_Int32OrNegOne(rst, CHOREO_CHOREO_ID)

            ChoreoRecFromRecordset.Text = EncodeDecode.DecodeString( _
                    RsGet_TextOrEmpty(rst, CHOREO_TEXT), CSDS1.DbPassword, "")

            ChoreoRecFromRecordset.Comments = RsGet_TextOrEmpty(rst, CHOREO_COMMENTS)
            ChoreoRecFromRecordset.ExternalComments = RsGet_TextOrEmpty(rst, CHOREO_EXTERNAL_COMMENTS)
            ChoreoRecFromRecordset.CheckedByNorlenia = RsGet_Int32OrNegOne(rst, CHOREO_CHECKED_BY_NORLENIA)
            ChoreoRecFromRecordset.LevelValidated = RsGet_Int32OrNegOne(rst, CHOREO_LEVEL_VALIDATED)
            ChoreoRecFromRecordset.SeqTypeInd = RsGet_Int32OrNegOne(rst, CHOREO_SEQ_TYPE_IND)
            ChoreoRecFromRecordset.SubmittedBy = RsGet_Int32OrNegOne(rst, CHOREO_SUBMITTED_BY)
            ChoreoRecFromRecordset.WebLevelInd = RsGet_Int32OrNegOne(rst, CHOREO_WEB_LEVEL_IND)
            ChoreoRecFromRecordset.DifficultyInd = RsGet_Int32OrNegOne(rst, CHOREO_DIFFICULTY_IND)
            ChoreoRecFromRecordset.VicThumbs = RsGet_Int32OrNegOne(rst, CHOREO_VIC_THUMBS)

            ChoreoRecFromRecordset.HandleList = RsGet_TextOrEmpty(rst, CHOREO_HANDLE_LIST)
            ChoreoRecFromRecordset.ModDateTime = RsGet_Date(rst, CHOREO_MOD_DATE_TIME)
            ChoreoRecFromRecordset.CreateDateTime = RsGet_Date(rst, CHOREO_CREATE_DATE_TIME)

            ChoreoRecFromRecordset.IsGimmick = RsGet_BooleanOrFalse(rst, CHOREO_IS_GIMMICK)
            ChoreoRecFromRecordset.IsCompleteDance = RsGet_BooleanOrFalse(rst, CHOREO_IS_COMPLETE_DANCE)
            ChoreoRecFromRecordset.IsAsymmetric = RsGet_BooleanOrFalse(rst, CHOREO_IS_ASYMMETRIC)
            ChoreoRecFromRecordset.NTextLine = RsGet_Int32OrZero(rst, CHOREO_N_TEXT_LINE)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Function

    ''' <summary>
    ''' Deleting an id that is not on file changes nothing.
    ''' </summary>
    Public Sub DeleteByChoreoId(ByVal ChoreoId As Integer)
        Dim Sql As String

        Sql = "DELETE FROM ChoreoDb " & _
                "WHERE ChoreoId = " & ChoreoId

        SqlExecute(dbs, Sql, 0)
    End Sub

    Public Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub

    ''' <summary>
    ''' Adds a name only if no row has this SubmittedBy yet; a repeated id is ignored. The in-memory
    ''' arrays are not refreshed here.
    ''' </summary>
    Private Sub AddAuthor(ByVal AuthorId As Integer, ByVal AuthorName As String)
        Dim QueryDefFlag As Boolean
        Dim rst As dao.Recordset
        Dim Sql As String

        Try

            Sql = "SELECT * FROM AuthorTable " & _
                    "WHERE SubmittedBy = " & AuthorId

            rst = RecordsetOpenSql(dbs, Sql, QueryDefFlag, 0)
            If QueryDefFlag Then
                Exit Sub
            End If

            With rst
                If .RecordCount <= 0 Then
                    'Not yet on file - add it
                    .AddNew()

                    Call RsUpdate_Int32(rst, CHOREO_SUBMITTED_BY, AuthorId)
                    Call RsUpdate_Text(rst, AUTHOR_NAME, AuthorName)

                    .Update()
                End If
            End With

            Call RecordsetClose(rst)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub


    ''' <summary>
    ''' Ids of zero or less give "", and an id not in the cache gives the id as text.
    ''' PopulateAuthorTable depends on that fallback to detect uncached ids.
    ''' </summary>
    Public Function AuthorIdToAuthorName(ByVal AuthorId As Integer) As String
        Dim i As Integer

        Try

            If AuthorId <= 0 Then
                AuthorIdToAuthorName = String.Empty
                Exit Function
            End If

            For i = 1 To NAuthor
                If AuthorIdArray(i) = AuthorId Then
                    AuthorIdToAuthorName = AuthorNameArray(i)
                    Exit Function
                End If
            Next

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

        AuthorIdToAuthorName = AuthorId.ToString

    End Function

    ''' <summary>
    ''' Loads SubmittedBy and name pairs into 1-based arrays sized RecordCount + 1, with slot 0
    ''' unused. If the table cannot be opened, NAuthor stays 0, and every lookup falls back to the
    ''' id text.
    ''' </summary>
    Private Sub MeGetAuthorList()
        Dim rst As dao.Recordset
        Dim QueryDefFlag As Boolean
        Dim i As Integer

        Try
            NAuthor = 0

            rst = RecordsetOpenTable(dbs, TABLE_AUTHOR, QueryDefFlag, 0)
            If QueryDefFlag Then
                Exit Sub
            End If

            With rst
                NAuthor = .RecordCount
                ReDim AuthorIdArray(NAuthor)
                ReDim AuthorNameArray(NAuthor)

                If NAuthor > 0 Then
                    i = 0
                    .MoveFirst()
                    Do While Not .EOF
                        i = i + 1

                        AuthorIdArray(i) = RsGet_Int32OrNegOne(rst, AUTHOR_SUBMITTED_BY)
                        AuthorNameArray(i) = RsGet_TextOrEmpty(rst, AUTHOR_NAME)

                        .MoveNext()
                    Loop
                End If
            End With

            Call RecordsetClose(rst)

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' Looks up names for every distinct SubmittedBy in ChoreoDb that is not yet cached, adds them
    ''' to AuthorTable, and lists the additions. ModifiedFlag is True only if at least one name was
    ''' added.
    ''' </summary>
    Public Sub PopulateAuthorTable(ByRef CallingForm As System.Windows.Forms.Form, ByRef ModifiedFlag As Boolean)
        Dim rst As dao.Recordset
        Dim QueryDefFlag As Boolean

        Dim i As Integer
        Dim L As Integer
        Dim AuthorId() As Integer
        Dim iEndTag As Integer
        Dim NAuthorId As Integer
        Dim Data As String
        Dim Sql As String
        Dim Url As String
        Dim AuthorName As String
        Dim TextList As New System.Text.StringBuilder
        Dim ClassInProgress As clsInProgress
        Dim nAdded As Integer
        Dim GeneralFault As Boolean

        Try
            ModifiedFlag = False

            If Not GotInternetConnection("PopulateAuthorTable", True) Then
                Exit Sub
            End If


            ' Get a list of current authors
            Sql = "SELECT DISTINCT SubmittedBy FROM ChoreoDb ORDER BY SubmittedBy"

            rst = RecordsetOpenSql(dbs, Sql, QueryDefFlag, 0)
            If QueryDefFlag Then
                Exit Sub
            End If

            With rst
                NAuthorId = .RecordCount
                ReDim AuthorId(NAuthorId)

                If NAuthorId > 0 Then
                    i = 0
                    .MoveFirst()
                    Do While Not .EOF
                        i = i + 1

                        AuthorId(i) = RsGet_Int32OrNegOne(rst, CHOREO_SUBMITTED_BY)

                        .MoveNext()
                    Loop
                End If
            End With

            Call RecordsetClose(rst)

            If NAuthorId <= 0 Then
                Exit Sub
            End If

            ClassInProgress = New clsInProgress
            With ClassInProgress
                .SetCallingForm(CallingForm)
                .FormCaption = "Web Choreo Database"
                .IpMessage = "Updating authors from web..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeVisible = True
                .GaugeMaxValue = NAuthorId
                .MakeModal = True
                .BeginForm()
            End With

            nAdded = 0

            i = 0
            Do While i < NAuthorId And Not ClassInProgress.IsCancelled

                Call ClassInProgress.TryDoEvents()
                i = i + 1

                ' Is it already on file?
                AuthorName = Me.AuthorIdToAuthorName(AuthorId(i))
                ' AuthorIdToAuthorName returns the id itself as text when the id is not cached, so
                ' equality means not on file. For example, uncached id 57 returns "57" and is
                ' fetched. Ids of zero or less return "", so they are never fetched.
                If Not (AuthorId(i).ToString = AuthorName) Then
                    ' Yes, already on file
                Else
                    ' No, not on file; ask database for it
                    Url = "https://www.choreodata.example/callerdb/viewsingle.php?RecordId=" & AuthorId(i)
                    Data = GetUrlContentsText(Url, GeneralFault, 0, 100, "", "")
                    If GeneralFault Then
                        ' A failed fetch ends the whole pass; later ids are not tried.
                        Exit Do
                    End If

                    L = InStr(Data, "Caller and Cuer Database --")
                    If L <= 0 Then
                        '... cannot happen
                    Else
                        ' Skips the 27-character marker plus one more character. A marker found at
                        ' position 10 puts the name start at 38.
                        L = L + 28

                        ' iEndTag is the last character before the next "<". A name of one
                        ' character or none, or no "<" at all, counts as not found.
                        iEndTag = InStr(L, Data, "<") - 1
                        If iEndTag <= L Then
                            ' Record not found, may have been deleted from the web database
                        Else
                            ' Successful look up
                            AuthorName = HtmlEntitiesRemove(Mid(Data, L, iEndTag - L + 1))

                            ModifiedFlag = True

                            ' Add it to "WebChoreo.mdb"
                            Call AddAuthor(AuthorId(i), AuthorName)

                            TextList.AppendLine("ID: " & AuthorId(i) & " -- '" & AuthorName & "'")

                            nAdded = nAdded + 1
                            ClassInProgress.CounterValue = nAdded
                        End If
                    End If
                End If

                ClassInProgress.GaugeValue = i

            Loop

            ClassInProgress.EndForm()
            ClassInProgress = Nothing

            If ModifiedFlag Then
                ' Reloads the cache so the new names resolve at once.
                Call MeGetAuthorList()

                Call MyTextViewerString(TextList.ToString, True, "")

            Else
                MsgBox("No new authors found")
            End If

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' Each step runs only at its exact version, then bumps the version and stores it. A version 1
    ''' file therefore passes through every step in one open. A version the steps cannot bring to
    ''' CHOREO_DATABASE_VERSION, such as a newer file, gets the incorrect-version message.
    ''' </summary>
    Private Sub UpgradeDatabaseToCurrentVersion()
        Dim VersionNo As Integer
        Dim OrigVersionNo As Integer

        Try

            VersionNo = MdbVersionTableGetVersion(dbs)
            OrigVersionNo = VersionNo

            If VersionNo = 1 Then
                ' Added the SsdWeek field
                VersionNo = 2

                TableFieldNew(dbs, TABLE_CHOREO, CHOREO_SSD_WEEK, dao.DataTypeEnum.dbLong, 0, -1)

                Call MdbVersionTablePutVersion(dbs, VersionNo)
            End If

            If VersionNo = 2 Then
                ' Added the gimmick, complete dance, asymmetric and line count fields
                VersionNo = 3

                TableFieldNew(dbs, TABLE_CHOREO, CHOREO_IS_GIMMICK, dao.DataTypeEnum.dbBoolean, 0, -1)
                TableFieldNew(dbs, TABLE_CHOREO, CHOREO_IS_COMPLETE_DANCE, dao.DataTypeEnum.dbBoolean, 0, -1)
                TableFieldNew(dbs, TABLE_CHOREO, CHOREO_IS_ASYMMETRIC, dao.DataTypeEnum.dbBoolean, 0, -1)
                TableFieldNew(dbs, TABLE_CHOREO, CHOREO_N_TEXT_LINE, dao.DataTypeEnum.dbLong, 0, -1)

                Call MdbVersionTablePutVersion(dbs, VersionNo)
            End If

            If OrigVersionNo <> VersionNo Then
                MsgBox("Web Choreo Database version updated from " & OrigVersionNo & " to " & VersionNo)
            End If

            If VersionNo <> CHOREO_DATABASE_VERSION Then
                Call DatabaseIncorrectVersionMessage(DatabasePathname, _
                        "Web Choreo Database", VersionNo, CHOREO_DATABASE_VERSION, 0)
            End If

        Catch ex As System.Exception

            Call ExceptionMessage(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' Fetches the id and date list and prepares the fields that AutoUpdateFromWebWork steps
    ''' through. The work then runs as a chain of queued calls on this form. MeUpdateIpFlag stays
    ''' True until AutoUpdateFromWebEnd.
    ''' </summary>
    Public Sub AutoUpdateFromWebBegin(ByRef CallingForm As System.Windows.Forms.Form, Optional ByVal OutputResultsFlag As Boolean = True)
        Dim AufwMaxId As Integer
        Dim Url As String
        Dim GeneralFault As Boolean

        Try

            AutoUpdateOutputResultsFlag = OutputResultsFlag

            If Not GotInternetConnection("WebChoreoDb.AutoUpdateFromWeb", True) Then
                Exit Sub
            End If

            Call MousePush(Me, True)

            AufwLastId = 0

            Url = "https://www.choreodata.example/choreodb/csds_get_info.php"
            AufwRecordAndDateList = GetUrlContentsText(Url, GeneralFault, 0, 100, "", "")
            If GeneralFault Then
                ' MousePush and MousePop are paired on every exit before the progress form is
                ' shown.
                Call MousePop(Me)
                Exit Sub
            End If

            ' ValInt32 of the whole list is used as the highest id and the gauge maximum. Zero or
            ' less is treated as a failed fetch.
            AufwMaxId = ValInt32(AufwRecordAndDateList)
            If AufwMaxId <= 0 Then
                Call MousePop(Me)
                Call MyMsgBoxExclamation("Error accessing web page" & vbCrLf & vbCrLf & Url)
                Exit Sub
            End If

            AufwLenRecordAndDateList = AufwRecordAndDateList.Length

            ' The scan starts just past the first ";". With no ";" at all, the position is set to
            ' the end, so the first work call ends the update at once.
            AufwISpot = InStr(AufwRecordAndDateList, ";")
            If AufwISpot <= 0 Then
                AufwISpot = AufwLenRecordAndDateList
            Else
                AufwISpot = AufwISpot + 1
            End If

            Call MousePop(Me)

            MeInProgress = New clsInProgress
            With MeInProgress
                .SetCallingForm(CallingForm)
                .FormCaption = "Update Web Choreo Database"
                .IpMessage = "Auto update from web..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .CancelMsgboxCaption = "Update Web Choreo Database"
                .CancelPrompt = "Abort auto update from web?"
                .CounterValue = 0
                .GaugeMaxValue = AufwMaxId
                .GaugeVisible = True
                .ParentEnabled = False
                .BeginForm()
            End With

            MeUpdateIpFlag = True
            AufwClassRefresh = New clsRefresh
            ' The work is queued on this (never shown) form, which needs a window handle for that.
            If Not IsHandleCreated Then CreateHandle()

            ' SEC_IGNORE drops lines until the first #BEGIN#. Zero capacities make each section
            ' reallocate its array at 40 slots on its first line.
            SectionInd = SEC_IGNORE
            MaxNTextLine = 0
            MaxNCommentsLine = 0
            MaxNExternalCommentsLine = 0

            NAdded4 = 0
            NDeleted4 = 0
            NReplaced4 = 0
            NScanned4 = 0

            Me.BeginInvoke(New MyNextIteration(AddressOf AutoUpdateFromWebWork))

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Handles one "id,date;" entry per call, then re-queues itself through BeginInvoke, so the
    ''' form's message loop keeps running and Cancel is seen between entries. It ends when the scan
    ''' position reaches the end of the list or the user cancels.
    ''' </summary>
    Private Sub AutoUpdateFromWebWork()

        Dim NewId As Integer
        Dim CancelledFlag As Boolean
        Dim NewDateTime As Date
        Dim NewDateStr As String = String.Empty
        Dim Data As String = String.Empty
        Dim curLine() As String
        Dim i As Integer
        Dim ISpotTemp As Integer
        Dim NewIdFlag As Boolean
        Dim ChoreoRec As DatabaseCsdsX.ChoreoRecord = Nothing
        Dim ChoreoId As Integer
        Dim TempStr As String
        Dim Url As String

        If AufwISpot >= AufwLenRecordAndDateList Or MeInProgress.IsCancelled Then
            Call AutoUpdateFromWebEnd()
            Exit Sub
        End If

        Try

            AufwClassRefresh.TryDoEvents()

            NewIdFlag = False

            ISpotTemp = InStr(AufwISpot, AufwRecordAndDateList, ";")
            If ISpotTemp <= 0 Then
                AufwISpot = AufwLenRecordAndDateList
            Else
                Data = Mid(AufwRecordAndDateList, AufwISpot, ISpotTemp - AufwISpot)
                AufwISpot = ISpotTemp + 1

                NewId = ValInt32(Data)

                ' Ids in the web list are taken as ascending. Any local record whose id falls in
                ' the gap before this entry is deleted. For example, after id 7 an entry for id 10
                ' deletes local ids 8 and 9 if present. Records above the last listed id are left
                ' alone.
                If NewId > AufwLastId + 1 Then
                    For ChoreoId = AufwLastId + 1 To NewId - 1
                        ChoreoRec = GetRecByChoreoId(ChoreoId)
                        If ChoreoRec.RecordId > 0 Then
                            Call DeleteByChoreoId(ChoreoId)
                            NDeleted4 = NDeleted4 + 1
                        End If
                    Next
                End If
                AufwLastId = NewId

                ISpotTemp = InStr(Data, ",")
                If ISpotTemp <= 0 Then
                    ' No date, cannot happen
                    AufwISpot = AufwLenRecordAndDateList
                Else
                    ' Data is the entry up to the next ";". Everything after its first "," is the
                    ' date, with any further commas turned into spaces before parsing.
                    NewDateStr = Mid(Data, ISpotTemp + 1).Replace(",", " ")
                    Try

                        ' November 5, 2015
                        ' Added 0000 to ChoreoDb
                        ' Gave System.FormatException
                        If NewDateStr.Length > 0 Then
                            If Mid(NewDateStr, 1, 4) = "0000" Then
                                NewDateTime = CType(Nothing, Date)
                                Exit Try
                            End If
                        End If

                        ' On a failed parse, NewDateTime keeps its default Date, because it is a
                        ' fresh local on each call.
                        NewDateTime = Convert.ToDateTime(NewDateStr)
                    Catch ex As System.Exception
                        TempStr = "Date conversion bad on '" & NewDateStr & "'" & vbCrLf & _
                                "TempStr = " & Data
                        MsgBox(TempStr)
                    End Try

                    ChoreoRec = GetRecByChoreoId(NewId)
                    If ChoreoRec.RecordId <= 0 Then
                        ' ... this is an add
                        NewIdFlag = True
                    Else
                        ' An existing record is refetched only when the web date is strictly
                        ' later. A "0000" or unparsable date becomes the default Date, which is
                        ' never later than a stored date, so such records are fetched only when
                        ' not on file.
                        NewIdFlag = (NewDateTime > ChoreoRec.ModDateTime)
                    End If
                End If
            End If

            If NewIdFlag Then
                Url = "https://www.choreodata.example/choreodb/csds_update_get_record.php?RecordId=" & NewId
                Data = GetUrlContentsText(Url, CancelledFlag, 0, 100, "", "")
                ' Raw line breaks are discarded, and only the "<crlf>" markers from the server
                ' become line breaks.
                Data = Data.Replace(vbCr, "")
                Data = Data.Replace(vbLf, "")
                Data = Data.Replace("<crlf>", vbCrLf)

                ' A usable response starts with "==="; anything else longer than 3 characters is
                ' shown to the user as a message. Each line after the marker goes to UpdateOneLine
                ' with trailing whitespace trimmed.
                If Data.Length > 3 Then
                    If Mid(Data, 1, 3) <> "===" Then
                        MsgBox(Data)
                    Else
                        curLine = Split(Mid(Data, 4), vbCrLf)
                        For i = 0 To curLine.Length - 1
                            Call UpdateOneLine(curLine(i).TrimEnd, NewId, Data, False)
                        Next
                    End If
                End If
            End If

            MeInProgress.GaugeValue = NewId

            ' An exception skips this re-queue, so processing stops at the current entry and the
            ' handler below ends the update.
            Me.BeginInvoke(New MyNextIteration(AddressOf AutoUpdateFromWebWork))

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
            Call AutoUpdateFromWebEnd()
        End Try
    End Sub

    ''' <summary>
    ''' The registry date is written only when the run was not cancelled. The browsing form reloads
    ''' only after adds or replaces, not after deletes alone. MeUpdateIpFlag is cleared last.
    ''' </summary>
    Private Sub AutoUpdateFromWebEnd()
        Dim Msg As String

        Try

            If Not MeInProgress.IsCancelled Then
                Call RegistryWriteString(RegUpgradedDate("WebChoreo.mdb"), _
                    Format(Now, "yyyy-MM-dd"))
            End If

            MeInProgress.EndForm()
            AufwClassRefresh = Nothing

            If Not NAdded4 = 0 Or Not NReplaced4 = 0 Then
                If WebChoreoDatabaseLoadedFlag Then
                    If Not FormWebChoreoDatabase Is Nothing Then
                        FormWebChoreoDatabase.LoadDataBegin()
                    End If
                End If
            End If

            If AutoUpdateOutputResultsFlag Then

                Msg = NDeleted4 & " deleted" & vbCrLf & _
                        NAdded4 & " added" & vbCrLf & _
                        NReplaced4 & " replaced"

                Call MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, LolSectionName, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If

            MeUpdateIpFlag = False

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Parses one line of a record response and keeps its state in class fields between calls.
    ''' #BEGIN# resets that state, section and field lines fill it in, and #END# writes the record.
    ''' Lines are fed in order; a record's fields are only complete when its #END# arrives.
    ''' </summary>
    Public Sub UpdateOneLine( _
            ByVal CurLine As String, _
            ByVal RecordId As Integer, _
            ByVal DataStr As String, _
            ByVal ForceUpdateFlag As Boolean)
        Dim NewModDateTime As Date = Nothing
        Dim NewCreateDateTime As Date = Nothing
        Dim OnFileFlag As Boolean
        Dim NewTextFlag As Boolean
        Dim FieldValue As String = String.Empty
        Dim NewTextLen As Integer
        Dim i As Integer
        Dim Msg As String
        Dim HeaderFlag As Boolean
        Dim Text As String
        Dim Comments As String
        Dim ExternalComments As String
        Dim TextTrimmed As String
        Dim CommentsTrimmed As String
        Dim ExternalCommentsTrimmed As String

        Try
            HeaderFlag = False
            NewTextLen = CurLine.Length
            If NewTextLen > 0 Then
                If CurLine.StartsWith("#BEGIN#") Then
                    HeaderFlag = True

                    NTextLine = 0
                    NCommentsLine = 0
                    NExternalCommentsLine = 0

                    LolRecordId = -1


                    LolModDateStr = "0000-00-00 00:00:00"
                    LolCreateDateStr = "0000-00-00 00:00:00"

                    SectionInd = SEC_UNKNOWN

                    lolHandleList = ""
                    lolCheckedByNorlenia = 0
                    lolLevelValidated = 0
                    lolSubmittedBy = 0
                    lolSeqTypeInd = 0
                    lolLevelInd = 0
                    lolDifficultyInd = 0
                    lolVicThumbs = 0
                    lolIsGimmick = False
                    lolIsCompleteDance = False
                    lolIsAsymmetric = False
                    lolNTextLine = 0

                ElseIf CurLine.StartsWith("#END#") Then
                    HeaderFlag = True

                    ' A record with no #RECORDID: line, or an id of zero or less, is dropped
                    ' without any message.
                    If LolRecordId > 0 Then
                        HeaderFlag = True
                        NScanned4 = NScanned4 + 1
                        LolChoreoRec = GetRecByChoreoId(LolRecordId)
                        OnFileFlag = (LolChoreoRec.RecordId > 0)
                        NewTextFlag = True

                        If OnFileFlag Then
                            ' ForceUpdateFlag replaces an on-file record whatever its date.
                            ' Otherwise only a strictly later modification date causes a replace.
                            If ForceUpdateFlag Then
                                NewTextFlag = True

                            Else

                                If Mid(LolModDateStr, 1, 4) <> "0000" Then
                                    NewModDateTime = Convert.ToDateTime(LolModDateStr)
                                End If
                                NewTextFlag = (NewModDateTime > LolChoreoRec.ModDateTime)
                            End If

                            If NewTextFlag Then
                                ' This is an update which needs to be made
                                NReplaced4 = NReplaced4 + 1
                            End If
                        Else
                            ' This is an add
                            NAdded4 = NAdded4 + 1
                        End If

                        Try
                            ' MeInProgress is created only by AutoUpdateFromWebBegin. The empty
                            ' Catch lets this public method run when no progress form exists.
                            MeInProgress.CounterValue = NAdded4 + NReplaced4
                        Catch ex As System.Exception
                        End Try
                        ' LolChoreoRec comes from the lookup above. For an add it is the empty
                        ' record with RecordId -1, which the assignments below overwrite.
                        If NewTextFlag Then

                            Call StringArrayTrimBlankLines(TextLine, NTextLine)
                            Call StringArrayTrimBlankLines(CommentsLine, NCommentsLine)
                            Call StringArrayTrimBlankLines(ExternalCommentsLine, NExternalCommentsLine)

                            Text = ""
                            ' Lines are 1-based and joined with CRLF, with no trailing break.
                            ' Lines "a", "b", "c" give "a" CRLF "b" CRLF "c".
                            For i = 1 To NTextLine
                                Text = Text & TextLine(i)
                                If i < NTextLine Then
                                    Text = Text & vbCrLf
                                End If
                            Next

                            Comments = ""
                            For i = 1 To NCommentsLine
                                Comments = Comments & CommentsLine(i)
                                If i < NCommentsLine Then
                                    Comments = Comments & vbCrLf
                                End If
                            Next

                            ExternalComments = ""
                            For i = 1 To NExternalCommentsLine
                                ExternalComments = ExternalComments & ExternalCommentsLine(i)
                                If i < NExternalCommentsLine Then
                                    ExternalComments = ExternalComments & vbCrLf
                                End If
                            Next

                            ' Entities are removed after joining and before trimming, so the
                            ' stored text is trimmed in its decoded form.
                            Text = HtmlEntitiesRemove(Text)
                            Comments = HtmlEntitiesRemove(Comments)
                            ExternalComments = HtmlEntitiesRemove(ExternalComments)

                            TextTrimmed = Text.Trim
                            CommentsTrimmed = Comments.Trim
                            ExternalCommentsTrimmed = ExternalComments.Trim

                            Try
                                If LolModDateStr.Length > 0 Then
                                    ' Convert.ToDateTime cannot parse a year of 0000, so such
                                    ' strings become the default Date (0001-01-01 00:00:00)
                                    ' instead of raising. The #BEGIN# default of "0000-00-00
                                    ' 00:00:00" takes this path when no date line was sent.
                                    If Mid(LolModDateStr, 1, 4) = "0000" Then
                                        NewModDateTime = CType(Nothing, Date)
                                        Exit Try
                                    End If
                                End If

                                NewModDateTime = Convert.ToDateTime(LolModDateStr)
                            Catch ex As System.Exception
                                ' March 4, 0000
                                MsgBox("ModDateTime conversion error with '" & LolModDateStr & "'")
                            End Try

                            Try
                                If LolCreateDateStr.Length > 0 Then
                                    If Mid(LolCreateDateStr, 1, 4) = "0000" Then
                                        NewCreateDateTime = CType(Nothing, Date)
                                        Exit Try
                                    End If
                                End If

                                NewCreateDateTime = Convert.ToDateTime(LolCreateDateStr)
                            Catch ex As System.Exception
                                ' March 4, 0000
                                MsgBox("CreateDateTime conversion error with '" & LolCreateDateStr & "'")
                            End Try

                            LolChoreoRec.RecordId = LolRecordId
                            LolChoreoRec.Text = TextTrimmed
                            LolChoreoRec.Comments = CommentsTrimmed
                            LolChoreoRec.ExternalComments = ExternalCommentsTrimmed
                            LolChoreoRec.CheckedByNorlenia = lolCheckedByNorlenia
                            LolChoreoRec.LevelValidated = lolLevelValidated
                            LolChoreoRec.SeqTypeInd = lolSeqTypeInd
                            LolChoreoRec.SubmittedBy = lolSubmittedBy
                            LolChoreoRec.WebLevelInd = lolLevelInd
                            LolChoreoRec.DifficultyInd = lolDifficultyInd
                            LolChoreoRec.VicThumbs = lolVicThumbs
                            LolChoreoRec.IsGimmick = lolIsGimmick
                            LolChoreoRec.IsCompleteDance = lolIsCompleteDance
                            LolChoreoRec.IsAsymmetric = lolIsAsymmetric
                            LolChoreoRec.NTextLine = lolNTextLine

                            LolChoreoRec.HandleList = lolHandleList

                            LolChoreoRec.ModDateTime = NewModDateTime
                            LolChoreoRec.CreateDateTime = NewCreateDateTime

                            Call PutRec(LolChoreoRec)

                        End If
                    End If


                ElseIf SectionInd <> SEC_TEXT AndAlso CurLine.Substring(0, 1) = "#" Then
                    ' Section headers

                    HeaderFlag = True

                    ' This branch is reached only by lines starting with "#" while not in the text
                    ' section. Inside text, only #BEGIN# and #END# are recognised, so a #COMMENTS#
                    ' or field line after #TEXT# is stored as text. The text section must
                    ' therefore come last in a record.
                    If CurLine.StartsWith("#TEXT#") Then
                        SectionInd = SEC_TEXT

                    ElseIf CurLine.StartsWith("#COMMENTS#") Then
                        SectionInd = SEC_COMMENTS

                    ElseIf CurLine.StartsWith("#EXTERNALCOMMENTS#") Then
                        SectionInd = SEC_EXTERNAL_COMMENTS

                    ElseIf CurLine.StartsWith("#RECORDID:") Then
                        ' Only the first ":" marks the value start, so later colons, such as those
                        ' in a time, stay in the value. An empty value keeps the #BEGIN# default.
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            LolRecordId = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#HANDLELIST:") Then
                        lolHandleList = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)

                    ElseIf CurLine.StartsWith("#CHECKEDBYVDC:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolCheckedByNorlenia = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#LEVELVALIDATED:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolLevelValidated = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#SUBMITTEDBY:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolSubmittedBy = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#SEQTYPEIND:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolSeqTypeInd = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#LEVELIND:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolLevelInd = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#DIFFICULTYIND:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolDifficultyInd = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#VICTHUMBS:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolVicThumbs = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#ISGIMMICK:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            ' Only the value 1 sets these flags; any other number leaves them
                            ' False.
                            lolIsGimmick = (ValInt32(FieldValue) = 1)
                        End If

                    ElseIf CurLine.StartsWith("#ISCOMPLETEDANCE:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolIsCompleteDance = (ValInt32(FieldValue) = 1)
                        End If

                    ElseIf CurLine.StartsWith("#ISASYMMERTIC:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolIsAsymmetric = (ValInt32(FieldValue) = 1)
                        End If

                    ElseIf CurLine.StartsWith("#NTEXTLINE:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            lolNTextLine = ValInt32(FieldValue)
                        End If

                    ElseIf CurLine.StartsWith("#MODDATETIME:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            LolModDateStr = FieldValue
                        End If

                    ElseIf CurLine.StartsWith("#CREATEDATETIME:") Then
                        FieldValue = GetTrailingStr(CurLine, InStr(CurLine, ":") + 1)
                        If FieldValue.Length > 0 Then
                            LolCreateDateStr = FieldValue
                        End If

                    End If

                End If
            End If

            If Not HeaderFlag Then
                ' Not Other keywords
                Select Case SectionInd

                    Case SEC_TEXT
                        NTextLine = NTextLine + 1
                        ' Arrays grow by 40 slots at a time, and slot 0 is unused.
                        If NTextLine > MaxNTextLine Then
                            MaxNTextLine = MaxNTextLine + 40
                            ReDim Preserve TextLine(MaxNTextLine)
                        End If
                        TextLine(NTextLine) = CurLine

                    Case SEC_COMMENTS
                        ' Comment sections keep at most 1000 lines each; later lines are dropped.
                        ' Text lines have no cap.
                        If NCommentsLine < 1000 Then
                            NCommentsLine = NCommentsLine + 1
                            If NCommentsLine > MaxNCommentsLine Then
                                MaxNCommentsLine = MaxNCommentsLine + 40
                                ReDim Preserve CommentsLine(MaxNCommentsLine)
                            End If
                            CommentsLine(NCommentsLine) = CurLine
                        End If

                    Case SEC_EXTERNAL_COMMENTS
                        If NExternalCommentsLine < 1000 Then
                            NExternalCommentsLine = NExternalCommentsLine + 1
                            If NExternalCommentsLine > MaxNExternalCommentsLine Then
                                MaxNExternalCommentsLine = MaxNExternalCommentsLine + 40
                                ReDim Preserve ExternalCommentsLine(MaxNExternalCommentsLine)
                            End If
                            ExternalCommentsLine(NExternalCommentsLine) = CurLine
                        End If

                    Case SEC_IGNORE

                    ' This is reached by any line, including a blank one, that comes after #BEGIN#
                    ' and before the first section header. Lines before any #BEGIN# fall under
                    ' SEC_IGNORE and are dropped.
                    Case Else
                        Msg = "Invalid file format." & vbCrLf & vbCrLf & _
                                "#TEXT# or #COMMENTS# not found." & vbCrLf & vbCrLf & _
                                "CurLine = '" & CurLine & "'" & vbCrLf & vbCrLf & _
                                "RecordId = " & RecordId & vbCrLf & vbCrLf & _
                                "DataStr = '" & DataStr & "'"
                        Call MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, LolSectionName, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                End Select
            End If

            Exit Sub

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "CurLine = '" & CurLine & "'")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text from StartIndex up to the next "#", or to the end of the line. It returns
    ''' "" when the text starts with "#" or StartIndex is past the end. For "#SUBMITTEDBY:42#" with
    ''' StartIndex 14, the result is "42".
    ''' </summary>
    Private Function GetTrailingStr(ByVal CurLine As String, ByVal StartIndex As Integer) As String
        Dim ISpot As Integer
        Dim TempStr As String

        Try
            If StartIndex <= CurLine.Length Then

                TempStr = Mid(CurLine, StartIndex)
                ISpot = InStr(TempStr, "#")
                If ISpot = 1 Then
                    ' First char is #, so blank first column string
                    GetTrailingStr = ""
                    Exit Function
                ElseIf ISpot > 1 Then
                    GetTrailingStr = Mid(TempStr, 1, ISpot - 1)
                    Exit Function
                Else
                    GetTrailingStr = TempStr
                    Exit Function
                End If

            End If
        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

        ' default
        Return ""

    End Function
End Class
