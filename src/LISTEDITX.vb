Module LISTEDITX

    Public Sub ListSelectAndEdit()
        Dim ListName As String

        ListName = ListSelect(64)
        If ListName.Length <= 0 Then Exit Sub

        ' The flag is passed as a literal, so the modified result is discarded.
        ListEdit(ListName, False, False)
    End Sub
    Public Function ListSelectAndEditReturnListNamae() As String

        Dim ListName As String
        Dim ModifiedFlag As Boolean

        Try

            '-Select the list
            ListName = LISTROUTX.ListSelect(64)

            '-If user pressed cancel, exit now
            If ListName.Length <= 0 Then Exit Try

            '-Edit the list
            ListEdit(ListName, False, ModifiedFlag)

            '-If modified, return the list name
            If ModifiedFlag Then Return ListName

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Reached on cancel, on error, or when nothing changed, so an empty result always means no
        ' modified list.
        Return String.Empty

    End Function
    Public Sub ListEdit(ByVal ListName As String, ByVal IsNewListFlag As Boolean, ByRef ModifiedFlag As Boolean)
        '-IsNewListFlag is used when user is creating a new list
        '-Always suppresses ListProperties

        Dim ContinueFlag As Boolean
        Dim UserCanceled As Boolean
        Dim EditorType As EnumListEditorType

        Try

            ' The name is stored as the default before editing, even if the user then cancels.
            ListDefaultNamePut(ListName)

            ContinueFlag = True
            ' Repeats until an editor reports a change. Only cancelling the editor-type choice
            ' leaves early, and that exit skips the close, compact and reopen below.
            Do While ContinueFlag
                ContinueFlag = False
                ListGetEditorType(EditorType, IsNewListFlag, UserCanceled)
                If UserCanceled Then Exit Sub

                Select Case EditorType
                Case EnumListEditorType.Simplified
                    Dim Form1 As New frmListEditSimplified
                    Form1.ListName = ListName
                    Form1.ShowDialog()
                    ' Only an Ok result counts as a change.
                    ModifiedFlag = Form1.ReturnValue = MsgBoxResult.Ok
                    Form1.Dispose()
                    Form1 = Nothing

                Case EnumListEditorType.ByItem
                    ListEditByItem(ListName, ModifiedFlag)

                Case EnumListEditorType.General
                    Dim Form1 As New frmListEditGeneral
                    Form1.ListName = ListName
                    Form1.ShowDialog()
                    ModifiedFlag = Form1.ReturnValue = MsgBoxResult.Ok
                    Form1.Dispose()
                    Form1 = Nothing

                Case EnumListEditorType.SingleButton
                    Dim Form1 As New frmListEditByButton
                    Form1.ListName = ListName
                    Form1.ShowDialog()
                    ModifiedFlag = Form1.ReturnValue = MsgBoxResult.Ok
                    Form1.Dispose()
                    Form1 = Nothing

                Case Else
                    MsgBox("Unknown ListEditorType")
                    Exit Sub
                End Select

                ' An unchanged list brings back the editor-type choice rather than ending the
                ' edit.
                If Not ModifiedFlag Then ContinueFlag = True

            Loop

            '-This code needed to insure files are not locked so that database can be copied when backing up
            Csds2X.ListDatabase.DatabaseClose()
            ' Reached only after a change was reported, so an unchanged list never triggers
            ' compaction.
            DatabaseCompactAndRepair(frmMain, FolderAndFilename(MdbFolder, "List.mdb"), 3)
            Csds2X.ListDatabase.DatabaseOpen(0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Sub ListEditByItem(ByVal ListName As String, ByRef ModifiedFlag As Boolean)
        Try
            Dim Form1 As New frmListEditByItem
            Form1.ListName = ListName
            Form1.ShowDialog()
            ' This form reports a change through its own flag, not through ReturnValue.
            ModifiedFlag = Form1.ModifiedFlag
            Form1.Dispose()
            Form1 = Nothing

            If ModifiedFlag Then
                ListDefaultNamePut(ListName)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Module
