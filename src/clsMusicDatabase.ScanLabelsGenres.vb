Option Strict Off
Option Explicit On

Imports csds2
Imports csds2.DatabaseCsdsX
Imports dao

Partial Friend Class clsMusicDatabase

    ' ===============================================================================================================================================
    '   Member variables
    ' ===============================================================================================================================================

#Region " Member variables..."

#End Region ' Member variables

    ' ===============================================================================================================================================
    '   MusicRecord Methods
    ' ===============================================================================================================================================

#Region " MusicRecord Methods..."

    ' Returns a populated MusicRec from a RsMusic
    ' If OnlyNonviewFieldsFlag = True, then only fields necessary to access
    ' the current record are loaded.  This can save a lot of time when loading lists.
    Friend Function RecordsetRead(ByRef RsMusic As Recordset, ByVal OptionMask As Short) As MusicRecord

        ' ErrNum is used only as the flag-mask loop index.
        Dim ErrNum As Integer

        ' The result is created before the Try, so on an exception the caller still gets a record
        ' with whatever fields were read before the error.
        RecordsetRead = New MusicRecord
        RecordsetRead.Initialize()

        Try

            ' Nonview fields: only unique index num and primary key

            RecordsetRead.UniqueId = RsMusic.Fields(MUSIC_UNIQUE_ID).Value
            RecordsetRead.Title = RsMusic.Fields(MUSIC_TITLE).Value
            RecordsetRead.LabelId = RsMusic.Fields("LabelId").Value
            RecordsetRead.LabelNumber = RsMusic.Fields(MUSIC_LABEL_NUMBER).Value

            ' The six flag masks are stored in columns named MUSIC_FLAGMASK plus a suffix from 1
            ' to 6.
            For ErrNum = 1 To 6
                RecordsetRead.FlagMask(ErrNum) = RsMusic.Fields(MUSIC_FLAGMASK & ErrNum).Value
            Next

            RecordsetRead.Rating = RsMusic.Fields(MUSIC_RATING).Value
            RecordsetRead.DurationSec = RsMusic.Fields(MUSIC_DURATION_SEC).Value

            ' The fields read above this exit must stay within the columns ScanBegin selects when
            ' EXCLUDE_VIEWONLY_FIELDS is set (UniqueId, Title, LabelId, LabelNumber, the six flag
            ' masks, Rating, DurationSec). Reading any other field from that reduced recordset
            ' raises and ends in the Catch.
            If (OptionMask And MusicRec.OMASK.EXCLUDE_VIEWONLY_FIELDS) <> 0 Then Exit Function ' *****

            RecordsetRead.LoopStartTimeSec = RsMusic.Fields(MUSIC_LOOP_START_TIME_SEC).Value
            RecordsetRead.LoopEndTimeSec = RsMusic.Fields(MUSIC_LOOP_END_TIME_SEC).Value
            RecordsetRead.Comments = RsMusic.Fields(MUSIC_COMMENTS).Value
            RecordsetRead.PreviewText = RsMusic.Fields(MUSIC_PREVIEW_TEXT).Value
            RecordsetRead.MusicPathname = RsMusic.Fields(MUSIC_MUSIC_PATHNAME).Value
            RecordsetRead.CueSheetPathname = RsMusic.Fields(MUSIC_CUE_SHEET_PATHNAME).Value
            RecordsetRead.LyricsPathname = RsMusic.Fields(MUSIC_LYRICS_PATHNAME).Value
            RecordsetRead.DeltaTempo = RsMusic.Fields(MUSIC_DELTA_TEMPO).Value
            RecordsetRead.Artist = RsMusic.Fields(MUSIC_ARTIST).Value
            RecordsetRead.Pitch = RsMusic.Fields(MUSIC_PITCH).Value
            RecordsetRead.Phase = RsMusic.Fields(MUSIC_PHASE).Value
            RecordsetRead.Rhythm = RsMusic.Fields(MUSIC_RHYTHM).Value
            RecordsetRead.Bpm = RsMusic.Fields(MUSIC_BPM).Value
            RecordsetRead.TimeLastPlayed = RsMusic.Fields("LastPlayed").Value
            RecordsetRead.KeyOf = RsMusic.Fields(MUSIC_KEY_OF).Value
            RecordsetRead.Choreographer = RsMusic.Fields(MUSIC_CHOREOGRAPHER).Value
            RecordsetRead.ReleaseDate = RsMusic.Fields(MUSIC_RELEASE_DATE).Value
            RecordsetRead.Album = RsMusic.Fields(MUSIC_ALBUM).Value
            RecordsetRead.Track = RsMusic.Fields(MUSIC_TRACK).Value
            RecordsetRead.UseVolumePreset = RsMusic.Fields(MUSIC_USE_VOLUME_PRESET).Value
            RecordsetRead.VolumePreset = RsMusic.Fields(MUSIC_VOLUME_PRESET).Value
            RecordsetRead.UseBalancePreset = RsMusic.Fields(MUSIC_USE_BALANCE_PRESET).Value
            RecordsetRead.BalancePreset = RsMusic.Fields(MUSIC_BALANCE_PRESET).Value
            RecordsetRead.OriginalPerformer = RsMusic.Fields(MUSIC_ORIGINAL_PERFORMER).Value
            RecordsetRead.DateAdded = RsMusic.Fields(MUSIC_DATE_ADDED).Value
            RecordsetRead.GrandSquareFlag = RsMusic.Fields(MUSIC_GRAND_SQUARE_FLAG).Value

            ' With EXCLUDE_MARKERS set, MarkerSec and MarkerName keep whatever Initialize set.
            If (OptionMask And MusicRec.OMASK.EXCLUDE_MARKERS) <> 0 Then Exit Function ' *****

            Dim MarkerCount As Integer
            Dim GotMarkersFlag As Boolean
            Dim MusicId As Integer
            Dim RsMarker As Recordset
            Dim SqlString As String
            Dim KIndex As Integer
            Dim MarkersOpenFailedFlag As Boolean

            GotMarkersFlag = RsMusic.Fields(MUSIC_GOT_MARKERS_FLAG).Value
            ' Markers are keyed by MusicId, not UniqueId, so both columns must be present when
            ' markers are wanted.
            MusicId = RsMusic.Fields("MusicId").Value

            ' All 20 slots are cleared first, so a record with fewer markers, or none, never
            ' carries values left in the slots by Initialize.
            For KIndex = 1 To 20
                RecordsetRead.MarkerSec(KIndex) = 0
                RecordsetRead.MarkerName(KIndex) = ""
            Next

            If GotMarkersFlag Then

                SqlString = "SELECT * FROM MarkerTable" _
                            & " WHERE MusicId = " & MusicId _
                            & " ORDER BY Sec"
                RsMarker = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, MarkersOpenFailedFlag, 0)
                ' If the marker query fails, the record is still returned with the cleared marker
                ' slots, and there is no recordset to close.
                If MarkersOpenFailedFlag Then GoTo ReadAhead1 ' *****

                MarkerCount = 0

                With RsMarker

                    If .RecordCount > 0 Then
                        .MoveFirst()
                        Do While .EOF = False

                            MarkerCount = MarkerCount + 1
                            ' Markers beyond 20 are counted but dropped. Because the query orders
                            ' by Sec, the earliest 20 are kept; with 25 markers, the last 5 by
                            ' time are lost.
                            If MarkerCount <= 20 Then
                                RecordsetRead.MarkerSec(MarkerCount) = DatabaseRoutX.RsGet_SingleOrZero(RsMarker, MARKER_SEC)
                                RecordsetRead.MarkerName(MarkerCount) = DatabaseRoutX.RsGet_TextOrEmpty(RsMarker, "Name")
                            End If

                            .MoveNext()
                        Loop
                    End If

                End With

                DatabaseRout2X.RecordsetClose(RsMarker)

            End If
