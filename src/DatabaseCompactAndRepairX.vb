Module DatabaseCompactAndRepairX
    ''' <summary>
    ''' Compacts a Jet database in place by moving it to DatabasePathname &amp; ".Backup" and
    ''' compacting that copy back to the original path. OptionMask bits combine, so 3 both skips the
    ''' size report and deletes the backup.
    ''' </summary>
    Public Sub DatabaseCompactAndRepair(ByVal CallingForm As Form, ByVal DatabasePathname As String, ByVal OptionMask As Short)
        'OptionMask:
        '  0 = no optional settings
        '  2 = do not provide FileSizeBefore/FileSizeAfter notification
        '  1 = delete backup
        Dim BackupDatabasePathname As String = DatabasePathname & ".Backup"
        Dim ProgressIndicatorForm As clsInProgress
        Dim S As String
        Dim FileSizeBefore, FileSizeAfter As Long
        Dim Success As Boolean = False
        Try
            Dim DatabaseLockedPathname As String
            Dim DatabaseLockedPathnameExt As String
            DatabaseLockedPathnameExt = FileRoutX.GetFileExtension(DatabasePathname, True).ToLower
            ' Jet keeps a .ldb lock file beside an open database, so its presence means another
            ' user or process has this file open and compaction must not start.
            DatabaseLockedPathname = DatabasePathname.ToLower.Substring(0, DatabasePathname.Length - DatabaseLockedPathnameExt.Length) & ".ldb"
            If NorleniaMisc.ExistFile(DatabaseLockedPathname) Then
                S = "Database is already open (i.e., locked) - compaction aborted" & vbCrLf & vbCrLf & DatabasePathname
                MyMsgBox2X.MyMsgBox2NoReturn(S, , "Failure - Compact and Repair Database")
                Exit Sub
            End If

            ProgressIndicatorForm = New clsInProgress
            With ProgressIndicatorForm
                .SetCallingForm(CallingForm)
                .FormCaption = FileRoutX.FilenameFromPathname(DatabasePathname)
                .IpMessage = "Compacting database... (please be patient)"
                .CancelButtonVisible = False
                .ParentHourglassCursor = True
                .MakeModal = True
                .BeginForm()
            End With

            Try
                ' Only the first archive of a given day is kept; later runs on the same day leave
                ' it untouched.
                Dim ArchivedBackupCopyPathname As String = DatabasePathname & ".ARCHIVED - " & Format(Now, "yyyy-MM-dd")
                If Not NorleniaMisc.ExistFile(ArchivedBackupCopyPathname) Then
                    FileCopy(DatabasePathname, ArchivedBackupCopyPathname)
                End If
                ' Clears any earlier backup so that the rename below can reuse the name.
                FileRoutX.FileDelete(BackupDatabasePathname, 8)
                FileSizeBefore = FileLen(DatabasePathname)
                Dim Renamed As Boolean
                FileRoutX.FileRename(DatabasePathname, BackupDatabasePathname, Renamed, 1)
                If Not Renamed Then
                    Dim jet As New JRO.JetEngine
                    ' Reads from the backup name and writes a fresh file at the original path, so
                    ' the original must already have been moved. Engine Type 5 writes Jet 4
                    ' format.
                    jet.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BackupDatabasePathname, _
                    "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                    DatabasePathname & ";" & _
                    "Jet OLEDB:Engine Type=5")
                    Success = True
                End If
            Catch ex As Exception
                MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Compact and Repair Database")
            End Try

            ' Closes the modal progress form before any message box is shown.
            If Not (ProgressIndicatorForm Is Nothing) Then
                ProgressIndicatorForm.EndForm()
                ProgressIndicatorForm = Nothing
            End If

            If Success Then
                If (OptionMask And 2) = 0 Then
                    FileSizeAfter = FileLen(DatabasePathname)
                    Dim FileSizeDiff As Long = FileSizeBefore - FileSizeAfter
                    ' Pads the later figures to the width of the old size so the numbers line up.
                    ' For example, "1,234,567" is 9 wide, so "987,654" is padded to 9. The savings
                    ' figure is negative if the file grew.
                    Dim NLength As Integer = FormatNumber.FormatThreeCommas(FileSizeBefore).Length
                    S = FileRoutX.FilenameFromPathname(DatabasePathname).Trim & " compacted." & vbCrLf & vbCrLf & _
                        "Old size = " & FormatNumber.FormatThreeCommas(FileSizeBefore) & " bytes" & vbCrLf & _
                        "New size = " & FormatNumber.FormatThreeCommas(FileSizeAfter).PadLeft(NLength) & " bytes" & vbCrLf & vbCrLf & _
                        " Savings = " & FormatNumber.FormatThreeCommas(FileSizeDiff).PadLeft(NLength) & " bytes" & vbCrLf & vbCrLf & _
                        DatabasePathname & vbCrLf & _
                        BackupDatabasePathname
                    MyMsgBox2X.MyMsgBox2NoReturn(S, , "Success - Compact and Repair Database", MyMsgBox2X.MMB2.DATABASE, 8)
                End If
                ' The backup is removed only after a successful compaction; after a failure it
                ' stays as the recoverable copy.
                If (OptionMask And 1) > 0 Then
                    FileRoutX.FileDeleteToRecycleBin(BackupDatabasePathname, 72)
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

End Module
