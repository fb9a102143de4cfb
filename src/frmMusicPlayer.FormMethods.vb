Option Strict Off
Option Explicit On

Partial Friend Class frmMusicPlayer
	Inherits System.Windows.Forms.Form
	
	#Region "Music File Current Properties and Move Control"
	
	Private Sub UpdateToolbar()
		'Set up toolbar -- according to state of music player
		
		'04/27/10 CSDS 4.4
		'MODIFICATIONS TO ALLOW OPERATION WITHOUT A SQL DATABSE
		' OR WITHOUT A MUSIC DATABASE
		
		Dim ARE_CUESHEETS_AVAILABLE As Boolean = False
		Dim ARE_LYRICS_AVAILABLE As Boolean = False
		Dim OKBUTT As Boolean
		
		Try
			With MusicX.MpSound
				If ((.FileLoadedFlag) AndAlso (.CueSheetPathname.Length > 0) AndAlso (.CueSheetPathname <> "<none>")) Then ARE_CUESHEETS_AVAILABLE = True
				If ((.FileLoadedFlag) AndAlso (.LyricsPathname.Length > 0) AndAlso (.LyricsPathname <> "<none>")) Then ARE_LYRICS_AVAILABLE = True
			End With
			
			cmdCueSheet.Enabled = ARE_CUESHEETS_AVAILABLE
			cmdLyrics.Enabled = ARE_LYRICS_AVAILABLE
			
			'IF THERE IS NO MUSIC DATABASE, DISABLE ALL BUTTONS TO LOAD OR SAVE ENTRIES
			OKBUTT = Not CSDS1.MusicEditDatabaseIsActiveFlag
			cmdLoadFromFile.Enabled = OKBUTT
			cmdLoadFromDatabase.Enabled = OKBUTT
			
			' While the toolbar has no items, only the form buttons above are updated.
			If (Toolbar1.Items.Count > 0) Then
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TRR_INTERVAL_SMALL), ARE_CUESHEETS_AVAILABLE)
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(11), ARE_LYRICS_AVAILABLE)
				
				'IF THERE IS NO MUSIC DATABASE, DISABLE ALL BUTTONS TO LOAD OR SAVE ENTRIES
				OKBUTT = MusicLoadedFromDatabaseFlag And MusicX.MusicFileIsLoaded(0)
				' These need music that came from the database and a loaded file.
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(6), OKBUTT)
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(8), OKBUTT)
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(9), OKBUTT)
				
				OKBUTT = MusicLoadedFromDatabaseFlag And MusicX.MusicFileIsLoaded(0)
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(7), OKBUTT)
				
				OKBUTT = Not CSDS1.MusicEditDatabaseIsActiveFlag
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(5), OKBUTT)
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(2), OKBUTT)
				
				OKBUTT = (Not CSDS1.MusicEditDatabaseIsActiveFlag) And (Not SeqViewLoadedFlag)
				' TB(0) is also off while SeqViewLoadedFlag is set.
				ToolbarRoutX.TbButtonEnable(Toolbar1, TB(0), OKBUTT)
			End If
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub ResetFadeOut()
		Try
			TimerFadeOut.Stop()
			FadeIpFlag = False
			FadeOutVolume = SoundVolumePercent
			' The step is taken from the current volume, so a fade takes the same number of ticks
			' at any volume.
			FadeOutOnePercent = FadeOutVolume * 0.01
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	#End Region
	
	#Region "Form Methods"
	
	Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		
		'04/18/11 CSDSPocket 5.0
		
		Dim Cancel As Boolean
		
		Try
			
			' Each early exit below cancels the close and clears this flag again, so it stays True
			' only when the form really closes.
			FormClosingIpFlag = True
			
			TimerWinampFindPlugIn.Stop()
			
			'MUST CLOSE MUSIC PLAYER DATABASE
			If (CSDS1.MusicEditDatabaseIsActiveFlag) Then
				' While the music edit database is active, the window is never closed. It is only
				' sent behind other windows.
				Me.SendToBack()
				eventArgs.Cancel = True
				FormClosingIpFlag = False
				Exit Sub
			End If
			
			'UPDATE THE CURRENT ENTRY IF IT IS MODIFIED
			UpdateModifiedParameters(Cancel)
			If (Cancel) Then
				eventArgs.Cancel = True
				FormClosingIpFlag = False
				Exit Sub
			End If
			
			'IF SONG IS PLAYING, ASK THE USER IF HE REALLY WISHES TO RELEASE THE LOADED SONG
			If (MusicIsPlaying()) Then
				Dim ANS As MsgBoxResult
				Const BYE As String = "Stop music and close music player?"
				' DefaultButton2 makes No the default. Any answer other than Yes, including
				' dismissing the box, keeps the player open.
				ANS = MyMsgBox2(BYE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, CSDS_MUSIC_PLAYER__TITLE, MMB2.MUSIC, 2, 0, 0, "", "", "")
				If (ANS <> MsgBoxResult.Yes) Then
					eventArgs.Cancel = True
					FormClosingIpFlag = False
					Exit Sub
				End If
			End If
			
			' Tempo and auto-loop are written only once every check has let the close go ahead.
			With MusicX.MpSound
				RegistryWriteInt16(REG_MUSIC_OVERALL_TEMPO, .OverallTempo)
				RegistryWriteBoolean(REG_MUSIC_AUTOLOOP_FLAG, .AutoLoopOnFlag)
			End With
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub MeResize()
		
		Dim L As Integer
		Dim W As Integer
		Dim X As Integer
		
		Try
			
			'MOVE THE TOOLBAR
			ToolbarMove(Toolbar1, 4, 0, -1)
			
			'MOVE PANEL TIMER TO UPPER RIGHT CORNER OF PANEL MEDIA PLAYER
			panelTimer.Left = panelMediaPlayer.Left + panelMediaPlayer.Width - panelTimer.Width
			
			
			'RESIZE AND CENTER ITEMS ON HORIZONTAL BAR
			'                                       |<--- PanelPlayerWidth --->|
			'Toolbar2  Title text:
			'Track bar
			'Comments text:  <------------------------------------------------------------------------------------------------------------------->
			'time start <-> time elapsed  <-------------------------------------------------------------------------------------------------------->
			'Control buttons <-------------------------------------------------------------------------------------------------------------------->
			
			'CALCULATE WIDTH OF ITEMS
			X = lblMusicTitle.Left
			' Keeps the same margin on both sides. For example, a panel 500 wide with X = 20 gives
			' W = 460.
			W = panelMediaPlayer.Width - 2 * X
			
			'MOVE AND SET WIDTH OF MUSIC TITLE
			lblMusicTitle.Width = W
			' These labels sit 6 pixels left of the title.
			LabelMove(lblLabelAndNumber, X - 6, lblLabelAndNumber.Top, W)
			
			'MOVE COMMENTS
			LabelMove(lblComments, X - 6, lblComments.Top, W)
			
			'RESIZE PANELS ON FORM
			panelPlayer.Width = PanelPlayerWidth
			panelPlayerStatus.Width = PanelPlayerWidth
			
			'JUSTIFY LABEL ABOVE THE PLAY BAR TO THE RIGHT
			lblPlayerTime.Left = panelPlayerStatus.Width - lblPlayerTime.Width - TRR_INTERVAL_SMALL
			
			'MOVE RIGHT EDGE OF THE DURATION LABEL
			lblDuration.Left = panelPlayer.Left + panelPlayerStatus.Left + panelPlayerStatus.Width - lblDuration.Width - 8 + 1
			
			With panelShowMarkers
				' Keeps equal margins on the left and the right.
				.Width = PanelPlayerWidth - 2 * .Left
			End With
			
			'CENTER THE PLAYLIST STATUS WINDOW
			X = (PanelPlayerWidth - lblPlaylistActive.Width) \ 2
			lblPlaylistActive.Left = X
			
			'POSITION THE TRACKBAR TO BE UNDERNEATH THE LABEL
			W = PanelPlayerWidth + 16
			' The trackbar is 16 pixels wider than the panel and starts at -8, so it overhangs 8
			' pixels on each side. The height argument is ignored because BoundsSpecified leaves
			' it out.
			TrackBarTrackPos.SetBounds(-16 \ 2, -1, W, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y Or Windows.Forms.BoundsSpecified.Width)
			
			'CENTER TOOLBAR2 JUST BELOW THE OVERALL TEMPO CONTROL UNDERNEATH THE PANEL PLAYER
			X = panelPlayer.Left + (PanelPlayerWidth - Toolbar2.Width) \ 2
			L = panelPlayer.Top + panelShowMarkers.Top + panelShowMarkers.Height
			' Without delay-and-play, Toolbar2 is shifted 12 pixels right of center.
			If (CSDS1.MusicSettings.DelayAndPlayFlag = False) Then X = X + 12
			ToolbarMove(Toolbar2, X, L, -1)
			
			'CENTER THE STOP, PLAY, AND PAUSE BUTTONS BELOW THE LOOP START TEXTBOX
			Dim NSWP As Integer     'NUMBER OF SPACEWIDTHS IN PLAY WINDOW
			Dim BW As Integer                       'BUTTON WIDTH
			
			ScaleSingingCallIndicators()
			
			'UPDATE PAINTING OF ALL PITCH / TEMPO / BALANCE PANELS
			PanelSubControlTempo.Invalidate()
			PanelSubControlPitch.Invalidate()
			PanelSubControlBalance.Invalidate()
			
			'UPDATE OVERALL TEMPO LABEL PAINTING
			GroupBoxOverallTempo.Invalidate()
			
			'UPDATE DELAY BUTTON BETWEEN DELAY AND START TIME
			UpdateNSecDelayButton()
			
			'COMPUTE WIDTH AND LOCATION OF CMDSTOP, CMDPLAY, AND CMDPAUSE BUTTONS
			If (CSDS1.MusicSettings.DelayAndPlayFlag) Then
				' With delay-and-play, six buttons span the media panel with 8 pixel margins.
				' Otherwise five buttons line up with the player status panel.
				NSWP = 6
				X = 8
				W = panelMediaPlayer.Width - 2 * X
			Else
				NSWP = 5
				X = panelPlayer.Left + panelPlayerStatus.Left
				W = panelPlayerStatus.Width
			End If
			L = cmdRewind.Top
			
			' Slot width is the area minus the 8 pixel gaps between the buttons. For example, W =
			' 600 with six slots gives (600 - 40) / 6 = 93.33, which becomes 93, so the row takes
			' 6*93 + 5*8 = 598 pixels.
			BW = Convert.ToInt32((W - ((NSWP - 1) * 8)) / NSWP)
			
			ButtonMove(cmdRewind, X, L, BW)
			X = X + BW + 8
			' cmdDelayBeforePlay is placed only in the six-slot layout. In the five-slot layout it
			' keeps its old position.
			If (NSWP = 6) Then
				ButtonMove(cmdDelayBeforePlay, X, L, BW)
				X = X + BW + 8
			End If
			
			ButtonMove(cmdPlay, X, L, BW)
			X = X + BW + 8
			
			ButtonMove(cmdPause, X, L, BW)
			X = X + BW + 8
			
			ButtonMove(cmdFadeOut, X, L, BW)
			X = X + BW + 8
			
			ButtonMove(cmdMusicReset, X, L, BW)
			
			'RESIZE AND CENTER THE LOOP START AND LOOP END SCROLLBARS
			Dim WLOOP As Integer
			WLOOP = 34
			'LOOP START
			With UdLoopStart0
				.Width = WLOOP
			End With
			With UdLoopStart1
				' Only the first field is followed by an 8 pixel gap. The other fields touch.
				.Left = UdLoopStart0.Left + UdLoopStart0.Width + 8
				.Width = WLOOP
			End With
			With UdLoopStart2
				.Left = UdLoopStart1.Left + UdLoopStart1.Width
				.Width = WLOOP
			End With
			
			With UdLoopStart3
				.Left = UdLoopStart2.Left + UdLoopStart2.Width
				.Width = WLOOP
			End With
			
			'LOOP END
			With UdLoopEnd0
				.Width = WLOOP
			End With
			
			With UdLoopEnd1
				.Left = UdLoopEnd0.Left + UdLoopEnd0.Width + 8
				.Width = WLOOP
			End With
			
			With UdLoopEnd2
				.Left = UdLoopEnd1.Left + UdLoopEnd1.Width
				.Width = WLOOP
			End With
			
			With UdLoopEnd3
				.Left = UdLoopEnd2.Left + UdLoopEnd2.Width
				.Width = WLOOP
			End With
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		'IF AN ESCAPE OCCURS WHEN WE ARE IN THE LOOK EVENTS, WE GET AN ERROR MESSAGE
		Try
			
			UnloadIpFlag = True
			
			'WRITE REGISTRY FOR MUSIC PLAYER
			MeRegistryWrite()
			
			RegistryWriteBoolean("MusicMaxVolumeFlag", CSDS1.MusicSettings.MaxVolumeFlag)
			RegistryWriteBoolean("MusicNormalizeBalanceFlag", CSDS1.MusicSettings.NormalizeBalanceFlag)
			
			RegistryWriteBoolean("StartTipTimerUponPlayFlag", CSDS1.StartTipTimerUponPlayFlag)
			
			' The last loaded id is updated only for music that came from the database.
			If (MusicLoadedFromDatabaseFlag) Then Csds2X.MusicDatabase.LastLoadedUniqueId = CSDS1.MusicToLoadRec.UniqueId
			
			RegistryWriteBoolean(REG_WAS_PATTER_FLAG, MusicX.MpSound.PatterFlag)
			RegistryWriteBoolean(REG_WAS_SINGER_FLAG, MusicX.MpSound.SingerFlag)
			RegistryWriteInt32("MusicPlayerType", MusicPlayerType)
			
			'CANCEL ALL TIMERS
			TimerAfterPlay.Stop()
			' Timers are stopped before the players are terminated below.
			TimerLoopResetStop()
			TimerScrollUpdate.Stop()
			TimerFadeOut.Stop()
			
			CSDS1.MusicPlayerState = CSDS1.EnumMusicPlayerState.NOT_LOADED
			
			'TELL PLAYLIST TO UP MUSIC PLAYER FILE DISPLAY NOW THAT THIS IS CLOSING
			MusicUpdateNowPlaying(13, 1)
			
			'CLOSE MIXER
			MyMixerClose()
			
			'MUTE ON CLOSE WHEN THE USER CHOSE IT (PREFERENCES: "ON CLOSE MUSIC PLAYER - SET MUTE ON")
			If (CSDS1.MusicSettings.MuteOnFlag) Then MyMixerMute(True)
			
			MusicPlayerLoadedFlag = False
			
			'CLOSE AND UN-INITIALIZE THE WINAMP INTERFACE VARIABLES
			Winamp_Close()
			
			' Each player is terminated and then released. The null check lets this run when that
			' engine was never created.
			If (Not (PlayerApi Is Nothing)) Then
				PlayerApi.Terminate()
				'UPGRADE_NOTE: Object PlayerApi may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				PlayerApi = Nothing
			End If
			
			If (Not (PlayerWmp Is Nothing)) Then
				PlayerWmp.Terminate()
				'UPGRADE_NOTE: Object PlayerWmp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				PlayerWmp = Nothing
			End If
			
			'CLOSE DIRECTSHOW OBJECTS
			If (DirectShowWasOpenedFlag) Then DirectShow_Close()
			
			'UPDATE AUXILLIARY FORMS (THEY MAY BE INVISIBLE BUT STILL STUCK IN BACKGROUND
			UpdateAuxilliaryForms()
			
			'CHANGE RUNNING THREAD TO NORMAL PRIORITY
			ThreadPrioritySetNormal()
			
			With MusicX.MpSound
				' This must stay after MeRegistryWrite, which saved the current UniqueId. Clearing
				' it first would store 0 as the last played id.
				.UniqueId = 0
			End With
			
			'UPDATE DANCE VIEW LYRICS AND CUESHEET WINDOWS
			DanceViewUpdateLyricsAndCueSheet()
			
			'UPDATE THE LOCATION OF THE MUSIC PLAYER FORM FOR THE NEXT TIME WE OPEN IT
			FormPropertiesSaveNew(Me, Me.Name)
			
			MusicPlayerLoadIpFlag = False
			
			MusicX.MusicUpdateNowPlaying(12, 1)
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub MeRegistryRead()
		
		Try
			
			'READ REGISTRY FOR MUSIC PLAYER
			SoundRate = RegistryReadSingle(REG_SOUND_RATE, 1.0!)
			' A stored rate of zero or less is replaced with 1.0.
			If (SoundRate <= 0.0#) Then SoundRate = 1.0#
			SoundBalance = RegistryReadInt32WithRange(REG_SOUND_BALANCE, 0, 100, TSU_INTERVAL_SMALL)
			' Pitch is limited to -120..120, with 0 as the default.
			SoundPitch = RegistryReadInt32WithRange(REG_SOUND_PITCH, -120, 120, 0)
			SoundVolumePercent = RegistryReadInt32(REG_SOUND_VOLUME, TSU_INTERVAL_SMALL)
			MusicX.MpSound.Pathname = RegistryReadString(REG_SOUND_PATHNAME, "")
			MusicX.MpSound.UniqueId = RegistryReadInt32(REG_SOUND_UNIQUE_ID, 0)
			MaxBpmIndex = RegistryReadInt32WithRange(REG_MAX_BPM_INDEX, 8, BPM_INDEX_MAX, DEFAULT_MAX_BPM_INDEX)
			' Height is limited to 1..3, with 3 as the default.
			MusicPlayerHeight = RegistryReadInt32WithRange("MusicPlayerHeightNew", 1, 3, 3)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub MeRegistryWrite()
		
		'SAVE MUSIC PLAYER REGISTRY ENTRIES
		'CONFIGURE SOUND CHANNEL OUTPUT
		
		Try
			RegistryWriteSingle(REG_SOUND_RATE, SoundRate)
			RegistryWriteInt32(REG_SOUND_BALANCE, SoundBalance)
			RegistryWriteInt32(REG_SOUND_PITCH, SoundPitch)
			RegistryWriteInt32(REG_SOUND_VOLUME, SoundVolumePercent)
			RegistryWriteString(REG_SOUND_PATHNAME, MusicX.MpSound.Pathname)
			RegistryWriteInt32(REG_SOUND_UNIQUE_ID, MusicX.MpSound.UniqueId)
			RegistryWriteInt32(REG_SOUND_TAB, SSTab1.SelectedIndex)
			RegistryWriteInt32(REG_MAX_BPM_INDEX, MaxBpmIndex)
			RegistryWriteInt32("MusicPlayerHeightNew", MusicPlayerHeight)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeSetBalance(ByVal NewBalance As Integer)
		
		'THIS ROUTINE SETS THE BALANCE FROM  0 TO 100%
		
		Static qn As Boolean = False
		' Static guard against re-entry. Setting hscrlBalance.Value below can raise the
		' scrollbar's own change event, and any nested call made while a call is running is
		' dropped.
		If (qn) Then Exit Sub
		qn = True
		
		' While this count is above zero, TempoChangeByDelta and TimerFadeOut_Tick exit at once,
		' so no tempo step or fade step runs while the balance is being applied.
		CSDS1.MusicSemaphoreNoPeriodic += 1
		
		Try
			
			'1)  GET THE NEW BALANCE
			SoundBalance = NewBalance
			' An out-of-range balance falls back to the same default used when reading the
			' registry.
			If ((SoundBalance < 0) Or (SoundBalance > 100)) Then SoundBalance = TSU_INTERVAL_SMALL
			
			'2)  SEND IT TO THE DEVICE
			If (FormLoadIpFlag = False) Then
				' During form load only the stored value and the display are updated. A player
				' type not listed here receives nothing.
				Select Case MusicPlayerType
					Case EnumMusicOutputModule.WINAMP
						Winamp_SetBalance(SoundBalance)
					Case EnumMusicOutputModule.WINDOWS_APLUGIN
						PlayerApi.Balance = SoundBalance
					Case EnumMusicOutputModule.WINDOWS_MEDIA
						PlayerWmp.Balance = SoundBalance
					Case EnumMusicOutputModule.DIRECTSHOW
						DirectShow_Balance(SoundBalance)
				End Select
			End If
			
			'3)  UPDATE DISPLAY
			If (hscrlBalance.Value <> SoundBalance) Then hscrlBalance.Value = RangeLimitInt32(SoundBalance, 0, 100)
			With lblBalance
				.Text = BalanceToStr(SoundBalance)
				.Refresh()
			End With
			
			'4) SET MODIFIED FLAG
			If ((Not FormLoadIpFlag) AndAlso (Not UpdatePlayerTypeIpFlag) AndAlso (Not MusicLoad2IpFlag) AndAlso (Not LoadFromMusicRecIpFlag)) Then
				' Only user changes mark the entry as modified. Loads and engine switches do not.
				ModifiedBalanceFlag = True
				UpdateModified()
			End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
		' The counter and the guard are released after the Try, so a caught exception cannot leave
		' them set. The edit window is updated even when sending to the device failed.
		CSDS1.MusicSemaphoreNoPeriodic -= 1
		qn = False
		
		'5)  UPDATE THE EDIT WINDOW IF IT IS DISPLAYING BALANCE INFORMATION
		UpdateEditWindow("BalancePreset", BalanceToStr(SoundBalance), 3)
		
	End Sub
	
	Private Sub imageNotMute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imageNotMute.Click
		CheckBoxSetValue(chkMixerMute, True)
	End Sub
	
	Private Sub imageMute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imageMute.Click
		CheckBoxSetValue(chkMixerMute, False)
	End Sub
	
	Private Sub ImageOptOutputDirectShow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImageOptOutputDirectShow.Click
		RadioButtonSetValue(optOutputDirectShow, True)
	End Sub
	
	Private Sub ImageOptOutputWinamp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImageOptOutputWinamp.Click
		RadioButtonSetValue(optOutputWinamp, True)
	End Sub
	
	Private Sub ImageOptOutputWindowsAPLUGIN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImageOptOutputWindowsApi.Click
		RadioButtonSetValue(optOutputWindowsApi, True)
	End Sub
	
	Private Sub ImageOptOutputWindowsMedia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImageOptOutputWindowsMedia.Click
		RadioButtonSetValue(optOutputWindowsMedia, True)
	End Sub
	
	Private Sub lblComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblComments.MouseUp
		If (eventArgs.Button = MouseButtons.Left) Then
			MeEditComments()
		End If
	End Sub
	
	Private Sub lblOptOutputDirectShow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblOptOutputDirectShow.Click
		RadioButtonSetValue(optOutputDirectShow, True)
	End Sub
	
	Private Sub lblOptOutputWinamp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblOptOutputWinamp.Click
		RadioButtonSetValue(optOutputWinamp, True)
	End Sub
	
	Private Sub lblOptOutputWindowsAPLUGIN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblOptOutputWindowsApi.Click
		RadioButtonSetValue(optOutputWindowsApi, True)
	End Sub
	
	Private Sub lblOptOutputWindowsMedia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblOptOutputWindowsMedia.Click
		RadioButtonSetValue(optOutputWindowsMedia, True)
	End Sub
	
	Private Sub MarkerItemClick()
		
		Dim OKBUTT As Boolean
		
		Try
			OKBUTT = Not XtraGridNothingIsSelected(GridMarkers)
			cmdMarkerEdit.Enabled = OKBUTT
			cmdMarkerDelete.Enabled = OKBUTT
			cmdMarkerClearAll.Enabled = OKBUTT
			
			' Edit, delete and clear need only a selection. Play and jump also need a loaded file.
			OKBUTT = OKBUTT And MusicX.MusicFileIsLoaded(0)
			cmdMarkerPlayFrom.Enabled = OKBUTT
			cmdMarkerDelayAndPlay.Enabled = OKBUTT
			cmdMarkerJumpTo.Enabled = OKBUTT
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub optOutputDirectShow_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOutputDirectShow.CheckedChanged
		If (RadioButtonIsChecked(optOutputDirectShow)) Then
			MusicPlayerType = EnumMusicOutputModule.DIRECTSHOW
			UpdatePlayerType()
		End If
	End Sub
	
	Private Sub optOutputWindowsAPLUGIN_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOutputWindowsApi.CheckedChanged
		If (RadioButtonIsChecked(optOutputWindowsApi)) Then
			MusicPlayerType = EnumMusicOutputModule.WINDOWS_APLUGIN
			UpdatePlayerType()
		End If
	End Sub
	
	Private Sub optOutputWinamp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOutputWinamp.CheckedChanged
		If (RadioButtonIsChecked(optOutputWinamp)) Then
			MusicPlayerType = EnumMusicOutputModule.WINAMP
			UpdatePlayerType()
		End If
	End Sub
	
	Private Sub optOutputWindowsMedia_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOutputWindowsMedia.CheckedChanged
		If (RadioButtonIsChecked(optOutputWindowsMedia)) Then
			MusicPlayerType = EnumMusicOutputModule.WINDOWS_MEDIA
			UpdatePlayerType()
		End If
	End Sub
	#End Region
	
	#Region "Music Inquiry Read Music Files"
	
	Private Sub MeTempoChangedByUser()
		
		Try
			
			ModifiedTempoFlag = True
			UpdateModified()
			
			If (CSDS1.MusicToLoadRec.Bpm <= 0) Then
				With lblBpmValue2
					.BackColor = System.Drawing.SystemColors.Control
					.ForeColor = System.Drawing.SystemColors.ControlText
				End With
				With lblBpmUnits2
					.BackColor = System.Drawing.SystemColors.Control
					.ForeColor = System.Drawing.SystemColors.ControlText
				End With
			End If
			
			CSDS1.MusicToLoadRec.DeltaTempo = hscrlTempo.Value
			UpdateEditWindow("Tempo", DeltaTempoToStr(hscrlTempo.Value), 1)
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub cmdLoadFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadFromFile.Click
		MusicLoadFromFile()
	End Sub
	#End Region
	
	Private Sub cmdJumpToLoopStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJumpToLoopStart.Click
		LoopJumpToStart()
	End Sub
	Private Sub ShiftLoopRoutine(ByVal Direction As Short)
		'MOVE LOOP START AND LOOP END BY 0.2 SECONDS
		
		Try
			Dim DELTA As Single
			' Zero or a negative direction moves both points back. For example, a start of 10.0
			' and an end of 20.0 become 9.8 and 19.8.
			If Direction <= 0 Then
				DELTA = -0.2!
			Else 
				DELTA = 0.2!
			End If
			Dim L As Single
			L = MusicX.StrToTimeInSec(txtLoopStartTime.Text) + DELTA
			' Both new points must stay inside the track by TIME_EPSILON. If either would leave
			' it, neither point moves, so the loop length never changes.
			If (L <= TIME_EPSILON Or L >= TrackDurationSec - TIME_EPSILON) Then Exit Sub
			Dim R As Single
			R = MusicX.StrToTimeInSec(txtLoopEndTime.Text) + DELTA
			If (R <= TIME_EPSILON Or R >= TrackDurationSec - TIME_EPSILON) Then Exit Sub
			
			'MAKE SURE THAT LOOP START IS BEFORE LOOP END
			If (L >= R) Then Exit Sub
			
			'UPDATE LOOP START AND LOOP END PARAMETERS
			SoundLoopStartTimeSec = L
			SoundLoopEndTimeSec = R
			UpdateLoopAll()
			UpdateLoopText(27)
			
			ModifiedLoopFlag = True
			UpdateModified()
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Public Sub TempoChangeByDelta(ByVal TempoDelta As Short)
		
		'THIS ROUTINE CHANGES THE TEMPO BY AMOUNT TEMPODELTA
		
		If (CSDS1.MusicSemaphoreNoPeriodic) Then Exit Sub
		' Static guard so a nested call made while a tempo change runs is dropped.
		Static qo As Boolean = False
		If (qo) Then Exit Sub
		qo = True
		
		Try
			Dim NewTempo As Short
			NewTempo = hscrlTempo.Value + TempoDelta
			' A tempo outside TSU_INTERVAL_SMALL..150 is ignored rather than clamped.
			If ((NewTempo >= TSU_INTERVAL_SMALL) And (NewTempo <= 150)) Then
				MeSetTempo(NewTempo)
				MeTempoChangedByUser()
			End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		qo = False
	End Sub
	
	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
		TabClick()
		' Selecting the tab at index 6 moves focus to the marker grid.
		If (SSTab1.SelectedIndex = 6) Then SetFocusTo(GridMarkers)
	End Sub
	
	Private Sub TimerFadeOut_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerFadeOut.Tick
		
		'LOWERS THE VOLUME STEP BY STEP; WHEN SILENT, STOPS AND REWINDS THE MUSIC
		
		'04/18/11 CSDSPocket 5.0
		If (CSDS1.MusicSemaphoreNoPeriodic) Then Exit Sub
		' No fade step is taken while the output engine is being changed.
		If (UpdatePlayerTypeIpFlag) Then Exit Sub
		Static qp As Boolean = False
		If (qp) Then Exit Sub
		qp = True
		
		Try
			' Each tick lowers the volume by one percent of the volume at the start of the fade,
			' so a fade always takes about 100 ticks. For example, volume 80 gives steps of 0.8.
			FadeOutVolume = FadeOutVolume - FadeOutOnePercent
			Select Case MusicPlayerType
				Case EnumMusicOutputModule.WINAMP
					Winamp_SetVolumePercent(CInt(FadeOutVolume))
				Case EnumMusicOutputModule.WINDOWS_APLUGIN
					PlayerApi.VolumePercent = CInt(FadeOutVolume)
				Case EnumMusicOutputModule.WINDOWS_MEDIA
					PlayerWmp.VolumePercent = CInt(FadeOutVolume)
				Case EnumMusicOutputModule.DIRECTSHOW
					DirectShow_VolumePercent(CInt(FadeOutVolume))
			End Select
			
			' Once the volume reaches zero, the timer stops before the stop and rewind.
			' FadeOutVolume is then restored, so the next fade starts from the set volume.
			If (FadeOutVolume <= 0) Then
				TimerFadeOut.Stop()
				ControlStopAndRewind()
				FadeOutVolume = SoundVolumePercent
			End If
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		qp = False
	End Sub
	
	'WHEN A USER CLICKS ON THE POSITION START (CMDLOOPSTART), DISPLAY THE CURRENT TIME IN THE START
	'BOX.  IF A USER CLICKS ON THE TIME ELAPSED DISPLAY, MOVE THE TIME ELAPSED BOX OVER TO THAT
	'POINT IN TIME IN THE PLAY BACK MUSIC
	Private Sub MusicShowPosition(ByVal Action As MSP)
		
		Dim CurPositionSec As Single
		
		Try
			
			'COMPUTE CURRENT POSITION
			CurPositionSec = GetPositionSec()
			
			'ABORT IF NO MUSIC SELECTED
			If (Not (MusicX.MusicFileIsLoaded(1))) Then Exit Sub
			
			' A ReturnValue other than 1 or 2 leaves Action unchanged, so no loop point is set.
			' The loop update and focus below still run.
			If (Action = MSP.DISPLAY_FORM) Then
				Using frmPos As New frmMusicPosition
				With frmPos
					.CurPositionSec = CurPositionSec
					.ShowDialog(Me)
					Select Case .ReturnValue
						Case 1
							Action = MSP.POSITION_START
						Case 2
							Action = MSP.POSITION_END
					End Select
				End With
				End Using
			End If
			
			Select Case Action
				Case MSP.POSITION_START
					SoundLoopStartTimeSec = CurPositionSec
					UpdateLoopText(3)
					ModifiedLoopFlag = True
					UpdateModified()
				Case MSP.POSITION_END
					SoundLoopEndTimeSec = CurPositionSec
					UpdateLoopText(DEFAULT_MAX_BPM_INDEX)
					ModifiedLoopFlag = True
					UpdateModified()
			End Select
			
			UpdateLoopAll()
			
			MeSetFocus()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub TimerWinampFindPlugIn_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerWinampFindPlugIn.Tick
		
		'SEARCH BACKWARDS FROM WINAMP PROG MGR ID ($039F) FOR ITS NEXT PLUGIN
		'AND FIND THE FIRST GEN_ WINDOWS PLUGIN
		'CONTINUE FOR UP TO 20 SEARCHES.  IF IT IS NOT FOUND, ABORT THE SEARCH
		
		If (Not WinampOpenFlag) Then Exit Sub
		' Static guard against a tick arriving while the previous tick is still searching.
		Static qq As Boolean = False
		If (qq) Then Exit Sub
		qq = True
		
		Try
			' The countdown limits the search. The timer also stops once a plugin is found, if one
			' was already chosen, or when Winamp is not the engine.
			FindWinampPlugInCount = FindWinampPlugInCount - 1
			Dim STOPFLAG As Boolean
			STOPFLAG = (FindWinampPlugInCount <= 0)
			
			If (MusicPlayerType = EnumMusicOutputModule.WINAMP) Then
				If (PluginToUse = EnumPlugIn.None) Then
					WinampFindPlugins()
					If (PluginToUse <> EnumPlugIn.None) Then
						STOPFLAG = True
						UpdateSubControls()
					End If
				Else 
					'A WINAMP PLUGIN WAS SELECTED AT STARTUP
					'SKIP TIMER PLUGIN LOOKUP AND RETURN
					STOPFLAG = True
				End If
			Else 
				STOPFLAG = True
			End If
			
			If (STOPFLAG) Then TimerWinampFindPlugIn.Stop()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		qq = False
	End Sub
	
End Class
