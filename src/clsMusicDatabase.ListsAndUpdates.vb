Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Friend Class clsMusicDatabase

    Private Sub PhaseTablePopulate()
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim TempPhase As Int32

        Dim ex As Exception
        Try
            ' The table is emptied first, so running this again does not duplicate rows. One row
            ' is written for each index from 0 through the value returned by PhaseArrayGetCount.
            Call DatabaseRout2X.TableClearContents(dbs, TABLE_PHASE)

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_PHASE, PrevExists)
            ' When PrevExists is reported, nothing is written and the table stays empty after the
            ' clear above.
            If PrevExists = True Then
                Exit Sub
            End If
            With rs
                For TempPhase = 0 To PhaseRatingRhythmX.PhaseArrayGetCount()
                    .AddNew()
                    Call DatabaseRoutX.RsUpdate_Int32(rs, PHASE_PHASE_ID, TempPhase)
                    Call DatabaseRoutX.RsUpdate_Text(rs, PHASE_NAME, PhaseRatingRhythmX.PhaseToStr(TempPhase))
                    .Update()
                Next
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Private Sub RatingTablePopulate()
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim TempRating As Int32
        Dim ex As Exception
        Try
            ' The table is cleared before it is refilled, so repeated calls leave exactly one set
            ' of ratings.
            Call DatabaseRout2X.TableClearContents(dbs, TABLE_RATING)

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_RATING, PrevExists)
            If PrevExists = True Then Exit Sub
            With rs
                For TempRating = 0 To PhaseRatingRhythmX.RatingArrayGetCount()
                    .AddNew()
                    Call DatabaseRoutX.RsUpdate_Int32(rs, RATING_RATING_ID, TempRating)
                    Call DatabaseRoutX.RsUpdate_Text(rs, RATING_NAME, PhaseRatingRhythmX.RatingToStr(TempRating))
                    .Update()
                Next
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Private Sub KeyOfTablePopulate()
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim TempKeyOfStr As String
        Dim TempKeyOf As Int32
        Dim NullKeyOfStr As String
        Dim ex As Exception
        Try
            Call DatabaseRout2X.TableClearContents(dbs, TABLE_KEY_OF)

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_KEY_OF, PrevExists)
            If PrevExists = True Then Exit Sub

            NullKeyOfStr = PhaseRatingRhythmX.KeyOfToStr(-1)
            With rs
                'must populate TempKeyOf == 0 first so it becomes Id1
                For TempKeyOf = 0 To 71
                    TempKeyOfStr = PhaseRatingRhythmX.KeyOfToStr(TempKeyOf)
                    If TempKeyOfStr <> NullKeyOfStr Then
                        .AddNew()
                        Call DatabaseRoutX.RsUpdate_Int32(rs, KEY_OF_KEY_OF_ID, TempKeyOf)
                        Call DatabaseRoutX.RsUpdate_Text(rs, KEY_OF_NAME, TempKeyOfStr)
                        .Update()
                    End If
                Next
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Public Sub PopulateSmallTables()
        ' The arrays must be initialised before the tables are populated, because the populate
        ' routines read names from them through RatingToStr and PhaseToStr.
        Call PhaseRatingRhythmX.RatingArrayInit()
        Call PhaseRatingRhythmX.RhythmArrayInit()
        Call PhaseRatingRhythmX.PhaseArrayInit()
        Call RhythmTablePopulate()
        Call RatingTablePopulate()

        Call PhaseTablePopulate()
        Call KeyOfTablePopulate()
    End Sub

    ''' <summary>
    ''' FoundFlag is True only when a MusicTable row with this UniqueId exists. Its LastPlayed is
    ''' then set to Now and the open windows are refreshed.
    ''' </summary>
    Friend Sub RecordUpdateTimeLastPlayedByUniqueId(ByVal UniqueId As Int32, ByRef FoundFlag As Boolean)
        Dim IndexShort As Int32
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim TimeLastModified As Date
        Dim rec As DatabaseCsdsX.MusicRecord
        Dim ex As Exception

        Try
            FoundFlag = False

            st = "SELECT * FROM MusicTable WHERE UniqueId = " & UniqueId
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            IndexShort = -1

            With rs
                If .RecordCount > 0 Then
                    FoundFlag = True

                    Call .MoveFirst()
                    Call .Edit()
                    TimeLastModified = Now
                    Call DatabaseRoutX.RsUpdate_Date(rs, "LastPlayed", TimeLastModified)
                    Call .Update()

                    ' The record is re-read after Update, so the windows receive the stored
                    ' values, including the new LastPlayed.
                    rec = RecordsetRead(rs, 0)

                    Call MeUpdateWindows(rec)
                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            If rs IsNot Nothing Then Call DatabaseRout2X.RecordsetClose(rs)
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Friend Sub RecordUpdateRatingByUniqueId( _
    ByVal UniqueId As Int32, _
    ByVal NewRating As Int32, _
    ByRef UpdatedFlag As Boolean)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim RatingNumber As Int32
        Dim rec As DatabaseCsdsX.MusicRecord
        Dim ex As Exception

        Try
            UpdatedFlag = False

            st = "SELECT * FROM MusicTable WHERE UniqueId = " & UniqueId
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    Call .MoveFirst()
                    RatingNumber = DatabaseRoutX.RsGet_Int32OrZero(rs, MUSIC_RATING)
                    ' The rating is written, and windows are refreshed, only when it changes.
                    ' UpdatedFlag stays False when the song is missing or already has this rating.
                    ' A null rating reads as 0, so setting 0 on a null rating changes nothing.
                    If RatingNumber <> NewRating Then
                        Call .Edit()
                        Call DatabaseRoutX.RsUpdate_Int32(rs, MUSIC_RATING, NewRating)
                        Call .Update()
                        rec = RecordsetRead(rs, 0)

                        Call MeUpdateWindows(rec)
                        UpdatedFlag = True
                    End If
                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            If rs IsNot Nothing Then Call DatabaseRout2X.RecordsetClose(rs)
            Call ExceptionRout.ExceptionMessage(ex)
        End Try

    End Sub
    ''' <summary>
    ''' This pushes the changed record to each open window that lists music. Each window is touched
    ''' only when its loaded flag is set.
    ''' </summary>
    Private Sub MeUpdateWindows(ByRef MusicRec As DatabaseCsdsX.MusicRecord)
        Dim ex As Exception

        Try
            Dim UniqueId As Int32

            UniqueId = MusicRec.UniqueId

            If MusicLoadFromDbLoadedFlag = True Then Call FormMusicLoadFromDb.UpdateUniqueId(UniqueId)
            If MusicHistoryLoadedFlag = True Then
                ' The history window is not refreshed while MusicHistory.UpdateIpFlag is set.
                If MusicHistory.UpdateIpFlag = False Then
                    Call FormMusicHistory.UpdateUniqueId(UniqueId)
                End If
            End If
            If MusicQuickListLoadedFlag = True Then Call FormMusicQuickList.UpdateUniqueId(UniqueId)
            If MusicPlayerLoadedFlag = True Then
                ' The pending player record is replaced only when it is the same song.
                If MusicToLoadRec.UniqueId = UniqueId Then
                    MusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(MusicRec)
                End If

                ' The player list is not refreshed while the edit window is open.
                If MusicEditDbLoadedFlag = False Then
                    Call FormMusicPlayer.UpdateItemByUniqueId(UniqueId)
                End If
            End If

            'NOTE: MusicEditDbLoadedFlag => MusicPlayerLoadedFlag == True
            If MusicSpecialEventsLoadedFlag = True Then Call FormMusicSpecialEvents.UpdateItemByUniqueId(UniqueId)
            If MusicQueueLoadedFlag = True Then Call FormMusicQueue.UpdateItemByUniqueId(UniqueId)

            If DateEditItemLoadedFlag = True Then Call FormDateEditItem.UpdateItemByUniqueId(UniqueId)

            If MusicCompositeHistoryLoadedFlag = True Then Call FormMusicCompositeHistory.UpdateAllForMusicUniqueId(UniqueId)
            If MusicDanceHistoryLoadedFlag = True Then Call FormMusicDanceHistory.UpdateAllForMusicUniqueId(UniqueId)

            ' More than one results window can be open, and each is refreshed. An exception from
            ' one window is ignored, so the remaining windows are still updated.
            For Each ff As Form In Application.OpenForms
                If TypeOf ff Is frmMusicResults Then
                    Dim j As frmMusicResults
                    j = TryCast(ff, frmMusicResults)
                    If j IsNot Nothing Then
                        Try

                            Call j.UpdateItemByUniqueId(UniqueId)
                        Catch ex
                            'form probably not loaded. Ignore exception.
                        End Try
                    End If
                End If
            Next
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try

    End Sub
    Public Function ListDataRead( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal ListName As String, _
    ByRef NItem As Int32) As Int32()
        Dim ItemBlob(0) As Byte
        Dim st As String
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim ItemInt32Array() As Int32
        Dim ex As Exception
        Dim ErrMsg As String
        NItem = 0
        Try
            ' Only QuickList records are matched by name, trimmed and compared in upper case.
            ' Every other list type matches any record of that type, and the first one found is
            ' used, so ListName is ignored for them.
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            ' When PrevExists is set, nothing is read and the function still converts the empty
            ' starting blob with NItem = 0.
            If PrevExists = False Then
                With rs
                    If .RecordCount > 0 Then
                        Try
                            .MoveFirst()

                            NItem = DatabaseRoutX.RsGet_Int32OrZero(rs, "NItem")
                            If NItem > 0 Then ItemBlob = DatabaseRoutX.RsGet_ByteArrayLongBinary(rs, "ItemBlob")
                        Catch ex
                            NItem = 0
                            Call ExceptionRout.ExceptionMessage(ex)
                        End Try
                    End If
                End With

                ' Items are stored as four bytes each, so the blob must be exactly NItem * 4
                ' bytes; for example, 25 items need a 100-byte blob. On any other length the
                ' record is rewritten as an empty list and the user sees a warning instead of
                ' getting a misread array.
                If (NItem > 0) AndAlso (ItemBlob.Length <> (NItem * 4)) Then
                    ErrMsg = "Fixing unexpected database issue..." & vbCrLf & vbCrLf & _
                        "ListType = " & ListType.ToString() & vbCrLf & vbCrLf & _
                        "NItem = " & NItem & vbCrLf & _
                        "Len(Blob) = " & ItemBlob.Length
                    Call MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "UNEXPECTED DATABASE ISSUE", MMB2.ME)
                    NItem = 0
                    ReDim ItemBlob(0)

                    With rs
                        Call .Edit()
                        Call DatabaseRoutX.RsUpdate_Int32(rs, "NItem", NItem)
                        Call DatabaseRoutX.RsUpdate_ByteArrayLongBinary(rs, "ItemBlob", ItemBlob, NItem)
                        Call .Update()
                    End With
                End If

                Call DatabaseRout2X.RecordsetClose(rs)
            End If

            ItemInt32Array = CopyMemoryRout.ByteArrayToInt32Array(ItemBlob, NItem)

            Return ItemInt32Array
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
            ReDim ItemInt32Array(0)
            Return ItemInt32Array
        End Try
    End Function
    Public Sub ListDataWrite( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal ListName As String, _
    ByVal NItem As Int32, _
    ByRef Int32Array() As Int32)
        Dim ItemBlob() As Byte
        Dim st As String
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim NewRecFlag As Boolean
        Dim ex As Exception
        Dim ErrMsg As String
        Try
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            ItemBlob = CopyMemoryRout.Int32ArrayToByteArray(Int32Array, NItem)
            With rs
                ' An existing record is edited in place. Otherwise a new one is added, so there is
                ' at most one write per call.
                NewRecFlag = (.RecordCount <= 0)
                If NewRecFlag = True Then
                    Call .AddNew()
                    Call DatabaseRoutX.RsUpdate_Text(rs, "Name", ListName)
                Else
                    Call .MoveFirst()
                    Call .Edit()
                End If

                Call DatabaseRoutX.RsUpdate_Int32(rs, LIST_N_ITEM, NItem)
                ' ListType is stored as a 16-bit value, and ListCopy reads it back with
                ' RsGet_Int16OrZero.
                Call DatabaseRoutX.RsUpdate_Int16(rs, LIST_LIST_TYPE, ListType)
                Call DatabaseRoutX.RsUpdate_ByteArrayLongBinary(rs, "ItemBlob", ItemBlob, NItem)

                ' The Name is set only when the record is first created. For types other than
                ' QuickList, the ListName written above is overwritten with a fixed name per type.
                ' An existing record keeps its name.
                If NewRecFlag = True Then
                    Select Case ListType
                        Case MusicX.EnumMusicListType.QuickList
                        Case MusicX.EnumMusicListType.MusicHistory
                            Call DatabaseRoutX.RsUpdate_Text(rs, "Name", "MusicHistory")
                        Case MusicX.EnumMusicListType.MusicQueue
                            Call DatabaseRoutX.RsUpdate_Text(rs, "Name", "MusicQueue")
                        Case MusicX.EnumMusicListType.SpecialEvents
                            Call DatabaseRoutX.RsUpdate_Text(rs, "Name", "MusicSpecialEvents")
                        Case MusicX.EnumMusicListType.DatesMusicList
                            Call DatabaseRoutX.RsUpdate_Text(rs, "Name", "DatesMusicList")
                    End Select
                End If
                Call DatabaseRoutX.RsUpdate_Date(rs, LIST_TIME_LAST_MODIFIED, Now)

                Call .Update()
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            ErrMsg = "ListType=" & CInt(ListType) & _
                    ", ListName=" & ListName & _
                    ", NItem=" & NItem
            Call ExceptionRout.ExceptionMessage(ex, ErrMsg)
        End Try
    End Sub
    Public Sub ListHeaderRead( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal ListName As String, _
    ByRef ListDescription As String, _
    ByRef NItem As Int32, _
    ByRef RemoveWhenLoadedFlag As Boolean, _
    ByRef CloseWindowWhenLoadedFlag As Boolean, _
    ByRef TLM As Date)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim ex As Exception

        Try
            ListDescription = ""
            ' NItem stays -1 when no record matches, which tells a missing list apart from an
            ' empty one (0). TLM stays Now in that case, and also when PrevExists is set or an
            ' exception occurs.
            NItem = -1
            RemoveWhenLoadedFlag = False
            CloseWindowWhenLoadedFlag = False
            TLM = Now

            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    Call .MoveFirst()

                    ListDescription = DatabaseRoutX.RsGet_TextOrEmpty(rs, LIST_DESCRIPTION)
                    NItem = DatabaseRoutX.RsGet_Int32OrZero(rs, LIST_N_ITEM)
                    RemoveWhenLoadedFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rs, LIST_REMOVE_WHEN_LOADED_FLAG)
                    CloseWindowWhenLoadedFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rs, LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG)
                    TLM = DatabaseRoutX.RsGet_Date(rs, LIST_TIME_LAST_MODIFIED)

                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub ListHeaderWrite( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal ListName As String, _
    ByVal ListDescription As String, _
    ByVal RemoveWhenLoadedFlag As Boolean, _
    ByVal CloseWindowWhenLoadedFlag As Boolean)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim NewRecFlag As Boolean
        Dim ex As Exception

        Try
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            With rs
                ' This writes only header fields. A record created here has no NItem or ItemBlob
                ' until ListDataWrite runs.
                NewRecFlag = (.RecordCount <= 0)
                If NewRecFlag = True Then
                    Call .AddNew()
                Else
                    Call .MoveFirst()
                    Call .Edit()
                End If
                Call DatabaseRoutX.RsUpdate_Int16(rs, LIST_LIST_TYPE, ListType)
                ' Name is written for every list type. For types other than QuickList, this
                ' replaces the fixed name that ListDataWrite gives a new record.
                Call DatabaseRoutX.RsUpdate_Text(rs, "Name", ListName)
                Call DatabaseRoutX.RsUpdate_Text(rs, LIST_DESCRIPTION, ListDescription)
                Call DatabaseRoutX.RsUpdate_Boolean(rs, LIST_REMOVE_WHEN_LOADED_FLAG, RemoveWhenLoadedFlag)
                Call DatabaseRoutX.RsUpdate_Boolean(rs, LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG, CloseWindowWhenLoadedFlag)
                Call DatabaseRoutX.RsUpdate_Date(rs, LIST_TIME_LAST_MODIFIED, Now)

                Call .Update()
            End With
            Call DatabaseRout2X.RecordsetClose(rs)

        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Public Function ListIsInDatabase(ByVal ListType As MusicX.EnumMusicListType, ByVal ListName As String) As Boolean
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim ll As Boolean = False

        Try
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then
                ll = False
                GoTo ReturnValue
            End If

            ' Returns False when PrevExists is set or when an exception occurs, as well as when no
            ' record matches.
            ll = (rs.RecordCount > 0)
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex)
        End Try