ReadAhead1:
        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Function

    ''' <summary>
    ''' Returns a recordset on the first record in UniqueId order when SortByIndexFlag is set or a
    ''' table-type recordset is used, or Nothing on an exception. The caller closes it with ScanEnd.
    ''' </summary>
    Public Function ScanBegin(ByVal OptionMask As Short, Optional ByVal SortByIndexFlag As Boolean = False) As Recordset

        Dim IndexFailedFlag As Boolean
        Dim SqlString As String
        Dim TempOpenFailedFlag As Boolean

        ScanBegin = Nothing

        Try

            ' Use OpenRecordset (SQL string) instead of opening the table
            ' so that we get only the fields we need and skip populating the entire MusicRec.

            If (OptionMask And MusicRec.OMASK.EXCLUDE_VIEWONLY_FIELDS) <> 0 Then

                ' The reduced column list must match what RecordsetRead reads before its
                ' EXCLUDE_VIEWONLY_FIELDS exit.
                SqlString = "SELECT UniqueId, Title, LabelId, LabelNumber, "

                For KIndex As Integer = 1 To 6
                    SqlString = SqlString & MUSIC_FLAGMASK & KIndex & ", "
                Next

                SqlString = SqlString & "Rating, DurationSec FROM MusicTable"

                If SortByIndexFlag Then
                    SqlString = SqlString & " ORDER BY UniqueId ASC"
                End If

                ScanBegin = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, TempOpenFailedFlag, 0)

            Else

                If SortByIndexFlag Then

                    SqlString = "SELECT * FROM MusicTable ORDER BY UniqueId ASC"
                    ScanBegin = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, TempOpenFailedFlag, 0)

                Else

                    IndexFailedFlag = False
                    ScanBegin = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_MUSIC, TempOpenFailedFlag, 1)

                    Try
                        ' Index can only be set on a table-type recordset that has an index of
                        ' this name. If that fails, the recordset is reopened below with a SQL
                        ' ORDER BY so callers still get UniqueId order.
                        ScanBegin.Index = MUSIC_UNIQUE_ID
                    Catch ex As Exception
                        IndexFailedFlag = True
                    End Try

                    If IndexFailedFlag Then

                        ' we aren't going to be able to set Index, open RS
                        ' with SQL instead, it lets us sort

                        ScanBegin.Close()

                        SqlString = "SELECT * FROM MusicTable ORDER BY UniqueId ASC"
                        ScanBegin = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, TempOpenFailedFlag, 0)

                    End If

                End If

            End If

            With ScanBegin
                ' MoveFirst on an empty recordset raises, so it runs only when there are rows.
                If .RecordCount > 0 Then .MoveFirst()
            End With

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Function

    Public Sub ScanEnd(ByRef RsScan As Recordset)

        DatabaseRout2X.RecordsetClose(RsScan)

    End Sub

    Public Sub DatabaseClear()

        ' Markers are cleared with the music records so that no marker rows are left for deleted
        ' music.
        DatabaseRout2X.TableClearContents(dbs, TABLE_MUSIC)
        DatabaseRout2X.TableClearContents(dbs, TABLE_MARKER)

        LocalNRec = 0

    End Sub

    Public Sub GenreFlagsClear()

        DatabaseRout2X.TableClearContents(dbs, TABLE_GENRE_FLAG)

    End Sub

    Public Sub RecordDeleteByUniqueId(ByVal UniqueId As Integer)

        Dim SqlString As String

        ' UniqueId is an Integer, so the concatenated SQL holds only digits.
        SqlString = "DELETE FROM MusicTable WHERE UniqueId = " & UniqueId

        DatabaseRout2X.SqlExecute(dbs, SqlString, 0)

    End Sub

