Option Strict Off
Option Explicit On

Partial Friend Class frmMusicPlayer
	Inherits System.Windows.Forms.Form

	'========== v3.90, SSTab1 -- begin ==========

	Private Sub UpdateWaveVolumeFromControls()
		' Static flag blocks re-entry while an update runs. It is cleared at the end even after an
		' exception, because the Catch does not rethrow.
		Static bIpFlag As Boolean = False
		
		Dim iLoc As Short
        Dim eRatioVolume, fVolumeLevelLinear, fRight, eRatioBalance, fLeft, fBalance As Single

        If bIpFlag Then Exit Sub
		bIpFlag = True
		
		Try
			iLoc = 10
			With TrackBarWaveVolume
				fVolumeLevelLinear = .Value
				' This gives a ratio from 0 to 1 across the slider. With the -1000..1000 range set
				' in Me_Load, a value of 0 gives 0.5. If Maximum equals Minimum, the Single
				' division gives NaN and Convert.ToInt32 below throws, which ends in the Catch.
				eRatioVolume = (fVolumeLevelLinear - .Minimum) / (.Maximum - .Minimum)
			End With

			iLoc = 20
			' 65535 is full scale for each channel. Example: value 500 gives ratio 0.75 and a
			' level of 49151 (49151.25 rounded).
			Dim iMaxVol As Integer = 65535
			Dim iVolumeLevelPercent As Integer = Convert.ToInt32(eRatioVolume * iMaxVol)
			
			iLoc = 30
			Dim iNewLeft, iNewRight As Integer
			
			With TrackBarWaveBalance
				fBalance = .Value
				fLeft = .Minimum
				fRight = .Maximum
				' At balance 0 both channels get the full level. A positive value lowers only the
				' right channel and a negative value lowers only the left. The other channel
				' always keeps the full level.
				Select Case fBalance
					Case 0
						iLoc = 40
						iNewLeft = iVolumeLevelPercent
						iLoc = 45
						iNewRight = iVolumeLevelPercent
					Case Is > 0
						iLoc = 50
						iNewLeft = iVolumeLevelPercent
						iLoc = 55
						' Example with Maximum 1000: balance 250 gives (1000 - 250) / 1000 = 0.75
						' of the level on the right. Balance 1000 gives 0.
						eRatioBalance = (fRight - fBalance) / (fRight - 0)
						iLoc = 57
						iNewRight = Convert.ToInt32(eRatioBalance * iVolumeLevelPercent)
					Case Else
						iLoc = 60
						iNewRight = iVolumeLevelPercent
						iLoc = 65
						' Example with Minimum -1000: balance -250 gives (-250 + 1000) / 1000 =
						' 0.75 of the level on the left. Balance -1000 gives 0.
						eRatioBalance = (fBalance - fLeft) / (0 - fLeft)
						iLoc = 67
						iNewLeft = Convert.ToInt32(eRatioBalance * iVolumeLevelPercent)
				End Select
			End With
			
			iLoc = 70
			WaveOutRoutX.WaveOutVolumePut(iNewLeft, iNewRight)

			Dim iWaveBalance As Short
			
			With TrackBarWaveBalance
				' The first number falls from 100 at Minimum to 0 at Maximum, and the second is
				' its complement. Example: value 500 gives 100 - 100 * 1500 / 2000 = 25, shown as
				' "25:75".
				iWaveBalance = Convert.ToInt16(100 - 100 * (.Value - .Minimum) / (.Maximum - .Minimum))
				lblWaveBalance.Text = iWaveBalance & ":" & 100 - iWaveBalance
			End With

		Catch ex As Exception
			
			' iLoc names the step that failed. The volume inputs are included because the ratio
			' and conversion steps are the ones that can throw.
			Dim sMessage As String = "Location = " & iLoc & vbCrLf & vbCrLf & "Min = " & TrackBarWaveVolume.Minimum & vbCrLf & "Max = " & TrackBarWaveVolume.Maximum & vbCrLf + "Val = " & fVolumeLevelLinear & vbCrLf & "Ratio = " & eRatioVolume
			ExceptionRout.ExceptionMessage(ex, sMessage)

		End Try
		
		bIpFlag = False
		
	End Sub

	'========== v3.90, SSTab1 -- end ==========


	Public Sub UpdateWindowHeight()

		Dim iAdjustment As Integer
		
		Dim eScaleX, eScaleY As Single
		Dim iCaptionHeight As Integer
		Dim bRegularFlag As Boolean
		
		Try
		
			' The window is returned to the normal state first so the heights set below apply to
			' the visible window.
			Me.WindowState = System.Windows.Forms.FormWindowState.Normal
			
			' The design heights 208, 217 and 81 are multiplied by eScaleY. Example: at a scale of
			' 1.5, 208 becomes 312.
			Call DpiRout.DpiGetScaleFactorsByForm(Me, eScaleX, eScaleY)
			
			' Caption plus two sizing frames turn a bottom edge in client coordinates into an
			' outer window height.
			iCaptionHeight = SystemMetricsX.SystemMetric(SystemMetricsX.SM.YCAPTION) + SystemMetricsX.SystemMetric(SystemMetricsX.SM.YSIZEFRAME) * 2
			
			bRegularFlag = True
			
			' Only 1 uses the compact layout with Toolbar2. For 2, 3 and any other value the
			' regular layout below is applied, and for values outside 1 to 3 the height is left
			' unchanged.
			Select Case MusicPlayerHeight
				Case 1
					bRegularFlag = False
					panelMediaPlayer.Height = System.Convert.ToInt32(208 * eScaleY)
					panelPlayer.Height = panelShowMarkers.Top + panelShowMarkers.Height 'v3.90.0 (27)
					Toolbar2.Visible = True
					iAdjustment = panelPlayer.Left 'v3.90.0 (27)
					' Controls move into the Toolbar2 row and are centred vertically with integer
					' division.
					CenterRout.CheckBoxMove(chkAutoLoop, iAdjustment, Toolbar2.Top + (Toolbar2.Height - chkAutoLoop.Height) \ 2)
					iAdjustment = panelPlayer.Left + panelShowMarkers.Left + panelShowMarkers.Width - panelEffectiveBpm.Width 'v3.90.0 (27)
					CenterRout.PanelMove(panelEffectiveBpm, iAdjustment, Toolbar2.Top + (Toolbar2.Height - panelEffectiveBpm.Height) \ 2, -1)
					CenterRout.PanelMove(panelRpm, panelPlayer.Left, Toolbar2.Top + (Toolbar2.Height - panelEffectiveBpm.Height) \ 2, -1) 'v3.90.0 (27) 'Patch25b
					Dim iHeight As Integer = panelMediaPlayer.Top + Toolbar2.Top + Toolbar2.Height + iCaptionHeight
					Me.Height = iHeight
				Case 2
					Me.Height = panelRating.Top + panelRating.Height + iCaptionHeight - 2
				Case 3
					Me.Height = SSTab1.Top + SSTab1.Height + iCaptionHeight - 8
			End Select
			
			' The regular layout hides Toolbar2 and puts the auto-loop, BPM and RPM controls under
			' panelShowMarkers again.
			If bRegularFlag Then
				panelMediaPlayer.Height = System.Convert.ToInt32(217 * eScaleY)
				panelPlayer.Height = System.Convert.ToInt32(81 * eScaleY)
				Toolbar2.Visible = False
				iAdjustment = panelPlayer.Left + (panelPlayer.Width - chkAutoLoop.Width + 16) \ 2
				CenterRout.CheckBoxMove(chkAutoLoop, iAdjustment, panelPlayer.Top + panelShowMarkers.Top + panelShowMarkers.Height)
				iAdjustment = panelPlayer.Left + panelShowMarkers.Left + panelShowMarkers.Width - panelEffectiveBpm.Width 'v3.90.0 (27)
				CenterRout.PanelMove(panelEffectiveBpm, iAdjustment, panelPlayer.Top + panelShowMarkers.Top + panelShowMarkers.Height, -1)
				CenterRout.PanelMove(panelRpm, panelPlayer.Left, panelPlayer.Top + panelShowMarkers.Top + panelShowMarkers.Height, -1) 'v3.90.0 (27) 'Patch25b
			End If
			
			' The slider is compared first so an unchanged value is not assigned again.
			If TrackBarHeight.Value <> MusicPlayerHeight Then TrackBarHeight.Value = MusicPlayerHeight
			
			UpdateBpmAndRpm() 'v3.90.0 (27)
			MeResize()
		
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub

