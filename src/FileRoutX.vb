Imports System.IO

Module FileRoutX
    ' Warning level of OpenFile: the one level used reports a failure in a message.
    Public Enum OpenFileWarningLevelEnum
        MESSAGE = 0
    End Enum

    ' Error level of FileCopyX: WARNING reports a failure in a message (as bit 1 of its mask).
    Public Enum FileIo_ErrorLevel
        WARNING = 1
    End Enum

    ' Joins a folder and a file name with one separator ("\" on Windows) between them.
    Public Function FolderAndFilename(ByVal Folder As String, ByVal Filename As String) As String
        If String.IsNullOrEmpty(Folder) Then Return If(Filename, "")
        If String.IsNullOrEmpty(Filename) Then Return Folder
        Return Folder.TrimEnd("\"c, "/"c) & IO.Path.DirectorySeparatorChar & Filename.TrimStart("\"c, "/"c)
    End Function

    ' Index of the last "\" (or "/") in a pathname, or -1.
    Private Function MeLastSlash(ByVal Pathname As String) As Integer
        Return Pathname.LastIndexOfAny(New Char() {"\"c, "/"c})
    End Function

    ' Folder of a pathname, with its trailing "\" (as "C:\Csds2\").
    Public Function FolderFromPathname(ByVal Pathname As String, Optional ByVal OptionMask As Short = 0S) As String
        If String.IsNullOrEmpty(Pathname) Then Return ""
        Dim I As Integer = MeLastSlash(Pathname)
        If I < 0 Then Return ""
        Return Pathname.Substring(0, I + 1)
    End Function

    Public Function FilenameFromPathname(ByVal Pathname As String) As String
        If String.IsNullOrEmpty(Pathname) Then Return ""
        Return Pathname.Substring(MeLastSlash(Pathname) + 1)
    End Function

    Public Sub SplitPathname(ByVal Pathname As String, ByRef Folder As String, ByRef Filename As String)
        Folder = FolderFromPathname(Pathname, 0S)
        Filename = FilenameFromPathname(Pathname)
    End Sub

    ' Extension with its dot, e.g. ".Txt"; UpperCaseFlag gives ".TXT". No extension gives "".
    Public Function GetFileExtension(ByVal Pathname As String, Optional ByVal UpperCaseFlag As Boolean = False) As String
        Dim Filename As String = FilenameFromPathname(Pathname)
        Dim I As Integer = Filename.LastIndexOf("."c)
        If I < 0 Then Return ""
        If UpperCaseFlag Then Return Filename.Substring(I).ToUpper
        Return Filename.Substring(I)
    End Function

    Public Function RemoveFileExtension(ByVal Pathname As String) As String
        If String.IsNullOrEmpty(Pathname) Then Return ""
        Dim I As Integer = Pathname.LastIndexOf("."c)
        If I < 0 OrElse I < MeLastSlash(Pathname) Then Return Pathname
        Return Pathname.Substring(0, I)
    End Function

    Public Function FilenameLessExtensionFromPathname(ByVal Pathname As String) As String
        Return RemoveFileExtension(FilenameFromPathname(Pathname))
    End Function

    ' Collapses doubled backslashes ("C:\\Music\\" to "C:\Music\"); a leading "\\" (network
    ' share) is kept.
    Public Function SingleSlashes(ByVal Pathname As String) As String
        If String.IsNullOrEmpty(Pathname) Then Return ""
        Dim Lead As String = ""
        If Pathname.StartsWith("\\") Then Lead = "\\" : Pathname = Pathname.Substring(2)
        Do While Pathname.Contains("\\")
            Pathname = Pathname.Replace("\\", "\")
        Loop
        Return Lead & Pathname
    End Function

    ' Opens a file by VB file number in FileNumber (FileOpen/FileGet/FilePut/LOF/FileClose).
    ' AccessMask:  &H1 random access with RecordLength-byte records, read/write
    '              &H4 read only (the file must exist)
    '              &H20 binary
    '              &H200 no message on failure
    '              &H400 a new file: an existing one is deleted first
    ' ErrorFlag is True when the file could not be opened.
    Public Sub OpenFile(ByVal Pathname As String, ByRef FileNumber As Integer, ByVal AccessMask As Integer, _
                        ByVal RecordLength As Integer, ByRef ErrorFlag As Boolean, ByVal WarningLevel As OpenFileWarningLevelEnum)
        ErrorFlag = True
        Try
            Dim ReadOnlyFlag As Boolean = (AccessMask And &H4) <> 0
            If ReadOnlyFlag AndAlso Not File.Exists(Pathname) Then
                If (AccessMask And &H200) = 0 Then MsgBox("File not found" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If (AccessMask And &H400) <> 0 AndAlso File.Exists(Pathname) Then File.Delete(Pathname)
            Dim Access As OpenAccess = If(ReadOnlyFlag, OpenAccess.Read, OpenAccess.ReadWrite)
            FileNumber = FreeFile()
            If (AccessMask And &H20) <> 0 OrElse RecordLength <= 0 Then
                FileOpen(FileNumber, Pathname, OpenMode.Binary, Access, OpenShare.Shared)
            Else
                FileOpen(FileNumber, Pathname, OpenMode.Random, Access, OpenShare.Shared, RecordLength)
            End If
            ErrorFlag = False
        Catch ex As Exception
            If (AccessMask And &H200) = 0 Then MsgBox("Unable to open file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ' Deletes a file, or every file that a name with * or ? matches. OptionMask: &H1 message on
    ' failure, &H8 a missing file is no failure. Returns True when the file is gone.
    Public Function FileDelete(ByVal Pathname As String, ByVal OptionMask As Short) As Boolean
        Try
            If String.IsNullOrEmpty(Pathname) Then Return False
            Dim Filename As String = FilenameFromPathname(Pathname)
            If Filename.IndexOfAny(New Char() {"*"c, "?"c}) >= 0 Then
                Dim Folder As String = FolderFromPathname(Pathname, 0S)
                Dim AllGone As Boolean = True
                If Directory.Exists(Folder) Then
                    For Each F As String In Directory.GetFiles(Folder, Filename)
                        If Not FileDelete(F, OptionMask) Then AllGone = False
                    Next
                End If
                Return AllGone
            End If
            If Not File.Exists(Pathname) Then
                If (OptionMask And 1S) <> 0 AndAlso (OptionMask And 8S) = 0 Then MsgBox("File not found" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation)
                Return True
            End If
            File.SetAttributes(Pathname, FileAttributes.Normal)
            File.Delete(Pathname)
            Return True
        Catch ex As Exception
            If (OptionMask And 1S) <> 0 Then MsgBox("Unable to delete file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

    ' Sends a file to the Recycle Bin. OptionMask: &H1 message on failure, &H8 a missing file is
    ' no failure, &H40 no confirmation dialog.
    Public Sub FileDeleteToRecycleBin(ByVal Pathname As String, ByVal OptionMask As Short)
        Try
            If Not File.Exists(Pathname) Then
                If (OptionMask And 8S) = 0 Then MsgBox("File not found" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim UiOpt As FileIO.UIOption = If((OptionMask And &H40S) <> 0, FileIO.UIOption.OnlyErrorDialogs, FileIO.UIOption.AllDialogs)
            FileIO.FileSystem.DeleteFile(Pathname, UiOpt, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        Catch ex As Exception
            If (OptionMask And 1S) <> 0 Then MsgBox("Unable to delete file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ' Renames (moves) a file. OptionMask: &H1 message on failure, &H8 the new file is hidden,
    ' &H10 an existing destination is replaced. ErrorFlag is True on failure.
    Public Sub FileRename(ByVal OldPathname As String, ByVal NewPathname As String, ByRef ErrorFlag As Boolean, ByVal OptionMask As Short)
        ErrorFlag = True
        Try
            If (OptionMask And 16S) <> 0 AndAlso File.Exists(NewPathname) Then
                File.SetAttributes(NewPathname, FileAttributes.Normal)
                File.Delete(NewPathname)
            End If
            File.Move(OldPathname, NewPathname)
            If (OptionMask And 8S) <> 0 Then File.SetAttributes(NewPathname, File.GetAttributes(NewPathname) Or FileAttributes.Hidden)
            ErrorFlag = False
        Catch ex As Exception
            If (OptionMask And 1S) <> 0 Then MsgBox("Unable to rename file" & vbCrLf & vbCrLf & OldPathname & vbCrLf & "to" & vbCrLf & NewPathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ' Copies a file. OptionMask: &H1 message on failure, &H10 an existing destination is
    ' replaced. A destination that is a folder receives the file under its own name.
    ' CopiedFlag is True on success.
    Public Sub FileCopyX(ByVal SourcePathname As String, ByVal DestinationPathname As String, ByRef CopiedFlag As Boolean, ByVal OptionMask As Short)
        CopiedFlag = False
        Try
            If Directory.Exists(DestinationPathname) Then DestinationPathname = FolderAndFilename(DestinationPathname, FilenameFromPathname(SourcePathname))
            File.Copy(SourcePathname, DestinationPathname, (OptionMask And 16S) <> 0)
            CopiedFlag = True
        Catch ex As Exception
            If (OptionMask And 1S) <> 0 Then MsgBox("Unable to copy file" & vbCrLf & vbCrLf & SourcePathname & vbCrLf & "to" & vbCrLf & DestinationPathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Function FileContentsReadString(ByVal Pathname As String, ByRef ErrorFlag As Boolean) As String
        ErrorFlag = True
        Try
            Dim S As String = File.ReadAllText(Pathname, System.Text.Encoding.Default)
            ErrorFlag = False
            Return S
        Catch ex As Exception
            MsgBox("Unable to read file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return ""
        End Try
    End Function

    Public Sub FileContentsWriteString(ByVal Pathname As String, ByVal Contents As String, ByRef ErrorFlag As Boolean)
        ErrorFlag = True
        Try
            File.WriteAllText(Pathname, Contents, System.Text.Encoding.Default)
            ErrorFlag = False
        Catch ex As Exception
            MsgBox("Unable to write file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Function FileGetDateTimeLastModified(ByVal Pathname As String) As DateTime
        Return File.GetLastWriteTime(Pathname)
    End Function

    Public Function FileIsReadonly(ByVal Pathname As String) As Boolean
        Try
            Return File.Exists(Pathname) AndAlso (File.GetAttributes(Pathname) And FileAttributes.ReadOnly) <> 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' True when no file can be written in the folder (a test file is made and deleted).
    Public Function FolderIsReadonly(ByVal Folder As String) As Boolean
        Try
            Dim TestPathname As String = FolderAndFilename(Folder, "_temp_" & Guid.NewGuid.ToString("N") & ".tmp")
            File.WriteAllText(TestPathname, "")
            File.Delete(TestPathname)
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function

    ' True when the file can be made: it is created if absent (and then deleted again), or it
    ' exists and can be written.
    Public Function FileCanBeCreated(ByVal Pathname As String) As Boolean
        Try
            If File.Exists(Pathname) Then
                Using Fs As New FileStream(Pathname, FileMode.Open, FileAccess.ReadWrite)
                End Using
            Else
                Using Fs As New FileStream(Pathname, FileMode.CreateNew)
                End Using
                File.Delete(Pathname)
            End If
            Return True
        Catch ex As Exception
            MsgBox("File can not be created" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

    Public Sub FolderCreate(ByVal Folder As String)
        Try
            If Not String.IsNullOrEmpty(Folder) Then Directory.CreateDirectory(Folder)
        Catch ex As Exception
            MsgBox("Unable to create folder" & vbCrLf & vbCrLf & Folder & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ' Shows the size, dates and attributes of a file.
    Public Sub FileProperties(ByVal Pathname As String)
        Try
            If Not File.Exists(Pathname) Then
                MsgBox("File not found" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim Fi As New FileInfo(Pathname)
            MsgBox(Fi.FullName & vbCrLf & vbCrLf & _
                "Size = " & Format(Fi.Length, "#,##0") & " bytes" & vbCrLf & _
                "Created = " & Fi.CreationTime.ToString & vbCrLf & _
                "Modified = " & Fi.LastWriteTime.ToString & vbCrLf & _
                "Accessed = " & Fi.LastAccessTime.ToString & vbCrLf & _
                "Attributes = " & Fi.Attributes.ToString, MsgBoxStyle.Information, "File Properties")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, Pathname)
        End Try
    End Sub
End Module
