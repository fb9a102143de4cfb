Partial Friend Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

#Region "MusicPlayer - File Commands"

    Public Sub LoadFromFile()
        Dim Artist As String
        Dim Bpm As Integer
        Dim DefaultFilter As Integer
        Dim InitialFilter As String
        Dim Album As String
        Dim ButtonPressed As MsgBoxResult
        Dim Msg As String
        Dim PathnameOriginal As String
        Dim KeyOf As Integer
        Dim LabelId As Integer
        Dim LabelNumber As String
        Dim Comments As String
        Dim SuccessFlag As Boolean
        Dim LoadSuccessFlag As Boolean
        Dim SoundFlag As Boolean
        Dim Title2 As String
        Dim UniqueId As Integer
        Dim Track As Integer
        Dim TestFileExistsFlag As Boolean
        Dim Folder As String
        Dim UpdateMode As Boolean

        Try
            '-  Sanity Check
            If CSDS1.MusicEditDatabaseIsActiveFlag Then
                Exit Sub
            End If

            '-  Test if previous music has unsaved modifications
            UpdateModifiedParameters(UpdateMode)
            If UpdateMode Then Exit Sub

            '-  Initialize
            MusicX.MusicInitGetInputPathname("", PathnameOriginal, InitialFilter, DefaultFilter)

            '-  Fix: Allow use of path/file that are not/no longer valid
            Folder = RegistryX.RegistryReadString(REG_MUSIC_LOAD_FROM_FILE_FOLDER, "")
            ' The pathname from MusicInitGetInputPathname is replaced by the last folder saved in
            ' the registry, and the filter index is forced to 11. Only InitialFilter from that
            ' call is kept.
            PathnameOriginal = Folder
            DefaultFilter = 11
            GetPathX.GetInputPathname("Music File", PathnameOriginal, InitialFilter, DefaultFilter, SuccessFlag, TestFileExistsFlag, 0)

            '-  Was a file selected?
            If Not SuccessFlag Then
                Exit Sub
            End If

            '-  Save folder
            Folder = FileRoutX.FolderFromPathname(PathnameOriginal, 0)
            If Folder.Length > 0 Then
                RegistryX.RegistryWriteString(REG_MUSIC_LOAD_FROM_FILE_FOLDER, Folder)
            End If

            '-  If file is found in database then use data from that instead
            UniqueId = Csds2X.MusicDatabase.UniqueIdFromMusicPathname(PathnameOriginal)
            ' A file already in the database is loaded from its record instead. The
            ' add-to-database prompt below is then never shown.
            If Csds2X.MusicDatabase.UniqueIdIsValid(UniqueId) Then
                MusicX.MusicLoadFromUniqueId(UniqueId, BPM_INDEX_MAX)
                Exit Sub
            End If

            '-  Load file for playback
            MusicX.MpSound.SingerFlag = False
            ' The role flags and the database flag are cleared before loading, because this file
            ' has no database record.
            MusicX.MpSound.RoundFlag = False
            MusicX.MpSound.PatterFlag = False
            MusicLoadedFromDatabaseFlag = False

            '-- Load file
            MusicLoad2(0, PathnameOriginal, "", LoadSuccessFlag)
            If Not LoadSuccessFlag Then
                Exit Sub
            End If

            NotAddedToHistoryListFlag = True : NotAddedToHistoryListMsPlayed = 0 '..Allow file opened to be added to History List

            '-  Initialize
            MusicLoopSetTime(0, TrackDurationSec)

            UpdateButtonStatus(False)

            '-  Extract Title, Artist and BPM
            MusicX.MusicExtractInfoFromPathname(PathnameOriginal, SoundFlag, Title2, LabelId, LabelNumber, Bpm, Artist, Album, KeyOf, Comments, Track, 1)

            '-  Load music rec with fields that are missing above
            MusicX.MusicInitializeMusicRec(CSDS1.MusicToLoadRec)
            CSDS1.MusicToLoadRec.MusicPathname = PathnameOriginal
            CSDS1.MusicToLoadRec.Title = Title2
            ' Convert.ToInt16 throws OverflowException outside -32768 to 32767. The outer Catch
            ' then skips every remaining step, including ClearModifiedFlags.
            CSDS1.MusicToLoadRec.LabelId = Convert.ToInt16(LabelId)
            CSDS1.MusicToLoadRec.LabelNumber = LabelNumber
            CSDS1.MusicToLoadRec.Bpm = Convert.ToInt16(Bpm)
            CSDS1.MusicToLoadRec.Artist = Artist
            CSDS1.MusicToLoadRec.Album = Album
            CSDS1.MusicToLoadRec.KeyOf = Convert.ToInt16(KeyOf)
            CSDS1.MusicToLoadRec.Comments = Comments
            CSDS1.MusicToLoadRec.Track = Convert.ToInt16(Track)
            CSDS1.MusicToLoadRec.DurationSec = DurationSecFromMusicPathname(PathnameOriginal)
            CSDS1.MusicToLoadRec.LoopEndTimeSec = CSDS1.MusicToLoadRec.DurationSec

            '-  Load Cue Sheet Filename and Lyrics Filename
            MusicX.MusicRecAddCueSheetAndLyrics(CSDS1.MusicToLoadRec)

            '-  Update controls
            MusicX.MpSound.Title = CSDS1.MusicToLoadRec.Title.Trim
            UpdateBpmAndRpm()
            UpdateMusicTitle()
            MusicX.MusicUpdateSoundLabelNumberAndArtist()
            UpdateNonEssentials(3)
            MeLoadCueSheetAndLyrics()

            '-  Set focus
            MeSetFocus()

            '-  Add to music database
            If MusicLoadedFromDatabaseFlag = False Then
                Msg = FileRoutX.FilenameFromPathname(PathnameOriginal) & vbCrLf & vbCrLf & "Add to music database?"
                ' The default button is No, so pressing Enter does not add the file.
                ButtonPressed = MyMsgBox2X.MyMsgBox2Owner(Me, Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                If ButtonPressed = MsgBoxResult.Yes Then
                    CSDS1.MusicToLoadRec.DateAdded = Today
                    Csds2X.MusicDatabase.AddNewItem(CSDS1.MusicToLoadRec, LoadSuccessFlag, 0)
                    If LoadSuccessFlag Then
                        MusicLoadedFromDatabaseFlag = True
                        MusicX.MpSound.UniqueId = CSDS1.MusicToLoadRec.UniqueId
                        UpdateToolbar()
                    End If
                End If
            End If

            ' Cleared last so the newly loaded file does not show as modified.
            ClearModifiedFlags()

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Public Sub MusicLoad2(ByVal PassedUniqueId As Integer, ByRef PassedMusicPathname As String, ByRef MusicTitle As String, ByRef SuccessFlag As Boolean)
        Dim EL As Integer
        Dim ButtonPressed As MsgBoxResult
        Dim KnownFileFormat As String = String.Empty
        Dim Msg As String
        Dim Pathname As String
        Dim Title As String
        Dim Folder As String
        Dim SetTitleFlag As Boolean
        Dim FileOkFlag As Boolean
        Dim FoundFlag As Boolean

        ' SuccessFlag is cleared before the re-entry guard, so a call refused by the guard also
        ' reports failure.
        SuccessFlag = False
        If MusicLoad2IpFlag Then Exit Sub
        MusicLoad2IpFlag = True

        Try
            '-  Sanity check
            If PassedMusicPathname.Length <= 0 Then
                ' Every early exit jumps to SkipLabel instead of Exit Sub so MusicLoad2IpFlag is
                ' always cleared. An early Exit Sub would leave it set and refuse all later loads.
                GoTo SkipLabel
            End If

            '-  Check if music path or file is not a soundfile
            Pathname = MusicX.GetMp3Pathname(PassedMusicPathname, FileOkFlag)
            ' A non-sound file clears all song parameters. A message is shown only when a pathname
            ' came back.
            If Not FileOkFlag Then
                ZapSoundData() 'erase all song parameters
                If Pathname.Length > 0 Then
                    MusicX.MusicNotLoadedMsgBox(MusicTitle, Pathname, -555)
                End If
                GoTo SkipLabel
            End If

            '-  Test if it is a zip file
            Select Case FileRoutX.GetFileExtension(Pathname, True)
                Case ".ZIP"

                    Msg = "Unable to load music" & vbCrLf & vbCrLf _
                          & "A zip file may not be loaded into the music player" & vbCrLf & vbCrLf _
                          & "File = " & Pathname
                    MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                    MeBadFileClearMusicPlayer()
                    GoTo SkipLabel

            End Select

            '-  Initialize
            TimerScrollUpdate.Stop()
            ' EL records the last step reached and is reported by the Catch below.
            EL = 20000
            MeSetAutoLoop(False)
            UpdateToolbar()

            '-  Load the music
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    EL = 20010
                    SuccessFlag = WinAMP_Control.Winamp_LoadFile(Pathname)
                    If SuccessFlag Then
                        EL = 20020
                        ' Winamp's duration is not read here. TimerWinampGetDuration polls for it
                        ' every 300 ms.
                        With TimerWinampGetDuration
                            .Interval = 300
                            .Enabled = True
                        End With
                        TrackBarTrackPos.Value = 0
                    End If

                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    PlayerApi.LoadFile(MainX.MainHwnd, Pathname, SuccessFlag)

                Case MusicX.MusicPlayerTypeEnum.WMP
                    PlayerWmp.LoadFile(MainX.MainHwnd, Pathname)
                    ' WMP LoadFile reports no result, so a positive duration is taken as success.
                    SuccessFlag = PlayerWmp.DurationInSec > 0

                    '-  Test if file was successfully loaded
                    If Not SuccessFlag Then
                        KnownFileFormat = "Windows Media Player returned DurationInSec <= 0"
                        MyMsgBox2X.MyMsgBox2NoReturn(KnownFileFormat, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If

                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    EL = 20115
                    SuccessFlag = DirectShowX.DirectShow_LoadFile(Pathname, KnownFileFormat)
                    If SuccessFlag Then
                        DirectShowWasOpenedFlag = True
                    Else
                        ' On failure the DirectShow message from KnownFileFormat is shown first,
                        ' then the general failure box below.
                        MyMsgBox2X.MyMsgBox2NoReturn(KnownFileFormat, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If
            End Select

            '-  Test if loaded
            If Not SuccessFlag Then
                ZapSoundData() 'erase all song parameters
                Msg = "Unable to load music file" & vbCrLf & vbCrLf _
                    & "File = " & Pathname & vbCrLf & vbCrLf _
                    & "Player Type = " & MusicX.PlayerNameFromPlayerType(MusicX.MusicPlayerType)
                Select Case MusicX.MusicPlayerType
                    ' Only the API and DirectShow engines suggest switching to Windows Media.
                    Case MusicX.MusicPlayerTypeEnum.APICONTROL, MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                        Msg &= vbCrLf & vbCrLf _
                            & "Try Player Type = Windows Media"
                End Select
                MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                GoTo SkipLabel
            End If

            '-  Initialize
            EL = 20120
            TrackBarInit() '..Initialize base pitch of trackbar
            TrackBarRewind() '...andset to zero

            '-  Stop any current play and rewind
            EL = 20132
            ' Any current play is stopped before the new track's settings are applied. This also
            ' stops the fade timer and resets the volume.
            ControlStopAndRewind()
            EL = 20133
            If MusicX.MusicPlayerType = MusicX.MusicPlayerTypeEnum.WINAMP Then
                If PluginToUse = EnumPlugIn.Pacemaker Then
                    PacemakerRoutX.PaceMaker_Reset()
                End If
            End If

            '-  Get folder of file loaded
            EL = 20135
            Folder = FileRoutX.FolderFromPathname(Pathname, 0)

            '-  Extract Title from Pathname
            Title = FileRoutX.FilenameFromPathname(Pathname)

            '-  Update title box
            SetTitleFlag = True
            ' A title of "?" keeps the existing title label, unless that label is empty. In that
            ' case UpdateMusicTitle is skipped below.
            If MusicTitle = "?" Then
                If lblMusicTitle.Text.Length = 0 Then
                    MusicX.MpSound.Title = Title
                Else
                    SetTitleFlag = False
                End If
            ElseIf MusicTitle.Length > 0 Then '..Title Is Not Empty
                MusicX.MpSound.Title = MusicTitle
            Else
                MusicX.MpSound.Title = Title
            End If

            '-  Update folder
            If Folder.Length > 0 Then
                CSDS1.SoundFolder = Folder
            End If

            '-  Update music ID
            MusicX.MpSound.UniqueId = PassedUniqueId

            '-  Get sound type (ie file type) from music pathname
            EL = 20140
            CSDS1.SoundType = MusicX.MusicGetSoundTypeFromFileExtension(Pathname, 0)

            '-  Set default sound rate
            EL = 20145
            ' This re-applies the current rate, pitch and balance to the newly loaded engine.
            ' MusicLoad2IpFlag is still set here, so MeSetTempo and MeSetPitch do not mark tempo
            ' or pitch as modified.
            MeSetTempo(MpSoundRateToTempo(SoundRate))

            '-  Set default pitch
            EL = 20147
            MeSetPitch(SoundPitch)
            MeSetBalance(SoundBalance)

            '-  Update frmMusicPlayer
            EL = 20150
            If SetTitleFlag = True Then
                UpdateMusicTitle()
            End If

            '-  Show load complete
            EL = 20160
            MusicX.MpSound.Pathname = Pathname
            MusicX.MpSound.LabelAndNumber = ""
            MusicX.MpSound.Artist = ""
            MusicX.MpSound.LabelId = -1
            ' The state stays NO_FILE unless the file is loaded, database editing is not active,
            ' and a quick or queue playlist is active.
            CSDS1.MusicPlayerState = CSDS1.EnumMusicPlayerState.NO_FILE

            '-  Update music fields
            With lblRhythmAndPhase : .Text = "" : .Refresh() : End With
            With lblChoreographerAndYear : .Text = "" : .Refresh() : End With
            With lblLabelAndNumber : .Text = "" : .Refresh() : End With
            With lblComments : .Text = "" : .Refresh() : End With
            RtfPreview.Text = ""
            GridDataTable.Clear()
            lblDuration.Text = ""
            ResetFadeOut()

            '-  Initialize sound volume
            EL = 20170
            MeVolumeInit()

            '-  Initialize sound balance for music
            EL = 20180
            MeBalanceInit()

            '-  Initialize Music Mute
            EL = 20190
            If CSDS1.MusicSettings.MuteOffFlag Then
                imageMute.Visible = False
                imageNotMute.Visible = True
                MixerRout2X.MyMixerMute(False)
            End If

            '-- Show State
            EL = 20210
            UpdateColorState(False)

            '- Play Music
            EL = 20220
            If MusicX.MusicFileIsLoaded(0) Then
                If CSDS1.MusicEditDatabaseIsActiveFlag = False Then
                    If CSDS1.MusicQuickPlaylistActiveFlag OrElse CSDS1.MusicQueuePlaylistActiveFlag Then
                        CSDS1.MusicPlayerState = CSDS1.EnumMusicPlayerState.LOADING
                    End If
                End If
            Else
                ' When the pathname equals the app data folder, no message is shown, but the
                ' player is still cleared.
                If Pathname = AppDataFolderX.AppDataFolder Then
                    '-  User chose to not load music
                    ButtonPressed = MsgBoxResult.Ok
                Else
                    Msg = "Unknown music file format." & vbCrLf & vbCrLf & Pathname
                    MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, CSDS_MUSIC_PLAYER__TITLE, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
                End If
                MeBadFileClearMusicPlayer()
            End If

            EL = 20240
            UpdateButtonStatus(False)
            ' Rating and flag controls appear only for music that has a database record.
            lblRating.Visible = MusicLoadedFromDatabaseFlag
            comboRating.Visible = MusicLoadedFromDatabaseFlag
            cmdFlags.Visible = MusicLoadedFromDatabaseFlag
            lblFlags.Visible = MusicLoadedFromDatabaseFlag
            If MusicLoadedFromDatabaseFlag Then
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRating, CInt(CSDS1.MusicToLoadRec.Rating), FoundFlag, 2)
                MeUpdateFlags()
                MusicX.MusicUpdateSoundLabelNumberAndArtist()
            End If
            MeDoEvents()

            '-  Start timer for scrolling of name if it is too long
            EL = 20245
            If MusicX.MusicFileIsLoaded(0) Then
                ' The scroll timer was stopped at the start of loading and restarts only if a file
                ' ended up loaded.
                TimerScrollUpdate.Start()
            End If

            '-  Set loop command
            EL = 20250
            UpdateLoopAll()

            ClearModifiedFlags()

            '-  Set up digital clock
            TimerLoopResetUpdate(False) '.reset digital clock function & timer function
            UpdateDisplayedDuration()

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "Location = " & EL)
        End Try

SkipLabel:
        MusicLoad2IpFlag = False

    End Sub

    Private Sub MeLoadCueSheetAndLyrics()

        Try
            ' Nothing is done before the music player form has finished loading.
            If Csds2X.MusicPlayerLoadedFlag = False Then
                Exit Sub
            End If

            MusicX.MpSound.CueSheetPathname = MusicX.GetCueSheetPathname(CSDS1.MusicToLoadRec.CueSheetPathname)
            MusicX.MpSound.LyricsPathname = MusicX.GetLyricsPathname(CSDS1.MusicToLoadRec.LyricsPathname)

            UpdateToolbar()

            If Csds2X.DanceViewLoadedFlag Then
                Dim EditWindowOpenFlag As Boolean = False
                ' The Dance View is not updated while a music item edit window is open.
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is frmMusicItemEdit Then
                        EditWindowOpenFlag = True
                        Exit For
                    End If
                Next
                If Not EditWindowOpenFlag Then
                    DanceViewX.DanceViewUpdateLyricsAndCueSheet()
                End If
            End If

            MusicX.MusicUpdateNowPlaying(11, 1)

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

#End Region

#Region "MusicPlayer - Play Buttons"

    'Fadeout music
    Public Sub ControlFadeOut()
        Try
            ' A fade starts only while music is playing.
            If MusicIsPlaying() = False Then
                Exit Sub
            End If
            FadeIpFlag = True
            With TimerFadeOut
                ' DirectShow uses the TSU_INTERVAL_SMALL timer interval. Every other engine uses
                ' 25 ms.
                If MusicX.MusicPlayerType = MusicX.MusicPlayerTypeEnum.DIRECT_SHOW Then
                    .Interval = TSU_INTERVAL_SMALL
                Else
                    .Interval = 25
                End If
                .Start()
            End With

            '- Change "Fade Out" button and label to reflect "Is fading out" status
            UpdateColorState(False)

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    'Stop music
    Public Sub ControlStopAndRewind()
        Dim EL As Integer

        Try
            ' While a music record is loading, only the first stop-and-rewind runs. Later calls
            ' are skipped until SkipSuperfluousStopAndRewindFlag is cleared.
            If MusicX.LoadFromMusicRecIpFlag Then
                If SkipSuperfluousStopAndRewindFlag Then
                    Exit Sub
                End If
                SkipSuperfluousStopAndRewindFlag = True
            End If

            ' The fade timer is stopped first so it cannot change the volume after the stop.
            TimerFadeOut.Stop()
            EL = 37000

            '-  Stop tip timer
            If CSDS1.StartTipTimerUponPlayFlag Then
                ' The tip timer is left running only for a singing call with auto loop off. For
                ' patter, or with auto loop on, it is stopped.
                If (MusicX.MpSound.SingerFlag And (Not (MusicX.MpSound.AutoLoopOnFlag))) = False Then
                    Csds2X.TipTimer.StopIfOnAndTip()
                End If
            End If

            EL = 31000
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    WinAMP_Control.WinampStopAndRewind()

                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    PlayerApi.StopAndRewind()

                Case MusicX.MusicPlayerTypeEnum.WMP
                    PlayerWmp.StopAndRewind()

                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    DirectShowX.DirectShow_StopAndRewind()
            End Select

            EL = 36000
            TrackBarRewind()

            EL = 39000
            If BpmCalcInProgressFlag Then
                BpmCalcInitialize()
            End If
            ' The fade is reset before the volume is set, so the stored level, not a faded one, is
            ' applied.
            ResetFadeOut()
            SoundVolumeSet()

            EL = 38000
            TimerLoopResetUpdate(False)

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "Location = " & EL)
        End Try
    End Sub

