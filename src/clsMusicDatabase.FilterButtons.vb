Imports System.Text '' for StringBuilder
Imports DevExpress.XtraGrid

Partial Friend Class clsMusicDatabase

    ''' <summary>
    ''' Passed as the maximum length to both caption edit dialogs.
    ''' </summary>
    Private Const MAXLEN_FILTER_CAPTION As Integer = 50

    ''' <summary>
    ''' rs must already be open on the timer beep table. Each call adds one row, and errors are
    ''' shown, not rethrown.
    ''' </summary>
    Private Sub TimerBeepAddItem(ByRef rs As dao.Recordset, TimerInd As Int16, Ordinal As Int32, Freq As Int32, Duration As Int32, Pause As Int32)
        Try
            With rs
                .AddNew()
                DatabaseRoutX.RsUpdate_Int16(rs, TIMER_BEEP_TIMER_IND, TimerInd)
                DatabaseRoutX.RsUpdate_Int32(rs, TIMER_BEEP_ORDINAL, Ordinal)
                DatabaseRoutX.RsUpdate_Int32(rs, TIMER_BEEP_FREQ, Freq)
                DatabaseRoutX.RsUpdate_Int32(rs, TIMER_BEEP_DURATION, Duration)
                DatabaseRoutX.RsUpdate_Int32(rs, TIMER_BEEP_PAUSE, Pause)
                .Update()
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Rows for TimerInd are written from index 1 upward in Ordinal order, and index 0 is never
    ''' set. Each array must reach at least the row count. Slots past the last row keep their
    ''' previous values, and with no rows or an open error all three arrays are left unchanged.
    ''' </summary>
    Public Sub TimerBeepGetData(TimerInd As Int16, ByRef Freq() As Int32, ByRef Duration() As Int32, ByRef Pause() As Int32)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String
            Dim intNdx As Int32

            strSql = "SELECT * FROM TimerBeepTable WHERE TimerInd = " & TimerInd & " ORDER BY Ordinal ASC"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    intNdx = 0
                    Do While Not .EOF
                        intNdx = intNdx + 1
                        ' Null fields are read as -1.
                        Freq(intNdx) = DatabaseRoutX.RsGet_Int32OrNegOne(rs, TIMER_BEEP_FREQ)
                        Duration(intNdx) = DatabaseRoutX.RsGet_Int32OrNegOne(rs, TIMER_BEEP_DURATION)
                        Pause(intNdx) = DatabaseRoutX.RsGet_Int32OrNegOne(rs, TIMER_BEEP_PAUSE)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Public Sub GetCollectionOfAlbum(ByRef PassedCollection As Collection)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String

            ' LEN(Album) > 0 drops empty and Null albums, because LEN of Null is Null and the
            ' comparison then fails. The values are appended to the caller's collection without
            ' clearing it.
            strSql = "SELECT DISTINCT(Album) FROM MusicTable WHERE LEN(Album) > 0 ORDER BY Album ASC"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        PassedCollection.Add(.Fields(0).Value)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Public Sub GetCollectionOfArtist(ByRef PassedCollection As Collection)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String

            ' As with albums, empty and Null artists are dropped and results are appended.
            strSql = "SELECT DISTINCT(Artist) FROM MusicTable WHERE LEN(Artist) > 0 ORDER BY Artist ASC"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        PassedCollection.Add(.Fields(0).Value)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Public Sub GetCollectionOfOriginalPerformer(ByRef PassedCollection As Collection)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String

            ' As with albums, empty and Null performers are dropped and results are appended.
            strSql = "SELECT DISTINCT(OriginalPerformer) FROM MusicTable WHERE LEN(OriginalPerformer) > 0 ORDER BY OriginalPerformer ASC"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        PassedCollection.Add(.Fields(0).Value)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Public Sub GetCollectionOfChoreographer(ByRef PassedCollection As Collection)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String

            ' As with albums, empty and Null choreographers are dropped and results are appended.
            strSql = "SELECT DISTINCT(Choreographer) FROM MusicTable WHERE LEN(Choreographer) > 0 ORDER BY Choreographer ASC"
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        PassedCollection.Add(.Fields(0).Value)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Public Sub ShowFileProperties()
        FileRoutX.FileProperties(DatabasePathname)
    End Sub
    ''' <summary>
    ''' The result has an upper bound equal to the record count, with the ids starting at index 1
    ''' and element 0 left at 0. When there are no rows or an error occurs, the result is a single
    ''' element holding 0.
    ''' </summary>
    Public Function GetArrayUniqueIdFromLabelId(LabelId As Integer) As Int32()
        Dim rtnArray(0) As Int32
        Dim blnErr As Boolean
        Dim rs As dao.Recordset
        Dim strSql As String
        Dim intUbound As Int32
        Dim intNdx As Int32

        Try
            strSql = "SELECT UniqueId FROM MusicTable WHERE LabelId = " & LabelId
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Try

            intUbound = rs.RecordCount
            ReDim rtnArray(intUbound)

            With rs
                If intUbound > 0 Then
                    .MoveFirst()
                    intNdx = 0
                    Do While Not .EOF
                        intNdx += 1
                        rtnArray(intNdx) = DatabaseRoutX.RsGet_Int32OrNegOne(rs, MUSIC_UNIQUE_ID)
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return rtnArray

    End Function
    ''' <summary>
    ''' The array must hold indexes 1 to 10, and index 0 is not touched. Every slot is first reset
    ''' to the blank preset, so a button with no row stays blank.
    ''' </summary>
    Private Sub FilterButtonGetAll(ByRef MusicFilterArray() As MusicDatabaseRoutX.MusicFilterRecordNew)
        Try
            Dim FilterButtonId As Integer
            Dim i As Integer
            Dim blnErr As Boolean
            Dim rs As dao.Recordset

            ' The loop bounds 4 to 13 map to buttons 1 to 10.
            For i = 4 To 13
                FilterButtonId = i - 3
                With MusicFilterArray(FilterButtonId)
                    .Caption = ""
                    .FindStr = ""
                    .ColumnFilterStr = ""
                    .SortFieldName = ""
                    .SortOrder = -1
                    .ColorBackground = System.Drawing.SystemColors.Control
                    .ColorForeground = System.Drawing.SystemColors.ControlText
                End With
            Next

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FILTER_BUTTON, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While Not .EOF
                        FilterButtonId = DatabaseRoutX.RsGet_Int32OrNegOne(rs, FILTER_BUTTON_BUTTON_INDEX)
                        ' Rows whose id is missing (read as -1) or outside 1 to 10 are skipped. If
                        ' two rows share an id, the later row read wins.
                        If FilterButtonId >= 1 And FilterButtonId <= 10 Then
                            With MusicFilterArray(FilterButtonId)
                                .Caption = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_CAPTION)
                                .FindStr = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_FIND_STR)
                                .ColumnFilterStr = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_COLUMN_FILTER_STR)
                                .SortFieldName = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_SORT_FIELD_NAME)
                                .SortOrder = DatabaseRoutX.RsGet_Int32OrNegOne(rs, FILTER_BUTTON_SORT_ORDER)
                                .ColorBackground = DatabaseRoutX.RsGet_ColorOrWhite(rs, FILTER_BUTTON_COLOR_BACKGROUND)
                                .ColorForeground = DatabaseRoutX.RsGet_ColorOrBlack(rs, FILTER_BUTTON_COLOR_FOREGROUND)
                            End With
                        End If
                        .MoveNext()
                    Loop
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    Private Sub FilterButtonPutAll(ByRef MusicFilterArray() As MusicDatabaseRoutX.MusicFilterRecordNew)
        Try
            Dim FilterButtonId As Int32
            Dim blnErr As Boolean
            Dim rs As dao.Recordset

            ' The table is emptied before the ten rows are written. If the open below fails, the
            ' table stays empty.
            DatabaseRout2X.TableClearContents(dbs, TABLE_FILTER_BUTTON)

            rs = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FILTER_BUTTON, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                ' Exactly ten rows are written, ids 1 to 10, whatever was stored before.
                For FilterButtonId = 1 To 10
                    .AddNew()
                    DatabaseRoutX.RsUpdate_Int32(rs, FILTER_BUTTON_BUTTON_INDEX, FilterButtonId)
                    With MusicFilterArray(FilterButtonId)
                        DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_CAPTION, .Caption)
                        DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_FIND_STR, .FindStr)
                        DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_COLUMN_FILTER_STR, .ColumnFilterStr)
                        DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_SORT_FIELD_NAME, .SortFieldName)
                        DatabaseRoutX.RsUpdate_Int32(rs, FILTER_BUTTON_SORT_ORDER, .SortOrder)
                        DatabaseRoutX.RsUpdate_Color(rs, FILTER_BUTTON_COLOR_BACKGROUND, .ColorBackground)
                        DatabaseRoutX.RsUpdate_Color(rs, FILTER_BUTTON_COLOR_FOREGROUND, .ColorForeground)
                    End With
                    .Update()
                Next
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' An empty caption marks a button as unused. When no row exists or the read fails, the blank
    ''' preset is returned: empty strings, SortOrder -1 and system colours.
    ''' </summary>
    Public Function FilterButtonNthItemGet(ButtonIndex As Integer) As MusicDatabaseRoutX.MusicFilterRecordNew
        Dim FilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
        Dim blnErr As Boolean
        Dim rs As dao.Recordset
        Dim strSql As String

        FilterRec = New MusicDatabaseRoutX.MusicFilterRecordNew()
        With FilterRec
            .Caption = ""
            .FindStr = ""
            .ColumnFilterStr = ""
            .SortFieldName = ""
            .SortOrder = -1
            .ColorBackground = System.Drawing.SystemColors.Control
            .ColorForeground = System.Drawing.SystemColors.ControlText
        End With

        Try
            strSql = "SELECT * FROM FilterButtonTable WHERE FilterButtonId = " & ButtonIndex
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Try

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    FilterRec.Caption = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_CAPTION)
                    FilterRec.FindStr = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_FIND_STR)
                    FilterRec.ColumnFilterStr = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_COLUMN_FILTER_STR)
                    FilterRec.SortFieldName = DatabaseRoutX.RsGet_TextOrEmpty(rs, FILTER_BUTTON_SORT_FIELD_NAME)
                    FilterRec.SortOrder = DatabaseRoutX.RsGet_Int32OrNegOne(rs, FILTER_BUTTON_SORT_ORDER)
                    FilterRec.ColorBackground = DatabaseRoutX.RsGet_ColorOrWhite(rs, FILTER_BUTTON_COLOR_BACKGROUND)
                    FilterRec.ColorForeground = DatabaseRoutX.RsGet_ColorOrBlack(rs, FILTER_BUTTON_COLOR_FOREGROUND)
                End If
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return FilterRec

    End Function
    ''' <summary>
    ''' Edits the button's row if one exists, otherwise adds it with its id. Only the first matching
    ''' row is edited.
    ''' </summary>
    Public Sub FilterButtonNthItemPut(ButtonIndex As Integer, ByRef FilterRec As MusicDatabaseRoutX.MusicFilterRecordNew)
        Try
            Dim blnErr As Boolean
            Dim rs As dao.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM FilterButtonTable WHERE FilterButtonId = " & ButtonIndex
            rs = DatabaseRout2X.RecordsetOpenSql(dbs, strSql, blnErr, 0)
            If blnErr Then Exit Sub

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    .Edit()
                Else
                    .AddNew()
                    DatabaseRoutX.RsUpdate_Int32(rs, FILTER_BUTTON_BUTTON_INDEX, ButtonIndex)
                End If
                DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_CAPTION, FilterRec.Caption)
                DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_FIND_STR, FilterRec.FindStr)
                DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_COLUMN_FILTER_STR, FilterRec.ColumnFilterStr)
                DatabaseRoutX.RsUpdate_Text(rs, FILTER_BUTTON_SORT_FIELD_NAME, FilterRec.SortFieldName)
                DatabaseRoutX.RsUpdate_Int32(rs, FILTER_BUTTON_SORT_ORDER, FilterRec.SortOrder)
                DatabaseRoutX.RsUpdate_Color(rs, FILTER_BUTTON_COLOR_BACKGROUND, FilterRec.ColorBackground)
                DatabaseRoutX.RsUpdate_Color(rs, FILTER_BUTTON_COLOR_FOREGROUND, FilterRec.ColorForeground)
                .Update()
            End With

            DatabaseRout2X.RecordsetClose(rs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "") : Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' A mask with bit 1 clear asks first, and a mask with bit 1 set clears at once. Clearing
    ''' writes the blank preset rather than deleting the row, so the button's row remains.
    ''' </summary>
    Public Sub FilterButtonClear(ButtonIndex As Integer, OptionMask As Int16)
        Try
            Const FILTER_OPTION_ASK_BEFORE_CLEARING As Int16 = 1 '' this option is used for menu "clear filter", does not ask before deleting

            Dim FilterRec As New MusicDatabaseRoutX.MusicFilterRecordNew
            Dim strQue As String
            Dim wb As MsgBoxResult
            Dim strInfo As String

            If (OptionMask And FILTER_OPTION_ASK_BEFORE_CLEARING) = 0 Then
                FilterRec = FilterButtonNthItemGet(ButtonIndex)
                strInfo = FilterButtonInfoFromFilterRec(FilterRec)
                strQue = "Clear F" & ButtonIndex & " filter ?" & vbCrLf & vbCrLf & strInfo
                wb = MyMsgBox2X.MyMsgBox2(strQue, vbYesNo Or vbQuestion Or vbDefaultButton2, "Confirm Clear Filter", MyMsgBox2X.MMB2.MUSIC, 514, 0, 0, "", "", "")
                If wb <> vbYes Then Exit Sub
            End If
            With FilterRec
                .Caption = ""
                .FindStr = ""
                .ColumnFilterStr = ""
                .SortFieldName = ""
                .SortOrder = -1
                .ColorBackground = System.Drawing.SystemColors.Control
                .ColorForeground = System.Drawing.SystemColors.ControlText
            End With
            FilterButtonNthItemPut(ButtonIndex, FilterRec)

            MeAfterFilterButtonChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FilterButtonApply(ByRef GridControl As GridControl, ByRef lblFilter As Windows.Forms.Label, ButtonIndex As Integer, ByRef SuccessFlag As Boolean)
        Dim FilterRec As MusicDatabaseRoutX.MusicFilterRecordNew

        SuccessFlag = False

        Try
            FilterRec = FilterButtonNthItemGet(ButtonIndex)
            ' An unused button changes nothing on the grid or the label, and SuccessFlag stays
            ' False.
            If FilterRec.Caption.Length <= 0 Then Exit Sub
            With FilterRec
                ' The stored integer is cast directly to XtraGridSort, so stored values must match
                ' that enum.
                XtraGridRout1X.XtraGridFilterPut(GridControl, .FindStr, .ColumnFilterStr, .SortFieldName, CType(.SortOrder, XtraGridRout1X.XtraGridSort), True)
            End With
            With lblFilter
                .Text = FilterRec.Caption
                .Visible = True
            End With

            SuccessFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FilterButtonSetToGridFilter(ByRef GridControl As GridControl, ButtonIndex As Integer, ByRef SuccessFlag As Boolean)
        Try
            Dim strNew As String
            Dim NewFilterString As String
            Dim NewFindString As String
            Dim strQue As String
            Dim strCaption As String
            Dim wb As MsgBoxResult
            Dim SortOrder As Int32
            Dim SortFieldName As String

            SuccessFlag = False ' initialize errced return value

            NewFindString = ""
            NewFilterString = ""
            SortFieldName = ""
            ' SortOrder is still 0 here, so 0 is the starting value handed to XtraGridFilterGet.
            ' The enum it returns is then copied back into SortOrder.
            Dim SortOrderEnum As XtraGridRout1X.XtraGridSort = CType(SortOrder, XtraGridRout1X.XtraGridSort)
            XtraGridRout1X.XtraGridFilterGet(GridControl, NewFindString, NewFilterString, SortFieldName, SortOrderEnum)
            SortOrder = CInt(SortOrderEnum)
            Dim FilterRec As New MusicDatabaseRoutX.MusicFilterRecordNew
            With FilterRec
                .Caption = ""
                .FindStr = NewFindString
                .ColumnFilterStr = NewFilterString
                .SortFieldName = SortFieldName
                .SortOrder = SortOrder
            End With

            Dim OldFilter As MusicDatabaseRoutX.MusicFilterRecordNew
            OldFilter = FilterButtonNthItemGet(ButtonIndex)
            ' Confirmation is asked only when the button is in use, meaning it has a non-empty
            ' caption. A free button is overwritten without asking.
            If OldFilter.Caption.Length > 0 Then
                strQue = "Replace F" & ButtonIndex & " filter ?" & vbCrLf & vbCrLf & "OLD:" & vbCrLf & FilterButtonInfoFromFilterRec(OldFilter) & vbCrLf & vbCrLf & "NEW:" & vbCrLf & FilterButtonInfoFromFilterRec(FilterRec)
                wb = MyMsgBox2X.MyMsgBox2(strQue, vbYesNo Or vbQuestion Or vbDefaultButton2, "Confirm Replace Filter", MyMsgBox2X.MMB2.MUSIC, 514, 0, 0, "", "", "")
                If wb <> vbYes Then Exit Sub
            End If
            ' The new find, filter and sort replace the old ones, but the button keeps its
            ' colours.
            With FilterRec
                .ColorBackground = OldFilter.ColorBackground
                .ColorForeground = OldFilter.ColorForeground
            End With

            strNew = FilterButtonInfoFromFilterRec(FilterRec)
            strCaption = OldFilter.Caption
            ' An unused button suggests "<no caption>" so the edit box does not open empty.
            If strCaption.Length <= 0 Then
                strCaption = "<no caption>"
            End If
            EditTextX.EditTextOwner(Windows.Forms.Form.ActiveForm, "Edit caption for filter F" & ButtonIndex, strNew, strCaption, MAXLEN_FILTER_CAPTION, SuccessFlag, EditTextX.EnumEditTextIconIndex.PENCIL, "", 16398)
            ' Cancelling the caption edit saves nothing and leaves SuccessFlag False, even after
            ' the replace was confirmed.
            If Not SuccessFlag Then Exit Sub
            FilterRec.Caption = strCaption

            FilterButtonNthItemPut(ButtonIndex, FilterRec)

            MeAfterFilterButtonChange()
            SuccessFlag = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FilterButtonEditCaption(ButtonIndex As Integer)
        Dim MusicFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
        Dim strInfo As String
        Dim strCaption As String
        Dim blnSuccessFlag As Boolean

        Try
            MusicFilterRec = FilterButtonNthItemGet(ButtonIndex)
            strInfo = FilterButtonInfoFromFilterRec(MusicFilterRec)
            strCaption = MusicFilterRec.Caption
            EditTextX.EditText("Edit caption for filter F" & ButtonIndex, strInfo, strCaption, MAXLEN_FILTER_CAPTION, blnSuccessFlag, EditTextX.EnumEditTextIconIndex.PENCIL, "", 14)
            If Not blnSuccessFlag Then Exit Sub
            ' An empty caption is saved as entered, and the button then counts as unused for
            ' FilterButtonApply even though its find, filter and sort remain.
            MusicFilterRec.Caption = strCaption
            FilterButtonNthItemPut(ButtonIndex, MusicFilterRec)
            MeAfterFilterButtonChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FilterButtonEditColor(ButtonIndex As Integer, OptionInd As Integer)
        Const COLOR_STANDARD_BACKGROUND As Integer = 1
        Const COLOR_STANDARD_FOREGROUND As Integer = 2
        Const COLOR_STANDARD_BOTH_COLORS As Integer = 3

        Try
            Dim MusicFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
            Dim ColorVar As Color

            MusicFilterRec = FilterButtonNthItemGet(ButtonIndex)
            ' Any OptionInd other than 1 to 3 rewrites the record unchanged. Option 3 resets both
            ' colours to the system defaults without opening a dialog.
            Select Case OptionInd
                Case COLOR_STANDARD_BACKGROUND
                    ColorVar = MusicFilterRec.ColorBackground
                    ColorDialogX.ColorDialog(ColorVar, True)
                    MusicFilterRec.ColorBackground = ColorVar
                Case COLOR_STANDARD_FOREGROUND
                    ColorVar = MusicFilterRec.ColorForeground
                    ColorDialogX.ColorDialog(ColorVar, True)
                    MusicFilterRec.ColorForeground = ColorVar
                Case COLOR_STANDARD_BOTH_COLORS
                    MusicFilterRec.ColorBackground = System.Drawing.SystemColors.Control
                    MusicFilterRec.ColorForeground = System.Drawing.SystemColors.ControlText
            End Select
            FilterButtonNthItemPut(ButtonIndex, MusicFilterRec)
            MeAfterFilterButtonChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FilterButtonSortByTitle(ButtonIndex As Integer)
        Try
            Dim MusicFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
            MusicFilterRec = FilterButtonNthItemGet(ButtonIndex)
            MusicFilterRec.SortFieldName = MUSIC_TITLE
            ' Sort order 1 is what FilterButtonInfoFromFilterRec shows as ascending. The caption
            ' is left as it was, so an unused button stays unused.
            MusicFilterRec.SortOrder = 1
            FilterButtonNthItemPut(ButtonIndex, MusicFilterRec)
            MeAfterFilterButtonChange()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the text shown in the confirm and caption dialogs. Find text, sort 1, FindStr
    ''' "waltz", ColumnFilterStr "[Artist]='A'", SortFieldName "Title" and SortOrder 1 give three
    ''' lines: "Find Text  --&gt;  waltz", then eight spaces and "Filter  --&gt;  [Artist]='A'",
    ''' then "Sort by  --&gt;  Title, ascending".
    ''' </summary>
    Private Function FilterButtonInfoFromFilterRec(ByRef FilterRec As MusicDatabaseRoutX.MusicFilterRecordNew) As String
        Dim rtn As New StringBuilder()

        Try
            If FilterRec.FindStr.Length > 0 Then
                rtn.Append("Find Text  -->  " & FilterRec.FindStr)
            End If

            If FilterRec.ColumnFilterStr.Length > 0 Then
                ' The line break and indent are added only when a find line already precedes this
                ' one. A filter with no find text starts at column 0.
                If rtn.Length > 0 Then rtn.AppendLine()
                If rtn.Length > 0 Then rtn.Append(FILTER_SPACING)
                rtn.Append("Filter  -->  " & FilterRec.ColumnFilterStr)
            End If

            ' The sort line is always present, even when nothing else is set.
            If rtn.Length > 0 Then rtn.AppendLine()
            rtn.Append("Sort by  -->  ")
            If FilterRec.SortFieldName.Length <= 0 Then
                rtn.Append("NOT SPECIFIED")
            Else
                rtn.Append(FilterRec.SortFieldName)
            End If

            ' Only 1 and 2 add a direction. The blank value -1, or any other value, adds nothing.
            Select Case FilterRec.SortOrder
                Case 1 : rtn.Append(", ascending")
                Case 2 : rtn.Append(", descending")
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return rtn.ToString()

    End Function
    ''' <summary>
    ''' ButtonIndex must be 1 to 10. The list then holds exactly the nine other buttons in Ary(1) to
    ''' Ary(9), and Ary(0) stays unused. Any other value adds a tenth entry past Ary's upper bound
    ''' of 9, and the handler below ends the swap before anything is written.
    ''' </summary>
    Public Sub FilterButtonSwap(ButtonIndex As Integer)
        Dim intNdx As Integer
        Dim blnSuccess As Boolean
        Dim strSelected As String = String.Empty
        Dim strSpaces As String = " "
        Dim Ary(9) As String
        Dim intUb As Integer
        Dim MusicFilter1 As MusicDatabaseRoutX.MusicFilterRecordNew
        Dim MusicFilter2 As MusicDatabaseRoutX.MusicFilterRecordNew
        Dim i As Integer

        Try
            intUb = 0
            For i = 4 To 13
                intNdx = i - 3
                ' The space after the colon is dropped from 10 on, so "1: F1" and "10:F10" start
                ' their F labels in the same column.
                If intNdx >= 10 Then
                    strSpaces = ""
                End If
                If intNdx <> ButtonIndex Then
                    intUb = intUb + 1
                    Ary(intUb) = intNdx.ToString() & ":" & strSpaces & "F" & intNdx.ToString()
                End If
            Next i

            CollectionSelectRoutX.CollectionSelectItemFromStringArray("Select button to swap with F" & ButtonIndex, Ary, 1, 9, "Button", strSelected, blnSuccess, MyMsgBox2X.MMB2.FIND_RECORD, 67, 0, "")
            If Not blnSuccess Then Exit Sub
            ' The number before the colon in the chosen label is the button to swap with. For
            ' example, "7: F7" gives 7.
            intUb = NetMisc.ValInt32(strSelected)

            ' Both presets are read before either is written, so the second write does not pick up
            ' the first. An unused button swaps as a blank record, and the other button becomes
            ' unused.
            MusicFilter1 = FilterButtonNthItemGet(ButtonIndex)
            MusicFilter2 = FilterButtonNthItemGet(intUb)
            FilterButtonNthItemPut(ButtonIndex, MusicFilter2)
            FilterButtonNthItemPut(intUb, MusicFilter1)

            MeAfterFilterButtonChange()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only forms whose loaded flag is set are resized, so a form that is not open is never created
    ''' here.
    ''' </summary>
    Private Sub MeAfterFilterButtonChange()
        Try
            If Csds2X.MusicLoadFromDbLoadedFlag Then
                Csds2X.FormMusicLoadFromDb.MeResize()
            End If
            If Csds2X.MusicQuickListLoadedFlag Then
                Csds2X.FormMusicQuickList.MeResize()
            End If
            If Csds2X.MusicEditDbLoadedFlag Then
                Csds2X.FormMusicEditDb.MeResize()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
