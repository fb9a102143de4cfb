''' <summary>
''' The music list of a date (music database items, history, queue, file import/export) and the
''' rest of the used sequences menu.
''' </summary>
Partial Friend Class frmDateEditItem

    ''' <summary>
    ''' Registry value name shared by the export and the import, so the import's file dialog starts
    ''' at the file that was last exported.
    ''' </summary>
    Private Const REG_MUSIC_EXPORT_PATHNAME As String = "DateEditMusicExport"
    ''' <summary>
    ''' Key of the status bar item that shows the caret row and column of RichTextBox1.
    ''' </summary>
    Private Const STATUSBAR_ROWCOL As String = "RowCol"

    '----------------------------------------------------------------------------------------
    ' Music grid
    '----------------------------------------------------------------------------------------
    Private Sub GridView1_Navigate(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.FocusedRowChanged, GridView1.RowCountChanged,
            GridView1.SelectionChanged, mnuMusicHistory.Click
        ' Also runs when mnuMusicHistory is clicked, so the enable states are recomputed whenever
        ' the focus, row count or selection of the grid changes.
        MeMusicAfterNavigate()
    End Sub

    ''' <summary>The items and buttons that act on a music item need a selected row.</summary>
    Private Sub MeMusicAfterNavigate()
        ' A row counts only when the list is not empty and the grid has a selection; the list-wide
        ' commands set below need only a non-empty list.
        Dim RowFlag As Boolean = MusicIds.Count > 0 AndAlso Not XtraGridNothingIsSelected(GridControl1)
        For Each Item As ToolStripItem In {mnuMusicEdit, mnuMusicProperties, mnuMusicRemove, mnuViewCueSheet, mnuViewLyrics, mnuAddToMusicQueue,
                                           mnuAddToQuickList, mnuMoveTop, mnuMoveUp, mnuMoveDown, mnuMoveBottom}
            Item.Enabled = RowFlag
        Next
        mnuMusicClear.Enabled = MusicIds.Count > 0
        mnuAddAllToQuickList.Enabled = MusicIds.Count > 0
        mnuExportToFile.Enabled = MusicIds.Count > 0
        cmdListen.Enabled = RowFlag
        ' The five music toolbar buttons given by TTMUS(0) to TTMUS(4) follow the same row rule as
        ' the menu items.
        For I As Integer = 0 To 4
            ToolbarRoutX.TbButtonEnable(ToolbarMusic, TTMUS(I), RowFlag)
        Next
    End Sub

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.DoubleClick
        If XtraGridDoubleClickOkay(GridControl1) Then MeMusicEditItem()
    End Sub

    ''' <summary>Edits the focused item within the music database; the list shows the change.</summary>
    Private Sub MeMusicEditItem()
        ' No edit is started while the music database editor is already active.
        If CSDS1.MusicEditDatabaseIsActiveFlag Then Exit Sub
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Edit", 1)
        If Id <= 0 Then Exit Sub
        Dim Found As Boolean
        ' Found is not checked; the grid is repopulated with the id either way, so an edited field
        ' shows at once.
        MusicX.MusicEditItemByUniqueId(Id, Found, 0)
        MeMusicPopulate(Id)
    End Sub

    Private Sub mnuMusicEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicEdit.Click, mnuPopupEdit.Click
        MeMusicEditItem()
    End Sub

    Private Sub mnuMusicProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicProperties.Click, mnuPopupProperties.Click
        MusicGridShowProperties(GridControl1)
    End Sub

    Private Sub mnuViewCueSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewCueSheet.Click
        MusicGridViewCueSheet(GridControl1)
    End Sub

    Private Sub mnuViewLyrics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewLyrics.Click
        MusicGridViewLyrics(GridControl1)
    End Sub

    Private Sub cmdListen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdListen.Click
        MusicGridListen(Me, GridControl1)
    End Sub

    Private Sub mnuAddToMusicQueue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddToMusicQueue.Click, mnuPopupMusicQueueAdd.Click
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUEID)
        ' The returned array leaves element 0 unused, so a length above 1 means at least one
        ' selected row; for example, two selected rows give a length of 3, and both ids are
        ' queued.
        If Ids.Length > 1 Then MusicQueue.AddSeveralItems(Me, Ids)
    End Sub

    Private Sub mnuCopyMusicFilesToFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopyMusicFilesToFolder.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, MainX.MIL.EDIT_ITEM, FIELDNAME_UNIQUEID)
    End Sub

    Private Sub mnuPopupComments_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupComments.Click
        ' Unlike Edit and Flags, this takes the focused row directly rather than going through
        ' MusicGridGetUniqueId.
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If Id <= 0 Then Exit Sub
        MusicX.MusicEditCommentsByUniqueId(Id)
        MeMusicPopulate(Id)
    End Sub

    Private Sub mnuPopupFlags_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupFlags.Click
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Update flags for", 0)
        Dim UpdateFlag As Boolean
        ' When no id is obtained, UpdateFlag stays False and the grid is left as it is.
        If Id > 0 Then MusicFlags.EditFlagsByMusicUniqueId(Me, Id, UpdateFlag)
        If UpdateFlag Then MeMusicPopulate(Id)
    End Sub

    ''' <summary>Sets the rating of the selected items (one item: its rating is offered).</summary>
    Private Sub mnuPopupRating_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupRating.Click
        Try
            Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUEID)
            ' Element 0 of the array is unused, so a length of 1 or less means nothing is
            ' selected.
            If Ids.Length <= 1 Then Exit Sub
            Dim F As New frmRatingItem
            ' A length of 2 means exactly one item, at index 1; its title and current rating
            ' prefill the dialog, and if its record is missing the dialog is not shown.
            If Ids.Length = 2 Then
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Ids(1), Found, 0)
                If Not Found Then Exit Sub
                F.ItemTitle = MusicGetIdStr(Rec)
                F.RatingVal = Rec.Rating
            Else
                ' Several items get no starting rating; for example, a length of 4 shows "3 music
                ' items selected".
                F.ItemTitle = (Ids.Length - 1) & " music items selected"
            End If
            F.ShowDialog()
            ' ReturnValue 1 accepts the dialog: the rating goes to every selected grid row, the
            ' grid is rebuilt, and the ids read before the dialog restore the selection.
            If F.ReturnValue = 1 Then
                MusicDatabaseRoutX.MusicDatabaseChangeSeveralRatings(GridControl1, F.RatingVal)
                MeMusicPopulate(-1)
                XtraGridSelectByArrayUniqueId(GridControl1, Ids, 1, 1, -1)
            End If
            F.Dispose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Adds items not yet listed; True when any was added.</summary>
    Private Function MeMusicAddIds(ByVal Ids As IEnumerable(Of Integer)) As Boolean
        ' Last keeps the most recently added id, which the repopulated grid is given; a value of 0
        ' means nothing was added.
        Dim Last As Integer = 0
        For Each Id As Integer In Ids
            ' Contains also sees ids added earlier in this loop, so an id repeated in the input is
            ' added once; for example, input {5, 7, 5} with 7 already listed adds only 5.
            If Id > 0 AndAlso Not MusicIds.Contains(Id) AndAlso Csds2X.MusicDatabase.UniqueIdIsValid(Id) Then
                MusicIds.Add(Id)
                Last = Id
            End If
        Next
        ' When nothing is added, the grid and the dirty state are left untouched and False is
        ' returned, which callers use for their message.
        If Last = 0 Then Return False
        MeMusicPopulate(Last)
        MeSetDirty(True)
        Return True
    End Function

    Private Sub mnuMusicNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicNew.Click
        Dim Ids() As Integer = MusicDatabaseRoutX.MusicDatabaseSelectMultipleItems(Me)
        ' Element 0 of the selection result is unused, so it is skipped before adding.
        If Ids.Length > 1 Then MeMusicAddIds(Ids.Skip(1))
    End Sub

    Private Sub mnuMusicImportFromHistoryList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicImportFromHistoryList.Click
        Dim Ids As New List(Of Integer)
        ' MusicHistory is read from index 1 through NRec.
        For I As Integer = 1 To MusicHistory.NRec
            Ids.Add(MusicHistory(I))
        Next
        ' The message also appears when every history item is already in the list, since only
        ' newly added ids count.
        If Not MeMusicAddIds(Ids) Then MyMsgBox2X.MyMsgBoxExclamation("The music history list has no item to add.")
    End Sub

    ''' <summary>One line an item: the id, a tab, the title and its label number (as the quick list exports).</summary>
    Private Sub mnuExportToFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExportToFile.Click
        Try
            ' Falls back to a file named Date music list.txt in the output folder when no path has
            ' been saved.
            Dim OutputPathname As String = RegistryX.RegistryReadString(REG_MUSIC_EXPORT_PATHNAME, FileRoutX.FolderAndFilename(CSDS1.OutputFolder, "Date music list.txt"))
            Dim SelectedFlag, ErrorFlag As Boolean
            GetPathX.GetOutputPathname("Output file", OutputPathname, "", 1, SelectedFlag, 0)
            If Not SelectedFlag Then Exit Sub
            Dim OutputX As IO.TextWriter = TextWriterRout.TextWriterOpen(OutputPathname, ErrorFlag, 0)
            ' If the file cannot be opened, the export ends without a message and the saved path
            ' stays unchanged.
            If ErrorFlag Then Exit Sub
            For Each Id As Integer In MusicIds
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
                Dim Src As String = CStr(Id)
                ' For example, id 42 with title Waltz and label number 12 gives "42", a tab, then
                ' "Waltz (12)"; a record that is missing or has an empty title writes the id
                ' alone.
                If Found AndAlso Rec.Title.Length > 0 Then
                    Src &= vbTab & Rec.Title
                    Dim LabelNumber As String = MusicX.MusicSoundLabelNumberFromMusicRec(Rec)
                    If LabelNumber.Length > 0 Then Src &= " (" & LabelNumber & ")"
                End If
                OutputX.WriteLine(Src)
            Next
            TextWriterRout.TextWriterClose(OutputX)
            ' The path is stored only after the file is written, so the next export and import
            ' default to it.
            RegistryX.RegistryWriteString(REG_MUSIC_EXPORT_PATHNAME, OutputPathname)
            ' The count covers all listed ids, including those written without a title.
            OutputFileCreatedX.OutputFileCreated(PluralX.Plural(MusicIds.Count, "item", 0) & " exported.", "Export of Music List", OutputPathname, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Reads a file of lines that begin with a music id (as exported); unknown ids are reported.</summary>
    Private Sub mnuImportFromFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportFromFile.Click
        Try
            ' Defaults to the last exported path, or to none when nothing has been saved.
            Dim InputPathname As String = RegistryX.RegistryReadString(REG_MUSIC_EXPORT_PATHNAME, "")
            Dim SelectedFlag, ReadonlyFlag As Boolean
            GetPathX.GetInputPathname("Input file", InputPathname, "", 1, SelectedFlag, ReadonlyFlag, 0)
            If Not SelectedFlag Then Exit Sub
            Dim Ids As New List(Of Integer)
            Dim NotFound As String = ""
            ' A missing or unreadable file raises an exception, which the Catch reports.
            For Each Src As String In IO.File.ReadAllLines(InputPathname)
                ' Only the first argument of each line is used, so the title and label number
                ' written by the export are ignored.
                Dim Id As Integer = NetMisc.ValInt32(GetStringArgumentX.GetStringArgument(1, Src))
                ' Lines whose first argument is not a positive id are skipped without being
                ' reported.
                If Id <= 0 Then Continue For
                ' An unknown id keeps its whole line for the report, so the user also sees any
                ' title written next to it.
                If Csds2X.MusicDatabase.UniqueIdIsValid(Id) Then Ids.Add(Id) Else NotFound &= vbCrLf & Src
            Next
            Dim N As Integer = MusicIds.Count
            MeMusicAddIds(Ids)
            ' The count is how much MusicIds grew, so ids already listed or repeated in the file
            ' are not counted; for example, 3 valid ids of which 1 is already listed add 2.
            Dim Msg As String = PluralX.Plural(MusicIds.Count - N, "item", 0) & " added."
            If NotFound.Length > 0 Then Msg &= vbCrLf & vbCrLf & "Not found in the music database:" & NotFound
            MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.Information, "Music List Import", MyMsgBox2X.MMB2.CALENDAR, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    ' Used sequences
    '----------------------------------------------------------------------------------------
    Private Sub RichTextBox1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RichTextBox1.SelectionChanged
        Dim Row, Column As Integer
        RtfRoutX.RtfGetRowAndColumn(RichTextBox1, Row, Column)
        ' The status item is set up and its row and column text refreshed on every selection
        ' change.
        StatusStripRout.StatusStripItemCreate(StatusStrip1, STATUSBAR_ROWCOL, 0)
        StatusStripRout.StatusStripItemText(StatusStrip1, STATUSBAR_ROWCOL, "row " & CStr(Row) & "  column " & CStr(Column))
        ' Undo and Redo take their state from the text box itself and are refreshed with each
        ' caret move.
        mnuUndo.Enabled = RichTextBox1.CanUndo
        mnuRedo.Enabled = RichTextBox1.CanRedo
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUndo.Click
        RichTextBox1.Undo()
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRedo.Click
        RichTextBox1.Redo()
    End Sub

    Private Sub mnuAddSequencesViaBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddSequencesViaBrowser.Click
        MeSeqBrowse()
    End Sub

    Private Sub mnuEditByItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditByItem.Click
        MeSeqEditByItem()
    End Sub

    ''' <summary>Replaces one sequence (database-index) of the list by another, wherever it is listed.</summary>
    Private Sub mnuReplaceDatabaseAndIndex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReplaceDatabaseAndIndex.Click
        Dim Dbs As List(Of String) = Nothing
        Dim Indexes As List(Of Integer) = Nothing
        Dim ValidFlag As Boolean
        ' The text is parsed into two parallel lists, where Dbs(I) and Indexes(I) together name
        ' one listed sequence; ValidFlag False means the text did not parse.
        DanceRout3.SeqListItemsFromText(RichTextBox1.Text, Dbs, Indexes, ValidFlag)
        If Not ValidFlag OrElse Dbs.Count = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("The list of sequences is empty or has errors.")
            Exit Sub
        End If
        Dim OldDb As String = "", OldIndex, NewIndex As Integer, NewDb As String = ""
        ' The first listed sequence is offered as the default, and a cancelled or malformed answer
        ' ends the command.
        If Not MeAskSeqId("Sequence to replace (database-index):", Dbs(0) & "-" & Indexes(0), OldDb, OldIndex) Then Exit Sub
        ' The replacement prompt starts from the old value, so only the changed part needs typing.
        If Not MeAskSeqId("Replace " & OldDb & "-" & OldIndex & " with (database-index):", OldDb & "-" & OldIndex, NewDb, NewIndex) Then Exit Sub
        Dim N As Integer = 0
        For I As Integer = 0 To Dbs.Count - 1
            ' Database names match regardless of case and indexes must match exactly; every
            ' matching entry is replaced, not only the first.
            If String.Compare(Dbs(I), OldDb, True) = 0 AndAlso Indexes(I) = OldIndex Then
                Dbs(I) = NewDb : Indexes(I) = NewIndex : N += 1
            End If
        Next
        If N = 0 Then
            MyMsgBox2X.MyMsgBoxExclamation(OldDb & "-" & OldIndex & " is not in the list.")
            Exit Sub
        End If
        ' The text is rebuilt from the lists, so it takes the layout produced by
        ' SeqListTextFromItems rather than the layout that was typed.
        RichTextBox1.Text = DanceRout3.SeqListTextFromItems(Dbs, Indexes)
    End Sub

    ''' <summary>Asks for a sequence as database-index; False when cancelled or not of that form.</summary>
    Private Function MeAskSeqId(ByVal Prompt As String, ByVal DefaultStr As String, ByRef Db As String, ByRef Index As Integer) As Boolean
        Dim Txt As String = DefaultStr, Changed As Boolean
        ' Txt is edited in place and holds the user's answer afterwards.
        EditTextX.EditText("Replace database and index", Prompt, Txt, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 0)
        If Not Changed Then Return False
        Txt = Txt.Trim
        ' The text is split at the last hyphen, so a database name may itself contain hyphens; for
        ' example, "ab-c-12" gives database AB-C and index 12.
        Dim P As Integer = Txt.LastIndexOf("-"c)
        ' Rejects an empty answer, a missing or leading hyphen, and an index part that is not a
        ' non-negative integer.
        If Txt.Length = 0 OrElse P <= 0 OrElse Not Integer.TryParse(Txt.Substring(P + 1), Index) OrElse Index < 0 Then Return False
        Db = Txt.Substring(0, P).Trim.ToUpper
        ' The database name is accepted only if its sequence database file exists.
        If NorleniaMisc.ExistFile(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(Db)) Then Return True
        MyMsgBox2X.MyMsgBoxExclamation("Sequence database " & Db & " does not exist.")
        Return False
    End Function

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(0, 0)
    End Sub

End Class