#End Region

#Region "MusicPlayer - Music State Indicators"

    Private Sub ScaleSingingCallIndicators()
        'INPUT: labelColorBar... x3

        Const Padding As Integer = 4

        Dim SongBarRegion As Integer
        Dim FigureBarRegion As Integer
        Dim SingingCallIndicatorLeft As Integer
        Dim SingingCallIndicatorMaxWidth As Integer
        Dim WidthOmc As Integer
        Dim WidthFig As Integer
        Dim TotalBarWidth As Integer

        Try
            SongBarRegion = 80
            FigureBarRegion = 64

            '-  Scale sound singing phrase indicators
            TotalBarWidth = SongBarRegion * 2 + FigureBarRegion * 5
            ' Bar widths are shares of 480 units: two song bars of 80 (opener, closer) and five
            ' figure bars of 64 (I, II, middle, III, IV). For example, a max width of 400 gives
            ' 80/480*400 = 66.67, rounded to 67, and 64/480*400 = 53.33, rounded to 53. The
            ' 4-pixel padding between bars and the left start of 5 are outside this width.
            SingingCallIndicatorMaxWidth = TrackBarTrackPos.Width - 26 - DEFAULT_MAX_BPM_INDEX
            ' Convert.ToInt32 on a Double rounds half to even, so bar widths can be a pixel off
            ' proportion and their sum can differ from SingingCallIndicatorMaxWidth.
            WidthOmc = Convert.ToInt32((SongBarRegion / TotalBarWidth) * SingingCallIndicatorMaxWidth)
            WidthFig = Convert.ToInt32((FigureBarRegion / TotalBarWidth) * SingingCallIndicatorMaxWidth)

            '- Name colorbar labels
            SingingCallIndicatorLeft = 5

            '- ...Set colorbar for opener
            With lblColorBarOpener
                .Left = SingingCallIndicatorLeft
                .Width = WidthOmc
                .BackColor = COLOR_OMC
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthOmc + Padding

            '-  Set colorbar for I
            With lblColorBarI
                .Left = SingingCallIndicatorLeft
                .Width = WidthFig
                .BackColor = COLOR_FIG
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthFig + Padding

            '-  Set colorbar for II
            With lblColorBarII
                .Left = SingingCallIndicatorLeft
                .Width = WidthFig
                .BackColor = COLOR_FIG
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthFig + Padding

            '-  Set colorbar for Patter (old Middle)
            With lblColorBarMiddle
                .Left = SingingCallIndicatorLeft
                .Width = WidthFig
                ' The middle bar takes a figure-bar width but the opener/closer colour.
                .BackColor = COLOR_OMC
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthFig + Padding

            '-  Set colorbar for III 
            With lblColorBarIII
                .Left = SingingCallIndicatorLeft
                .Width = WidthFig
                .BackColor = COLOR_FIG
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthFig + Padding

            '-  Set colorbar for IV
            With lblColorBarIV
                .Left = SingingCallIndicatorLeft
                .Width = WidthFig
                .BackColor = COLOR_FIG
            End With
            SingingCallIndicatorLeft = SingingCallIndicatorLeft + WidthFig + Padding

            '-  Set colorbar for Closer
            With lblColorBarCloser
                .Left = SingingCallIndicatorLeft
                .Width = WidthOmc
                .BackColor = COLOR_OMC
            End With

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