#Region "MeActivated"
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        ' Activation is ignored while Me_Load runs or while the form is closing.
        If MeLoadIpFlag Then Exit Sub
        If FormClosingIpFlag Then Exit Sub

        Static bIpFlag As Boolean = False

        If bIpFlag Then Exit Sub
        bIpFlag = True

        Try

            ' During form load the activation work is deferred. Me_Load sees NeedToMeActivateFlag
            ' and calls MeActivate once loading is done.
            If FormLoadIpFlag Then
                NeedToMeActivateFlag = True
                TabClick()
            Else
                Call MeActivate()
            End If

            ' Tab index 6 holds GridMarkers, so focus goes there when that tab is showing.
            If SSTab1.SelectedIndex = 6 Then
                Call Misc.SetFocusTo(GridMarkers)
            End If

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try

        bIpFlag = False

    End Sub

    Private Sub MeActivate()

        Static bIpFlag As Boolean = False

        If bIpFlag Then Exit Sub
        bIpFlag = True

        Try

            Call UpdateToolbar()

            ' The flag is raised only while the two check boxes are set from MusicSettings.
            MeActivateIpFlag = True

            Call CheckBoxRoutX.CheckBoxSetValue(chkMusicMaxVolume, MusicSettings.MaxVolumeFlag)
            Call CheckBoxRoutX.CheckBoxSetValue(chkMusicNormalizeBalance, MusicSettings.NormalizeBalanceFlag)

            MeActivateIpFlag = False
            Call UpdateControlsBasedUponMixer()
            Call UpdateButtonStatus(True)

            ' ThisFormFtt is set in Me_Load, so this block runs only on the first activation of
            ' each load.
            If ThisFormFtt Then
                ThisFormFtt = False
                TipTimer.StatusChange()
                If MusicSettings.ShowPlayerInTaskbarFlag Then Call TaskbarX.TaskbarShow(Me, MusicSettings.ShowPlayerInTaskbarFlag, 0)
                If MusicLoadedFromDatabaseFlag Then Call MeVolumeInit()
                If MusicLoadedFromDatabaseFlag Then Call MeBalanceInit()
            End If

            ' KeyPreview lets the form's KeyDown and KeyPress handlers see keys before the focused
            ' control does.
            Me.KeyPreview = True

            Call UpdateFromEditDb()

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try

        bIpFlag = False

    End Sub
