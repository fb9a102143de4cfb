Option Strict On
Option Explicit On 

Imports System.IO

Friend Module NorleniaMisc

  'Get file existence status.
  '   returns True if file exists; False if not
  Public Function ExistFile(ByVal FilePathname As String) _
    As Boolean

    ' An empty or Nothing path counts as missing.
    If String.IsNullOrEmpty(FilePathname) Then Return False
    Return File.Exists(FilePathname)
  End Function

  'Check if input file found.  Display error msg if not found.
  '   Passed:
  '     ErrorMessageCaption  to display on msgboxes
  '     FilePathname  pathname of file
  '     ProseName     text desciption of the file
  '     OptionMask    0 or else ...
  '        1:  if the pathname string has not been specified (is empty), report it as
  '          not specified instead of not found
  Public Function FileNotFound( _
    ByVal ErrorMessageCaption As String, _
    ByVal FilePathname As String, _
    ByVal ProseName As String, _
    ByVal OptionMask As Short) _
    As Boolean

    ' Result starts as True, so an exception before the check reports the file as not found.
    Dim Result As Boolean = True
    Try
      Result = Not NorleniaMisc.ExistFile(FilePathname)
      If Result Then
        If String.IsNullOrEmpty(ErrorMessageCaption) Then _
          ErrorMessageCaption = GetAssemblyName()

        Dim MessageStr As String
        ' Bit 1 only matters for an empty path. A missing path that is not empty always gets the
        ' "not found" text with the path. An empty path without bit 1 shows "File = ''".
        If (OptionMask And 1S) <> 0 And _
          String.IsNullOrEmpty(FilePathname) Then
          MessageStr = ProseName & " not specified."
        Else
          MessageStr = ProseName & " not found." & _
            vbCrLf & vbCrLf & _
            "File = '" & FilePathname & "'"
        End If
        MyMsgBox2X.MyMsgBox2NoReturn(MessageStr, MsgBoxStyle.Exclamation, ErrorMessageCaption, _
          MyMsgBox2X.MMB2.NONE, 0S, 0, 0, "", "", "")
      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
    Return Result
  End Function

  'Test if output  file already exists.  Display error msg and give user option to overwrite it.
  '   Passed:
  '     ErrorMessageCaption  to display on msgboxes
  '     FilePathname  pathname of file
  '     ProseName  text desciption of the file
  '   Returns:
  '     True if file already exists and was not deleted (user chose not to overwrite, in which
  '       case FilePathname cannot be used)
  '     False if file does not exist or if overwrite was chosen (which deletes it)
  Public Function OutputFileFound( _
    ByVal ErrorMessageCaption As String, _
    ByVal FilePathname As String, _
    ByVal ProseName As String) _
    As Boolean

    ' True means the path cannot be used. If an exception occurs after this line, the value set
    ' here or after the delete is returned.
    OutputFileFound = ExistFile(FilePathname)
    Try
      If OutputFileFound Then
        Dim MsgStr As String = FilePathname & vbCrLf & vbCrLf & _
          ProseName & " already exists." & vbCrLf & vbCrLf & _
          "Overwrite it?"
        Dim ResultMsgBox As MsgBoxResult = MyMsgBox2X.MyMsgBox2( _
          MsgStr, _
          MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
          ErrorMessageCaption, _
          MyMsgBox2X.MMB2.NONE, 512S, 0, 0, "Overwrite", "Cancel", "")
        If ResultMsgBox = MsgBoxResult.Yes Then
          'Delete the existing file
          FileRoutX.FileDelete(FilePathname, 1S)
          ' The check runs again after the delete, so a delete that failed still returns True.
          OutputFileFound = ExistFile(FilePathname)
        End If
      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
    Return OutputFileFound
  End Function

  'Get folder existence status.
  '   returns True if folder exists; False if not
  Public Function ExistFolder(ByVal FolderPathname As String) _
    As Boolean

    If String.IsNullOrEmpty(FolderPathname) Then Return False
    Return Directory.Exists(FolderPathname)
  End Function

  'Get folder existence status.  Display error if not exist.  Offer option to create it, if enabled.
  '   Returns True if not found; False if folder exists (or created OK)
  '   Passed:
  '      MessageBoxCaption    Caption appears on msgboxes
  '      FolderPathname       Pathname to the folder
  '      ProseName            Name of path or file that contains the folder
  '      OptionMask           0 or 1 (report empty pathname as not specified) and/or 2 (optional create)
  Public Function FolderNotFound( _
    ByVal MessageBoxCaption As String, _
    ByVal FolderPathname As String, _
    ByVal ProseName As String, _
    ByVal OptionMask As Short, _
    Optional ByVal ExtraStrTop As String = "") _
    As Boolean

    Dim ResultMsgBox As MsgBoxResult

    ' True means the folder is still missing. If an exception occurs, the last value set is
    ' returned.
    FolderNotFound = Not ExistFolder(FolderPathname)
    Try
      If FolderNotFound Then
        Dim MessageStr As String = String.Empty
        ' ExtraStrTop and MessageBoxCaption are read with .Length, so they must not be Nothing.
        ' Nothing throws, and the exception is caught and reported, with True returned.
        If ExtraStrTop.Length > 0 Then MessageStr &= ExtraStrTop & vbCrLf & vbCrLf

        If (OptionMask And 1S) <> 0 And _
          String.IsNullOrEmpty(FolderPathname) Then
          MessageStr &= ProseName & " not specified."
        Else
          MessageStr &= ProseName & " not found." & _
            vbCrLf & vbCrLf & _
            FolderPathname

        End If

        If MessageBoxCaption.Length <= 0 Then _
          MessageBoxCaption = My.Application.Info.AssemblyName

        ' Bit 2 turns the plain warning into a Yes/No prompt to create the folder. Answering No
        ' leaves the result True.
        If (OptionMask And 2S) = 0 Then
          MyMsgBox2X.MyMsgBox2NoReturn( _
            MessageStr, _
            MsgBoxStyle.Exclamation, _
            MessageBoxCaption, _
            MyMsgBox2X.MMB2.NONE, _
            0S, 0, 0, "", "", "")
        Else
          MessageStr &= vbCrLf & vbCrLf & _
            "Create this folder?"
          ResultMsgBox = MyMsgBox2X.MyMsgBox2(MessageStr, _
            MsgBoxStyle.YesNo Or _
              MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
            MessageBoxCaption, _
            MyMsgBox2X.MMB2.NONE, _
            512S, 0, 0, "", "", "")

          If ResultMsgBox = MsgBoxResult.Yes Then
            FileRoutX.FolderCreate(FolderPathname)
            ' The folder is checked again, so a create that failed still reports the folder as
            ' missing.
            FolderNotFound = Not ExistFolder(FolderPathname)
          End If
        End If
      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
    Return FolderNotFound
  End Function

  'Check if folder found.  Offer to create folder if not found.
  '   Passed:
  '      FolderPathname       Pathname to a folder
  Public Sub FolderNotFoundCreateIt(ByVal FolderPathname As String)
    Dim MsgStr As String
    Dim ResultMsgBox As MsgBoxResult
    Try
      ' An empty path does nothing and reports nothing. No result is returned, so callers must
      ' check the folder again themselves.
      If Not String.IsNullOrEmpty(FolderPathname) Then
        If Not ExistFolder(FolderPathname) Then
          'Check if can create if not found
          MsgStr = FolderPathname & vbCrLf & vbCrLf & _
            "Folder not found, create it?"
          ResultMsgBox = MyMsgBox2X.MyMsgBox2( _
            MsgStr, _
            MsgBoxStyle.YesNo, _
            "Folder not found", _
            MyMsgBox2X.MMB2.NONE, 0S, 0, 0, "", "", "")
          If ResultMsgBox = MsgBoxResult.Yes Then
            FileRoutX.FolderCreate(FolderPathname)
          End If
        End If
      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub


  'Surround a string with quote symbol at both ends
  '    PassedStr string to do this to
  '    Returns the modified sting, with surrounding quotes
  Public Function AddSurroundingQuotes(ByVal PassedStr As String) As String
    If String.IsNullOrEmpty(PassedStr) Then
      ' Nothing or empty gives two quote characters, not an empty string.
      Return """"""
    Else
      Return """" & PassedStr & """"
    End If
  End Function

  ''' <summary>
  ''' Wraps the text in single quotes and doubles any embedded single quote, as in a SQL literal.
  ''' Example: it's becomes 'it''s'.
  ''' </summary>
  Public Function SqlAddSurroundingSingleQuotes(ByVal PassedStr As String) As String
    If String.IsNullOrEmpty(PassedStr) Then
      Return "''"
    Else
      Return "'" & PassedStr.Replace("'", "''") & "'"
    End If
  End Function


  'Returns system date + time in form of string using passed format string (and time stamp
  '  option mask).
  '  If FormatStr omitted or "", will use default ("dd-MMM-yy")
  Public Function GetTimeStampStr( _
    Optional ByVal FormatStr As String = "dd-MMM-yy", _
    Optional ByVal OptionMask As Short = 0S) _
    As String

    If String.IsNullOrEmpty(FormatStr) Then FormatStr = "dd-MMM-yy"
    ' TimeString is "HH:mm:ss", so 5 characters give hours and minutes and 8 characters add
    ' seconds. Example: at 14:05:09 the time part is "14:05", or "14:05:09" with bit 1.
    Dim DateChars As Integer = 5
    If (OptionMask And 1S) <> 0 Then DateChars = 8
    Dim Result As String = String.Empty
    ' Bit 2 leaves out the date and " at ", so only the time is returned.
    If (OptionMask And 2S) = 0 Then
      Try
        ' If the format string makes Format throw, the date's default ToString text is used
        ' instead.
        Result = Format(Today, FormatStr) & " at "
      Catch ex As Exception
        Result = Today.ToString & " at "
      End Try
    End If
    Result &= TimeString.Substring(0, DateChars)
    Return Result
  End Function


  'Get # available bytes on the drive with the passed letter.
  '    returns # drive bytes available
  '    returns -1 if drive letter not valid
  Public Function DiskFreeBytes(ByVal DriveLetter As String) _
    As Long

    Try
      ' Pass only the drive letter, such as "C", because ":" is appended here. A failure shows a
      ' message and returns -1, so callers must test for a negative result.
      Return FileIO.FileSystem.GetDriveInfo(DriveLetter & ":").AvailableFreeSpace
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
    Return -1        'return -1 if error
  End Function


  'Set focus back to current application by using the tempform "TopMost" trick or the activeform
  '  focus trick, depending on which work best.
  '   passed:
  '      AppName   assembly name = set of app w/o extension.  if omitted or empty, use my.Application.Info.AssemblyName
  '   Although will work on tempform (specified by AppName), tempform is not currently defined an used
  '   Present version ONLY works on the activeform.
  Friend Sub ApplicationSetFocus(Optional ByVal AppName As String = "")

    ' Unlike the other routines, any exception here is dropped without a message.
    Try
      NetMisc.DoEvents()
      AppActivate(System.Diagnostics.Process.GetCurrentProcess.Id)    'bring app to foreground

      If System.Windows.Forms.Form.ActiveForm Is Nothing Then
        'nothing to do

      Else
        With System.Windows.Forms.Form.ActiveForm
          'Make this form have focus w/in app = toggle TopMost to force 'have focus'
          WindowRoutX.WindowBringToForeground(.Handle)
          .TopMost = True
          .TopMost = False
        End With
      End If

    Catch ex As Exception
    End Try

  End Sub


  'Set focus back onto form
  Public Sub FormSetFocus(ByVal PassedForm As Form)

    Try
      ' This is called first, so the application comes to the foreground even when PassedForm is
      ' Nothing or disposed.
      ApplicationSetFocus("")
      If PassedForm Is Nothing Then Exit Sub
      If PassedForm.IsDisposed Then Exit Sub
      WindowRoutX.WindowMakeSureNotMinimized(PassedForm)
      With PassedForm
        .Visible = True
        .Activate()
      End With
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub


  'Get a delta# for a progress meter that will vary from 0 up to 100% for each of NRec records
  '   handled (NRec might be nuber of input or output files, for example).
  '   (A real improvement over 10% chunks, even though might
  '   only be updating every 4 or 5 profiles)
  Public Function GetDeltaPercent(ByVal NRec As Long) As Single
    If NRec <= 0 Then Return 0.0!
    ' Example: NRec = 8 gives 12.5 per record, and 8 steps reach 100. Zero or negative NRec
    ' returns 0 instead of an infinite step.
    Return Convert.ToSingle(100.0# / NRec)
  End Function


  'Get application .EXE folder path
  Public Function AppExeFolder() As String
    Return FileRoutX.FolderFromPathname _
        (FileRoutX.FolderAndFilename(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & ".exe"), 0S)
  End Function


  'Append a string onto the end of an accumulating error message string
  '   Passed:
  '      ErrorStr:        Error message string; gets appended
  '      StrToAppend:
  '      IndentedStr:     optional string (descr or name of variable) to include, indented and on another line
  '      IndentedStr2:    optianal string, another str to be indented and included, on another line
  Public Sub ErrorStrAppend( _
    ByRef ErrorStr As String, _
    ByVal StrToAppend As String, _
    Optional ByVal IndentedStr As String = "", _
    Optional ByVal IndentedStr2 As String = "")

    Try
      ' ErrorStr must not be Nothing, though "" is fine. Entries are separated by a blank line,
      ' and the optional lines are indented three spaces.
      If ErrorStr.Length > 0 Then
        ErrorStr &= vbCrLf & vbCrLf
      End If
      ErrorStr &= StrToAppend
      If Not String.IsNullOrEmpty(IndentedStr) Then ErrorStr &= vbCrLf & "   " & IndentedStr
      If Not String.IsNullOrEmpty(IndentedStr2) Then ErrorStr &= vbCrLf & "   " & IndentedStr2
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  'Get name of current assembly = (set of) .exe, .dll etc. Assembly may not have same name as the app.
  '   (sbet VB6 app.exename and VB.NET My.Application.Info.AssemblyName)
  Public Function GetAssemblyName() As String
    Try
      Return My.Application.Info.AssemblyName     ' returns (best guess) the full set or app name,
      'including potential capital letters (My.Application.Info.Title
    Catch ex As Exception
      Try
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name   'returns capital and lower
        'case=fullname (reversed from VB6.App.EXEName, which returns the .exe)
      Catch ex2 As Exception
        Return String.Empty
      End Try
    End Try
  End Function

  'Set an UpDown control to a desired value
  Public Sub UpDownSetvalue(ByRef UpDownControl As NumericUpDown, ByVal NewValue As Integer)

    Try
      With UpDownControl
        ' The value is clamped so that setting Value never falls outside Minimum..Maximum.
        ' Example: with 0..10, a NewValue of 15 becomes 10.
        .Value = Math.Min(Math.Max(.Minimum, NewValue), .Maximum)
      End With
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  'Clipboard contents to Notepad
  Public Sub OpenWithNotepad(ByVal ContentsStr As String)
    ' The text goes through the clipboard, which replaces whatever the user had copied there.
    ClipboardX.ClipboardTextSet(ContentsStr, 0)

    Dim NotepadProcessInstance As Process
    Dim NotepadPath As String = "Notepad"
    NotepadProcessInstance = New Process()
    NotepadProcessInstance.StartInfo = New ProcessStartInfo(NotepadPath, "")
    NotepadProcessInstance.StartInfo.WindowStyle = ProcessWindowStyle.Normal
    NotepadProcessInstance.Start()

    ' paste the clipboard text into Notepad
    Try
      ' SendWait sends Ctrl+V to whichever window has focus. If focus moves away from Notepad
      ' after it becomes idle, the paste goes to that other window.
      NotepadProcessInstance.WaitForInputIdle()
      SendKeys.SendWait("^v")
    Catch Ex As Exception
      ' Just catch the exception if there is no WaitForInputIdle
    End Try

    NotepadProcessInstance.Dispose()
    NotepadProcessInstance = Nothing
  End Sub

End Module
