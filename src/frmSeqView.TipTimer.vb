Partial Friend Class frmSeqView
    ' The tip timer (clsTipTimer) shown in lblTimer, as in the dance view.

    Public Sub TimerStatusChange(ByVal IsActiveFlag As Boolean, ByVal PassedBackColor As Color, ByVal PassedForeColor As Color)
        Try
            With lblTimer
                .BackColor = PassedBackColor
                .ForeColor = PassedForeColor
                .Visible = IsActiveFlag
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub TimerTextUpdate(ByVal TimeStr As String)
        lblTimer.Text = TimeStr
        lblTimer.Refresh()
    End Sub

    ' Each call swaps the label (and window) between the two colours, so repeated calls blink.
    Public Sub TimerBlinkOn()
        Dim CurColor As Color = If(lblTimer.BackColor = SystemColors.Window, SystemColors.Control, SystemColors.Window)
        lblTimer.BackColor = CurColor
        BackColor = CurColor
        StatusStrip1.BackColor = CurColor
    End Sub

    Public Sub TimerBlinkOff()
        If lblTimer.BackColor <> SystemColors.Window Then lblTimer.BackColor = SystemColors.Window
        If BackColor <> SystemColors.Control Then
            BackColor = SystemColors.Control
            StatusStrip1.BackColor = SystemColors.Control
        End If
    End Sub
End Class
