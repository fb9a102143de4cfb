''' <summary>
''' Asks which folder and which kind of sound file to add to the music database, and how. The
''' caller sets FromWhere and FileExtension ("mp3", or "" for the last used), shows the dialog and
''' reads ReturnValue (Ok), Folder, FileExtension and the flags. The choices are kept in the
''' registry for next time.
''' </summary>
Friend Class frmMusicImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix of every registry key read in Me_Load and written in cmdOK_Click; the suffixes must
    ''' match in both methods or the saved choices are not found next time.
    ''' </summary>
    Private Const REG_PREFIX As String = "MusicImport"

    Public FromWhere As Integer
    Public FileExtension As String = ""
    Public Folder As String = ""
    Public ProcessTagsFlag As Boolean
    Public TraverseSubfoldersFlag As Boolean
    Public SetTitleToFilenameFlag As Boolean
    Public SkipLabelDeterminationFlag As Boolean
    ''' <summary>
    ''' Stays Cancel unless cmdOK_Click passes all its checks, so closing the window any other way
    ''' reports Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtFolder.Text = RegistryX.RegistryReadString(REG_PREFIX & "Folder", "")
            MusicX.MusicSoundFileTypeComboBoxFill(comboFileType)
            ' A non-empty FileExtension from the caller wins; otherwise the last saved extension
            ' is used, defaulting to "mp3".
            Dim Ext As String = If(FileExtension.Length > 0, FileExtension, RegistryX.RegistryReadString(REG_PREFIX & "Extension", "mp3"))
            ' Selects the first entry as a fallback: with 5 items Math.Min(0, 4) = 0, and with
            ' none it gives -1, meaning no selection.
            comboFileType.SelectedIndex = Math.Min(0, comboFileType.Items.Count - 1)
            For I As Integer = 0 To comboFileType.Items.Count - 1
                ' The comparison ignores case and drops leading dots, so ".MP3" matches "mp3". The
                ' loop does not stop at a match, so the last matching entry wins.
                If StrComp(MeExtensionOfItem(I), Ext.TrimStart("."c), CompareMethod.Text) = 0 Then comboFileType.SelectedIndex = I
            Next
            CheckBoxRoutX.CheckBoxSetValue(chkProcessTags, RegistryX.RegistryReadBoolean(REG_PREFIX & "ProcessTags", True))
            CheckBoxRoutX.CheckBoxSetValue(chkTraverseSubfolders, RegistryX.RegistryReadBoolean(REG_PREFIX & "Subfolders", False))
            CheckBoxRoutX.CheckBoxSetValue(chkSetTitleToFilename, RegistryX.RegistryReadBoolean(REG_PREFIX & "TitleToFilename", False))
            CheckBoxRoutX.CheckBoxSetValue(chkSkipLabelDetermination, RegistryX.RegistryReadBoolean(REG_PREFIX & "SkipLabel", False))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The combo entries begin with the extension, e.g. "MP3  (MPEG Layer 3)".
    ''' </summary>
    Private Function MeExtensionOfItem(ByVal I As Integer) As String
        Dim S As String = ComboBoxRoutX.ComboBoxGetItemText(comboFileType, I).Trim
        ' The extension ends at the first space or "(": for "MP3  (MPEG Layer 3)" J = 3 and "mp3"
        ' is returned. With no separator, or "(" first, the whole trimmed text is used.
        Dim J As Integer = S.IndexOfAny({" "c, "("c})
        Return If(J > 0, S.Substring(0, J), S).ToLower
    End Function

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        BrowseForFolderRout.TextBoxGetFolder(txtFolder, "Folder of the music files to add")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Dim F As String = txtFolder.Text.Trim
            ' An empty or missing folder keeps the dialog open after the message, with ReturnValue
            ' still Cancel.
            If F.Length = 0 OrElse IO.Directory.Exists(F) = False Then
                MyMsgBox2X.MyMsgBox2NoReturn("Folder not found" & vbCrLf & vbCrLf & F, MsgBoxStyle.Exclamation, Me.Text, _
                                             MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            ' With no file type selected, OK silently does nothing and the dialog stays open.
            If comboFileType.SelectedIndex < 0 Then Exit Sub
            Folder = F
            ' Overwrites the caller's value with the chosen entry's lower-case extension, without
            ' a dot.
            FileExtension = MeExtensionOfItem(comboFileType.SelectedIndex)
            ProcessTagsFlag = CheckBoxRoutX.CheckBoxIsChecked(chkProcessTags)
            TraverseSubfoldersFlag = CheckBoxRoutX.CheckBoxIsChecked(chkTraverseSubfolders)
            SetTitleToFilenameFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSetTitleToFilename)
            SkipLabelDeterminationFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSkipLabelDetermination)
            ' Choices are saved only after the checks pass, so a rejected OK keeps the previous
            ' saved values.
            RegistryX.RegistryWriteString(REG_PREFIX & "Folder", Folder)
            RegistryX.RegistryWriteString(REG_PREFIX & "Extension", FileExtension)
            RegistryX.RegistryWriteBoolean(REG_PREFIX & "ProcessTags", ProcessTagsFlag)
            RegistryX.RegistryWriteBoolean(REG_PREFIX & "Subfolders", TraverseSubfoldersFlag)
            RegistryX.RegistryWriteBoolean(REG_PREFIX & "TitleToFilename", SetTitleToFilenameFlag)
            RegistryX.RegistryWriteBoolean(REG_PREFIX & "SkipLabel", SkipLabelDeterminationFlag)
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Me.Close()
    End Sub

End Class
