Partial Friend Class frmMusicPlayer
    ''' <summary>
    ''' What MusicShowPosition does: show the form's position, or set the loop start or end.
    ''' </summary>
    Private Enum MSP
        DISPLAY_FORM
        POSITION_START
        POSITION_END
    End Enum

    ''' <summary>
    ''' Play state reported by the engine in use (MusicX.MusicPlayerType).
    ''' </summary>
    Private Function MeEngineStatus() As MediaConstants.MediaStatus
        ' Each branch asks a different back end. In the APICONTROL and WMP branches the status is
        ' read only when the player object exists; when it is Nothing, control falls out of the
        ' Select.
        Select Case MusicX.MusicPlayerType
            Case MusicX.MusicPlayerTypeEnum.WINAMP
                Return WinAMP_Control.Winamp_GetStatus()
            Case MusicX.MusicPlayerTypeEnum.APICONTROL
                If PlayerApi IsNot Nothing Then Return PlayerApi.Status
            Case MusicX.MusicPlayerTypeEnum.WMP
                If PlayerWmp IsNot Nothing Then Return PlayerWmp.Status
            Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                Return DirectShowX.DirectShow_Status()
        End Select
        ' Reached when the API or WMP player object is Nothing or the engine type matches no case,
        ' so callers get ERROR rather than an exception.
        Return MediaConstants.MediaStatus.ERROR
    End Function

    Public Function MusicIsPlaying() As Boolean
        ' An exception from any engine is reported and then counted as not playing, so the Play
        ' button, the timer tick and the fade treat a failing engine like a stopped one.
        Try
            Return MeEngineStatus() = MediaConstants.MediaStatus.PLAYING
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Play position in seconds of the engine in use.
    ''' </summary>
    Public Function GetPositionSec() As Single
        Try
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    ' Winamp reports milliseconds, and multiplying by 0.001 gives seconds: 83500
                    ' ms becomes 83.5 s.
                    Return WinAMP_Control.Winamp_GetTrackPositionMillisec() * 0.001F
                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    If PlayerApi IsNot Nothing Then Return CSng(PlayerApi.PositionInSec)
                Case MusicX.MusicPlayerTypeEnum.WMP
                    If PlayerWmp IsNot Nothing Then Return CSng(PlayerWmp.PositionInSec)
                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    Return DirectShowX.DirectShow_GetPositionSec()
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Reached when the player object is missing, the engine type matches no case, or an
        ' exception was reported. Callers then read 0 as the start of the track.
        Return 0
    End Function

    ''' <summary>
    ''' Moves the engine in use to PositionSec (negative is 0), keeping play or pause.
    ''' </summary>
    Public Sub SetPositionSec(ByVal PositionSec As Single)
        Try
            ' Only the lower end is clamped, so a seek computed below zero lands at the start.
            ' Values past the track end go to the engine unchanged.
            If PositionSec < 0 Then PositionSec = 0
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    ' Winamp takes whole milliseconds and CInt rounds to the nearest one: 12.3456
                    ' s becomes 12346 ms.
                    WinAMP_Control.Winamp_SetTrackPositionMillisec(CInt(PositionSec * 1000))
                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    If PlayerApi IsNot Nothing Then PlayerApi.PositionInSec = PositionSec
                Case MusicX.MusicPlayerTypeEnum.WMP
                    If PlayerWmp IsNot Nothing Then PlayerWmp.PositionInSec = PositionSec
                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    DirectShowX.DirectShow_PositionInSec(PositionSec)
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Back to the start of the loop.
    ''' </summary>
    Public Sub LoopJumpToStart()
        ' Uses the loop start as it stands now. After MusicLoopClear that is 0, which jumps to the
        ' start of the track.
        SetPositionSec(SoundLoopStartTimeSec)
    End Sub

    ''' <summary>
    ''' How a record is read for the player (MeRecordReadByUniqueId, MusicEditItemByUniqueId):
    ''' Normal reads it; ModifiedOnly reads it only to write back one changed field.
    ''' </summary>
    <Flags()> Public Enum EditMode
        ''' <summary>
        ''' The two values are separate bits, so under the Flags attribute they can be combined in
        ''' one mask.
        ''' </summary>
        Normal = 1
        ModifiedOnly = 2
    End Enum
    ''' <summary>
    ''' How ControlPlay starts: NORMAL plays from the current position.
    ''' </summary>
    Public Enum MpControl
        NORMAL
    End Enum

    ''' <summary>
    ''' Stopwatch timestamp of the first tap of a BPM count. BpmKeyPressed sets it on tap 1 and
    ''' reads it on the last tap.
    ''' </summary>
    Private BpmTapStartTicks As Long
    ''' <summary>
    ''' Back colour from the last TimerStatusChange. TimerBlinkOff returns to it, or to the window
    ''' colour while it is still Color.Empty.
    ''' </summary>
    Private TimerNormalBackColor As Color = Color.Empty

    Private Sub MeDoEvents()
        NetMisc.DoEvents()
    End Sub

    ''' <summary>
    ''' Gives the focus back to the window's play button, unless the player is loading.
    ''' </summary>
    Private Sub MeSetFocus()
        ' Focus is left alone while the form or the music is being loaded.
        If FormLoadIpFlag OrElse MeLoadIpFlag Then Exit Sub
        Try
            ' Focus moves to the play button only when this window already holds the focus, so the
            ' player never takes it from another window. Errors here are dropped without a
            ' message.
            If Me.Visible AndAlso Me.ContainsFocus Then Misc.SetFocusTo(cmdPlay)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads a music record. Found is False when it is not in the music database.
    ''' </summary>
    Private Function MeRecordReadByUniqueId(ByVal UniqueId As Integer, ByRef Found As Boolean, ByVal OptionMask As Integer) As DatabaseCsdsX.MusicRecord
        ' Found is reset first, so it is False on every early exit.
        Found = False
        ' Ids of zero or below, and ids the database does not accept, return Nothing without a
        ' database read.
        If UniqueId <= 0 OrElse MusicDatabase.UniqueIdIsValid(UniqueId) = False Then Return Nothing
        Return MusicDatabase.RecordReadByUniqueId(UniqueId, Found, 0)
    End Function

    '---------------------------------------------------------------- play, pause, delay
    ''' <summary>
    ''' Starts playing from the current position. LoopFlag: stop at the end marker (play between
    ''' two markers).
    ''' </summary>
    Private Sub ControlPlay(ByVal Mode As MpControl, ByVal LoopFlag As Boolean)
        ' The flag is stored before the play check. Pressing Play on music that already plays
        ' therefore still switches the end-marker stop on or off for the timer tick.
        StopAtEndMarkerFlag = LoopFlag
        ' ControlPauseOrPlay is called only when the music is not playing, so a second Play press
        ' never pauses. Here 0 is used to play; cmdPause and the timer tick use 1 to pause.
        If MusicIsPlaying() = False Then ControlPauseOrPlay(0, LoopFlag)
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        ControlPlay(MpControl.NORMAL, False)
    End Sub

    Private Sub cmdPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        ' Pause is sent only while the music plays, so pressing Pause on stopped or paused music
        ' does nothing.
        If MusicIsPlaying() Then ControlPauseOrPlay(1)
    End Sub

    ''' <summary>
    ''' Plays after the delay of the music settings (NSecDelayValue seconds), counting down on the
    ''' status line.
    ''' </summary>
    Private Sub MeDelayThenPlay(ByVal LoopFlag As Boolean)
        Try
            ' With no file loaded the countdown never starts.
            If MusicX.MusicFileIsLoaded(1) = False Then Exit Sub
            ' A negative delay setting counts as no delay. With NSecDelayValue 3 the loop below
            ' runs about three seconds.
            Dim EndTime As Date = Now.AddSeconds(Math.Max(0, CSDS1.MusicSettings.NSecDelayValue))
            Do While Now < EndTime
                ' Ceiling rounds the time left up: with 2.4 s left the label shows "Play in 3 s",
                ' and it shows "Play in 1 s" for the last second.
                lblPlayerStatus.Text = "Play in " & Math.Ceiling((EndTime - Now).TotalSeconds) & " s"
                ' This loop blocks the UI thread. Pumping messages lets the label repaint and the
                ' form respond, and the 50 ms sleep keeps the loop from spinning.
                MeDoEvents()
                Threading.Thread.Sleep(50)
                ' Pumping messages can let the window close, so the loop stops before touching
                ' disposed controls.
                If Me.IsDisposed Then Exit Sub
            Loop
            ' The countdown text is cleared before play starts. The state text comes back when
            ' UpdateColorState next sees a state change.
            lblPlayerStatus.Text = ""
            ControlPlay(MpControl.NORMAL, LoopFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdDelayBeforePlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelayBeforePlay.Click
        MeDelayThenPlay(False)
    End Sub

    ' The delay button is placed only in the six-slot row (Preferences: delay and play); without it it is hidden.
    Private Sub UpdateNSecDelayButton()
        ' The button follows the delay-and-play setting. The tooltip shows the current delay, for
        ' example "Play after 5 seconds".
        cmdDelayBeforePlay.Visible = CSDS1.MusicSettings.DelayAndPlayFlag
        ToolTip1.SetToolTip(cmdDelayBeforePlay, "Play after " & CSDS1.MusicSettings.NSecDelayValue & " seconds")
    End Sub

    Private Sub MeFade()
        ' A fade starts only while the music plays; on paused or stopped music the call does
        ' nothing.
        If MusicIsPlaying() Then ControlFadeOut()
    End Sub

    ''' <summary>
    ''' Winamp can report a stale stop after a file change; the playlist is restarted once.
    ''' </summary>
    Private Sub MeWinampFixIssue(ByVal Status As MediaConstants.MediaStatus)
        ' The Winamp window is looked up again only when the status is STOPPED and Winamp's open
        ' flag is False.
        If Status = MediaConstants.MediaStatus.STOPPED AndAlso WinAMP_Control.WinampOpenFlag = False Then
            WinAMP_Control.Winamp_FindWindow()
        End If
    End Sub

    Public Function ExternalGetDurationSec() As Single
        ' Any engine type not listed falls to Case Else and is answered by DirectShow. Winamp's
        ' length in milliseconds becomes seconds, and may be 0 or less before Winamp has read the
        ' file.
        Select Case MusicX.MusicPlayerType
            Case MusicX.MusicPlayerTypeEnum.WINAMP
                Return WinAMP_Control.Winamp_GetTrackLengthMillisec() * 0.001F
            Case MusicX.MusicPlayerTypeEnum.APICONTROL
                Return CSng(PlayerApi.DurationInSec)
            Case MusicX.MusicPlayerTypeEnum.WMP
                Return CSng(PlayerWmp.DurationInSec)
            Case Else
                Return DirectShowX.DirectShow_DurationInSec()
        End Select
    End Function

    ''' <summary>
    ''' Seconds left until the end of the music (the tip timer's dance view shows it).
    ''' </summary>
    Public Function GetSecondsLeft() As Single
        ' Without a loaded file the answer is 0. Otherwise the result is clamped at 0: a duration
        ' of 180 s at position 181.2 s gives 0, not -1.2.
        If MusicX.MusicFileIsLoaded(0) = False Then Return 0
        Return Math.Max(0, TrackDurationSec - GetPositionSec())
    End Function

    Private Function DurationSecFromMusicPathname(ByVal Pathname As String) As Single
        ' Builds a record that holds only the pathname, so the record-based duration routine can
        ' measure any file.
        Dim Rec As New DatabaseCsdsX.MusicRecord
        Rec.MusicPathname = Pathname
        Return MusicDurationX.MusicGetDurationSec(Rec)
    End Function

    '---------------------------------------------------------------- position and track bar
    Private Sub TrackBarInit()
        ' The engine's own length comes first. When it reports 0 or less, the duration stored in
        ' the database record is used instead.
        TrackDurationSec = ExternalGetDurationSec()
        If TrackDurationSec <= 0 Then TrackDurationSec = CSDS1.MusicToLoadRec.DurationSec
        ' The track bar works in milliseconds: 183.25 s gives a Maximum of 183250.
        TrackDurationMillisec = CInt(TrackDurationSec * 1000)
        With TrackBarTrackPos
            .Minimum = 0
            ' Maximum is at least 1, so the bar keeps a valid range even when the length is
            ' unknown.
            .Maximum = Math.Max(1, TrackDurationMillisec)
            ' One unit is 1 ms, so arrow keys move the bar 1 s and page keys move it 10 s.
            .SmallChange = 1000
            .LargeChange = 10000
            ' Gives ten tick spaces across the track: a Maximum of 183250 puts a tick every 18325
            ' ms.
            .TickFrequency = Math.Max(1, .Maximum \ 10)
        End With
        MusicX.MpSound.FileLoadedFlag = True
    End Sub

    Private Sub TrackBarRewind()
        ' Clearing the drag flag lets the next timer tick move the thumb again.
        TrackPosIsBeingScrolledFlag = False
        TrackBarTrackPos.Value = TrackBarTrackPos.Minimum
        lblPlayerTime.Text = MusicX.TimeInSecToStr(0, 0)
    End Sub

    ''' <summary>
    ''' Width of the position slider's thumb and the x of the slider's track start, in the
    ''' player panel.
    ''' </summary>
    Private Sub GetThumbInfo(ByRef ThumbWidth As Integer, ByRef ThumbX As Integer)
        ' Both values are constants and are not read from the control, so they do not follow a
        ' change in the track bar's look or size.
        ThumbWidth = 11
        ThumbX = TrackBarTrackPos.Left + 8
    End Sub

    Private Sub UpdateDisplayedDuration()
        ' A duration of 0 or less (unknown) leaves the label empty.
        lblDuration.Text = If(TrackDurationSec > 0, MusicX.TimeInSecToStr(TrackDurationSec, 0), "")
    End Sub

    Private Sub TrackBarTrackPos_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBarTrackPos.MouseDown
        ' While the mouse is down, the timer tick leaves the thumb and the time label alone, so
        ' the play position does not pull back a thumb being dragged.
        TrackPosIsBeingScrolledFlag = True
    End Sub

    Private Sub TrackBarTrackPos_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBarTrackPos.MouseUp
        TrackPosIsBeingScrolledFlag = False
        ' A drag seeks only once, on release. The bar value is in ms, so 90500 becomes 90.5 s.
        SetPositionSec(TrackBarTrackPos.Value * 0.001F)
    End Sub

    Private Sub TrackBarTrackPos_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarTrackPos.Scroll
        ' The time label follows the thumb on every change.
        lblPlayerTime.Text = MusicX.TimeInSecToStr(TrackBarTrackPos.Value * 0.001F, 0)
        ' The engine is moved here only when no mouse drag is in progress, which covers keyboard
        ' and wheel changes. A drag seeks on MouseUp instead.
        If TrackPosIsBeingScrolledFlag = False Then SetPositionSec(TrackBarTrackPos.Value * 0.001F)
    End Sub

    ''' <summary>
    ''' Every tick: shows the position, loops back at the loop end while the automatic loop is on,
    ''' pauses at the end marker when playing between markers, adds the item to the music
    ''' history and the composite history (and to the music history of the dance open in the
    ''' dance view) once it has played long enough, and shows the player state.
    ''' </summary>
    Private Sub TimerScrollUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerScrollUpdate.Tick
        ' The tick is skipped while any part of the program holds the periodic semaphore, or while
        ' the form unloads.
        If CSDS1.MusicSemaphoreNoPeriodic > 0 OrElse UnloadIpFlag Then Exit Sub
        ' Re-entry guard: if a call below pumps messages and the tick runs again, the inner call
        ' returns at once.
        Static InProgress As Boolean
        If InProgress Then Exit Sub
        InProgress = True
        Try
            ' Position and play state are read once per tick, so every test below uses the same
            ' values.
            Dim Pos As Single = GetPositionSec()
            Dim Playing As Boolean = MusicIsPlaying()
            ' Jumping back needs a loop whose end is after its start. With a loop of 15 to 165 s,
            ' a position of 165.1 s goes back to 15 s.
            If Playing AndAlso MusicX.MpSound.AutoLoopOnFlag AndAlso SoundLoopEndTimeSec > SoundLoopStartTimeSec AndAlso Pos >= SoundLoopEndTimeSec Then
                SetPositionSec(SoundLoopStartTimeSec)
                ' Pos takes the loop start, so the end-marker test and the track bar below use the
                ' new position rather than the one past the loop end.
                Pos = SoundLoopStartTimeSec
                ' The loop has just restarted, so the loop timer for the dance view's countdown
                ' starts again.
                TimerLoopResetUpdate(False)
            End If
            ' Fires once: the flag is cleared before pausing, so later ticks past the marker do
            ' not pause again. An end marker at 0 s counts as none.
            If Playing AndAlso StopAtEndMarkerFlag AndAlso EndMarkerTimeSec > 0 AndAlso Pos >= EndMarkerTimeSec Then
                StopAtEndMarkerFlag = False
                ControlPauseOrPlay(1)
            End If
            If Playing AndAlso NotAddedToHistoryListFlag Then
                ' Play time is counted in timer intervals, not read from the engine, so seeking
                ' neither adds nor removes time. With a 100 ms interval and a setting of 30000 ms,
                ' 300 playing ticks are needed.
                NotAddedToHistoryListMsPlayed += TimerScrollUpdate.Interval
                ' With the "more than N seconds" setting off, 0 ms are needed, so the item is
                ' added on its first playing tick.
                Dim NeedMs As Integer = If(CSDS1.MusicSettings.HistoryMoreThanNSecFlag, CSDS1.MusicSettings.HistoryMilliseconds, 0)
                ' Only database items enter the history. Play time of a file loaded by name is
                ' counted, but the file is never added.
                If NotAddedToHistoryListMsPlayed >= NeedMs AndAlso MusicLoadedFromDatabaseFlag Then
                    ' Clearing the flag first makes the add happen at most once per load.
                    ' LoadFromMusicToLoadRec sets the flag again.
                    NotAddedToHistoryListFlag = False
                    MusicHistory.AddItem(CSDS1.MusicToLoadRec.UniqueId, True)
                    ' The dance name is used only while the dance view is loaded. An empty name
                    ' skips the dance's own music history.
                    Dim DanceName As String = If(DanceViewLoadedFlag, CSDS1.DvDanceName, "")
                    MusicDatabase.MusicCompositeHistoryAdd(CSDS1.MusicToLoadRec.UniqueId, DanceName)
                    If DanceName <> "" Then DanceInfoRout.DanceMusicHistoryAdd(DanceName, CSDS1.MusicToLoadRec.UniqueId, False)
                End If
            End If
            If TrackPosIsBeingScrolledFlag = False Then
                ' The position in ms is clamped to the bar's range, since the engine can report
                ' more than the stored duration: 184.0 s on a bar of 0 to 183250 sets 183250.
                TrackBarTrackPos.Value = Math.Max(TrackBarTrackPos.Minimum, Math.Min(TrackBarTrackPos.Maximum, CInt(Pos * 1000)))
                lblPlayerTime.Text = MusicX.TimeInSecToStr(Pos, 0)
            End If
            ' The state is checked on every tick, but UpdateColorState redraws only when the state
            ' changes.
            UpdateColorState(False)
        Catch ex As Exception
            ' On an error the timer is stopped before the message is shown, so the same message
            ' does not repeat on every tick.
            TimerScrollUpdate.Stop()
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The guard is cleared outside the Try, so it is reset after errors too.
        InProgress = False
    End Sub

    Private Sub TimerWinampGetDuration_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerWinampGetDuration.Tick
        ' Polls until Winamp knows the track length. On the first positive answer the timer turns
        ' itself off, then sets up the bar, the duration label and the loop display.
        If WinAMP_Control.Winamp_GetTrackLengthMillisec() <= 0 Then Exit Sub
        TimerWinampGetDuration.Enabled = False
        TrackBarInit()
        UpdateDisplayedDuration()
        UpdateLoopAll()
    End Sub

    ''' <summary>
    ''' The state of the player as the rest of the program sees it (CSDS1.MusicPlayerState),
    ''' shown in the status panel in the state colours. ForceUpdateFlag redraws even when the
    ''' state did not change.
    ''' </summary>
    Public Sub UpdateColorState(ByVal ForceUpdateFlag As Boolean)
        Try
            Dim State As CSDS1.EnumMusicPlayerState
            ' The tests run in order: no file first, then a fade, then the engine's own status. A
            ' fade therefore shows as Fading while the engine still reports playing.
            If MusicX.MusicFileIsLoaded(0) = False Then
                State = CSDS1.EnumMusicPlayerState.NO_FILE
            ElseIf FadeIpFlag Then
                State = CSDS1.EnumMusicPlayerState.FADING
            Else
                Select Case MeEngineStatus()
                    Case MediaConstants.MediaStatus.PLAYING : State = CSDS1.EnumMusicPlayerState.PLAYING
                    Case MediaConstants.MediaStatus.PAUSED : State = CSDS1.EnumMusicPlayerState.PAUSED
                    Case Else : State = CSDS1.EnumMusicPlayerState.STOPPED
                End Select
                ' A stopped position away from the start is a pause.
                If State = CSDS1.EnumMusicPlayerState.STOPPED AndAlso GetPositionSec() > 0.05 AndAlso GetPositionSec() < TrackDurationSec - 0.05 Then State = CSDS1.EnumMusicPlayerState.PAUSED
            End If
            ' Nothing is redrawn when the state is unchanged, unless ForceUpdateFlag is set. The
            ' new state is stored globally before drawing.
            If State = CSDS1.MusicPlayerState AndAlso ForceUpdateFlag = False Then Exit Sub
            CSDS1.MusicPlayerState = State
            ' NO_FILE has no case below, so it keeps these system colours and an empty status
            ' text.
            Dim Fore As Color = SystemColors.ControlText
            Dim Back As Color = SystemColors.Control
            Dim StateStr As String = ""
            Select Case State
                Case CSDS1.EnumMusicPlayerState.PLAYING : Fore = MusicX.COLOR_PLAYING : Back = MusicX.BACKCOLOR_PLAYING : StateStr = "Playing"
                Case CSDS1.EnumMusicPlayerState.FADING : Fore = MusicX.COLOR_FADING : Back = MusicX.BACKCOLOR_FADING : StateStr = "Fading"
                Case CSDS1.EnumMusicPlayerState.PAUSED : Fore = MusicX.COLOR_PAUSED : Back = MusicX.BACKCOLOR_PAUSED : StateStr = "Paused"
                Case CSDS1.EnumMusicPlayerState.STOPPED : Fore = MusicX.COLOR_STOPPED : Back = MusicX.BACKCOLOR_STOPPED : StateStr = "Stopped"
            End Select
            lblPlayerStatus.Text = StateStr
            lblPlayerStatus.ForeColor = Fore
            panelPlayerStatus.BackColor = Back
            lblPlaylistActive.Visible = CSDS1.MusicQuickPlaylistActiveFlag Or CSDS1.MusicQueuePlaylistActiveFlag
            ' Fade out is enabled only in the PLAYING state.
            cmdFadeOut.Enabled = State = CSDS1.EnumMusicPlayerState.PLAYING
            MusicX.MusicUpdateNowPlaying(12, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateButtonStatus(ByVal ActivatingFlag As Boolean)
        ' All the player buttons follow one test, whether a file is loaded. The "no music file is
        ' loaded" label shows exactly when they are disabled.
        Dim OKBUTT As Boolean = MusicX.MusicFileIsLoaded(0)
        cmdPlay.Enabled = OKBUTT
        cmdPause.Enabled = OKBUTT
        cmdRewind.Enabled = OKBUTT
        cmdDelayBeforePlay.Enabled = OKBUTT
        cmdMusicReset.Enabled = OKBUTT
        cmdShowPosition.Enabled = OKBUTT
        cmdTestLoop.Enabled = OKBUTT
        lblNoMusicFileIsLoaded.Visible = Not OKBUTT
        UpdateToolbar()
    End Sub

    '---------------------------------------------------------------- loop
    ''' <summary>
    ''' A loop must end after it starts and within the music. ShowMessageFlag: tell the user why
    ''' not.
    ''' </summary>
    Private Function LoopIsOkay(ByVal ShowMessageFlag As Boolean) As Boolean
        Dim Msg As String = ""
        ' An end equal to the start also fails, so a cleared loop of 0 to 0 is never okay.
        If SoundLoopEndTimeSec <= SoundLoopStartTimeSec Then
            Msg = "The loop end must be after the loop start."
        ElseIf TrackDurationSec > 1 AndAlso SoundLoopEndTimeSec > TrackDurationSec Then
            Msg = "The loop end is after the end of the music."
        End If
        ' An empty message means both checks passed.
        If Msg.Length = 0 Then Return True
        If ShowMessageFlag Then MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, Msg & vbCrLf & vbCrLf & "Loop start = " & MusicX.TimeInSecToStr(SoundLoopStartTimeSec, 0) & _
            vbCrLf & "Loop end = " & MusicX.TimeInSecToStr(SoundLoopEndTimeSec, 0), MsgBoxStyle.Exclamation, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        Return False
    End Function

    ''' <summary>
    ''' Shows the loop times in the loop boxes ("mm:ss.fff").
    ''' </summary>
    Private Sub UpdateLoopText(ByVal OptionMask As Integer)
        ' The busy flag blocks re-entry. txtLoopTime_Leave also reads it, so text written here is
        ' not taken back as user input.
        If UpdateLoopTextIpFlag Then Exit Sub
        UpdateLoopTextIpFlag = True
        Try
            txtLoopStartTime.Text = MeLoopTimeToMask(SoundLoopStartTimeSec)
            txtLoopEndTime.Text = MeLoopTimeToMask(SoundLoopEndTimeSec)
            MeLoopSpinShowAll()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The flag is reset outside the Try, so it is cleared after errors too.
        UpdateLoopTextIpFlag = False
    End Sub

    Private Shared Function MeLoopTimeToMask(ByVal Sec As Single) As String
        ' Negative seconds show as zero. For example, 75.25 s gives 75250 ms and shows as
        ' 01:15.250. A minute count over 99 shows three digits, since "00" only sets a minimum
        ' width.
        Dim Ms As Integer = CInt(Math.Max(0, Sec) * 1000)
        Return (Ms \ 60000).ToString("00") & ":" & ((Ms Mod 60000) \ 1000).ToString("00") & "." & (Ms Mod 1000).ToString("000")
    End Function

    ''' <summary>
    ''' Sets both the working loop and its saved copy but leaves ModifiedLoopFlag alone, so a loop
    ''' loaded from the record does not count as a change.
    ''' </summary>
    Private Sub MusicLoopSetTime(ByVal StartSec As Single, ByVal EndSec As Single)
        SoundLoopStartTimeSec = StartSec
        SoundLoopEndTimeSec = EndSec
        SaveLoopStartTimeSec = StartSec
        SaveLoopEndTimeSec = EndSec
        UpdateLoopText(0)
        UpdateLoopAll()
    End Sub

    Private Sub MusicLoopClear()
        ' The automatic loop is turned off first, because a 0 to 0 loop fails LoopIsOkay and the
        ' timer tick needs an end after the start.
        MeSetAutoLoop(False)
        SoundLoopStartTimeSec = 0
        SoundLoopEndTimeSec = 0
        ' Marked as changed, so the cleared loop can be saved to the record.
        ModifiedLoopFlag = True
        UpdateLoopText(0)
        UpdateLoopAll()
        UpdateModified()
    End Sub

    ''' <summary>
    ''' Sets the loop from 15 seconds after the start to 15 seconds before the end.
    ''' </summary>
    Private Sub MusicLoopDefault(ByVal OptionMask As Integer)
        ' Tracks of 31 s or less are left unchanged. A 200 s track gets a loop of 15 to 185 s; a
        ' 31 s track would have given only 15 to 16 s.
        If TrackDurationSec <= 31 Then Exit Sub
        SoundLoopStartTimeSec = 15
        SoundLoopEndTimeSec = TrackDurationSec - 15
        ModifiedLoopFlag = True
        UpdateLoopText(0)
        UpdateLoopAll()
        UpdateModified()
    End Sub

    Private Sub MeSetAutoLoop(ByVal OnFlag As Boolean)
        MusicX.MpSound.AutoLoopOnFlag = OnFlag
        ' The check box is written only when it differs from the new value.
        If chkAutoLoop.Checked <> OnFlag Then CheckBoxRoutX.CheckBoxSetValue(chkAutoLoop, OnFlag)
    End Sub

    Public Sub AutoLoopToggle()
        ' Toggles the stored flag, not the check box, and MeSetAutoLoop then brings the box in
        ' line.
        MeSetAutoLoop(Not MusicX.MpSound.AutoLoopOnFlag)
    End Sub

    ''' <summary>
    ''' Turns the automatic loop on or off for the item loaded: never or always as the music
    ''' settings say, else on for patter that has a good loop.
    ''' </summary>
    Private Sub MeDetermineAutoLoop(ByVal OptionMask As Integer)
        Dim OnFlag As Boolean
        ' The "never" setting wins over "always". With neither set, only patter items with a valid
        ' loop get the automatic loop. LoopIsOkay runs without a message, so loading never shows
        ' one.
        If CSDS1.MusicSettings.DefaultLoopUseNeverFlag Then
            OnFlag = False
        ElseIf CSDS1.MusicSettings.DefaultLoopUseAlwaysFlag Then
            OnFlag = LoopIsOkay(False)
        Else
            ' PatterFlag is set by MeUpdateFlags, which LoadFromMusicToLoadRec calls just before
            ' this method.
            OnFlag = MusicX.MpSound.PatterFlag AndAlso LoopIsOkay(False)
        End If
        MeSetAutoLoop(OnFlag)
    End Sub

    ''' <summary>
    ''' The loop timer runs while the automatic loop is on and the music plays; it keeps the
    ''' dance view's loop countdown up to date.
    ''' </summary>
    Private Sub TimerLoopResetUpdate(ByVal FromMarkerFlag As Boolean)
        ' Starts the timer with TrrInterval when the automatic loop is on and the call does not
        ' come from a marker. Any other call stops it.
        If MusicX.MpSound.AutoLoopOnFlag AndAlso Not FromMarkerFlag Then
            TimerLoopReset.Interval = TrrInterval
            TimerLoopReset.Start()
        Else
            TimerLoopReset.Stop()
        End If
    End Sub

    Private Sub TimerLoopResetStop()
        TimerLoopReset.Stop()
    End Sub

    Private Sub TimerLoopReset_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLoopReset.Tick
        ' The tick only updates the dance view's countdown, and only while that view is loaded.
        If DanceViewLoadedFlag Then FormDanceView.UpdateResetCountdown()
    End Sub

    '---------------------------------------------------------------- changes to save
    Private Function MeAnyModified() As Boolean
        ' Or evaluates all six flags. They are plain Booleans, so the result equals an OrElse
        ' chain.
        Return ModifiedBalanceFlag Or ModifiedBpmFlag Or ModifiedLoopFlag Or ModifiedPitchFlag Or ModifiedTempoFlag Or ModifiedMarkersFlag
    End Function

    Private Sub UpdateModified()
        ' Saving is offered only for database items; a file loaded by name has no record to write.
        cmdSaveChangesToMusicDatabase.Enabled = MusicLoadedFromDatabaseFlag AndAlso MeAnyModified()
    End Sub

    Private Sub ClearModifiedFlags()
        ' These are the six flags that MeAnyModified reads. A new change flag must be added in
        ' both places.
        ModifiedBalanceFlag = False
        ModifiedBpmFlag = False
        ModifiedLoopFlag = False
        ModifiedPitchFlag = False
        ModifiedTempoFlag = False
        ModifiedMarkersFlag = False
        UpdateModified()
    End Sub

    ''' <summary>
    ''' Writes the changed player settings (tempo, pitch, balance, loop, BPM, markers) into the
    ''' item's record. Tempo changes are not kept when the music settings say so.
    ''' </summary>
    Private Sub MeSaveChanges()
        Try
            Dim Found As Boolean
            ' The record is read fresh from the database and only the changed fields are written
            ' into it, so fields edited elsewhere since loading are kept.
            Dim Rec As DatabaseCsdsX.MusicRecord = MeRecordReadByUniqueId(CSDS1.MusicToLoadRec.UniqueId, Found, EditMode.Normal)
            ' When the record is not found, nothing is written and the change flags stay set.
            If Found = False Then Exit Sub
            ' The tempo saved is the item slider's delta value, without the overall tempo.
            If ModifiedTempoFlag AndAlso Not CSDS1.MusicSettings.DoNotSaveTempoChangesFlag Then Rec.DeltaTempo = CShort(hscrlTempo.Value)
            If ModifiedPitchFlag Then Rec.Pitch = CShort(SoundPitch)
            ' Balance is saved only when the record uses a balance preset.
            If ModifiedBalanceFlag AndAlso Rec.UseBalancePreset Then Rec.BalancePreset = CShort(SoundBalance)
            If ModifiedLoopFlag Then
                Rec.LoopStartTimeSec = SoundLoopStartTimeSec
                Rec.LoopEndTimeSec = SoundLoopEndTimeSec
            End If
            ' BPM and markers are edited directly in CSDS1.MusicToLoadRec, so they are copied from
            ' there.
            If ModifiedBpmFlag Then Rec.Bpm = CSDS1.MusicToLoadRec.Bpm
            If ModifiedMarkersFlag Then
                ' Marker slots run from 1 to NUM_MARKERS; slot 0 is not used.
                For I As Integer = 1 To DatabaseCsdsX.NUM_MARKERS
                    Rec.MarkerSec(I) = CSDS1.MusicToLoadRec.MarkerSec(I)
                    Rec.MarkerName(I) = CSDS1.MusicToLoadRec.MarkerName(I)
                Next
            End If
            MusicDatabase.RecordWriteByUniqueId(Rec, 0)
            ' After the write, the working record and the comparison copy both take the saved
            ' record, so UpdateModifiedParameters compares against what was saved.
            CSDS1.MusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(Rec)
            SaveMusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(Rec)
            ClearModifiedFlags()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdSaveChangesToMusicDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveChangesToMusicDatabase.Click
        MeSaveChanges()
    End Sub

    ''' <summary>
    ''' Before other music is loaded or the player closes: asks whether to save the changed
    ''' settings of the item loaded. CancelFlag is True when the user cancels.
    ''' </summary>
    Public Sub UpdateModifiedParameters(ByRef CancelFlag As Boolean)
        CancelFlag = False
        Try
            ' Each play sets tempo, pitch and balance again (ControlPauseOrPlay), which marks them
            ' changed; a value that is still the one loaded from the record is no change.
            With SaveMusicToLoadRec
                ' The slider is compared with the record's delta tempo, treating values outside 50
                ' to 150 as 100, as LoadFromMusicToLoadRec does. A record holding 0 with the
                ' slider at 100 is no change.
                If hscrlTempo.Value = If(.DeltaTempo >= 50 AndAlso .DeltaTempo <= 150, .DeltaTempo, 100) Then ModifiedTempoFlag = False
                If SoundPitch = .Pitch Then ModifiedPitchFlag = False
                ' Without a balance preset a balance change is never saved, so its flag is
                ' dropped.
                If Not .UseBalancePreset OrElse SoundBalance = .BalancePreset Then ModifiedBalanceFlag = False
            End With
            If MusicLoadedFromDatabaseFlag = False OrElse MeAnyModified() = False Then Exit Sub
            ' No question is asked while the database editor is active; the flags stay set.
            If CSDS1.MusicEditDatabaseIsActiveFlag Then Exit Sub
            Dim Ans As MsgBoxResult = MyMsgBox2X.MyMsgBox2Owner(Me, MusicX.MpSound.Title & vbCrLf & vbCrLf & _
                "The settings of this music were changed." & vbCrLf & vbCrLf & "Save the changes to the music database?", _
                MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            Select Case Ans
                Case MsgBoxResult.Yes : MeSaveChanges()
                Case MsgBoxResult.No : ClearModifiedFlags()
                ' Cancel and closing the box both set CancelFlag, so the caller keeps the current
                ' music.
                Case Else : CancelFlag = True
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' While the music database editor edits the loaded item, a value changed in the player is
    ''' shown in the editor's list too.
    ''' </summary>
    Public Sub UpdateEditWindow(ByVal FieldName As String, ByVal ValueStr As String, ByVal OptionMask As Integer)
        ' The value is passed on only when the editor is active and its form is loaded. It goes to
        ' the row of the loaded item's id.
        If CSDS1.MusicEditDatabaseIsActiveFlag AndAlso MusicEditDbLoadedFlag Then
            FormMusicEditDb.UpdateField(CSDS1.MusicToLoadRec.UniqueId, FieldName, ValueStr, OptionMask)
        End If
    End Sub

    Private Sub UpdateFromEditDb()
        UpdateToolbar()
        UpdateButtonStatus(False)
    End Sub

    '---------------------------------------------------------------- item information
    ''' <summary>
    ''' Shows the item's information that is not needed to play it (label, comments, preview,
    ''' rhythm, flags, BPM) from CSDS1.MusicToLoadRec.
    ''' </summary>
    Public Sub UpdateNonEssentials(ByVal DebugSpot As Integer)
        Try
            ' Each part reads CSDS1.MusicToLoadRec, so that record must be set first. DebugSpot
            ' only tags an error message with the caller's number.
            UpdateLabelAndNumber()
            UpdateComments()
            UpdatePreview()
            UpdateRhythmPhase()
            UpdateBpmAndRpm()
            MeUpdateFlags()
            UpdateDisplayedDuration()
            UpdateToolbar()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "DebugSpot = " & DebugSpot)
        End Try
    End Sub

    Public Sub UpdateLabelAndNumber()
        ' Music loaded by file name has no record, so these labels stay empty.
        lblLabelAndNumber.Text = If(MusicLoadedFromDatabaseFlag, MusicX.MusicSoundLabelNumberFromMusicRec(CSDS1.MusicToLoadRec), "")
    End Sub

    Public Sub UpdateComments()
        ' If(x, "") turns a Nothing comment into an empty string before Trim.
        lblComments.Text = If(MusicLoadedFromDatabaseFlag, If(CSDS1.MusicToLoadRec.Comments, "").Trim, "")
    End Sub

    Public Sub UpdatePreview()
        RtfPreview.Text = If(MusicLoadedFromDatabaseFlag, If(CSDS1.MusicToLoadRec.PreviewText, ""), "")
    End Sub

    Private Sub UpdateRhythmPhase()
        Dim S As String = ""
        If MusicLoadedFromDatabaseFlag Then
            With CSDS1.MusicToLoadRec
                S = (PhaseRatingRhythmX.RhythmToStr(.Rhythm) & "  " & PhaseRatingRhythmX.PhaseToFancyStr(.Phase, 0)).Trim
                ' The release year is added only when the date is set (not Date.MinValue). The
                ' label shows the choreographer, two spaces and the year, trimmed when either part
                ' is missing.
                lblChoreographerAndYear.Text = (If(.Choreographer, "").Trim & If(.ReleaseDate <> Date.MinValue, "  " & .ReleaseDate.Year, "")).Trim
            End With
        Else
            lblChoreographerAndYear.Text = ""
        End If
        lblRhythmAndPhase.Text = S
    End Sub

    Private Sub UpdateMusicTitle()
        lblMusicTitle.Text = MusicX.MpSound.Title
        ' A hidden copy of the title is kept in step with the visible label.
        lblMusicTitleHidden.Text = MusicX.MpSound.Title
        ToolTip1.SetToolTip(lblMusicTitle, MusicX.MpSound.Title)
    End Sub

    ''' <summary>
    ''' The item's BPM (tenths in the record) at the current tempo, and the turntable speed of a
    ''' 45 rpm record at that tempo.
    ''' </summary>
    Private Sub UpdateBpmAndRpm()
        ' Pct is the tempo factor for the slider's delta. The BPM is stored in tenths and scaled
        ' by it: a stored 1280 at a factor of 1.1 gives 1408 for BpmToStr.
        Dim Pct As Single = MusicX.PercentTempoFromDeltaTempo(CShort(hscrlTempo.Value))
        Dim Bpm As Integer = CSDS1.MusicToLoadRec.Bpm
        ' A BPM of 0 or less means none: the value and unit stay empty and the "no BPM" label
        ' shows.
        MusicX.MpSound.BpmValueStr = If(Bpm > 0, MusicX.BpmToStr(CInt(Bpm * Pct)), "")
        lblCurrentBpmValue.Text = MusicX.MpSound.BpmValueStr
        lblCurrentBpmUnits.Text = If(Bpm > 0, "BPM", "")
        lblBpmValue2.Text = MusicX.MpSound.BpmValueStr
        lblBpmUnits2.Text = lblCurrentBpmUnits.Text
        lblNoBpm.Visible = Bpm <= 0
        ' The turntable speed is 45 times the factor: a factor of 1.1 shows 49.5.
        lblCurrentRpmValue.Text = (45 * Pct).ToString("0.0")
        lblCurrentRpmUnits.Text = "RPM"
        panelRpm.Visible = CSDS1.MusicSettings.ShowRpmFlag
    End Sub

    ''' <summary>
    ''' Counts beats: each press of K on the BPM tab is one beat; after MaxBpmIndex beats the BPM
    ''' at normal tempo is kept in the item (tenths).
    ''' </summary>
    Private Sub BpmKeyPressed()
        Try
            ' Only the timestamps of the first and last taps are used, not the gaps between them.
            Dim T As Long = Diagnostics.Stopwatch.GetTimestamp
            BpmIndex += 1
            If BpmIndex = 1 Then BpmTapStartTicks = T
            ' The bar grows with each tap: a width of 200 with MaxBpmIndex 8 gives 100 after 4
            ' taps.
            lblProgressBar.Width = ProgressBarWidth * Math.Min(BpmIndex, MaxBpmIndex) \ Math.Max(1, MaxBpmIndex)
            lblBpmIp.Text = BpmIndex & " / " & MaxBpmIndex
            If BpmIndex < MaxBpmIndex Then Exit Sub
            Dim Sec As Double = (T - BpmTapStartTicks) / CDbl(Diagnostics.Stopwatch.Frequency)
            ' A zero span, with all taps at the same timestamp, saves nothing.
            If Sec > 0 Then
                ' N taps span N-1 beats, and dividing by the tempo factor gives the BPM at normal
                ' tempo. For example, 9 taps over 4 s at a factor of 1 give 60*8/4 = 120 BPM,
                ' stored as 1200.
                Dim Bpm As Double = 60.0 * (BpmIndex - 1) / Sec / MusicX.PercentTempoFromDeltaTempo(CShort(hscrlTempo.Value))
                CSDS1.MusicToLoadRec.Bpm = CShort(Math.Round(Bpm * 10))
                ModifiedBpmFlag = True
                UpdateModified()
                UpdateBpmAndRpm()
            End If
            ' The count starts over after each full set, whether or not a value was saved.
            BpmCalcInitialize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RatingFillCombo(ByVal Combo As ComboBox, ByVal Rating As Integer)
        ' "(not set)" carries item data 0, so a rating of 0 selects it. Ratings 1 to the count
        ' follow, each with its own number as item data.
        ComboBoxRoutX.ComboBoxPopulateBegin(Combo)
        ComboBoxRoutX.ComboBoxAddItem(Combo, "(not set)", 0)
        For R As Integer = 1 To PhaseRatingRhythmX.RatingArrayGetCount()
            ComboBoxRoutX.ComboBoxAddItem(Combo, PhaseRatingRhythmX.RatingToStr(R), R)
        Next
        ComboBoxRoutX.ComboBoxPopulateEnd(Combo)
        ComboBoxRoutX.ComboBoxSetListIndexByItemData(Combo, Rating)
    End Sub

    Private Sub MeUpdateFlags()
        ' Patter, singer and round are updated only for a database item with a flag mask.
        ' Otherwise MpSound keeps its earlier values.
        lblFlags.Text = If(MusicLoadedFromDatabaseFlag, MusicFlags.BitValueToStr(CSDS1.MusicToLoadRec, 1), "")
        Dim P, S, R As Boolean
        If MusicLoadedFromDatabaseFlag AndAlso CSDS1.MusicToLoadRec.FlagMask IsNot Nothing Then
            MusicFlags.MusicDetermineSpecialFlags(CSDS1.MusicToLoadRec.FlagMask(1), P, S, R, 0)
            MusicX.MpSound.PatterFlag = P
            MusicX.MpSound.SingerFlag = S
            MusicX.MpSound.RoundFlag = R
        End If
    End Sub

    Private Sub MeModifyFlags()
        If MusicLoadedFromDatabaseFlag = False Then Exit Sub
        Dim ModifiedFlag As Boolean
        ' The item's information is read again only when the flag editor reports a change.
        MusicFlags.EditFlagsByMusicUniqueId(Me, CSDS1.MusicToLoadRec.UniqueId, ModifiedFlag)
        If ModifiedFlag Then UpdateItemByUniqueId(CSDS1.MusicToLoadRec.UniqueId)
    End Sub

    Private Sub MeEditComments()
        If MusicLoadedFromDatabaseFlag = False Then Exit Sub
        MusicX.MusicEditCommentsByUniqueId(CSDS1.MusicToLoadRec.UniqueId)
    End Sub

    Private Sub RtfPreview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RtfPreview.DoubleClick
        If MusicLoadedFromDatabaseFlag Then MusicX.MusicEditPreviewTextByUniqueId(CSDS1.MusicToLoadRec.UniqueId)
    End Sub

    Private Sub cmdPreviewEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviewEdit.Click
        ' The edit button does the same as a double-click on the preview.
        If MusicLoadedFromDatabaseFlag Then MusicX.MusicEditPreviewTextByUniqueId(CSDS1.MusicToLoadRec.UniqueId)
    End Sub

    ''' <summary>
    ''' The record of the loaded item changed in the music database: its information is read
    ''' again (the music itself stays loaded).
    ''' </summary>
    Public Sub UpdateItemByUniqueId(ByVal UniqueId As Integer)
        ' Changes to other items are ignored, and so is every change while the music was loaded by
        ' file name.
        If MusicLoadedFromDatabaseFlag = False OrElse UniqueId <> CSDS1.MusicToLoadRec.UniqueId Then Exit Sub
        Dim Found As Boolean
        Dim Rec As DatabaseCsdsX.MusicRecord = MeRecordReadByUniqueId(UniqueId, Found, EditMode.Normal)
        If Found = False Then Exit Sub
        ' The working record is replaced, which also replaces any unsaved BPM or marker edits held
        ' in it. The tempo, pitch and loop controls are not reset here.
        CSDS1.MusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(Rec)
        MusicX.MpSound.Title = Rec.Title
        UpdateMusicTitle()
        UpdateNonEssentials(4)
        MusicX.MusicUpdateSoundLabelNumberAndArtist()
    End Sub

    ''' <summary>
    ''' Loads CSDS1.MusicToLoadRec (an item of the music database) into the player with its
    ''' tempo, pitch, loop and markers. OptionMask 64: play it at once.
    ''' </summary>
    Public Sub LoadFromMusicToLoadRec(ByVal OptionMask As Short)
        Try
            ' Marks a load from a record. The flag is cleared right after MusicLoad2, and in the
            ' Catch, so it never stays set.
            MusicX.LoadFromMusicRecIpFlag = True
            Dim Rec As DatabaseCsdsX.MusicRecord = CSDS1.MusicToLoadRec
            ' Set before MusicLoad2 so that code run during the load sees a database item. It is
            ' reset when the load fails.
            MusicLoadedFromDatabaseFlag = True
            Dim Success As Boolean
            MusicLoad2(Rec.UniqueId, Rec.MusicPathname, Rec.Title, Success)
            MusicX.LoadFromMusicRecIpFlag = False
            If Success = False Then
                MusicLoadedFromDatabaseFlag = False
                Exit Sub
            End If
            MusicX.MpSound.UniqueId = Rec.UniqueId
            MusicX.MpSound.Title = Rec.Title
            MusicX.MpSound.LabelId = Rec.LabelId
            ' A record without a duration takes the engine's length, in the working record only;
            ' MeSaveChanges does not copy DurationSec.
            If Rec.DurationSec <= 0 AndAlso TrackDurationSec > 0 Then CSDS1.MusicToLoadRec.DurationSec = TrackDurationSec
            ' A delta tempo outside 50 to 150 is taken as 100, so an unset record holding 0 plays
            ' at 100.
            MeSetTempo(If(Rec.DeltaTempo >= 50 AndAlso Rec.DeltaTempo <= 150, Rec.DeltaTempo, 100S))
            MeSetPitch(Rec.Pitch)
            ' MusicLoopSetTime also sets the saved loop copy without marking a change.
            MusicLoopSetTime(Rec.LoopStartTimeSec, Rec.LoopEndTimeSec)
            ' Flags must be read before the automatic loop decision on the next line, which reads
            ' PatterFlag.
            MeUpdateFlags()
            MeDetermineAutoLoop(0)
            ' -1 keeps the focused marker row.
            MarkerLoadAll(-1)
            MeVolumeInit()
            MeBalanceInit()
            ' The history play counter starts again for each load.
            NotAddedToHistoryListFlag = True
            NotAddedToHistoryListMsPlayed = 0
            ' The comparison copy is taken after the duration was filled in, for
            ' UpdateModifiedParameters to compare against.
            SaveMusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(CSDS1.MusicToLoadRec)
            MusicDatabase.LastLoadedUniqueId = Rec.UniqueId
            UpdateMusicTitle()
            UpdateNonEssentials(5)
            MusicX.MusicUpdateSoundLabelNumberAndArtist()
            MeLoadCueSheetAndLyrics()
            UpdateButtonStatus(False)
            ' The flags are cleared after all the setters above have run, so a freshly loaded item
            ' starts with nothing to save.
            ClearModifiedFlags()
            UpdateLoopAll()
            ' Bit 64 of OptionMask starts play at once. UpdatePlayerType passes 1, which does not.
            If (OptionMask And 64) <> 0 Then ControlPlay(MpControl.NORMAL, False)
        Catch ex As Exception
            MusicX.LoadFromMusicRecIpFlag = False
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Forgets the loaded music (after a file that cannot be played).
    ''' </summary>
    Private Sub ZapSoundData()
        ' The scroll timer stops first, so no tick reads the engine while the data is cleared.
        TimerScrollUpdate.Stop()
        MusicX.MpSound.FileLoadedFlag = False
        MusicX.MpSound.Pathname = ""
        MusicX.MpSound.Title = ""
        MusicX.MpSound.UniqueId = 0
        TrackDurationSec = 0
        TrackDurationMillisec = 0
        lblMusicTitle.Text = ""
        lblDuration.Text = ""
        lblPlayerTime.Text = ""
    End Sub

    Private Sub MeBadFileClearMusicPlayer()
        ZapSoundData()
        MusicLoadedFromDatabaseFlag = False
        ' The state is set to NO_FILE directly, then UpdateColorState is forced so the panel is
        ' redrawn even though that state is already stored.
        CSDS1.MusicPlayerState = CSDS1.EnumMusicPlayerState.NO_FILE
        UpdateButtonStatus(False)
        UpdateColorState(True)
    End Sub

    '---------------------------------------------------------------- markers
    Private Sub MarkerGridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                ' The index column holds the marker slot number and is passed below as the row id,
                ' so focus and selection work by slot.
                .ColumnAdd(FIELDNAME_INDEX, 40, -1, "", 129, "#")
                .ColumnAdd(FIELDNAME_TIME, 80, -1, "", 2, "Time")
                .ColumnAdd(FIELDNAME_NAME, 200, -1, "", 2, "Name")
            End With
            XtraGridInitGridView(GridMarkers, "MusicPlayerMarkers", XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_MULTI_SELECT, 0)
            GridDataTable = XtraGridCreateFromGridInfo(GridMarkers, MeGridInfo, MainX.GifImageList, FIELDNAME_INDEX)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the markers of the loaded item (slots 1 to NUM_MARKERS that have a time or a name).
    ''' FocusIndex -1 keeps the focused marker.
    ''' </summary>
    Private Sub MarkerLoadAll(ByVal FocusIndex As Integer)
        ' Returns when the grid is not built yet or a load is already running; the flag blocks
        ' re-entry from grid events.
        If GridDataTable Is Nothing OrElse MarkerLoadIpFlag Then Exit Sub
        MarkerLoadIpFlag = True
        Try
            ' -1 asks for the slot of the focused row, so the same marker stays focused after the
            ' reload.
            If FocusIndex < 0 Then FocusIndex = XtraGridGetUniqueIdOfFocusedRow(GridMarkers)
            XtraGridPopulateBefore(GridMarkers, GridDataTable)
            With CSDS1.MusicToLoadRec
                If MusicLoadedFromDatabaseFlag AndAlso .MarkerSec IsNot Nothing Then
                    ' Slots run from 1, and stop early if the array is shorter than NUM_MARKERS.
                    For I As Integer = 1 To Math.Min(DatabaseCsdsX.NUM_MARKERS, .MarkerSec.Length - 1)
                        ' Empty slots (time 0 and no name) are skipped, so rows keep their slot
                        ' numbers with gaps, for example 1, 3 and 4.
                        If .MarkerSec(I) = 0 AndAlso If(.MarkerName(I), "").Length = 0 Then Continue For
                        Dim Row As DataRow = GridDataTable.NewRow
                        Row(FIELDNAME_INDEX) = I
                        Row(FIELDNAME_TIME) = MusicX.TimeInSecToStr(.MarkerSec(I), 0)
                        Row(FIELDNAME_NAME) = .MarkerName(I)
                        GridDataTable.Rows.Add(Row)
                    Next
                End If
            End With
            XtraGridPopulateAfter(GridMarkers, GridDataTable)
            ' A focus of 0 or below selects no row.
            If FocusIndex > 0 Then XtraGridSelectByUniqueId(GridMarkers, FocusIndex, 1)
            MarkerItemClick()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        MarkerLoadIpFlag = False
    End Sub

    Private Sub MeMarkerPlayFrom()
        MeMarkerJumpTo(1)
    End Sub

    Private Sub cmdMarkerDelayAndPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMarkerDelayAndPlay.Click
        MeMarkerJumpTo(2)
    End Sub

    Private Sub GridMarkers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMarkers.Click
        MarkerItemClick()
    End Sub

    Private Sub GridMarkers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridMarkers.DoubleClick
        MeMarkerJumpTo(0)
    End Sub

    ''' <summary>
    ''' A new marker at the current position, in the first free slot; the name is asked for.
    ''' </summary>
    Private Sub cmdMarkerNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMarkerNew.Click
        ' Needs a database item and a loaded file, because markers are kept in the record.
        If MusicLoadedFromDatabaseFlag = False OrElse MusicX.MusicFileIsLoaded(1) = False Then Exit Sub
        With CSDS1.MusicToLoadRec
            For I As Integer = 1 To DatabaseCsdsX.NUM_MARKERS
                ' A slot is free when its time is 0 and it has no name. The first free slot from 1
                ' upward is used.
                If .MarkerSec(I) = 0 AndAlso If(.MarkerName(I), "").Length = 0 Then
                    .MarkerSec(I) = GetPositionSec()
                    ' The name suggested is "Marker" and the slot number. An empty answer, as from
                    ' Cancel, still keeps the marker with its time and an empty name.
                    .MarkerName(I) = InputBox("Marker name", CSDS_MUSIC_PLAYER__TITLE, "Marker " & I).Trim
                    ModifiedMarkersFlag = True
                    UpdateModified()
                    MarkerLoadAll(I)
                    Exit Sub
                End If
            Next
        End With
        ' Reached only when no slot is free.
        MsgBox("All " & DatabaseCsdsX.NUM_MARKERS & " markers are in use.")
    End Sub

    Private Sub cmdMarkerEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMarkerEdit.Click
        Dim I As Integer = XtraGridGetUniqueIdOfFocusedRow(GridMarkers)
        ' The focused row's id is the slot number. Anything outside 1 to NUM_MARKERS does nothing.
        If I < 1 OrElse I > DatabaseCsdsX.NUM_MARKERS Then Exit Sub
        With CSDS1.MusicToLoadRec
            Dim S As String = InputBox("Marker name", CSDS_MUSIC_PLAYER__TITLE, .MarkerName(I))
            ' An empty answer, including Cancel, leaves the name unchanged.
            If S.Length = 0 Then Exit Sub
            .MarkerName(I) = S.Trim
        End With
        ModifiedMarkersFlag = True
        UpdateModified()
        MarkerLoadAll(I)
    End Sub

    Private Sub MeMarkerRemove(ByVal I As Integer)
        ' Clearing both time and name frees the slot for cmdMarkerNew and hides it in
        ' MarkerLoadAll. UpdateModified is left to the caller, so several removals need only one
        ' update.
        If I < 1 OrElse I > DatabaseCsdsX.NUM_MARKERS Then Exit Sub
        CSDS1.MusicToLoadRec.MarkerSec(I) = 0
        CSDS1.MusicToLoadRec.MarkerName(I) = ""
        ModifiedMarkersFlag = True
    End Sub

    Private Sub cmdMarkerDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMarkerDelete.Click
        ' Slots from the grid selection are cleared first; the save button and the grid are then
        ' updated once.
        For Each I As Integer In XtraGridGetSelectedArrayUniqueId(GridMarkers, FIELDNAME_INDEX).Skip(1)
            MeMarkerRemove(I)
        Next
        UpdateModified()
        MarkerLoadAll(-1)
    End Sub

    Private Sub cmdMarkerClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMarkerClearAll.Click
        ' Nothing is cleared unless the user confirms.
        If MyMsgBox2X.ConfirmDelete("All markers of this music" & vbCrLf & vbCrLf & "Delete them?", MyMsgBox2X.MMB2.MUSIC, 512, "Markers", 0, "") = False Then Exit Sub
        For I As Integer = 1 To DatabaseCsdsX.NUM_MARKERS
            MeMarkerRemove(I)
        Next
        UpdateModified()
        MarkerLoadAll(-1)
    End Sub

    '---------------------------------------------------------------- volume, balance, tempo, pitch
    ''' <summary>
    ''' Sends the player volume (SoundVolumePercent) to the engine in use.
    ''' </summary>
    Private Sub SoundVolumeSet()
        ' Errors here, including a missing player object, are reported rather than thrown.
        Try
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP : WinAMP_Control.Winamp_SetVolumePercent(SoundVolumePercent)
                Case MusicX.MusicPlayerTypeEnum.APICONTROL : PlayerApi.VolumePercent = SoundVolumePercent
                Case MusicX.MusicPlayerTypeEnum.WMP : PlayerWmp.VolumePercent = SoundVolumePercent
                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW : DirectShowX.DirectShow_VolumePercent(SoundVolumePercent)
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub VolumeUpdate()
        ' The slider is the source of the value. ResetFadeOut runs before the volume is sent to
        ' the engine.
        SoundVolumePercent = hscrlVolume.Value
        lblVolume.Text = SoundVolumePercent & " %"
        ResetFadeOut()
        SoundVolumeSet()
    End Sub

    Private Sub hscrlVolume_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hscrlVolume.Scroll
        VolumeUpdate()
    End Sub

    ''' <summary>
    ''' The volume of the item loaded: its preset if it has one, else the last volume used.
    ''' </summary>
    Private Sub MeVolumeInit()
        ' A record preset wins; otherwise the previous SoundVolumePercent is kept.
        If MusicLoadedFromDatabaseFlag AndAlso CSDS1.MusicToLoadRec.UseVolumePreset Then SoundVolumePercent = CSDS1.MusicToLoadRec.VolumePreset
        ' The value is clamped to the slider's range before it is assigned, since a ScrollBar
        ' throws on a Value outside Minimum to Maximum.
        SoundVolumePercent = Math.Max(hscrlVolume.Minimum, Math.Min(hscrlVolume.Maximum, SoundVolumePercent))
        hscrlVolume.Value = SoundVolumePercent
        VolumeUpdate()
    End Sub

    Private Sub MeVolumeMaximize()
        ' Sets the wave (sound card) volume, not the player volume.
        TrackBarWaveVolume.Value = TrackBarWaveVolume.Maximum
        UpdateWaveVolumeFromControls()
    End Sub

    Private Sub MeBalanceInit()
        ' The record's preset balance is used when it has one; otherwise the current SoundBalance
        ' is applied again.
        If MusicLoadedFromDatabaseFlag AndAlso CSDS1.MusicToLoadRec.UseBalancePreset Then
            MeSetBalance(CSDS1.MusicToLoadRec.BalancePreset)
        Else
            MeSetBalance(SoundBalance)
        End If
        ' With the normalize setting on, the wave balance is centred as well.
        If CSDS1.MusicSettings.NormalizeBalanceFlag Then MeBalanceNormalize()
    End Sub

    ''' <summary>
    ''' Centres the wave (sound card) balance.
    ''' </summary>
    Private Sub MeBalanceNormalize()
        TrackBarWaveBalance.Value = 0
        UpdateWaveVolumeFromControls()
    End Sub

    ''' <summary>
    ''' Centres the player balance (0 left to 100 right).
    ''' </summary>
    Private Sub MeDefaultBalance()
        ' The range is set before the value, so 50 is the centre of 0 to 100.
        MinBalance = 0
        MaxBalance = 100
        MeSetBalance(50)
    End Sub

    Private Sub hscrlBalance_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hscrlBalance.Scroll
        MeSetBalance(hscrlBalance.Value)
    End Sub

    Private Sub hscrlTempo_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hscrlTempo.Scroll
        ' Returns when the slider already matches the current rate, so a scroll event without a
        ' change does not mark the tempo changed.
        If hscrlTempo.Value = MpSoundRateToTempo(SoundRate) Then Exit Sub
        MeSetTempo(CShort(hscrlTempo.Value))
        MeTempoChangedByUser()
    End Sub

    Private Sub hscrlPitch_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hscrlPitch.Scroll
        MeSetPitch(hscrlPitch.Value)
        ' Every pitch scroll marks a change. UpdateModifiedParameters drops it later if the value
        ' is back to the record's.
        ModifiedPitchFlag = True
        UpdateModified()
    End Sub

    ''' <summary>
    ''' The overall tempo adjustment (-50 to 50, 0.5% a step) added to every item's tempo.
    ''' </summary>
    Private Sub MusicSetOverallTempo(ByVal OverallTempo As Short)
        ' Clamped to OVERALL_TEMPO_MIN to OVERALL_TEMPO_MAX before it is stored or shown.
        OverallTempo = Math.Max(OVERALL_TEMPO_MIN, Math.Min(OVERALL_TEMPO_MAX, OverallTempo))
        MusicX.MpSound.OverallTempo = OverallTempo
        If hscrlOverallTempo.Value <> OverallTempo Then hscrlOverallTempo.Value = OverallTempo
        ' Each step is 0.5 %: 10 shows "+5.0 %", -7 shows "-3.5 %", and 0 shows "0.0 %".
        lblOverallTempo.Text = If(OverallTempo > 0, "+", "") & (OverallTempo * 0.5).ToString("0.0") & " %"
        ' The info colour marks an overall tempo other than zero.
        lblOverallTempo.BackColor = If(OverallTempo = 0, SystemColors.Control, SystemColors.Info)
        ' MeSetTempo runs again with the unchanged item tempo, so the new overall value takes
        ' effect at once.
        MeSetTempo(CShort(hscrlTempo.Value))
    End Sub

    Private Sub hscrlOverallTempo_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles hscrlOverallTempo.Scroll
        MusicSetOverallTempo(CShort(hscrlOverallTempo.Value))
    End Sub

    Private Sub cmdOverallTempoDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOverallTempoDefault.Click
        MusicSetOverallTempo(0)
    End Sub

    ''' <summary>
    ''' One handler serves both the wave volume bar and the wave balance bar.
    ''' </summary>
    Private Sub TrackBarWaveVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarWaveVolume.Scroll, TrackBarWaveBalance.Scroll
        UpdateWaveVolumeFromControls()
    End Sub

    '---------------------------------------------------------------- mixer
    Private Sub UpdateControlsBasedUponMixer()
        ' The icons follow the mute check box, not a value read back from the mixer.
        Dim Muted As Boolean = CheckBoxRoutX.CheckBoxIsChecked(chkMixerMute)
        imageMute.Visible = Muted
        imageNotMute.Visible = Not Muted
    End Sub

    Private Sub chkMixerMute_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixerMute.CheckStateChanged
        MixerRout2X.MyMixerMute(CheckBoxRoutX.CheckBoxIsChecked(chkMixerMute))
        UpdateControlsBasedUponMixer()
    End Sub

    Private Sub ShowWindowsMixer()
        Try
            ' The mixer is started by its program name. Any failure to start it shows the error
            ' text in a message instead of being thrown.
            Process.Start("sndvol.exe")
        Catch ex As Exception
            MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, "Unable to start the Windows volume mixer." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, _
                                              CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        End Try
    End Sub

    '---------------------------------------------------------------- loop controls
    Private Sub cmdTestLoop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTestLoop.Click
        ' An invalid loop shows the reason and stops here. Otherwise play starts 5 s before the
        ' loop end, or at the loop start for a shorter loop: loop 15 to 165 s starts at 160 s,
        ' loop 15 to 18 s at 15 s.
        If MusicX.MusicFileIsLoaded(1) = False OrElse LoopIsOkay(True) = False Then Exit Sub
        ' The automatic loop is turned on so the timer tick jumps back at the loop end.
        MeSetAutoLoop(True)
        SetPositionSec(Math.Max(SoundLoopStartTimeSec, SoundLoopEndTimeSec - 5))
        ControlPlay(MpControl.NORMAL, False)
    End Sub

    Private Sub cmdLoopShiftMinus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoopShiftMinus.Click
        ShiftLoopRoutine(-1)
    End Sub

    Private Sub cmdLoopShiftPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoopShiftPlus.Click
        ShiftLoopRoutine(1)
    End Sub

    Private Sub txtLoopTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoopStartTime.Leave, txtLoopEndTime.Leave
        ' Ignored while UpdateLoopText is writing the boxes.
        If UpdateLoopTextIpFlag Then Exit Sub
        Dim L As Single = MusicX.StrToTimeInSec(txtLoopStartTime.Text)
        Dim R As Single = MusicX.StrToTimeInSec(txtLoopEndTime.Text)
        ' Leaving either box parses both. When neither value changed nothing happens, so tabbing
        ' through the boxes does not mark the loop changed.
        If L = SoundLoopStartTimeSec AndAlso R = SoundLoopEndTimeSec Then Exit Sub
        SoundLoopStartTimeSec = L
        SoundLoopEndTimeSec = R
        ModifiedLoopFlag = True
        UpdateModified()
        UpdateLoopAll()
    End Sub

    '---------------------------------------------------------------- window
    Private Sub TrackBarHeight_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarHeight.Scroll
        ' Returns when the value equals the stored height, so a scroll event without a change does
        ' not resize the window.
        If TrackBarHeight.Value = MusicPlayerHeight Then Exit Sub
        MusicPlayerHeight = TrackBarHeight.Value
        UpdateWindowHeight()
    End Sub

    Private Sub InitializeControlArrays()
        ' ReDim lblMarker(9) gives ten elements, 0 to 9. Each label is made in code and added
        ' hidden to the marker panel.
        ReDim lblMarker(9)
        For I As Integer = 0 To 9
            lblMarker(I) = New Label With {.Name = PREFIX_LBL_MARKER & I, .Visible = False, .AutoSize = True, .BackColor = Color.Transparent}
            panelShowMarkers.Controls.Add(lblMarker(I))
        Next
    End Sub

    ''' <summary>
    ''' On the BPM tab the K key counts beats.
    ''' </summary>
    Private Sub TabClick()
        ' Selecting any other tab turns counting off; selecting the BPM tab starts a fresh count.
        BpmCalcInProgressFlag = (SSTab1.SelectedIndex = TAB_BPM)
        If BpmCalcInProgressFlag Then BpmCalcInitialize()
        If SSTab1.SelectedIndex = TAB_MARKERS Then MarkerItemClick()
    End Sub

    ''' <summary>
    ''' Toolbar buttons, in the order of the TB indexes UpdateToolbar enables.
    ''' </summary>
    Private Sub ToolbarInitialize()
        ' The order of the TB indexes here must match the cases in Toolbar1_ItemClicked.
        ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
        ToolbarRoutX.TbAdd(Toolbar1, TB(0), 23, "Call from screen")
        ToolbarRoutX.TbAdd(Toolbar1, TB(1), 41, "Quick list")
        ToolbarRoutX.TbAdd(Toolbar1, TB(2), 40, "Load from music database")
        ToolbarRoutX.TbAdd(Toolbar1, TB(3), 44, "History list")
        ToolbarRoutX.TbAdd(Toolbar1, TB(4), 167, "Music queue")
        ToolbarRoutX.TbAdd(Toolbar1, TB(5), 45, "Load from file")
        ToolbarRoutX.TbAdd(Toolbar1, TB(6), 8, "Edit item")
        ToolbarRoutX.TbAdd(Toolbar1, TB(7), 94, "Genre flags")
        ToolbarRoutX.TbAdd(Toolbar1, TB(8), 232, "Properties")
        ToolbarRoutX.TbAdd(Toolbar1, TB(9), 8, "Comments")
        ToolbarRoutX.TbAdd(Toolbar1, TB(10), 38, "Cue sheet")
        ToolbarRoutX.TbAdd(Toolbar1, TB(11), 39, "Lyrics")
        ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' The clicked item's Tag is looked up in TB and its index picks the action. A tag not
        ' found in TB gives -1, so nothing runs.
        Select Case Array.IndexOf(TB, CInt(Val(e.ClickedItem.Tag)))
            Case 0 : MeSetFocusToCallFromScreen()
            Case 1 : QuickListShow()
            Case 2 : MusicLoadFromDatabaseShow()
            Case 3 : MusicHistoryShow()
            Case 4 : MusicQueueShow()
            Case 5 : LoadFromFile()
            Case 6 : MeEditItem()
            Case 7 : MeModifyFlags()
            Case 8 : MeProperties()
            Case 9 : MeEditComments()
            ' The cue sheet and lyrics entries reuse their buttons' click handlers.
            Case 10 : cmdCueSheet.PerformClick()
            Case 11 : cmdLyrics.PerformClick()
        End Select
    End Sub

    Private Sub RtfHelpInitialize()
        rtfHelp.Text = "Space: play or pause.   A: automatic loop.   K (BPM tab): count beats.   O: window size.   Ctrl+Q: close."
    End Sub

    ''' <summary>
    ''' Windows that show the player's state follow it (the music recorder).
    ''' </summary>
    Private Sub UpdateAuxilliaryForms()
        If MusicRecorderLoadedFlag Then FormMusicRecorder.UpdateColorState(True)
    End Sub

    '---------------------------------------------------------------- engine
    ''' <summary>
    ''' After the engine was changed: the music loaded is loaded again into the new engine.
    ''' </summary>
    Private Sub UpdatePlayerType()
        ' Ignored during form load, and while a call is already running.
        If UpdatePlayerTypeIpFlag OrElse FormLoadIpFlag Then Exit Sub
        UpdatePlayerTypeIpFlag = True
        Try
            ' The load state and position are saved before both players are terminated, so the
            ' music can be reloaded at the same place.
            Dim WasLoaded As Boolean = MusicX.MusicFileIsLoaded(0)
            Dim Pos As Single = GetPositionSec()
            TimerScrollUpdate.Stop()
            ' Both the API player and the WMP player are restarted, whichever engine is chosen.
            PlayerApi.Terminate()
            PlayerWmp.Terminate()
            PlayerApi.Initialize("CsdsMusicPlayerApi")
            PlayerWmp.Initialize("CsdsMusicPlayerWmp")
            If MusicX.MusicPlayerType = MusicX.MusicPlayerTypeEnum.WINAMP Then
                ' The plugin search timer starts with a count of 20.
                FindWinampPlugInCount = 20
                TimerWinampFindPlugIn.Start()
            End If
            ' The flag is cleared before reloading, so code reached from the reload is not blocked
            ' by it.
            UpdatePlayerTypeIpFlag = False
            If WasLoaded Then
                ' Database items reload through their record with mask 1, which does not autoplay.
                ' A file loaded by name reloads by path, and WasLoaded receives that load's
                ' result.
                If MusicLoadedFromDatabaseFlag Then LoadFromMusicToLoadRec(1) Else MusicLoad2(0, MusicX.MpSound.Pathname, MusicX.MpSound.Title, WasLoaded)
                ' The position saved above is restored after the reload.
                SetPositionSec(Pos)
            End If
            UpdateSubControls()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        UpdatePlayerTypeIpFlag = False
    End Sub

    ''' <summary>
    ''' The Winamp plugin in use is shown; tempo and pitch need one with Winamp.
    ''' </summary>
    Private Sub UpdateSubControls()
        Dim Winamp As Boolean = MusicX.MusicPlayerType = MusicX.MusicPlayerTypeEnum.WINAMP
        ' The plugin name shows only for Winamp with a plugin found. Without one, the "no plugin"
        ' label shows instead.
        lblPlugIn.Text = If(Winamp AndAlso PluginToUse <> EnumPlugIn.None, PluginToUse.ToString, "")
        lblNoPlugIn.Visible = Winamp AndAlso PluginToUse = EnumPlugIn.None
        cmdCurrentPlayer.Enabled = Winamp
    End Sub

    ''' <summary>
    ''' Looks for the tempo plugins of Winamp (Pacemaker, Chronotron) by their windows.
    ''' </summary>
    Private Sub WinampFindPlugins()
        Dim Found() As IntPtr = Nothing
        ' The first plugin is looked for by a window title pattern; the second only if the first
        ' is not found. When neither is found, PluginToUse keeps its earlier value.
        If WindowFindLikeX.WindowFindWindowLike(Found, IntPtr.Zero, "*PaceMaker*", "*") > 0 Then
            PluginToUse = EnumPlugIn.Pacemaker
        ElseIf ChronotronRoutX.ChronotronFindWindow() Then
            PluginToUse = EnumPlugIn.Chronotron
        End If
    End Sub

    '---------------------------------------------------------------- tip timer display
    Public Sub TimerStatusChange(ByVal ActiveFlag As Boolean, ByVal BackColor As Color, ByVal ForeColor As Color)
        lblTimer.Visible = ActiveFlag
        PanelTimerControl.Visible = ActiveFlag
        lblTimer.BackColor = BackColor
        lblTimer.ForeColor = ForeColor
        ' The colour is also kept, so TimerBlinkOff can return to it.
        TimerNormalBackColor = BackColor
    End Sub

    Public Sub TimerTextUpdate(ByVal TimeStr As String)
        lblTimer.Text = TimeStr
    End Sub

    Public Sub TimerBlinkOn()
        ' Blinking on turns the timer red. TimerBlinkOff returns to the colour from
        ' TimerStatusChange.
        lblTimer.BackColor = Color.Red
    End Sub

    Public Sub TimerBlinkOff()
        lblTimer.BackColor = If(TimerNormalBackColor.IsEmpty, SystemColors.Window, TimerNormalBackColor)
    End Sub

    Private Sub cmdTimerStartTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimerStartTip.Click
        TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Tip)
    End Sub

    Private Sub cmdTimerStartBreak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimerStartBreak.Click
        TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Break)
    End Sub

    Private Sub cmdTimerStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimerStop.Click
        TipTimer.StopTimer()
    End Sub

    Private Sub cmdTimerShiftMinus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimerShiftMinus.Click
        TipTimer.MinuteSubtract()
    End Sub

    Private Sub cmdTimerShiftPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimerShiftPlus.Click
        TipTimer.MinuteAdd()
    End Sub
End Class
