''' <summary>
''' The music item editor: the small toolbars of the dates, loop, cue sheet and lyrics, their
''' lookup menus, and the rename of the music file.
''' </summary>
Partial Friend Class frmMusicItemEdit

    ' A date typed by the user; False when cancelled or not a date.
    Private Function MeAskDate(ByVal What As String, ByVal Current As Date, ByRef Result As Date) As Boolean
        ' A year before 1900 counts as no date; Nothing for a Date is 0001-01-01, so an unset date
        ' shows an empty prompt instead of "0001-01-01".
        Dim S As String = InputBox(What, Me.Text, If(Current.Year < 1900, "", Format(Current, "yyyy-MM-dd"))).Trim
        ' IsDate and CDate both read the text by the current culture, so anything accepted here
        ' also converts on the next line.
        If S.Length = 0 OrElse Not IsDate(S) Then Return False
        Result = CDate(S)
        Return True
    End Function

    Private Sub ToolbarDateAdded_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarDateAdded.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            ' MeAskDate gets a copy of DateAdded as the default and the same field ByRef as the
            ' result, and assigns the result only on success, so cancelling or typing a non-date
            ' leaves DateAdded unchanged and skips the refresh below.
            Case TD(0) : If Not MeAskDate("Date added", DateAdded, DateAdded) Then Exit Sub
            Case TD(1) : DateAdded = Nothing
            ' Takes the file's creation time with the time of day dropped, and does nothing when
            ' the path in the file box does not exist.
            Case TD(2)
                If Not IO.File.Exists(txtFile.Text.Trim) Then Exit Sub
                DateAdded = IO.File.GetCreationTime(txtFile.Text.Trim).Date
            Case TD(3) : DateAdded = Today
            ' A tag that matches no case returns here, so the date is neither refreshed nor marked
            ' modified.
            Case Else : Exit Sub
        End Select
        ' Refreshes the display first, then marks the item modified even when the picked date
        ' equals the old one.
        UpdateDateAdded()
        UpdateLocalModifiedFlag(True)
    End Sub

    Private Sub ToolbarReleaseDate_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarReleaseDate.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TR(0) : If Not MeAskDate("Release date", ReleaseDate, ReleaseDate) Then Exit Sub
            Case TR(1) : ReleaseDate = Nothing
            Case TR(2) : ReleaseDate = Today
            Case Else : Exit Sub
        End Select
        UpdateReleaseDate()
    End Sub

    Private Sub ToolbarLastPlayed_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarLastPlayed.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TP(0) : If Not MeAskDate("Last played", LastPlayed, LastPlayed) Then Exit Sub
            Case TP(1) : LastPlayed = Nothing
            Case TP(2) : LastPlayed = Now
            Case Else : Exit Sub
        End Select
        ' Writing txtLastPlayed fires txtDate_TextChanged, which marks the item modified; the
        ' leading space and the blank for years before 1900 match how Me_Load fills this box.
        txtLastPlayed.Text = If(LastPlayed.Year < 1900, "", " " & Format(LastPlayed, CSDS1.DateFormatGrid))
    End Sub

    ' The date boxes are written by the toolbars only; a change marks the item modified.
    Private Sub txtDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateAdded.TextChanged, txtLastPlayed.TextChanged, txtReleaseDate.TextChanged, txtPreviewText.TextChanged, txtTrack.TextChanged
        ' FormLoadIpFlag is True while Me_Load fills the fields, so those fills do not count as
        ' user changes.
        If Not FormLoadIpFlag Then UpdateLocalModifiedFlag(True)
    End Sub

    ' Clear sets no loop; Reset brings back the loop the item had.
    Private Sub ToolbarLoop_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarLoop.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TZ(0)
                ' MeLoopToMask(0) gives "00:00:000", which MeMaskToLoop reads back as 0 seconds.
                mskLoopStartTime.Text = MeLoopToMask(0)
                mskLoopEndTime.Text = MeLoopToMask(0)
            Case TZ(1)
                ' MusicRecToEdit holds the values read in Me_Load, and MeSave changes it only when
                ' the form is saved.
                mskLoopStartTime.Text = MeLoopToMask(MusicRecToEdit.LoopStartTimeSec)
                mskLoopEndTime.Text = MeLoopToMask(MusicRecToEdit.LoopEndTimeSec)
        End Select
    End Sub

    Private Sub ToolbarCueSheet_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarCueSheet.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TC(0) : ContextMenuCueSheet.Show(ToolbarCueSheet, 0, ToolbarCueSheet.Height)
            Case TC(1) : MusicX.MusicDocumentView(txtCueSheet.Text, txtTitle.Text, MusicX.EnumDocViewType.SquareCue, 0)
            ' Both tags open the same cue-sheet editor.
            Case TC(2), TC(5) : EditCueSheet()
            Case TC(3) : txtCueSheet.Text = "<none>"
            Case TC(4) : txtCueSheet.Text = ""
        End Select
    End Sub

    Private Sub ToolbarLyrics_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarLyrics.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            ' The menu drops down under the toolbar's left edge, like the cue-sheet menu.
            Case TL(0) : ContextMenuLyrics.Show(ToolbarLyrics, 0, ToolbarLyrics.Height)
            Case TL(1) : MusicX.MusicDocumentView(txtLyrics.Text, txtTitle.Text, MusicX.EnumDocViewType.Lyrics, 0)
            Case TL(2) : EditLyrics()
            Case TL(3) : txtLyrics.Text = "<none>"
            Case TL(4) : txtLyrics.Text = ""
        End Select
    End Sub

    ' A document file for the cue sheet or lyrics box.
    Private Sub MeBrowseDocument(ByVal Box As TextBox, ByVal What As String, ByVal Folder As String)
        ' The box text is the start path unless it is blank or contains ": "; for example
        ' "C:\Docs\a.txt" is used as it is, because its colon is not followed by a space, while a
        ' blank box starts in Folder.
        Dim Pathname As String = If(Box.Text.Trim.Length > 0 AndAlso Not Box.Text.Contains(": "), Box.Text.Trim, Folder)
        Dim FilterIndex As Integer = 1
        Dim Selected, RO As Boolean
        GetPathX.GetInputPathname(What, Pathname, "Documents|*.htm;*.html;*.rtf;*.txt;*.pdf;*.doc|All Files (*.*)|*.*", FilterIndex, Selected, RO, 0)
        ' The box keeps its text when nothing is picked.
        If Selected Then Box.Text = Pathname
    End Sub

    Private Sub popmenuCueSheetBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popmenuCueSheetBrowse.Click
        MeBrowseDocument(txtCueSheet, "Cue Sheet", CSDS1.CueSheetFolder)
    End Sub

    Private Sub popmenuLyricsBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popmenuLyricsBrowse.Click
        MeBrowseDocument(txtLyrics, "Lyrics", CSDS1.LyricsFolder)
    End Sub

    Private Sub popmenuSquareCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popmenuSquareCueSheetDatabase.Click
        MeCueSheetBySquareDatabase()
    End Sub

    Private Sub popmenuRoundCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popmenuRoundCueSheetDatabase.Click
        MeCueSheetByRoundDatabase()
    End Sub

    Private Sub popmenuLyricsDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popmenuLyricsDatabase.Click
        MeLyricsByDatabase()
    End Sub

    ' Only digits (and editing keys) in the track and BPM boxes; BPM may have one decimal point.
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTrack.KeyPress, txtBpm.KeyPress
        ' Control characters such as Backspace pass through, as do digits.
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Exit Sub
        ' A first "." is let through only for the BPM box, which gives values such as "120.5".
        If sender Is txtBpm AndAlso e.KeyChar = "."c AndAlso Not txtBpm.Text.Contains(".") Then Exit Sub
        ' Handled = True drops the key, so it never reaches the box.
        e.Handled = True
    End Sub

    ' Values picked from the list of values already in the database.
    Private Sub MeCollection(ByVal Box As TextBox, ByVal Values As Collection, ByVal What As String)
        ' With no values in the database, no prompt is shown and the box is left as it is.
        If Values Is Nothing OrElse Values.Count = 0 Then Exit Sub
        Dim L As New List(Of String)
        For Each V As Object In Values
            L.Add(CStr(V))
        Next
        ' The sort ignores case and uses the current culture, so "abba" and "ABBA" sort next to
        ' each other.
        L.Sort(StringComparer.CurrentCultureIgnoreCase)
        ' Only the first 40 sorted values are listed, to keep the prompt short; the current box
        ' text is the default answer.
        Dim S As String = InputBox(What & " (as in the database):" & vbCrLf & String.Join(", ", L.Take(40)), Me.Text, Box.Text).Trim
        ' InputBox gives "" on Cancel, so a cancelled or blank answer keeps the old text.
        If S.Length > 0 Then Box.Text = S
    End Sub

    Private Sub cmdArtistCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdArtistCollection.Click
        Dim C As New Collection
        MusicDatabase.GetCollectionOfArtist(C)
        MeCollection(txtArtist, C, "Artist")
    End Sub

    Private Sub cmdAlbumCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAlbumCollection.Click
        Dim C As New Collection
        MusicDatabase.GetCollectionOfAlbum(C)
        MeCollection(txtAlbum, C, "Album")
    End Sub

    Private Sub cmdPerformerCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPerformerCollection.Click
        Dim C As New Collection
        MusicDatabase.GetCollectionOfOriginalPerformer(C)
        MeCollection(txtOriginalPerformer, C, "Original performer")
    End Sub

    Private Sub cmdChoreographerCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChoreographerCollection.Click
        Dim C As New Collection
        MusicDatabase.GetCollectionOfChoreographer(C)
        MeCollection(txtChoreographer, C, "Choreographer")
    End Sub

    ''' <summary>
    ''' Renames the music file (same folder) to the name typed; the item then points at it.
    ''' </summary>
    Private Sub cmdRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        Try
            Dim Old As String = txtFile.Text.Trim
            ' Nothing happens unless the file in the box exists.
            If Not IO.File.Exists(Old) Then Exit Sub
            Dim NewName As String = InputBox("New file name", "Rename Music File", IO.Path.GetFileName(Old)).Trim
            ' The "=" comparison is case-sensitive, so a change of case alone still goes ahead
            ' with the rename.
            If NewName.Length = 0 OrElse NewName = IO.Path.GetFileName(Old) Then Exit Sub
            ' The new name is joined to the old file's folder, so the file stays in its folder.
            Dim NewPathname As String = FileRoutX.FolderAndFilename(FileRoutX.FolderFromPathname(Old, 0), NewName)
            Dim ErrorFlag As Boolean
            FileRoutX.FileRename(Old, NewPathname, ErrorFlag, 0)
            ' If the rename failed, the file box keeps the old path.
            If ErrorFlag Then Exit Sub
            ' For example, OrigMusicPathname "C:\M\a.mp3" renamed to "b.mp3" becomes "C:\M\b.mp3"
            ' with RenamedFlag set, and Me_FormClosed uses that when the edit is not saved;
            ' renaming a file picked with Browse leaves both unchanged.
            txtFile.Text = NewPathname
            ' The item's own file has its new name now, whether or not the edit is saved.
            If String.Compare(Old, OrigMusicPathname, True) = 0 Then OrigMusicPathname = NewPathname : RenamedFlag = True
            UpdateLocalModifiedFlag(True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' A new label is added in the labels window; the list then shows it.
    Private Sub cmdNewLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNewLabel.Click
        ' The selected label id is kept before the list is rebuilt, then selected again after the
        ' labels window closes.
        Dim Id As Integer = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboLabel)
        MusicLabels.PrivateEdit()
        MeFillCombos()
        ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboLabel, Id)
    End Sub

    ' The preset boxes select their text so a value can be typed over.
    Private Sub NumericUpDownPreset_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownBalancePreset.Enter, NumericUpDownVolumePreset.Enter
        Dim U As NumericUpDown = DirectCast(sender, NumericUpDown)
        ' Selecting the whole text makes the first key typed replace the old value.
        U.Select(0, U.Text.Length)
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Enter acts as OK, so the same save-and-close path runs.
        If e.KeyCode = Keys.Enter AndAlso e.Control Then e.Handled = True : cmdOK.PerformClick()
    End Sub

End Class
