Module FolderRoutX

    ''' <summary>
    ''' The folder for installed programs (on Windows usually C:\Program Files). Empty where the
    ''' system has none.
    ''' </summary>
    Public Function FolderProgramFiles() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
    End Function

End Module
