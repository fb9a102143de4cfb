Module CloseFormOnEscapeOrControlQxxx
    ' Lets a form close on Escape or Ctrl+Q. Forms call HandlerAddCloseFormOnEscapeOrControlQ(Me)
    ' from their Load; KeyPreview makes the form see the keys before the control with focus.

    Public Sub HandlerAddCloseFormOnEscapeOrControlQ(ByVal PassedForm As Form)
        Try
            If PassedForm Is Nothing Then Exit Sub
            PassedForm.KeyPreview = True
            ' Removed first so that a second call does not close the form twice.
            RemoveHandler PassedForm.KeyDown, AddressOf CloseFormOnEscapeOrControlQ
            AddHandler PassedForm.KeyDown, AddressOf CloseFormOnEscapeOrControlQ
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' OptionMask: no options in use.
    Public Sub HandlerRemoveCloseFormOnEscapeOrControlQ(ByVal PassedForm As Form, ByVal OptionMask As Short)
        Try
            If PassedForm Is Nothing Then Exit Sub
            RemoveHandler PassedForm.KeyDown, AddressOf CloseFormOnEscapeOrControlQ
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Escape alone or Ctrl+Q closes the form; a modal form so returns Cancel.
    Private Sub CloseFormOnEscapeOrControlQ(ByVal sender As Object, ByVal e As KeyEventArgs)
        If (e.KeyCode = Keys.Escape AndAlso e.Modifiers = Keys.None) OrElse _
           (e.KeyCode = Keys.Q AndAlso e.Modifiers = Keys.Control) Then
            e.Handled = True
            e.SuppressKeyPress = True
            DirectCast(sender, Form).Close()
        End If
    End Sub

End Module