#End Region

#Region "MusicPlayer - Play"

    'Continue playing music
    Public Sub ControlPauseOrPlay(ByVal OptionMask As Short, Optional ByVal FromMarkerFlag As Boolean = False)
        ' The Static guard persists across calls. The re-entry Exit Sub skips UpdateColorState at
        ' SkipLabel.
        Static InProgress As Boolean = False
        Dim Index As Short
        Dim StatusEx As MediaConstants.MediaStatus

        If InProgress = True Then
            Exit Sub '...Function not re-entrant
        End If
        InProgress = True

        Try
            ResetFadeOut()
            ' Bit 2 of OptionMask selects loaded-file index 0, otherwise index 1. Bit 1 means the
            ' call may pause but never starts playback.
            If OptionMask And 2 Then
                Index = 0
            Else
                Index = 1
            End If

            '-  Is music loaded?
            If MusicX.MusicFileIsLoaded(Index) = False Then
                GoTo SkipLabel
            End If

            '-  Sanity fix
            MeSetTempo(RangeLimitX.RangeLimitInt16(MpSoundRateToTempo(SoundRate), TSU_INTERVAL_SMALL, 150))
            MeSetPitch(SoundPitch)
            MeSetBalance(SoundBalance)

            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP

                    '.Sanity check: No slow or fast playback during scan mode
                    If PluginToUse = EnumPlugIn.Pacemaker Then PacemakerRoutX.PaceMaker_EnableTweaking(True)

                    '.Winamp Pause only toggles pause state. Be sure Pausing = Scan mode
                    StatusEx = WinAMP_Control.Winamp_GetStatus()

                    '.Toggle between Pause and play
                    Select Case StatusEx
                        ' The Winamp pause command toggles, so pause is sent only when the status
                        ' reads PLAYING. Sending it in other states would resume play.
                        Case MediaConstants.MediaStatus.PLAYING
                            WinAMP_Control.WinampPause()

                        Case MediaConstants.MediaStatus.STOPPED, MediaConstants.MediaStatus.PAUSED
                            If (OptionMask And 1) = 0 Then
                                MeWinampFixIssue(StatusEx)
                                WinAMP_Control.WinampPlay()
                                ' If play from STOPPED leaves Winamp still stopped, it is marked
                                ' closed, the player type is refreshed and play is tried once
                                ' more.
                                If StatusEx = MediaConstants.MediaStatus.STOPPED Then
                                    MeDoEvents()
                                    If WinAMP_Control.Winamp_GetStatus() = MediaConstants.MediaStatus.STOPPED Then
                                        WinAMP_Control.WinampOpenFlag = False
                                        If CSDS1.WinampDebugFlag Then WinAMP_Control.WinampDebug("WinampOpenFlag = False, via ControlPauseOrPlay")
                                        UpdatePlayerType()
                                        WinAMP_Control.WinampPlay()
                                    End If
                                End If
                                SoundVolumeSet()
                            End If
                    End Select

                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    If MusicIsPlaying() Then
                        DirectShowX.DirectShow_Pause()
                    Else
                        If (OptionMask And 1) = 0 Then
                            DirectShowX.DirectShow_Play()
                            SoundVolumeSet()
                        End If
                    End If

                Case MusicX.MusicPlayerTypeEnum.APICONTROL

                    ' Within one second of the end, the track is stopped and rewound first so Play
                    ' starts from the beginning.
                    If PlayerApi.PositionInSec + 1 > PlayerApi.DurationInSec Then
                        ControlStopAndRewind()
                    End If
                    Select Case PlayerApi.Status
                        Case MediaConstants.MediaStatus.PLAYING
                            PlayerApi.Pause()
                        Case Else
                            If (OptionMask And 1) Then
                                PlayerApi.Pause()
                            Else
                                PlayerApi.Play()
                            End If
                            SoundVolumeSet()
                    End Select

                Case MusicX.MusicPlayerTypeEnum.WMP

                    ' Within one second of the end, the track is stopped and rewound first so Play
                    ' starts from the beginning.
                    If PlayerWmp.PositionInSec + 1 > PlayerWmp.DurationInSec Then
                        ControlStopAndRewind()
                    End If

                    Select Case PlayerWmp.Status
                        Case MediaConstants.MediaStatus.PLAYING
                            PlayerWmp.Pause()
                        Case Else
                            If (OptionMask And 1) Then
                                PlayerWmp.Pause()
                            Else
                                PlayerWmp.Play()
                            End If
                            SoundVolumeSet()
                    End Select
            End Select

            '-  Start tip timer:  Critical Right Now
            If CSDS1.StartTipTimerUponPlayFlag Then
                ' Same condition as on stop: start the tip timer unless this is a singing call
                ' with auto loop off, and only if it is not already running.
                If (MusicX.MpSound.SingerFlag And (Not (MusicX.MpSound.AutoLoopOnFlag))) = False Then
                    If Csds2X.TipTimer.IsActive = False Then
                        Csds2X.TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Tip)
                    End If
                End If
            End If

            Try
                ' Form.ActiveForm is Nothing when no form of the application is active. The
                ' resulting exception is swallowed by the inner Catch.
                If Me.Name = Form.ActiveForm.Name Then
                    Misc.SetFocusTo(cmdPlay)
                    Misc.SetFocusTo(cmdPause)
                End If
            Catch Ex As Exception
                ' Eat exception
            End Try

            If BpmCalcInProgressFlag Then
                BpmCalcInitialize()
            End If

            ' This runs after a pause as well as after a play, for any call that gets past the
            ' loaded check.
            TimerAfterPlay.Start()

            TimerLoopResetUpdate(FromMarkerFlag)

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try

