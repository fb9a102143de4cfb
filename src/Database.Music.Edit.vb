Imports csds2.Csds2X
Imports System.Text

Partial Friend Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

#Region "Edit"

    ''' <summary>
    ''' Applies the chosen title fixes to every record in the edit database and writes back only
    ''' titles that changed. Nothing is written if the dialog is not closed with Ok or if neither
    ''' option is ticked.
    ''' </summary>
    Private Sub TitlesCleanUp()
        Dim ObjMultipleCheckBox As frmMultipleCheckbox
        Dim NCheckBox As Integer
        Dim CheckValue() As Boolean
        Dim CheckText() As String
        Dim CollapseSpacesFlag As Boolean
        Dim FixCaseAllFlag As Boolean
        Dim S0 As String
        Dim mr As MusicRecord
        Dim S1 As String

        Try

            'ask user for options
            NCheckBox = 2
            ' The arrays are 1-based for the dialog. ReDim(2) gives indices 0 to 2, and index 0 is
            ' never used.
            ReDim CheckText(NCheckBox)
            ReDim CheckValue(NCheckBox)
            CheckText(1) = "&Collapse adjancent spaces into single space"
            CheckText(2) = "&Fix all uppercase, confirming each change"
            CheckValue(1) = True
            CheckValue(2) = False
            ObjMultipleCheckBox = New frmMultipleCheckbox
            ObjMultipleCheckBox.InitializeFormIcon(MainX.MasterImageList, 23)
            ObjMultipleCheckBox.NBox() = NCheckBox
            ObjMultipleCheckBox.FormCaption = "Titles - Clean Up"
            ObjMultipleCheckBox.CheckText() = CheckText
            ObjMultipleCheckBox.CheckValue() = CheckValue
            ObjMultipleCheckBox.ShowDialog()
            Dim DR As MsgBoxResult
            DR = ObjMultipleCheckBox.ReturnValue
            ' The flags are read only on Ok, so any other return leaves both False and exits
            ' below.
            If DR = MsgBoxResult.Ok Then
                CollapseSpacesFlag = ObjMultipleCheckBox.CheckValue(1)
                FixCaseAllFlag = ObjMultipleCheckBox.CheckValue(2)
            End If
            ObjMultipleCheckBox = Nothing
            If DR <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            ' Exits before the scan when neither option is ticked, so the form is never disabled
            ' for a pass that cannot change anything.
            If Not CollapseSpacesFlag And Not FixCaseAllFlag Then
                Exit Sub
            End If

            MeEnable(False)

            Dim NUpdate As Integer
            NUpdate = 0
            Dim rsDb As dao.Recordset
            rsDb = EditMusicDatabase.ScanBegin(0, False)
            While Not rsDb.EOF
                mr = EditMusicDatabase.RecordsetRead(rsDb, 0)
                ' The baseline is the trimmed title. A title that differs from its stored value
                ' only by leading or trailing spaces counts as unchanged and is not rewritten.
                S0 = mr.Title.Trim
                S1 = S0
                If CollapseSpacesFlag Then
                    S1 = RemoveCharX.RemoveExtraSpaces(CsdsMisc2X.HighTrim(S1), 0)
                End If
                If FixCaseAllFlag Then
                    ' Case is fixed only in titles with no lowercase letters. For example, "BLUE
                    ' MOON" qualifies and "Blue MOON" is skipped.
                    If S1.ToUpper = S1 Then
                        Dim S2 As String
                        S2 = S1
                        Dim ChangeNch As Integer
                        CAPLINEX.CapLine(S2, ChangeNch)
                        ' The user is asked only when CapLine reports 1 in ChangeNch. Otherwise
                        ' the title keeps whatever the space pass produced.
                        If ChangeNch = 1 Then
                            Dim Msg As String
                            Msg = "Old = " & S1 & vbCrLf & "New = " & S2 & vbCrLf & vbCrLf & "Make this change?"
                            Dim ButtonPressed As MsgBoxResult
                            ' DefaultButton2 makes No the default, so pressing Enter keeps the old
                            ' title.
                            ButtonPressed = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question _
                                     Or MsgBoxStyle.DefaultButton2, "Confirm Change", MMB2.MUSIC, 4808, 0, 0, "", "", "")
                            Select Case ButtonPressed
                                Case MsgBoxResult.Yes
                                    S1 = S2
                                ' Cancel ends the whole scan. Titles already written stay written
                                ' and are counted in NUpdate, and ScanEnd below still runs.
                                Case MsgBoxResult.Cancel
                                    Exit While
                            End Select
                        End If
                    End If
                End If
                If S0 <> S1 Then 'change title?
                    NUpdate = NUpdate + 1
                    mr.Title = S1
                    EditMusicDatabase.RecordsetWrite(rsDb, mr, False)
                End If
                rsDb.MoveNext()
            End While
            ' Reached both after the last record and after Cancel.
            EditMusicDatabase.ScanEnd(rsDb)

            ' The grid reloads and the changes flag is set only when at least one title was
            ' written. The closing message still reports zero changes.
            If NUpdate > 0 Then
                LoadData()
                SetChangesMadeFlag(True)
            End If
            MeEnable(True)

            Dim m As String
            m = PluralX.Plural(NUpdate, "change", 512) & "made."
            MyMsgBox2X.MyMsgBox2NoReturn(m, MsgBoxStyle.Information, "Titles - Clean Up", MMB2.MUSIC, 0, 0, 0, "", "", "")

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    'clear database contents
    Private Sub mnuClearContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearContents.Click
        Try
            Dim Msg As String
            Dim ButtonPressed As MsgBoxResult
            Msg = "Clear contents of music database?"
            ' The first of two confirmations. Both default to the non-destructive button, so Enter
            ' alone never clears.
            ButtonPressed = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, _
                  "Confirm Clear Database", MMB2.MUSIC, 512, 0, 0, "", "", "")
            If ButtonPressed <> MsgBoxResult.Yes Then Exit Sub
            Msg = "ALL DATA WILL BE ERASED FROM THE MUSIC DATABASE" & vbCrLf & vbCrLf & _
                  "Music Quick Lists and Music History List will also be affected." & _
                  vbCrLf & vbCrLf & "Do you want to continue?"
            ButtonPressed = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation _
                 Or MsgBoxStyle.DefaultButton2, "Last Chance Warning", MMB2.MUSIC, 18, 0, 0, "", "", "")
            If ButtonPressed <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            ' The clear acts on the edit database. The live music database is replaced only when
            ' changes are saved, which is why the changes flag is set.
            EditMusicDatabase.DatabaseClear()
            LoadData()
            SetChangesMadeFlag(True)
            AfterNavigate()
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'copy music files to a specified folder
    Private Sub mnuCopyMusicFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyMusicFiles.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, 161, "ID")
    End Sub

    'edit comments
    Private Sub mnuPopupComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupComments.Click
        MeEditComments()
    End Sub

    Private Sub mnuPopupFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFlags.Click
        MeEditFlags()
    End Sub

    ''' <summary>
    ''' Edits the six flag masks of the focused row and stores them as the "Flags" field text.
    ''' </summary>
    Private Sub MeEditFlags()
        Dim NewFlags As String
        Dim mr As MusicRecord
        Dim ObjMusicItemFlags As frmMusicItemFlags
        Dim DR As MsgBoxResult
        Dim i As Integer

        Try

            mr = MusicRecFromCurrentRow()
            ' A UniqueId of zero or less means there is no usable record behind the focused row,
            ' so no dialog is shown.
            If mr.UniqueId <= 0 Then Exit Sub

            ObjMusicItemFlags = New frmMusicItemFlags
            ObjMusicItemFlags.ItemTitle = MusicGetIdStr(mr)
            ' Flag masks are indexed 1 to 6. Both copy loops must keep the same range.
            For i = 1 To 6
                ObjMusicItemFlags.FlagMask(i) = mr.FlagMask(i)
            Next
            ObjMusicItemFlags.ShowDialog()
            DR = ObjMusicItemFlags.ReturnValue
            ' Masks are copied back only on Ok. Any other result exits before anything is written.
            If DR = MsgBoxResult.Ok Then
                For i = 1 To 6
                    mr.FlagMask(i) = ObjMusicItemFlags.FlagMask(i)
                Next
            End If
            ObjMusicItemFlags = Nothing
            If DR <> MsgBoxResult.Ok Then
                Exit Sub
            End If

            ' The masks are converted to their string form because UpdateField stores text in the
            ' "Flags" field.
            NewFlags = Csds2X.MusicFlags.BitValueToStr(mr, 0)
            UpdateField(mr.UniqueId, "Flags", NewFlags, 0)
            UpdateMusicPlayer()
            XtraGridRout1X.XtraGridFocusedRowMakeVisible(GridControl1)
            SetFocusTo(GridControl1)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    'add item(s) to music queue
    Private Sub mnuPopupMusicQueueAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupMusicQueueAdd.Click
        MeMusicQueueAdd()
    End Sub

    'rename music file
    Private Sub mnuPopupRenameMusicFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRenameMusicFile.Click
        MeRenameMusicFile()
    End Sub
    Private Sub mnuRenameMusicFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRenameMusicFile.Click
        MeRenameMusicFile()
    End Sub

    'round cue sheet database
    Private Sub mnuRoundCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueDatabaseShow()
    End Sub

    'square cue sheet database
    Private Sub mnuSquareCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetDatabaseShow()
    End Sub

    'labels database - edit
    Private Sub mnuLabelsPrivateEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLabelsPrivateEdit.Click
        Csds2X.MusicLabels.PrivateEdit()
    End Sub

    'lyrics database
    Private Sub mnuLyricsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub

    'music labels database
    Private Sub mnuMusicLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLabels.Click
        MusicLabels.ShowWindow()
    End Sub

    'music queue
    Private Sub mnuMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQueue.Click
        MusicQueueShow()
    End Sub

    'music events
    Private Sub mnuMusicSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicSpecialEventsShow()
    End Sub

    'edit item(s)
    Private Sub mnuPopupEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupEdit.Click
        ' Defers MeEditItem until a timer tick after this click handler has returned.
        timerEdit.Start()
    End Sub

    'find duplicate labels and numbers in database
    Private Sub mnuToolsFindDupLabelAndNum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsFindDupLabelAndNum.Click
        MeFindDupLabelAndNumber()
    End Sub

    Private Sub timerEdit_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerEdit.Tick
        ' Stopped first so the deferred edit runs once per start.
        timerEdit.Stop()
        MeEditItem()
    End Sub

    'play item
    Private Sub mnuPopupPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPlay.Click
        MePlay()
    End Sub

    Private Sub mnuPopupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupProperties.Click
        MeProperties()
    End Sub

    'add item(s) to quick list
    Private Sub mnuPopupQuickListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupQuickListAdd.Click
        MeQuickAdd()
    End Sub

    'remove item(s) from database
    Private Sub mnuPopupRemoveFromDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveFromDatabase.Click
        MeRemoveFromDatabase()
    End Sub
    Private Sub mnuPopupRemoveFromGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveFromGrid.Click
        MeRemoveFromGrid()
    End Sub

    Private Sub mnuPopupTestLoop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupTestLoop.Click
        MeTestLoop()
    End Sub

    'music properties
    Private Sub mnuProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuRemoveItemFromDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemoveItemFromDatabase.Click
        MeRemoveFromDatabase()
    End Sub

