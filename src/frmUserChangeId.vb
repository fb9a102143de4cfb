''' <summary>
''' Picks the current user among the users of userinfo.mdb (USERROUTX.UserChangeId). Taking an
''' administrator id asks for its password (USERROUTX.UserSetCurrentUserId).
''' </summary>
Friend Class frmUserChangeId
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' Names sorted by last name, with the current user selected.
            USERROUTX.UserFillComboBox(ComboBox1, 2S Or 16S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If ComboBox1.SelectedIndex < 0 Then Exit Sub
            Dim IER As Short
            USERROUTX.UserSetCurrentUserId(CShort(ComboBoxRoutX.ComboBoxGetSelectedItemId(ComboBox1)), IER)
            Select Case IER
                Case 0
                    Me.Close()
                Case -2
                    MyMsgBox2X.MyMsgBoxExclamation("Unknown user.")
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