SkipLabel:
        InProgress = False
        UpdateColorState(False)

    End Sub '.ControlPauseOrPlay (ByVal OptionMask As Short)

#End Region

#Region "MusicPlayer - Tempo"

    Private Sub MeSetTempo(ByVal NewTempo As Short)
        Dim NewRate As Single

        ' These exits come before the guard is set and the counter raised, so nothing needs
        ' undoing.
        If FormLoadIpFlag Then Exit Sub
        If UnloadIpFlag Then Exit Sub

        Static InProgress As Boolean = False
        '-  Sets the Rate for MusicPlayerType (Winamp, Direct Show or Windows Media Player)
        '-  Does not start music playing

        If InProgress = True Then
            Exit Sub '...Function not re-entrant
        Else
            InProgress = True
        End If

        ' The counter goes up only after the early exits above, and comes down after the Try
        ' block, so an exception inside does not leave it raised.
        CSDS1.MusicSemaphoreNoPeriodic = CSDS1.MusicSemaphoreNoPeriodic + 1

        Try
            '-  Get percent tempo from delta tempo
            NewRate = MusicX.PercentTempoFromDeltaTempo(NewTempo)
            ' A rate outside 0.25 to 4 falls back to normal speed (1.0) instead of being clamped.
            If NewRate < 0.25 Or NewRate > 4 Then '-  Check for out of range
                NewRate = 1.0!
            End If
            SoundRate = NewRate

            '- Update: lblTempo reflects delta tempo %
            lblTempo.Text = MusicX.DeltaTempoToStr(NewTempo).Trim & " %"

            ' The engine gets 0.5% extra rate per OverallTempo unit on top of SoundRate. For
            ' example, rate 1.0 with OverallTempo 4 sends 1.02. SoundRate keeps the value without
            ' this offset.
            NewRate = Convert.ToSingle(NewRate + (0.005 * MusicX.MpSound.OverallTempo))

            Select Case MusicX.MusicPlayerType

                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    WinampSetTempo(NewRate)

                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    PlayerApi.Rate = NewRate

                Case MusicX.MusicPlayerTypeEnum.WMP
                    PlayerWmp.Rate = NewRate

                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    DirectShowX.DirectShow_Rate(NewRate)

            End Select

            '- Update: Slider . . . only update if a different value
            If hscrlTempo.Value <> NewTempo Then
                ' The slider is written only when it differs, and the value is clamped to its 150
                ' limit.
                hscrlTempo.Value = RangeLimitX.RangeLimitInt32(NewTempo, TSU_INTERVAL_SMALL, 150)
            End If

            '.lblBpm . . . update Actual Music BPM
            UpdateBpmAndRpm()

            ' Tempo counts as a user modification only when no form load, player-type update or
            ' music load is in progress.
            If (FormLoadIpFlag = False) AndAlso (UpdatePlayerTypeIpFlag = False) AndAlso (MusicLoad2IpFlag = False) AndAlso (MusicX.LoadFromMusicRecIpFlag = False) Then
                ModifiedTempoFlag = True
                UpdateModified()
            End If

            MeDoEvents()

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try

        CSDS1.MusicSemaphoreNoPeriodic = CSDS1.MusicSemaphoreNoPeriodic - 1
        InProgress = False

        ' Display tempo value to the user
        UpdateEditWindow("Tempo", MusicX.DeltaTempoToStr(NewTempo), 3)
    End Sub

