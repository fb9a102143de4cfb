''' <summary>
''' The music database editor: grid events, keys, ratings and the folder tools.
''' </summary>
Partial Friend Class frmMusicEditDb

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        AfterNavigate()
        MeGridSetFocus()
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F : If e.Control Then e.Handled = True : XtraGridFindPanelSetFocus(GridControl1)
            Case Keys.P : If e.Control Then e.Handled = True : MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
            Case Keys.Enter : If Me.ActiveControl Is GridControl1 Then e.Handled = True : MeEditItem()
        End Select
    End Sub

    Private Sub GridView1_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ColumnFilterChanged, GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    ' The item commands need an item.
    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        e.Cancel = XtraGridDataRowCount(GridControl1) <= 0
    End Sub

    Private Sub lblCurrent_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblCurrentComments.MouseUp, lblCurrentItem.MouseUp
        If e.Button = MouseButtons.Right Then ContextMenuGrid.Show(DirectCast(sender, Control), e.Location)
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
        PreviewCommentsFlag = XtraGridPreviewIsVisible(GridControl1)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub

    Private Sub mnuPreviewComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewComments.Click
        PreviewCommentsFlag = Not PreviewCommentsFlag
        XtraGridPreviewVisiblePut(GridControl1, PreviewCommentsFlag)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        MeSettings()
    End Sub

    Private Sub mnuTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTools.Click
        Dim Any As Boolean = XtraGridSelectedCount(GridControl1) > 0
        mnuToolsSetRating.Enabled = Any
        mnuToolsUpdateDateAdded.Enabled = Any
    End Sub

    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click
        MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music Database Properties", FORM_CAPTION_STR, _
            "Items = " & XtraGridDataRowCount(GridControl1) & vbCrLf & "Highest ID = " & EditMusicDatabase.HighestUniqueId & vbCrLf & _
            "Database = " & FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "MUSIC.MDB") & vbCrLf & "Copy being edited = " & EditDatabasePathname, "", 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Rates the selected items of the editor's copy (frmRatingItem; one item opens at its rating).
    ''' </summary>
    Private Sub MeRating()
        Try
            ' The returned array starts at index 1 and element 0 is not an ID, so a length of 1
            ' means nothing is selected and a length of 2 means exactly one item.
            Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
            If Ids.Length <= 1 Then Exit Sub
            Dim Found As Boolean
            Using Frm As New frmRatingItem
            ' With one item, e.g. Ids = {x, 57}, record 57 is read so the dialog shows its title
            ' and current rating; with several items the rating starts at -1.
            If Ids.Length = 2 Then
                Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordReadByUniqueId(Ids(1), Found, 0)
                Frm.ItemTitle = MusicX.MusicGetIdStr(Rec)
                Frm.RatingVal = Rec.Rating
            Else
                Frm.ItemTitle = (Ids.Length - 1) & " music items selected"
                Frm.RatingVal = -1
            End If
            Frm.ShowDialog()
            ' Only a return value of 1 applies the rating, and any other value leaves every record
            ' as it was; leaving the Sub inside the Using block still disposes the form.
            If Frm.ReturnValue <> 1 Then Exit Sub
            MeSetField(Ids, "Rating", CStr(Frm.RatingVal))
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' One field of several items of the copy; the grid then shows them and the copy has changes.
    Private Sub MeSetField(ByVal Ids() As Integer, ByVal FieldName As String, ByVal Value As String)
        ' The loop starts at 1 to match the selection array layout, and each update goes to the
        ' editor's copy, not to the database being edited.
        For I As Integer = 1 To Ids.Length - 1
            UpdateField(Ids(I), FieldName, Value, 0)
        Next
        SetChangesMadeFlag(True)
        ' RowFocus runs once after all the updates rather than once for each item.
        RowFocus()
    End Sub

    Private Sub mnuPopupRating_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupRating.Click, mnuToolsSetRating.Click
        MeRating()
    End Sub

    Private Sub mnuToolsUpdateDateAdded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsUpdateDateAdded.Click
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
        If Ids.Length <= 1 Then Exit Sub
        If MyMsgBox2X.MyMsgBox2Owner(Me, "Set the date added of " & PluralX.Plural(Ids.Length - 1, "item", 0) & " to today?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                FORM_CAPTION_STR, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
        ' The date is stored as text with a four-digit year, then a two-digit month and day,
        ' separated by hyphens.
        MeSetField(Ids, "DateAdded", Format(Today, "yyyy-MM-dd"))
    End Sub

    Private Sub mnuToolsConvertRelative_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsConvertRelative.Click
        MeConvertRelative()
    End Sub

    ''' <summary>
    ''' Music files moved to another folder: the folder part of every stored pathname that begins
    ''' with the old folder is replaced by the new one.
    ''' </summary>
    Private Sub mnuToolsReplaceFolderName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsReplaceFolderName.Click
        Try
            Dim F As New frmMusicReplaceFolderName
            F.ShowDialog()
            ' The tool ends here if the dialog was cancelled or the old folder was left blank,
            ' because a blank prefix would match every pathname.
            If Not F.OkayFlag OrElse F.OldFolder.Trim.Length = 0 Then Exit Sub
            ' Both folders are trimmed so that stray spaces neither break the prefix match nor end
            ' up inside the new pathname.
            Dim OldF As String = F.OldFolder.Trim, NewF As String = F.NewFolder.Trim
            Dim N As Integer = 0
            For Each Id As Integer In XtraGridGetArrayUniqueId(GridControl1, 0, "ID")
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordReadByUniqueId(Id, Found, 64)
                ' A record is left alone if it is not found, has no pathname, or has a pathname
                ' that does not start with the old folder; the comparison ignores case.
                If Not Found OrElse Not If(Rec.MusicPathname, "").StartsWith(OldF, StringComparison.OrdinalIgnoreCase) Then Continue For
                ' Only the leading part is swapped: with old C:\Music and new D:\Songs,
                ' C:\Music\Album\a.mp3 becomes D:\Songs\Album\a.mp3, and the rest stays as stored.
                UpdateField(Id, "Filename", NewF & Rec.MusicPathname.Substring(OldF.Length), 0)
                N += 1
            Next
            ' The changes flag is set only when at least one pathname changed, but the count is
            ' reported either way, including zero.
            If N > 0 Then SetChangesMadeFlag(True)
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(N, "pathname", 0) & " changed.", MsgBoxStyle.Information, FORM_CAPTION_STR, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            RowFocus()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class

Partial Friend Class frmMusicEditDb

    ''' <summary>
    ''' File names without a folder (stored relative) get the folder they are found in, the music
    ''' folder first (MusicX.GetMp3Pathname).
    ''' </summary>
    Private Sub mnuToolsConvertAbsolute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsConvertAbsolute.Click
        Try
            If MyMsgBox2X.MyMsgBox2("Convert the music file names without a folder to full pathnames?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                    "Convert to Absolute", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            Dim N As Integer = 0
            For Each Id As Integer In XtraGridGetArrayUniqueId(GridControl1, 0, "ID")
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = EditMusicDatabase.RecordReadByUniqueId(Id, Found, 64)
                ' Missing records, empty names and names that already have a root are skipped, so
                ' a second run converts nothing that the first run converted.
                If Not Found OrElse If(Rec.MusicPathname, "").Length = 0 OrElse IO.Path.IsPathRooted(Rec.MusicPathname) Then Continue For
                ' GetMp3Pathname reports through Found whether the file was located, and a result
                ' that is still not rooted is not written, so a stored name is replaced only by a
                ' full pathname.
                Dim P As String = MusicX.GetMp3Pathname(Rec.MusicPathname, Found)
                If Not Found OrElse Not IO.Path.IsPathRooted(P) Then Continue For
                UpdateField(Id, "Filename", P, 0)
                N += 1
            Next
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(N, "pathname", 0) & " changed.", MsgBoxStyle.Information, FORM_CAPTION_STR, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            RowFocus()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the music files that are in one of two folders but not in the other (by file name).
    ''' </summary>
    Private Sub mnuToolsCompareTwoFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsCompareTwoFolders.Click
        Try
            ' One TextBox carries the folder between the two browse calls: the first dialog starts
            ' at the configured MP3 folder, and the second starts at the folder picked first.
            Dim Box As New TextBox With {.Text = CSDS1.Mp3Folder}
            BrowseForFolderRout.TextBoxGetFolder(Box, "First music folder")
            Dim A As String = Box.Text.Trim
            BrowseForFolderRout.TextBoxGetFolder(Box, "Second music folder")
            Dim B As String = Box.Text.Trim
            ' Nothing is listed unless both chosen folders are non-blank and exist.
            If A.Length = 0 OrElse B.Length = 0 OrElse Not IO.Directory.Exists(A) OrElse Not IO.Directory.Exists(B) Then Exit Sub
            ' Only the files directly inside each folder are read, not those in subfolders. A file
            ' is kept only if its extension gives a sound type above zero, and it is kept by name
            ' alone in a set that ignores case, so A.MP3 and a.mp3 count as the same file.
            Dim Music = Function(F As String) New HashSet(Of String)(IO.Directory.GetFiles(F).Where(Function(P) MusicX.MusicGetSoundTypeFromFileExtension(P, 0) > 0).Select(Function(P) IO.Path.GetFileName(P)), StringComparer.OrdinalIgnoreCase)
            Dim InA = Music(A), InB = Music(B)
            Dim Sb As New System.Text.StringBuilder
            Sb.AppendLine("Only in " & A & ":")
            ' This is a set difference on names, so a file that is in both folders appears in
            ' neither list, even if its content differs; each list is sorted by name.
            For Each F As String In InA.Except(InB).OrderBy(Function(X) X) : Sb.AppendLine(vbTab & F) : Next
            Sb.AppendLine().AppendLine("Only in " & B & ":")
            For Each F As String In InB.Except(InA).OrderBy(Function(X) X) : Sb.AppendLine(vbTab & F) : Next
            ' The number of names found in both folders is shown in the viewer's heading line.
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Compare Two Folders", PluralX.Plural(InA.Intersect(InB).Count, "file", 0) & " in both", Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
