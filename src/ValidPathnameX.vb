Option Explicit On
Option Strict On

Friend Module ValidPathnameX

  'Test if valid input pathname. Display error msg if not and return 0 (invalid pathname).
  '   passed:
  '      ProseName  descr of pathname to display w/ error msg (if empty, set = "File")
  '      InputPathname  pathname to test
  '      OptionMask     0 or else
  '         1      this dialog msg = "filetype not specified" 
  '            instead of "filetype file not specified"
  '   returns:  True = valid pathname
  '             False = invalid pathname (err msg already displayed)
  Public Function ValidInputPathname( _
    ByVal ProseName As String, _
    ByVal InputPathname As String, _
    ByVal OptionMask As Short) _
    As Boolean

    Dim FiletypeName As String
    Try
      'Build filetype descr used in msgboxes
      If String.IsNullOrEmpty(ProseName) Then
        ' An empty ProseName gives "File" whatever OptionMask holds.
        FiletypeName = "File"
      ElseIf (OptionMask And 1S) <> 0 Then
        FiletypeName = ProseName
      Else
        FiletypeName = ProseName & " file"
      End If

      'Test for missing specification or nonexisting file
      If String.IsNullOrEmpty(InputPathname) Then
        MyMsgBox2X.MyMsgBoxExclamation(FiletypeName & " not specified")
        Return False
      ElseIf NorleniaMisc.FileNotFound("", InputPathname, FiletypeName, 0S) Then
        Return False
      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      Return False
    End Try
    Return True
  End Function

  'Test if valid output pathname = can create a file with it
  '   passed:
  '      ProseName  descr of output file to display in msgboxes
  '      OutputPathname  Full pathname/filename to test
  Public Function ValidOutputPathname( _
    ByVal ProseName As String, _
    ByVal OutputPathname As String) _
    As Boolean

    Dim MsgStr As String
    Try
      'If not specified, report error
      If String.IsNullOrEmpty(OutputPathname) Then
        MsgStr = ProseName & " file not specified"
        MyMsgBox2X.MyMsgBoxExclamation(MsgStr)
        Return False
      End If

      'If file already exists, verify overwrite
      If NorleniaMisc.ExistFile(OutputPathname) Then
        MsgStr = OutputPathname & vbCrLf & vbCrLf & _
          "'" & ProseName & "' file already exists.  Overwrite it?"
        Dim ResultMsgBox As MsgBoxResult = MyMsgBox2X.MyMsgBox2( _
          MsgStr, _
          MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
          "Confirm Overwrite", _
          MyMsgBox2X.MMB2.NONE, 512S, 0, 0, "Overwrite", "Cancel", "")
        If ResultMsgBox <> MsgBoxResult.Yes Then Return False
        ' The existing file is deleted as soon as the user confirms, before the caller writes
        ' anything. If the delete fails, the file is still there and the result is False. This
        ' branch skips the folder and filename checks below.
        FileRoutX.FileDelete(OutputPathname, 1)
        If NorleniaMisc.ExistFile(OutputPathname) Then Return False
      Else

        'Test if can open a file at this path
        Dim OutputFolderName As String
        ' A bare filename with no folder part is rejected here. If such a file already exists, the
        ' overwrite branch above accepts it instead.
        OutputFolderName = FileRoutX.FolderFromPathname(OutputPathname, 0S)
        If String.IsNullOrEmpty(OutputFolderName) Then
          MsgStr = "Folder not specified" & vbCrLf & vbCrLf & _
            ProseName & " file must include both a folder and a filename."
          MyMsgBox2X.MyMsgBoxExclamation(MsgStr)
          Return False
        ElseIf Not NorleniaMisc.ExistFolder(OutputFolderName) Then
          MsgStr = "Folder not found" & vbCrLf & vbCrLf & OutputFolderName
          MyMsgBox2X.MyMsgBoxExclamation(MsgStr)
          Return False
        Else
          'Check for  valid filename characters (sinc folder is valid at this pt)
          Dim TestFileHndl As Integer = FreeFile()
          Try
            ' The probe really creates the file and then deletes it. A True result leaves nothing
            ' at the path.
            FileOpen(TestFileHndl, OutputPathname, OpenMode.Output)
            FileClose(TestFileHndl)
            FileRoutX.FileDelete(OutputPathname, 0S)    'quietly remove the file
          Catch ex As Exception
            MsgStr = OutputPathname & vbCrLf & vbCrLf
            If Err.Number = 70 OrElse TypeOf ex Is UnauthorizedAccessException Then
              MsgStr &= "Access to path is denied."
            Else
              MsgStr &= "'" & ProseName & "' contains invalid filename characters."
            End If
            MyMsgBox2X.MyMsgBoxExclamation(MsgStr)
            Return False
          End Try
        End If
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      Return False
    End Try

    'Valid file
    Return True
  End Function
End Module
