''' <summary>
''' Asks for the program's data folder (AppDataFolderX.GetAppDataFolder): the folder typed,
''' browsed for or the default. Cancel sets CancelFlag, and the program does not start.
''' </summary>
Friend Class frmAppFolder
    Public ProgramName As String = String.Empty
    Public AdditionalHeader As String = String.Empty
    Public DefaultFolder As String = String.Empty
    ' In: the folder proposed; out: the folder chosen.
    Public FolderPathname As String = String.Empty
    ''' <summary>
    ''' Starts True so any close other than OK (Cancel, or the window's close box) leaves it set;
    ''' only cmdOK_Click clears it.
    ''' </summary>
    Public CancelFlag As Boolean = True

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            Me.Text = ProgramName & " Data Folder"
            lblHeader.Text = "Select the folder that holds the " & ProgramName & " data files (user information, databases)." & _
                If(AdditionalHeader.Length > 0, vbCrLf & vbCrLf & AdditionalHeader, "")
            ' A proposed folder wins over the default; with neither, the box starts empty and OK
            ' does nothing until a folder is typed.
            txtFolder.Text = If(FolderPathname.Length > 0, FolderPathname, DefaultFolder)
            ' With no default there is nothing for the Default button to put in the box.
            cmdDefault.Enabled = DefaultFolder.Length > 0
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using Dlg As New FolderBrowserDialog
            Dlg.Description = lblHeader.Text
            ' The browser starts at the typed folder only when it exists; otherwise the dialog
            ' opens at its own starting place.
            If NorleniaMisc.ExistFolder(txtFolder.Text.Trim) Then Dlg.SelectedPath = txtFolder.Text.Trim
            If Dlg.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = Dlg.SelectedPath
        End Using
    End Sub

    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        txtFolder.Text = DefaultFolder
    End Sub

    ' A folder that does not exist yet is made, if the user agrees.
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Folder As String = txtFolder.Text.Trim
        ' A blank entry is ignored and the form stays open.
        If Folder.Length = 0 Then Exit Sub
        If Not NorleniaMisc.ExistFolder(Folder) Then
            If MsgBox("Folder not found" & vbCrLf & vbCrLf & Folder & vbCrLf & vbCrLf & "Create this folder?", _
                      MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
            FileRoutX.FolderCreate(Folder)
        End If
        ' The trimmed text is returned, not the text exactly as typed.
        FolderPathname = Folder
        CancelFlag = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CancelFlag = True
        Me.Close()
    End Sub
End Class