#End Region ' MusicRecord Methods

    ' =============================================================================================================================================================================
    '   Label table 
    ' =============================================================================================================================================================================

#Region " Label table..."

    Friend Sub PublicLabelAddToArray(ByRef LabelRecArray() As MusicLabelRecord)
        ' populate the array with the public records of LabelTable

        Try

            Dim OpenFailedFlag As Boolean
            ' LabelId below 20000 marks a public label, and 20000 and above a private one. The
            ' private-label methods use the same split.
            Dim SqlString As String = "SELECT * FROM LabelTable WHERE LabelId < " & 20000
            Dim RsTemp As Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub
            Dim RecNum As Integer

            With RsTemp
                ' The array is filled from index 1. The caller must size it for every public
                ' label, or the out-of-range write ends in the Catch.
                RecNum = 0
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While .EOF = False
                        RecNum = RecNum + 1
                        With LabelRecArray(RecNum)
                            .LabelId = DatabaseRoutX.RsGet_Int32OrNegOne(RsTemp, "LabelId") ' RsGet_Int32OrZero() could return valid Id=0
                            .LabelName = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_NAME).Trim()
                            .AbbreviationList = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_ABBREVIATION_LIST).Trim()
                            .WebSiteUrl = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_WEB_SITE_URL).Trim()
                            .FamilyId = DatabaseRoutX.RsGet_Int32OrNegOne(RsTemp, LABEL_FAMILY_ID)
                            .Owner = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_OWNER)
                            .Blurb = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_BLURB)
                        End With
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(RsTemp)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Friend Sub PrivateLabelAddToArray(ByRef LabelRecArray() As MusicLabelRecord, ByRef LastUsedArrayIndex As Integer)
        ' append a list of private labels & Ids to the array

        Try

            Dim OpenFailedFlag As Boolean
            ' The rows are appended after LastUsedArrayIndex, which is left at the last filled
            ' slot.
            Dim SqlString As String = "SELECT * FROM LabelTable WHERE LabelId >= " & 20000
            Dim RsTemp As Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            With RsTemp
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While .EOF = False
                        LastUsedArrayIndex = LastUsedArrayIndex + 1 ' appending at end of array - do not start at 1
                        With LabelRecArray(LastUsedArrayIndex)
                            .LabelId = DatabaseRoutX.RsGet_Int32OrNegOne(RsTemp, "LabelId") ' RsGet_Int32OrZero() could return valid Id=0
                            .LabelName = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_NAME).Trim()
                            .AbbreviationList = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_ABBREVIATION_LIST).Trim()
                            .WebSiteUrl = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_WEB_SITE_URL).Trim()
                            .FamilyId = DatabaseRoutX.RsGet_Int32OrNegOne(RsTemp, LABEL_FAMILY_ID)
                            .Owner = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_OWNER)
                            .Blurb = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, LABEL_BLURB)
                        End With
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(RsTemp)

        Catch ex As Exception

            ' The index and the array bound are reported so that an overrun of LabelRecArray can
            ' be told apart from a database error.
            Dim DebugInfoString As String = "LastUsedArrayIndex=" & LastUsedArrayIndex & "   UBound()=" & UBound(LabelRecArray)
            ExceptionMessage(ex, DebugInfoString)

        End Try

    End Sub

    Friend Sub PrivateLabelsReplace(ByRef LabelRecArray() As MusicLabelRecord, ByRef NRecArray As Integer)
        ' Delete all private labels
        ' Replace with list stored in LabelRecArray
        ' LabelRecArray may not have the same ordering as the database & may have few than n labels - so rewriting db is best.

        Try

            Dim SqlString As String
            Dim OpenFailedFlag As Boolean

            ' All private labels (LabelId >= 20000) are deleted before the array is written back.
            ' Entries 1..NRecArray are then added, so NRecArray = 0 leaves no private labels.
            SqlString = "DELETE FROM LabelTable WHERE LabelId >= " & 20000
            DatabaseRout2X.SqlExecute(dbs, SqlString, 0)

            Dim RsTemp As Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_LABEL, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            With RsTemp
                For kindex As Integer = 1 To NRecArray
                    .AddNew()
                    With LabelRecArray(kindex)
                        ' LabelId, name, abbreviation list, URL, FamilyId, Owner and Blurb are
                        ' written.
                        DatabaseRoutX.RsUpdate_Int32(RsTemp, "LabelId", .LabelId)
                        DatabaseRoutX.RsUpdate_Text(RsTemp, LABEL_NAME, .LabelName.Trim())
                        DatabaseRoutX.RsUpdate_Text(RsTemp, LABEL_ABBREVIATION_LIST, .AbbreviationList.Trim())
                        DatabaseRoutX.RsUpdate_Text(RsTemp, LABEL_WEB_SITE_URL, .WebSiteUrl.Trim())
                        DatabaseRoutX.RsUpdate_Int32(RsTemp, LABEL_FAMILY_ID, .FamilyId)
                        DatabaseRoutX.RsUpdate_Text(RsTemp, LABEL_OWNER, .Owner)
                        DatabaseRoutX.RsUpdate_Text(RsTemp, LABEL_BLURB, .Blurb)
                    End With
                    .Update()
                Next
            End With

            DatabaseRout2X.RecordsetClose(RsTemp)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub LabelTablePopulate()

        Try

            Dim OpenFailedFlag As Boolean

            RsGlobal = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_LABEL, OpenFailedFlag, 0)

            ' A table-type recordset gives an exact RecordCount, so any existing row, public or
            ' private, skips the web prompt.
            Dim GotRecordsFlag As Boolean = RsGlobal.RecordCount > 0
            DatabaseRout2X.RecordsetClose(RsGlobal)
            If GotRecordsFlag Then
                Exit Sub
            End If

            Dim SqlString As String = "DELETE FROM LabelTable WHERE LabelId < " & 20000
            DatabaseRout2X.SqlExecute(dbs, SqlString, 0)

            Dim Msg As String = "Music Label table is empty" & vbCrLf & vbCrLf & "Update from web?"
            ' The web update runs only if the user answers Yes. Otherwise the label table stays
            ' empty.
            Dim Ans As MsgBoxResult = MyMsgBox2(Msg, vbYesNo Or vbQuestion, "Music Labels", MMB2.MUSIC, 0, 0, 0, "", "", "")
            If Ans = vbYes Then
                MusicLabelsAutoUpdate()
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    ''' <summary>
    ''' Precondition: RsGlobal must already be open on the label table. LabelTablePopulate closes
    ''' its own use of RsGlobal before returning.
    ''' </summary>
    Private Sub LabelPopulate2(ByVal LabelName As String, ByVal AbbreviationList As String, ByVal LabelId As Integer,
                                 ByVal WebSiteUrl As String)

        ' Adds a label record to RsGlobal. For testing purposes.

        Try

            ' The abbreviation list must not contain spaces. This only warns, and the record is
            ' still written.
            If InStr(AbbreviationList, " ") > 0 Then
                Dim SplashMsg As String = "LabelPopulate2 - Spaces in AbbrevationList: " & AbbreviationList & vbCrLf & vbCrLf & "Label = " & LabelName
                MyMsgBoxExclamation(SplashMsg)
            End If

            With RsGlobal
                .AddNew()
                DatabaseRoutX.RsUpdate_Int32(RsGlobal, "LabelId", LabelId)
                DatabaseRoutX.RsUpdate_Text(RsGlobal, LABEL_NAME, LabelName.Trim())
                DatabaseRoutX.RsUpdate_Text(RsGlobal, LABEL_ABBREVIATION_LIST, AbbreviationList.Trim())
                DatabaseRoutX.RsUpdate_Text(RsGlobal, LABEL_WEB_SITE_URL, WebSiteUrl.Trim())
                .Update()
            End With

            ' FLTR_END_LABEL only moves downward and tracks the lowest -2000 - LabelId seen. For
            ' example, LabelId 5 gives -2005, and a later LabelId 12 gives -2012, which replaces
            ' it.
            If (-2000 - LabelId) < FLTR_END_LABEL Then
                FLTR_END_LABEL = -2000 - LabelId
            End If

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub PrivateLabelsCount(ByRef LabelCount() As Integer)
        ' LabelCount() must be dimensioned (20000 To Limit2LabelId) 

        Try

            Dim LabelId As Integer
            Dim OpenFailedFlag As Boolean

            ' The counts are zeroed before the query is opened, so a failed open still leaves all
            ' zeros.
            For IdIndex As Integer = 20000 To Limit2LabelId
                LabelCount(IdIndex) = 0
            Next

            Dim SqlString As String = "SELECT LabelId FROM MusicTable"
            Dim RsMusic As Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            With RsMusic
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While .EOF = False

                        LabelId = DatabaseRoutX.RsGet_Int32OrZero(RsMusic, "LabelId")

                        ' LabelIds outside 20000..Limit2LabelId are skipped, including a null id
                        ' read as 0. This keeps every write inside the array bounds the caller set
                        ' up.
                        If (LabelId >= 20000) And (LabelId <= Limit2LabelId) Then
                            LabelCount(LabelId) = LabelCount(LabelId) + 1
                        End If

                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(RsMusic)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

