Module MouseClickX

    ''' <summary>
    ''' Acts as a mouse click at pixel (X, Y) of the window hWnd. For one of the program's text
    ''' boxes the caret moves to the character there; other windows are left alone, since clicks
    ''' cannot be sent into another program from managed code.
    ''' </summary>
    Public Sub MouseSendClickByPixels(ByVal hWnd As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal Button As MouseButtons)
        Try
            Dim Ctl As Control = Control.FromHandle(hWnd)
            If Ctl Is Nothing OrElse Button <> MouseButtons.Left Then Exit Sub
            Ctl.Focus()
            Dim TB As TextBoxBase = TryCast(Ctl, TextBoxBase)
            If TB IsNot Nothing Then
                TB.SelectionStart = TB.GetCharIndexFromPosition(New Point(X, Y))
                TB.SelectionLength = 0
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