ReturnValue:
        Return ll
    End Function
    Public Sub ListRename( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal OldListName As String, _
    ByVal NewListName As String, _
    ByRef SuccessFlag As Boolean)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim ex As Exception

        SuccessFlag = False

        Try
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(OldListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            With rs
                ' For types other than QuickList, OldListName is ignored and the first record of
                ' that type is renamed. SuccessFlag is True only when a record was found.
                If .RecordCount > 0 Then
                    Call .MoveFirst()
                    Call .Edit()
                    Call DatabaseRoutX.RsUpdate_Text(rs, "Name", NewListName)
                    Call .Update()

                    SuccessFlag = True
                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub ListDelete(ByVal ListType As MusicX.EnumMusicListType, ByVal ListName As String)
        Dim st As String
        Dim ex As Exception

        Try
            ' For types other than QuickList, this deletes every record of the type, whatever
            ' ListName is.
            st = "DELETE FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(ListName.Trim.ToUpper())
            End If
            Call DatabaseRout2X.SqlExecute(dbs, st)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub ListCopy( _
    ByVal ListType As MusicX.EnumMusicListType, _
    ByVal OldListName As String, _
    ByVal NewListName As String, _
    ByRef SuccessFlag As Boolean)
        Dim st As String
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset

        Dim ListTypeShort As Int16
        Dim NItem As Int32
        Dim ItemBlob() As Byte
        Dim Description As String
        Dim RemoveWhenLoadedFlag As Boolean
        Dim CloseWindowWhenLoadedFlag As Boolean
        Dim TimeLastModified As Date
        Dim ex As Exception

        SuccessFlag = False

        Try
            st = "SELECT * FROM ListTable WHERE ListType = " & ListType
            If ListType = MusicX.EnumMusicListType.QuickList Then
                st = st & " AND UCASE(Name) = " & AddSurroundingQuotes(OldListName.Trim.ToUpper())
            End If
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    Call .MoveFirst()

                    ListTypeShort = DatabaseRoutX.RsGet_Int16OrZero(rs, LIST_LIST_TYPE)
                    NItem = DatabaseRoutX.RsGet_Int32OrZero(rs, LIST_N_ITEM)
                    ItemBlob = DatabaseRoutX.RsGet_ByteArrayLongBinary(rs, LIST_ITEM_BLOB)
                    Description = DatabaseRoutX.RsGet_TextOrEmpty(rs, LIST_DESCRIPTION)
                    RemoveWhenLoadedFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rs, LIST_REMOVE_WHEN_LOADED_FLAG)
                    CloseWindowWhenLoadedFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rs, LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG)
                    TimeLastModified = DatabaseRoutX.RsGet_Date(rs, LIST_TIME_LAST_MODIFIED)

                    ' AddNew is called only after every source field has been read into locals,
                    ' because the current record changes once a new one is being added.
                    Call .AddNew()
                    Call DatabaseRoutX.RsUpdate_Text(rs, "Name", NewListName)

                    Call DatabaseRoutX.RsUpdate_Int16(rs, LIST_LIST_TYPE, ListTypeShort)

                    Call DatabaseRoutX.RsUpdate_Int32(rs, LIST_N_ITEM, NItem)

                    Call DatabaseRoutX.RsUpdate_ByteArrayLongBinary(rs, LIST_ITEM_BLOB, ItemBlob, NItem)

                    Call DatabaseRoutX.RsUpdate_Text(rs, LIST_DESCRIPTION, Description)
                    Call DatabaseRoutX.RsUpdate_Boolean(rs, LIST_REMOVE_WHEN_LOADED_FLAG, RemoveWhenLoadedFlag)
                    Call DatabaseRoutX.RsUpdate_Boolean(rs, LIST_CLOSE_WINDOW_WHEN_LOADED_FLAG, CloseWindowWhenLoadedFlag)
                    ' The copy keeps the source's LastModified time rather than Now, and it keeps
                    ' the same ListType. Only the first matching source record is copied.
                    Call DatabaseRoutX.RsUpdate_Date(rs, LIST_TIME_LAST_MODIFIED, TimeLastModified)
                    Call .Update()

                    SuccessFlag = True
                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Public Sub LyricsIdToMusicIdList( _
    ByVal LyricsId As Int32, _
    ByRef NMusicId As Int32, _
    ByRef MusicIdList As String)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim ex As Exception

        Try
            NMusicId = 0
            MusicIdList = ""

            st = "SELECT UniqueId" & _
                    "  FROM MusicTable" & _
                    " WHERE LyricsPathname LIKE 'LY: " & LyricsId & " *'"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, st, PrevExists)
            If PrevExists = True Then
                Exit Sub
            End If

            With rs
                If .RecordCount > 0 Then
                    Call .MoveFirst()
                    Do Until .EOF = True
                        If NMusicId > 0 Then MusicIdList = MusicIdList & ","
                        ' This builds a comma-separated list such as "5,17,42" with NMusicId = 3.
                        ' A null UniqueId is written as -1.
                        MusicIdList = MusicIdList & DatabaseRoutX.RsGet_Int32OrNegOne(rs, MUSIC_UNIQUE_ID)
                        NMusicId = NMusicId + 1

                        Call .MoveNext()
                    Loop
                End If
            End With
            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub TimerBeepDefault(ByVal TimerInd As Int16)
        Dim PrevExists As Boolean
        Dim rs As DAO.Recordset
        Dim st As String
        Dim ex As Exception

        Try
            ' Existing rows for this timer are deleted first, so the nine defaults below replace
            ' them instead of adding to them. If the table open then reports PrevExists, the timer
            ' is left with no rows.
            st = "DELETE FROM TimerBeepTable WHERE TimerInd = " & TimerInd
            Call DatabaseRout2X.SqlExecute(dbs, st)

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_TIMER_BEEP, PrevExists)
            If PrevExists = True Then Exit Sub

            Call TimerBeepAddItem(rs, TimerInd, 1, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)

            Call TimerBeepAddItem(rs, TimerInd, 2, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)
            Call TimerBeepAddItem(rs, TimerInd, 3, 3000, MAXLEN_FILTER_CAPTION, 500)

            Call TimerBeepAddItem(rs, TimerInd, 4, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)
            Call TimerBeepAddItem(rs, TimerInd, 5, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)

            Call TimerBeepAddItem(rs, TimerInd, 6, 3000, MAXLEN_FILTER_CAPTION, 500)

            Call TimerBeepAddItem(rs, TimerInd, 7, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)
            Call TimerBeepAddItem(rs, TimerInd, 8, 3000, MAXLEN_FILTER_CAPTION, MAXLEN_FILTER_CAPTION)
            Call TimerBeepAddItem(rs, TimerInd, 9, 3000, MAXLEN_FILTER_CAPTION, 0)

            Call DatabaseRout2X.RecordsetClose(rs)
        Catch ex
            Call ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub


End Class
