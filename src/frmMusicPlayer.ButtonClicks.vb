Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdHelpPacemaker As System.Windows.Forms.Button
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents PanelHelp As System.Windows.Forms.Panel
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents rtfHelp As System.Windows.Forms.RichTextBox
    Public WithEvents lblHelpHeader As System.Windows.Forms.Label

    Private Sub cmdAudioDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudioDevice.Click
        WindowRoutX.WindowsSoundsAndAudioDevicesProperties()
    End Sub

    Private Sub chkAutoLoop_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoLoop.CheckStateChanged
        LoopChange()
    End Sub
    Private Sub LoopChange()
        ' Static guard, because unchecking chkAutoLoop below raises CheckStateChanged again and
        ' would re-enter this routine.
        Static fEntryLoopChange As Boolean
        If fEntryLoopChange Then Exit Sub
        fEntryLoopChange = True
        Try
            MusicX.MpSound.AutoLoopOnFlag = CheckBoxRoutX.CheckBoxIsChecked(chkAutoLoop)
            ' Exit Try still falls through to the flag reset after End Try, so the guard is
            ' cleared on every path, including exceptions.
            If UpdatePlayerTypeIpFlag Then Exit Try
            ' 04/17/10 either loop fix
            If MusicX.MpSound.AutoLoopOnFlag Then
                ' If the loop points are not acceptable, auto loop is forced back off in both the
                ' sound state and the checkbox so the two never disagree.
                If LoopIsOkay(True) = False Then
                    MusicX.MpSound.AutoLoopOnFlag = False
                    CheckBoxRoutX.CheckBoxSetValue(chkAutoLoop, False)
                End If
            End If
            ' Redraws the tick marks after the flag settles, because their colour and width depend
            ' on AutoLoopOnFlag.
            UpdateLoopAll()

            UpdateColorState(False)
            With chkAutoLoop
                .BackColor = panelMediaPlayer.BackColor
                .Refresh()
            End With
            TimerLoopResetUpdate(False)
            MeDoEvents()
            MeSetFocus()
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' restore flag
        fEntryLoopChange = False
    End Sub

    Public Sub UpdateLoopAll()
        Try
            ' 02/23/08 moved UST code to new subroutine

            Const MARK_HEIGHT As Integer = 8

            Dim LineWidthInPixels As Integer
            Dim LoopStartX_InPixels As Integer
            Dim LoopThumbWidth As Integer
            Dim NewColor As Color
            Dim LoopLineWidth As Integer
            Dim LoopStartX_Thumb As Integer
            Dim LoopThumbX_Max As Integer
            Dim MillisecondsPerPixel As Single
            Dim PlayerWidthMinusStart As Integer
            Dim PlayerWidthOffThumb As Integer


            ' Does nothing while a record load, a player-type update or a loop-text update is in
            ' progress.
            If LoadFromMusicRecIpFlag Then Exit Try
            If UpdatePlayerTypeIpFlag Then Exit Try
            ' 04/15/10 redundant, but called from both places by different paths
            If UpdateLoopTextIpFlag Then Exit Try

            Dim CodeCalled As Boolean
            CodeCalled = False

            If (MusicX.MpSound.SingerFlag Or (CSDS1.MusicSettings.ShowSingerBarIfPatterFlag And MusicX.MpSound.PatterFlag)) Then
                If (MusicX.MpSound.AutoLoopOnFlag = False) Then
                    ' show loop bar only if loop is off
                    CodeCalled = True
                End If
            End If

            ' All seven colour bars share one visibility: shown only for singer tracks, or patter
            ' when the setting allows it, and only with auto loop off.
            lblColorBarOpener.Visible = CodeCalled
            lblColorBarI.Visible = CodeCalled
            lblColorBarII.Visible = CodeCalled
            lblColorBarMiddle.Visible = CodeCalled
            lblColorBarIII.Visible = CodeCalled
            lblColorBarIV.Visible = CodeCalled
            lblColorBarCloser.Visible = CodeCalled
            ' Guards the division below against a zero or negative duration; note this writes 1
            ' back into the field itself.
            If (TrackDurationSec <= 0) Then TrackDurationSec = 1
            GetThumbInfo(LoopThumbWidth, LoopStartX_Thumb)
            ' 2012/01/21 changed to integer math since overflow errors are flooding the error log
            LoopThumbX_Max = LoopStartX_Thumb + LoopThumbWidth \ 2
            PlayerWidthMinusStart = PanelPlayerWidth - LoopThumbX_Max
            PlayerWidthOffThumb = LoopThumbX_Max \ 2
            LoopLineWidth = MARK_HEIGHT
            LoopStartX_InPixels = 0

            If (MusicX.MpSound.AutoLoopOnFlag) Then
                NewColor = BlueOrBlackX.BlueOrBlackColorSelectedForeGet
                LineWidthInPixels = 2
            Else
                NewColor = SystemColors.GrayText
                LineWidthInPixels = 1
            End If

            ' Despite its name this holds pixels per second of track: usable width divided by
            ' duration. With 600 px and a 200 s track it is 3, so a loop start at 30 s with a
            ' thumb offset of 10 lands at x = 10 + 30 * 3 = 100.
            MillisecondsPerPixel = PlayerWidthMinusStart / TrackDurationSec
            With lblTickMarkLoopBeg
                LoopStartX_Thumb = CInt(PlayerWidthOffThumb + SoundLoopStartTimeSec * MillisecondsPerPixel)
                .BackColor = NewColor
                ' Each tick is 8 px tall at the top of the panel, 2 px wide when looping and 1 px
                ' when not.
                .SetBounds(LoopStartX_Thumb, LoopStartX_InPixels, LineWidthInPixels, LoopLineWidth)
                .Visible = True
                .BringToFront()
            End With

            With lblTickMarkLoopEnd
                LoopStartX_Thumb = CInt(PlayerWidthOffThumb + SoundLoopEndTimeSec * MillisecondsPerPixel)
                .BackColor = NewColor
                .SetBounds(LoopStartX_Thumb, LoopStartX_InPixels, LineWidthInPixels, LoopLineWidth)
                .Visible = True
                .BringToFront()
            End With

            ' The dance view countdown depends on the loop points, so it is refreshed after they
            ' are redrawn.
            If (DanceViewLoadedFlag) Then
                FormDanceView.UpdateResetCountdown()
                MeSetFocus()
            End If
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub BpmCalcInitialize()
        Try
            ' Any index outside 8 to BPM_INDEX_MAX, including 0 from unreadable combo text, falls
            ' back to the default.
            If (MaxBpmIndex < 8 Or MaxBpmIndex > BPM_INDEX_MAX) Then MaxBpmIndex = DEFAULT_MAX_BPM_INDEX
            Dim L As Integer
            ' The bar is inset 2 px inside the picture box on every side; a 204 x 24 box gives a
            ' 200 x 20 bar at offset 2.
            L = pictProgressBar.Left + 2
            Dim T As Integer
            T = pictProgressBar.Top + 2
            Dim W As Integer
            W = pictProgressBar.Width - 4
            Dim H As Integer
            H = pictProgressBar.Height - 4
            lblProgressBar.SetBounds(L, T, W, H)

            ' The full inner width is kept for later scaling, while the label starts at width 0 as
            ' an empty bar.
            ProgressBarWidth = W
            lblProgressBar.Width = 0
            BpmIndex = 0
            lblBpmIp.Text = ""
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub chkMusicMaxVolume_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMusicMaxVolume.CheckStateChanged
        Try
            ' 03/01/08 update settings here instead of setting active settings fields continuously
            If MeActivateIpFlag = False Then MusicSettings.MaxVolumeFlag = CheckBoxRoutX.CheckBoxIsChecked(chkMusicMaxVolume)


            ' Volume is still maximized during activation so the restored setting takes effect.
            If CheckBoxRoutX.CheckBoxIsChecked(chkMusicMaxVolume) Then MeVolumeMaximize()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub chkMusicNormalizeBalance_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMusicNormalizeBalance.CheckStateChanged
        Try
            ' 03/01/08 update settings here instead of setting active settings fields continuously
            If MeActivateIpFlag = False Then MusicSettings.NormalizeBalanceFlag = CheckBoxRoutX.CheckBoxIsChecked(chkMusicNormalizeBalance)

            If CheckBoxRoutX.CheckBoxIsChecked(chkMusicNormalizeBalance) Then MeBalanceNormalize()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub cmdBalanceDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBalanceDefault.Click
        MeDefaultBalance()
    End Sub
    Private Sub cmdBalanceLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBalanceLeft.Click
        MeSetBalance(hscrlBalance.Minimum)
    End Sub
    Private Sub cmdBalanceRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBalanceRight.Click
        MeSetBalance(hscrlBalance.Maximum)
    End Sub

    ' MUSIC_PLAYER END

    Private Sub cmdBpmClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBpmClear.Click
        Call BpmCalcInitialize()
    End Sub

    Private Sub cmdFlags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFlags.Click
        MeModifyFlags()
    End Sub
    Private Sub cmdClearLoop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearLoop.Click
        MusicLoopClear()
    End Sub
    Private Sub cmdCueSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCueSheet.Click
        MusicX.MusicCueSheetLoad()
    End Sub
    Private Sub cmdLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLyrics.Click
        MusicX.MusicLyricsLoad()
    End Sub
    Private Sub cmdDefaultLoop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultLoop.Click
        MusicLoopDefault(4)
    End Sub

    Private Sub MeEditItem()
        Try
            ' 04/14/10 changes to the current music file will be "grabbed" by the timer event
            If MusicEditDatabaseIsActiveFlag Then FormMusicEditDb.MeEditItem() : Exit Try

            ' bring up an edit window.
            Dim ItemExistFlag As Boolean
            MusicEditItemByUniqueId(MusicToLoadRec.UniqueId, ItemExistFlag, EditMode.Normal)

            ' Auto loop, loop marks, rhythm phase and markers are all refreshed because the edit
            ' may have changed any of them.
            MeDetermineAutoLoop(4)
            UpdateLoopAll()
            UpdateRhythmPhase()
            MarkerLoadAll(-1)

            ' load music title, singer, etc.
            MeUpdateFlags()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub MeUpdateMusicToLoadRec()
        ' update the data fields in the current file music record that are allowed to change
        ' if possible
        Try
            ' Skipped while the history list is being updated.
            If MusicHistory.UpdateIpFlag Then Exit Try

            Dim W1 As DatabaseCsdsX.MusicRecord

            Dim uid As Integer
            uid = MusicToLoadRec.UniqueId
            Dim ItemExistFlag As Boolean
            W1 = MeRecordReadByUniqueId(uid, ItemExistFlag, EditMode.Normal)
            ' Nothing to update if the record is no longer in the database.
            If Not ItemExistFlag Then Exit Try

            Dim RecordHasBeenModifiedFlag As Boolean
            ' Only a changed pathname counts as a modification that may need a reload; other field
            ' changes are shown without reloading.
            RecordHasBeenModifiedFlag = (W1.MusicPathname <> MusicToLoadRec.MusicPathname)

            Dim qResult As MsgBoxResult
            ' No change means refresh only. If nothing is playing, it reloads without asking.
            ' While playing it asks, defaulting to No.
            If Not RecordHasBeenModifiedFlag Then
                qResult = MsgBoxResult.No
            ElseIf MusicIsPlaying() = False Then
                qResult = MsgBoxResult.Yes
            Else
                Dim msg As String
                msg = "The edited music selection is currently playing." & vbCrLf & vbCrLf _
                    & "Reload the music into the music player?" & vbCrLf & vbCrLf _
                    & "(the music player will PAUSE and then REWIND)"
                qResult = MyMsgBox2X.MyMsgBox2(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirm Reload", MyMsgBox2X.MMB2.MUSIC, 512, 0, 0, "", "", "")
            End If

            ' The freshly read record replaces the current one whether or not the user chose to
            ' reload.
            MusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(W1)
            If qResult = MsgBoxResult.Yes Then
                LoadFromMusicToLoadRec(1)
            Else
                UpdateNonEssentials(1)
            End If
            ' 11/20/10
            Me.Invalidate()
            ' The snapshot taken after the update becomes the baseline, so the modified flags are
            ' cleared to match it.
            SaveMusicToLoadRec = DatabaseCsdsX.CopyOfMusicRecord(MusicToLoadRec)
            ClearModifiedFlags()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub cmdFadeOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFadeOut.Click
        MeFade()
    End Sub
    Private Sub MeProperties()
        ' Properties exist only for music loaded from the database.
        If Not MusicLoadedFromDatabaseFlag Then Exit Sub

        ' Static guard so a second request while the properties window is up is ignored.
        Static PropIpFlag As Boolean
        If (PropIpFlag) Then Exit Sub
        PropIpFlag = True
        MusicPropertiesShow(MusicToLoadRec, False)
        PropIpFlag = False
    End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(453, 0)
    End Sub

    Private Sub cmdHistoryLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHistoryLoad.Click
        MusicHistoryShow()
    End Sub

    Private Sub cmdLoadFromDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadFromDatabase.Click
        MusicLoadFromDatabaseShow()
    End Sub

    Private Sub cmdLoopEndSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoopEndSet.Click
        MusicShowPosition(MSP.POSITION_END)
    End Sub
    Private Sub cmdLoopSetStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoopSetStart.Click
        MusicShowPosition(MSP.POSITION_START)
    End Sub
    Private Sub cmdMarkerJumpTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMarkerJumpTo.Click
        MeMarkerJumpTo(0)
    End Sub
    Private Sub MeMarkerJumpTo(ByVal OptionMask As Short)
        Try
            ' jump to the first selected marker
            If Not MusicFileIsLoaded(0) Then Exit Try
            ' Selects a row if none is selected, so a lone marker can be jumped to without
            ' clicking it first.
            Call XtraGridSelectNodeIfNoneSelected(GridMarkers)
            Dim LoopFlag As Boolean
            Dim SelectedCount As Integer
            SelectedCount = XtraGridSelectedCount(GridMarkers)
            If SelectedCount <= 0 Then MsgBox("Select a marker, then try again") : Exit Try
            ' Bits 1 and 2 both start playback, and then one or two markers are allowed; a plain
            ' jump (neither bit) needs exactly one.
            If SelectedCount > 2 AndAlso (OptionMask And 3) <> 0 Then MsgBox("Select 1 or 2 markers only, then try again") : Exit Try
            If (OptionMask And 3) = 0 AndAlso SelectedCount <> 1 Then MsgBox("Select one marker only, then try again") : Exit Try
            LoopFlag = False
            Dim SourceId As Integer
            Dim TargetId As Integer
            If SelectedCount = 1 Then
                SourceId = XtraGridGetUniqueIdOfOnlySelectedRow(GridMarkers)
                TargetId = -1
                ' -1 marks that there is no end marker when only one marker is chosen.
                EndMarkerTimeSec = -1
            Else
                SourceId = XtraGridGetUniqueIdOfNthSelectedRow(GridMarkers, 0)
                TargetId = XtraGridGetUniqueIdOfNthSelectedRow(GridMarkers, 1)
                Dim Pos1 As Single
                Dim Pos2 As Single
                Pos1 = MusicToLoadRec.MarkerSec(SourceId)
                Pos2 = MusicToLoadRec.MarkerSec(TargetId)
                ' Swapped so SourceId is always the earlier marker and playback loops forward from
                ' Pos1 to Pos2.
                If Pos2 < Pos1 Then
                    Dim HoldId As Integer
                    HoldId = SourceId
                    SourceId = TargetId
                    TargetId = HoldId
                    Dim HoldPos As Single
                    HoldPos = Pos1
                    Pos1 = Pos2
                    Pos2 = HoldPos
                End If
                LoopFlag = True
                StartMarkerTimeSec = Pos1
                EndMarkerTimeSec = Pos2
            End If
            SetPositionSec(MusicToLoadRec.MarkerSec(SourceId))
            ' With Option Strict Off the masked value converts to Boolean, so any nonzero bit
            ' counts.
            If OptionMask And 1 Then
                ' play music
                ControlPlay(MpControl.NORMAL, LoopFlag)
            ElseIf OptionMask And 2 Then
                MeDelayThenPlay(LoopFlag)
            End If

            XtraGridSelectByUniqueId(GridMarkers, SourceId, 1)
            ' TargetId is -1 for a single marker, so only the two-marker case reselects the second
            ' row.
            If TargetId > 0 Then XtraGridSelectByUniqueId(GridMarkers, TargetId, 0)

        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub cmdMarkerPlayFrom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMarkerPlayFrom.Click
        MeMarkerPlayFrom()
    End Sub
    Private Sub cmdMixerTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMixerTab.Click
        SSTab1.SelectedIndex = 2 ' mixer
    End Sub

    Private Sub cmdMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMusicQueue.Click
        MusicQueueShow()
    End Sub

    Private Sub cmdMusicReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMusicReset.Click
        ' CHOREO 05/14/07
        LoopJumpToStart()
    End Sub


    Private Sub cmdCurrentPlayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurrentPlayer.Click
        If MusicPlayerType = 2 Then
            Call WinAMP_Control.Winamp_ShowWindow(Me, 0)
        End If
    End Sub

    Private Sub cmdPitchDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPitchDefault.Click
        MeSetPitch(0)
    End Sub
    Private Sub cmdPitchMax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPitchMax.Click
        MeSetPitch(hscrlPitch.Maximum)
    End Sub
    Private Sub cmdPitchMin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPitchMin.Click
        MeSetPitch(hscrlPitch.Minimum)
    End Sub
    Private Sub cmdQuickLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuickLoad.Click
        QuickListShow()
    End Sub

    Private Sub cmdResetLoopValues_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetLoopValues.Click
        Try
            SoundLoopStartTimeSec = SaveLoopStartTimeSec
            SoundLoopEndTimeSec = SaveLoopEndTimeSec
            UpdateLoopAll()
            UpdateLoopText(27)
            ' Restoring the saved loop points still counts as a loop change, so the record is
            ' flagged modified.
            ModifiedLoopFlag = True
            UpdateModified()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub cmdRewind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRewind.Click
        MusicPlayerControl(Mpc.REWIND)
    End Sub

    Private Sub cmdJumpToLoopEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJumpToLoopEnd.Click
        SetPositionSec(SoundLoopEndTimeSec)
    End Sub
    Private Sub MeSetFocusToCallFromScreen()
        ' call after a large form has been disabled (so we do not reach the cleanup code)
        Try
            ' INPUT = formloaded
            ' OUTPUT = set focus to the form

            Call FormSetFocus(Me)
            ' The dance view takes focus last when it is loaded.
            If DanceViewLoadedFlag Then FormDanceView.MeSetFocusToMe()
            MeDoEvents()
        Catch

        End Try
    End Sub
    Private Sub cmdShowPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowPosition.Click
        MusicShowPosition(MSP.DISPLAY_FORM)
    End Sub

    Private Sub cmdSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpecialEvents.Click
        MusicSpecialEventsShow()
    End Sub

    Private Sub cmdTempoDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempoDefault.Click
        ' Already at default, so MeTempoChangedByUser is not triggered for a no-op.
        If hscrlTempo.Value = 100 Then Exit Sub
        MeSetTempo(100)
        MeTempoChangedByUser()
    End Sub
    Private Sub cmdTempoMax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempoMax.Click
        MeSetTempo(hscrlTempo.Maximum)
    End Sub

    Private Sub cmdTempoMin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempoMin.Click
        MeSetTempo(hscrlTempo.Minimum)
    End Sub

    Private Sub cmdTimerSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTimerSettings.Click
        Try
            If DanceViewLoadedFlag Then
                FormDanceView.MeShowPreferences(32)
                Exit Try
            End If
            ShowPreferences(32)
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub WinampSetTempo(ByVal PercentTempo As Single)
        ' Static guard against re-entry while the plugin call is still in progress; it is cleared
        ' after the Try so an exception cannot leave it set.
        Static fEntryWinampSetTempo As Boolean
        If fEntryWinampSetTempo = True Then Exit Sub
        fEntryWinampSetTempo = True
        Try
            Select Case PluginToUse
                Case EnumPlugIn.Chronotron
                    ' Chronotron takes the ratio directly together with the record's BPM.
                    ChronotronSetTempo(MusicToLoadRec.Bpm, PercentTempo)
                Case EnumPlugIn.Pacemaker
                    PaceMaker_EnableTweaking(True)
                    Dim w As Single
                    ' PercentTempo is a ratio where 1 means unchanged; 1.05 becomes 5 for
                    ' PaceMaker.
                    w = (PercentTempo - 1) * 100
                    PaceMaker_SetTempo(w)
                    PaceMaker_EnableTweaking(True)
            End Select
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
        fEntryWinampSetTempo = False
    End Sub

    Private Sub cmdVolumeMax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVolumeMax.Click
        Try
            hscrlVolume.Value = hscrlVolume.Maximum
            VolumeUpdate()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub cmdVolumeMin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVolumeMin.Click
        Try
            hscrlVolume.Value = hscrlVolume.Minimum
            VolumeUpdate()
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
    Private Sub cmdWaveBalanceDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWaveBalanceDefault.Click
        MeBalanceNormalize()
    End Sub
    Private Sub cmdWindowsMixer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWindowsMixer.Click
        ShowWindowsMixer()
    End Sub
    Private Sub comboMaxBpmIndex_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxBpmIndex.SelectedIndexChanged
        ' Unparseable or out-of-range text is corrected by BpmCalcInitialize.
        MaxBpmIndex = ValInt32(comboMaxBpmIndex.Text)
        Call BpmCalcInitialize()
    End Sub

    Private Sub comboRating_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboRating.SelectedIndexChanged
        Try
            ' Ignores selection changes made while the combo is being filled during a load or
            ' player-type update.
            If LoadFromMusicRecIpFlag Then Exit Try
            If MusicLoad2IpFlag Then Exit Try
            If UpdatePlayerTypeIpFlag Then Exit Try
            Dim intTemp As Integer
            intTemp = ComboBoxGetSelectedItemId(comboRating)
            If Not MusicEditDatabaseIsActiveFlag Then
                Dim W1 As DatabaseCsdsX.MusicRecord
                Dim ItemExistFlag As Boolean
                ' Writes back only when the stored rating actually differs, avoiding needless
                ' database writes.
                W1 = MeRecordReadByUniqueId(MusicToLoadRec.UniqueId, ItemExistFlag, EditMode.ModifiedOnly + EditMode.Normal)
                If ItemExistFlag Then
                    If W1.Rating <> intTemp Then
                        W1.Rating = CShort(intTemp)
                        MusicDatabase.RecordWriteByUniqueId(W1, 0)
                    End If
                    Exit Try
                End If
            Else
                ' With the edit-database form open, the rating goes to its edit window and the
                ' in-memory record instead of the database.
                Call Me.UpdateEditWindow("Rating", RatingToStr(intTemp), 0)
                MusicToLoadRec.Rating = CShort(intTemp)
            End If
        Catch Ex As Exception
            Call ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub
End Class
