''' <summary>
''' The music database editor works on a copy of the music database (EditMusicDatabase, file
''' MUSIC_TEMP.MDB): MeOpen makes the copy, SaveChanges puts it in place of the real one.
''' This piece opens and closes the editor, fills the grid and writes single fields.
''' </summary>
Partial Friend Class frmMusicEditDb

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to the menu item's events.
    ''' </summary>
    Friend WithEvents ToolsImportTakeuchi As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Set by ExitRoutine when the editor may close.
    ''' </summary>
    Private OkayToCloseFlag As Boolean

    ''' <summary>
    ''' MusicEditDatabaseLoadIpFlag stays set for the whole load and is cleared after the Try block,
    ''' so an exception during the load cannot leave it set.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CSDS1.MusicEditDatabaseLoadIpFlag = True
        Try
            MeClassRefresh = New clsRefresh
            ' The edit copy's path must be set before MeOpen, which copies the music database to
            ' it.
            EditDatabasePathname = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "MUSIC_TEMP.MDB")
            Dim ConvertFlag As Boolean
            MeOpen(ConvertFlag)
            XtraGridInitGridView(GridControl1, GRID_SAVE, XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_MULTI_SELECT, 0)
            ' The grid's data table has to exist before LoadData, which exits while GridDataTable
            ' is Nothing.
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MusicEditGridInfo, MainX.GifImageList, "ID")
            ToolbarInitialize()
            ' The editor's music controls (declared without the designer): Play plays the focused item.
            MusicControl1 = New MusicControl
            Me.Controls.Add(MusicControl1)
            MusicControl1.Initialize()
            AddHandler MusicControl1.Play, AddressOf MePlay
            ' MusicEditDbLoadedFlag is set only after MusicControl1 exists, because Me_Resize
            ' calls MeResize only when the flag is set and MeResize uses MusicControl1's size.
            MusicEditDbLoadedFlag = True
            CSDS1.MusicEditDatabaseIsActiveFlag = True
            ' A fresh copy starts with no unsaved changes, so saving is disabled until something
            ' is edited.
            SetChangesMadeFlag(False)
            mnuFileSaveChanges.Enabled = False
            LoadData()
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        CSDS1.MusicEditDatabaseLoadIpFlag = False
        ' Runs even when the load failed, so the view shows the focused row, if there is one.
        AfterNavigate()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The close is cancelled unless OkayToCloseFlag is true after ExitRoutine. Once the flag
        ' is set, for example by MeClose with option 1, later close attempts pass straight
        ' through.
        If OkayToCloseFlag Then Exit Sub
        ExitRoutine(OkayToCloseFlag)
        e.Cancel = Not OkayToCloseFlag
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' These flags tell the rest of the program that the editor is gone.
        MusicEditDbLoadedFlag = False
        CSDS1.MusicEditDatabaseIsActiveFlag = False
        MusicX.MusicUpdateNowPlaying(14, 1)
    End Sub

    ''' <summary>
    ''' Copies the music database to the edit copy and opens the copy.
    ''' </summary>
    Private Sub MeOpen(ByRef ConvertFlag As Boolean)
        ConvertFlag = False
        Try
            ' Any earlier edit copy is released before its file is overwritten by the copy and
            ' opened again.
            EditMusicDatabase.MyDispose()
            MusicDatabase.DatabaseCopy(EditDatabasePathname)
            EditMusicDatabase.Init(False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the edit copy. OptionMask 1: the editor is being left (the copy is no longer
    ''' needed and is deleted).
    ''' </summary>
    Private Sub MeClose(ByVal OptionMask As Short)
        Try
            EditMusicDatabase.MyDispose()
            ' OkayToCloseFlag is set only after the copy has been disposed and the file delete
            ' called, so an exception before that point leaves the form unable to close through
            ' this path.
            If (OptionMask And 1) <> 0 Then
                FileRoutX.FileDelete(EditDatabasePathname, 9)
                OkayToCloseFlag = True
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeEnable(ByVal EnableFlag As Boolean)
        ' Every MeEnable(False) pushes a busy pointer, and MeEnable(True) pops one, so calls must
        ' be paired, as MeDatabaseImport does on both its success and failure paths.
        MainMenu1.Enabled = EnableFlag
        Toolbar1.Enabled = EnableFlag
        GridControl1.Enabled = EnableFlag
        panelFilterButton.Enabled = EnableFlag
        If EnableFlag Then MousePointerX.MousePop(Me) Else MousePointerX.MousePush(Me, True)
    End Sub

    ''' <summary>
    ''' Fills the grid with every record of the edit copy, less those removed from the grid;
    ''' the focused item stays focused.
    ''' </summary>
    Public Sub LoadData()
        ' LoadDataIpFlag blocks a nested reload. The flag is cleared after the Try block, so an
        ' exception cannot lock later reloads out.
        If LoadDataIpFlag OrElse GridDataTable Is Nothing Then Exit Sub
        LoadDataIpFlag = True
        Try
            ' The focused row's id is taken before the grid is emptied, so the same item can be
            ' focused again afterwards.
            Dim FocusId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            Dim Rs As DAO.Recordset = EditMusicDatabase.ScanBegin(0, False)
            Dim N As Integer = 0
            Do While Not Rs.EOF
                Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordsetRead(Rs, 0)
                ' RemovedIdArray is searched from index 1 up to RemovedIdCount, and a result of 0
                ' or less means the id was not removed. N counts only the rows actually shown and
                ' is passed as each row's number.
                If RemovedIdArray Is Nothing OrElse ArraySearchX.IndexOfValueInInt32Array(Rec.UniqueId, RemovedIdArray, 1, RemovedIdCount) <= 0 Then
                    N += 1
                    MusicGridDatasetRecordUpdate(True, GridControl1, GridDataTable, Rec, N)
                End If
                Rs.MoveNext()
            Loop
            EditMusicDatabase.ScanEnd(Rs)
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' Focus is restored only when a row had focus before the reload.
            If FocusId > 0 Then XtraGridSetRowFocusByUniqueId(GridControl1, FocusId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        LoadDataIpFlag = False
    End Sub

    ''' <summary>
    ''' Shows the focused item below the grid.
    ''' </summary>
    Private Sub RowFocus()
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
        ' A unique id of 0 or less means no row is focused, so every label is blanked instead of
        ' showing a previous item.
        If Rec.UniqueId <= 0 Then
            lblCurrentItem.Text = ""
            lblCurrentLabelAndRec.Text = ""
            lblArtist.Text = ""
            lblCurrentComments.Text = ""
            lblUniqueId.Text = ""
            Exit Sub
        End If
        lblCurrentItem.Text = Rec.Title
        lblCurrentLabelAndRec.Text = MusicX.MusicSoundLabelNumberFromMusicRec(Rec)
        lblArtist.Text = Rec.Artist
        lblCurrentComments.Text = Rec.Comments
        lblUniqueId.Text = "ID " & Rec.UniqueId
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        MePlay()
    End Sub

    ''' <summary>
    ''' Writes one field of a record in the edit copy (field names of the music grid) and shows
    ''' it in the grid. OptionMask 1: the grid row is not redrawn (during a scan).
    ''' </summary>
    Public Sub UpdateField(ByVal UniqueId As Integer, ByVal FieldName As String, ByVal Value As String, ByVal OptionMask As Integer)
        Try
            Dim Found As Boolean
            Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
            ' An id that is not in the edit copy is ignored: nothing is written and the change
            ' flag is left as it was.
            If Found = False Then Exit Sub
            Select Case FieldName
                Case "Filename" : Rec.MusicPathname = Value
                Case "CueSheet" : Rec.CueSheetPathname = Value
                Case "Lyrics" : Rec.LyricsPathname = Value
                Case "Comments" : Rec.Comments = Value
                Case "PreviewText" : Rec.PreviewText = Value
                Case "Title" : Rec.Title = Value
                Case "Artist" : Rec.Artist = Value
                Case "Flags"
                    ' The flag array is emptied first, so the abbreviation list replaces the
                    ' item's flags instead of adding to them.
                    ReDim Rec.FlagMask(clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX)
                    Dim ErrStr As String = ""
                    MusicFlags.MusicRecSetFlagsByAbbreviationList(Rec, Value, ErrStr)
                ' Val turns non-numeric text into 0. CDate on the next line throws on text that is
                ' not a date, and the Catch reports it.
                Case "Rating" : Rec.Rating = CShort(Val(Value))
                Case "DateAdded" : Rec.DateAdded = CDate(Value)
                ' The grid shows tempo as a percentage: "105" becomes 1.05 before it is converted
                ' to the stored tempo.
                Case "Tempo" : Rec.DeltaTempo = MusicX.MpSoundRateToTempo(CSng(Val(Value)) / 100)
                ' Pitch is stored in tenths: "1.5" becomes 15, and "-0.25" is rounded to -2.
                Case "Pitch" : Rec.Pitch = CShort(Math.Round(Val(Value) * 10))
                ' Balance is stored about a centre of 50. "Left 20" reads the number after the
                ' 4-letter word, giving 50 - 20 = 30; "Right 20" reads after the 5-letter word,
                ' giving 70; any other text gives 50.
                Case "BalancePreset" : Rec.BalancePreset = CShort(If(Value.StartsWith("Left"), 50 - Val(Mid(Value, 5)), If(Value.StartsWith("Right"), 50 + Val(Mid(Value, 6)), 50)))
                ' A field name that is not listed writes nothing and does not mark the copy as
                ' changed.
                Case Else : Exit Sub
            End Select
            EditMusicDatabase.RecordWriteByUniqueId(Rec, 0)
            SetChangesMadeFlag(True)
            ' The row is redrawn only when option bit 1 is clear and the item is still in the
            ' grid; an item removed from the grid is still written to the copy.
            If (OptionMask And 1) = 0 AndAlso XtraGridContainsUniqueId(GridControl1, UniqueId) Then
                MusicGridDatasetRecordUpdate(False, GridControl1, GridDataTable, Rec, 0)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The item loaded in the music player was changed here: the player shows the change.
    ''' </summary>
    Private Sub UpdateMusicPlayer()
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
        ' Only the item last played from the editor, recorded in MpEditDbCurrentUniqueId by
        ' MePlay, is passed on, and only while it is the focused row.
        If Rec.UniqueId <= 0 OrElse Rec.UniqueId <> MpEditDbCurrentUniqueId Then Exit Sub
        CSDS1.MusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(Rec)
        If MusicPlayerLoadedFlag Then FormMusicPlayer.UpdateNonEssentials(6)
    End Sub

    ''' <summary>
    ''' Adds one sound file to the edit copy: title, label, number, BPM and more are read from its
    ''' file name (MusicExtractInfoFromPathname) and, with ProcessTagsFlag, title, artist, album
    ''' and BPM from its ID3 tag; its length is measured.
    ''' </summary>
    Private Sub AddMusicFile(ByVal Pathname As String, ByVal FlagMask() As Short, ByVal ProcessTagsFlag As Boolean, _
                             ByVal SetTitleToFilenameFlag As Boolean, ByVal SkipLabelDeterminationFlag As Boolean)
        Try
            Dim Rec As DatabaseCsdsX.MusicRecord = Nothing
            MusicX.MusicInitializeMusicRec(Rec)
            Dim SoundFlag As Boolean, Title As String = "", LabelNumber As String = "", Artist As String = "", Album As String = "", Comments As String = ""
            Dim LabelId, Bpm, KeyOf, Track As Integer
            ' Bit &H8 asks for the title to come from the file name, and bit &H10 skips the label
            ' lookup.
            MusicX.MusicExtractInfoFromPathname(Pathname, SoundFlag, Title, LabelId, LabelNumber, Bpm, Artist, Album, KeyOf, Comments, Track, _
                                                CShort(If(SetTitleToFilenameFlag, &H8, 0) Or If(SkipLabelDeterminationFlag, &H10, 0)))
            ' Tags are read only for files with a .mp3 extension, compared without regard to case.
            If ProcessTagsFlag AndAlso StrComp(IO.Path.GetExtension(Pathname), ".mp3", CompareMethod.Text) = 0 Then
                Dim Tag As New Id3TagReader("")
                ' An empty return from ReturnMetadata is taken as a successful read. Tag values
                ' fill a field only when they are not empty.
                If Tag.ReturnMetadata(Pathname).Length = 0 Then
                    ' The tag's title is not used when the title is to come from the file name.
                    If Tag.TrackName.Length > 0 AndAlso Not SetTitleToFilenameFlag Then Title = Tag.TrackName
                    If Tag.TrackArtist.Length > 0 Then Artist = Tag.TrackArtist
                    If Tag.AlbumTitle.Length > 0 Then Album = Tag.AlbumTitle
                    ' BPM is stored in tenths, and the tag is used only when the file name gave
                    ' none: a tag BPM of "120" becomes 1200.
                    If Bpm <= 0 AndAlso Val(Tag.BeatsPerMinute) > 0 Then Bpm = CInt(Val(Tag.BeatsPerMinute) * 10)
                    If Track <= 0 Then Track = CInt(Val(Tag.TrackNumber))
                End If
            End If
            With Rec
                .MusicPathname = Pathname
                ' With no title from either the name or the tag, the file name without its
                ' extension is used.
                .Title = If(Title.Length > 0, Title, FileRoutX.FilenameLessExtensionFromPathname(Pathname))
                .LabelId = CShort(LabelId)
                .LabelNumber = LabelNumber
                .Bpm = CShort(Bpm)
                .Artist = Artist
                .Album = Album
                .KeyOf = CShort(KeyOf)
                .Comments = Comments
                .Track = CShort(Track)
                .DeltaTempo = 100
                .DateAdded = Today
                ' MusicPathname must already be set, because the duration is measured from the
                ' record, and the loop end then defaults to the whole length.
                .DurationSec = MusicDurationX.MusicGetDurationSec(Rec)
                .LoopEndTimeSec = .DurationSec
                If FlagMask IsNot Nothing Then
                    ' Flags are copied from index 1 up to whichever array ends first: a caller
                    ' array of length 5 copies indices 1 to 4.
                    For I As Integer = 1 To Math.Min(clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX, FlagMask.Length - 1)
                        .FlagMask(I) = FlagMask(I)
                    Next
                End If
            End With
            ' Cue sheet and lyrics are attached before the record is written, so they are stored
            ' with it.
            MusicX.MusicRecAddCueSheetAndLyrics(Rec)
            MusicEditDbAddRecord(Rec, 0)
            SetChangesMadeFlag(True)
        Catch ex As Exception
            ' The path is passed to the error message, so a failure names the file that caused it.
            ExceptionRout.ExceptionMessage(ex, Pathname)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid and, with OptionMask 1, shows only the items added today.
    ''' </summary>
    Private Sub FilterByToday(ByVal OptionMask As Short)
        LoadData()
        If (OptionMask And 1) <> 0 Then
            ' The date is written in year-month-day form between # signs to build the filter
            ' string, and any filter already on the grid is replaced.
            XtraGridFilterPut(GridControl1, "", "[DateAdded] >= #" & Today.ToString("yyyy-MM-dd") & "#", "", XtraGridRout1X.XtraGridSort.NONE)
        End If
    End Sub

    '---------------------------------------------------------------- commands
    Private Sub MeAdd()
        Try
            ' The file dialog starts in the folder last used for an import, and the folder of the
            ' chosen file is saved for next time.
            Dim Pathname As String = RegistryX.RegistryReadString(REG_CSDS_IMPORT_FOLDER, "")
            Dim Filter As String = "", FilterIndex As Integer, Selected, RO As Boolean
            MusicX.MusicInitGetInputPathname(Pathname, Pathname, Filter, FilterIndex)
            GetPathX.GetInputPathname("Music File", Pathname, Filter, FilterIndex, Selected, RO, 0)
            If Selected = False Then Exit Sub
            RegistryX.RegistryWriteString(REG_CSDS_IMPORT_FOLDER, FileRoutX.FolderFromPathname(Pathname, 0))
            ' A file whose path is already in the edit copy is refused, so the same path is never
            ' added twice.
            If EditMusicDatabase.UniqueIdFromMusicPathname(Pathname) > 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn("Already in the music database:" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Information, FORM_CAPTION_STR, _
                                             MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            AddMusicFile(Pathname, Nothing, True, False, False)
            LoadData()
            ' After the reload the row with the highest unique id is focused.
            XtraGridSetRowFocusByUniqueId(GridControl1, EditMusicDatabase.HighestUniqueId)
            AfterNavigate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        MeAdd()
    End Sub

    Private Sub mnuAddDirectoryWav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddDirectoryWav.Click
        AddSetOfFiles()
    End Sub

    ''' <summary>
    ''' Loads the focused item into the music player and plays it.
    ''' </summary>
    Private Sub MePlay()
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
        If Rec.UniqueId <= 0 Then Exit Sub
        ' The id is recorded so that UpdateMusicPlayer can later tell whether an edited item is
        ' the one loaded in the player.
        MpEditDbCurrentUniqueId = Rec.UniqueId
        MusicX.MusicLoadFromMusicRec(Rec, 0)
        MusicX.MusicPlayerControl(MusicX.Mpc.PLAY)
    End Sub

    Private Sub MeTestLoop()
        MePlay()
        ' The player window is brought forward only when the player is loaded.
        If MusicPlayerLoadedFlag Then FormMusicPlayer.Activate()
    End Sub

    Private Sub mnuMusicTestLoop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicTestLoop.Click
        MeTestLoop()
    End Sub

    Private Sub MeMusicQueueAdd()
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
        If Rec.UniqueId <= 0 Then Exit Sub
        Dim Ok As Boolean
        MusicQueue.AddItem(Rec.UniqueId, Ok, 0)
    End Sub

    Private Sub mnuAddItemToMusicQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddItemToMusicQueue.Click
        MeMusicQueueAdd()
    End Sub

    Private Sub MeQuickAdd()
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
        Dim Added As Boolean
        ' The id array is read from index 1, so an empty selection adds nothing. The last id gets
        ' option 2 and every other id gets option 1.
        For I As Integer = 1 To Ids.Length - 1
            MusicQuick.AddItem(Me, Ids(I), Added, CShort(If(I = Ids.Length - 1, 2, 1)))
        Next
    End Sub

    Private Sub mnuAddItemToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddItemToQuickList.Click
        MeQuickAdd()
    End Sub

    Private Sub MeQuickAddAll()
        ' The ids of the grid's rows are taken and added the same way as in MeQuickAdd.
        Dim Ids() As Integer = XtraGridGetArrayUniqueId(GridControl1, 1, "ID")
        Dim Added As Boolean
        For I As Integer = 1 To Ids.Length - 1
            MusicQuick.AddItem(Me, Ids(I), Added, CShort(If(I = Ids.Length - 1, 2, 1)))
        Next
    End Sub

    Private Sub mnuAddGridToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddGridToQuickList.Click
        MeQuickAddAll()
    End Sub

    ''' <summary>
    ''' The genre flags themselves (names and abbreviations).
    ''' </summary>
    Public Sub FlagsEdit(ByRef ModifiedFlag As Boolean)
        Dim F As New frmMusicFlags
        F.ShowDialog()
        ModifiedFlag = F.ModifiedFlag
        ' The grid is reloaded only when the flags dialog reports a change.
        If ModifiedFlag Then LoadData()
    End Sub

    Private Sub MeRefresh()
        LoadData()
        AfterNavigate()
    End Sub

    Private Sub MeFindById()
        Dim S As String = InputBox("Music ID", FORM_CAPTION_STR)
        ' Val reads the leading number, so "12abc" finds id 12, while empty or non-numeric text
        ' gives 0 and nothing happens.
        If Val(S) <= 0 Then Exit Sub
        XtraGridSetRowFocusByUniqueId(GridControl1, CInt(Val(S)))
        AfterNavigate()
    End Sub

    Private Sub mnuToolsClearFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsClearFlags.Click
        ' Option 0 clears the chosen genre flags, and option 1 in the next handler sets them.
        ModifyGenreFlags(0)
    End Sub

    Private Sub mnuToolsSetFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSetFlags.Click
        ModifyGenreFlags(1)
    End Sub

    Private Sub mnuRemoveItemFromGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveItemFromGrid.Click
        MeRemoveFromGrid()
    End Sub

    Private Sub mnuCleanUpTitles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCleanUpTitles.Click
        TitlesCleanUp()
    End Sub

    Private Sub mnuMusicPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicPlayer.Click
        MusicX.MusicPlayerSetFocus()
    End Sub

    Private Sub mnuMusicQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQuickList.Click
        MusicQuickListRoutX.QuickListShow()
    End Sub

    Private Sub mnuMusicHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicHistoryList.Click
        MusicHistoryListRoutX.MusicHistoryShow()
    End Sub

    ''' <summary>
    ''' Shows the state of the music player (MusicUpdateNowPlaying) in the editor.
    ''' </summary>
    Public Sub UpdateNowPlaying(ByVal ForeColor As Color, ByVal BackColor As Color, ByVal TitleStr As String, ByVal ArtistStr As String, _
                                ByVal IdStr As String, ByVal PlayingFlag As Boolean, ByVal CueSheetFlag As Boolean, ByVal LyricsFlag As Boolean)
        NowPlayingControl1.UpdateState(TitleStr, ArtistStr, IdStr, BackColor, ForeColor, 1)
        MusicControl1.NowPlaying(PlayingFlag, CueSheetFlag, LyricsFlag, True, BackColor)
    End Sub

    ''' <summary>
    ''' Lays the window out: toolbar, current item, filter buttons, grid and the player buttons.
    ''' </summary>
    Public Sub MeResize()
        Try
            Dim W As Integer = Me.ClientSize.Width
            ' The layout is stacked downward from the menu: toolbar, current-item panel, filter
            ' buttons, filter label, grid, and then the player buttons.
            Dim Top As Integer = MainMenu1.Top + MainMenu1.Height
            CenterRout.ToolbarMove(Toolbar1, 8, Top, -1)
            Top = Toolbar1.Top + Toolbar1.Height + 4
            panelCurrentItem.SetBounds(0, Top, W, panelCurrentItem.Height)
            Top = panelCurrentItem.Bottom + 4
            panelFilterButton.SetBounds(0, Top, W, panelFilterButton.Height)
            lblFilter.Top = panelFilterButton.Bottom + 2
            Top = lblFilter.Bottom + 4
            ' The grid gets the height that is left over: a client height of 600 with Top at 150
            ' and a 60-pixel music control gives 600 - 150 - 60 - 16 = 374. The grid never gets
            ' less than 40.
            Dim H As Integer = Me.ClientSize.Height - Top - MusicControl1.Height - 16
            GridControl1.SetBounds(8, Top, W - 16, Math.Max(40, H))
            ' BoundsSpecified.Location moves the control to the centre below the grid without
            ' changing its size.
            MusicControl1.SetBounds((W - MusicControl1.Width) \ 2, GridControl1.Bottom + 8, 0, 0, BoundsSpecified.Location)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' MeResize uses MusicControl1, which exists only after Me_Load has run.
        If MusicEditDbLoadedFlag Then MeResize()
    End Sub

    Private Sub MeHelp()
        HelpDatabaseX.HelpDatabase.ShowUniqueId(HELP_MUSIC_DATABASE_EDIT, 0)
    End Sub

    Private Sub MeSettings()
        PreferencesX.ShowPreferences(PreferencesX.PrefMusic)
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MusicEditGridInfo, "Music Database", CSDS1.OutputFolder)
    End Sub

    ''' <summary>
    ''' Renames the music file of the focused item (same folder) and keeps the record pointing
    ''' at it.
    ''' </summary>
    Private Sub MeRenameMusicFile()
        Try
            Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            If Rec.UniqueId <= 0 Then Exit Sub
            Dim Found As Boolean
            ' The name is taken from the path where the file was actually found, and the renamed
            ' file stays in that folder.
            Dim OldPathname As String = MusicX.GetMp3Pathname(Rec.MusicPathname, Found)
            If Found = False Then
                MusicX.MusicNotLoadedMsgBox(MusicX.MusicGetIdStr(Rec), Rec.MusicPathname, Rec.UniqueId)
                Exit Sub
            End If
            Dim NewName As String = InputBox("New file name", "Rename Music File", IO.Path.GetFileName(OldPathname)).Trim
            ' An empty name or the unchanged name does nothing.
            If NewName.Length = 0 OrElse NewName = IO.Path.GetFileName(OldPathname) Then Exit Sub
            Dim NewPathname As String = FileRoutX.FolderAndFilename(FileRoutX.FolderFromPathname(OldPathname, 0), NewName)
            Dim ErrorFlag As Boolean
            FileRoutX.FileRename(OldPathname, NewPathname, ErrorFlag, 0)
            ' The record is changed only when the rename succeeded, so it never points at a file
            ' that was not renamed.
            If ErrorFlag Then Exit Sub
            ' UpdateField writes the new path to the edit copy and marks it as changed, and
            ' RowFocus then refreshes the labels.
            UpdateField(Rec.UniqueId, "Filename", NewPathname, 0)
            RowFocus()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the items that share a label and number (the same record entered twice).
    ''' </summary>
    Private Sub MeFindDupLabelAndNumber()
        Try
            Dim Seen As New Dictionary(Of String, String)
            Dim Sb As New System.Text.StringBuilder
            Dim N As Integer = 0
            Dim Rs As DAO.Recordset = EditMusicDatabase.ScanBegin(0, False)
            Do While Not Rs.EOF
                Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordsetRead(Rs, 0)
                ' Keys are compared in upper case, so label and number match regardless of case.
                ' Items with no label and number are skipped.
                Dim Key As String = MusicX.MusicSoundLabelNumberFromMusicRec(Rec).ToUpper
                If Key.Length > 0 Then
                    Dim Line As String = Rec.UniqueId & vbTab & Rec.Title
                    ' Only the first item with each key is remembered, and every later one is
                    ' listed with it: three items sharing a key give N = 2 and two entries.
                    If Seen.ContainsKey(Key) Then
                        N += 1
                        Sb.AppendLine(Key & vbCrLf & vbTab & Seen(Key) & vbCrLf & vbTab & Line)
                    Else
                        Seen(Key) = Line
                    End If
                End If
                Rs.MoveNext()
            Loop
            EditMusicDatabase.ScanEnd(Rs)
            If N = 0 Then Sb.Append("No duplicate label and number found.")
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Duplicate Label and Number", PluralX.Plural(N, "duplicate", 0), Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' An item of the editor's copy was changed (the item editor): the grid shows it and the
    ' copy has changes to save.
    Public Sub ItemEdited()
        LoadData()
        SetChangesMadeFlag(True)
    End Sub

    ''' <summary>
    ''' Edits the focused item of the editor's copy.
    ''' </summary>
    Public Sub MeEditItem()
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
        If Rec.UniqueId <= 0 Then Exit Sub
        Dim Found As Boolean
        MusicX.MusicEditItemByUniqueId(Rec.UniqueId, Found, 0)
        ' The player is updated only when the edited item is the one loaded from the editor.
        ' UpdateMusicPlayer reads the focused row again, so it gets the record as it is after the
        ' edit.
        If Rec.UniqueId = MpEditDbCurrentUniqueId Then UpdateMusicPlayer()
        RowFocus()
    End Sub

    ''' <summary>
    ''' Reads a dump written by "Export database" (MeDatabaseExport) back into the editor's copy:
    ''' each item is a line with its id and then its fields, one indented line each, in the order
    ''' of the export. Items whose music file is already in the database are skipped.
    ''' </summary>
    Private Sub MeDatabaseImport()
        Try
            Dim Pathname As String = ""
            Dim Selected, RO As Boolean
            Dim FilterIndex As Integer = 1
            GetPathX.GetInputPathname("music database export", Pathname, ".TXT", FilterIndex, Selected, RO, 0)
            If Not Selected Then Exit Sub
            Dim Blocks As New List(Of List(Of String))
            Dim Cur As List(Of String) = Nothing
            For Each Line As String In IO.File.ReadAllLines(Pathname)
                ' Lines with a three-space indent are fields of the current item and lose that
                ' indent. An unindented all-numeric line starts a new item, and its id is not
                ' kept. Any other non-blank line continues the previous field on a new line. A
                ' blank line ends the item, so indented lines after it are dropped until the next
                ' id line.
                If Line.StartsWith("   ") AndAlso Cur IsNot Nothing Then
                    Cur.Add(Line.Substring(3))
                ElseIf Line.Trim.Length > 0 AndAlso Not Line.StartsWith(" ") AndAlso IsNumeric(Line.Trim) Then
                    Cur = New List(Of String)
                    Blocks.Add(Cur)
                ElseIf Line.Trim.Length > 0 AndAlso Cur IsNot Nothing AndAlso Cur.Count > 0 Then
                    Cur(Cur.Count - 1) &= vbCrLf & Line
                Else
                    If Line.Trim.Length = 0 Then Cur = Nothing
                End If
            Next
            MeEnable(False)
            Dim NAdded, NSkipped As Integer
            For Each B As List(Of String) In Blocks
                ' A block with fewer than 33 fields is skipped. Field 0 is the first indented line
                ' and is not read, nor are fields 11, 23 and 24.
                If B.Count < 33 Then Continue For
                ' Field 1 is the music path, and a path already in the edit copy counts as
                ' skipped.
                If EditMusicDatabase.UniqueIdFromMusicPathname(B(1)) > 0 Then
                    NSkipped += 1
                    Continue For
                End If
                Dim Rec As DatabaseCsdsX.MusicRecord = Nothing
                MusicX.MusicInitializeMusicRec(Rec)
                With Rec
                    .MusicPathname = B(1)
                    .Title = B(2)
                    ' A negative label id is stored as 0.
                    .LabelId = CShort(Math.Max(0, MusicLabels.NameToLabelId(B(3), B(1), 0)))
                    .LabelNumber = B(4)
                    .Rating = CShort(Val(B(5)))
                    Dim ErrStr As String = ""
                    MusicFlags.MusicRecSetFlagsByAbbreviationList(Rec, B(6), ErrStr)
                    .LoopStartTimeSec = MusicX.StrToTimeInSec(B(7))
                    .LoopEndTimeSec = MusicX.StrToTimeInSec(B(8))
                    .DurationSec = MusicX.StrToTimeInSec(B(9))
                    ' BPM is stored in tenths: "120.5" becomes 1205.
                    .Bpm = CShort(Math.Round(Val(B(10)) * 10))
                    ' Tempo is given as a percentage. An empty or zero value keeps the normal
                    ' tempo of 100, the same default AddMusicFile uses.
                    .DeltaTempo = If(Val(B(12)) > 0, MusicX.MpSoundRateToTempo(CSng(Val(B(12)) / 100)), 100S)
                    .Pitch = CShort(Math.Round(Val(B(13)) * 10))
                    .Artist = B(14)
                    .CueSheetPathname = B(15)
                    .LyricsPathname = B(16)
                    .Comments = B(17)
                    .PreviewText = B(18)
                    .Rhythm = CShort(Val(B(19)))
                    .Phase = CShort(Val(B(20)))
                    .KeyOf = CShort(Val(B(21)))
                    Dim D As Date
                    ' Dates are parsed with the invariant culture, and text that does not parse
                    ' leaves the value set by MusicInitializeMusicRec.
                    If Date.TryParse(B(22), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, D) Then .DateAdded = D
                    .Choreographer = B(25)
                    If Date.TryParse(B(26), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, D) Then .ReleaseDate = D
                    .Album = B(27)
                    .Track = CShort(Val(B(28)))
                    ' A blank preset field turns the preset off, and Val of the blank text gives
                    ' 0.
                    .UseVolumePreset = B(29).Trim.Length > 0
                    .VolumePreset = CShort(Val(B(29)))
                    .UseBalancePreset = B(30).Trim.Length > 0
                    .BalancePreset = CShort(Val(B(30)))
                    .OriginalPerformer = B(31)
                    .GrandSquareFlag = B.Count > 32 AndAlso B(32).Trim.Length > 0
                End With
                MusicEditDbAddRecord(Rec, 0)
                NAdded += 1
            Next
            ' The copy is marked as changed only when at least one item was added.
            If NAdded > 0 Then SetChangesMadeFlag(True)
            LoadData()
            MeEnable(True)
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(NAdded, "item", 512) & "added." & vbCrLf & PluralX.Plural(NSkipped, "item", 512) & "already in the database.", _
                                         MsgBoxStyle.Information, "Import Music Database", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ' The controls are enabled again on failure as well, so the form is not left disabled.
            MeEnable(True)
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
