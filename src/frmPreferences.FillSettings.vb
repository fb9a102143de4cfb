Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmPreferences
	Inherits System.Windows.Forms.Form
	' General preference information.  It goes into tabbed
	' pages.

#Region "Windows Form Designer generated code "
#End Region 

	''' <summary>
	''' Lets the caller pick one song from the music database for a timer. Index 0 is the tip timer
	''' and 1 the break timer, matching the order filled in Me_Activated. Any other index leaves
	''' both records unchanged but still refreshes the display.
	''' </summary>
	Private Sub MeTimerBrowse(ByVal Index As Integer)
		' Allow user to select an item from the music database.

		Dim StopUniqueId As Integer
		Dim TempUniqueIdList As String
		Dim TempUniqueId As Integer
		Dim IPointer As Integer

		' Both start empty, so a cancelled dialog falls through to the exit below with a count of
		' 0.
		TempUniqueIdList = ""
		StopUniqueId = 0

		Try
            Dim frm As New frmMusicDbSelectItem
            With frm
                ' Set initial focus
                .OneItemOnlyFlag = True
                ' Opens the picker on the song already assigned to this timer.
                Select Case Index
                Case 0
                    .UniqueIdForFocus = LocalTipTimerRec(0).UniqueId
                Case 1
                    .UniqueIdForFocus = LocalTipTimerRec(1).UniqueId
                End Select

                ' Display form
                .ShowDialog()

                ' See if user cancelled.
                If .ReturnValue = MsgBoxResult.Ok Then
                    TempUniqueIdList = .UniqueIdList
                    StopUniqueId = .NUniqueId
                End If

            End With
            frm.Dispose()
            frm = Nothing

			' Continues only when exactly one song came back. Cancel gives 0, and a multiple
			' selection also leaves the record untouched.
			If StopUniqueId <> 1 Then
				Exit Sub
			End If

			' The list is comma-terminated, so the first id is the text before the first comma.
			' For "123," the comma is at 4, which equals the length, so the remainder becomes
			' empty. With no comma at all the record is not changed.
			IPointer = InStr(TempUniqueIdList, ",")
			If IPointer > 0 Then
				' The text passed includes the comma itself, e.g. "123," rather than "123".
				TempUniqueId = ValInt32(Mid(TempUniqueIdList, 1, IPointer))
				If IPointer = TempUniqueIdList.Length Then
					TempUniqueIdList = ""
				Else
					TempUniqueIdList = Mid(TempUniqueIdList, IPointer + 1)
				End If

				' Only the local copy for this timer is changed here.
				Select Case Index
				Case 0
					LocalTipTimerRec(0).UniqueId = TempUniqueId
				Case 1
					LocalTipTimerRec(1).UniqueId = TempUniqueId
				End Select

			End If

			' Actually update form.
            UpdateMusicTimer()

		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try

	End Sub
    Private Sub cmdWinampBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWinampBrowse.Click
        ' Browsing starts in the program files folder and lists only ".exe" files.
        GetPathX.TxtBrowseInputPathnameWithExtension(FolderProgramFiles(), _
            "Winamp Program", txtWinampPathname, ".exe", _
            "Executable Files")
    End Sub
    Private Sub cmdWinampDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWinampDefault.Click
        txtWinampPathname.Text = Winamp_DefaultPathname()
    End Sub
    Private Sub cmdWinampPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWinampPlayer.Click
        WinAMP_Control.Winamp_ShowWindow(Me, 1)
    End Sub
    Private Sub comboSortBy_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSortBy.SelectedIndexChanged
        ' The sort order is applied as soon as the selection changes.
        Csds2X.SeqDatabaseList.UpdateSortOrderFromComboBox(comboSortBy)
    End Sub
    ''' <summary>
    ''' Every activation ends with TreeViewAfterSelect. The long fill runs only on the first one, so
    ''' the first activation calls TreeViewAfterSelect twice.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
		If ThisFormFtt Then
			' The flag is cleared before the fill. A later activation never repeats it, even if it
			' threw partway.
			ThisFormFtt = False
			Try
				' Runs before any control is filled.
				TreeViewAfterSelect()

                CheckBoxSetValue(chkSeqConsistentCapitalization, ConsistentCapitalizationFlag)
                CheckBoxSetValue(chkSeqConsistentFormatting, ConsistentFormatFlag)
                CheckBoxSetValue(chkSeqAddToDanceConfirm, SeqAddToDanceConfirmFlag)
                CheckBoxSetValue(chkSeqDisplayDifficultyMedium, SeqDisplayDifficultyMediumFlag)
                CheckBoxSetValue(chkSeqEditGraphicsConfirmClear, SeqEditGraphicsConfirmClearFlag)
                CheckBoxSetValue(chkSeqEditGraphicsConfirmRemoveFromList, SeqEditGraphicsConfirmRemoveFromListFlag)

                CheckBoxSetValue(chkResetActives, ExecCall.ResetActivesFlag)
                CheckBoxSetValue(chkTryCenter4, ExecCall.TryCenter4Flag)
                CheckBoxSetValue(chkCheckForIllegalCall, ExecCall.CheckForIllegalCallFlag)
                CheckBoxSetValue(chkCheckForGratuitousConcept, ExecCall.CheckForGratuitousConceptFlag)
                CheckBoxSetValue(chkHexPreferBoxes, ExecCall.HexPreferBoxesFlag)

                CheckBoxSetValue(chkUsePopUpForFacing, FacingUsePopUpFlag)
                CheckBoxSetValue(chkPromptForExitProgram, PromptForExitProgramFlag)

                CheckBoxSetValue(chkMusicMain, MusicSettings.DisplayOnMainFlag)

                CheckBoxSetValue(chkMusicMuteOff, MusicSettings.MuteOffFlag)
                CheckBoxSetValue(chkMusicMuteOn, MusicSettings.MuteOnFlag)
                CheckBoxSetValue(chkMusicMaxVolume, MusicSettings.MaxVolumeFlag)
                CheckBoxSetValue(chkMusicNormalizeBalance, MusicSettings.NormalizeBalanceFlag)
				CheckBoxSetValue(chkMusicPromptIfInQuickList, MusicSettings.PromptIfInQuickListFlag)
				CheckBoxSetValue(chkMusicConfirmIfAlreadyPlaying, MusicSettings.ConfirmIfAlreadyPlayingFlag)
                CheckBoxSetValue(chkMusicDelayAndPlay, MusicSettings.DelayAndPlayFlag)
                CheckBoxSetValue(chkMusicHideMixerErrors, MusicSettings.HideMixerErrorsFlag)
                CheckBoxSetValue(chkMusicMaximizeCueSheet, MusicSettings.MaximizeCueSheetFlag)

                CheckBoxSetValue(chkMusicNotifyAddToQuickList, MusicSettings.NotifyAddToQuickListFlag)
                CheckBoxSetValue(chkMusicNotifyAddToMusicQueue, MusicSettings.NotifyAddToMusicQueueFlag)
                CheckBoxSetValue(chkMusicDoNotSaveTempoChanges, MusicSettings.DoNotSaveTempoChangesFlag)

				CheckBoxSetValue(chkMusicShowSingerBarIfPatter, MusicSettings.ShowSingerBarIfPatterFlag)
				CheckBoxSetValue(chkMusicDefaultLoopUseAlways, MusicSettings.DefaultLoopUseAlwaysFlag)
                CheckBoxSetValue(chkMusicDefaultLoopUseNever, MusicSettings.DefaultLoopUseNeverFlag)
                CheckBoxSetValue(chkMusicUseGenreProseNames, MusicSettings.UseGenreProseNamesFlag)
                CheckBoxSetValue(chkMusicRatingNumericOnly, MusicSettings.RatingNumericOnlyFlag)
                CheckBoxSetValue(chkMusicShowPlayerInTaskbar, MusicSettings.ShowPlayerInTaskbarFlag)
                CheckBoxSetValue(chkWinampOpenNewWay, MusicSettings.WinampOpenNewWayFlag)

				UpdateNSec()

                txtWinampPathname.Text = WinAMP_Control.WinampPathname
                txtMainWindowBackground.Text = csds2.Csds1.MainWindowBackgroundPathname

                CheckBoxSetValue(chkDanceViewConfirmRemove, DanceViewSettings.ConfirmRemoveFlag)
                CheckBoxSetValue(chkDanceViewAutoPositionFormationWindow, DanceViewSettings.AutoPositionFormationWindowFlag)
                CheckBoxSetValue(chkDanceViewConfirmUse, DanceViewSettings.ConfirmUseFlag)
                CheckBoxSetValue(chkDanceViewConfirmHold, DanceViewSettings.ConfirmHoldFlag)
                CheckBoxSetValue(chkDanceViewHighlightRow, DanceViewSettings.HighlightRowFlag)
                CheckBoxSetValue(chkDanceViewShowFormationWindow, DanceViewSettings.ShowFormationWindowFlag)
                CheckBoxSetValue(chkDanceViewNumLockOff, DanceViewSettings.NumLockOffFlag)
                CheckBoxSetValue(chkDanceViewEnableDragDrop, DanceViewSettings.DragEnabledFlag)
                CheckBoxSetValue(chkStartTipTimerUponPlay, StartTipTimerUponPlayFlag)
                CheckBoxSetValue(chkDanceViewCueSheetsOnlyForSC, DanceViewSettings.CueSheetsOnlyForSCFlag)
                CheckBoxSetValue(chkDanceViewNoCueSheetsForPatter, DanceViewSettings.NoCueSheetsForPatterFlag)
                CheckBoxSetValue(chkDanceViewCueSheetsNeverToForeground, DanceViewSettings.CueSheetsNeverToForegroundFlag)
                CheckBoxSetValue(chkDanceViewLoadOnlyOnDemand, DanceViewSettings.LoadCueSheetsAndLyricsOnDemandFlag)
                CheckBoxSetValue(chkDanceViewAfterShuffleSetIndexToOne, DanceViewSettings.AfterShuffleSetIndexToOneFlag)
                CheckBoxSetValue(chkDanceViewUseListToSelect, DanceViewSettings.UseListToSelectFlag)

                CheckBoxSetValue(chkWebConvertSpaces, WebConvertSpacesFlag)
                CheckBoxSetValue(chkWebConvertSlashes, WebConvertSlashesFlag)
                CheckBoxSetValue(chkWebUseInlineImages, WebUseInlineImagesFlag)

                CheckBoxSetValue(chkMusicHistoryMoreThanNSec, MusicSettings.HistoryMoreThanNSecFlag)
                CheckBoxSetValue(chkMusicHistoryDoNotAddIfPlaylist, MusicSettings.HistoryDoNotAddIfPlaylistFlag)
                CheckBoxSetValue(chkMusicShowSpecialEvents, MusicSettings.ShowSpecialEventsFlag)

                CheckBoxSetValue(chkCueSheetsUseRtf, CueSheetsUseRtfFlag)
                CheckBoxSetValue(chkCueSheetsRtfTwoColumns, CueSheetsRtfTwoColumnsFlag)
                CheckBoxSetValue(chkCueSheetsDoNotShowIfPatter, CueSheetsDoNotShowIfPatterFlag)
                CheckBoxSetValue(chkMusicShowRpm, MusicSettings.ShowRpmFlag)
                CheckBoxSetValue(chkRunFromPortableDrive, RunFromPortableDriveFlag)

                CheckBoxSetValue(chkPdfInvertNose, PrinterDrawIconX.PdfInvertNoseFlag)
                CheckBoxSetValue(chkPdfDoubleWidth, PrinterDrawIconX.PdfDoubleWidthFlag)
                CheckBoxSetValue(chkPdfColorCodeCorners, PrinterDrawIconX.PdfColorCodeCornersFlag)

				CheckBoxSetValue(chkSdFormationUseColor, SdFormation.UseColorFlag)
				CheckBoxSetValue(chkSdIgnoreParseErrors, SdFormation.IgnoreParseErrorsFlag)
                CheckBoxSetValue(chkSdRenderFormations, SdFormation.RenderFormationsFlag)

				CheckBoxSetValue(chkRtfInsertUseClipboard, RtfInsertUseClipboardFlag)

				ComboBoxSetListIndexByItemData(comboNSecDelay, MusicSettings.NSecDelayValue, 0)
				ComboBoxSetListIndexByItemData(comboNSecBefore, MusicSettings.NSecBeforeValue, 0)

				' Index 0 always receives the tip timer and index 1 the break timer. The array
				' must already hold at least two entries here.
				TipTimer.ExtractRecord(clsTipTimer.EnumTipTimerType.Tip, LocalTipTimerRec(0))
				TipTimer.ExtractRecord(clsTipTimer.EnumTipTimerType.Break, LocalTipTimerRec(1))

				With LocalTipTimerRec(0)
					' NumericUpDown.Value throws if the stored minutes or seconds lie outside the
					' control's range. Every later step in this block would then be skipped by the
					' catch below.
					UpDownMinutesTip.Value = .Minutes
					UpDownSecondsTip.Value = .Seconds
					CheckBoxSetValue(chkTipTimerBeep, .BeepFlag)
					CheckBoxSetValue(chkTipTimerBlink, .BlinkFlag)
					CheckBoxSetValue(chkTipTimerPlayFile, .PlayFileFlag)
				End With

				With LocalTipTimerRec(1)
					UpDownMinutesBreak.Value = .Minutes
					UpDownSecondsBreak.Value = .Seconds
					CheckBoxSetValue(chkBreakTimerBeep, .BeepFlag)
					CheckBoxSetValue(chkBreakTimerBlink, .BlinkFlag)
					' Only the break timer has a play-loaded-music option, so this has no
					' counterpart in the tip block above.
					CheckBoxSetValue(chkBreakTimerPlayLoadedMusic, .PlayLoadedMusicFlag)
					CheckBoxSetValue(chkBreakTimerPlayFile, .PlayFileFlag)
				End With

				' Must follow the two records above, because MeTimerBrowse also relies on it to
				' show the timer songs from them.
				UpdateMusicTimer()
				MeColorValuesUpdate()
				MeColorCmpUpdate()

                txtOutputFolder.Text = csds2.Csds1.OutputFolder
                txtTempFolder.Text = csds2.Csds1.TempFolder
                txtMp3Folder.Text = csds2.Csds1.Mp3Folder
                txtCueSheetFolder.Text = csds2.Csds1.CueSheetFolder
                txtLyricsFolder.Text = csds2.Csds1.LyricsFolder
                txtDocumentFolder.Text = csds2.Csds1.DocumentFolder

				' TrackBar.Value throws outside its Minimum and Maximum, so the stored size is
				' kept within 12 to MAX_SIZE_DANCER (100). For example, a stored 150 would show as
				' 100.
				TrackBarNormal.Value = RangeLimitInt32(GlobLargeDancerSize, 12, MAX_SIZE_DANCER)
				TrackBarSmall.Value = RangeLimitInt32(GlobSmallDancerSize, 12, MAX_SIZE_DANCER)

				UpdateDancerSize(3)
				' Follows both track bar assignments so the picture uses the sizes just set.
				UpdatePicture()

				txtNYearsSeq.Text = CStr(Csds2X.DatesDatabase.NYearsToIncludeSeq)
				txtNYearsDanceEdit.Text = CStr(Csds2X.DatesDatabase.NYearsToIncludeDanceEdit)

				' DateGridMask holds one bit per field: &H1 date, &H2 location, &H4 group. A mask
				' of 5 checks date and group and leaves location clear.
				CheckBoxSetValue(chkDateFormatDate, (DateGridMask And &H1) <> 0)
				CheckBoxSetValue(chkDateFormatLocation, (DateGridMask And &H2) <> 0)
				CheckBoxSetValue(chkDateFormatGroup, (DateGridMask And &H4) <> 0)

                txtPrintedLineWidth.Text = CStr(csds2.Csds1.SettingsPrinterPenWidth)

				UpdatePlayerTypes()

				' When the dialog opens on tab 4, focus goes to the tip minutes box.
				If CurrentTab = 4 Then
					SetFocusTo(UpDownMinutesTip)
				End If

			Catch ex As Exception
				ExceptionMessage(ex, "")
			End Try

			' Sits outside the Try, so the layout is still done when the fill above failed.
			MeResize()

			' Cleared last, whether or not the fill threw.
			FormInitIpFlag = False
		End If

		TreeViewAfterSelect()

	End Sub
End Class
