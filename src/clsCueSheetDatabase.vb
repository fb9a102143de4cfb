''' <summary>
''' SquareCue.mdb: the square dance cue sheets, keyed by UniqueId. Callers bracket a batch of work
''' with DatabaseOpen/DatabaseClose (they nest); a single call made while it is closed opens it and
''' leaves it open until the next DatabaseClose.
''' </summary>
Public Class clsCueSheetDatabase

    ''' <summary>
    ''' Written into the version table only when MeOpen creates a new file; an existing file is
    ''' opened without checking it.
    ''' </summary>
    Const CUESHEET_DATABASE_VERSION As Integer = 1
    Const TABLE_CUESHEET As String = "SquareCueDb"

    ''' <summary>
    ''' These column names are shared by CreateTableCueSheet, PutRecByUniqueId and
    ''' CueSheetRecFromRecordset, so a rename here changes all three together. The per-section
    ''' column names are built as literal strings instead and must be kept in step by hand.
    ''' </summary>
    Const CS_UNIQUE_ID As String = "UniqueId"
    Const CS_LABEL_ID As String = "LabelId"
    Const CS_LABEL_NUMBER As String = "LabelNumber"
    Const CS_TITLE As String = "Title"
    Const CS_TEXT As String = "Text"
    Const CS_WEB_RECORD_ID As String = "WebRecordId"
    Const CS_SIDE As String = "Side"
    Const CS_LYRICS_ID As String = "LyricsId"
    Const CS_FLAG_MASK As String = "FlagMask"
    Const CS_ARTISTS_LIST As String = "ArtistsList"
    Const CS_CORRESPONDING_MUSIC_ID As String = "CorrespondingMusicId"
    Const CS_N_OLD_CALL As String = "NOldCall"
    Const CS_OLD_CALL_LIST As String = "OldCallList"
    Const CS_WEB_TYPE_ID As String = "WebTypeId"
    Const CS_LYRICS_YEAR As String = "LyricsYear"
    Const CS_NEED_TO_UPDATE_TO_WEB As String = "NeedToUpdateToWebFlag"
    Const CS_GRAND_SQUARE_FLAG As String = "GrandSquareFlag"
    Const CS_LAST_MODIFIED As String = "LastModified"
    Const CS_COMMENTS As String = "Comments"
    ' FigureNLevel, FigureNProgression, OmcNLevel, OmcNProgression for N = 1 to 5.
    Const N_SECTION As Integer = 5

    ''' <summary>
    ''' Empty until Init or the first MeOpen builds it from the MDB folder setting; ClearContents
    ''' and ShowFileProperties use it as it stands.
    ''' </summary>
    Dim DatabasePathname As String = String.Empty
    ''' <summary>
    ''' Nothing whenever the database is closed; MeOpen treats any other value as already open and
    ''' returns at once.
    ''' </summary>
    Dim dbs As DAO.Database
    ''' <summary>
    ''' Nesting depth of DatabaseOpen calls. MeOpen never changes it, so opens made by other members
    ''' do not count, and the file stays open until a DatabaseClose finds the depth at zero.
    ''' </summary>
    Dim OpenCount As Integer

    Public Sub Init()
        DatabasePathname = FolderAndFilename(CSDS1.MdbFolder, MUSIC_SQUARE_CUE_DATABASE_FILENAME)
        ' Opens without raising OpenCount, so the database stays open until the first
        ' DatabaseClose, which closes it because the depth is already zero.
        MeOpen()
    End Sub

    Public Sub DatabaseOpen()
        ' The depth is counted before opening, so it stays right even when the open fails, and
        ' each DatabaseOpen still needs its matching DatabaseClose.
        OpenCount += 1
        MeOpen()
    End Sub

    Public Sub DatabaseClose()
        ' The floor at zero lets an unmatched DatabaseClose (or one after Init) close the file
        ' without driving the depth negative. For example, at depth 2 one close leaves the file
        ' open at depth 1, and the next close shuts it.
        If OpenCount > 0 Then OpenCount -= 1
        If OpenCount = 0 AndAlso dbs IsNot Nothing Then
            MdbDatabaseClose(dbs)
            dbs = Nothing
        End If
    End Sub

    Private Function MeOpen() As Boolean
        Dim FailedFlag As Boolean
        Try
            ' Already open means nothing to do, which makes MeOpen cheap enough to call at the top
            ' of every public member.
            If dbs IsNot Nothing Then Return True
            If DatabasePathname.Length = 0 Then DatabasePathname = FolderAndFilename(CSDS1.MdbFolder, MUSIC_SQUARE_CUE_DATABASE_FILENAME)
            ' A missing file is created with its version table and then closed, so the open path
            ' below serves new and existing files alike.
            If ExistFile(DatabasePathname) = 0 Then
                dbs = MdbDatabaseCreate(DatabasePathname, FailedFlag, "")
                If FailedFlag Then
                    dbs = Nothing
                    Return False
                End If
                MdbVersionTableCreate(dbs, CUESHEET_DATABASE_VERSION, "CSDS", "Square Dance Cue Sheet Database")
                MdbDatabaseClose(dbs)
            End If
            dbs = MdbDatabaseOpen(DatabasePathname, FailedFlag)
            If FailedFlag Then
                dbs = Nothing
                Return False
            End If
            ' The cue sheet table is added on any open where it is absent, which covers a freshly
            ' created file and one whose table is missing.
            If Not TableExists(dbs, TABLE_CUESHEET) Then CreateTableCueSheet()
            Return True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Reached only after an exception, so callers see False just as for a failed create or
        ' open.
        Return False
    End Function

    Private Sub CreateTableCueSheet()
        ' UniqueId is a plain long key, not an AutoNumber, so PutRecByUniqueId has to pick new ids
        ' itself.
        Dim TableCreator As New clsTableCreator
        TableCreator.TableOpen(dbs, TABLE_CUESHEET, False)
        TableCreator.AddPrimaryKey(CS_UNIQUE_ID, TcPrimaryKeyType.LongInteger)
        TableCreator.AddField(CS_LABEL_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_LABEL_NUMBER, TcDataType.Text, 1, -1)
        TableCreator.AddField(CS_TITLE, TcDataType.Text, 1, -1)
        TableCreator.AddField(CS_TEXT, TcDataType.Memo, 1, -1)
        TableCreator.AddField(CS_WEB_RECORD_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_SIDE, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_LYRICS_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_FLAG_MASK, TcDataType.Integer, 0, -1)
        TableCreator.AddField(CS_ARTISTS_LIST, TcDataType.Text, 1, -1)
        TableCreator.AddField(CS_CORRESPONDING_MUSIC_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_N_OLD_CALL, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_OLD_CALL_LIST, TcDataType.Memo, 1, -1)
        TableCreator.AddField(CS_WEB_TYPE_ID, TcDataType.Long, 0, -1)
        TableCreator.AddField(CS_LYRICS_YEAR, TcDataType.Long, 0, -1)
        ' Builds Figure1Level, Figure1Progression, Omc1Level and Omc1Progression, then the same
        ' for sections 2 to 5. These names must match the literals read in
        ' CueSheetRecFromRecordset and the names built in PutRecByUniqueId.
        For I As Integer = 1 To N_SECTION
            TableCreator.AddField("Figure" & I & "Level", TcDataType.Text, 1, -1)
            TableCreator.AddField("Figure" & I & "Progression", TcDataType.Long, 0, -1)
            TableCreator.AddField("Omc" & I & "Level", TcDataType.Text, 1, -1)
            TableCreator.AddField("Omc" & I & "Progression", TcDataType.Long, 0, -1)
        Next I
        TableCreator.AddField(CS_NEED_TO_UPDATE_TO_WEB, TcDataType.Boolean, 0, -1)
        TableCreator.AddField(CS_GRAND_SQUARE_FLAG, TcDataType.Boolean, 0, -1)
        TableCreator.AddField(CS_LAST_MODIFIED, TcDataType.Date, 0, -1)
        TableCreator.AddField(CS_COMMENTS, TcDataType.Memo, 1, -1)
        TableCreator.TableClose()
    End Sub

    Private Function MeQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As DAO.QueryDef
        ' An unnamed QueryDef is temporary. Values are bound by position, so they must follow the
        ' order of the PARAMETERS clause in Sql, and binding them keeps ids out of the SQL text.
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", Sql)
        For I As Integer = 0 To Values.Length - 1
            Qd.Parameters(I).Value = Values(I)
        Next I
        Return Qd
    End Function

    Public ReadOnly Property NRec() As Integer
        Get
            ' A database that cannot be opened reports zero records rather than failing.
            If Not MeOpen() Then Return 0
            Return DbTableRecordCount(dbs, TABLE_CUESHEET, CS_UNIQUE_ID, "")
        End Get
    End Property

    Public ReadOnly Property Pathname() As String
        Get
            Return DatabasePathname
        End Get
    End Property

    Private Function MeEmptyRec() As DatabaseCsdsX.CueSheetRecord
        Dim R As New DatabaseCsdsX.CueSheetRecord
        ' -1 is the not-found marker that RecFromUniqueIdStr and BrowseForItem test. The strings
        ' are set to "" so callers can Trim them without a Nothing check, while numeric fields
        ' keep their default of zero.
        R.UniqueId = -1
        R.LabelNumber = "" : R.Title = "" : R.Text = "" : R.ArtistsList = "" : R.OldCallList = "" : R.Comments = ""
        R.Figure1Level = "" : R.Figure2Level = "" : R.Figure3Level = "" : R.Figure4Level = "" : R.Figure5Level = ""
        R.Omc1Level = "" : R.Omc2Level = "" : R.Omc3Level = "" : R.Omc4Level = "" : R.Omc5Level = ""
        Return R
    End Function

    ''' <summary>The record with this UniqueId; UniqueId -1 when it is not on file.</summary>
    Public Function RecFromUniqueId(ByVal UniqueId As Integer) As DatabaseCsdsX.CueSheetRecord
        ' The function result starts as the empty record, so every early exit or exception returns
        ' UniqueId -1.
        RecFromUniqueId = MeEmptyRec()
        Try
            If Not MeOpen() Then Exit Function
            Dim rst As DAO.Recordset = MeQuery("PARAMETERS [pId] Long; SELECT * FROM " & TABLE_CUESHEET & " WHERE UniqueId = [pId]", UniqueId).OpenRecordset()
            ' A DAO recordset reports a nonzero RecordCount as soon as it holds any row, so this
            ' is an existence test, not a full count.
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                RecFromUniqueId = CueSheetRecFromRecordset(rst, 0)
            End If
            RecordsetClose(rst)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' IdStr is what follows "SD:" in a music record: "LabelId,LabelNumber" or a UniqueId.
    ''' </summary>
    Public Sub RecFromUniqueIdStr(ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord, ByVal IdStr As String, ByRef FoundFlag As Boolean)
        Dim P As Integer
        IdStr = If(IdStr, "").Trim
        P = IdStr.IndexOf(","c)
        ' P > 0 needs at least one character before the comma. For example, "12, 045" gives
        ' LabelId 12 and number "045", while "37" is taken as a UniqueId.
        If P > 0 Then
            CueSheetRec = RecFromLabelIdAndNumber(NetMisc.ValInt32(IdStr.Substring(0, P)), IdStr.Substring(P + 1).Trim, 0)
        Else
            CueSheetRec = RecFromUniqueId(NetMisc.ValInt32(IdStr))
        End If
        ' Both lookups return UniqueId -1 when nothing matches, so any positive id means found.
        FoundFlag = CueSheetRec.UniqueId > 0
    End Sub

    ''' <summary>The record a music record's cue sheet pathname ("SD: ...   (title)") points to.</summary>
    Public Function RecFromPathname(ByVal CueSheetPathname As String, ByRef FoundFlag As Boolean) As DatabaseCsdsX.CueSheetRecord
        Dim Rec As DatabaseCsdsX.CueSheetRecord = MeEmptyRec()
        FoundFlag = False
        CueSheetPathname = If(CueSheetPathname, "").Trim
        ' Text without the prefix leaves FoundFlag False and returns the empty record. After the
        ' prefix, the parenthesized title is removed so that only the id text reaches
        ' RecFromUniqueIdStr.
        If CueSheetPathname.StartsWith(SD_CS_ID, StringComparison.OrdinalIgnoreCase) Then
            RecFromUniqueIdStr(Rec, RemoveParenX.RemoveParentheses(CueSheetPathname.Substring(SD_CS_ID.Length), RemoveParenX.ParenType.NORMAL), FoundFlag)
        End If
        Return Rec
    End Function

    ''' <summary>The first record of this label whose number matches, leading zeros ignored.</summary>
    Public Function RecFromLabelIdAndNumber(ByVal LabelId As Integer, ByVal LabelNumber As String, ByVal OptionMask As Integer) As DatabaseCsdsX.CueSheetRecord
        RecFromLabelIdAndNumber = MeEmptyRec()
        Try
            If Not MeOpen() Then Exit Function
            ' Matching is done here rather than in SQL, so that leading zeros, outer blanks and
            ' letter case are ignored on both sides; for example, " 045a" and "45A" both become
            ' "45A".
            Dim Wanted As String = RemoveLeadingZeros(If(LabelNumber, "").Trim).ToUpper
            ' Ordering by UniqueId makes the record with the lowest id win when several share the
            ' same label number.
            Dim rst As DAO.Recordset = MeQuery("PARAMETERS [pLabel] Long; SELECT * FROM " & TABLE_CUESHEET & " WHERE LabelId = [pLabel] ORDER BY UniqueId", LabelId).OpenRecordset()
            Do While Not rst.EOF
                If RemoveLeadingZeros(RsGet_TextOrEmpty(rst, CS_LABEL_NUMBER).Trim).ToUpper = Wanted Then
                    RecFromLabelIdAndNumber = CueSheetRecFromRecordset(rst, 0)
                    Exit Do
                End If
                rst.MoveNext()
            Loop
            RecordsetClose(rst)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds or replaces the record UniqueId. A UniqueId of zero or less adds a new record with the
    ''' next free id, written back into CueSheetRec.
    ''' </summary>
    Public Sub PutRecByUniqueId(ByVal UniqueId As Integer, ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord)
        Try
            If Not MeOpen() Then Exit Sub
            ' A new id is one above the largest on file; for example, a largest id of 41 gives 42.
            ' Math.Max keeps the first id at 1 when the maximum comes back zero or below.
            If UniqueId <= 0 Then UniqueId = Math.Max(DbGetMaxValue(dbs, TABLE_CUESHEET, CS_UNIQUE_ID, ""), 0) + 1
            ' Written back before saving, so a caller adding a record learns its new id through
            ' the ByRef argument.
            CueSheetRec.UniqueId = UniqueId
            Dim rst As DAO.Recordset = MeQuery("PARAMETERS [pId] Long; SELECT * FROM " & TABLE_CUESHEET & " WHERE UniqueId = [pId]", UniqueId).OpenRecordset()
            With CueSheetRec
                If rst.RecordCount > 0 Then
                    rst.MoveFirst()
                    rst.Edit()
                Else
                    rst.AddNew()
                    ' The key is set only on AddNew; an edited row keeps its id.
                    RsUpdate_Int32(rst, CS_UNIQUE_ID, UniqueId)
                End If
                RsUpdate_Int32(rst, CS_LABEL_ID, .LabelId)
                RsUpdate_Text(rst, CS_LABEL_NUMBER, If(.LabelNumber, ""))
                RsUpdate_Text(rst, CS_TITLE, If(.Title, ""))
                RsUpdate_Text(rst, CS_TEXT, If(.Text, ""))
                RsUpdate_Int32(rst, CS_WEB_RECORD_ID, .WebRecordId)
                RsUpdate_Int32(rst, CS_SIDE, .Side)
                RsUpdate_Int32(rst, CS_LYRICS_ID, .LyricsId)
                RsUpdate_Int16(rst, CS_FLAG_MASK, .FlagMask)
                RsUpdate_Text(rst, CS_ARTISTS_LIST, If(.ArtistsList, ""))
                RsUpdate_Int32(rst, CS_CORRESPONDING_MUSIC_ID, .CorrespondingMusicId)
                RsUpdate_Int32(rst, CS_N_OLD_CALL, .NOldCall)
                RsUpdate_Text(rst, CS_OLD_CALL_LIST, If(.OldCallList, ""))
                RsUpdate_Int32(rst, CS_WEB_TYPE_ID, .WebTypeId)
                RsUpdate_Int32(rst, CS_LYRICS_YEAR, .LyricsYear)
                Dim Levels() As String = {"", .Figure1Level, .Figure2Level, .Figure3Level, .Figure4Level, .Figure5Level}
                Dim Progs() As Integer = {0, .Figure1Progression, .Figure2Progression, .Figure3Progression, .Figure4Progression, .Figure5Progression}
                Dim OLevels() As String = {"", .Omc1Level, .Omc2Level, .Omc3Level, .Omc4Level, .Omc5Level}
                Dim OProgs() As Integer = {0, .Omc1Progression, .Omc2Progression, .Omc3Progression, .Omc4Progression, .Omc5Progression}
                For I As Integer = 1 To N_SECTION
                    RsUpdate_Text(rst, "Figure" & I & "Level", If(Levels(I), ""))
                    RsUpdate_Int32(rst, "Figure" & I & "Progression", Progs(I))
                    RsUpdate_Text(rst, "Omc" & I & "Level", If(OLevels(I), ""))
                    RsUpdate_Int32(rst, "Omc" & I & "Progression", OProgs(I))
                Next I
                RsUpdate_Boolean(rst, CS_NEED_TO_UPDATE_TO_WEB, .NeedToUpdateToWebFlag)
                RsUpdate_Boolean(rst, CS_GRAND_SQUARE_FLAG, .GrandSquareFlag)
                RsUpdate_Date(rst, CS_LAST_MODIFIED, .LastModified, 1)
                RsUpdate_Text(rst, CS_COMMENTS, If(.Comments, ""))
            End With
            ' One Update commits either the edit or the new row; none of the field values above
            ' reaches the table before this call.
            rst.Update()
            RecordsetClose(rst)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DeleteByUniqueId(ByVal UniqueId As Integer)
        Try
            If Not MeOpen() Then Exit Sub
            ' Deleting an id that is not on file changes nothing and raises no message.
            MeQuery("PARAMETERS [pId] Long; DELETE FROM " & TABLE_CUESHEET & " WHERE UniqueId = [pId]", UniqueId).Execute()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>All records, ordered by title (OptionMask bit 1) or by UniqueId.</summary>
    Public Function GetAllRecords(ByVal OptionMask As Integer) As DAO.Recordset
        Dim ErrorFlag As Boolean
        If Not MeOpen() Then Return Nothing
        ' The caller owns the returned recordset and must close it. Nothing comes back when the
        ' database cannot be opened.
        Return RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_CUESHEET & " ORDER BY " & If((OptionMask And 1) <> 0, CS_TITLE, CS_UNIQUE_ID), ErrorFlag)
    End Function

    Public Function CueSheetRecFromRecordset(ByVal rst As DAO.Recordset, ByVal OptionMask As Integer) As DatabaseCsdsX.CueSheetRecord
        ' Reads the current row without moving the cursor, so callers drive MoveFirst and MoveNext
        ' themselves. After an exception, the fields not yet read keep their MeEmptyRec values.
        Dim R As DatabaseCsdsX.CueSheetRecord = MeEmptyRec()
        Try
            R.UniqueId = RsGet_Int32OrNegOne(rst, CS_UNIQUE_ID)
            R.LabelId = RsGet_Int32OrZero(rst, CS_LABEL_ID)
            R.LabelNumber = RsGet_TextOrEmpty(rst, CS_LABEL_NUMBER)
            R.Title = RsGet_TextOrEmpty(rst, CS_TITLE)
            R.Text = RsGet_TextOrEmpty(rst, CS_TEXT)
            R.WebRecordId = RsGet_Int32OrZero(rst, CS_WEB_RECORD_ID)
            R.Side = RsGet_Int32OrZero(rst, CS_SIDE)
            R.LyricsId = RsGet_Int32OrZero(rst, CS_LYRICS_ID)
            R.FlagMask = RsGet_Int16OrZero(rst, CS_FLAG_MASK)
            R.ArtistsList = RsGet_TextOrEmpty(rst, CS_ARTISTS_LIST)
            R.CorrespondingMusicId = RsGet_Int32OrZero(rst, CS_CORRESPONDING_MUSIC_ID)
            R.NOldCall = RsGet_Int32OrZero(rst, CS_N_OLD_CALL)
            R.OldCallList = RsGet_TextOrEmpty(rst, CS_OLD_CALL_LIST)
            ' Stored as a plain long and cast back to the enum, so any stored number passes
            ' through, whether or not the enum names it.
            R.WebTypeId = CType(RsGet_Int32OrZero(rst, CS_WEB_TYPE_ID), DatabaseCsdsX.WebTypeEnum)
            R.LyricsYear = RsGet_Int32OrZero(rst, CS_LYRICS_YEAR)
            R.Figure1Level = RsGet_TextOrEmpty(rst, "Figure1Level") : R.Figure1Progression = RsGet_Int32OrZero(rst, "Figure1Progression")
            R.Figure2Level = RsGet_TextOrEmpty(rst, "Figure2Level") : R.Figure2Progression = RsGet_Int32OrZero(rst, "Figure2Progression")
            R.Figure3Level = RsGet_TextOrEmpty(rst, "Figure3Level") : R.Figure3Progression = RsGet_Int32OrZero(rst, "Figure3Progression")
            R.Figure4Level = RsGet_TextOrEmpty(rst, "Figure4Level") : R.Figure4Progression = RsGet_Int32OrZero(rst, "Figure4Progression")
            R.Figure5Level = RsGet_TextOrEmpty(rst, "Figure5Level") : R.Figure5Progression = RsGet_Int32OrZero(rst, "Figure5Progression")
            R.Omc1Level = RsGet_TextOrEmpty(rst, "Omc1Level") : R.Omc1Progression = RsGet_Int32OrZero(rst, "Omc1Progression")
            R.Omc2Level = RsGet_TextOrEmpty(rst, "Omc2Level") : R.Omc2Progression = RsGet_Int32OrZero(rst, "Omc2Progression")
            R.Omc3Level = RsGet_TextOrEmpty(rst, "Omc3Level") : R.Omc3Progression = RsGet_Int32OrZero(rst, "Omc3Progression")
            R.Omc4Level = RsGet_TextOrEmpty(rst, "Omc4Level") : R.Omc4Progression = RsGet_Int32OrZero(rst, "Omc4Progression")
            R.Omc5Level = RsGet_TextOrEmpty(rst, "Omc5Level") : R.Omc5Progression = RsGet_Int32OrZero(rst, "Omc5Progression")
            R.NeedToUpdateToWebFlag = RsGet_BooleanOrFalse(rst, CS_NEED_TO_UPDATE_TO_WEB)
            R.GrandSquareFlag = RsGet_BooleanOrFalse(rst, CS_GRAND_SQUARE_FLAG)
            R.LastModified = RsGet_Date(rst, CS_LAST_MODIFIED)
            R.Comments = RsGet_TextOrEmpty(rst, CS_COMMENTS)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return R
    End Function

    ''' <summary>
    ''' Name of a progression code as stored by the choreography validation: 1 corner, 2 right-hand
    ''' lady, 3 unknown (or a parse error), 4 none; 0 is not yet validated.
    ''' </summary>
    Public Shared Function ProgressionToStr(ByVal Progression As Integer) As String
        Select Case Progression
            Case 1 : Return "Corner"
            Case 2 : Return "RH Lady"
            Case 3 : Return "Unknown"
            Case 4 : Return "None"
            ' 0 (not validated) and any other unlisted code both give an empty name.
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The grid and web texts of the validated figures (LevelStr, ProgressionStr) and OMCs
    ''' (OmcLevelStr, OmcProgressionStr): the section values joined with "/", in section order.
    ''' A progression text ends with "=" when every section has the same progression. Bit 1 of
    ''' OptionMask leaves out sections that were never validated.
    ''' </summary>
    Public Sub LevelAndProgressionFromRecForGrid(ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord, ByRef LevelStr As String, ByRef ProgressionStr As String, ByRef OmcLevelStr As String, ByRef OmcProgressionStr As String, ByVal OptionMask As Integer)
        With CueSheetRec
            MeJoin({.Figure1Level, .Figure2Level, .Figure3Level, .Figure4Level, .Figure5Level}, {.Figure1Progression, .Figure2Progression, .Figure3Progression, .Figure4Progression, .Figure5Progression}, LevelStr, ProgressionStr, OptionMask)
            MeJoin({.Omc1Level, .Omc2Level, .Omc3Level, .Omc4Level, .Omc5Level}, {.Omc1Progression, .Omc2Progression, .Omc3Progression, .Omc4Progression, .Omc5Progression}, OmcLevelStr, OmcProgressionStr, OptionMask)
        End With
    End Sub

    Private Sub MeJoin(ByVal Levels() As String, ByVal Progs() As Integer, ByRef LevelStr As String, ByRef ProgressionStr As String, ByVal OptionMask As Integer)
        Dim LevelList As New List(Of String), ProgList As New List(Of String)
        For I As Integer = 0 To Levels.Length - 1
            Dim L As String = If(Levels(I), "").Trim
            ' A section is left out when its progression is 0 and either its level is blank or bit
            ' 1 is set. With bit 1 clear, a section with a level but no progression is kept, with
            ' an empty progression name.
            If Progs(I) = 0 AndAlso (L.Length = 0 OrElse (OptionMask And 1) <> 0) Then Continue For
            LevelList.Add(L)
            ProgList.Add(ProgressionToStr(Progs(I)))
        Next I
        ' Example: levels "MS", "PLUS", "", "", "" with progressions 1, 1, 0, 0, 0 give "MS/PLUS"
        ' and "Corner/Corner=".
        LevelStr = String.Join("/", LevelList)
        ProgressionStr = String.Join("/", ProgList)
        ' The "=" marker needs at least two kept sections, so a single section never gets it, and
        ' mixed progressions such as "Corner/None" do not either.
        If ProgList.Count > 1 AndAlso ProgList.Distinct.Count = 1 Then ProgressionStr &= "="
    End Sub

    ''' <summary>
    ''' Lets the user pick a cue sheet by title. LookupId (UniqueId, 0 when none) and LookupTitle
    ''' return the choice; CurrentText ("SD: id   (title)") preselects the current one.
    ''' </summary>
    Public Sub BrowseForItem(ByVal CallingForm As Form, ByRef LookupId As Integer, ByRef LookupTitle As String, ByVal CurrentText As String)
        Dim Items As New Collection
        Dim SelectedItem As String = ""
        Dim SelectedFlag As Boolean
        Dim Cur As DatabaseCsdsX.CueSheetRecord = MeEmptyRec()
        ' LookupId is cleared first, so a cancelled dialog, an empty database or an exception all
        ' return 0; LookupTitle is set only after a choice.
        LookupId = 0
        Try
            ' SelectedFlag is borrowed here for the found flag. A CurrentText that points to no
            ' record leaves Cur at UniqueId -1, which matches no item, so nothing is preselected.
            Cur = RecFromPathname(CurrentText, SelectedFlag)
            ' Bit 1 sorts the list by title.
            Dim rst As DAO.Recordset = GetAllRecords(1)
            If rst Is Nothing Then Exit Sub
            Do While Not rst.EOF
                Dim R As DatabaseCsdsX.CueSheetRecord = CueSheetRecFromRecordset(rst, 0)
                ' The id goes last, in brackets, so it can be recovered from the chosen text, as
                ' in "Title  --  Label-45   [17]".
                Dim Item As String = HtmlEntitiesRemove(R.Title.Trim) & "  --  " & MusicLabels.IdToLabelName(R.LabelId, 4) & "-" & R.LabelNumber.Trim & "   [" & R.UniqueId & "]"
                Items.Add(Item)
                If R.UniqueId = Cur.UniqueId Then SelectedItem = Item
                rst.MoveNext()
            Loop
            RecordsetClose(rst)
            If Items.Count = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The Square Dance Cue Sheet Database is empty.")
                Exit Sub
            End If
            ' Reset so that only the dialog's answer decides whether a choice was made.
            SelectedFlag = False
            CollectionSelectRoutX.CollectionSelectItem("Square Dance Cue Sheet Database", Items, "Title  --  Label   [ID]", SelectedItem, SelectedFlag, MyMsgBox2X.MMB2.DATABASE, 0, 0, "")
            If Not SelectedFlag Then Exit Sub
            ' LastIndexOf finds the id bracket even when the title itself contains "[".
            Dim P As Integer = SelectedItem.LastIndexOf("[")
            If P < 0 Then Exit Sub
            LookupId = NetMisc.ValInt32(SelectedItem.Substring(P + 1).TrimEnd("]"c))
            ' The title is read back from the record, because the item text holds a title with
            ' HTML entities removed, followed by the label.
            LookupTitle = RecFromUniqueId(LookupId).Title.Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the cue sheet with this web record id from the cue sheet web site and stores it when
    ''' it is new or changed (ShowUnchangedFlag also reports an unchanged item). The page is lines of
    ''' "Field=Value" up to a "#TEXT#" line; the rest is the cue sheet text.
    ''' </summary>
    Public Sub UpdateOneItemFromWeb(ByVal WebRecordId As Integer, ByVal ShowUnchangedFlag As Boolean, ByVal OptionMask As Integer)
        Dim GeneralFault As Boolean
        Dim Page As String
        Dim Rec As DatabaseCsdsX.CueSheetRecord
        Try
            ' Web ids start at 1; zero or less does nothing, not even a message.
            If WebRecordId <= 0 Then Exit Sub
            Page = GetUrlContentsText(HTTP_CEDERNET & "recorddb/csds_get_cuesheet.php?RecordId=" & WebRecordId, GeneralFault, 0, 100, "", "")
            If GeneralFault OrElse String.IsNullOrEmpty(Page) Then Exit Sub
            Dim P As Integer = Page.IndexOf("#TEXT#", StringComparison.Ordinal)
            If P < 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("Cue sheet ID " & WebRecordId & " not found on the web.")
                Exit Sub
            End If
            Rec = MeEmptyRec()
            If MeOpen() Then
                ' The local copy is found by web id, not by UniqueId. When there is none, Rec
                ' keeps UniqueId -1, and PutRecByUniqueId later adds it under a new id.
                Dim rst As DAO.Recordset = MeQuery("PARAMETERS [pWeb] Long; SELECT * FROM " & TABLE_CUESHEET & " WHERE WebRecordId = [pWeb]", WebRecordId).OpenRecordset()
                If rst.RecordCount > 0 Then
                    rst.MoveFirst()
                    Rec = CueSheetRecFromRecordset(rst, 0)
                End If
                RecordsetClose(rst)
            End If
            Dim Old As DatabaseCsdsX.CueSheetRecord = Rec
            Rec.WebRecordId = WebRecordId
            ' Only line breaks are trimmed from the ends of the text, so leading spaces on its
            ' first line are kept.
            Rec.Text = Page.Substring(P + "#TEXT#".Length).Trim(ControlChars.Cr, ControlChars.Lf)
            ' Splitting on both CRLF and LF accepts either line ending. Keys are matched without
            ' regard to case, unknown keys are ignored, and a field missing from the page keeps
            ' its local value.
            For Each Line As String In Page.Substring(0, P).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Q As Integer = Line.IndexOf("="c)
                ' Lines with no "=" or with an empty key (Q = 0) are skipped.
                If Q <= 0 Then Continue For
                Dim V As String = Line.Substring(Q + 1).Trim
                Select Case Line.Substring(0, Q).Trim.ToUpper
                    Case "TITLE" : Rec.Title = V
                    Case "LABELID" : Rec.LabelId = NetMisc.ValInt32(V)
                    Case "LABELNUMBER" : Rec.LabelNumber = V
                    Case "ARTISTS" : Rec.ArtistsList = V
                    Case "SIDE" : Rec.Side = NetMisc.ValInt32(V)
                    Case "LYRICSID" : Rec.LyricsId = NetMisc.ValInt32(V)
                    Case "TYPE" : Rec.WebTypeId = CType(NetMisc.ValInt32(V), DatabaseCsdsX.WebTypeEnum)
                    Case "LYRICSYEAR" : Rec.LyricsYear = NetMisc.ValInt32(V)
                    ' An unreadable date leaves the local LastModified as it was.
                    Case "MODIFIED" : If IsDate(V) Then Rec.LastModified = CDate(V)
                End Select
            Next Line
            ' Only an existing record can count as unchanged, and only its text, title and
            ' last-modified date are compared, so a change in any other field alone is not saved.
            If Old.UniqueId > 0 AndAlso Old.Text = Rec.Text AndAlso Old.Title = Rec.Title AndAlso Old.LastModified = Rec.LastModified Then
                If ShowUnchangedFlag Then MyMsgBox2X.MyMsgBoxExclamation("Cue sheet ID " & WebRecordId & " is unchanged.")
                Exit Sub
            End If
            ' Rec.UniqueId is -1 for an item with no local copy, which PutRecByUniqueId turns into
            ' the next free id.
            PutRecByUniqueId(Rec.UniqueId, Rec)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ClearContents()
        ' Zeroing the depth makes DatabaseClose shut the file whatever the nesting, so it is
        ' closed before it is deleted.
        Dim N As Integer = OpenCount
        OpenCount = 0
        DatabaseClose()
        FileDelete(DatabasePathname, 9)
        ' Reopening recreates an empty file with its version table and cue sheet table. Restoring
        ' the depth afterwards keeps the callers' pending DatabaseClose calls balanced.
        MeOpen()
        OpenCount = N
    End Sub

    Public Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub

End Class
