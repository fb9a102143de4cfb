Module PreviousVersionRout



    Public Sub PreviousVersionRun(ByVal MainForm As Form)
        Try

            Dim FolderX As String = NorleniaMisc.AppExeFolder()

            Dim FilesX As String() = FileListX.FileList(FolderX, "*.exe", 0)
            ' Sized to the full list, so every kept name fits from index 1 onward.
            Dim nX As Integer = FilesX.Length - 1
            Dim FilesX2(nX) As String
            nX = 0
            ' Both arrays are used from index 1 and slot 0 is never read, so nX ends as the count
            ' of kept names passed to Init.
            For k As Integer = 1 To FilesX.Length - 1
                If FilesX(k).Contains("vshost") Then Continue For
                If FilesX(k).ToUpper.Contains("TEMP.EXE") Then Continue For
                ' Exact matches, so the names are bare file names; FolderAndFilename adds the
                ' folder back below.
                If FilesX(k).ToUpper = "CSDS2.EXE" Then Continue For
                If FilesX(k).ToUpper = "SQROT.EXE" Then Continue For
                nX = nX + 1
                FilesX2(nX) = FilesX(k)
            Next
            If nX <= 0 Then
                MyMsgBox2NoReturn("No previous versions found" & vbCrLf & vbCrLf & "folder = " & FolderX, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            Dim MsgX As String = "Running a previous version may generate error" & vbCrLf & _
            "messages, since database fields may be different." & vbCrLf & vbCrLf & _
            "Run a previous version of CSDS ?"
            ' DefaultButton2 makes Cancel the default; anything but OK stops here.
            Dim Btn As MsgBoxResult = MyMsgBox2(MsgX, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Warning", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            If Btn <> MsgBoxResult.Ok Then Exit Sub

            Dim ItemX As String
            Using SelectFormX As New frmPreviousVersionSelect
                With SelectFormX
                    .Init(FolderX, FilesX2, nX)
                    .ShowDialog(frmMain)
                    ItemX = .SelectedItem
                End With
            End Using
            If ItemX.Length <= 0 Then Exit Sub

            ' The chosen copy starts before this window closes.
            ShellProgram(FolderAndFilename(FolderX, ItemX), "", 0)
            MainForm.Close()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
