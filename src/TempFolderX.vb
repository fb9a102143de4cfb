Module TempFolderX

    ' The user's folder for temporary files, without a trailing separator.
    Public Function GetTempFolder() As String
        Dim Folder As String = IO.Path.GetTempPath()
        If Folder.Length > 1 Then Folder = Folder.TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar)
        Return Folder
    End Function

End Module
