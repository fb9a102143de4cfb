Partial Friend Class frmMusicPlayer

    ' The loop time spinners (minutes, tens of seconds, seconds, tenths), the compact player
    ' toolbar and the remaining controls of the player window.

    Private Enum IM2
        REWIND
        PLAY
        PAUSE
        FADE_OUT
        dimension
    End Enum
    Private TB2(IM2.dimension) As Integer
    Private LoopSpinIpFlag As Boolean

    ' Toolbar2 (the compact layout, MusicPlayerHeight 1) repeats the player buttons.
    Private Sub MeToolbar2Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ToolbarRoutX.TbInit(Toolbar2, MainX.MasterImageList, TB2)
            ToolbarRoutX.TbAdd(Toolbar2, TB2(IM2.REWIND), 47, "Rewind")
            ToolbarRoutX.TbAdd(Toolbar2, TB2(IM2.PLAY), 48, "Play")
            ToolbarRoutX.TbAdd(Toolbar2, TB2(IM2.PAUSE), 49, "Pause")
            ToolbarRoutX.TbAdd(Toolbar2, TB2(IM2.FADE_OUT), 50, "Volume Fade Out")
            ToolbarRoutX.TbMinimizeWidth(Toolbar2, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar2_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar2.ItemClicked
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TB2(IM2.REWIND) : cmdRewind.PerformClick()
            Case TB2(IM2.PLAY) : cmdPlay.PerformClick()
            Case TB2(IM2.PAUSE) : cmdPause.PerformClick()
            Case TB2(IM2.FADE_OUT) : cmdFadeOut.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Shows a loop time on its four spinners. A spinner runs from -1 to 10, so one step past a
    ''' digit's end carries into the next (MeLoopSpinChanged).
    ''' </summary>
    Private Sub MeLoopSpinShow(ByVal Sec As Single, ByVal U0 As NumericUpDown, ByVal U1 As NumericUpDown, ByVal U2 As NumericUpDown, ByVal U3 As NumericUpDown)
        Dim Tenths As Integer = CInt(Math.Round(Math.Max(0, Sec) * 10))
        U0.Value = Math.Min(U0.Maximum, Tenths \ 600)
        U1.Value = (Tenths Mod 600) \ 100
        U2.Value = (Tenths Mod 100) \ 10
        U3.Value = Tenths Mod 10
    End Sub

    Private Sub MeLoopSpinShowAll()
        If LoopSpinIpFlag Then Exit Sub
        LoopSpinIpFlag = True
        Try
            MeLoopSpinShow(SoundLoopStartTimeSec, UdLoopStart0, UdLoopStart1, UdLoopStart2, UdLoopStart3)
            MeLoopSpinShow(SoundLoopEndTimeSec, UdLoopEnd0, UdLoopEnd1, UdLoopEnd2, UdLoopEnd3)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        LoopSpinIpFlag = False
    End Sub

    Private Sub MeLoopSpinChanged(ByVal StartFlag As Boolean)
        ' Also while the designer sets the spinners, and with no music loaded.
        If LoopSpinIpFlag OrElse UpdateLoopTextIpFlag OrElse Not Me.Created OrElse Not MusicX.MpSound.FileLoadedFlag Then Exit Sub
        Dim Sec As Single
        If StartFlag Then
            Sec = CSng(UdLoopStart0.Value * 60 + UdLoopStart1.Value * 10 + UdLoopStart2.Value + UdLoopStart3.Value / 10)
        Else
            Sec = CSng(UdLoopEnd0.Value * 60 + UdLoopEnd1.Value * 10 + UdLoopEnd2.Value + UdLoopEnd3.Value / 10)
        End If
        Sec = Math.Max(0, Sec)
        If TrackDurationSec > 0 Then Sec = Math.Min(Sec, TrackDurationSec)
        If StartFlag Then SoundLoopStartTimeSec = Sec Else SoundLoopEndTimeSec = Sec
        ModifiedLoopFlag = True
        UpdateModified()
        UpdateLoopText(0)
        UpdateLoopAll()
    End Sub

    Private Sub UdLoopStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UdLoopStart0.ValueChanged, UdLoopStart1.ValueChanged, UdLoopStart2.ValueChanged, UdLoopStart3.ValueChanged
        MeLoopSpinChanged(True)
    End Sub

    Private Sub UdLoopEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UdLoopEnd0.ValueChanged, UdLoopEnd1.ValueChanged, UdLoopEnd2.ValueChanged, UdLoopEnd3.ValueChanged
        MeLoopSpinChanged(False)
    End Sub

    ' A loop time takes effect as soon as all its digits are typed (else when the box is left).
    Private Sub txtLoopTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoopStartTime.TextChanged, txtLoopEndTime.TextChanged
        If UpdateLoopTextIpFlag OrElse Not Me.Created Then Exit Sub
        If Not DirectCast(sender, MaskedTextBox).MaskCompleted Then Exit Sub
        txtLoopTime_Leave(sender, e)
        MeLoopSpinShowAll()
    End Sub

    ' After play or pause the player has settled: its state and buttons are shown anew.
    Private Sub TimerAfterPlay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterPlay.Tick
        TimerAfterPlay.Stop()
        If UnloadIpFlag Then Exit Sub
        UpdateButtonStatus(False)
        UpdateColorState(True)
    End Sub

    Private Sub TimerAfterAutoLoopToggle_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterAutoLoopToggle.Tick
        TimerAfterAutoLoopToggle.Stop()
        If UnloadIpFlag Then Exit Sub
        UpdateLoopAll()
        UpdateColorState(False)
        MeSetFocus()
    End Sub

    ' While the position is dragged, the time shows where the music will go on.
    Private Sub TrackBarTrackPos_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarTrackPos.ValueChanged
        If TrackPosIsBeingScrolledFlag Then lblPlayerTime.Text = MusicX.TimeInSecToStr(TrackBarTrackPos.Value * 0.001F, 0)
    End Sub

    Private Sub TrackBarHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarHeight.ValueChanged
        If Me.Created Then TrackBarHeight_Scroll(sender, e)
    End Sub

    Private Sub TrackBarMixerVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarMixerVolume.Scroll
        MixerRout2X.MyMixerVolume = TrackBarMixerVolume.Value
    End Sub

    ' The keys of the player work again once a slider is let go.
    Private Sub TrackBar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBarMixerVolume.MouseUp, TrackBarWaveVolume.MouseUp
        MeSetFocus()
    End Sub

    Private Sub cmdHelpCopyToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelpCopyToClipboard.Click
        If rtfHelp.Text.Length > 0 Then Clipboard.SetText(rtfHelp.Text)
    End Sub

    ' No help topic of its own for the Pacemaker plug-in: it is told of in the player's topic.
    Private Sub cmdHelpPacemaker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelpPacemaker.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(CSDS1.HELP_MUSIC_PLAYER, 0)
    End Sub

    Private Sub lblHelpDelayAndPlay3_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblHelpDelayAndPlay3.LinkClicked
        PreferencesX.ShowPreferences(PreferencesX.PrefMusic)
    End Sub

    ''' <summary>
    ''' The player's state as numbers, for finding faults.
    ''' </summary>
    Private Sub cmdDebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDebug.Click
        MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music Player", MusicX.PlayerNameFromPlayerType(MusicPlayerType), _
            "State = " & CSDS1.MusicPlayerState.ToString & vbCrLf & "File = " & MusicX.MpSound.Pathname & vbCrLf & _
            "Position = " & GetPositionSec() & vbCrLf & "Duration = " & TrackDurationSec & vbCrLf & _
            "Loop = " & SoundLoopStartTimeSec & " - " & SoundLoopEndTimeSec & "   Auto loop = " & MusicX.MpSound.AutoLoopOnFlag, "", 0, 0, 0)
    End Sub

End Class

Partial Friend Class frmMusicPlayer

    ''' <summary>
    ''' A small mark under a slider where its normal value lies (tempo 100%, no pitch change,
    ''' centre balance, no overall tempo change), so the user sees how far it was moved.
    ''' </summary>
    Private Sub MePaintDefaultMark(ByVal G As Graphics, ByVal Bar As ScrollBar, ByVal DefaultValue As Integer)
        Try
            If Not Bar.Visible Then Exit Sub
            Dim Arrow As Integer = SystemInformation.HorizontalScrollBarArrowWidth
            Dim Span As Integer = Math.Max(1, Bar.Maximum - Bar.LargeChange + 1 - Bar.Minimum)
            Dim V As Integer = Math.Max(Bar.Minimum, Math.Min(Bar.Maximum - Bar.LargeChange + 1, DefaultValue))
            Dim X As Integer = Bar.Left + Arrow + CInt((V - Bar.Minimum) / Span * Math.Max(0, Bar.Width - 2 * Arrow))
            Dim Y As Integer = Bar.Bottom + 1
            G.FillPolygon(Brushes.DimGray, New Point() {New Point(X, Y), New Point(X - 4, Y + 5), New Point(X + 4, Y + 5)})
        Catch ex As Exception
            ' A mark that cannot be drawn is left out.
        End Try
    End Sub

    Private Sub PanelSubControlTempo_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelSubControlTempo.Paint
        MePaintDefaultMark(e.Graphics, hscrlTempo, 100)
    End Sub

    Private Sub PanelSubControlPitch_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelSubControlPitch.Paint
        MePaintDefaultMark(e.Graphics, hscrlPitch, 0)
    End Sub

    Private Sub PanelSubControlBalance_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelSubControlBalance.Paint
        MePaintDefaultMark(e.Graphics, hscrlBalance, (hscrlBalance.Minimum + hscrlBalance.Maximum - hscrlBalance.LargeChange + 1) \ 2)
    End Sub

    Private Sub GroupBoxOverallTempo_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles GroupBoxOverallTempo.Paint
        MePaintDefaultMark(e.Graphics, hscrlOverallTempo, 0)
    End Sub

End Class
