Option Explicit On
Option Strict On

Partial Module MusicX
    Public MpSound As MpSoundTypeRecord

    ''' <summary>
    ''' ProcessedFlag is cleared first, so every Exit Sub below leaves the key reported as unhandled
    ''' and the caller can pass it on.
    ''' </summary>
    Public Sub MusicPlayerProcessKeyDown(ByVal PassedKey As Keys, ByVal CTRL As Boolean, ByVal ALT As Boolean, ByVal ViaMusicPlayerFlag As Boolean, ByRef ProcessedFlag As Boolean)

        Try
            ProcessedFlag = False
            Select Case PassedKey
                Case Keys.A '  Loop
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    ' The key counts as handled even when the player is not loaded or a quick or
                    ' queue playlist is active, so it is swallowed without toggling the loop.
                    If Csds2X.MusicPlayerLoadedFlag AndAlso Not (CSDS1.MusicQuickPlaylistActiveFlag Or CSDS1.MusicQueuePlaylistActiveFlag) Then
                        Csds2X.FormMusicPlayer.AutoLoopToggle()
                    End If

                Case Keys.B '  Pause Prompting Timer
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ' B, S and T are only marked handled when the timer is in the state they act
                    ' on; otherwise the key stays unhandled.
                    If Not Csds2X.TipTimer.IsActive Then
                        ProcessedFlag = True
                        Csds2X.TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Break)
                    End If

                Case Keys.C '  Cue Sheets
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicCueSheetLoad()

                Case Keys.D '  Database
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicLoadFromDatabaseShow()

                Case Keys.E
                    ' Ctrl+E only edits the sequence when the dance view is the active form. Any
                    ' other Ctrl+E falls through to the special events window, because only ALT is
                    ' excluded there.
                    If CTRL AndAlso Csds2X.DanceViewLoadedFlag AndAlso Form.ActiveForm Is Csds2X.FormDanceView Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.DvEditSeq(False)
                    End If
                    If ProcessedFlag Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicSpecialEventsShow()

                Case Keys.F '  Fade
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicPlayerControl(Mpc.FADE_OUT)

                Case Keys.G
                    ' Ctrl+G in the active dance view calls DvEditSeq(True), the Ctrl+E call with
                    ' the opposite argument. Otherwise G opens the cue sheet database, Ctrl
                    ' included.
                    If Csds2X.DanceViewLoadedFlag Then
                        If CTRL Then
                            If Form.ActiveForm Is Csds2X.FormDanceView Then
                                ProcessedFlag = True
                                Csds2X.FormDanceView.DvEditSeq(True)
                            End If
                        End If
                    End If
                    If ProcessedFlag Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    CueSheetsX.CueSheetDatabaseShow()

                Case Keys.H '  History
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicHistoryListRoutX.MusicHistoryShow()

                Case Keys.I '  Sound Queue
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicQueueShow()

                Case Keys.J '  Sequence Viewer
                    If ALT Then Exit Sub
                    ' When the sequence viewer is not loaded and the music database edit is
                    ' active, J is left unhandled.
                    If Csds2X.SeqViewLoadedFlag Then
                        ProcessedFlag = True
                        WindowMakeSureNotMinimized(Csds2X.FormSeqView)
                        Csds2X.FormSeqView.Show()
                    ElseIf Not CSDS1.MusicEditDatabaseIsActiveFlag Then
                        ProcessedFlag = True
                        DanceCallFromScreen(3)
                    End If

                Case Keys.L
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicPlayerControl(Mpc.LOOP_JUMP_TO_START)

                Case Keys.M
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    ' M toggles focus. From the player it sends the player back and focuses the
                    ' dance view, or the main form if none is loaded; from elsewhere it focuses
                    ' the player.
                    If ViaMusicPlayerFlag Then
                        If Csds2X.MusicPlayerLoadedFlag Then Csds2X.FormMusicPlayer.SendToBack()
                        If Csds2X.DanceViewLoadedFlag Then
                            FormSetFocus(Csds2X.FormDanceView)
                        Else
                            FormSetFocus(frmMain)
                        End If
                    Else
                        MusicPlayerSetFocus()
                    End If

                Case Keys.P '  Pause
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicPlayerControl(Mpc.PAUSE_OR_PLAY)

                Case Keys.Q '  QuickList
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    QuickListShow()

                Case Keys.R '  Remove Sequence
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ' R, U, X, Y and Z act only when the dance view is loaded and hand focus back
                    ' to the player if they came from it.
                    If Csds2X.DanceViewLoadedFlag Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.RemoveCurrentSequence()
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If

                Case Keys.S '  Stop Timer
                    ' This is done to stop the tips timer (or tells timer) 
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Csds2X.TipTimer.IsActive Then
                        ProcessedFlag = True
                        Csds2X.TipTimer.StopTimer()
                    End If

                Case Keys.T ' Begin Tips
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Not Csds2X.TipTimer.IsActive Then
                        ProcessedFlag = True
                        Csds2X.TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Tip)
                    End If

                Case Keys.U
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Csds2X.DanceViewLoadedFlag Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.SequenceUse()
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If

                Case Keys.V
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicLyricsLoad()

                Case Keys.W
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    ProcessedFlag = True
                    MusicPlayerControl(Mpc.REWIND)

                Case Keys.X
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Csds2X.DanceViewLoadedFlag Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.FrameChange(24)
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If

                Case Keys.Y
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Csds2X.DanceViewLoadedFlag Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.FrameChange(25)
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If

                Case Keys.Z
                    If CTRL Then Exit Sub
                    If ALT Then Exit Sub
                    If Csds2X.DanceViewLoadedFlag Then
                        ProcessedFlag = True
                        Csds2X.FormDanceView.FrameChange(36)
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If

                Case Keys.OemPeriod '  Increase playback speed
                    ' Period and comma are handled whatever the CTRL or ALT state and whether or
                    ' not the player is loaded.
                    ProcessedFlag = True
                    If Csds2X.MusicPlayerLoadedFlag Then Csds2X.FormMusicPlayer.TempoChangeByDelta(1)

                Case Keys.OemComma '  Decrease playback speed
                    ProcessedFlag = True
                    If Csds2X.MusicPlayerLoadedFlag Then Csds2X.FormMusicPlayer.TempoChangeByDelta(-1)

                Case Else
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Entries 1 to 10 are filled; slot 0 is not set. SoundFileType must already be sized to at
    ''' least 10, or the index error is reported and only the entries before it are set.
    ''' </summary>
    Public Sub MusicInitSoundFileType()
        Try
            With SoundFileType(1)
                .Extension = "mp3" : .ProseName = "MPEG-3 Audio Layer Files"
            End With
            With SoundFileType(2)
                .Extension = "wav" : .ProseName = "Waveform Audio Files"
            End With
            With SoundFileType(3)
                .Extension = "avi" : .ProseName = "Audio-Video Interleaved Files"
            End With
            With SoundFileType(4)
                .Extension = "aif" : .ProseName = "Apple AIFF Files"
            End With
            With SoundFileType(5)
                .Extension = "au" : .ProseName = "Next/Sun Files"
            End With
            With SoundFileType(6)
                .Extension = "mid" : .ProseName = "MIDI Files"
            End With
            With SoundFileType(7)
                .Extension = "ogg" : .ProseName = "Ogg Vorbis Files"
            End With
            With SoundFileType(8)
                .Extension = "cda" : .ProseName = "CD Audio Files"
            End With
            With SoundFileType(9)
                .Extension = "wma" : .ProseName = "Windows Media Audio Files"
            End With
            With SoundFileType(10)
                .Extension = "m4a" : .ProseName = "MPEG-4 Audio Layer Files"
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' A label of "-" counts as no label. " RB " with "123" gives "  ---  RB 123", "-" with "45"
    ''' gives "  ---  45", and both blank gives "". A Nothing argument makes Trim throw, so "" is
    ''' returned after the error is reported.
    ''' </summary>
    Public Function MusicGetLabelAndRecStr(ByRef LabelName As String, ByRef LabelNumber As String) As String

        Try
            Dim LStr As String = LabelName.Trim
            If LStr = "-" Then LStr = ""
            Dim NStr As String = LabelNumber.Trim

            '  Note: String.IsNullOrEmpty treats null as well as zero length strings as equal
            If String.IsNullOrEmpty(LStr) And String.IsNullOrEmpty(NStr) Then Return ""
            Return "  ---  " & (LStr & " " & NStr).Trim

        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the title followed by the label and number suffix, for example "Title  ---  RB 123".
    ''' Returns an empty string on any error.
    ''' </summary>
    Public Function MusicGetIdStr(ByRef MusicRec As DatabaseCsdsX.MusicRecord) As String

        Try
            Dim TStr As String = MusicRec.Title.Trim
            Dim Lid As String = Csds2X.MusicLabels.IdToLabelName(MusicRec.LabelId, 0)

            Return TStr & MusicGetLabelAndRecStr(Lid, MusicRec.LabelNumber)

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
        Return String.Empty

    End Function

    ''' <summary>
    ''' Bit 128 suppresses the title and bit 64 suppresses the label, number and artist. Bit 2 adds
    ''' the artist when 64 is clear. For example, mask 0 gives "Title  ---  RB 123", mask 2 appends
    ''' "  ---  Artist", and mask 128 starts with the separator, as in "  ---  RB 123". The result
    ''' is "" when the player is not loaded.
    ''' </summary>
    Public Function MusicGetCurrentLoadedIdStr(ByVal OptionMask As Short) As String

        Try
            MusicGetCurrentLoadedIdStr = ""
            If Csds2X.MusicPlayerLoadedFlag Then
                If (OptionMask And 128) = 0 Then
                    '  NotEmbedInfoFlag Not set, We're clear to add TITLE 
                    MusicGetCurrentLoadedIdStr = MpSound.Title
                End If

                If (OptionMask And 64) = 0 Then
                    '  NotEmbedInfoFlag Not set, We're clear to add Label And Number, and Artist
                    If MpSound.LabelAndNumber.Length > 0 Then MusicGetCurrentLoadedIdStr &= "  ---  " & MpSound.LabelAndNumber
                    If ((OptionMask And 2) <> 0) AndAlso (MpSound.Artist.Length > 0) Then MusicGetCurrentLoadedIdStr &= "  ---  " & MpSound.Artist
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return ""
        End Try
    End Function

End Module
