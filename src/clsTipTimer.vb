Option Explicit On
Option Compare Binary
''' <summary>
''' Counts down a dance set ("Tip") or a break in whole seconds and pushes the result to whichever
''' views are loaded. TipTimerSeconds goes negative once time runs out.
''' </summary>
Friend Class clsTipTimer

    Private Const REG_TIP_MINUTES As String = "TipTimerMinutes"
    Private Const REG_TIP_SECONDS As String = "TipTimerSeconds"
    Private Const REG_TIP_BEEP As String = "TipTimerBeepFlag"
    Private Const REG_TIP_BLINK As String = "TipTimerBlinkFlag"
    Private Const REG_TIP_PLAY_FILE As String = "TipTimerPlayFileFlag"
    Private Const REG_TIP_UNIQUE_ID As String = "TipTimerUniqueId"

    Private Const REG_BREAK_MINUTES As String = "BreakTimerMinutes"
    Private Const REG_BREAK_SECONDS As String = "BreakTimerSeconds"
    Private Const REG_BREAK_BEEP As String = "BreakTimerBeepFlag"
    Private Const REG_BREAK_BLINK As String = "BreakTimerBlinkFlag"
    Private Const REG_BREAK_PLAY_LOADED As String = "BreakTimerPlayLoadedMusicFlag"
    Private Const REG_BREAK_PLAY_FILE As String = "BreakTimerPlayFileFlag"
    Private Const REG_BREAK_UNIQUE_ID As String = "BreakTimerUniqueId"

    Private LocalIsActiveFlag As Boolean

    Friend Enum EnumTipTimerType
        Tip = 0
        [Break] = 1
    End Enum

    Public Structure TipTimerRecord
        Dim Minutes As Integer
        Dim Seconds As Integer
        Dim BeepFlag As Boolean
        Dim BlinkFlag As Boolean
        Dim PlayLoadedMusicFlag As Boolean
        Dim PlayFileFlag As Boolean
        Dim UniqueId As Integer
    End Structure

    ''' <summary>
    ''' One record per EnumTipTimerType, indexed by the enum value (Tip = 0, Break = 1).
    ''' </summary>
    Private TipTimerRec(1) As TipTimerRecord
    Private TipTimerActiveType As EnumTipTimerType
    Private TipTimerBeepFlag As Boolean
    Private TipTimerBlinkFlag As Boolean
    Private TipTimerPlayLoadedMusicFlag As Boolean
    Private TipTimerPlayFileFlag As Boolean
    Private TipTimerUniqueId As Integer
    Private TipTimerRedFlag As Boolean
    Private TipTimerSeconds As Integer
    Private TipTimerStartTime As Integer

    Private Sub MeUpdateDisplayedTime(ByVal NegativeFlag As Boolean, ByVal Minutes As Integer, ByVal Seconds As Integer)
        Try
            Dim Prefix As String
            Dim OutStr As String

            If NegativeFlag Then
                Prefix = "-"
            Else
                Prefix = ""
            End If
            OutStr = Prefix & CsdsX.FormatMinutesAndSeconds(Minutes, Seconds)

            If DanceViewLoadedFlag Then
                FormDanceView.TimerTextUpdate(OutStr)
            End If

            If MusicPlayerLoadedFlag Then
                FormMusicPlayer.TimerTextUpdate(OutStr)
            End If
            If SeqViewLoadedFlag Then
                FormSeqView.TimerTextUpdate(OutStr)
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StatusChange()
        ' Makes a nested call a no-op while the views are being updated.
        Static InsideFlag As Boolean = False

        If InsideFlag Then Exit Sub
        InsideFlag = True

        Try
            Dim BackColor As Color
            Dim ForeColor As Color

            frmMain.timerTip.Enabled = LocalIsActiveFlag
            ' Every status change restarts tick measurement from now, so Elapse subtracts only the
            ' time since this call.
            TipTimerStartTime = Convert.ToInt32(Now.TimeOfDay.TotalSeconds)

            If LocalIsActiveFlag Then
                If TipTimerRedFlag Then
                    BackColor = System.Drawing.SystemColors.Control
                    ForeColor = Color.Red
                Else
                    BackColor = System.Drawing.SystemColors.Window
                    ForeColor = System.Drawing.SystemColors.WindowText
                End If
            Else
                BackColor = System.Drawing.SystemColors.Window
                ForeColor = System.Drawing.SystemColors.WindowText
            End If

            If MusicPlayerLoadedFlag Then FormMusicPlayer.TimerStatusChange(LocalIsActiveFlag, BackColor, ForeColor)
            If DanceViewLoadedFlag Then
                ' The dance view also gets the configured tip and break lengths, not just the
                ' running time.
                FormDanceView.TimerStatusChange(LocalIsActiveFlag, BackColor, ForeColor, CsdsX.FormatMinutesAndSeconds(TipTimerRec(EnumTipTimerType.Tip).Minutes, TipTimerRec(EnumTipTimerType.Tip).Seconds), CsdsX.FormatMinutesAndSeconds(TipTimerRec(EnumTipTimerType.Break).Minutes, TipTimerRec(EnumTipTimerType.Break).Seconds))
            End If
            If SeqViewLoadedFlag Then FormSeqView.TimerStatusChange(LocalIsActiveFlag, BackColor, ForeColor)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        InsideFlag = False
    End Sub

    Public Sub MinuteAdd()
        Try
            Dim TempInt As Integer

            TempInt = TipTimerSeconds
            ' 5940 seconds is 99 minutes, the same ceiling the registry and SpinUp use for
            ' minutes.
            If TipTimerSeconds < 5940 Then TipTimerSeconds = TipTimerSeconds + 60
            UpdateDisplayedTime()
            ' The timer is restarted if it had run out. For example, -30 becomes 30, so the timer
            ' reactivates and resumes counting down.
            If TempInt <= 0 Then
                LocalIsActiveFlag = True
                StatusChange()
                If TipTimerSeconds > 0 Then
                    If DanceViewLoadedFlag Then FormDanceView.TimerBlinkOff()
                    If MusicPlayerLoadedFlag Then FormMusicPlayer.TimerBlinkOff()
                    If SeqViewLoadedFlag Then FormSeqView.TimerBlinkOff()
                End If
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MinuteSubtract()
        ' There is no lower bound here. The count may go negative, which shows as overdue in red.
        TipTimerSeconds = TipTimerSeconds - 60
        UpdateDisplayedTime()
    End Sub

    Public Sub New()
        Try
            LocalIsActiveFlag = False
            TipTimerActiveType = EnumTipTimerType.Tip
            With TipTimerRec(EnumTipTimerType.Tip)
                ' Minutes are kept in 0-99 and seconds in 0-59. The defaults are 10:00 for a tip
                ' and 4:00 for a break.
                .Minutes = RegistryReadInt16WithRange(REG_TIP_MINUTES, 0, 99, 10)
                .Seconds = RegistryReadInt16WithRange(REG_TIP_SECONDS, 0, 59, 0)
                .BeepFlag = RegistryReadBoolean(REG_TIP_BEEP, False)
                .BlinkFlag = RegistryReadBoolean(REG_TIP_BLINK, True)
                ' The tip record never reads a play-loaded-music setting, so that flag stays False
                ' for tips.
                .PlayFileFlag = RegistryReadBoolean(REG_TIP_PLAY_FILE, False)
                ' A UniqueId of -1 is the default when nothing is stored.
                .UniqueId = RegistryReadInt32(REG_TIP_UNIQUE_ID, -1)
            End With
            With TipTimerRec(EnumTipTimerType.Break)
                .Minutes = RegistryReadInt16WithRange(REG_BREAK_MINUTES, 0, 99, 4)
                .Seconds = RegistryReadInt16WithRange(REG_BREAK_SECONDS, 0, 59, 0)
                .BeepFlag = RegistryReadBoolean(REG_BREAK_BEEP, False)
                .BlinkFlag = RegistryReadBoolean(REG_BREAK_BLINK, True)
                .PlayLoadedMusicFlag = RegistryReadBoolean(REG_BREAK_PLAY_LOADED, False)
                .PlayFileFlag = RegistryReadBoolean(REG_BREAK_PLAY_FILE, False)
                .UniqueId = RegistryReadInt32(REG_BREAK_UNIQUE_ID, -1)
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public ReadOnly Property IsActive() As Boolean
        Get
            IsActive = LocalIsActiveFlag
        End Get
    End Property

    Public Sub SpinUp(ByVal TimerType As EnumTipTimerType)
        Try
            With TipTimerRec(TimerType)
                If .Minutes < 99 Then .Minutes = .Minutes + 1
            End With
            StatusChange()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SpinDown(ByVal TimerType As EnumTipTimerType)
        Try
            With TipTimerRec(TimerType)
                ' At zero minutes the seconds are cleared instead, so 0:45 goes to 0:00.
                If .Minutes >= 1 Then
                    .Minutes = .Minutes - 1
                Else
                    .Seconds = 0
                End If
            End With
            StatusChange()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub UpdateDisplayedTime()
        Try
            Dim LocalSeconds As Integer
            Dim NegativeFlag As Boolean
            Dim Minutes As Integer
            Dim Seconds As Integer
            Dim StatusChangeFlag As Boolean

            LocalSeconds = TipTimerSeconds
            NegativeFlag = (TipTimerSeconds < 0)
            StatusChangeFlag = False
            If NegativeFlag Then
                ' The display works on the magnitude. For example, -75 shows as "-1:15".
                LocalSeconds = -LocalSeconds
                ' StatusChange is called only when the sign flips, not on every tick.
                If Not TipTimerRedFlag Then
                    TipTimerRedFlag = True
                    StatusChangeFlag = True
                End If
            Else
                If TipTimerRedFlag Then
                    TipTimerRedFlag = False
                    StatusChangeFlag = True
                End If
            End If
            If StatusChangeFlag Then Call StatusChange()
            Minutes = LocalSeconds \ 60
            Seconds = LocalSeconds - (Minutes * 60)

            Call MeUpdateDisplayedTime(NegativeFlag, Minutes, Seconds)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StartTimer(ByVal DesiredTipTimerActiveType As EnumTipTimerType)
        Try
            Dim TimerNum As Integer

            If DanceViewLoadedFlag Then Call FormDanceView.MessagePanelHide()
            TimerNum = DesiredTipTimerActiveType
            With TipTimerRec(TimerNum)
                ' Shows the full starting time before the countdown begins.
                MeUpdateDisplayedTime(False, .Minutes, .Seconds)
                ' The settings are copied into the active fields, so later edits to the record do
                ' not affect a running timer unless UpdateActive is called.
                TipTimerSeconds = (.Minutes * 60) + .Seconds
                TipTimerBeepFlag = .BeepFlag
                TipTimerBlinkFlag = .BlinkFlag
                TipTimerPlayLoadedMusicFlag = .PlayLoadedMusicFlag
                TipTimerPlayFileFlag = .PlayFileFlag
                TipTimerUniqueId = .UniqueId
            End With
            TipTimerActiveType = DesiredTipTimerActiveType
            LocalIsActiveFlag = True
            ' Clears any overdue state left from a previous run.
            TipTimerRedFlag = False
            Call StatusChange()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StopTimer()
        Try
            Dim saveFlag As Boolean

            saveFlag = False
            ' This must be decided before LocalIsActiveFlag is cleared. Only a tip timer with 120
            ' seconds or less left, including overdue, triggers the save.
            If DanceViewLoadedFlag AndAlso
                        (TipTimerActiveType = EnumTipTimerType.Tip) AndAlso
                        (TipTimerSeconds <= 120) Then
                saveFlag = True
            End If

            LocalIsActiveFlag = False
            StatusChange()
            If DanceViewLoadedFlag Then
                If saveFlag Then
                    Call FormDanceView.DanceSaveData()
                End If
            End If

            If saveFlag Then
                MusicQuick.DataWrite()
            End If

            If DanceViewLoadedFlag Then FormDanceView.TimerBlinkOff()
            If MusicPlayerLoadedFlag Then FormMusicPlayer.TimerBlinkOff()
            If SeqViewLoadedFlag Then FormSeqView.TimerBlinkOff()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub Elapse()
        ' No tick is processed while periodic work is suspended. The skipped time is still
        ' subtracted on the next processed tick, because TipTimerStartTime is not advanced.
        If CSDS1.MusicSemaphoreNoPeriodic > 0 Then Exit Sub

        ' Prevents overlapping ticks, for example while the listen form is being shown.
        Static InsideFlag As Boolean = False

        If InsideFlag Then Exit Sub
        InsideFlag = True

        Try
            Dim CurrentTime As Integer
            Dim delta As Integer
            Dim FilePlayForm As frmMusicListen

            CurrentTime = Convert.ToInt32(Now.TimeOfDay.TotalSeconds)
            ' Seconds are whole numbers, so several ticks within the same second change nothing.
            If CurrentTime <> TipTimerStartTime Then
                If CurrentTime < TipTimerStartTime Then
                    ' Handles crossing midnight. For example, a start at 86399 and a current time
                    ' of 1 becomes 86401, giving a delta of 2.
                    CurrentTime = CurrentTime + 86400
                End If
                delta = CurrentTime - TipTimerStartTime
                TipTimerSeconds = TipTimerSeconds - delta
                UpdateDisplayedTime()
                ' The stored start time is advanced to the point just processed, so no interval is
                ' counted twice.
                TipTimerStartTime = CurrentTime
            End If
            If TipTimerSeconds <= 0 Then

                ' Blink state is reapplied on every overdue tick, so a view loaded later also
                ' shows it.
                If TipTimerBlinkFlag Then
                    If DanceViewLoadedFlag Then FormDanceView.TimerBlinkOn()
                    If MusicPlayerLoadedFlag Then FormMusicPlayer.TimerBlinkOn()
                    If SeqViewLoadedFlag Then FormSeqView.TimerBlinkOn()
                Else
                    If DanceViewLoadedFlag Then FormDanceView.TimerBlinkOff()
                    If MusicPlayerLoadedFlag Then FormMusicPlayer.TimerBlinkOff()
                    If SeqViewLoadedFlag Then FormSeqView.TimerBlinkOff()
                End If

                If TipTimerBeepFlag Then
                    ' The flag is cleared before acting, so the beep fires once per run.
                    TipTimerBeepFlag = False
                    TimerBeepExecute()
                End If

                If TipTimerPlayLoadedMusicFlag Then
                    ' This fires once per run. It toggles only when nothing is playing, so playing
                    ' music is not paused.
                    TipTimerPlayLoadedMusicFlag = False
                    If Not MusicPlayerMusicIsPlaying() Then
                        MusicPlayerControl(Mpc.PAUSE_OR_PLAY)
                    End If
                End If

                If TipTimerPlayFileFlag Then
                    TipTimerPlayFileFlag = False
                    ' A file is opened only for a UniqueId the music database accepts. The default
                    ' -1 therefore opens nothing unless it is accepted there.
                    If MusicDatabase.UniqueIdIsValid(TipTimerUniqueId) Then
                        FilePlayForm = New frmMusicListen
                        With FilePlayForm
                            .OptionMask = 13
                            If TipTimerActiveType = EnumTipTimerType.Tip Then
                                .FormCaption = "Tip Timer Elapsed"
                            Else
                                .FormCaption = "Break Timer Elapsed"
                            End If
                            .UniqueId = TipTimerUniqueId
                            .Show(Windows.Forms.Form.ActiveForm)
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        InsideFlag = False
    End Sub

    ''' <summary>
    ''' Refreshes only the play-related settings of the running timer. Time, beep and blink keep
    ''' their values from StartTimer.
    ''' </summary>
    Public Sub UpdateActive()
        Try
            With TipTimerRec(TipTimerActiveType)
                TipTimerPlayLoadedMusicFlag = .PlayLoadedMusicFlag
                TipTimerPlayFileFlag = .PlayFileFlag
                TipTimerUniqueId = .UniqueId
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StopIfOnAndTip()
        If LocalIsActiveFlag AndAlso (TipTimerActiveType = EnumTipTimerType.Tip) Then
            StopTimer()
        End If
    End Sub

    ''' <summary>
    ''' Sets the stored record. The running timer picks up the change only if TimerType matches the
    ''' active type.
    ''' </summary>
    Public Sub AddPlayInfo(ByVal TimerType As EnumTipTimerType, ByVal UniqueId As Integer)
        Try
            With TipTimerRec(TimerType)
                .PlayFileFlag = True
                .UniqueId = UniqueId
            End With
            If TimerType = TipTimerActiveType Then UpdateActive()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ExtractTimeValues(ByRef TipMinutes As Integer, ByRef TipSeconds As Integer,
                                    ByRef BreakMinutes As Integer, ByRef BreakSeconds As Integer)
        Try
            With TipTimerRec(EnumTipTimerType.Tip)
                TipMinutes = .Minutes
                TipSeconds = .Seconds
            End With
            With TipTimerRec(EnumTipTimerType.Break)
                BreakMinutes = .Minutes
                BreakSeconds = .Seconds
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Sub ExtractRecord(ByVal TimerType As EnumTipTimerType, ByRef PassedTipTimerRec As TipTimerRecord)
        ' TipTimerRecord is a structure, so the caller receives a copy.
        PassedTipTimerRec = TipTimerRec(TimerType)
    End Sub

    Public Sub UpdateData(ByVal TipMinutes As Integer, ByVal TipSeconds As Integer,
                                    ByVal BreakMinutes As Integer, ByVal BreakSeconds As Integer)
        Try
            With TipTimerRec(EnumTipTimerType.Tip)
                .Minutes = TipMinutes
                .Seconds = TipSeconds
            End With
            With TipTimerRec(EnumTipTimerType.Break)
                .Minutes = BreakMinutes
                .Seconds = BreakSeconds
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Friend Sub UpdateRecord(ByVal TimerType As EnumTipTimerType, ByRef PassedTipTimerRec As TipTimerRecord)
        ' Replaces the whole stored record. A running timer keeps its copied settings until
        ' StartTimer or UpdateActive is called.
        TipTimerRec(TimerType) = PassedTipTimerRec
    End Sub

    Public ReadOnly Property TipTotalSeconds() As Integer
        Get
            ' Example: 10 minutes and 0 seconds give 600.
            Return (TipTimerRec(EnumTipTimerType.Tip).Minutes * 60) + TipTimerRec(EnumTipTimerType.Tip).Seconds
        End Get
    End Property

    Public ReadOnly Property BreakTotalSeconds() As Integer
        Get
            Return (TipTimerRec(EnumTipTimerType.Break).Minutes * 60) + TipTimerRec(EnumTipTimerType.Break).Seconds
        End Get
    End Property

End Class