#End Region

#Region "MeKeyDown"
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.K
                    ' K is consumed only during a BPM calculation. Otherwise it falls through to
                    ' MusicPlayerProcessKeyDown.
                    If BpmCalcInProgressFlag Then
                        eventArgs.Handled = True
                        BpmKeyPressed()
                        Exit Sub
                    End If
                Case System.Windows.Forms.Keys.O
                    ' Ctrl+O and Alt+O are not handled here and are passed on.
                    If eventArgs.Control Or eventArgs.Alt Then Exit Select
                    eventArgs.Handled = True
                    ' Each press steps the height 3, 2, 1, then back to 3.
                    MusicPlayerHeight = MusicPlayerHeight - 1
                    If MusicPlayerHeight < 1 Then MusicPlayerHeight = 3
                    UpdateWindowHeight()
                    Exit Sub
                Case System.Windows.Forms.Keys.Q
                    ' Only Ctrl+Q closes the window. A plain Q falls through like any other key.
                    If eventArgs.Control Then eventArgs.Handled = True : Me.Close() : Exit Sub
            End Select

            ' Every key not consumed above is forwarded here.
            Call MusicPlayerProcessKeyDown(eventArgs, True, False)

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            ' Each case accepts both characters on the same key, so Shift makes no difference. The
            ' hyphen and plus keys act only while the tip timer is active.
            Case 45, 95 'hypen
                If TipTimer.IsActive Then
                    eventArgs.Handled = True
                    TipTimer.MinuteSubtract()
                End If
            Case 43, 61 'plus, equal
                If TipTimer.IsActive Then
                    eventArgs.Handled = True
                    TipTimer.MinuteAdd()
                End If
            ' Tempo keys are always consumed, so they never reach the focused control.
            Case 44, 60 'comma, less-than
                eventArgs.Handled = True
                TempoChangeByDelta(-1)
            Case 46, 62 'period, greater-than
                eventArgs.Handled = True
                TempoChangeByDelta(1)
            Case 27 'escape
                If BpmCalcInProgressFlag Then
                    eventArgs.Handled = True
                    BpmCalcInitialize()
                End If
        End Select

    End Sub