#End Region ' Label Table

    ' =============================================================================================================================================================================
    '   Genre Flag methods 
    ' =============================================================================================================================================================================

#Region " Genre Flag methods..."

    Public Sub GenreFlagsVerifyIntrinsicFlag(ByVal ProseName As String, ByVal Abbreviation As String, ByVal MaskOne As Short,
                            ByVal IfExistsDoNothingFlag As Boolean)

        ' If IfExistsDoNothingFlag is True:
        '      If genre-flag record does NOT exist, then create, populate and write to db
        '      If it already exists, then do not modify database
        ' If IfExistsDoNothingFlag is False:
        '      Create (if necessary) and modify db

        Try

            Dim FlagId As Integer
            ' Indices 1 to 6 map to BitMask1..BitMask6, and index 0 is unused.
            Dim MaskArray(6) As Short
            Dim KIndex As Integer
            Dim OpenFailedFlag As Boolean

            For KIndex = 2 To 6
                MaskArray(KIndex) = 0
            Next
            MaskArray(1) = MaskOne

            ' The intrinsic flag is identified by its word-1 mask alone. Words 2 to 6 are always
            ' written as zero.
            Dim SqlString As String = "SELECT * FROM GenreFlagTable WHERE BitMask1 = " & MaskArray(1)
            Dim RsTemp As Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            FlagId = MusicFlags.BitValueToBitIndex(MaskArray)

            With RsTemp
                ' Nothing is written only when a record exists and IfExistsDoNothingFlag is True.
                ' Otherwise the first matching record is edited, or a new one is added.
                If Not (.RecordCount > 0 And IfExistsDoNothingFlag) Then
                    Dim ChangedProseNameFlag As Boolean = True
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        Dim PreviousProseName As String = DatabaseRoutX.RsGet_TextOrEmpty(RsTemp, GENRE_FLAG_PROSE_NAME)
                        ChangedProseNameFlag = (PreviousProseName <> ProseName)
                        .Edit()
                    Else
                        .AddNew()
                    End If
                    ' FlagId comes from the bit mask rather than a counter, so the same mask
                    ' always yields the same id.
                    DatabaseRoutX.RsUpdate_Int32(RsTemp, GENRE_FLAG_FLAG_INDEX, FlagId)
                    DatabaseRoutX.RsUpdate_Text(RsTemp, GENRE_FLAG_PROSE_NAME, ProseName)
                    If ChangedProseNameFlag Then ' added 340
                        ' Pruneflags sets the abbreviation stored in the database
                        ' Do not overwrite it
                        DatabaseRoutX.RsUpdate_Text(RsTemp, GENRE_FLAG_ABBREVIATION, Abbreviation)
                    End If
                    For KIndex = 1 To 6
                        DatabaseRoutX.RsUpdate_Int16(RsTemp, GENRE_FLAG_BITMASK & KIndex, MaskArray(KIndex))
                    Next
                    .Update()
                End If
            End With

            DatabaseRout2X.RecordsetClose(RsTemp)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Public Sub GenreFlagsFixNeg()

        Try

            ' Due to a 2005-08-16 code botch, we started using negative values for Prose Genre Names (e.g. "Latin Dance")
            ' this lead to erratic values of FlagId in table GenreFlagTable
            ' This was fixed 2005-08-19 by computing genre id from bitmask (rather than simply incrementing, may result in negative value after delete is followed by add)

            ' Loop thru GenreFlagTable
            ' Select records with negative FlagId
            ' Calculate FlagId corresponding to bitmask
            ' Write FlagId value

            Dim OpenFailedFlag As Boolean
            Dim SqlString As String = "SELECT * FROM GenreFlagTable WHERE GenreFlagId < 0"
            Dim RsFlags As Recordset = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            Dim BitArray(6) As Short
            Dim KIndex As Integer

            With RsFlags
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While .EOF = False
                        For KIndex = 1 To 6
                            BitArray(KIndex) = DatabaseRoutX.RsGet_Int16OrZero(RsFlags, GENRE_FLAG_BITMASK & KIndex)
                        Next
                        .Edit()
                        ' The id is recomputed from the stored masks, the same way
                        ' GenreWriteRecord and GenreFlagsVerifyIntrinsicFlag derive it.
                        DatabaseRoutX.RsUpdate_Int32(RsFlags, GENRE_FLAG_FLAG_INDEX, MusicFlags.BitValueToBitIndex(BitArray))
                        .Update()
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(RsFlags)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    ''' <summary>
    ''' Returns the genre table on its first record, or Nothing on an exception. The caller closes
    ''' it with GenreEnd.
    ''' </summary>
    Public Function GenreBegin() As Recordset

        Dim OpenFailedFlag As Boolean

        Try

            GenreBegin = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_GENRE_FLAG, OpenFailedFlag, 0)

            With GenreBegin
                If .RecordCount > 0 Then .MoveFirst()
            End With

        Catch ex As Exception

            ExceptionMessage(ex, "")

            GenreBegin = Nothing

        End Try

    End Function

    Public Sub GenreEnd(ByRef RsGenre As Recordset)

        DatabaseRout2X.RecordsetClose(RsGenre)

    End Sub

    Friend Sub GenreReadRecord(ByRef RsGenre As Recordset, ByRef MusicFlagRec As DatabaseCsdsX.MusicFlagRecord)

        Try

            ' Text is trimmed on read. The six masks are expected at BitMask indices 1 to 6.
            MusicFlagRec.ProseName = DatabaseRoutX.RsGet_TextOrEmpty(RsGenre, GENRE_FLAG_PROSE_NAME).Trim()
            MusicFlagRec.Abbreviation = DatabaseRoutX.RsGet_TextOrEmpty(RsGenre, GENRE_FLAG_ABBREVIATION).Trim()
            For KIndex As Integer = 1 To 6
                MusicFlagRec.BitMask(KIndex) = DatabaseRoutX.RsGet_Int16OrZero(RsGenre, GENRE_FLAG_BITMASK & KIndex)
            Next

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

    Friend Sub GenreWriteRecord(ByRef RsGenre As Recordset, ByRef MusicFlagRec As DatabaseCsdsX.MusicFlagRecord, NewFlag As Boolean)

        Try

            With RsGenre

                If NewFlag Then
                    .AddNew()
                Else
                    .Edit()
                End If

                ' Unlike GenreReadRecord, values are written untrimmed.
                DatabaseRoutX.RsUpdate_Text(RsGenre, GENRE_FLAG_PROSE_NAME, MusicFlagRec.ProseName)
                DatabaseRoutX.RsUpdate_Text(RsGenre, GENRE_FLAG_ABBREVIATION, MusicFlagRec.Abbreviation)

                For KIndex As Integer = 1 To 6
                    DatabaseRoutX.RsUpdate_Int16(RsGenre, GENRE_FLAG_BITMASK & KIndex, MusicFlagRec.BitMask(KIndex))
                Next

                ' GenreFlagId is always derived from the masks, so it stays consistent with them.
                ' NewFlag False requires RsGenre to be positioned on the record to change.
                DatabaseRoutX.RsUpdate_Int32(RsGenre, GENRE_FLAG_FLAG_INDEX, MusicFlags.BitValueToBitIndex(MusicFlagRec.BitMask))

                .Update()

            End With

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

