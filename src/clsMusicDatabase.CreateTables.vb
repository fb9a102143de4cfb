Option Strict Off
Option Explicit On

Imports csds2
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.XtraGrid

Partial Friend Class clsMusicDatabase


    ''' <summary>
    ''' Each table is created only when it is missing, and an existing table is never rebuilt. A
    ''' column in a Create routine therefore reaches an existing file only if it is also listed in
    ''' the field calls below.
    ''' </summary>
    Private Sub MeVerifyTables()
        Try
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_MUSIC)) Then
                CreateTableMusic()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_MARKER)) Then
                CreateTableMarker()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_LABEL)) Then
                CreateTableLabel()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_GENRE_FLAG)) Then
                CreateTableGenreFlag()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_FILTER_BUTTON)) Then
                CreateTableFilterButton()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_RHYTHM)) Then
                CreateTableRhythm()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_PHASE)) Then
                CreateTablePhase()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_RATING)) Then
                CreateTableRating()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_KEY_OF)) Then
                CreateTableKeyOf()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_LIST)) Then
                CreateTableList()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_TIMER_BEEP)) Then
                CreateTableTimerBeep()
            End If
            If Not (DatabaseRout2X.TableExists(dbs, TABLE_COMPOSITE_HISTORY)) Then
                CreateTableCompositeHistory()
            End If

            ' These calls run after the creation step, so they reach both tables made just above
            ' and tables already in the file. CreateTableList and CreateTableLabel define the same
            ' columns.
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LIST, LIST_DESCRIPTION, dao.DataTypeEnum.dbText, 25, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LIST, LIST_REMOVE_WHEN_LOADED_FLAG, dao.DataTypeEnum.dbBoolean, 24, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LIST, LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG, dao.DataTypeEnum.dbBoolean, 24, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LIST, LIST_TIME_LAST_MODIFIED, dao.DataTypeEnum.dbDate, 24, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LABEL, LABEL_FAMILY_ID, dao.DataTypeEnum.dbLong, 24, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LABEL, LABEL_OWNER, dao.DataTypeEnum.dbText, 25, -1)
            DatabaseRout3X.TableFieldNew(dbs, TABLE_LABEL, LABEL_BLURB, dao.DataTypeEnum.dbMemo, 25, -1)

            Try
                Dim x As dao.TableDef = dbs.TableDefs(TABLE_MUSIC)
                ' The unique id index is added only when the Music table has exactly one index. A
                ' table with none, or with two or more, is left untouched. Any error here is
                ' swallowed, so it never reaches the outer message handler.
                If x.Indexes.Count = 1 Then
                    DatabaseRout2X.TableCreateIndexFromOneField(x, MUSIC_UNIQUE_ID)
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub CreateTableMusic()
        Try

            Dim x As New clsTableCreator
            Dim I As Integer
            x.TableOpen(dbs, TABLE_MUSIC, False)
            ' "MusicId" is spelled out here, in the Marker and CompositeHistory tables, and in
            ' RecordsetWrite, so all of them have to change together.
            x.AddPrimaryKey("MusicId", 0)
            x.AddField(MUSIC_TITLE, TcDataType.Text, 0, -1)
            x.AddField("LabelId", TcDataType.Long, 0, -1)
            x.AddField(MUSIC_LABEL_NUMBER, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_MUSIC_PATHNAME, TcDataType.Text, 0, -1)
            x.AddField(MUSIC_CUE_SHEET_PATHNAME, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_LYRICS_PATHNAME, TcDataType.Text, 1, -1)
            ' Six Integer flag fields, MUSIC_FLAGMASK & 1 through MUSIC_FLAGMASK & 6.
            ' GenreFlagsCount reads them as 16 bits each, for 96 genre flags.
            For I = 1 To 6
                x.AddField(MUSIC_FLAGMASK & I, TcDataType.Integer, 0, -1)
            Next I
            x.AddField(MUSIC_DELTA_TEMPO, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_LOOP_START_TIME_SEC, TcDataType.Single, 0, -1)
            x.AddField(MUSIC_LOOP_END_TIME_SEC, TcDataType.Single, 0, -1)
            x.AddField(MUSIC_DURATION_SEC, TcDataType.Single, 0, -1)
            x.AddField(MUSIC_ARTIST, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_PITCH, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_PHASE, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_RHYTHM, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_RATING, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_COMMENTS, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_PREVIEW_TEXT, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_BPM, TcDataType.Integer, 0, -1)

            x.AddField("LastPlayed", TcDataType.Date, 0, -1)

            x.AddField(MUSIC_UNIQUE_ID, TcDataType.Long, 0, -1)

            x.AddField(MUSIC_KEY_OF, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_CHOREOGRAPHER, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_RELEASE_DATE, TcDataType.Date, 0, -1)
            x.AddField(MUSIC_ALBUM, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_TRACK, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_USE_VOLUME_PRESET, TcDataType.Boolean, 0, -1)
            x.AddField(MUSIC_VOLUME_PRESET, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_USE_BALANCE_PRESET, TcDataType.Boolean, 0, -1)
            x.AddField(MUSIC_BALANCE_PRESET, TcDataType.Integer, 0, -1)
            x.AddField(MUSIC_ORIGINAL_PERFORMER, TcDataType.Text, 1, -1)
            x.AddField(MUSIC_DATE_ADDED, TcDataType.Date, 0, -1)
            x.AddField(MUSIC_GOT_MARKERS_FLAG, TcDataType.Boolean, 0, -1)
            x.AddField(MUSIC_GRAND_SQUARE_FLAG, TcDataType.Boolean, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub CreateTableMarker()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_MARKER, False)
            x.AddPrimaryKey(MARKER_MARKER_ID, 0)
            x.AddField("MusicId", TcDataType.Long, 0, -1)
            x.AddField(MARKER_SEC, TcDataType.Single, 0, -1)
            x.AddField("Name", TcDataType.Text, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableList()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_LIST, False)
            x.AddPrimaryKey(LIST_LIST_ID, 0)
            x.AddField(LIST_LIST_TYPE, TcDataType.Integer, 0, -1)
            x.AddField(LIST_N_ITEM, TcDataType.Long, 0, -1)
            x.AddField(LIST_ITEM_BLOB, TcDataType.LongBinary, 0, -1)
            x.AddField("Name", TcDataType.Text, 1, -1)
            x.AddField(LIST_DESCRIPTION, TcDataType.Text, 1, -1)
            x.AddField(LIST_REMOVE_WHEN_LOADED_FLAG, TcDataType.Boolean, 0, -1)
            x.AddField(LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG, TcDataType.Boolean, 0, -1)
            x.AddField(LIST_TIME_LAST_MODIFIED, TcDataType.Date, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableTimerBeep()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_TIMER_BEEP, False)
            x.AddPrimaryKey(TIMER_BEEP_TIMER_BEEP_ID, 0)
            x.AddField(TIMER_BEEP_TIMER_IND, TcDataType.Integer, 0, -1)
            x.AddField(TIMER_BEEP_ORDINAL, TcDataType.Long, 0, -1)
            x.AddField(TIMER_BEEP_FREQ, TcDataType.Long, 0, -1)
            x.AddField(TIMER_BEEP_DURATION, TcDataType.Long, 0, -1)
            x.AddField(TIMER_BEEP_PAUSE, TcDataType.Long, 0, -1)
            x.TableClose()
            x = Nothing

            ' The default beeps for timers 1 and 2 are written only when this table has just been
            ' created, and an existing table is never refilled. They follow TableClose so the
            ' table is complete before rows go in.
            TimerBeepDefault(1)
            TimerBeepDefault(2)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableCompositeHistory()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_COMPOSITE_HISTORY, False)
            x.AddPrimaryKey(COMPOSITE_HISTORY_COMPOSITE_HISTORY_ID, 0)
            x.AddField("MusicId", TcDataType.Long, 0, -1)
            x.AddField("LastPlayed", TcDataType.Date, 0, -1)
            x.AddField(COMPOSITE_HISTORY_DANCE_NAME, TcDataType.Text, 1, -1)

            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableLabel()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_LABEL, False)
            ' No primary key is declared for this table. LabelId is an ordinary Long column, so
            ' the table itself does not keep the ids unique.
            x.AddField("LabelId", TcDataType.Long, 0, -1)
            x.AddField(LABEL_NAME, TcDataType.Text, 0, -1)
            x.AddField(LABEL_ABBREVIATION_LIST, TcDataType.Text, 1, -1)
            x.AddField(LABEL_WEB_SITE_URL, TcDataType.Text, 1, -1)
            x.AddField(LABEL_FAMILY_ID, TcDataType.Long, 0, -1)
            x.AddField(LABEL_OWNER, TcDataType.Text, 1, -1)
            x.AddField(LABEL_BLURB, TcDataType.Memo, 1, -1)

            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableGenreFlag()
        Dim I As Integer
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_GENRE_FLAG, False)
            x.AddField(GENRE_FLAG_FLAG_INDEX, TcDataType.Long, 0, -1)
            x.AddField(GENRE_FLAG_PROSE_NAME, TcDataType.Text, 0, -1)
            x.AddField(GENRE_FLAG_ABBREVIATION, TcDataType.Text, 0, -1)
            For I = 1 To 6
                ' Same six-field layout as the Music flag masks, suffixed 1 to 6.
                x.AddField(GENRE_FLAG_BITMASK & I, TcDataType.Integer, 0, -1)
            Next I
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub CreateTableFilterButton()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_FILTER_BUTTON, False)
            x.AddField(FILTER_BUTTON_BUTTON_INDEX, TcDataType.Long, 0, -1)
            x.AddField(FILTER_BUTTON_CAPTION, TcDataType.Text, 1, -1)
            x.AddField(FILTER_BUTTON_FIND_STR, TcDataType.Text, 1, -1)
            x.AddField(FILTER_BUTTON_COLUMN_FILTER_STR, TcDataType.Text, 1, -1)
            x.AddField(FILTER_BUTTON_SORT_FIELD_NAME, TcDataType.Text, 1, -1)
            x.AddField(FILTER_BUTTON_SORT_ORDER, TcDataType.Long, 0, -1)
            x.AddField(FILTER_BUTTON_COLOR_BACKGROUND, TcDataType.Long, 0, -1)
            x.AddField(FILTER_BUTTON_COLOR_FOREGROUND, TcDataType.Long, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub CreateTableRhythm()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_RHYTHM, False)
            x.AddField(RHYTHM_RHYTHM_ID, TcDataType.Long, 0, -1)
            x.AddField(RHYTHM_NAME, TcDataType.Text, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTablePhase()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_PHASE, False)
            x.AddField(PHASE_PHASE_ID, TcDataType.Long, 0, -1)
            x.AddField(PHASE_NAME, TcDataType.Text, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableRating()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_RATING, False)
            x.AddField(RATING_RATING_ID, TcDataType.Long, 0, -1)
            x.AddField(RATING_NAME, TcDataType.Text, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub CreateTableKeyOf()
        Try

            Dim x As New clsTableCreator
            x.TableOpen(dbs, TABLE_KEY_OF, False)
            x.AddField(KEY_OF_KEY_OF_ID, TcDataType.Long, 0, -1)
            x.AddField(KEY_OF_NAME, TcDataType.Text, 0, -1)
            x.TableClose()
            x = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub



    ''' <summary>
    ''' FlagCount must hold at least 96 elements, indexes 0 to 95. Every slot is zeroed first, so on
    ''' an empty table or a failed query the caller gets all zeros rather than stale counts.
    ''' </summary>
    Public Sub GenreFlagsCount(ByRef FlagCount() As Integer)     'Return the number of selections for each of the 96 genre flags
        'Meant to be called one time for testing only
        Dim GotError As Boolean
        Dim Rs As dao.Recordset
        Dim sql As String
        Dim I As Integer
        Dim J As Integer
        Dim Flag1 As Short
        Dim N As Integer
        Dim LookThru As Integer
        Try

            For I = 0 To 96 - 1
                FlagCount(I) = 0
            Next I
            sql = "SELECT "
            For J = 1 To 6
                If J > 1 Then
                    sql = sql & ", "
                End If
                sql = sql & MUSIC_FLAGMASK & J
            Next J
            ' The table is named by a literal here, so this query only reaches the Music table
            ' while TABLE_MUSIC holds the same name.
            sql = sql & " FROM MusicTable"
            Rs = DatabaseRout2X.RecordsetOpenSql(dbs, sql, GotError, 0)
            If GotError Then
                Exit Sub
            End If

            With Rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        ' Field J covers flags (J-1)*16 to (J-1)*16+15, and bit k of it maps to
                        ' index N + k. For example, a FlagMask3 value of 5 has bits 0 and 2 set,
                        ' so FlagCount(32) and FlagCount(34) each go up by one.
                        N = 0
                        For J = 1 To 6
                            ' Flag1 is a Short, so a negative stored value has its top bit set and
                            ' still counts. A field holding -1 adds one to all 16 flags of its
                            ' group, and -32768 adds one only to flag N + 15.
                            Flag1 = DatabaseRoutX.RsGet_Int16OrZero(Rs, MUSIC_FLAGMASK & J)
                            If (Flag1 And 1) Then
                                LookThru = N
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 2) Then
                                LookThru = N + 1
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 4) Then
                                LookThru = N + 2
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 8) Then
                                LookThru = N + 3
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 16) Then
                                LookThru = N + 4
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 32) Then
                                LookThru = N + 5
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 64) Then
                                LookThru = N + 6
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 128) Then
                                LookThru = N + 7
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 256) Then
                                LookThru = N + 8
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 512) Then
                                LookThru = N + 9
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 1024) Then
                                LookThru = N + 10
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 2048) Then
                                LookThru = N + 11
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 4096) Then
                                LookThru = N + 12
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 8192) Then
                                LookThru = N + 13
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 16384) Then
                                LookThru = N + 14
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            If (Flag1 And 32768) Then
                                LookThru = N + 15
                                FlagCount(LookThru) = FlagCount(LookThru) + 1
                            End If
                            N = N + 16
                        Next J
                        .MoveNext()
                    Loop
                End If
            End With
            DatabaseRout2X.RecordsetClose(Rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes MusicRec into RsMusic, adding a row when IsNewFlag is set and editing the current row
    ''' otherwise. It then replaces the track's markers and updates the in-memory id-to-label table.
    ''' For an edit, RsMusic must already be positioned on the row to change.
    ''' </summary>
    Friend Sub RecordsetWrite(ByRef RsMusic As dao.Recordset, ByRef MusicRec As DatabaseCsdsX.MusicRecord, ByVal IsNewFlag As Boolean)
        Dim MusicId As Integer
        Dim GotMarkerFlag As Boolean
        Dim I As Integer
        Dim J As Integer
        Dim Sql As String
        Dim GotError As Boolean
        Dim RsMarker As dao.Recordset
        Try
            MusicX.MusicValidateRec(MusicRec)
            Dim TheUniqueId As Integer
            TheUniqueId = MusicRec.UniqueId
            GotMarkerFlag = False
            ' Only a nonempty name makes a marker count. A marker with a time but no name is
            ' neither flagged nor written. Each MarkerName entry from 1 to 20 must be set, because
            ' Length on Nothing throws and the outer Catch then abandons the whole write.
            For I = 1 To 20
                If MusicRec.MarkerName(I).Length > 0 Then
                    GotMarkerFlag = True
                    Exit For
                End If
            Next I
            With RsMusic
                If IsNewFlag Then
                    .AddNew()
                Else
                    .Edit()
                End If
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_TITLE, MusicRec.Title.Trim)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, "LabelId", MusicRec.LabelId)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_LABEL_NUMBER, MusicRec.LabelNumber.Trim)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_MUSIC_PATHNAME, MusicRec.MusicPathname.Trim)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_CUE_SHEET_PATHNAME, MusicRec.CueSheetPathname.Trim)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_LYRICS_PATHNAME, MusicRec.LyricsPathname.Trim)
                For J = 1 To 6
                    DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_FLAGMASK & J, MusicRec.FlagMask(J))
                Next J
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_DELTA_TEMPO, MusicRec.DeltaTempo)
                DatabaseRoutX.RsUpdate_Single(RsMusic, MUSIC_LOOP_START_TIME_SEC, MusicRec.LoopStartTimeSec)
                DatabaseRoutX.RsUpdate_Single(RsMusic, MUSIC_LOOP_END_TIME_SEC, MusicRec.LoopEndTimeSec)
                DatabaseRoutX.RsUpdate_Single(RsMusic, MUSIC_DURATION_SEC, MusicRec.DurationSec)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_ARTIST, MusicRec.Artist.Trim)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_PITCH, MusicRec.Pitch)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_PHASE, MusicRec.Phase)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_RHYTHM, MusicRec.Rhythm)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_RATING, MusicRec.Rating)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_COMMENTS, MusicRec.Comments.Trim)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_PREVIEW_TEXT, MusicRec.PreviewText.Trim)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_BPM, MusicRec.Bpm)
                DatabaseRoutX.RsUpdate_Date(RsMusic, "LastPlayed", MusicRec.TimeLastPlayed, 0)
                DatabaseRoutX.RsUpdate_Int32(RsMusic, MUSIC_UNIQUE_ID, MusicRec.UniqueId)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_KEY_OF, MusicRec.KeyOf)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_CHOREOGRAPHER, MusicRec.Choreographer)
                DatabaseRoutX.RsUpdate_Date(RsMusic, MUSIC_RELEASE_DATE, MusicRec.ReleaseDate, 0)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_ALBUM, MusicRec.Album)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_TRACK, MusicRec.Track)
                DatabaseRoutX.RsUpdate_Boolean(RsMusic, MUSIC_USE_VOLUME_PRESET, MusicRec.UseVolumePreset)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_VOLUME_PRESET, MusicRec.VolumePreset)
                DatabaseRoutX.RsUpdate_Boolean(RsMusic, MUSIC_USE_BALANCE_PRESET, MusicRec.UseBalancePreset)
                DatabaseRoutX.RsUpdate_Int16(RsMusic, MUSIC_BALANCE_PRESET, MusicRec.BalancePreset)
                DatabaseRoutX.RsUpdate_Text(RsMusic, MUSIC_ORIGINAL_PERFORMER, MusicRec.OriginalPerformer)
                DatabaseRoutX.RsUpdate_Date(RsMusic, MUSIC_DATE_ADDED, MusicRec.DateAdded, 0)
                ' The markers flag is derived from the marker names found above rather than taken
                ' from MusicRec.
                DatabaseRoutX.RsUpdate_Boolean(RsMusic, MUSIC_GOT_MARKERS_FLAG, GotMarkerFlag)
                DatabaseRoutX.RsUpdate_Boolean(RsMusic, MUSIC_GRAND_SQUARE_FLAG, MusicRec.GrandSquareFlag)
                ' MusicId is read before Update because DAO moves the current record back to the
                ' row that was current before AddNew once Update finishes. Reading it afterwards
                ' would not give the new row's id, and the marker delete and inserts below depend
                ' on this value.
                MusicId = DatabaseRoutX.RsGet_Int32OrNegOne(RsMusic, "MusicId")
                .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            End With

            If Not IsNewFlag Then   'No Marker records for a just added Music record
                ' For an existing track every marker row is deleted and only the named ones are
                ' written again, so markers cleared in MusicRec disappear from the table as well.
                Sql = "DELETE FROM MarkerTable WHERE MusicId = " & MusicId
                DatabaseRout2X.SqlExecute(dbs, Sql, 0)
            End If
            If GotMarkerFlag Then

                RsMarker = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_MARKER, GotError, 0)
                If Not GotError Then
                    For I = 1 To 20
                        If MusicRec.MarkerName(I).Length > 0 Then
                            RsMarker.AddNew()
                            DatabaseRoutX.RsUpdate_Int32(RsMarker, "MusicId", MusicId)
                            DatabaseRoutX.RsUpdate_Text(RsMarker, "Name", MusicRec.MarkerName(I))
                            DatabaseRoutX.RsUpdate_Single(RsMarker, MARKER_SEC, MusicRec.MarkerSec(I))
                            RsMarker.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                        End If
                    Next I
                    DatabaseRout2X.RecordsetClose(RsMarker)

                End If
            End If

            If IsNewFlag Then
                ' Only new records raise the local count. Edits leave it unchanged, and a write
                ' that throws earlier never reaches here.
                LocalNRec = LocalNRec + 1
            End If

            'Maintain ArrayUniqueIdToLabel
            If TheUniqueId > ArrayDim Then
                ' The array grows with 300 slots of headroom so consecutive new ids do not each
                ' force a ReDim. For example, with ArrayDim 1000 and a UniqueId of 1005, slots
                ' 1001 to 1305 get Id -3333 and ArrayDim becomes 1305.
                Dim FirstAdded As Integer
                FirstAdded = ArrayDim + 1
                ArrayDim = TheUniqueId + 300
                ReDim Preserve ArrayUniqueIdToLabel(ArrayDim)
                For I = FirstAdded To ArrayDim
                    ArrayUniqueIdToLabel(I).Id = -3333
                Next I
            End If
            ' The slot is indexed directly by UniqueId, so a negative id falls outside the array
            ' and raises into the Catch after the database row has already been saved.
            With ArrayUniqueIdToLabel(TheUniqueId)
                .Id = MusicRec.LabelId
                .Number = RemoveCharX.RemoveLeadingZeros(MusicRec.LabelNumber)
            End With

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub


End Class
