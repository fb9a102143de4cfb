Option Strict On
Option Explicit On

Partial Friend Class clsMusicDatabase
    Public Const PREFIX_CMD_FILTER As String = "cmdFilterButton"
    Private Const MUSIC_DATABASE_VERSION As Int32 = 6
    Private Const TABLE_MUSIC As String = "MusicTable"
    Private Const TABLE_MARKER As String = "MarkerTable"
    Private Const TABLE_INFO As String = "InfoTable"
    Private Const TABLE_LABEL As String = "LabelTable"
    Private Const TABLE_GENRE_FLAG As String = "GenreFlagTable"
    Private Const TABLE_FILTER_BUTTON As String = "FilterButtonTable"
    Private Const TABLE_RHYTHM As String = "RhythmTable"
    Private Const TABLE_PHASE As String = "PhaseTable"
    Private Const TABLE_RATING As String = "RatingTable"
    Private Const TABLE_KEY_OF As String = "KeyOfTable"
    Private Const TABLE_LIST As String = "ListTable"
    Private Const TABLE_TIMER_BEEP As String = "TimerBeepTable"
    Private Const TABLE_COMPOSITE_HISTORY As String = "NewHistory"

    Private Const MUSIC_MUSIC_ID As String = "MusicId"
    Private Const MUSIC_TITLE As String = "Title"
    Private Const MUSIC_LABEL_ID As String = "LabelId"
    Private Const MUSIC_LABEL_NUMBER As String = "LabelNumber"
    Private Const MUSIC_MUSIC_PATHNAME As String = "MusicPathname"
    Private Const MUSIC_CUE_SHEET_PATHNAME As String = "CueSheetPathname"
    Private Const MUSIC_LYRICS_PATHNAME As String = "LyricsPathname"
    Private Const MUSIC_FLAGMASK As String = "FlagMask"
    Private Const MUSIC_DELTA_TEMPO As String = "DeltaTempo"
    Private Const MUSIC_LOOP_START_TIME_SEC As String = "LoopStartTimeSec"
    Private Const MUSIC_LOOP_END_TIME_SEC As String = "LoopEndTimeSec"
    Private Const MUSIC_DURATION_SEC As String = "DurationSec"
    Private Const MUSIC_ARTIST As String = "Artist"
    Private Const MUSIC_PITCH As String = "Pitch"
    Private Const MUSIC_PHASE As String = "Phase"
    Private Const MUSIC_RHYTHM As String = "Rhythm"
    Private Const MUSIC_RATING As String = "Rating"
    Private Const MUSIC_COMMENTS As String = "Comments"
    Private Const MUSIC_PREVIEW_TEXT As String = "PreviewText"
    Private Const MUSIC_BPM As String = "Bpm"
    Private Const MUSIC_LAST_PLAYED As String = "LastPlayed"
    Public Const MUSIC_UNIQUE_ID As String = "UniqueId"
    Private Const MUSIC_KEY_OF As String = "KeyOf"
    Private Const MUSIC_CHOREOGRAPHER As String = "Choreographer"
    Private Const MUSIC_RELEASE_DATE As String = "ReleaseDate"
    Private Const MUSIC_ALBUM As String = "Album"
    Private Const MUSIC_TRACK As String = "Track"
    Private Const MUSIC_USE_VOLUME_PRESET As String = "UseVolumePreset"
    Private Const MUSIC_VOLUME_PRESET As String = "VolumePreset"
    Private Const MUSIC_USE_BALANCE_PRESET As String = "UseBalancePreset"
    Private Const MUSIC_BALANCE_PRESET As String = "BalancePreset"
    Private Const MUSIC_ORIGINAL_PERFORMER As String = "OriginalPerformer"
    Private Const MUSIC_DATE_ADDED As String = "DateAdded"
    Private Const MUSIC_GOT_MARKERS_FLAG As String = "GotMarkersFlag"
    Private Const MUSIC_GRAND_SQUARE_FLAG As String = "GrandSquareFlag"

    Private Const MARKER_MARKER_ID As String = "MarkerId"
    Private Const MARKER_MUSIC_ID As String = "MusicId"
    Private Const MARKER_SEC As String = "Sec"
    Private Const MARKER_NAME As String = "Name"

    Private Const INFO_LAST_LOADED_UNIQUE_ID As String = "LastLoadedUniqueId"

    Private Const LABEL_LABEL_ID As String = "LabelId"
    Private Const LABEL_NAME As String = "LabelName"
    Private Const LABEL_ABBREVIATION_LIST As String = "AbbreviationList"
    Private Const LABEL_WEB_SITE_URL As String = "WebSiteUrl"
    Private Const LABEL_FAMILY_ID As String = "FamilyId"
    Private Const LABEL_OWNER As String = "Owner"
    Private Const LABEL_BLURB As String = "Blurb"

    Private Const GENRE_FLAG_FLAG_INDEX As String = "GenreFlagId"
    Private Const GENRE_FLAG_PROSE_NAME As String = "ProseName"
    Private Const GENRE_FLAG_ABBREVIATION As String = "Abbreviation"
    Private Const GENRE_FLAG_BITMASK As String = "BitMask"

    Private Const FILTER_BUTTON_BUTTON_INDEX As String = "FilterButtonId"
    Private Const FILTER_BUTTON_CAPTION As String = "Caption"
    Private Const FILTER_BUTTON_FIND_STR As String = "FindStr"
    Private Const FILTER_BUTTON_COLUMN_FILTER_STR As String = "ColumnFilterStr"
    Private Const FILTER_BUTTON_SORT_FIELD_NAME As String = "SortFieldName"
    Private Const FILTER_BUTTON_SORT_ORDER As String = "SortOrder"
    Private Const FILTER_BUTTON_COLOR_BACKGROUND As String = "ColorBackground"
    Private Const FILTER_BUTTON_COLOR_FOREGROUND As String = "ColorForeground"

    Private Const RHYTHM_RHYTHM_ID As String = "RhythmId"
    Private Const RHYTHM_NAME As String = "RhythmName"

    Private Const PHASE_PHASE_ID As String = "PhaseId"
    Private Const PHASE_NAME As String = "PhaseName"

    Private Const RATING_RATING_ID As String = "RatingId"
    Private Const RATING_NAME As String = "RatingName"

    Private Const KEY_OF_KEY_OF_ID As String = "KeyOfId"
    Private Const KEY_OF_NAME As String = "KeyOfName"

    Private Const LIST_LIST_ID As String = "ListId"
    Private Const LIST_LIST_TYPE As String = "ListType"
    Private Const LIST_N_ITEM As String = "NItem"
    Private Const LIST_ITEM_BLOB As String = "ItemBlob"
    Private Const LIST_LIST_NAME As String = "Name"
    Private Const LIST_DESCRIPTION As String = "Description"
    Private Const LIST_REMOVE_WHEN_LOADED_FLAG As String = "RemoveWhenLoadedFlag"
    Private Const LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG As String = "CloseWindowWhenLoadedFlag"
    Private Const LIST_TIME_LAST_MODIFIED As String = "LastModified"

    Private Const TIMER_BEEP_TIMER_BEEP_ID As String = "TimerBeepId"
    Private Const TIMER_BEEP_TIMER_IND As String = "TimerInd"
    Private Const TIMER_BEEP_ORDINAL As String = "Ordinal"
    Private Const TIMER_BEEP_FREQ As String = "Freq"
    Private Const TIMER_BEEP_DURATION As String = "Duration"
    Private Const TIMER_BEEP_PAUSE As String = "Pause"

    Private Const COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID As String = "NewHistoryId"
    Private Const COMPOSITE_HISTORY_MUSIC_UNIQUE_ID As String = "MusicId"
    Private Const COMPOSITE_HISTORY_LAST_PLAYED As String = "LastPlayed"
    Private Const COMPOSITE_HISTORY_DANCE_NAME As String = "DanceName"

    ''' <summary>
    ''' This value in a slot's Id field marks a UniqueId with no record behind it.
    ''' </summary>
    Private Const BAD_UNIQUE_ID As Short = -3333

    Private Const FILTER_SPACING As String = "        "

    Private IsOpenFlag As Boolean = False

    Private LocalRealDatabaseFlag As Boolean
    Private DatabasePathname As String
    Private LastUniqueId As Int32
    Private LocalNRec As Int32
    Private ArrayDim As Int32
    Private ArrayUniqueIdToLabel() As ArrayUniqueIdToLabelRecord
    Private RsGlobal As DAO.Recordset
    Private dbs As DAO.Database

    Public Sub New()
        IsOpenFlag = False
    End Sub

    Public Sub Init(ByVal RealDatabaseFlag As Boolean)
        LocalRealDatabaseFlag = RealDatabaseFlag
        ' RealDatabaseFlag chooses between Music.mdb and MUSIC_TEMP.MDB, both in the same folder.
        If (RealDatabaseFlag) Then
            DatabasePathname = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "Music.mdb")
        Else
            DatabasePathname = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "MUSIC_TEMP.MDB")
        End If
        MeDatabaseOpen()
    End Sub

    Public Sub MyDispose()
        MeDatabaseClose()
    End Sub


    ''' <summary>
    ''' Rebuilds the in-memory UniqueId-to-label table and resets LastUniqueId to the highest stored
    ''' UniqueId, or 0 when the table is empty.
    ''' </summary>
    Private Sub MeCreateIndexArrays()
        LocalNRec = DatabaseRout2X.DbTableRecordCount(dbs, TABLE_MUSIC, MUSIC_MUSIC_ID, "")
        LastUniqueId = Misc.ZeroOrGreaterInt32(DatabaseRout2X.DbGetMaxValue(dbs, TABLE_MUSIC, MUSIC_UNIQUE_ID, ""))

        Try
            ' The array is indexed directly by UniqueId and leaves room for 300 ids beyond the
            ' current maximum. For example, a highest UniqueId of 1200 gives ArrayDim 1500 and
            ' slots 0 to 1500.
            ArrayDim = LastUniqueId + 300
            ReDim ArrayUniqueIdToLabel(ArrayDim)
            Dim i As Int32
            ' Every slot starts as empty. Slot 0 is never marked, because UniqueIdIsValid and the
            ' lookups treat ids below 1 as invalid before indexing.
            For i = 1 To ArrayDim
                ArrayUniqueIdToLabel(i).Id = BAD_UNIQUE_ID
            Next i

            Dim SqlCmd As String = "SELECT UniqueId, LabelId, LabelNumber, Title FROM MusicTable"
            Dim FailureFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlCmd, FailureFlag, 0)
            ' If the query cannot be opened, the array stays allocated with every slot empty, so
            ' every id then reads as invalid.
            If (FailureFlag) Then Exit Sub

            With rs
                If (.RecordCount > 0) Then
                    .MoveFirst()
                    Do Until .EOF
                        ' The slot index is the record's own UniqueId. The maximum taken above
                        ' sized the array so that every stored id fits.
                        i = DatabaseRoutX.RsGet_Int32OrNegOne(rs, MUSIC_UNIQUE_ID)
                        With ArrayUniqueIdToLabel(i)
                            .Id = DatabaseRoutX.RsGet_Int32OrNegOne(rs, LABEL_LABEL_ID)
                            ' Leading zeros are dropped so that "0123" and "123" compare equal.
                            ' UniqueIdFromLabelAndNumber strips the search number the same way.
                            .Number = RemoveCharX.RemoveLeadingZeros(DatabaseRoutX.RsGet_TextOrEmpty(rs, MUSIC_LABEL_NUMBER))
                            ' VocalFlag is true when the title contains "vocal" in any letter
                            ' case. It decides which match wins when several tracks share a label
                            ' and number.
                            .VocalFlag = (InStr(DatabaseRoutX.RsGet_TextOrEmpty(rs, MUSIC_TITLE), "vocal", CompareMethod.Text) > 0)
                        End With
                        .MoveNext()
                    Loop
                End If
            End With
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' An id is valid only when it lies from 1 to ArrayDim and its slot holds a record.
    ''' </summary>
    Public Function UniqueIdIsValid(ByVal UniqueId As Int32) As Boolean
        Try
            If (UniqueId < 1) Then Return False
            If (UniqueId > ArrayDim) Then Return False
            Return (ArrayUniqueIdToLabel(UniqueId).Id <> BAD_UNIQUE_ID)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    Public ReadOnly Property NRec() As Int32
        Get
            Return LocalNRec
        End Get
    End Property


    Default Public ReadOnly Property HighestLabelId(ByVal SectionInd As Int32) As Int32
        Get
            Dim Ans As Int32
            Try
                Dim CompareOp As String
                ' A SectionInd of 2 selects private labels, with LabelId 20000 and up. Any other
                ' value selects LabelId below 20000.
                If (SectionInd = 2) Then
                    CompareOp = " >= "
                Else
                    CompareOp = " < "
                End If
                Dim Where As String = " WHERE LabelId" + CompareOp + CStr(20000)
                ' An empty range or a failed query yields 0.
                Ans = Misc.ZeroOrGreaterInt32(DatabaseRout2X.DbGetMaxValue(dbs, TABLE_LABEL, LABEL_LABEL_ID, Where))
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
                Ans = 0
            End Try
            Return Ans
        End Get
    End Property


    Public ReadOnly Property PrivateLabelNRec() As Int32
        Get
            ' Private labels are those with LabelId 20000 and above, the same boundary
            ' HighestLabelId uses.
            Dim Where As String = " WHERE LabelId >= " + CStr(20000)
            Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_LABEL, LABEL_LABEL_ID, Where)
        End Get
    End Property

    Public Property LastLoadedUniqueId() As Int32
        Get
            Dim Ans As Int32 = 0
            Dim FailureFlag As Boolean
            Try
                Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_INFO, FailureFlag, 0)
                If (FailureFlag) Then Return 0
                With rs
                    ' An empty InfoTable reads as 0. A newly created database holds a single row
                    ' seeded with -1.
                    If (.RecordCount > 0) Then
                        .MoveFirst()
                        Ans = DatabaseRoutX.RsGet_Int32OrZero(rs, INFO_LAST_LOADED_UNIQUE_ID)
                    End If
                End With
                DatabaseRout2X.RecordsetClose(rs)
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
            Return Ans
        End Get
        Set(ByVal Value As Int32)
            Dim FailureFlag As Boolean
            Try
                Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_INFO, FailureFlag, 0)
                If (FailureFlag) Then Exit Property
                With rs
                    ' The setter edits the first row in place and never adds one, so it relies on
                    ' the row that MeDatabaseCreate seeds.
                    .MoveFirst()
                    .Edit()
                    DatabaseRoutX.RsUpdate_Int32(rs, INFO_LAST_LOADED_UNIQUE_ID, Value)
                    .Update(1, False)
                End With
                DatabaseRout2X.RecordsetClose(rs)
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
        End Set
    End Property


    'Get Highest UniqueId
    Public ReadOnly Property HighestUniqueId() As Int32
        Get
            Return Misc.ZeroOrGreaterInt32(DatabaseRout2X.DbGetMaxValue(dbs, TABLE_MUSIC, MUSIC_UNIQUE_ID, ""))
        End Get
    End Property

    Public ReadOnly Property TimerBeepNBeep(ByVal TimerInd As Short) As Int32
        Get
            Dim Where As String = " WHERE TimerInd = " + CStr(TimerInd)
            Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_TIMER_BEEP, TIMER_BEEP_TIMER_BEEP_ID, Where)
        End Get
    End Property

    ''' <summary>
    ''' Given a label Id and Number, return a unique Id
    ''' </summary>
    ''' <param name="LabelId">Musics label</param>
    ''' <param name="LabelNumber">Musics label number</param>
    ''' <returns>Unique Id for the music or -1 for failure</returns>
    Public Function UniqueIdFromLabelAndNumber(ByVal LabelId As Int32, ByVal LabelNumber As String) As Int32
        ' -1 is returned when no track has this label and number.
        Dim GoodUniqueId As Int32 = -1

        Try
            Dim SearchNumber As String = RemoveCharX.RemoveLeadingZeros(LabelNumber.Trim())
            Dim i As Int32
            For i = 1 To ArrayDim
                If (LabelId = ArrayUniqueIdToLabel(i).Id) Then
                    If (StrComp(SearchNumber, ArrayUniqueIdToLabel(i).Number, CompareMethod.Text) = 0) Then
                        ' A non-vocal match is returned at once. A vocal match is only remembered,
                        ' so a vocal track is returned only when no non-vocal track has the same
                        ' label and number. Among several vocal matches, the highest UniqueId
                        ' wins.
                        If (ArrayUniqueIdToLabel(i).VocalFlag) Then
                            GoodUniqueId = i
                        Else
                            Return i
                        End If
                    End If
                End If
            Next i
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return GoodUniqueId
    End Function

    ''' <summary>
    ''' Musics get there cuesheet pathname at their creation.  Upgrade from an earlier database.
    ''' </summary>
    ''' <param name="CueSheetRec">Musics cuesheetrec</param>
    Friend Sub AfterNewCueSheet(ByRef CueSheetRec As DatabaseCsdsX.CueSheetRecord)
        Try
            Dim LabelId As Int32 = CueSheetRec.LabelId
            Dim LabelNumber As String = CueSheetRec.LabelNumber.Trim
            ' Single quotes in the label number are doubled so they stay inside the SQL string
            ' literal.
            Dim SqlCmd As String = "SELECT UniqueId FROM MusicTable WHERE LabelId = " + CStr(LabelId) + " AND LabelNumber = '" + Replace(LabelNumber, "'", "''") + "'"
            Dim FailureFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlCmd, FailureFlag, 0)
            If (FailureFlag) Then Exit Sub

            With rs
                If (.RecordCount > 0) Then
                    .MoveFirst()
                    Do Until .EOF
                        Dim MusicUniqueId As Int32 = DatabaseRoutX.RsGet_Int32OrNegOne(rs, MUSIC_UNIQUE_ID)
                        Dim RecordNeedsEditingFlag As Boolean
                        Dim MusicRec As DatabaseCsdsX.MusicRecord = RecordReadByUniqueId(MusicUniqueId, RecordNeedsEditingFlag, 0)
                        ' Only records that exist and still lack a cue sheet path are filled in.
                        ' An existing path and artist are never overwritten.
                        If (RecordNeedsEditingFlag AndAlso String.IsNullOrEmpty(MusicRec.CueSheetPathname)) Then
                            MusicRec.CueSheetPathname = MusicX.GetCueSheetPathname(LabelId, LabelNumber, CueSheetRec.Title)
                            MusicRec.Artist = HtmlRoutX.HtmlEntitiesRemove(CueSheetRec.ArtistsList)
                            ' OptionMask 0 lets each updated record refresh the open windows.
                            RecordWriteByUniqueId(MusicRec, 0)
                        End If
                        .MoveNext()
                    Loop
                End If
            End With
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' We tie a database item to a music by comparing music pathnames
    ''' </summary>
    ''' <param name="MusicPathname">Filename.mp3</param>
    ''' <returns>UniqueId or -1 for no match</returns>
    Public Function UniqueIdFromMusicPathname(ByVal MusicPathname As String) As Int32
        Dim UniqueId As Int32 = -1
        Try
            ' Both sides are upper-cased, so the path comparison ignores letter case. If several
            ' rows match, only the first is returned.
            Dim SqlCmd As String = "SELECT UniqueId FROM MusicTable WHERE UCASE(MusicPathname) = " + NorleniaMisc.AddSurroundingQuotes(MusicPathname.Trim.ToUpper)
            Dim FailureFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlCmd, FailureFlag, 0)
            If (FailureFlag) Then Return -1
            With rs
                If (.RecordCount > 0) Then
                    .MoveFirst()
                    UniqueId = DatabaseRoutX.RsGet_Int32OrNegOne(rs, MUSIC_UNIQUE_ID)
                End If
            End With
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return UniqueId
    End Function

    Friend Sub AddNewItem(ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        ' The result starts as the open state, so nothing is written when the database failed to
        ' open.
        SuccessFlag = IsOpenFlag
        If (Not SuccessFlag) Then Exit Sub
        Dim FailureFlag As Boolean
        Dim rs As DAO.Recordset = Nothing
        Try
            ' When bit 1 is set and the caller supplies a positive id, that id is kept and only
            ' raises LastUniqueId. Otherwise the next id after LastUniqueId is assigned.
            If ((OptionMask And 1) <> 0 And MusicRec.UniqueId > 0) Then
                If (MusicRec.UniqueId > LastUniqueId) Then LastUniqueId = MusicRec.UniqueId
            Else
                LastUniqueId += 1       'Always increment LastUniqueId even if the test below failes to prevent any chance for duplicate Unique numbers
                ' LastUniqueId is zero for an empty table, so this keeps assigned ids starting at
                ' 1.
                If (LastUniqueId <= 0) Then
                    LastUniqueId = 1
                End If
                MusicRec.UniqueId = LastUniqueId
            End If
            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_MUSIC, FailureFlag, 0)
            If (FailureFlag) Then
                SuccessFlag = False
                Exit Sub
            End If
            RecordsetWrite(rs, MusicRec, True)
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            SuccessFlag = False
            If (rs IsNot Nothing) Then DatabaseRout2X.RecordsetClose(rs)
        End Try
    End Sub

    Friend Function RecordReadByUniqueId(ByVal UniqueId As Int32, ByRef FoundFlag As Boolean, Optional ByVal OptionMask As Short = 0) As DatabaseCsdsX.MusicRecord
        Dim Mp3Flag As Boolean
        Dim FailureFlag As Boolean
        FoundFlag = False
        Dim WindowId As Short
        Dim MusicRec As New DatabaseCsdsX.MusicRecord
        Try
            If (UniqueId <= 0) Then
                ' Bit 64 skips the Misc.InIDE call for ids of 0 or below.
                If ((OptionMask And 64) = 0) Then
                    Misc.InIDE()
                End If
                GoTo Done
            End If

            ' Ids past the array fall through to the not-found result below.
            If (UniqueId > ArrayDim) Then Exit Try

            If (ArrayUniqueIdToLabel(UniqueId).Id = BAD_UNIQUE_ID) Then
                ' Bit 1 shows a not-found message, and bit 8 sends it to window 1 instead of
                ' window 0.
                If ((OptionMask And 1) <> 0) Then
                    If ((OptionMask And 8) <> 0) Then
                        WindowId = 1
                    Else
                        WindowId = 0
                    End If
                    MyMsgBox2X.MyMsgBox2OwnerNoReturn(Form.ActiveForm, "Unique ID (" + CStr(UniqueId) + ") not found in Music Database", MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.MUSIC, WindowId, 0, 0, "", "", "")
                End If
                GoTo Done
            End If

            Dim Sql As String = "SELECT * FROM MusicTable WHERE UniqueId = " + CStr(UniqueId)
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, Sql, FailureFlag, 0)
            If (FailureFlag) Then GoTo Done
            Dim MusicId As Int32 = -1

            With rs
                If (.RecordCount > 0) Then
                    FoundFlag = True
                    .MoveFirst()
                    MusicRec = RecordsetRead(rs, 0)
                    Dim MusicPathname As String = MusicRec.MusicPathname.Trim
                    Dim MusicFullPathname As String = MusicX.GetMp3Pathname(MusicPathname, Mp3Flag)
                    ' Bit 2 reports a record whose music file cannot be found. The record is still
                    ' returned and FoundFlag stays true.
                    If (Not Mp3Flag AndAlso (OptionMask And 2) <> 0) Then
                        MusicX.MusicNotLoadedMsgBox(MusicX.MusicGetIdStr(MusicRec), MusicPathname, UniqueId)
                    End If
                End If
            End With
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "UniqueId = " + CStr(UniqueId))
        End Try

Done:

        ' Every failure path returns an initialized record with UniqueId -1, so callers can test
        ' either FoundFlag or the UniqueId.
        If (Not FoundFlag) Then
            MusicRec = New DatabaseCsdsX.MusicRecord
            MusicRec.Initialize()
            MusicRec.UniqueId = -1
        End If
        Return MusicRec
    End Function


    Friend Sub RecordWriteByUniqueId(ByRef MusicRec As DatabaseCsdsX.MusicRecord, Optional ByVal OptionMask As Short = 0)
        Try
            Dim UniqueId As Int32 = MusicRec.UniqueId
            If (UniqueId <= 0) Then
                If (Misc.InIDE()) Then
                    Dim msg As String = "MusicDatabase.RecordWriteByUniqueId, Unique ID (" + CStr(UniqueId) + ") not found, spot A"
                    MyMsgBox2X.MyMsgBoxOk(msg)
                End If
                Exit Sub
            End If
            If (ArrayUniqueIdToLabel(UniqueId).Id = BAD_UNIQUE_ID) Then
                Dim msg As String = "MusicDatabase.RecordWriteByUniqueId, Unique ID (" + CStr(UniqueId) + ") not found, spot B"
                MyMsgBox2X.MyMsgBoxOk(msg)
                Exit Sub
            End If
            Dim SqlCmd As String = "SELECT * FROM MusicTable WHERE UniqueId = " + CStr(UniqueId)
            Dim FailureFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlCmd, FailureFlag, 0)
            If (FailureFlag) Then
                Dim msg As String = "MusicDatabase.RecordWriteByUniqueId, Unique ID (" + CStr(UniqueId) + ") not found, spot C"
                MyMsgBox2X.MyMsgBoxOk(msg)
                Exit Sub
            End If

            Dim AllIsGoodFlag As Boolean = True
            With rs
                ' The write goes ahead only when exactly one row has this UniqueId. No row or
                ' duplicate rows abort without writing anything.
                If (.RecordCount <> 1) Then
                    AllIsGoodFlag = False
                    Dim msg As String = "MusicDatabase.RecordWriteByUniqueId, Unique ID (" + CStr(UniqueId) + ") not found, spot D." + CStr(.RecordCount)
                    MyMsgBox2X.MyMsgBoxOk(msg)
                    GoTo done
                End If
                .MoveFirst()
                RecordsetWrite(rs, MusicRec, False)
            End With
done:
            DatabaseRout2X.RecordsetClose(rs)
            If (Not AllIsGoodFlag) Then Exit Sub
            ' Bit 2 suppresses the window refresh after a successful write.
            If ((OptionMask And 2) = 0) Then
                MeUpdateWindows(MusicRec)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'Edit the genre Flags
    Public Sub GenreFlagsEdit(ByRef ModifiedFlag As Boolean)
        Try
            Dim f As New frmMusicFlags
            f.ShowDialog()
            ModifiedFlag = f.ModifiedFlag
            f = Nothing
            If (ModifiedFlag) Then
                MusicX.MusicReloadAllWindows(0)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub DatabaseCopy(ByVal EditDatabasePathname As String)
        ' The database is closed before the file is copied and reopened afterward, which also
        ' rebuilds the index array.
        MeDatabaseClose()
        Dim FailureFlag As Boolean
        FileRoutX.FileCopyX(DatabasePathname, EditDatabasePathname, FailureFlag, 17)
        MeDatabaseOpen()
    End Sub

    Public Sub DatabaseReplace(ByVal EditDatabasePathname As String)
        Try
            ' The filter buttons are read before the file is swapped and written back after the
            ' reopen, so the replacement database keeps the current buttons. The array holds 11
            ' entries, indices 0 to 10.
            Dim filterButtons(10) As MusicDatabaseRoutX.MusicFilterRecordNew
            FilterButtonGetAll(filterButtons)
            Dim TempPathname As String = IO.Path.GetTempFileName()
            FileCopy(EditDatabasePathname, TempPathname)
            MeDatabaseClose()
            ' The current file is renamed aside as a backup before the new file takes its name.
            CsdsX.RenameDbOrDatAsDotBu(DatabasePathname, 1)
            FileCopy(TempPathname, DatabasePathname)
            IO.File.Delete(TempPathname)
            ' Reopening rebuilds the index array from the replacement file.
            MeDatabaseOpen()
            FilterButtonPutAll(filterButtons)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If (Not IsOpenFlag) Then MeDatabaseOpen()
        End Try
    End Sub

    Private Sub MeDatabaseOpen()
        Try
            Dim FailureFlag As Boolean
            ' A missing file is created first. MeDatabaseCreate closes its own handle, so the open
            ' below is always a fresh open.
            If (Not NorleniaMisc.ExistFile(DatabasePathname)) Then MeDatabaseCreate()
            dbs = DatabaseRout2X.MdbDatabaseOpen(DatabasePathname, FailureFlag)
            ' On failure IsOpenFlag stays false, so AddNewItem reports failure and writes nothing.
            If (FailureFlag) Then Exit Sub
            IsOpenFlag = True
            MeVerifyTables()
            ' Reads and writes by UniqueId reject ids that are not in the array, so it is filled
            ' before the upgrade step runs.
            MeCreateIndexArrays()
            UpgradeDatabaseToCurrentVersion()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeDatabaseClose()
        DatabaseRout2X.MdbDatabaseClose(dbs)
        IsOpenFlag = False
        ' With ArrayDim at 0, UniqueIdIsValid returns false for every id until the database is
        ' reopened.
        ArrayDim = 0
        ReDim ArrayUniqueIdToLabel(0)
    End Sub

    Private Sub MeDatabaseCreate()
        Try
            ' If the file cannot be created, nothing is made, and the open that follows fails.
            If (Not FileRoutX.FileCanBeCreated(DatabasePathname)) Then Exit Sub
            Dim FailureFlag As Boolean
            dbs = DatabaseRout2X.MdbDatabaseCreate(DatabasePathname, FailureFlag, "")
            If (FailureFlag) Then Exit Sub

            ' A new file is stamped with MUSIC_DATABASE_VERSION.
            DatabaseRoutVersionTable.MdbVersionTableCreate(dbs, MUSIC_DATABASE_VERSION, "CSDS", "Music Database")

            Dim TableCreator As New clsTableCreator
            TableCreator.TableOpen(dbs, TABLE_INFO, False)
            TableCreator.AddField(INFO_LAST_LOADED_UNIQUE_ID, TcDataType.Long, 0, -1)
            TableCreator.TableClose()
            TableCreator = Nothing

            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_INFO, FailureFlag, 0)
            With rs
                .AddNew()
                ' -1 is the seed value for LastLoadedUniqueId. This row is the one the property
                ' setter edits.
                DatabaseRoutX.RsUpdate_Int32(rs, INFO_LAST_LOADED_UNIQUE_ID, -1)
                .Update(1, False)
            End With
            DatabaseRout2X.RecordsetClose(rs)
            DatabaseRout2X.MdbDatabaseClose(dbs)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


End Class
