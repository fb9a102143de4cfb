Module MousePointerX
    ' Each push saves the form's cursor (or, for the Old pair, the application's wait cursor) so
    ' that the matching pop restores it; pushes and pops nest.
    Private FormStack As New Stack(Of KeyValuePair(Of Form, Cursor))
    Private OldStack As New Stack(Of Cursor)

    Public Sub MousePush(ByVal PassedForm As Form, ByVal HourglassFlag As Boolean)
        Try
            If PassedForm Is Nothing Then Exit Sub
            FormStack.Push(New KeyValuePair(Of Form, Cursor)(PassedForm, PassedForm.Cursor))
            If HourglassFlag Then PassedForm.Cursor = Cursors.WaitCursor
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MousePop(ByVal PassedForm As Form)
        Try
            If PassedForm Is Nothing Then Exit Sub
            ' The latest push for this form is undone; pushes of other forms above it stay.
            Dim Others As New Stack(Of KeyValuePair(Of Form, Cursor))
            Do While FormStack.Count > 0
                Dim Item As KeyValuePair(Of Form, Cursor) = FormStack.Pop
                If Item.Key Is PassedForm Then
                    If Not PassedForm.IsDisposed Then PassedForm.Cursor = Item.Value
                    Exit Do
                End If
                Others.Push(Item)
            Loop
            Do While Others.Count > 0
                FormStack.Push(Others.Pop)
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MousePushOld()
        OldStack.Push(Cursor.Current)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub MousePopOld()
        If OldStack.Count > 0 Then Cursor.Current = OldStack.Pop Else Cursor.Current = Cursors.Default
    End Sub
End Module
