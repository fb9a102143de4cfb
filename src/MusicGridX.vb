Imports DevExpress.XtraGrid
Imports DevExpress.Data.Filtering

Module MusicGridX
    Public MusicGridInfo As clsGridDataInformation
    Public MusicEditGridInfo As clsGridDataInformation

    Public Sub MusicGridInfoInitialize()
        MusicGridInfo = New clsGridDataInformation

        ' The record-index column is 70 wide in the main grid and 0 wide in the edit grid. Apart
        ' from that, both grids get the same column set.
        MusicGridInfoInitialize2(MusicGridInfo, 70)

        MusicEditGridInfo = New clsGridDataInformation
        MusicGridInfoInitialize2(MusicEditGridInfo, 0)
    End Sub

    Private Sub MusicGridInfoInitialize2(ByRef GridInfo As clsGridDataInformation, ByVal FieldWidthRecordIndex As Integer)
        Try
            With GridInfo
                'WARNING: Fieldname and .ColumnAdd() field header text must be the same as in sub MusicGridDatasetRecordUpdate()

                'FieldName, FieldWidth, FieldNameSubtractFromWidth, Format, ControlStyle, ColumnCaption
                'https://documentation.devexpress.com/WindowsForms/DevExpressXtraEditorsControlsBaseEditStyleControlStylestopic.aspx
                .ColumnAdd("HiddenRecIndex", FieldWidthRecordIndex, -1, "", 193, MusicColHeader("HiddenRecIndex"))
                .ColumnAdd("Title", 200, 14, "", 66, MusicColHeader("Title"))
                .ColumnAdd("Label", 87, -1, "", 66, MusicColHeader("Label"))
                .ColumnAdd("LabelNum", 73, -1, "", 194, MusicColHeader("LabelNum"))
                .ColumnAdd("Rating", 73, 20, "", 2, MusicColHeader("Rating"))
                .ColumnAdd("Rhythm", 77, -1, "", 2, MusicColHeader("Rhythm"))
                .ColumnAdd("Phase", 73, -1, "", 2, MusicColHeader("Phase"))
                .ColumnAdd("Key", 77, -1, "", 2, MusicColHeader("Key"))
                .ColumnAdd("Flags", 97, 17, "", 1024, MusicColHeader("Flags"))
                .ColumnAdd("LoopStartTime", 87, -1, "", 2, MusicColHeader("LoopStartTime"))
                .ColumnAdd("LoopEndTime", 87, -1, "", 2, MusicColHeader("LoopEndTime"))
                .ColumnAdd("Duration", 87, -1, "", 2, MusicColHeader("Duration"))
                .ColumnAdd("Tempo", 87, -1, "##0.0", 2176, MusicColHeader("Tempo"))
                .ColumnAdd("Bpm", 73, -1, "###0.0", 2176, MusicColHeader("Bpm"))
                .ColumnAdd("Filename", 267, 10, "", 2, MusicColHeader("Filename"))
                .ColumnAdd("CueSheet", 267, 21, "", 2, MusicColHeader("CueSheet"))
                .ColumnAdd("Lyrics", 267, 22, "", 2, MusicColHeader("Lyrics"))
                .ColumnAdd("Comments", 267, 5, "", 1024, MusicColHeader("Comments"))
                .ColumnAdd("PreviewText", 60, -1, "", 1024, MusicColHeader("PreviewText"))
                .ColumnAdd("Artist", 133, 1, "", 1024, MusicColHeader("Artist"))
                .ColumnAdd("DateAdded", 100, -1, DateFormatGrid, 4, MusicColHeader("DateAdded"))
                .ColumnAdd("ID", 0, -1, "", 129, MusicColHeader("ID"))
                .ColumnAdd("EffectiveBpm", 110, -1, "###0.0", 2176, MusicColHeader("EffectiveBpm"))
                .ColumnAdd("Markers", 100, -1, "", 2, MusicColHeader("Markers"))
                .ColumnAdd("LastPlayed", 133, 16, DateFormatGrid & "  HH:mm", 4, MusicColHeader("LastPlayed"))
                .ColumnAdd("Pitch", 73, -1, "##0.0", 2176, MusicColHeader("Pitch"))
                .ColumnAdd("Choreographer", 77, -1, "", 2, MusicColHeader("Choreographer"))
                .ColumnAdd("ReleaseDate", 77, -1, DateFormatGrid, 4, MusicColHeader("ReleaseDate"))
                .ColumnAdd("Album", 77, -1, "", 2, MusicColHeader("Album"))
                .ColumnAdd("Track", 77, -1, "", 129, MusicColHeader("Track"))
                .ColumnAdd("VolumePreset", 77, -1, "", 129, MusicColHeader("VolumePreset"))
                .ColumnAdd("BalancePreset", 77, -1, "", 129, MusicColHeader("BalancePreset"))
                .ColumnAdd("OriginalPerformer", 77, -1, "", 1024, MusicColHeader("OriginalPerformer"))
                .ColumnAdd("GrandSquareFlag", 50, -1, "", 2, MusicColHeader("GrandSquareFlag"))
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MusicGridDatasetRecordUpdate(ByVal NewRecordFlag As Boolean, ByRef GridControl As GridControl, ByRef GridDataTable As DataTable, ByRef MusicRec As MusicRecord, ByVal DisplayIndex As Integer)
        Try
            Dim CurRow As DataRow
            'When record is edited, find the record and make necessary changes in the datatable
            If NewRecordFlag Then
                CurRow = GridDataTable.NewRow()
            Else
                ' Rows.Find searches the table's primary key for the ID value. If no row matches,
                ' CurRow is Nothing, the next line throws, and the error goes to ExceptionMessage.
                CurRow = GridDataTable.Rows.Find(MusicRec.UniqueId)
                CurRow.BeginEdit()
            End If
            ' This is the display index passed in by the caller, and it is rewritten on every edit
            ' as well.
            CurRow.Item("HiddenRecIndex") = DisplayIndex
            CurRow.Item("ID") = MusicRec.UniqueId
            CurRow.Item("Title") = MusicRec.Title
            ' A label id of 0 or less means no label and gives an empty cell.
            If MusicRec.LabelId > 0 Then
                CurRow.Item("Label") = MusicLabels.IdToLabelName(MusicRec.LabelId, 4)
            Else
                CurRow.Item("Label") = ""
            End If
            CurRow.Item("LabelNum") = PadLabelNumber(MusicRec.LabelNumber)
            If MusicRec.Rating > 0 Then CurRow.Item("Rating") = RatingToStr(MusicRec.Rating) Else CurRow.Item("Rating") = ""
            If MusicRec.Rhythm > 0 Then CurRow.Item("Rhythm") = RhythmToStr(MusicRec.Rhythm) Else CurRow.Item("Rhythm") = ""
            If MusicRec.Phase > 0 Then CurRow.Item("Phase") = PhaseToStr(MusicRec.Phase) Else CurRow.Item("Phase") = ""
            ' Unlike the other coded fields, any nonzero key is converted, so negative values are
            ' converted too.
            If MusicRec.KeyOf <> 0 Then CurRow.Item("Key") = KeyOfToStr(MusicRec.KeyOf) Else CurRow.Item("Key") = ""
            CurRow.Item("Flags") = MusicFlags.BitValueToStr(MusicRec, 1)
            ' A loop start of 0 seconds leaves the cell empty instead of showing a zero time.
            If MusicRec.LoopStartTimeSec > 0 Then CurRow.Item("LoopStartTime") = TimeInSecToStr(MusicRec.LoopStartTimeSec, 0) Else CurRow.Item("LoopStartTime") = ""
            ' The loop end is shown only when it falls before the track's end; a loop end equal to
            ' the duration leaves the cell empty.
            If MusicRec.LoopEndTimeSec < MusicRec.DurationSec Then CurRow.Item("LoopEndTime") = TimeInSecToStr(MusicRec.LoopEndTimeSec, 0) Else CurRow.Item("LoopEndTime") = ""
            CurRow.Item("Duration") = TimeInSecToStr(MusicRec.DurationSec, 0)
            ' At the unchanged tempo the Tempo cell is empty and the effective BPM equals the
            ' stored BPM.
            If MusicRec.DeltaTempo = 100 Then
                CurRow.Item("Tempo") = DBNull.Value
                If MusicRec.Bpm > 0 Then
                    ' BPM is stored in tenths, so 1285 becomes 128.5.
                    CurRow.Item("EffectiveBpm") = MusicRec.Bpm * 0.1
                Else
                    CurRow.Item("EffectiveBpm") = DBNull.Value
                End If
            Else
                ' DeltaTempo 100 means unchanged tempo, and each step away from it is half a unit;
                ' for example, 104 gives 2.0 and 96 gives -2.0.
                CurRow.Item("Tempo") = 0.5 * CShort(MusicRec.DeltaTempo - 100)
                If MusicRec.Bpm > 0 Then
                    CurRow.Item("EffectiveBpm") = MusicRec.Bpm * PercentTempoFromDeltaTempo(MusicRec.DeltaTempo) * 0.1
                Else
                    CurRow.Item("EffectiveBpm") = DBNull.Value
                End If
            End If
            ' A BPM of 0 or less becomes DBNull, so the numeric column stays empty rather than
            ' showing 0.0.
            If MusicRec.Bpm > 0 Then CurRow.Item("Bpm") = MusicRec.Bpm * 0.1 Else CurRow.Item("Bpm") = DBNull.Value
            ' Pitch is also stored in tenths, so -15 becomes -1.5; a pitch of 0 is left empty.
            If MusicRec.Pitch <> 0 Then CurRow.Item("Pitch") = MusicRec.Pitch * 0.1 Else CurRow.Item("Pitch") = DBNull.Value
            CurRow.Item("Filename") = MusicRec.MusicPathname
            CurRow.Item("CueSheet") = MusicRec.CueSheetPathname
            CurRow.Item("Lyrics") = MusicRec.LyricsPathname
            CurRow.Item("Comments") = MusicRec.Comments
            CurRow.Item("PreviewText") = MusicRec.PreviewText
            ' HTML entities are removed from the artist before display.
            CurRow.Item("Artist") = HtmlEntitiesRemove(MusicRec.Artist)
            ' Dates before the year 1900, including the default Date value, count as unset and are
            ' written as DBNull.
            If MusicRec.DateAdded.Year >= 1900 Then CurRow.Item("DateAdded") = MusicRec.DateAdded Else CurRow.Item("DateAdded") = DBNull.Value
            CurRow.Item("Markers") = MusicMarkersToStr(MusicRec)
            If MusicRec.TimeLastPlayed.Year >= 1900 Then CurRow.Item("LastPlayed") = MusicRec.TimeLastPlayed Else CurRow.Item("LastPlayed") = DBNull.Value
            CurRow.Item("Choreographer") = MusicRec.Choreographer
            If MusicRec.ReleaseDate.Year >= 1900 Then CurRow.Item("ReleaseDate") = MusicRec.ReleaseDate Else CurRow.Item("ReleaseDate") = DBNull.Value
            CurRow.Item("Album") = MusicRec.Album
            If MusicRec.Track > 0 Then CurRow.Item("Track") = MusicRec.Track Else CurRow.Item("Track") = DBNull.Value
            If MusicRec.UseVolumePreset Then CurRow.Item("VolumePreset") = MusicRec.VolumePreset Else CurRow.Item("VolumePreset") = DBNull.Value
            If MusicRec.UseBalancePreset Then CurRow.Item("BalancePreset") = MusicRec.BalancePreset Else CurRow.Item("BalancePreset") = DBNull.Value
            CurRow.Item("OriginalPerformer") = MusicRec.OriginalPerformer
            CurRow.Item("GrandSquareFlag") = BooleanToStrYesOrEmpty(MusicRec.GrandSquareFlag)

            ' A new row joins the table only after every field is filled. An edited row is already
            ' in the table, so its changes are committed by EndEdit.
            If NewRecordFlag Then
                'need to add row for a new record, not needed for an edited record
                GridDataTable.Rows.Add(CurRow)
            Else
                CurRow.EndEdit()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Get the ID if one row is selected.
    'If more than one row is selected, the user is asked whether to use the ID of the focused row.
    '	OptionMask And &H1 = 0: when the user agrees, all other rows are unselected. Otherwise the selection is preserved.
    Public Function MusicGridGetUniqueId(ByRef GridControl As GridControl, ByVal ActionStr As String, ByVal OptionMask As Short) As Integer
        Dim Found As Boolean
        Dim Response As MsgBoxResult
        Dim SelExtraCount As Integer
        Dim Msg As String
        Dim Rec As MusicRecord

        ' The result is -1 when nothing is selected, when the user cancels, or when an exception
        ' is caught.
        MusicGridGetUniqueId = -1
        Try
            If XtraGridNothingIsSelected(GridControl) Then
                MusicGridGetUniqueId = -1
                Exit Function
            End If

            SelExtraCount = XtraGridSelectedCount(GridControl)
            If SelExtraCount = 1 Then
                'Only one row is selected, return its ID
                MusicGridGetUniqueId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl)
            Else
                'Several rows are selected, fetch the ID of the focused row
                MusicGridGetUniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl)
                ' If the focused row yields no id above 0, that value is returned without asking
                ' the user.
                If MusicGridGetUniqueId > 0 Then
                    'Ask the user if only the focused row is to be processed.
                    Rec = Csds2X.MusicDatabase.RecordReadByUniqueId(MusicGridGetUniqueId, Found, 0)
                    Msg = "'" & MusicGetIdStr(Rec) & "'" & vbCrLf & "was the last selected item." & vbCrLf & vbCrLf & ActionStr & " this item?"
                    Response = MyMsgBox2(Msg, vbOKCancel, "Several items selected", MMB2.NONE, 2, 0, 0, "", "", "")
                    If Response = MsgBoxResult.Ok Then
                        'user chose to perform action on the last selected item only, return the value
                        If (OptionMask And &H1) = 0 Then
                            XtraGridSelectNone(GridControl) 'clear all other rows
                            XtraGridSelectByFocusedRow(GridControl) 'reselect the only row. This is needed for the checkbox case.
                        End If
                    Else
                        MusicGridGetUniqueId = -1
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    Public Sub MusicGridViewCueSheet(ByRef GridControl As GridControl)
        Dim UniqueId As Integer

        ' Option 1 leaves the user's selection untouched after the prompt.
        UniqueId = MusicGridGetUniqueId(GridControl, "Show cue sheet for", 1)
        If UniqueId <= 0 Then Exit Sub
        CueSheetsX.CueSheetViewByUniqueId(UniqueId)
    End Sub

    Public Sub MusicGridViewLyrics(ByRef GridControl As GridControl)
        Dim UniqueId As Integer

        UniqueId = MusicGridGetUniqueId(GridControl, "Show lyrics for", 1)
        If UniqueId <= 0 Then Exit Sub
        LyricsViewByUniqueId(UniqueId)
    End Sub

    Public Sub MusicGridShowProperties(ByRef GridControl As GridControl)
        Dim UniqueId As Integer

        UniqueId = MusicGridGetUniqueId(GridControl, "Show properties for", 1)
        MusicPropertiesShowByUniqueId(UniqueId, False)
    End Sub

    Public Sub MusicGridPlay(ByRef GridControl As GridControl)
        Dim UniqueId As Integer

        Try
            ' Option 0 reduces the selection to the focused row when the user confirms.
            UniqueId = MusicGridGetUniqueId(GridControl, "Play", 0)
            If UniqueId <= 0 Then Exit Sub
            MusicPlayViaUniqueId(UniqueId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MusicGridUpdateItemByUniqueId(ByRef GridControl As GridControl, ByRef GridDataTable As DataTable, ByVal UniqueId As Integer, DisplayOrdinal As Integer)
        Dim Found As Boolean
        Dim Rec As MusicRecord
        ' This flag is Static, so it is shared by every call for every grid, not per grid.
        Static MeIpFlag As Boolean

        Try
            Rec = Csds2X.MusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
            ' An id missing from the database returns before the flag is set.
            If Not Found Then
                Exit Sub
            End If

            'Because DoEvents() makes it possible, guard against re-entrancy
            If MeIpFlag Then
                If InIDE() Then
                    MsgBox("MusicGridUpdateItemByUniqueId, MeIpFlag = TRUE", vbExclamation, "NORLENIA Error Message")
                End If
            End If
            ' A second call made through DoEvents spins here until the first call clears the flag.
            While MeIpFlag
                DoEvents()
            End While
            MeIpFlag = True

            ' The grid is disabled while its row is rewritten, so it takes no user input during
            ' the update.
            GridControl.Enabled = False
            ' Only records already shown are updated; a record absent from this grid gets no new
            ' row here.
            If XtraGridContainsUniqueId(GridControl, UniqueId) Then
                MusicGridDatasetRecordUpdate(False, GridControl, GridDataTable, Rec, DisplayOrdinal)
            End If
            GridControl.Enabled = True

            MeIpFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Copies the music files of the selected rows, or of all rows, to a folder chosen by the user.
    Public Sub MusicGridFilesCopyToFolder(ByVal CurForm As System.Windows.Forms.Form, ByRef GridControl As GridControl, ByVal IconMil As Integer, Optional ByVal FieldName As String = "ID")
        Dim DestinationFolder As String
        Dim SelectedRowsOnlyFlag As Boolean
        Dim SelCount As Integer
        Dim Response As MsgBoxResult
        Dim IdAry() As Integer
        Dim MaxAryIndex As Integer

        Try
            If XtraGridNothingIsSelected(GridControl) Then
                MyMsgBoxOk("Nothing selected")
                Exit Sub
            End If

            ' Without multi-select, exactly one row counts as selected.
            If XtraGridMultiSelectEnabledGet(GridControl) Then
                SelCount = XtraGridSelectedCount(GridControl)
            Else
                SelCount = 1
            End If

            Dim fMusicGridCopySelectedOrAll As New frmMusicGridCopySelectedOrAll
            fMusicGridCopySelectedOrAll.IconMil = IconMil
            fMusicGridCopySelectedOrAll.SelCount = SelCount
            fMusicGridCopySelectedOrAll.TotalCount = XtraGridDataRowCount(GridControl)
            ' The dialog opens with "selected rows only" chosen.
            fMusicGridCopySelectedOrAll.SelectedRowsOnlyFlag = True
            fMusicGridCopySelectedOrAll.ShowDialog()
            SelectedRowsOnlyFlag = fMusicGridCopySelectedOrAll.SelectedRowsOnlyFlag
            DestinationFolder = fMusicGridCopySelectedOrAll.DestinationFolder
            Response = fMusicGridCopySelectedOrAll.ReturnValue
            fMusicGridCopySelectedOrAll.Dispose()
            fMusicGridCopySelectedOrAll = Nothing

            ' Only OK starts the copy, and any other return value does nothing.
            Select Case Response
                Case MsgBoxResult.Ok
                    If SelectedRowsOnlyFlag Then
                        IdAry = XtraGridGetSelectedArrayUniqueId(GridControl, FieldName)
                    Else
                        IdAry = XtraGridGetArrayUniqueId(GridControl, 0, FieldName)
                    End If
                    ' This is the last valid index, so an empty array gives -1.
                    MaxAryIndex = IdAry.Length - 1

                    MusicCopyMusicFiles(CurForm, IdAry, MaxAryIndex, DestinationFolder)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MusicGridListen(ByVal PassedForm As System.Windows.Forms.Form, ByRef GridControl As GridControl)
        Dim UniqueId As Integer

        Try
            ' The preview always uses the focused row, with no prompt even when several rows are
            ' selected.
            UniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl)
            MusicTestPlay(PassedForm.Text, UniqueId)
            ' Focus is handed back to the grid after the preview starts.
            SetFocusTo(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Module
