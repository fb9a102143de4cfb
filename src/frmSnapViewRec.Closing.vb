Partial Friend Class frmSnapViewRec

    ''' <summary>Escape closes the form only while Close is enabled (not during a long operation).</summary>
    Private Sub Me_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Escape AndAlso mnuClose.Enabled Then
            e.Handled = True
            Close()
        End If
    End Sub

    ''' <summary>Closing is refused while a long operation (EnableAll(False)) runs.</summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso Not mnuClose.Enabled Then e.Cancel = True
    End Sub
End Class
