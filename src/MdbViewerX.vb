Module MdbViewerX
    Private Const REG_MDB_VIEWER_HISTORY As String = "MdbViewerHist"
    Private Const REG_DATABASE_PATHNAME As String = "DbViewerDbPathname"

    ''' <summary>
    ''' A passed path is used only if the file exists and has the extension .MDB or .SEQMDB;
    ''' otherwise the browse dialog is shown. Bit 1 of OptionMask shows the viewer modally. Bit 2
    ''' makes it an MDI child when the owner is an MDI container.
    ''' </summary>
    Public Sub MdbViewer(ByVal OwnerForm As Form, ByVal OutputFolder As String, ByVal OptionMask As Short, Optional ByVal PassedDatabasePathname As String = "")
        Try
            Dim DatabasePathname As String = String.Empty
            Dim UseBrowseDialogForDatabase As Boolean = True
            If Not String.IsNullOrEmpty(PassedDatabasePathname) Then
                If ExistFile(PassedDatabasePathname) Then
                    Dim Ext As String = GetFileExtension(PassedDatabasePathname, True)
                    If Ext = ".MDB" OrElse Ext = ".SEQMDB" Then
                        UseBrowseDialogForDatabase = False
                        DatabasePathname = PassedDatabasePathname
                    End If
                End If
            End If
            Dim SelectedFlag As Boolean
            If UseBrowseDialogForDatabase Then
                MdbViewerGetDatabase(DatabasePathname, SelectedFlag)
                ' Cancelling the dialog ends the call without opening a viewer.
                If Not SelectedFlag Then Exit Sub
            End If
            ' The database is checked before any form is created, so a failed check leaves nothing
            ' open.
            If Not DatabaseCanBeOpened(DatabasePathname) Then Exit Sub

            Dim IsMdiChildFlag As Boolean = False
            If (OptionMask And 2) <> 0 Then
                If Not OwnerForm Is Nothing Then
                    If OwnerForm.IsMdiContainer Then
                        IsMdiChildFlag = True
                    End If
                End If
            End If

            Dim frmX As New frmMdbViewer
            frmX.RegHistoryList = REG_MDB_VIEWER_HISTORY
            frmX.RegDatabasePathname = REG_DATABASE_PATHNAME
            frmX.DatabasePathname = DatabasePathname
            frmX.OutputFolder = OutputFolder
            frmX.SqlStr = String.Empty
            ' A form is either an MDI child or an owned form, never both.
            If IsMdiChildFlag Then
                frmX.MdiParent = OwnerForm
            Else
                frmX.Owner = OwnerForm
            End If
            If (OptionMask And 1) <> 0 Then
                frmX.ShowDialog()
                frmX.Close()
            Else
                frmX.Show()
                If IsMdiChildFlag Then    'bring child to top of order stack
                    frmX.BringToFront()
                End If
            End If
            frmX = Nothing
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty path falls back to the last path stored in the registry. The registry is updated
    ''' only when the user confirms a selection.
    ''' </summary>
    Public Sub MdbViewerGetDatabase(ByRef DatabasePathname As String, ByRef SelectedFlag As Boolean)
        Try
            SelectedFlag = False
            If DatabasePathname.Length <= 0 Then
                DatabasePathname = RegistryReadString(REG_DATABASE_PATHNAME, "")
            End If
            BrowseForDatabase(DatabasePathname, "Select Database", REG_MDB_VIEWER_HISTORY, SelectedFlag)
            If Not SelectedFlag Then Exit Sub
            RegistryWriteString(REG_DATABASE_PATHNAME, DatabasePathname)
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

End Module
