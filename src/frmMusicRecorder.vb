''' <summary>
''' Records the music played: while open, each item that starts playing in the music player is
''' added to the list with the time it started. The state lamp shows the player state in the
''' state colours (COLOR_PLAYING etc.) and the playlist-mode colour.
''' </summary>
Friend Class frmMusicRecorder
    Inherits System.Windows.Forms.Form

    Private LastState As CSDS1.EnumMusicPlayerState = CSDS1.EnumMusicPlayerState.UNDEFINED
    Private LastIdStr As String = ""

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MusicRecorderLoadedFlag = True
        UpdateColorState(True)
        TimerPoll.Interval = 500
        TimerPoll.Start()
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        TimerPoll.Stop()
        MusicRecorderLoadedFlag = False
    End Sub

    Private Sub TimerPoll_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPoll.Tick
        UpdateColorState(False)
    End Sub

    ''' <summary>
    ''' Shows the player state; a change to playing of an item other than the last one recorded
    ''' adds a line. ForceUpdateFlag redraws even when the state is unchanged.
    ''' </summary>
    Public Sub UpdateColorState(ByVal ForceUpdateFlag As Boolean)
        Try
            Dim State As CSDS1.EnumMusicPlayerState = If(MusicPlayerLoadedFlag, CSDS1.MusicPlayerState, CSDS1.EnumMusicPlayerState.NOT_LOADED)
            If State = LastState AndAlso ForceUpdateFlag = False Then Exit Sub
            Dim IdStr As String = MusicX.MusicGetCurrentLoadedIdStr(0)
            If State = CSDS1.EnumMusicPlayerState.PLAYING AndAlso LastState <> CSDS1.EnumMusicPlayerState.PLAYING AndAlso _
               IdStr.Length > 0 AndAlso IdStr <> LastIdStr Then
                lstPlayed.Items.Add(Now.ToString("HH:mm:ss") & "   " & IdStr)
                lstPlayed.TopIndex = lstPlayed.Items.Count - 1
                LastIdStr = IdStr
            End If
            LastState = State
            Dim Fore As Color = SystemColors.ControlText
            Dim Back As Color = SystemColors.Control
            Dim StateStr As String = "Not loaded"
            Select Case State
                Case CSDS1.EnumMusicPlayerState.PLAYING
                    Fore = MusicX.COLOR_PLAYING : Back = MusicX.BACKCOLOR_PLAYING : StateStr = "Playing"
                Case CSDS1.EnumMusicPlayerState.FADING
                    Fore = MusicX.COLOR_FADING : Back = MusicX.BACKCOLOR_FADING : StateStr = "Fading"
                Case CSDS1.EnumMusicPlayerState.PAUSED
                    Fore = MusicX.COLOR_PAUSED : Back = MusicX.BACKCOLOR_PAUSED : StateStr = "Paused"
                Case CSDS1.EnumMusicPlayerState.STOPPED
                    Fore = MusicX.COLOR_STOPPED : Back = MusicX.BACKCOLOR_STOPPED : StateStr = "Stopped"
                Case CSDS1.EnumMusicPlayerState.LOADING
                    StateStr = "Loading"
            End Select
            lblState.ForeColor = Fore
            lblState.BackColor = Back
            lblState.Text = StateStr & If(IdStr.Length > 0, ":  " & IdStr, "")
            ' Playlist mode colours the window as it does the quick list and the queue.
            Me.BackColor = If(CSDS1.MusicQuickPlaylistActiveFlag Or CSDS1.MusicQueuePlaylistActiveFlag, ColorPlaylistMode, SystemColors.Control)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        lstPlayed.Items.Clear()
        LastIdStr = ""
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim Sb As New System.Text.StringBuilder
        For Each S As String In lstPlayed.Items
            Sb.AppendLine(S)
        Next
        If Sb.Length > 0 Then ClipboardX.ClipboardTextSet(Sb.ToString, 0)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
