''' <summary>
''' Checks a web-hosted info file for a newer build of the running executable and, if the user
''' agrees, downloads it and swaps it in for the current exe. CheckForExeUpdate fetches and parses
''' the info file into the module-level CurVersion, WebVersion and WebFilename fields. UpdateExe
''' reads those fields, so it must run after a check that succeeded. BackgroundCheckForExeUpdate
''' runs the check on a BackgroundWorker, limited by CheckForUpdatesIndicator and a last-checked
''' date in the registry, and calls UpdateExe on completion when the check produced data. Every
''' outcome of UpdateExe becomes an EnumCancel value that is reported once at the end.
''' </summary>
Module UpdateProgram
    Const ROOT_FOLDER As String = "https://www.vendor.example/csds2/"
    ''' <summary>
    ''' Registry value name that holds the time of the last completed check. It is written after an
    ''' info file is parsed and again after a successful swap.
    ''' </summary>
    Const REG_DATE_LAST_CHECKED As String = "UpdateLastDate"

    Private BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set on the worker thread through CheckForExeUpdate and read on completion. It is True only
    ''' when the info file was downloaded and parsed.
    ''' </summary>
    Private BackgroundCanUpdateFlag As Boolean

    Private CurVersion As Single
    Private WebVersion As Single
    Private WebFilename As String = String.Empty
    ''' <summary>
    ''' Outcome codes for UpdateExe. ERROR_NEVER_SET stays in place when a step exits before
    ''' choosing a code, for example when there is no internet connection or the program name is
    ''' unknown.
    ''' </summary>
    Private Enum EnumCancel
        SUCCESS = 0
        BAD_DATA_IN_URL
        WEB_VERSION_NOT_NEWER
        CANCELLED_BY_USER
        UNABLE_TO_DONWLOAD_URL
        UNABLE_TO_RENAME_CURRENT_EXE
        UNABLE_TO_RENAME_DOWNLOADED_FILE
        ERROR_NEVER_SET
        UNEXPECTED_ERRROR
    End Enum

    Public Sub BackgroundCheckForExeUpdate()
        Try
            ' A negative value disables checks, zero checks every time, and a positive value is
            ' the minimum number of days between checks. Example: with 7 and a last check 3 days
            ' ago, nDays is 3, which is below 7, so nothing runs. With no stored date, the
            ' far-past default makes the check run.
            Select Case CheckForUpdatesIndicator
                Case Is < 0
                    'Never check for updates
                    Exit Sub
                Case 0
                    'always check for updates
                Case Else
                    'check for updates if more than x days since last check
                    Dim DateLastChecked As Date = RegistryX.RegistryReadDate(REG_DATE_LAST_CHECKED, New DateTime(1980, 4, 30))
                    Dim nDays As Long = DateDiff(DateInterval.Day, DateLastChecked, Now)
                    If nDays < CheckForUpdatesIndicator Then Exit Sub
            End Select

            ' A check that is still running is not started a second time.
            If BackgroundWorker1.IsBusy Then Exit Sub
            BackgroundCanUpdateFlag = False
            With BackgroundWorker1
                AddHandler .RunWorkerCompleted, AddressOf BackgroundWorkerCompleted
                AddHandler .DoWork, AddressOf BackgroundDoWork
                .RunWorkerAsync()
            End With

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub BackgroundDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Cleared first so that a missing connection leaves the completion handler with nothing to
        ' do.
        BackgroundCanUpdateFlag = False
        If Not GotInternetConnection("BackgroundDoWork") Then Exit Sub
        CheckForExeUpdate(BackgroundCanUpdateFlag)
    End Sub

    Private Sub BackgroundWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Not BackgroundCanUpdateFlag Then Exit Sub
        ' Uses the active form as owner. The True argument turns the not-newer outcome into a
        ' silent one.
        UpdateExe(Form.ActiveForm, True)
    End Sub
    ''' <summary>
    ''' Results go to the module fields and to CanUpdateFlag. The flag means only that the file was
    ''' read; it does not mean the web version is newer, because UpdateExe makes that comparison.
    ''' </summary>
    Public Sub CheckForExeUpdate(ByRef CanUpdateFlag As Boolean)
        Try
            If Not GotInternetConnection("CheckForUpdates", True) Then Exit Sub
            CanUpdateFlag = False
            CurVersion = ValSingle(ProgramVersion(0))
            Dim sLocalFilename As String

            ' Each program name maps to its own info file under the same root. An unknown name
            ' stops the check with the flag still False.
            Select Case PROGRAM_NAME_FOR_VERSION_TABLE
                Case "CSDS"
                    sLocalFilename = "upgrade_info.txt"
                Case "SQROT"
                    sLocalFilename = "sqrot_upgrade_info.txt"
                Case Else
                    MsgBox("Unexpected PROGRAM_NAME_FOR_VERSION_TABLE = " & PROGRAM_NAME_FOR_VERSION_TABLE)
                    Exit Sub
            End Select

            Dim sErrMsg As String = String.Empty
            Dim UrlOfUpgradeInfo As String = ROOT_FOLDER & sLocalFilename
            Dim sOut As String

            Dim NoGoodFlag As Boolean
            sOut = WebMiscRout.GetUrlContentsText(UrlOfUpgradeInfo, NoGoodFlag, 11, 100)

            ' On failure, the text returned by GetUrlContentsText is shown as the error detail.
            If NoGoodFlag Then
                sErrMsg = sOut
                Dim ErrMsg As String = "Unable to download " & UrlOfUpgradeInfo & vbNewLine & vbNewLine & sErrMsg
                ErrMsg = "Unable to upgrade to new version." & vbNewLine & vbNewLine & ErrMsg
                MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Exclamation, "Upgrade Failed", MMB2.ME)
                Exit Sub
            End If

            ' Reset so that a file lacking a key leaves values UpdateExe rejects as bad data: a
            ' version below 1.0 or an empty filename.
            WebVersion = -1
            WebFilename = ""
            Dim i As Integer
            Dim saLines() As String = Split(sOut, vbLf)
            For i = 0 To saLines.Length - 1
                Dim EqualPosition As Integer = InStr(saLines(i), "=")
                ' Only lines with a non-empty key and a non-empty value count. Example: in
                ' "exe=new.exe" the '=' is at position 4, the key is uppercased to EXE and the
                ' value is "new.exe". Lines such as "=x" or "VERSION=" are skipped. Unknown keys
                ' are ignored, and a repeated key keeps its last value.
                If EqualPosition > 1 AndAlso EqualPosition < saLines(i).Length Then
                    Dim sLeft As String = Mid(saLines(i), 1, EqualPosition - 1).ToUpper
                    Dim sRight As String = Mid(saLines(i), EqualPosition + 1)

                    Select Case sLeft
                        Case "VERSION"
                            WebVersion = ValSingle(sRight)
                        Case "EXE"
                            WebFilename = sRight
                    End Select
                End If
            Next i

            ' Marks the check as done for the day-interval limit, even when no newer version
            ' exists.
            RegistryWriteDate(REG_DATE_LAST_CHECKED, Now)
            CanUpdateFlag = True

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Both entry points, the background completion and a direct caller, come here after
    ''' CheckForExeUpdate. Every early exit uses Exit Try, so the closing Select always reports the
    ''' outcome.
    ''' </summary>
    Public Sub UpdateExe(ByRef ParentForm As Form, ByVal ViaBackgroundWorkerFlag As Boolean)
        Dim CancelEnum As EnumCancel = EnumCancel.ERROR_NEVER_SET
        Dim sUrl As String = ""
        Try
            If Not GotInternetConnection("CheckForUpdates", True) Then Exit Try

            If WebVersion < 1.0 OrElse WebFilename.Length <= 0 Then
                CancelEnum = EnumCancel.BAD_DATA_IN_URL
                Exit Try
            End If

            ' Example: with a current version of 2.10 and a web version of 2.10, the result is
            ' WEB_VERSION_NOT_NEWER.
            If WebVersion <= CurVersion Then
                CancelEnum = EnumCancel.WEB_VERSION_NOT_NEWER
                Exit Try
            End If

            Dim sLocalFilename As String
            sLocalFilename = My.Application.Info.AssemblyName & ".exe"
            Dim sCurPathname As String = FolderAndFilename(My.Application.Info.DirectoryPath, sLocalFilename)
            Dim sCurFolder As String = FolderFromPathname(sCurPathname)

            Dim FileRootOld As String
            Dim PhpFile As String
            Select Case PROGRAM_NAME_FOR_VERSION_TABLE
                Case "CSDS"
                    FileRootOld = "Csds2old"
                    PhpFile = "update_user_and_version.php"
                Case "SQROT"
                    FileRootOld = "SqrotOld"
                    PhpFile = "sqrot_update_user_and_version.php"
                Case Else
                    MsgBox("Unexpected PROGRAM_NAME_FOR_VERSION_TABLE = " & PROGRAM_NAME_FOR_VERSION_TABLE)
                    Exit Try
            End Select

            ' The backup name is the program's old-file root plus the current version number, so
            ' each version gets its own backup file.
            Dim sOldPathname As String = _
               FolderAndFilename(sCurFolder, FileRootOld & CurVersion & ".exe")
            Dim Response As MsgBoxResult = _
            MyMsgBox2("A new version of CSDS is available" & vbNewLine & vbNewLine & _
             "Your version = " & Format(CurVersion, "0.00") & vbNewLine & _
             "New version = " & Format(WebVersion, "0.00") & vbNewLine & vbNewLine & _
              "Download the new version?", MsgBoxStyle.YesNo, _
                   "Upgrade Program from Web", MMB2.ME)

            ' Declining is treated as success, so no error box appears.
            If Response <> MsgBoxResult.Yes Then
                CancelEnum = EnumCancel.SUCCESS
                Exit Try
            End If

            sUrl = ROOT_FOLDER & WebFilename
            Dim sNewPathname As String = _
                FolderAndFilename(sCurFolder, "UpgradeTemp.exe")
            ' A leftover temporary file from an earlier attempt is removed before downloading. A
            ' failed download also removes its partial file.
            FileDelete(sNewPathname, 8)
            Dim MyDownload As New clsWebDownloadWithProgressBar
            With MyDownload
                .Caption = "CSDS - Download Latest Version"
                .StartDownload(sUrl, sNewPathname, 11)
                Dim SuccessFlag As Boolean = .WaitForCompletion
                If Not SuccessFlag Then
                    FileDelete(sNewPathname, 8)
                    CancelEnum = EnumCancel.UNABLE_TO_DONWLOAD_URL
                    Exit Try
                End If
            End With

            Dim FileErr As Boolean
            ' The swap first renames the running exe to the backup, then renames the download to
            ' the running exe's name. If the second rename fails, the backup is renamed back so
            ' the original path still holds the old program.
            FileDelete(sOldPathname, 8)
            FileRename(sCurPathname, sOldPathname, FileErr, 17)
            If FileErr Then
                CancelEnum = EnumCancel.UNABLE_TO_RENAME_CURRENT_EXE
                Exit Try
            End If

            FileRename(sNewPathname, sCurPathname, FileErr, 1)
            If FileErr Then
                FileRename(sOldPathname, sCurPathname, FileErr, 17)
                CancelEnum = EnumCancel.UNABLE_TO_RENAME_DOWNLOADED_FILE
                Exit Try
            End If

            RegistryWriteDate(REG_DATE_LAST_CHECKED, Now)

            ' Reports the user and the new version to the server. Commas are replaced so that
            ' cultures with a decimal comma still send a dot; for example, 2,15 becomes 2.15. The
            ' reply does not affect the outcome.
            sUrl = _
            ROOT_FOLDER & _
            PhpFile & _
            "?UserId=" & LicensedUserId & _
            "&Version=" & Format(WebVersion, "0.00").Replace(",", ".")

            Dim phpOut As String = WebMiscRout.GetUrlContentsText(sUrl, FileErr, 11, 100)

            CancelEnum = EnumCancel.SUCCESS

            Response = MyMsgBox2Owner(ParentForm, "CSDS version " & Format(WebVersion, "0.00") & " downloaded." & vbNewLine & vbNewLine & _
                    "Restart the Program?", MsgBoxStyle.OkCancel, "Upgrade Program from Web", MMB2.ME, , , , , , "Restart")
            ' sCurPathname now holds the downloaded program, so it is started before this process
            ' exits.
            If Response = MsgBoxResult.Ok Then
                'Restart the program
                PromptForExitProgramFlag = False
                CloseAllFormsExcept(Nothing, 2)
                ShellProgram(sCurPathname, "", 0)
                Application.Exit()
            Else
                ApplicationSetFocus("")
            End If


        Catch ex As Exception
            CancelEnum = EnumCancel.UNEXPECTED_ERRROR
            ExceptionMessage(ex)
        End Try

        ' A background check stays silent when nothing newer exists, while a direct call still
        ' reports it.
        If ViaBackgroundWorkerFlag AndAlso CancelEnum = EnumCancel.WEB_VERSION_NOT_NEWER Then CancelEnum = EnumCancel.SUCCESS
        ' SUCCESS and CANCELLED_BY_USER show nothing. Every other code becomes a single message
        ' box.
        Select Case CancelEnum
            Case EnumCancel.SUCCESS
            Case EnumCancel.CANCELLED_BY_USER
            Case Else
                Dim sError As String = "Unknown error"
                Select Case CancelEnum
                    Case EnumCancel.BAD_DATA_IN_URL
                        sError = "Bad data in " & sUrl
                    Case EnumCancel.WEB_VERSION_NOT_NEWER
                        sError = "Web version (" & Format(WebVersion, "0.00") & _
                        ") is not newer than your version (" & Format(CurVersion, "0.00") & ")"
                    Case EnumCancel.UNABLE_TO_DONWLOAD_URL
                        sError = "Unable to download " & sUrl
                    Case EnumCancel.UNABLE_TO_RENAME_CURRENT_EXE
                        sError = "Unable to rename current exe"
                    Case EnumCancel.UNABLE_TO_RENAME_DOWNLOADED_FILE
                        sError = "Unable to rename downloaded file"
                    Case EnumCancel.ERROR_NEVER_SET
                        sError = "Error never set"
                    Case EnumCancel.UNEXPECTED_ERRROR
                        sError = "Unexpected error"
                End Select

                Dim ErrMsg As String = "Unable to upgrade to new version." & vbNewLine & vbNewLine & sError
                MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.Exclamation, "Upgrade Failed", MMB2.ME)
                Exit Sub
        End Select
    End Sub

End Module
