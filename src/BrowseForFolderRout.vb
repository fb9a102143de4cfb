Module BrowseForFolderRout

    ''' <summary>
    ''' Lets the user pick a folder, starting from the one in the text box, and puts the chosen
    ''' folder into it. Cancel leaves the text box as it was.
    ''' </summary>
    Public Sub TextBoxGetFolder(ByVal TextBox1 As TextBox, ByVal Description As String)
        If TextBox1 Is Nothing Then Exit Sub
        Dim Folder As String = TextBox1.Text.Trim
        If GetFolder(Folder, Description) Then TextBox1.Text = Folder
    End Sub

    ''' <summary>
    ''' As TextBoxGetFolder, for the text of a combo box.
    ''' </summary>
    Public Sub ComboBoxGetFolder(ByVal ComboBox1 As ComboBox, ByVal Description As String)
        If ComboBox1 Is Nothing Then Exit Sub
        Dim Folder As String = ComboBox1.Text.Trim
        If GetFolder(Folder, Description) Then ComboBox1.Text = Folder
    End Sub

    Private Function GetFolder(ByRef Folder As String, ByVal Description As String) As Boolean
        Try
            Using Dlg As New FolderBrowserDialog
                Dlg.Description = Description
                Dlg.ShowNewFolderButton = True
                If Folder.Length > 0 AndAlso IO.Directory.Exists(Folder) Then Dlg.SelectedPath = Folder
                If Dlg.ShowDialog() <> DialogResult.OK OrElse Dlg.SelectedPath.Length = 0 Then Return False
                Folder = Dlg.SelectedPath
                Return True
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

End Module