#End Region
#Region "File"

    'backup music database
    Private Sub mnuExportDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportDatabase.Click
        MeDatabaseExport()
    End Sub
    ''' <summary>
    ''' Writes every record of the edit database to a text file. The file header tells the user how
    ''' to restore it with 'Import from Dump'.
    ''' </summary>
    Private Sub MeDatabaseExport()

        Try

            Dim m As String
            Dim Pathname As String
            Dim OkayFlag As Boolean
            Dim ErrorFlag As Boolean
            Pathname = String.Empty
            InitOutputPathname(Pathname, "CSDS music database export.txt")
            ' An empty suggested path means there is nowhere to write, so nothing is asked or
            ' created.
            If Pathname.Length <= 0 Then Exit Sub
            GetPathX.GetOutputPathname("Pathname for music database export", Pathname, _
              ".TXT", 1, OkayFlag, 0)
            If Not OkayFlag Then Exit Sub

            Dim Tw As IO.TextWriter
            Tw = TextWriterRout.TextWriterOpen(Pathname, ErrorFlag, 0)
            ' Returns before the form is disabled, so a failed open leaves the form usable.
            If ErrorFlag Then Exit Sub
            MeEnable(False)
            Tw.WriteLine("Music database export (dump)")
            Tw.WriteLine("CSDS " & ProgramVersion(0) & "  --  " & GetTimeStampStr(CSDS1.DateFormatGrid, 0))
            Tw.WriteLine("This file contains a backup copy of your Music Database.")
            Tw.WriteLine("To restore your Music Database, go to 'Music | Edit Music Database',")
            Tw.WriteLine("select 'Tools | Clear contents of database' (and confirm it twice),")
            Tw.WriteLine("then select 'Tools | Import from Dump', browse to this file and click 'Open'.")
            Tw.WriteLine()

            IpBegin("Exporting music database...", "", 0, False)
            InProgressControl1.GaugeMaxValue = EditMusicDatabase.NRec
            InProgressControl1.GaugeVisible = True

            ' The column header block and each record block share one layout: the first line is
            ' unindented, every following line is indented by three spaces, and the fields appear
            ' in the same order. A field added to one list must be added to the other at the same
            ' position.
            Dim Sb As StringBuilder
            Sb = New StringBuilder
            Sb.AppendLine(MusicColHeader("HiddenRecIndex"))
            Sb.AppendLine("   " & MusicColHeader("ID"))
            Sb.AppendLine("   " & MusicColHeader("Filename"))
            Sb.AppendLine("   " & MusicColHeader("Title"))
            Sb.AppendLine("   " & MusicColHeader("Label"))
            Sb.AppendLine("   " & MusicColHeader("LabelNum"))
            Sb.AppendLine("   " & MusicColHeader("Rating"))
            Sb.AppendLine("   " & MusicColHeader("Flags"))
            Sb.AppendLine("   " & MusicColHeader("LoopStartTime"))
            Sb.AppendLine("   " & MusicColHeader("LoopEndTime"))
            Sb.AppendLine("   " & MusicColHeader("Duration"))
            Sb.AppendLine("   " & MusicColHeader("Bpm"))
            Sb.AppendLine("   " & MusicColHeader("EffectiveBpm"))
            Sb.AppendLine("   " & MusicColHeader("Tempo"))
            Sb.AppendLine("   " & MusicColHeader("Pitch"))
            Sb.AppendLine("   " & MusicColHeader("Artist"))
            Sb.AppendLine("   " & MusicColHeader("CueSheet"))
            Sb.AppendLine("   " & MusicColHeader("Lyrics"))
            Sb.AppendLine("   " & MusicColHeader("Comments"))
            Sb.AppendLine("   " & MusicColHeader("PreviewText"))
            Sb.AppendLine("   " & MusicColHeader("Rhythm"))
            Sb.AppendLine("   " & MusicColHeader("Phase"))
            Sb.AppendLine("   " & MusicColHeader("Key"))
            Sb.AppendLine("   " & MusicColHeader("DateAdded"))
            Sb.AppendLine("   " & MusicColHeader("Markers"))
            Sb.AppendLine("   " & MusicColHeader("LastPlayed"))
            Sb.AppendLine("   " & MusicColHeader("Choreographer"))
            Sb.AppendLine("   " & MusicColHeader("ReleaseDate"))
            Sb.AppendLine("   " & MusicColHeader("Album"))
            Sb.AppendLine("   " & MusicColHeader("Track"))
            Sb.AppendLine("   " & MusicColHeader("VolumePreset"))
            Sb.AppendLine("   " & MusicColHeader("BalancePreset"))
            Sb.AppendLine("   " & MusicColHeader("OriginalPerformer"))
            Sb.AppendLine("   " & MusicColHeader("GrandSquareFlag"))
            Tw.WriteLine(Sb.ToString)

            Dim NRec As Integer
            NRec = 0
            Dim rsDb As dao.Recordset
            rsDb = EditMusicDatabase.ScanBegin(0, False)
            While Not rsDb.EOF
                NRec = NRec + 1
                Dim mr As MusicRecord
                mr = EditMusicDatabase.RecordsetRead(rsDb, 0)
                ' Reuses the builder for each record instead of allocating a new one.
                Sb.Length = 0
                Sb.AppendLine(MusicColText("ID", mr))
                Sb.AppendLine("   " & MusicColText("ID", mr))
                Sb.AppendLine("   " & MusicColText("Filename", mr))
                Sb.AppendLine("   " & MusicColText("Title", mr))
                Sb.AppendLine("   " & MusicColText("Label", mr))
                Sb.AppendLine("   " & MusicColText("LabelNum", mr))
                Sb.AppendLine("   " & MusicColText("Rating", mr))
                Sb.AppendLine("   " & MusicColText("Flags", mr))
                Sb.AppendLine("   " & MusicColText("LoopStartTime", mr))
                Sb.AppendLine("   " & MusicColText("LoopEndTime", mr))
                Sb.AppendLine("   " & MusicColText("Duration", mr))
                Sb.AppendLine("   " & MusicColText("Bpm", mr))
                Sb.AppendLine("   " & MusicColText("EffectiveBpm", mr))
                Sb.AppendLine("   " & MusicColText("Tempo", mr))
                Sb.AppendLine("   " & MusicColText("Pitch", mr))
                Sb.AppendLine("   " & MusicColText("Artist", mr))
                Sb.AppendLine("   " & MusicColText("CueSheet", mr))
                Sb.AppendLine("   " & MusicColText("Lyrics", mr))
                Sb.AppendLine("   " & MusicColText("Comments", mr))
                Sb.AppendLine("   " & MusicColText("PreviewText", mr))
                Sb.AppendLine("   " & MusicColText("Rhythm", mr))
                Sb.AppendLine("   " & MusicColText("Phase", mr))
                Sb.AppendLine("   " & MusicColText("Key", mr))
                Sb.AppendLine("   " & MusicColText("DateAdded", mr))
                Sb.AppendLine("   " & MusicColText("Markers", mr))
                Sb.AppendLine("   " & MusicColText("LastPlayed", mr))
                Sb.AppendLine("   " & MusicColText("Choreographer", mr))
                Sb.AppendLine("   " & MusicColText("ReleaseDate", mr))
                Sb.AppendLine("   " & MusicColText("Album", mr))
                Sb.AppendLine("   " & MusicColText("Track", mr))
                Sb.AppendLine("   " & MusicColText("VolumePreset", mr))
                Sb.AppendLine("   " & MusicColText("BalancePreset", mr))
                Sb.AppendLine("   " & MusicColText("OriginalPerformer", mr))
                Sb.AppendLine("   " & MusicColText("GrandSquareFlag", mr))
                Sb.AppendLine()
                ' The block already ends with a blank line from AppendLine. WriteLine adds another
                ' line break, so records are separated by two blank lines.
                Tw.WriteLine(Sb.ToString)
                rsDb.MoveNext()
                ' Set after each record so the gauge reaches its maximum of EditMusicDatabase.NRec
                ' on the last record.
                InProgressControl1.GaugeValue = NRec
            End While
            EditMusicDatabase.ScanEnd(rsDb)

            TextWriterRout.TextWriterClose(Tw)
            IpEnd()
            MeEnable(True)
            m = "Music database export (dump) is complete."
            OutputFileCreated(m, "Music Database Export (Dump)", Pathname, 0)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

