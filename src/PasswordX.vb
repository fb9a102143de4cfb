Module PasswordX
    ' How PasswordPromptOwner treats the password it is given: OnlyUpDate shows it (masked) for
    ' the user to keep or change.
    Public Enum ECA
        OnlyUpDate = 1
    End Enum

    ' A small modal box asking for a password (and a user name when UserName is not Nothing).
    ' Returns True for OK.
    Private Function MePrompt(ByVal OwnerForm As Form, ByVal Caption As String, ByRef UserName As String, ByRef Password As String) As Boolean
        Using F As New Form, lblUser As New Label, txtUser As New TextBox, lblPassword As New Label, txtPassword As New TextBox, _
              cmdOK As New Button, cmdCancel As New Button
            Dim Y As Integer = 12
            F.Text = Caption
            F.FormBorderStyle = FormBorderStyle.FixedDialog
            F.MaximizeBox = False : F.MinimizeBox = False : F.ShowInTaskbar = False
            F.StartPosition = If(OwnerForm Is Nothing, FormStartPosition.CenterScreen, FormStartPosition.CenterParent)
            If UserName IsNot Nothing Then
                lblUser.SetBounds(12, Y + 3, 80, 20) : lblUser.Text = "User name:"
                txtUser.SetBounds(96, Y, 200, 22) : txtUser.Text = UserName
                F.Controls.AddRange(New Control() {lblUser, txtUser})
                Y += 32
            End If
            lblPassword.SetBounds(12, Y + 3, 80, 20) : lblPassword.Text = "Password:"
            txtPassword.SetBounds(96, Y, 200, 22) : txtPassword.UseSystemPasswordChar = True : txtPassword.Text = If(Password, "")
            Y += 40
            cmdOK.SetBounds(140, Y, 75, 26) : cmdOK.Text = "OK" : cmdOK.DialogResult = DialogResult.OK
            cmdCancel.SetBounds(221, Y, 75, 26) : cmdCancel.Text = "Cancel" : cmdCancel.DialogResult = DialogResult.Cancel
            F.Controls.AddRange(New Control() {lblPassword, txtPassword, cmdOK, cmdCancel})
            F.AcceptButton = cmdOK : F.CancelButton = cmdCancel
            F.ClientSize = New Size(308, Y + 38)
            F.ActiveControl = If(UserName IsNot Nothing AndAlso UserName.Length = 0, txtUser, txtPassword)
            Dim Result As DialogResult = If(OwnerForm Is Nothing, F.ShowDialog(), F.ShowDialog(OwnerForm))
            If Result <> DialogResult.OK Then Return False
            If UserName IsNot Nothing Then UserName = txtUser.Text.Trim
            Password = txtPassword.Text
            Return True
        End Using
    End Function

    ' The password typed, or "" when cancelled.
    Public Function PasswordPrompt(ByVal OptionMask As Short) As String
        Return PasswordPromptOwner(Form.ActiveForm, "", ECA.OnlyUpDate)
    End Function

    Public Function PasswordPromptOwner(ByVal OwnerForm As Form, ByVal CurrentPassword As String, ByVal Action As ECA) As String
        Try
            Dim Password As String = CurrentPassword
            If MePrompt(OwnerForm, "Password", Nothing, Password) Then Return Password
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return ""
    End Function

    ' Asks for the user name and password of Caption (e.g. a web site); Result is Ok or Cancel.
    Public Sub UsernameAndPasswordPrompt(ByVal OwnerForm As Form, ByVal Caption As String, ByRef UserName As String, _
                                         ByRef Password As String, ByRef Result As MsgBoxResult)
        Result = MsgBoxResult.Cancel
        Try
            ' The password is always typed; none passed in is offered.
            Dim U As String = If(UserName, "")
            Dim P As String = ""
            If MePrompt(OwnerForm, Caption, U, P) Then
                UserName = U : Password = P
                Result = MsgBoxResult.Ok
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
