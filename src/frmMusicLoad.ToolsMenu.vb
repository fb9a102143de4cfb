Partial Friend Class frmMusicLoad
    ''' <summary>
    ''' Renames the files of the selected items to "Label Number - Title.ext" (the form
    ''' MusicExtractInfoFromPathname reads back) and stores the new pathnames. Items without a
    ''' file, or whose new name is taken, are listed and left as they are.
    ''' </summary>
    Private Sub MeRenameMusicFiles()
        Try
            Dim Ids() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
            ' Element 0 of the array is no item.
            If Ids Is Nothing OrElse Ids.Length <= 1 Then Exit Sub
            If MsgBox("Rename the music files of " & PluralX.Plural(Ids.Length - 1, "selected item", 0) & " to ""Label Number - Title""?", _
                      MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Rename Music Files") <> MsgBoxResult.Ok Then Exit Sub
            Dim Errs As New System.Text.StringBuilder
            Dim N As Integer = 0
            For K As Integer = 1 To Ids.Length - 1
                Dim Id As Integer = Ids(K)
                Dim Found As Boolean
                ' Unlike a missing file, a record that cannot be read is skipped without being
                ' listed.
                Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
                If Not Found Then Continue For
                Dim OldPathname As String = MusicX.GetMp3Pathname(Rec.MusicPathname, Found)
                If Not Found Then
                    Errs.AppendLine("File not found = " & Rec.MusicPathname)
                    Continue For
                End If
                ' Trimming spaces and hyphens drops the separator when a part is empty. Example:
                ' label number "ABC 12" with a blank title gives "ABC 12 - ", which trims to "ABC
                ' 12". If both parts are blank, the name becomes empty.
                Dim Name As String = (MusicX.MusicSoundLabelNumberFromMusicRec(Rec) & " - " & If(Rec.Title, "").Trim).Trim(" "c, "-"c)
                Name = RemoveCharX.RemoveIllegalFilenameCharacters(Name).Trim
                ' An item whose name ends up empty is skipped without being listed.
                If Name.Length = 0 Then Continue For
                ' The file stays in its folder and keeps its extension; only the name part
                ' changes.
                Dim NewPathname As String = FileRoutX.FolderAndFilename(FileRoutX.FolderFromPathname(OldPathname, 0), Name & IO.Path.GetExtension(OldPathname))
                ' The comparison ignores case, so an item already named this way is skipped and
                ' not counted. This also stops the existence check below from reporting the file
                ' itself.
                If String.Compare(NewPathname, OldPathname, True) = 0 Then Continue For
                ' An existing file is never overwritten.
                If IO.File.Exists(NewPathname) Then
                    Errs.AppendLine("File already exists = " & NewPathname)
                    Continue For
                End If
                Dim ErrorFlag As Boolean
                ' The pathname in the record changes only after the rename succeeds, so the record
                ' and the disk agree.
                FileRoutX.FileRename(OldPathname, NewPathname, ErrorFlag, 0)
                If ErrorFlag Then
                    Errs.AppendLine("Not renamed = " & OldPathname)
                    Continue For
                End If
                Rec.MusicPathname = NewPathname
                Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec, 2)
                N += 1
            Next
            ' The grid reloads only when at least one record was rewritten.
            If N > 0 Then LoadData(0, 0)
            ' The result window always appears, even when no file was renamed or no problem was
            ' found.
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Rename Music Files", PluralX.Plural(N, "file", 0) & " renamed", Errs.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class

Partial Friend Class frmMusicLoad

    ''' <summary>
    ''' Sets (SetFlag) or clears the genre flags picked in frmMusicItemFlags in the selected items
    ''' (AllFlag: every item in the grid).
    ''' </summary>
    Private Sub MeGenreFlagsSetOrClear(ByVal SetFlag As Boolean, ByVal AllFlag As Boolean)
        Try
            ' With AllFlag set, every row in the grid is used instead of only the selection.
            ' Element 0 is skipped in both cases.
            Dim Ids() As Integer = If(AllFlag, XtraGridGetArrayUniqueId(GridControl1, 0, "ID"), XtraGridGetSelectedArrayUniqueId(GridControl1, "ID"))
            If Ids.Length <= 1 Then Exit Sub
            Dim FF As New frmMusicItemFlags
            FF.ItemTitle = "Select genre flags to " & If(SetFlag, "SET", "CLEAR") & " in " & PluralX.Plural(Ids.Length - 1, "item", 0)
            FF.ShowDialog()
            ' Nothing is read or written until the flag dialog returns Ok.
            If FF.ReturnValue <> MsgBoxResult.Ok Then Exit Sub
            Dim N As Integer = 0
            For K As Integer = 1 To Ids.Length - 1
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(Ids(K), Found, 64)
                If Not Found Then Continue For
                ' A record with no mask gets a zeroed array, so the loop below can index it.
                If Rec.FlagMask Is Nothing Then ReDim Rec.FlagMask(clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX)
                Dim Changed As Boolean = False
                ' Index 0 of the mask is never changed.
                For I As Integer = 1 To clsMusicFlags.BIT_MASK_LAST_ARRAY_INDEX
                    ' Setting ORs in the chosen bits, and clearing ANDs with their complement.
                    ' Example: a record word of 0101 and a chosen word of 0011 gives 0111 when set
                    ' and 0100 when cleared.
                    Dim M As Short = If(SetFlag, Rec.FlagMask(I) Or FF.FlagMask(I), Rec.FlagMask(I) And Not FF.FlagMask(I))
                    If M <> Rec.FlagMask(I) Then Rec.FlagMask(I) = M : Changed = True
                Next
                ' Only records whose mask actually changed are written, and N counts just those
                ' records.
                If Changed Then MusicDatabase.RecordWriteByUniqueId(Rec, 2) : N += 1
            Next
            If N > 0 Then LoadData(0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The items whose names end in 2 act on the selection; the Tools items act on every grid row.
    ''' </summary>
    Private Sub mnuSetGenreFlags2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetGenreFlags2.Click
        MeGenreFlagsSetOrClear(True, False)
    End Sub

    Private Sub mnuClearGenreFlags2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearGenreFlags2.Click
        MeGenreFlagsSetOrClear(False, False)
    End Sub

    Private Sub mnuToolsSetGenreFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSetGenreFlags.Click
        MeGenreFlagsSetOrClear(True, True)
    End Sub

    Private Sub mnuToolsClearGenreFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsClearGenreFlags.Click
        MeGenreFlagsSetOrClear(False, True)
    End Sub

    ''' <summary>
    ''' The balance preset (0 left, 50 centre, 100 right) of the selected items, used when they load.
    ''' </summary>
    Private Sub mnuToolsSetBalance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSetBalance.Click
        Try
            Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
            If Ids.Length <= 1 Then Exit Sub
            Dim S As String = InputBox("Balance preset of " & PluralX.Plural(Ids.Length - 1, "item", 0) & " (0 = left, 50 = center, 100 = right)", "Set Balance", "50").Trim
            ' Input that is empty, not numeric or outside 0 to 100 ends the command without a
            ' message.
            If S.Length = 0 OrElse Not IsNumeric(S) OrElse Val(S) < 0 OrElse Val(S) > 100 Then Exit Sub
            For K As Integer = 1 To Ids.Length - 1
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(Ids(K), Found, 64)
                If Not Found Then Continue For
                ' Setting the flag makes the stored preset take effect; without it, BalancePreset
                ' alone would be ignored.
                Rec.UseBalancePreset = True
                ' Val accepts decimals and CShort rounds them to the nearest even number. Example:
                ' 50.5 becomes 50 and 51.5 becomes 52.
                Rec.BalancePreset = CShort(Val(S))
                MusicDatabase.RecordWriteByUniqueId(Rec, 2)
            Next
            ' Unlike the other commands, this one reloads the grid even when no record was found.
            LoadData(0, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGridReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridReport.Click
        XtraGridQuicKReportX.XtraGridQuicKReport(Me, GridControl1, MusicGridX.MusicGridInfo, Text, "Title,Label,LabelNum", CSDS1.OutputFolder)
    End Sub

    Private Sub mnuPopupCopyMusicFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupCopyMusicFiles.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, 40, "ID")
    End Sub

End Class
