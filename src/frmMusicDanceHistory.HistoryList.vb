''' <summary>
''' The music played at one dance (DanceName): the music history of the dance file, most
''' recent first, with the commands to load and listen.
''' </summary>
Partial Public Class frmMusicDanceHistory

    ''' <summary>
    ''' Runs with FormLoadIpFlag set, so MeAfterNavigate returns early on grid events raised during
    ''' setup. The columns and GridDataTable must exist before ChangeDance fills the table.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FormLoadIpFlag = True
            SetPictureRout.FormSetIcon(Me, 44)
            MusicControl1.Initialize()
            NowPlayingControl1.Visible = False
            InProgressControl1.ViaFormLoad()
            panelCheckboxes.BackColor = Color.Transparent
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                ' The Music ID and ID columns get width 0 and carry keys only. ID holds the
                ' history entry of each play, and Music ID holds the music record that play refers
                ' to.
                .ColumnAdd(FIELDNAME_PLAYED, 133, -1, CSDS1.DateFormatGrid & "  HH:mm", 4, "Played")
                .ColumnAdd(FIELDNAME_TITLE, 220, 14, "", 66, "Title")
                .ColumnAdd(FIELDNAME_LABEL, 87, -1, "", 66, "Label")
                .ColumnAdd(FIELDNAME_LABEL_NUMBER, 73, -1, "", 194, "Label #")
                .ColumnAdd(FIELDNAME_RATING, 73, -1, "", 2, "Rating")
                .ColumnAdd(FIELDNAME_FLAGS, 97, -1, "", 1024, "Genre Flags")
                .ColumnAdd(FIELDNAME_MUSIC_UNIQUE_ID, 0, -1, "", 129, "Music ID")
                .ColumnAdd(FIELDNAME_UNIQUE_ID, 0, -1, "", 129, "ID")
            End With
            XtraGridInitGridView(GridControl1, GRID_SAVE, 70, 3)
            ' The key column is the play's history ID, so one song played twice gives two rows
            ' with different keys.
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUE_ID)
            CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, RegistryX.RegistryReadBoolean(CLOSE_WHEN_LOADED, False))
            MusicDanceHistoryLoadedFlag = True
            ' Cleared before ChangeDance, so the MeAfterNavigate call at the end of LoadData
            ' updates the current item panel and the Load button.
            FormLoadIpFlag = False
            ' A Nothing DanceName becomes an empty string before it reaches the caption and the
            ' history read.
            ChangeDance(If(DanceName, ""))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Repeated after the Catch, so an exception above cannot leave the flag set and block
        ' MeAfterNavigate from then on.
        FormLoadIpFlag = False
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saved under the same keys that Me_Load and the grid init read back: CLOSE_WHEN_LOADED
        ' and GRID_SAVE.
        RegistryX.RegistryWriteBoolean(CLOSE_WHEN_LOADED, CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded))
        XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
        MusicDanceHistoryLoadedFlag = False
        MusicX.MusicUnloadForm()
    End Sub

    Public Sub ChangeDance(ByVal NewDanceName As String)
        DanceName = NewDanceName
        Me.Text = "Music Played at Dance - " & DanceName
        ' The -1 makes LoadData try to refocus the row that was focused before the change.
        LoadData(-1, 0)
    End Sub

    ''' <summary>
    ''' Fills the grid with the plays at DanceName. SelectId -1 keeps the focused row.
    ''' </summary>
    Public Sub LoadData(ByVal SelectId As Integer, ByVal OptionMask As Short)
        ' Does nothing while a load is running, or before Me_Load has built GridDataTable.
        If LoadDataIpFlag OrElse GridDataTable Is Nothing Then Exit Sub
        LoadDataIpFlag = True
        Try
            ' A negative SelectId is replaced by the play ID of the focused row.
            If SelectId < 0 Then SelectId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            ' Plays is read from index 1, and slot 0 is skipped. An array of length 0 or 1 leaves
            ' the grid empty.
            Dim Plays() As DanceInfoRout.DanceMusicItem = DanceInfoRout.DanceMusicHistoryRead(DanceName)
            For I As Integer = 1 To Plays.Length - 1
                Dim Found As Boolean
                ' When the music record no longer exists, Found is False. The row then keeps only
                ' its IDs and play time, and the other cells stay empty.
                Dim M As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(Plays(I).MusicId, Found, 64)
                Dim Row As DataRow = GridDataTable.NewRow
                Row(FIELDNAME_UNIQUE_ID) = Plays(I).MusicHistoryId
                Row(FIELDNAME_MUSIC_UNIQUE_ID) = Plays(I).MusicId
                Row(FIELDNAME_PLAYED) = Plays(I).TimePlayed
                If Found Then
                    Row(FIELDNAME_TITLE) = M.Title
                    Row(FIELDNAME_LABEL) = MusicLabels.IdToLabelName(M.LabelId, 4)
                    Row(FIELDNAME_LABEL_NUMBER) = MusicX.PadLabelNumber(M.LabelNumber)
                    Row(FIELDNAME_RATING) = PhaseRatingRhythmX.RatingToFancyStr(M.Rating, 6)
                    Row(FIELDNAME_FLAGS) = MusicFlags.BitValueToStr(M, 0)
                End If
                GridDataTable.Rows.Add(Row)
            Next
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' Sorting by play time here, whatever order the history was read in, puts the most
            ' recent play at the top.
            XtraGridSortByColumn(GridControl1, FIELDNAME_PLAYED, XtraGridRout1X.XtraGridSort.Descending, True)
            If SelectId > 0 Then XtraGridSetRowFocusByUniqueId(GridControl1, SelectId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Cleared before MeAfterNavigate, which returns early while the flag is set.
        LoadDataIpFlag = False
        MeAfterNavigate()
    End Sub

    ''' <summary>
    ''' A music record changed: the rows of its plays are shown again.
    ''' </summary>
    Public Sub UpdateAllForMusicUniqueId(ByVal MusicUniqueId As Integer)
        ' The ID is not used. The whole history is read again, so every row is refreshed, not only
        ' the rows of that music.
        LoadData(-1, 0)
    End Sub

    Private Function MeFocusedMusicId() As Integer
        ' Returns the music record ID, not the play ID, taken from the first selected row. Load,
        ' Listen, Queue and Edit all act on it.
        Return XtraGridRout1X.XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID)
    End Function

    Private Sub MeAfterNavigate()
        If LoadDataIpFlag OrElse FormLoadIpFlag Then Exit Sub
        Dim Found As Boolean
        Dim Id As Integer = MeFocusedMusicId()
        Dim Rec As DatabaseCsdsX.MusicRecord
        ' With no focused music, or a record that no longer exists, Found stays False and a
        ' freshly initialized empty record is shown instead.
        If Id > 0 Then Rec = MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        If Not Found Then
            Rec = New DatabaseCsdsX.MusicRecord
            Rec.Initialize()
        End If
        MusicPanel.MusicPanelCurrentItemUpdate(Me, GridControl1, Rec)
        ' Load is offered only for an existing record, and never while the music edit database is
        ' active.
        cmdLoad.Enabled = Found AndAlso Not CSDS1.MusicEditDatabaseIsActiveFlag
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        MeAfterNavigate()
    End Sub

    Public Sub PositionNowPlaying()
        With MusicControl1
            ' Centers NowPlayingControl1 under MusicControl1, never closer than 16 to the left
            ' edge. Example: Left 100, Width 300 and a control 200 wide give 100 + (300 - 200) \ 2
            ' = 150. Only the location is applied, so the zero sizes are ignored.
            NowPlayingControl1.SetBounds(Math.Max(16, .Left + (.Width - NowPlayingControl1.Width) \ 2), .Top + .Height, 0, 0, BoundsSpecified.Location)
        End With
    End Sub

    ''' <summary>
    ''' Also handles a double click on the grid, which loads the focused music the same way.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click, GridControl1.DoubleClick
        Dim Id As Integer = MeFocusedMusicId()
        If Id <= 0 OrElse Not MusicDatabase.UniqueIdIsValid(Id) Then Exit Sub
        Dim Cancel As Boolean
        ' A Cancel returned here stops the load before the window is closed.
        MusicX.MusicUpdateModifiedParameters(Cancel)
        If Cancel Then Exit Sub
        ' When the checkbox is set, the window closes before the music loads.
        If CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded) Then Me.Close()
        MusicX.MusicLoadFromUniqueId(Id, 128)
    End Sub

    Private Sub cmdListen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        Dim Id As Integer = MeFocusedMusicId()
        If Id > 0 Then MusicX.MusicTestPlay(Me.Text, Id)
    End Sub

    Private Sub cmdAddToQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddToQueue.Click
        Dim Ok As Boolean
        Dim Id As Integer = MeFocusedMusicId()
        If Id > 0 Then MusicQueue.AddItem(Id, Ok, 0)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