#End Region

#Region "MeLoad"
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The matching MousePop runs after the Try, so the pointer is restored even when loading
        ' fails.
        Call MousePointerX.MousePush(Me, True)

        Dim iLoc As Integer

        Try

            ' MeLoadIpFlag makes Me_Activated ignore activations until the end of loading.
            MeLoadIpFlag = True
            MusicPlayerLoadIpFlag = True

            MusicPlayerState = EnumMusicPlayerState.LOADING

            MusicPlayerType = RegistryReadInt32("MusicPlayerType", 7)

            ' The saved height is limited to 1 to 3, with 3 as the default.
            MusicPlayerHeight = RegistryReadInt32WithRange("MusicPlayerHeightNew", 1, 3, 3)

            iLoc = 9000

            ' While this flag is set, Me_Activated only records that activation is needed.
            FormLoadIpFlag = True

            NeedToMeActivateFlag = False

            ThisFormFtt = True

            DirectShowWasOpenedFlag = False '06/13/2003


            PlayerApi = New clsPlayerApi()
            PlayerWmp = New clsPlayerWindowsMedia()

            TimerWinampFindPlugIn.Stop()

            BlueOrBlackInitAll(Me, 25)

            Me.Text = "CSDS - Music Player"

            PanelPlayerWidth = panelMediaPlayer.Width - 2 * panelPlayer.Left

            MusicUpdateNowPlaying(10, 1)

            chkAutoLoop.Text = TITLE_CHK_AUTOMATIC_LOOP

            Call RtfSetFont(RtfPreview, RtfPreview.Font.Name, 10, False, False)

            ToolbarInitialize()

            MusicSemaphoreNoPeriodic = 0

            PreviousColor = -1

            lblPlayerStatus.Text = ""
            lblTempoWithoutBpm.Text = ""
            lblTempoWithoutBpm.Visible = False

            iLoc = 9300

            InitializeControlArrays()

            With Color.Transparent

                PanelLoad.BackColor = .Transparent
                PanelControls.BackColor = .Transparent
                PanelLoop.BackColor = .Transparent
                PanelMixer.BackColor = .Transparent
                PanelTabPlayer.BackColor = .Transparent
                PanelBpm.BackColor = .Transparent
                PanelMarkers.BackColor = .Transparent
                PanelHelp.BackColor = .Transparent

                PanelSubControlTempo.BackColor = .Transparent
                PanelSubControlPitch.BackColor = .Transparent
                PanelSubControlVolume.BackColor = .Transparent
                PanelSubControlBalance.BackColor = .Transparent
                PanelSubControlHelp.BackColor = .Transparent

                panelMediaPlayer.BackColor = .Transparent
                panelTimer.BackColor = .Transparent
                panelRating.BackColor = .Transparent

                panelSpinLoopStart.BackColor = .Transparent
                panelSpinLoopEnd.BackColor = .Transparent

            End With

            iLoc = 9400

            ' hscrlOverallTempo uses the same -50..50 range that is read from the registry further
            ' down.
            With hscrlPitch
                .Minimum = -120
                .Maximum = 120
            End With

            With hscrlOverallTempo
                .Minimum = -50
                .Maximum = 50
            End With

            With hscrlTempo
                .Minimum = 50
                .Maximum = 150
            End With

            With hscrlBalance
                .Minimum = 0
                .Maximum = 100
            End With

            iLoc = 9500
            Call FormSetIcon(Me, 23)

            Call ButtonSetPicture(cmdTimerSettings, 64, 0)

            Call ButtonSetPicture(cmdPreviewEdit, 8, 0)

            Call ButtonSetPicture(cmdRewind, 47, 1)
            Call ButtonSetPicture(cmdPlay, 48, 0)
            Call ButtonSetPicture(cmdPause, 49, 0)
            Call ButtonSetPicture(cmdDelayBeforePlay, 174, 2)
            Call ButtonSetPicture(cmdFadeOut, 50, 0)
            Call ButtonSetPicture(cmdMusicReset, 51, 0)
            Call ButtonSetPicture(cmdDebug, 246, 0)

            Call ButtonSetPicture(cmdLoadFromDatabase, 40, 0)
            Call ButtonSetPicture(cmdQuickLoad, 41, 0)
            Call ButtonSetPicture(cmdHistoryLoad, 44, 0)
            Call ButtonSetPicture(cmdLoadFromFile, 45, 0)
            Call ButtonSetPicture(cmdMusicQueue, 167, 0)
            Call ButtonSetPicture(cmdTestLoop, 94, 0)

            Call ButtonSetPicture(cmdTempoMin, 113, 0)
            Call ButtonSetPicture(cmdPitchMin, 113, 0)
            Call ButtonSetPicture(cmdVolumeMin, 113, 0)
            Call ButtonSetPicture(cmdBalanceLeft, 113, 0)

            Call ButtonSetPicture(cmdTempoMax, 112, 0)
            Call ButtonSetPicture(cmdPitchMax, 112, 0)
            Call ButtonSetPicture(cmdVolumeMax, 112, 0)
            Call ButtonSetPicture(cmdBalanceRight, 112, 0)
            Call ButtonSetPicture(cmdHelpPacemaker, 232, 4)

            Call ButtonSetPicture(cmdResetLoopValues, 34, 0)
            Call ButtonSetPicture(cmdClearLoop, 32, 0)
            Call ButtonSetPicture(cmdWindowsMixer, 89, 0)

            Call ButtonSetPicture(cmdMarkerNew, 70, 0)
            Call ButtonSetPicture(cmdMarkerEdit, 8, 0)
            Call ButtonSetPicture(cmdMarkerDelete, 56, 0)

            Call ButtonSetPicture(cmdBpmClear, 32, 0)
            Call ButtonSetPicture(cmdHelp, 232, 0)

            iLoc = 9600

            With txtLoopStartTime
                .Mask = "99:99.999"
                .Text = "00:00.000"
            End With

            With txtLoopEndTime
                .Mask = "99:99.999"
                .Text = "00:00.000"
            End With

            lblPlugIn.Text = ""

            iLoc = 9700

            ' UpdateWaveVolumeFromControls relies on balance 0 being the centre of this range.
            ' Ticks: 2000 / 2 puts marks at -1000, 0 and 1000.
            With TrackBarWaveBalance
                .Minimum = -1000
                .Maximum = 1000
                .LargeChange = 100
                .TickFrequency = Convert.ToInt32((.Maximum - .Minimum) / 2)
            End With

            iLoc = 9800

            With TrackBarWaveVolume
                .Minimum = -1000
                .Maximum = 1000
                .LargeChange = 100
                ' 2000 / 6 = 333.33, which rounds to a tick frequency of 333.
                .TickFrequency = Convert.ToInt32((.Maximum - .Minimum) / 6)
            End With

            iLoc = 9900

            Call MeDefaultBalance()

            Call MarkerGridInit()

            iLoc = 10000

            Call MeRegistryRead() 'v3.90        

            iLoc = 10010

            WinampOpenFlag = False
            If WinampDebugFlag Then Call WinampDebug("WinampOpenFlag = False, via frmMusicPlayer.Load")

            MusicToLoadRec = MeRecordReadByUniqueId(MusicDatabase.LastLoadedUniqueId, MusicLoadedFromDatabaseFlag, 72)
            ' A copy of the record is kept before anything loads from it.
            If MusicLoadedFromDatabaseFlag Then SaveMusicToLoadRec = CopyOfMusicRecord(MusicToLoadRec)


            If MusicLoadedFromDatabaseFlag Then MpSound.Pathname = MusicToLoadRec.MusicPathname

            MusicUpdateSoundLabelNumberAndArtist()

            PanelTimerControl.Visible = False
            lblTimer.Visible = False

            iLoc = 10020

            Call MyMixerOpen()

            iLoc = 10025

            Call UpdateControlsBasedUponMixer()

            iLoc = 10030

            iLoc = 10031

            ' The bottom edge is placed 12 pixels above frmMain's bottom, and the window is
            ' centred across the primary screen. The 0, 0 size is ignored because only X and Y are
            ' specified.
            Dim iTop As Integer = frmMain.Top + frmMain.Height - Me.Height - 12
            Me.SetBounds((Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2, iTop, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

            iLoc = 10035

            MpSound.BpmValueStr = ""

            lblDuration.Text = ""
            lblLabelAndNumber.Text = ""
            lblComments.Text = ""
            RtfPreview.Text = ""
            lblRhythmAndPhase.Text = ""
            lblChoreographerAndYear.Text = ""

            lblMusicTitle.Text = ""
            lblPlayerTime.Text = ""
            lblCurrentBpmUnits.Text = ""
            lblCurrentBpmValue.Text = MpSound.BpmValueStr
            lblBpmUnits2.Text = ""
            lblBpmValue2.Text = MpSound.BpmValueStr
            lblTempo.Text = ""
            lblPitch.Text = ""
            lblBpmIp.Text = ""

            GridDataTable.Clear()

            ToolTip1.SetToolTip(cmdDefaultLoop, "Initialize loop from " & 15 & "-seconds after start to " & 15 & "-seconds before end")

            Call RatingFillCombo(comboRating, 0)

            iLoc = 10060
            With TimerFadeOut
                .Stop()
                .Interval = 25
            End With
            With TimerScrollUpdate
                .Stop()
                TsuInterval = TSU_INTERVAL_BIG
                .Interval = TsuInterval
            End With
            Call MeSetAutoLoop(False)
            With TimerLoopReset
                .Stop()
                TrrInterval = TRR_INTERVAL_BIG
                .Interval = TrrInterval
            End With

            Call ClearModifiedFlags()

            iLoc = 10070

            ComboBoxRoutX.ComboBoxAddItem(comboMaxBpmIndex, "16", 16)
            ComboBoxRoutX.ComboBoxAddItem(comboMaxBpmIndex, "24", DEFAULT_MAX_BPM_INDEX)
            ComboBoxRoutX.ComboBoxAddItem(comboMaxBpmIndex, "32", 32)
            ComboBoxRoutX.ComboBoxAddItem(comboMaxBpmIndex, "48", 48)
            ComboBoxRoutX.ComboBoxAddItem(comboMaxBpmIndex, "64", 64)
            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboMaxBpmIndex, MaxBpmIndex.ToString)

            ' Any unknown player type is replaced by DirectShow, so the following Select always
            ' matches one of its four cases.
            Select Case MusicPlayerType
                Case EnumMusicPlayerType.WINAMP_API, EnumMusicPlayerType.VB6_WINDOWS_MEDIA, EnumMusicPlayerType.WINDOWS_API, EnumMusicPlayerType.DIRECTSHOW
                Case Else
                    MusicPlayerType = EnumMusicPlayerType.DIRECTSHOW
            End Select

            iLoc = 10075

            Select Case MusicPlayerType
                Case EnumMusicPlayerType.WINAMP_API
                    optOutputWinamp.Checked = True
                Case EnumMusicPlayerType.WINDOWS_API
                    optOutputWindowsApi.Checked = True
                Case EnumMusicPlayerType.DIRECTSHOW
                    optOutputDirectShow.Checked = True
                Case EnumMusicPlayerType.VB6_WINDOWS_MEDIA
                    optOutputWindowsMedia.Checked = True
                Case Else
                    MsgBox("Unexpected MusicPlayerType = " & MusicPlayerType)
            End Select

            iLoc = 10080

            Call UpdateColorState(False)


            iLoc = 10120

            '---------- SSTab1 -- begin ----------

            SSTab1.SelectedIndex = RegistryX.RegistryReadInt32WithRange(REG_SOUND_TAB, 0, SSTab1.TabPages.Count - 1, 0)

            '---------- SSTab1 -- end ----------

            iLoc = 10130

            UpdateAuxilliaryForms()

            iLoc = 10131

            Call TipTimer.UpdateDisplayedTime()

            iLoc = 10133

            RtfHelpInitialize()

            iLoc = 10134

            Call ButtonSetPicture(cmdCueSheet, 38, 0)
            Call ButtonSetPicture(cmdLyrics, 39, 0)
            Call ButtonSetPicture(cmdSpecialEvents, 163, 0)

            iLoc = 10140

            With SSTab1.TabPages
                For idx As Integer = 0 To .Count - 1
                    .Item(idx).Text = .Item(idx).Text.Trim()
                Next
            End With

            iLoc = 10142

            MeResize()

            ' FormLoadIpFlag is cleared before the deferred activation so MeActivate runs
            ' normally.
            FormLoadIpFlag = False

            If NeedToMeActivateFlag Then
                NeedToMeActivateFlag = False
                iLoc = 10147
                Call MeActivate()
            End If

            iLoc = 10150

            If MusicLoadedFromDatabaseFlag Then Call ClearModifiedFlags()
            Call MeUpdateFlags()

            ThreadRoutX.ThreadPrioritySetAboveNormal()

            iLoc = 10152

            MusicUpdateNowPlaying(9, 1)

            If MusicSettings.ShowSpecialEventsFlag Then MusicSpecialEventsShow()

            Call UpdateLoopAll()

            MusicPlayerLoadedFlag = True
            MusicPlayerLoadIpFlag = False

            iLoc = 10097

            If MusicLoadedFromDatabaseFlag Then Call UpdateNonEssentials(2)

            iLoc = 10148

            ' Each registry unit is half a percent. Example: -7 is shown as "-3.5 %".
            Dim iRegistryOverallTempo As Short = RegistryX.RegistryReadInt16WithRange(REG_MUSIC_OVERALL_TEMPO, -50, 50, 0)
            Dim iResponse As Integer
            Dim sRegistryOverallTempo As String

            If iRegistryOverallTempo <> 0 Then

                ' The sign is dropped here and added back below. Zero never reaches this code.
                sRegistryOverallTempo = Format(System.Math.Abs(iRegistryOverallTempo) * 0.5, "#0.0") & " %"

                Select Case iRegistryOverallTempo
                    Case Is > 0
                        sRegistryOverallTempo = "+" & sRegistryOverallTempo
                    Case Is < 0
                        sRegistryOverallTempo = "-" & sRegistryOverallTempo
                End Select

                Dim sText As String = "Overall tempo adjustment is " & sRegistryOverallTempo
                Dim iButtons As Integer = 2
                ' Index 0 of each array is unused; the buttons are numbers 1 and 2.
                Dim sButtonStrings(2) As String
                Dim iButtonIcons(2) As Integer
                Dim sHotKeys(2) As String
                iResponse = 1
                sButtonStrings(1) = "Keep this Setting"
                iButtonIcons(1) = 126
                sHotKeys(1) = "F1"
                sButtonStrings(2) = "Clear Tempo Adjustment"
                iButtonIcons(2) = 127
                sHotKeys(2) = "F2"

                ButtonBoxWithImagesAndHotKeys(Me.ParentForm, MasterImageList, 22, "Music Player - Overall Tempo Adjustment", sText, iButtons, sButtonStrings, iButtonIcons, sHotKeys, iResponse, 1872, 0)

                ' Only a response of 1 keeps the saved value. Any other response clears it to
                ' zero.
                If iResponse <> 1 Then iRegistryOverallTempo = 0

            End If

            iLoc = 10149

            ' The overall tempo is applied even when it is zero, so the control always matches the
            ' value in use.
            Call MusicSetOverallTempo(iRegistryOverallTempo)

            iLoc = 10150

            If MusicLoadedFromDatabaseFlag Then Call ClearModifiedFlags()

            Call CheckBoxRoutX.CheckBoxSetValue(chkAutoLoop, RegistryReadBoolean(REG_MUSIC_AUTOLOOP_FLAG, False))

            ' Saved form properties are restored first. UpdateWindowHeight then sets the height
            ' from MusicPlayerHeight, so the restored height does not stay in effect.
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 8)

            UpdateWindowHeight()

            Me.Invalidate()

            ' The song is loaded last, after layout, tempo and auto-loop are in place.
            If MusicLoadedFromDatabaseFlag Then MusicLoadFromMusicRec(MusicToLoadRec, 0)

            MeLoadIpFlag = False

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "Location = " & iLoc)

        End Try

        Call MousePointerX.MousePop(Me)

    End Sub
#End Region

End Class