#End Region ' Genre flag methods

    ' =============================================================================================================================================================================
    '   Rhythm table & methods
    ' =============================================================================================================================================================================

#Region " Rhythm Table & methods..."

    Private Sub RhythmTablePopulate()

        Try

            Dim OpenFailedFlag As Boolean

            ' The table is emptied before it is reopened, so a failed open leaves it empty.
            DatabaseRout2X.TableClearContents(dbs, TABLE_RHYTHM)

            Dim RsRhythm As Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_RHYTHM, OpenFailedFlag, 0)
            If OpenFailedFlag Then Exit Sub

            With RsRhythm
                ' The loop includes the count itself, so a count of 12 writes RhythmIds 0 to 12,
                ' which is 13 rows. Each id equals its index for RhythmToStr.
                For KIndex As Integer = 0 To PhaseRatingRhythmX.RhythmArrayGetCount()
                    .AddNew()
                    DatabaseRoutX.RsUpdate_Int32(RsRhythm, RHYTHM_RHYTHM_ID, KIndex)
                    DatabaseRoutX.RsUpdate_Text(RsRhythm, RHYTHM_NAME, PhaseRatingRhythmX.RhythmToStr(KIndex))
                    .Update()
                Next
            End With

            DatabaseRout2X.RecordsetClose(RsRhythm)

        Catch ex As Exception

            ExceptionMessage(ex, "")

        End Try

    End Sub

#End Region ' Rhythm Table & methods

End Class
