Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.LookAndFeel

Partial Friend Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

    ' *** frmMusicEditDb - misc subs ***

    '----------------------------------------------------------------------------
    ' Purpose:  Finds non-existent files. Options: repair bad pathnames, remove
    '             items from database if the music file can't be found, or set
    '             a field (such as cue sheet) to blank if file not found.
    '----------------------------------------------------------------------------
    Private Sub FindNonExistentFiles()
        Try
            Dim i As Integer
            Dim MyEvent As Microsoft.VisualBasic.MsgBoxResult
            Dim RepairBadPathnamesFlag As Boolean
            Dim RemoveNotFoundItemsFlag As Boolean
            Dim ClearNotFoundFilesFlag As Boolean
            Dim NB As Integer = 3
            ' Arrays are used from index 1 to NB, and index 0 is unused. Boxes 1, 2 and 3 map to
            ' repair, remove and clear.
            Dim CheckText(NB) As String
            Dim CheckValue(NB) As Boolean

            For i = 1 To NB
                CheckValue(i) = False
            Next i

            CheckText(1) = "Re&pair bad pathnames (if possible)"
            CheckText(2) = "Re&move item from database if music file not found"
            CheckText(3) = "&Clear cue sheet (or lyrics) field if file not found"

            Dim MyForm As New frmMultipleCheckbox
            MyForm.InitializeFormIcon(MainX.MasterImageList, 23) ' *** hourglass ***
            MyForm.NBox = NB
            MyForm.FormCaption = "Find non-existent files"
            MyForm.CheckText = CheckText
            MyForm.CheckValue = CheckValue
            MyForm.ShowDialog()
            MyEvent = MyForm.ReturnValue
            ' The flags stay False unless the dialog returns Ok. Any other result exits below,
            ' before the form is disabled.
            If MyEvent = MsgBoxResult.Ok Then
                RepairBadPathnamesFlag = MyForm.CheckValue(1)
                RemoveNotFoundItemsFlag = MyForm.CheckValue(2)
                ClearNotFoundFilesFlag = MyForm.CheckValue(3)
            End If
            MyForm = Nothing

            If MyEvent <> MsgBoxResult.Ok Then
                Exit Sub
            End If

            MeEnable(False)

            IpBegin("Finding non-existent files...", "", 0, True)
            With InProgressControl1
                .CancelPrompt = "Abort find non-existent files?"
                ' The gauge runs to NRec and is advanced once per record read.
                .GaugeMaxValue = EditMusicDatabase.NRec
                .GaugeVisible = True
            End With

            Const TagIdNull As Integer = 0

            Dim CueSheetPathname As String
            Dim LyricsPathname As String
            Dim NCueSheet As Integer = 0 ' cue sheets checked
            Dim NNotFoundFile As Integer = 0 ' # of non existent files
            Dim NClear As Integer = 0 ' # of bad cue sheets or lyric files cleared from entry
            Dim NLyrics As Integer = 0 ' lyric files checked
            Dim NMp3File As Integer = 0 ' number of music files checked
            Dim NRecordDeleted As Integer = 0 ' # of records deleted
            Dim NRepair As Integer = 0 ' # pathnames repaired
            Dim RecCount As Integer = 0 ' record counter
            Dim MusicRecMp3 As DatabaseCsdsX.MusicRecord
            Dim Mp3Filename As String
            Dim FilePathnameOld As String
            Dim RemoveItemFlag As Boolean
            Dim BadPathnameMp3 As Boolean
            Dim ShowOnceFlag As Boolean
            Dim ErrMsg1 As New System.Text.StringBuilder

            Dim RepairedPathname As String = String.Empty

            Dim Rs As dao.Recordset = EditMusicDatabase.ScanBegin(TagIdNull, False)
            ' A cancel leaves the loop early, and the counts and summary then cover only the
            ' records scanned.
            Do While Not Rs.EOF And Not InProgressControl1.IsCancelled

                MeClassRefresh.TryDoEvents()

                RecCount += 1

                MusicRecMp3 = EditMusicDatabase.RecordsetRead(Rs, TagIdNull)
                InProgressControl1.LowerText = MusicRecMp3.Title

                Dim UniqueId As Integer = MusicRecMp3.UniqueId

                ShowOnceFlag = False
                RemoveItemFlag = False

                NMp3File += 1

                Mp3Filename = MusicX.GetMp3Pathname(MusicRecMp3.MusicPathname, BadPathnameMp3)
                ' BadPathnameMp3 True is the case where no missing file is reported. Here only the
                ' stored text can be rewritten.
                If BadPathnameMp3 = True Then
                    If RepairBadPathnamesFlag = True Then
                        ' *** check if filename needs correction, even if file exists
                        FilePathnameOld = MusicRecMp3.MusicPathname
                        ' Rewrites only when the resolved path differs from the stored one
                        ' (ignoring case) and the stored value carries a folder. A bare stored
                        ' name such as Song.mp3 is kept as is.
                        If StrComp(Mp3Filename, FilePathnameOld, CompareMethod.Text) <> 0 Then
                            If FilenameFromPathname(FilePathnameOld) <> FilePathnameOld Then
                                NRepair += 1
                                UpdateField(UniqueId, "Filename", Mp3Filename, 1)
                            End If
                        End If
                    End If
                Else
                    If RepairBadPathnamesFlag = True Then
                        FilePathnameOld = MusicRecMp3.MusicPathname
                        ' BadPathnameMp3 is overwritten with the repair's found result. Without
                        ' the repair option it keeps the False it had on entering this branch, so
                        ' the file is reported missing.
                        RepairNonExistentFile(FilePathnameOld, Mp3Folder, ".mp3", MusicRecMp3, RepairedPathname, BadPathnameMp3)
                    End If

                    If BadPathnameMp3 = True Then
                        NRepair += 1
                        UpdateField(UniqueId, "Filename", RepairedPathname, 1)
                    Else
                        If ShowOnceFlag = False Then ' *** if file not found, only show these info once per item ***
                            ShowOnceFlag = True
                            ' Each record gets one ID header, separated from the previous record
                            ' by a blank line, followed by one indented line per missing file.
                            If ErrMsg1.Length > 0 Then
                                ErrMsg1.AppendLine()
                                ErrMsg1.AppendLine()
                            End If
                            ErrMsg1.Append(MusicX.MusicGetIdStr(MusicRecMp3))
                        End If
                        ErrMsg1.AppendLine()
                        ErrMsg1.Append("     " & Mp3Filename)
                        NNotFoundFile += 1
                        InProgressControl1.CounterValue = NNotFoundFile

                        If RemoveNotFoundItemsFlag = True Then
                            RemoveItemFlag = True
                        End If
                    End If
                End If

                ' A removed record skips the cue sheet and lyrics checks, since its fields are
                ' gone with it.
                If RemoveItemFlag = True Then
                    EditMusicDatabase.RecordDeleteByUniqueId(MusicRecMp3.UniqueId)
                    NRecordDeleted += 1
                Else
                    ' **** 
                    ' **** check cue sheet pathname
                    ' **** 
                    If MusicRecMp3.CueSheetPathname.StartsWith("SD:") Then ' *** skip secure data (checksum) flag items ***
                        CueSheetPathname = String.Empty
                    ElseIf MusicRecMp3.CueSheetPathname.StartsWith("RD:") Then
                        CueSheetPathname = String.Empty ' *** skip removed data flag items ***
                    Else
                        CueSheetPathname = GetCueSheetPathname(MusicRecMp3.CueSheetPathname)
                    End If

                    ' A flagged entry has an empty pathname at this point, so it is neither
                    ' counted nor checked.
                    If CueSheetPathname.Length > 0 Then
                        NCueSheet += 1
                        If ExistFile(CueSheetPathname) = True Then
                            If MusicRecMp3.CueSheetPathname.StartsWith("SD:") Then
                                FileDelete(CueSheetPathname, 0)
                            ElseIf MusicRecMp3.CueSheetPathname.StartsWith("RD:") Then
                                FileDelete(CueSheetPathname, 0)
                            Else
                                If RepairBadPathnamesFlag = True Then
                                    ' *** check if filename needs correction, even if file exists
                                    FilePathnameOld = MusicRecMp3.CueSheetPathname
                                    If StrComp(CueSheetPathname, FilePathnameOld, CompareMethod.Text) <> 0 Then
                                        If FilenameFromPathname(FilePathnameOld) <> FilePathnameOld Then
                                            NRepair += 1
                                            UpdateField(UniqueId, "CueSheet", CueSheetPathname, 1)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If RepairBadPathnamesFlag = True Then
                                FilePathnameOld = MusicRecMp3.CueSheetPathname
                                RepairNonExistentFile(FilePathnameOld, CueSheetFolder, ".html", MusicRecMp3, RepairedPathname, BadPathnameMp3)
                            Else
                                ' Resets the flag left over from the music file step. Without it,
                                ' a True from there would write RepairedPathname into CueSheet and
                                ' count it as a repair.
                                BadPathnameMp3 = False
                            End If

                            If BadPathnameMp3 = True Then
                                NRepair += 1
                                UpdateField(UniqueId, "CueSheet", RepairedPathname, 1)
                            Else
                                ' Clearing takes the place of reporting, so a cleared entry is not
                                ' added to the not-found list or count.
                                If ClearNotFoundFilesFlag = True Then
                                    NClear += 1
                                    UpdateField(UniqueId, "CueSheet", "", 1)
                                Else
                                    If ShowOnceFlag = False Then ' *** if file not found, only show these info once per item ***
                                        ShowOnceFlag = True
                                        If ErrMsg1.Length > 0 Then
                                            ErrMsg1.AppendLine()
                                            ErrMsg1.AppendLine()
                                        End If
                                        ErrMsg1.Append(MusicX.MusicGetIdStr(MusicRecMp3))
                                    End If
                                    ErrMsg1.AppendLine()
                                    ErrMsg1.Append("     " & CueSheetPathname)
                                    NNotFoundFile += 1
                                    InProgressControl1.CounterValue = NNotFoundFile
                                End If
                            End If

                        End If
                    End If

                    ' **** 
                    ' **** check lyrics pathname
                    ' **** 
                    If MusicRecMp3.LyricsPathname.StartsWith("LY:") Then ' *** skip lyrics in database flag items ***
                        LyricsPathname = String.Empty
                    Else
                        LyricsPathname = GetLyricsPathname(MusicRecMp3.LyricsPathname)
                    End If
                    If LyricsPathname.Length > 0 Then
                        NLyrics += 1
                        If ExistFile(LyricsPathname) = True Then
                            If MusicRecMp3.LyricsPathname.StartsWith("LY:") Then ' *** lyrics in database flag ***
                                FileDelete(LyricsPathname, 0)
                            Else
                                If RepairBadPathnamesFlag = True Then
                                    ' *** check if filename needs correction, even if file exists
                                    FilePathnameOld = MusicRecMp3.LyricsPathname
                                    If StrComp(LyricsPathname, FilePathnameOld, CompareMethod.Text) <> 0 Then
                                        If FilenameFromPathname(FilePathnameOld) <> FilePathnameOld Then
                                            NRepair += 1
                                            UpdateField(UniqueId, "Lyrics", LyricsPathname, 1)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If RepairBadPathnamesFlag = True Then
                                FilePathnameOld = MusicRecMp3.LyricsPathname
                                RepairNonExistentFile(FilePathnameOld, LyricsFolder, ".txt", MusicRecMp3, RepairedPathname, BadPathnameMp3)
                            Else
                                ' Same reset for lyrics. A True left over from the cue sheet step
                                ' would otherwise be counted as a lyrics repair.
                                BadPathnameMp3 = False
                            End If

                            If BadPathnameMp3 = True Then
                                NRepair += 1
                                UpdateField(UniqueId, "Lyrics", RepairedPathname, 1)
                            Else
                                If ClearNotFoundFilesFlag = True Then
                                    NClear += 1
                                    UpdateField(UniqueId, "Lyrics", "", 1)
                                Else
                                    If ShowOnceFlag = False Then ' *** if file not found, only show these info once per item ***
                                        ShowOnceFlag = True
                                        If ErrMsg1.Length > 0 Then
                                            ErrMsg1.AppendLine()
                                            ErrMsg1.AppendLine()
                                        End If
                                        ErrMsg1.Append(MusicX.MusicGetIdStr(MusicRecMp3))
                                    End If
                                    ErrMsg1.AppendLine()
                                    ErrMsg1.Append("     " & LyricsPathname)
                                    NNotFoundFile += 1
                                    InProgressControl1.CounterValue = NNotFoundFile
                                End If
                            End If

                        End If
                    End If
                End If

                Rs.MoveNext()

                InProgressControl1.GaugeValue = RecCount

            Loop
            EditMusicDatabase.ScanEnd(Rs)

            IpEnd()

            ' The grid is reloaded and the changes flag set only when a repair, removal or clear
            ' was written.
            If NRecordDeleted + NRepair + NRecordDeleted + NClear > 0 Then ' at least 1 item altered or deleted
                LoadData()
                SetChangesMadeFlag(True)
            End If

            MeEnable(True)

            Dim Msg1 As String = ""
            If RepairBadPathnamesFlag = True Then
                Msg1 = Msg1 & PluralX.Plural(NRepair, "pathname", 513) & "repaired." & vbCrLf & vbCrLf
            End If
            If RemoveNotFoundItemsFlag = True Then
                Msg1 = Msg1 & PluralX.Plural(NRecordDeleted, "database item", 513) & "removed." & vbCrLf & vbCrLf
            End If

            If ClearNotFoundFilesFlag = True Then
                Msg1 = Msg1 & PluralX.Plural(NClear, "cue sheet or lyrics file", 513) & "cleared." & vbCrLf & vbCrLf
            End If

            Msg1 = Msg1 & PluralX.Plural(NMp3File, "music file", 513) & "checked." & vbCrLf
            Msg1 = Msg1 & PluralX.Plural(NCueSheet, "cue sheet file", 513) & "checked." & vbCrLf
            Msg1 = Msg1 & PluralX.Plural(NLyrics, "lyrics file", 513) & "checked." & vbCrLf & vbCrLf

            If NNotFoundFile > 0 Then
                Msg1 = Msg1 & PluralX.Plural(NNotFoundFile, "file", 512) & "not found." & vbCrLf & vbCrLf
            End If

            ' The text viewer with the full list is used only when something was missing;
            ' otherwise a plain message box shows the counts.
            If NNotFoundFile <> 0 Then
                MyTextViewerOwner(Me, 0, 0, MyMsgBox2X.MMB2.MUSIC, "Find non-existent files", "List of non-existent files", Msg1 & ErrMsg1.ToString, "", 64, 0, 8192)
            Else
                Msg1 = Msg1 & "No non-existent files found"
                MyMsgBox2NoReturn(Msg1, MsgBoxStyle.OkOnly, "Find non-existent files", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  Try to repair non-existent file pathname.
    '----------------------------------------------------------------------------
    Private Sub RepairNonExistentFile( _
    ByRef FilePathname As String, _
    ByRef CurFolder As String, _
    ByRef CurExt As String, _
    ByRef MusicRec As DatabaseCsdsX.MusicRecord, _
    ByRef RepairedPathname As String, _
    ByRef FileExistsFlag As Boolean _
    )
        Try
            Dim nent As Integer

            ' Set before any work, so an exception or a failed search reports not found. Callers
            ' read RepairedPathname only when this flag is True.
            FileExistsFlag = False ' *** assume failure ***

            Dim WorkFilename As String
            Dim WorkFolder As String

            nent = 0
            ' At most two strategies, stopping at the first one that finds a file. When neither
            ' does, RepairedPathname holds the last path tried.
            Do While nent < 2 And FileExistsFlag = False
                nent += 1
                Select Case nent
                    Case 1 ' *** try same filename, new folder ***
                        RepairedPathname = FolderAndFilename(CurFolder, FilenameFromPathname(FilePathname))
                        FileExistsFlag = ExistFile(RepairedPathname)
                    Case 2 ' *** build filename from title, label and label number; look in original folder, then in current folder
                        ' Example: title " My Song ", label name LabelA, label number "12" and
                        ' extension .mp3 give "MySong-LabelA-12.mp3". Spaces are removed from the
                        ' whole name, including those inside the title and label name.
                        WorkFilename = (MusicRec.Title.Trim & "-" & _
                                                        MusicLabels.IdToLabelName(MusicRec.LabelId, 0) & _
                                                        "-" & MusicRec.LabelNumber.Trim & CurExt) _
                                                        .Replace(" ", "")

                        WorkFolder = FolderFromPathname(FilePathname, 0)
                        ' When the stored value has no folder, the stored value itself is checked
                        ' again before CurFolder is tried.
                        If Not WorkFolder.Length > 0 Then
                            RepairedPathname = FilePathname
                        Else
                            RepairedPathname = FolderAndFilename(WorkFolder, WorkFilename)
                        End If
                        FileExistsFlag = ExistFile(RepairedPathname)
                        If FileExistsFlag = False Then
                            ' *** didn't find in original folder; look in current folder instead
                            RepairedPathname = FolderAndFilename(CurFolder, WorkFilename)
                            FileExistsFlag = ExistFile(RepairedPathname)
                        End If
                End Select
            Loop
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  Locate all duplicate file entries (same pathname, different ID
    '             numbers).
    '----------------------------------------------------------------------------
    Private Sub FindDuplicateFiles()

        Try
            MeEnable(False)

            Dim NRecord As Integer = EditMusicDatabase.NRec

            IpBegin("Searching for duplicate music files...", "", 0, True)
            With InProgressControl1
                .CancelPrompt = "Abort searching for duplicate music files?"
                .GaugeMaxValue = NRecord
                .IpMessage = "Searching for duplicate music files (1 of 2)..."
                .GaugeVisible = True
            End With

            ' *** create music file and ID string arrays
            Dim MusicPathname(NRecord) As String
            Dim TitleMp3(NRecord) As String
            Dim UniqueId(NRecord) As Integer
            Dim TitleMp3Title(NRecord) As String

            ' ****************************************************************

            Const TagIdNull As Integer = 0
            Dim Rs As dao.Recordset = EditMusicDatabase.ScanBegin(TagIdNull, False)
            Dim RecCount As Integer = 0
            Dim MusicRecMp3 As DatabaseCsdsX.MusicRecord
            Do While Not Rs.EOF And Not InProgressControl1.IsCancelled

                MeClassRefresh.TryDoEvents()

                RecCount += 1
                MusicRecMp3 = EditMusicDatabase.RecordsetRead(Rs, TagIdNull)

                ' Trimmed here and compared ignoring case below, so paths differing only in case
                ' or outer spaces count as duplicates.
                MusicPathname(RecCount) = MusicRecMp3.MusicPathname.Trim
                TitleMp3(RecCount) = MusicX.MusicGetIdStr(MusicRecMp3)
                UniqueId(RecCount) = MusicRecMp3.UniqueId
                TitleMp3Title(RecCount) = MusicRecMp3.Title

                Rs.MoveNext()

                InProgressControl1.GaugeValue = RecCount
            Loop
            EditMusicDatabase.ScanEnd(Rs)

            ' ****************************************************************

            Dim NMp3File As Integer = 0
            Dim NDuplicate As Integer = 0

            With InProgressControl1
                .IpMessage = "Searching for duplicate music files (2 of 2)..."
                .GaugeValue = 0
            End With

            Dim ErrMsg1 As New System.Text.StringBuilder

            ' *** scan array
            Dim i As Integer
            Dim j As Integer
            Dim PathMp3 As String
            Dim PathMp32 As String
            Dim ShowOnceFlag As Boolean

            i = 0
            Do While i < NRecord And Not InProgressControl1.IsCancelled
                MeClassRefresh.TryDoEvents()
                i += 1
                PathMp3 = MusicPathname(i)
                NMp3File += 1
                ' j starts at i and is incremented before use, so each pair is compared once. n
                ' records take n(n-1)/2 comparisons.
                j = i
                Do While j < NRecord And Not InProgressControl1.IsCancelled
                    MeClassRefresh.TryDoEvents()
                    j += 1
                    PathMp32 = MusicPathname(j)
                    ' Reset for each j, so every matching pair gets its own block, header
                    ' included.
                    ShowOnceFlag = False
                    If StrComp(PathMp3, PathMp32, CompareMethod.Text) = 0 Then
                        ' **** add items to list
                        If ShowOnceFlag = False Then
                            ShowOnceFlag = True
                            If ErrMsg1.Length > 0 Then
                                ErrMsg1.AppendLine()
                                ErrMsg1.AppendLine()
                            End If
                            ErrMsg1.AppendLine(TitleMp3(i))
                        End If
                        ErrMsg1.AppendLine(PathMp3)
                        ErrMsg1.AppendLine("ID:" & UniqueId(i) & "     " & TitleMp3Title(i))
                        ErrMsg1.AppendLine("ID:" & UniqueId(j) & "     " & TitleMp3Title(j))
                        ' *** count
                        NDuplicate += 1
                        InProgressControl1.CounterValue = NDuplicate
                    End If
                Loop
                ' The second pass reuses the first pass's gauge maximum and advances once per
                ' outer record.
                InProgressControl1.GaugeValue = i
            Loop

            IpEnd()

            MeEnable(True)

            ' ****************************************************************

            Dim Msg1 As String = PluralX.Plural(NMp3File, "music file", 512) & "checked." & vbCrLf & vbCrLf

            If NDuplicate > 0 Then
                Msg1 = Msg1 & PluralX.Plural(NDuplicate, "duplicate music file", 512) & "found." & vbCrLf & vbCrLf
            End If

            If NDuplicate <> 0 Then
                MyTextViewerOwner(Me, 0, 0, MyMsgBox2X.MMB2.MUSIC, "Duplicate Music Files", "List of duplicate music files", Msg1 & ErrMsg1.ToString, "", 64, 0, 0)
            Else
                Msg1 = Msg1 & "No duplicate music files found"
                MyMsgBox2NoReturn(Msg1, MsgBoxStyle.OkOnly, "Duplicate Music Files", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  Display message so user can select whether to send to Recycle Bin
    '             or just remove from database. Also deletes entry from database.
    '----------------------------------------------------------------------------
    Private Sub MeRemoveFromDatabase()

        Try
            ' ================================================================
            ' *** Find item to remove ***
            ' ================================================================

            Dim Pathname1 As String
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicRecFromCurrentRow()
            ' A UniqueId of zero or less means no record behind the focused row, so nothing is
            ' removed.
            If MusicRec.UniqueId <= 0 Then Exit Sub

            Dim UniqueId As Integer = MusicRec.UniqueId

            ' ================================================================
            ' *** put up message asking user what to do ***
            ' ================================================================

            Dim NButtonBox As Integer = 2

            ' Indexes 1 and 2 hold the two choices, and index 0 is unused.
            Dim ButtonBoxText(2) As String
            Dim MmsgButtonBox(2) As MyMsgBox2X.MMB2

            ButtonBoxText(1) = "Remove from music database"
            MmsgButtonBox(1) = MyMsgBox2X.MMB2.REMOVE

            ButtonBoxText(2) = "Remove from music database" & vbCrLf & "and send file to Recycle Bin"
            MmsgButtonBox(2) = MyMsgBox2X.MMB2.DELETE_RED_X

            ' Preset to 3, so if the dialog leaves it unchanged, Case Else is reached and nothing
            ' is removed.
            Dim ButtonReturn As Integer = 3
            Dim TitleText As String = ""

            Dim ButtonBoxRtf As New clsRtfWriter(ButtonBoxX.RtfButtonBox)
            ButtonBoxX.RtfButtonBox.Clear()
            ButtonBoxRtf.FontBold = True
            ButtonBoxRtf.FontSize = 12
            ButtonBoxRtf.AppendLine(MusicX.MusicGetIdStr(MusicRec), HorizontalAlignment.Left)
            ButtonBoxRtf.FontBold = False
            ButtonBoxX.RtfButtonBoxWidth = 400

            Call ButtonBoxX.ButtonBoxWithIconAndButtonIcons(MainX.MasterImageList, 2, "Confirm Remove Item", "", NButtonBox, ButtonBoxText, MmsgButtonBox, ButtonReturn, 1859, 1)

            Dim DeleteEntireFile As Boolean = False
            Select Case ButtonReturn
                Case 1 ' *** remove from database only ***
                Case 2 ' *** also remove from disk ***
                    DeleteEntireFile = True
                Case Else
                    Exit Sub
            End Select

            ' ================================================================
            ' *** if requested, also send to Recycle Bin ***
            ' ================================================================
            If DeleteEntireFile = True Then
                Pathname1 = MusicRec.MusicPathname
                FileDeleteToRecycleBin(Pathname1, 1)
                ' The notice appears only if the file is gone afterwards. The database entry is
                ' removed either way.
                If ExistFile(Pathname1) = False Then
                    Dim Msg1 As String = Pathname1 & vbCrLf & vbCrLf & "File sent to Recycle Bin."
                    Notification(Me, "", Msg1, 10, 5, 3)
                End If
            End If

            ' ================================================================
            ' *** remove item from database (and data grid) ***
            ' ================================================================

            MousePush(Me, True)

            ' *** calculate new "focused row" value ***
            Dim CurTopIndex As Integer = XtraGridTopRowIndexGet(GridControl1)
            ' Taken before the delete, while the row being removed is still in the grid.
            Dim UniqueIdAfterDelete As Integer = XtraGridUniqueIdAfterDelete(GridControl1)

            ' *** remove item from music database ***
            EditMusicDatabase.RecordDeleteByUniqueId(UniqueId)

            If XtraGridFocusedRowIsLeafNode(GridControl1) = True Then
                ' *** remove item from "visual data grid" only if it's a leaf node ***
                XtraGridDeleteRowByUniqueId(GridControl1, UniqueId)
            End If

            ' *** set focused row ***
            XtraGridSetRowFocusByUniqueId(GridControl1, UniqueIdAfterDelete)

            ' *** update "Prev", "Next" navigator buttons ***
            AfterNavigate()

            SetChangesMadeFlag(True)
            MousePop(Me)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  This sub is to prevent concurrency problems with GotFocus for
    '             TextEdit1 (used for "enter edit mode"). When you make a change
    '             to the grid, it calls the form's RowFocus function. But it's
    '             possible, if the UniqueID is changed, it'll accidentally modify
    '             the GotFocus, leaving the user in non-edit mode. This code
    '             simulates clicking on the text box, and makes sure the
    '             navigate button state is correct.
    '----------------------------------------------------------------------------
    Private Sub AfterNavigate()
        ' *** check if ok to refresh music database data ***
        If LoadDataIpFlag = True Then Exit Sub
        If MusicEditDatabaseLoadIpFlag = True Then Exit Sub
        ' *** if database not loaded, exit now ***
        If MusicEditDbLoadedFlag = False Then Exit Sub
        ' *** disable other calls on this routine if it's already running ***
        Static TempFlag As Boolean = False
        ' The static flag blocks reentry. A call made while RowFocus is running returns at once
        ' instead of running RowFocus again. Being Static, the flag is shared by every call on
        ' this form instance.
        If TempFlag = True Then Exit Sub
        TempFlag = True
        RowFocus()
        TempFlag = False
    End Sub

    '---------------------------------------------------------------------------------------
    ' Purpose:  navigate to first record
    '---------------------------------------------------------------------------------------
    Private Sub NavigateToFirst()
        XtraGridRout3X.XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 2)
        AfterNavigate()
    End Sub

    '---------------------------------------------------------------------------------------
    ' Purpose:  navigate to last (bottom) record
    '---------------------------------------------------------------------------------------
    Private Sub NavigateToLast()
        XtraGridRout3X.XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.LAST, 2)
        AfterNavigate()
    End Sub

    '---------------------------------------------------------------------------------------
    ' Purpose:  move to next record
    '---------------------------------------------------------------------------------------
    Private Sub NavigateToNext()
        XtraGridRout3X.XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.NEXT, 2)
        AfterNavigate()
    End Sub

    '---------------------------------------------------------------------------------------
    ' Purpose:  move to previous record
    '---------------------------------------------------------------------------------------
    Private Sub NavigateToPrev()
        XtraGridRout3X.XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.PREVIOUS, 2)
        AfterNavigate()
    End Sub


    '----------------------------------------------------------------------------
    ' Purpose:  start progress bar for activity in MusicControl1.
    '----------------------------------------------------------------------------
    Private Sub IpBegin(ByVal CaptionStr1 As String, ByVal CaptionStr2 As String, ByVal Counter As Integer, ByVal ShowAbortButtonFlag As Boolean)

        ' *** ip control variables ***

        Try
            ' MusicControl1 stays disabled until IpEnd, so every IpBegin needs a matching IpEnd.
            MusicControl1.Enabled = False

            With InProgressControl1
                .IpMessage = CaptionStr1
                .LowerText = CaptionStr2
                .CounterValue = Counter
                .CancelButtonVisible = ShowAbortButtonFlag
                .HourglassCursor = True
                .CancelMsgboxCaption = Me.Text
                .BeginControl()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  end progress bar data
    '----------------------------------------------------------------------------
    Private Sub IpEnd()

        Try
            InProgressControl1.EndControl()
            MusicControl1.Enabled = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------
    ' Purpose:  Add new music files from a folder to the music database,
    '             skipping files that are already in the database.
    ' 
    ' Calls sub AddMusicFile for each file.
    '----------------------------------------------------------------------------
    Private Sub AddSetOfFiles()

        Dim CodeLocation As Short = 0

        Try
            Dim FilenameToImport() As String
            Dim NMp3Files As Integer ' *** number of files in queue folder ***

            Dim FilePathname1 As String
            Dim NFileAdd As Integer
            Const TagIdNull As Integer = 0
            Dim i As Integer
            Dim j As Integer
            Dim n As Integer
            Dim NFile As Integer
            Dim FilenameMp32 As String
            Dim NMp3FileOriginal As Integer

            Dim GaugeCount As Integer ' *** running gauge value ***
            Dim FlagMaskMp3(6) As Short
            Dim QueueFolder As String = String.Empty
            Dim FileExtension As String = String.Empty
            Dim ProcessTagsFlag As Boolean
            Dim TraverseSubfoldersFlag As Boolean
            Dim SkipLabelDeterminationFlag As Boolean
            Dim NDuplicate As Integer
            Dim SetTitleToFilenameFlag As Boolean
            Dim FileExists1 As Boolean
            Dim Msg1 As String
            Dim SkipFlag As Boolean

            ' ===============================================
            ' *** get user confirmation ***
            ' ===============================================
            Dim MyEvent As Microsoft.VisualBasic.MsgBoxResult
            Dim MyForm As New frmMusicImport
            MyForm.FromWhere = 0
            MyForm.FileExtension = FileExtension
            MyForm.ShowDialog()
            MyEvent = MyForm.ReturnValue
            QueueFolder = MyForm.Folder
            FileExtension = MyForm.FileExtension

            ProcessTagsFlag = MyForm.ProcessTagsFlag
            TraverseSubfoldersFlag = MyForm.TraverseSubfoldersFlag
            SetTitleToFilenameFlag = MyForm.SetTitleToFilenameFlag
            SkipLabelDeterminationFlag = MyForm.SkipLabelDeterminationFlag
            MyForm = Nothing

            If MyEvent <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            ' ===============================================

            CodeLocation = 10

            ' Playback is stopped, and the player window is hidden below until the summary has
            ' been shown.
            MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)

            MeEnable(False)

            NFileAdd = 0
            NDuplicate = 0

            CodeLocation = 20

            Dim FileSearch As Short
            If TraverseSubfoldersFlag Then
                FileSearch = 17
            Else
                FileSearch = 1
            End If
            FilenameToImport = FileList(QueueFolder, "*." & FileExtension, FileSearch)
            ' Entries are read from index 1, so the file count is Length - 1. Zero or less means
            ' nothing to import, and the routine ends here.
            NMp3Files = FilenameToImport.Length - 1

            CodeLocation = 30

            ' Re-enabled before the next dialog, so every early exit below leaves the form usable.
            MeEnable(True)

            If NMp3Files <= 0 Then
                Dim ErrMsg As String = "Folder = " & QueueFolder & vbCrLf & vbCrLf & "No " & FileExtension & " files found in folder."
                MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.OkOnly, "Add New Music Files", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            NMp3FileOriginal = NMp3Files
            ' The gauge maximum is records plus files. Each record adds one, and each queued file
            ' adds one, either as a duplicate in the first pass or in the import pass. Example:
            ' 100 records and 10 files with 3 duplicates reach 100 + 3 + 7 = 110, which equals
            ' NFile.
            NFile = EditMusicDatabase.NRec + NMp3Files

            CodeLocation = 40

            ' ===============================================
            ' *** get user confirmation for flag mask ***
            ' ===============================================
            Dim MyForm3 As New frmMusicItemFlags
            MyForm3.ItemTitle = "Select genre flags for music to be added"
            ' The mask starts at zero for slots 1 to 6. FlagMaskMp3 is copied only on Ok, and any
            ' other result exits.
            For i = 1 To 6
                MyForm3.FlagMask(i) = 0
            Next i
            MyForm3.ShowDialog()
            MyEvent = MyForm3.ReturnValue
            If MyEvent = MsgBoxResult.Ok Then
                For i = 1 To 6
                    FlagMaskMp3(i) = MyForm3.FlagMask(i)
                Next i
            End If
            MyForm3 = Nothing

            If MyEvent <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            ' ===============================================

            MeEnable(False)

            ' *** get sort/filter string ***
            Dim FilterString As String = String.Empty
            Dim FilterString2 As String = String.Empty
            Dim FilterString2b As String = String.Empty
            Dim InitialSort As XtraGridRout1X.XtraGridSort
            XtraGridRout1X.XtraGridFilterGet(GridControl1, FilterString, FilterString2, FilterString2b, InitialSort)

            CodeLocation = 50

            If MusicPlayerLoadedFlag = True Then
                FormMusicPlayer.Visible = False
            End If

            IpBegin("Adding new " & FileExtension & " files to Music Database...", "", 0, True)
            With InProgressControl1
                .CancelPrompt = "Abort adding new " & FileExtension & " files?"
                .GaugeMaxValue = NFile
                .GaugeVisible = True
            End With

            CodeLocation = 60

            MpEditDbDisableUnknownLabelMessageFlag = False

            GaugeCount = 0
            n = 0

            CodeLocation = 70

            Dim Rs As dao.Recordset = EditMusicDatabase.ScanBegin(TagIdNull, False)

            CodeLocation = 80

            Dim MusicRecMp3 As DatabaseCsdsX.MusicRecord
            Do While Not Rs.EOF And Not InProgressControl1.IsCancelled

                MeClassRefresh.TryDoEvents()

                n += 1
                GaugeCount += 1

                CodeLocation = 90

                MusicRecMp3 = EditMusicDatabase.RecordsetRead(Rs, TagIdNull)

                CodeLocation = 91

                Dim Mp3PathnameMp3 As String = MusicRecMp3.MusicPathname
                ' The stored pathname is compared both as stored and joined to CSDS1.Mp3Folder.
                ' This lets entries kept as bare filenames still match a queued file.
                Dim Mp3Filename2 As String = FolderAndFilename(CSDS1.Mp3Folder, Mp3PathnameMp3)

                j = 0
                Do While j < NMp3Files And Not InProgressControl1.IsCancelled
                    CodeLocation = 100
                    j += 1

                    ' *** check if current music file pathname is on list of music files ***
                    FilenameMp32 = FolderAndFilename(QueueFolder, FilenameToImport(j))

                    CodeLocation = 101

                    If StrComp(Mp3PathnameMp3, FilenameMp32, CompareMethod.Text) = 0 Then
                        FileExists1 = True
                    ElseIf StrComp(Mp3Filename2, FilenameMp32, CompareMethod.Text) = 0 Then
                        FileExists1 = True
                    Else
                        FileExists1 = False
                    End If
                    If FileExists1 = True Then
                        GaugeCount += 1
                        NDuplicate += 1
                        NMp3Files -= 1
                        ' Removes the matched name by moving the last active entry into slot j and
                        ' shrinking the list by one. Setting j to the new count ends the scan for
                        ' this record, so each record removes at most one queued file. Example:
                        ' with a, b, c and a match on b, the list becomes a, c with a count of 2.
                        ' A match on c just drops it, and the loop ends because j is now past the
                        ' count.
                        If j <= NMp3Files Then
                            FilenameToImport(j) = FilenameToImport(NMp3Files + 1)
                            j = NMp3Files
                        End If
                    End If

                    CodeLocation = 102
                Loop

                Rs.MoveNext()

                InProgressControl1.GaugeValue = GaugeCount

            Loop

            CodeLocation = 110

            EditMusicDatabase.ScanEnd(Rs)

            CodeLocation = 120

            j = 0
            ' Only entries 1 to NMp3Files remain after duplicates are dropped. A cancel during the
            ' first pass also skips this loop.
            Do While j < NMp3Files And Not InProgressControl1.IsCancelled
                MeClassRefresh.TryDoEvents()

                CodeLocation = 130

                j += 1
                FilePathname1 = FolderAndFilename(QueueFolder, FilenameToImport(j))

                CodeLocation = 131

                GaugeCount += 1
                If ExistFile(FilePathname1) = False Then
                    ' *** file doesn't exist; probably on list multiple times
                Else
                    CodeLocation = 140

                    AddMusicFile(FilePathname1, FlagMaskMp3, ProcessTagsFlag, SetTitleToFilenameFlag, SkipLabelDeterminationFlag)

                    CodeLocation = 141

                    NFileAdd += 1

                    CodeLocation = 142

                    With InProgressControl1
                        .CounterValue = NFileAdd
                        .LowerText = FilenameFromPathname(FilePathname1)
                    End With
                End If

                CodeLocation = 150

                InProgressControl1.GaugeValue = GaugeCount
            Loop

            CodeLocation = 160

            ReDim FilenameToImport(0)

            CodeLocation = 170

            If NFileAdd > 0 Then
                ' After a successful add, focus goes to the row with the highest UniqueId.
                XtraGridRout1X.XtraGridSetRowFocusByUniqueId(GridControl1, EditMusicDatabase.HighestUniqueId)
            End If

            CodeLocation = 180

            AfterNavigate()

            CodeLocation = 190

            ' Captured before IpEnd ends the progress control, for the aborted note in the
            ' summary.
            SkipFlag = InProgressControl1.IsCancelled
            IpEnd()

            FilterByToday(0)

            MeEnable(True)

            CodeLocation = 200

            Msg1 = "Folder = " & QueueFolder & vbCrLf & vbCrLf & PluralX.Plural(NMp3FileOriginal, FileExtension & " file", 512) & "in folder." & vbCrLf & vbCrLf & PluralX.Plural(NDuplicate, "duplicate file", 512) & "found." & vbCrLf & PluralX.Plural(NFileAdd, "file", 512) & "added."
            If SkipFlag Then
                Msg1 = Msg1 & vbCrLf & vbCrLf & "Processing aborted via user request"
            End If
            MyMsgBox2NoReturn(Msg1, MsgBoxStyle.OkOnly, "Add New Music Files", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")

            CodeLocation = 210

            ' *** make music player visible again if it was loaded and made invisible before ***
            If MusicPlayerLoadedFlag = True Then
                FormMusicPlayer.Visible = True
            End If

        Catch ex As Exception
            ' CodeLocation holds the last step reached, so the message shows where the import
            ' stopped.
            ExceptionMessage(ex, "Code location = " & CodeLocation)
        End Try
    End Sub

End Class