#End Region

#Region "MusicPlayer - Pitch"

    Private Sub MeSetPitch(ByVal NewPitch As Integer)

        Static InProgress As Boolean = False

        If InProgress = True Then Exit Sub '...Function is not re-entrant
        InProgress = True

        CSDS1.MusicSemaphoreNoPeriodic = CSDS1.MusicSemaphoreNoPeriodic + 1

        Try
            SoundPitch = NewPitch

            ' Pitch is held in tenths of a step, -120 to 120. Out-of-range values reset to 0
            ' rather than being clamped.
            If SoundPitch < -120 Or SoundPitch > 120 Then
                SoundPitch = 0
            End If

            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    ' Only Winamp with Pacemaker receives pitch. For example, SoundPitch 35
                    ' becomes 3.5 steps. For other engines only SoundPitch and the controls
                    ' change.
                    Select Case PluginToUse
                        Case EnumPlugIn.Pacemaker
                            '-  Set pitch
                            PacemakerRoutX.PaceMaker_SetPitch(Convert.ToSingle(SoundPitch * 0.1)) '..-12 to 12 Pacemaker pitch shift
                    End Select
            End Select

            '- Value into pitch slider
            If hscrlPitch.Value <> SoundPitch Then
                ' The slider is written only when it differs, and the value is clamped to its ±120
                ' limit.
                hscrlPitch.Value = RangeLimitX.RangeLimitInt32(SoundPitch, -120, 120)
            End If

            '- Value into pitch caption
            With lblPitch
                .Text = MusicX.PitchToStr(SoundPitch).Trim & " steps"
                .Refresh()
            End With

            ' Pitch counts as a user modification only when no form load, player-type update or
            ' music load is in progress.
            If (FormLoadIpFlag = False) AndAlso (UpdatePlayerTypeIpFlag = False) AndAlso (MusicLoad2IpFlag = False) AndAlso (MusicX.LoadFromMusicRecIpFlag = False) Then
                ModifiedPitchFlag = True
                UpdateModified()
            End If

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try

        CSDS1.MusicSemaphoreNoPeriodic = CSDS1.MusicSemaphoreNoPeriodic - 1
        InProgress = False

        ' Display Pitch to the user
        UpdateEditWindow("Pitch", MusicX.PitchToStr(SoundPitch), 3)
    End Sub

#End Region

End Class
