Module SelectAllOnEnterRout

    ''' <summary>
    ''' Makes the text box select all of its text whenever it gets the focus, by tab or by mouse,
    ''' so that typing replaces the old value.
    ''' </summary>
    Public Sub SelectAllOnEnterTextBox(ByVal TextBox1 As TextBox)
        If TextBox1 Is Nothing Then Exit Sub
        RemoveHandler TextBox1.Enter, AddressOf SelectAllOnEnter
        AddHandler TextBox1.Enter, AddressOf SelectAllOnEnter
        RemoveHandler TextBox1.MouseUp, AddressOf SelectAllOnMouseUp
        AddHandler TextBox1.MouseUp, AddressOf SelectAllOnMouseUp
    End Sub

    Public Sub SelectAllOnEnterNumericUpDown(ByVal NumericUpDown1 As NumericUpDown)
        If NumericUpDown1 Is Nothing Then Exit Sub
        RemoveHandler NumericUpDown1.Enter, AddressOf SelectAllOnEnter
        AddHandler NumericUpDown1.Enter, AddressOf SelectAllOnEnter
    End Sub

    ' Set on Enter, so that the mouse click which gave the focus does not undo the selection.
    Private PendingMouseSelect As Control

    Private Sub SelectAllOnEnter(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is TextBox Then
            DirectCast(sender, TextBox).SelectAll()
            PendingMouseSelect = DirectCast(sender, Control)
        ElseIf TypeOf sender Is NumericUpDown Then
            Dim Nud As NumericUpDown = DirectCast(sender, NumericUpDown)
            Nud.Select(0, Nud.Text.Length)
        End If
    End Sub

    Private Sub SelectAllOnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If sender Is PendingMouseSelect Then
            PendingMouseSelect = Nothing
            If DirectCast(sender, TextBox).SelectionLength = 0 Then DirectCast(sender, TextBox).SelectAll()
        End If
    End Sub

End Module