#End Region
#Region "Search"

    'edit item(s)
    Private Sub mnuEditItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditItem.Click
        MeEditItem()
    End Sub

#End Region
#Region "View"
#End Region
#Region "Insert"
#End Region
#Region "Format"
#End Region
#Region "Tools"
#End Region
#Region "Help"
#End Region

    'exit form
    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Decides whether the form may close. It saves first if the user chooses Yes.
    ''' </summary>
    Private Sub ExitRoutine(ByRef OkayToExitFlag As Boolean)

        Try

            ' Starts False, so Cancel or an exception keeps the form open.
            OkayToExitFlag = False
            Dim SaveChangesFlag As Boolean
            If ChangesMadeFlag Then
                Dim ButtonPressed As MsgBoxResult
                ButtonPressed = MyMsgBox2X.MyMsgBox2("Save changes to music database?", MsgBoxStyle.YesNoCancel Or _
                    MsgBoxStyle.Question, FORM_CAPTION_STR, MMB2.MUSIC, 16640, 0, 0, "", "", "")
                ' Cancel returns before anything is closed or saved.
                If ButtonPressed = MsgBoxResult.Cancel Then Exit Sub
                SaveChangesFlag = (ButtonPressed = MsgBoxResult.Yes)
            Else
                SaveChangesFlag = False
            End If
            ' The form is disabled with a busy pointer while saving and closing. MeClose(1) runs
            ' whether or not changes were saved.
            Me.Enabled = False
            Call MousePointerX.MousePush(Me, True)
            If SaveChangesFlag Then
                Call SaveChanges()
            End If
            Call MeClose(1)
            Call MousePointerX.MousePop(Me)
            Me.Enabled = True
            OkayToExitFlag = True

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    'save changes
    Private Sub SaveChanges()

        ' MusicEditDatabaseIsActiveFlag is False from the start of the replacement until the
        ' database is reopened and all windows are reloaded.
        Try

            'set module level flag to note that music database is no longer active
            CSDS1.MusicEditDatabaseIsActiveFlag = False

            'put up a 'busy' window
            Dim ObjInProgress As clsInProgress
            ' Cancel is hidden, so the save cannot be interrupted once it starts.
            ObjInProgress = New clsInProgress
            With ObjInProgress
                .SetCallingForm(Me)
                .FormCaption = "Csds2"
                .IpMessage = "Saving changes..."
                .CancelButtonVisible = False
                .ParentHourglassCursor = True
                .BeginForm()
            End With

            'close database
            Call MeClose(0)

            'replace music database with edited database
            Call MusicDatabase.DatabaseReplace(EditDatabasePathname)
            ' The edit database must be closed before it replaces the music database. It is
            ' deleted only after the replacement call returns.
            FileRoutX.FileDelete(EditDatabasePathname, 9)

            'open database
            Dim ConvertFlag As Boolean
            ' Reopens after the replacement, so editing can continue after a save from the menu.
            Call MeOpen(ConvertFlag)

            'remove 'changes made' flag from caption
            SetChangesMadeFlag(False)

            'set property so that lyrics database will synch
            RegistryWriteBoolean("LyricsNeedSynch", True)

            'reload Music Player, History List and Music Database
            MusicReloadAllWindows(1)

            'close 'busy' window
            ObjInProgress.EndForm()
            ObjInProgress = Nothing

            'set module level flag to note that music database is active again
            CSDS1.MusicEditDatabaseIsActiveFlag = True

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Saves without closing the form. SaveChanges reopens the database itself.
    ''' </summary>
    Private Sub mnuFileSaveChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveChanges.Click
        SaveChanges()
    End Sub

    'find duplicate files
    Private Sub mnuFindDuplicateFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindDuplicateFiles.Click
        FindDuplicateFiles()
    End Sub

    'find and remove non-existent files
    Private Sub mnuFindNonExistentFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindNonExistentFiles.Click
        FindNonExistentFiles()
    End Sub

    Private Sub mnuFlagsEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFlagsEdit.Click
        Dim ResultFlag As Boolean
        FlagsEdit(ResultFlag)
    End Sub

    Private Sub mnuImportDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportDatabase.Click
        MeDatabaseImport()
    End Sub

End Class
