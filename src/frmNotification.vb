''' <summary>
''' A short notice for NotificationRout: the message and an OK button. After FadeoutTimeSec
''' seconds (0 or less: never) it fades out and closes itself.
''' OptionMask: &amp;H1 shown without taking the focus (only with &amp;H2); &amp;H2 shown modeless (by
''' NotificationRout); &amp;H4 centred on the screen rather than on its owner; &amp;H10 a fixed,
''' medium width rather than the width of the text.
''' </summary>
Friend Class frmNotification
    Inherits Form

    Public FormCaption As String = String.Empty
    Public MsgStr As String = String.Empty
    Public FontForText As Font = Nothing
    Public FadeoutTimeSec As Integer = 10
    Public OptionMask As Short = 0

    Private lblMessage As New Label
    Private WithEvents cmdOK As New Button
    Private WithEvents TimerFade As New Timer
    Private FadeStep As Integer = 0
    Private Const FADE_STEPS As Integer = 20

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return (OptionMask And 1S) <> 0
        End Get
    End Property

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Text = FormCaption
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            Dim FixedWidth As Integer = If((OptionMask And &H10S) <> 0, 480, 0)
            With lblMessage
                If FontForText IsNot Nothing Then .Font = FontForText
                .AutoSize = True
                .MaximumSize = New Size(If(FixedWidth > 0, FixedWidth - 32, 600), 0)
                .Text = MsgStr
                .Location = New Point(16, 16)
            End With
            Dim TextSize As Size = lblMessage.PreferredSize
            Dim W As Integer = Math.Max(Math.Max(FixedWidth, TextSize.Width + 32), 200)
            cmdOK.Text = "OK"
            cmdOK.SetBounds((W - 80) \ 2, 16 + TextSize.Height + 16, 80, 26)
            Controls.AddRange(New Control() {lblMessage, cmdOK})
            ClientSize = New Size(W, cmdOK.Bottom + 12)
            AcceptButton = cmdOK
            Dim Area As Rectangle = Screen.FromControl(Me).WorkingArea
            If (OptionMask And &H4S) <> 0 OrElse Owner Is Nothing Then
                Location = New Point(Area.Left + (Area.Width - Width) \ 2, Area.Top + (Area.Height - Height) \ 2)
            Else
                Location = New Point(Owner.Left + (Owner.Width - Width) \ 2, Owner.Top + (Owner.Height - Height) \ 2)
            End If
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            If FadeoutTimeSec > 0 Then
                TimerFade.Interval = FadeoutTimeSec * 1000
                TimerFade.Start()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' First tick: the time is up and the fading starts; then one step every 50 ms.
    Private Sub TimerFade_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerFade.Tick
        Try
            If FadeStep = 0 Then TimerFade.Interval = 50
            FadeStep += 1
            If FadeStep >= FADE_STEPS Then
                TimerFade.Stop()
                Close()
            Else
                Opacity = 1.0 - FadeStep / FADE_STEPS
            End If
        Catch ex As Exception
            TimerFade.Stop()
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Close()
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        TimerFade.Stop()
        TimerFade.Dispose()
    End Sub

End Class
