Module DownloadIfRequiredX
    Enum EnumDlir
        SUCCESS_FILE_ALREADY_EXISTS = 1
        SUCCESS_DOWNLOAD_COMPLETE = 2
        ERROR_NOT_SPECIFIED = -1
        ERROR_ABORT_PROGRAM = -2
        ERROR_APP_FOLDER_CHANGED_RESTART_REQUIRED = -3
        ERROR_CANCELLED_BY_USER = -4
        ERROR_INTERNET_CONNECTION_NOT_AVAILABLE = -5
    End Enum

    Sub DownloadIfRequired(ByVal ProseName As String, ByVal FirstPromptLine As String, ByVal DestinationPathname As String, ByVal FilenameToDownload As String, ByRef SuccessIndicator As EnumDlir, ByVal OptionMask As Short)
        '***************************************************************************************
        'DOWNLOADIFREQUIRED Obtains files from the download repository in the absence of a file
        '
        '   ProseName               -a descriptive name of what we are downloading. It's used to create the prompt
        '   FirstPromptLine         -If the string is non-blank, then this string will be the first promptline. Otherwise the prompt will be constructed in a pre-determined manner.
        '   DestinationPathname:    Path\filename of destination
        '   FilenameToDownload      Name of file to download (no path) (don't forget to include the file extension)
        '   SuccessIndicator:       Outputs whether successful
        '   OptionMask              1-Offer ONLY to abort program (no cancel)
        '                           2-Download without asking the user
        '                           8-Don't bother offering to change data folder
        '                           16-If the download prompt is differnt, this only applies to the Download button itself. Use when it's confusing.
        '                           32-Eliminates the success message
        '
        '***************************************************************************************

        'Declarations
        Dim AppFolderChanged As Boolean
        Dim Prompt As String
        ' Indices 1 to 3 hold the button captions and index 0 is unused, so a button's caption
        ' index matches the number read back in NumChoices.
        Dim choices(3) As String
        Dim DownloadSuccessful As Boolean
        Dim NumChoices As Integer
        Dim WaitingForUser As Boolean
        Dim Webdwp As clsWebDownloadWithProgressBar
        Dim OptAbortOnly As Boolean
        Dim z As Integer

        ' Stays ERROR_NOT_SPECIFIED unless a branch sets it, so an exception or an unfinished loop
        ' leads to the cleanup delete below.
        SuccessIndicator = EnumDlir.ERROR_NOT_SPECIFIED

        Try
            'Startup; each call to this procedure is a new start
            OptAbortOnly = ((OptionMask And 2) <> 0) 'mask value= 2

            'is the file already there?
            If ExistFile(DestinationPathname) Then
                'File already exists. No need to access web
                SuccessIndicator = EnumDlir.SUCCESS_FILE_ALREADY_EXISTS
                Exit Try
            End If

            ' z is both the button count and the index of the Cancel/Abort caption.
            If ((OptionMask And 8) = 0) Then
                'Offer changing the data folder too
                z = 3 'There are 3 options
            Else
                z = 2 '2 choices just abort and download
            End If
            ' NumChoices is read back as the chosen button number in the Select below.
            NumChoices = z

            'prompt to download
            If FirstPromptLine.Length > 0 Then
                Prompt = FirstPromptLine
            Else
                ' For example, "Map data" and "map.dat" give "Map data not found (map.dat)".
                Prompt = ProseName & " not found (" & FilenameToDownload & ")"
            End If
            Prompt &= vbCrLf & vbCrLf & "Select option below"
            If ((OptionMask And 16) = 16) Then
                choices(1) = "Download file from www.datafiles.example"
            Else
                choices(1) = "Download " & ProseName & " from www.datafiles.example"
            End If

            ' This must come before the Cancel/Abort caption, because with z = 2 that caption
            ' overwrites slot 2.
            choices(2) = "Change application data folder"
            If ((OptionMask And 1) = 1) Then
                choices(z) = "Abort program"
            Else
                choices(z) = "Cancel"
            End If


            WaitingForUser = True
            Do While (WaitingForUser)
                ' Only a failed download or an unchanged data folder sets this back to True, which
                ' shows the prompt again.
                WaitingForUser = False

                If OptAbortOnly Then
                    'Just go ahead and do it. No user selection or anything else
                    NumChoices = 1 'Download
                Else
                    'Ask the user what to do
                    Call ButtonBox(Nothing, "Csds2 Initialization Error", Prompt, z, choices, NumChoices, MMB2.NONE, 0, 0)
                    ' With 2 choices the second one is Cancel/Abort, as the third is with 3.
                    If z = 2 AndAlso NumChoices = 2 Then NumChoices = 3
                End If

                Select Case NumChoices
                    Case 1
                        'Download file
                        If GotInternetConnection("DownloadIfRequired", True) = False Then
                            ' Returns before anything is written, and this code is not in the
                            ' cleanup delete list.
                            SuccessIndicator = EnumDlir.ERROR_INTERNET_CONNECTION_NOT_AVAILABLE
                            Exit Try
                        End If

                        'Download the file
                        Webdwp = New clsWebDownloadWithProgressBar
                        Webdwp.Caption = "Csds2 - Download File"
                        ' The URL is the fixed base plus FilenameToDownload, so the name must
                        ' include its extension.
                        Webdwp.StartDownload("https://www.datafiles.example/csds2/" & FilenameToDownload, DestinationPathname, 1)
                        DownloadSuccessful = Webdwp.WaitForCompletion
                        Webdwp = Nothing

                        If DownloadSuccessful = False Then
                            ' The indicator is still ERROR_NOT_SPECIFIED, so if the loop ends here
                            ' the partial file is deleted.
                            WaitingForUser = True
                        Else
                            ' No success message when bit 32 is set or when bit 2 downloaded
                            ' without asking.
                            If ((OptionMask And 32) = 0) And (OptAbortOnly = False) Then
                                Prompt = "File '" & FilenameToDownload & "' successfully downloaded" & vbCrLf & vbCrLf & FormatThreeCommas(FileLen(DestinationPathname)) & " bytes"
                                Call MyMsgBox2NoReturn(Prompt, MsgBoxStyle.OkOnly, "", MMB2.NONE, 1, 0, 0, "", "", "")
                            End If
                            SuccessIndicator = EnumDlir.SUCCESS_DOWNLOAD_COMPLETE
                        End If

                    Case 2
                        'Change the application data folder
                        ' A changed folder ends the loop with restart-required, and the
                        ' destination file is not deleted.
                        Call GetAppDataFolder(frmMain, "Csds2", "", AppFolderChanged, 1)
                        If AppFolderChanged Then
                            Prompt = "Program will now exit." & vbCrLf & vbCrLf & "Please restart program now that application data folder has changed."
                            Call MyMsgBox2NoReturn(Prompt, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                            SuccessIndicator = EnumDlir.ERROR_APP_FOLDER_CHANGED_RESTART_REQUIRED
                        Else
                            WaitingForUser = True
                        End If

                    Case Else
                        'Cancel or abort
                        If ((OptionMask And 1) = 1) Then
                            'Abort
                            SuccessIndicator = EnumDlir.ERROR_ABORT_PROGRAM
                        Else
                            'Cancel
                            SuccessIndicator = EnumDlir.ERROR_CANCELLED_BY_USER
                        End If
                End Select

                ' With bit 2 there is no prompt to break out of, so without this a failed download
                ' would retry forever.
                If OptAbortOnly Then WaitingForUser = False
            Loop

        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' Outside abort mode the indicator is left as it was, usually ERROR_NOT_SPECIFIED.
            If ((OptionMask And 1) = 1) Then
                'Abort
                SuccessIndicator = EnumDlir.ERROR_ABORT_PROGRAM
            End If
        End Try

        ' Removes a partial or unwanted file. A file that already existed returns earlier with a
        ' success code and is never deleted here.
        Select Case SuccessIndicator
            Case EnumDlir.ERROR_CANCELLED_BY_USER, EnumDlir.ERROR_ABORT_PROGRAM, EnumDlir.ERROR_NOT_SPECIFIED
                Call FileDelete(DestinationPathname, 0)
        End Select

        ' Aborts only after the cleanup delete, so no partial file is left behind.
        If SuccessIndicator = EnumDlir.ERROR_ABORT_PROGRAM Then
            Call CsdsAbort()
        End If

    End Sub
End Module
