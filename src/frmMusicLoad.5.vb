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
                Dim Rec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
                If Not Found Then Continue For
                Dim OldPathname As String = MusicX.GetMp3Pathname(Rec.MusicPathname, Found)
                If Not Found Then
                    Errs.AppendLine("File not found = " & Rec.MusicPathname)
                    Continue For
                End If
                Dim Name As String = (MusicX.MusicSoundLabelNumberFromMusicRec(Rec) & " - " & If(Rec.Title, "").Trim).Trim(" "c, "-"c)
                Name = RemoveCharX.RemoveIllegalFilenameCharacters(Name).Trim
                If Name.Length = 0 Then Continue For
                Dim NewPathname As String = FileRoutX.FolderAndFilename(FileRoutX.FolderFromPathname(OldPathname, 0), Name & IO.Path.GetExtension(OldPathname))
                If String.Compare(NewPathname, OldPathname, True) = 0 Then Continue For
                If IO.File.Exists(NewPathname) Then
                    Errs.AppendLine("File already exists = " & NewPathname)
                    Continue For
                End If
                Dim ErrorFlag As Boolean
                FileRoutX.FileRename(OldPathname, NewPathname, ErrorFlag, 0)
                If ErrorFlag Then
                    Errs.AppendLine("Not renamed = " & OldPathname)
                    Continue For
                End If
                Rec.MusicPathname = NewPathname
                Csds2X.MusicDatabase.RecordWriteByUniqueId(Rec, 2)
                N += 1
            Next
            If N > 0 Then LoadData(0, 0)
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Rename Music Files", PluralX.Plural(N, "file", 0) & " renamed", Errs.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
