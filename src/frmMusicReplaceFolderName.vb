Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmMusicReplaceFolderName
    Inherits System.Windows.Forms.Form

    Public OkayFlag As Boolean
    Public OldFolder As String
    Public NewFolder As String

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click

        Try
            Dim OldValue As String
            Dim NewValue As String

            OldValue = txtNewFolder.Text.Trim

            Call BrowseForFolderRout.TextBoxGetFolder(txtNewFolder, "Select Folder")
            NewValue = txtNewFolder.Text.Trim

            If OldValue <> NewValue Then
                ' Guards Substring, which would fail with a negative start on an empty path.
                If NewValue.Length > 0 Then
                    ' Only a browsed value gets a trailing backslash; a typed path is kept as
                    ' entered. For example, "D:\Music" becomes "D:\Music\".
                    If NewValue.Substring(NewValue.Length - 1) <> "\" Then
                        NewValue = NewValue & "\"
                    End If
                End If
                txtNewFolder.Text = NewValue
            End If

        Catch excep As System.Exception
            Call ExceptionRout.ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try
            ' These fields are set even when validation then fails, so callers must check OkayFlag
            ' before using them.
            OldFolder = txtOldFolder.Text.Trim

            NewFolder = txtNewFolder.Text.Trim

            If NorleniaMisc.FolderNotFound(Me.Text, NewFolder, "New folder", 1, "") Then
                Call Misc.SetFocusTo(txtNewFolder)
                Exit Sub
            End If

            OkayFlag = True

            Me.Close()

        Catch excep As System.Exception
            Call ExceptionRout.ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Reset on each load so OkayFlag is True only after a successful OK.
            OkayFlag = False

            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call SetPictureRout.FormSetIcon(Me, 23)

            ' Setting the text raises TextChanged, which sets whether OK is enabled.
            txtOldFolder.Text = OldFolder
            txtNewFolder.Text = ""

            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtOldFolder)
            Call SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtNewFolder)

        Catch excep As System.Exception
            Call ExceptionRout.ExceptionMessage(excep, "")
        End Try

    End Sub


    Private Sub txtOldFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOldFolder.TextChanged
        Dim Changed As Boolean
        ' Only the old folder is checked here; the new folder is checked when OK is clicked.
        Changed = txtOldFolder.Text.Length > 0
        cmdOK.Enabled = Changed

    End Sub
End Class
