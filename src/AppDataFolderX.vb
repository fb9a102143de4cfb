Module AppDataFolderX
    Public Const REG_APP_DATA_FOLDER As String = "AppDataFolder"
    ''' <summary>
    ''' Set by GetAppDataFolder. It ends with "\" only after a successful pass.
    ''' </summary>
    Public AppDataFolder As String = String.Empty

    Public Sub GetAppDataFolder(ByVal ParentForm As Form, _
                                ByVal ProgramName As String, _
                                ByVal AdditionalHeader As String, _
                                ByRef SuccessFlag As Boolean, _
                                Optional OptionMask As Short = 0S)
        'Tries to get name of read/write folder for csda.mdb.  If not found then ask
        'user to select a folder.
        'Returns success flag.  This can be false only if a folder found without 
        'read/write access or if the action is canceled
        'The file may not already exist in the case of a new one to be created.
        'OptionMask 
        '   &H1 = Insist on permission even if AppDataFolder already set
        SuccessFlag = False
        Try

            Dim OptForce, RetryFlag As Boolean
            Dim AppFolder As String
            Dim CanceledAction As Boolean
            Dim FirstPos As Integer
            Dim FirstChar As String
            '''''#### APPDATA PATH
            Dim HBldStr As String
            '

            OptForce = ((OptionMask And &H1S) <> 0S)
            '
            'HBldStr is the path where the application data folder should go (if not found).
            'In this program, it is actually the program folder that stores default data.
            '
            HBldStr = My.Application.Info.DirectoryPath
            '
            'This is a temporary solution anyway.  Just put the app data folder in the
            'same drive as the program folder. just make sure that it follows
            'the convention X:\XxxxxxxxxData, where Xxxxxxxxx is the program name,
            'and X:\ is the drive of the program folder (which should be no lower
            'in the folder tree than the drive.
            '
            'Example if HBldStr is c:\csdW\bin\Debug, then, app folder is c:\CsdWData
            '
            FirstPos = InStr(HBldStr, ":")
            '
            If FirstPos > 0 Then
                ' The default is the program drive's root, then ProgramName with only its first
                ' letter upper case, then "Data". For example, c:\csdW\bin\Debug with "csdW" gives
                ' c:\CsdwData. An empty ProgramName throws and leaves SuccessFlag False. Without a
                ' colon, the program folder itself stays the default.
                FirstChar = Mid(HBldStr, 1, FirstPos - 1)
                HBldStr = FirstChar & ":\" & ProgramName.Substring(0, 1).ToUpper() _
                & ProgramName.Substring(1).ToLower & "Data"
            End If
            '
            AppDataFolder = RegistryReadString(REG_APP_DATA_FOLDER, HBldStr)
            RetryFlag = True  'Force at least one iteration of loop
            '
            Do While RetryFlag
                ' Checks run in order, and the first failure opens the dialog. "\debug" matches in
                ' any case anywhere in the path. The length and readonly failures keep the
                ' rejected path in the dialog.
                RetryFlag = False
                ' With &H1 the first pass opens the dialog even for a valid stored folder, and
                ' later passes check normally.
                If OptForce Then
                    OptForce = False
                    RetryFlag = True
                ElseIf AppDataFolder.Length <= 0 Then
                    RetryFlag = True
                Else
                    '   Have to weed out some unworkable cases
                    If InStr(AppDataFolder, "\debug", CompareMethod.Text) > 0 Then
                        RetryFlag = True
                        MsgBox("Folder can not be under \debug")
                        AppDataFolder = String.Empty
                    ElseIf AppDataFolder.ToUpper = AppExeFolder.ToUpper Then
                        'This can happen if one is not careful when porting to a new location
                        RetryFlag = True
                        MsgBox("Folder should not be the same folder that contains the executable")
                        AppDataFolder = String.Empty
                    ElseIf AppDataFolder.Length > 50 Then
                        RetryFlag = True
                        MsgBox("Application data folder name must be fewer than 50 characters" _
                            + vbCrLf + vbCrLf + AppDataFolder)
                    ElseIf Not ExistFolder(AppDataFolder) Then
                        ' A missing default folder opens the dialog without a message.
                        RetryFlag = True
                        'If user selected a demo program with default data folder, don't display error
                        If AppDataFolder <> HBldStr Then
                            'If it is not the program data default, then print error till they fix it.
                            MsgBox("Application data folder not found" _
                                 + vbCrLf + vbCrLf + AppDataFolder)
                        End If
                    ElseIf FolderIsReadonly(AppDataFolder) Then
                        RetryFlag = True
                        MsgBox("Application data folder is readonly" _
                            + vbCrLf + vbCrLf + AppDataFolder)
                    End If
                End If

                If RetryFlag Then
                    ApplicationSetFocus("")
                    ' Open Folder Dialog Form
                    Dim F As New frmAppFolder
                    F.ProgramName = ProgramName
                    F.FolderPathname = AppDataFolder
                    F.DefaultFolder = HBldStr
                    F.AdditionalHeader = AdditionalHeader
                    F.ShowDialog(ParentForm)

                    'This loop and others in this function can cause a crash 
                    'Problem is that cancel button on user permission request
                    'can't call graceful shutdown.  Flag set on cancellation.
                    AppDataFolder = F.FolderPathname          'folder found or entered
                    CanceledAction = F.CancelFlag
                    F = Nothing
                    ' Cancel returns False without writing the registry for that pass. Otherwise
                    ' the choice is saved and checked again on the next pass.
                    If CanceledAction Then
                        SuccessFlag = False
                        Exit Sub
                    End If
                    RegistryWriteString(REG_APP_DATA_FOLDER, AppDataFolder)
                End If
            Loop
            '
            If Not AppDataFolder.EndsWith("\") Then
                ' The trailing backslash lets callers append a file name directly.
                AppDataFolder &= "\"
            End If
            SuccessFlag = True
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub

End Module
