Imports System.IO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports csds2.CSDS1

Partial Module MusicX
    ''' <summary>
    ''' These values are the field names matched in MusicColHeader and MusicColText. Several headers
    ''' display the value itself, so changing a value changes both the field name and its header
    ''' text. A new constant needs a case in both functions, or it falls through to Case Else.
    ''' </summary>
    Public Const MUSIC_FIELDNAME_RECORD_INDEX_HIDDEN As String = "HiddenRecIndex"
    Public Const MUSIC_FIELDNAME_TITLE As String = "Title"
    Public Const MUSIC_FIELDNAME_LABEL As String = "Label"
    Public Const MUSIC_FIELDNAME_LABEL_NUMBER As String = "LabelNum"
    Public Const MUSIC_FIELDNAME_RATING As String = "Rating"
    Public Const MUSIC_FIELDNAME_FLAGS As String = "Flags"
    Public Const MUSIC_FIELDNAME_LOOP_START_TIME As String = "LoopStartTime"
    Public Const MUSIC_FIELDNAME_LOOP_END_TIME As String = "LoopEndTime"
    Public Const MUSIC_FIELDNAME_DURATION As String = "Duration"
    Public Const MUSIC_FIELDNAME_BPM As String = "Bpm"
    Public Const MUSIC_FIELDNAME_EFFECTIVE_BPM As String = "EffectiveBpm"
    Public Const MUSIC_FIELDNAME_DELTA_TEMPO As String = "Tempo"
    Public Const MUSIC_FIELDNAME_PITCH As String = "Pitch"
    Public Const MUSIC_FIELDNAME_ARTIST As String = "Artist"
    Public Const MUSIC_FIELDNAME_FILE As String = "Filename"
    Public Const MUSIC_FIELDNAME_CUESHEET As String = "CueSheet"
    Public Const MUSIC_FIELDNAME_LYRICS As String = "Lyrics"
    Public Const MUSIC_FIELDNAME_COMMENTS As String = "Comments"
    Public Const MUSIC_FIELDNAME_PREVIEW_TEXT As String = "PreviewText"
    Public Const MUSIC_FIELDNAME_RHYTHM As String = "Rhythm"
    Public Const MUSIC_FIELDNAME_PHASE As String = "Phase"
    Public Const MUSIC_FIELDNAME_KEY As String = "Key"
    Public Const MUSIC_FIELDNAME_DATE_ADDED As String = "DateAdded"
    Public Const MUSIC_FIELDNAME_UNIQUE_ID As String = "ID"
    Public Const MUSIC_FIELDNAME_MARKERS As String = "Markers"
    Public Const MUSIC_FIELDNAME_LAST_PLAYED As String = "LastPlayed"
    Public Const MUSIC_FIELDNAME_CHOREOGRAPHER As String = "Choreographer"
    Public Const MUSIC_FIELDNAME_RELEASE_DATE As String = "ReleaseDate"
    Public Const MUSIC_FIELDNAME_ALBUM As String = "Album"
    Public Const MUSIC_FIELDNAME_TRACK As String = "Track"
    Public Const MUSIC_FIELDNAME_VOLUME_PRESET As String = "VolumePreset"
    Public Const MUSIC_FIELDNAME_BALANCE_PRESET As String = "BalancePreset"
    Public Const MUSIC_FIELDNAME_ORIGINAL_PERFORMER As String = "OriginalPerformer"
    Public Const MUSIC_FIELDNAME_GRAND_SQUARE_FLAG As String = "GrandSquareFlag"

    ''' <summary>
    ''' RemoveMusicFileExtension reads entries 1 to 10, so this array must hold at least 11 elements
    ''' by then. A shorter or unset array throws, and the error is reported by its handler.
    ''' </summary>
    Dim SoundFileType(SOUNDTYPE_MAX_INDEX) As SoundFileTypeRecord

    '****************************************************************************************************
    'Load Music into the Music Player
    '****************************************************************************************************
    Public Sub MusicLoadFromUniqueId(UniqueId As Integer, OptionMask As Short)
        Dim Success As Boolean

        Try

            'Read the record
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(UniqueId, Success, 3)
            ' No message is shown when the record cannot be read.
            If Success = False Then Exit Sub

            'Make sure music file exists
            Dim MusicPathnameMp3 As String = GetMp3Pathname(MusicRec.MusicPathname, Success)
            ' A missing file exits here without a message. MusicLoadFromMusicRec repeats this
            ' check, and that path is the one that shows MusicNotLoadedMsgBox.
            If Success = False Then
                Exit Sub
            End If

            'Load the music player
            MusicLoadFromMusicRec(MusicRec, OptionMask)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    '****************************************************************************************************
    'Load Music into the Music Player
    '****************************************************************************************************
    Public Sub MusicLoadFromMusicRec(ByRef MusicRec As DatabaseCsdsX.MusicRecord, OptionMask As Short)
        Dim MusicPathnameMp3 As String
        Dim Success As Boolean

        Try

            'Make sure music file exists
            MusicPathnameMp3 = GetMp3Pathname(MusicRec.MusicPathname, Success)
            If Success = False Then
                ' The message shows the stored pathname, not the resolved mp3 pathname.
                MusicNotLoadedMsgBox(MusicGetIdStr(MusicRec), MusicRec.MusicPathname, MusicRec.UniqueId)
                Exit Sub
            End If

            'If the current music is in the quick list, make sure it is OK to load it again
            If MusicSettings.PromptIfInQuickListFlag AndAlso MusicQuick.UniqueIdIsInList(MusicRec.UniqueId) Then
                Dim MessageFlag As Boolean
                MessageFlag = True
                ' AndAlso keeps FormMusicQuickList from being referenced when the quick list is
                ' not loaded, because referencing a Windows Forms default instance creates the
                ' form. No warning is shown while the quick list itself is the active form.
                If MusicQuickListLoadedFlag AndAlso System.Windows.Forms.Form.ActiveForm Is FormMusicQuickList Then MessageFlag = False
                If MessageFlag Then
                    Dim Response As MsgBoxResult
                    Dim DontAskAgain As Boolean
                    ' The answer is not checked. This message only warns, and loading goes on
                    ' whichever button is pressed.
                    Response = MyMsgBox2Checkbox(MusicRec.Title & vbNewLine & vbNewLine & _
                                                 "This item is also in the current quick list", _
                                                 MsgBoxStyle.Exclamation, _
                                                 "Music Load - Also in Quick List", _
                                                 "Do not check for this again", _
                                                 DontAskAgain)
                    ' The "do not check again" choice is written to the registry so that it holds
                    ' in later sessions.
                    If DontAskAgain Then
                        MusicSettings.PromptIfInQuickListFlag = False
                        RegistryX.RegistryWriteBoolean("MusicPromptIfInQuickListFlag", MusicSettings.PromptIfInQuickListFlag)
                    End If
                End If
            End If

            'Check for ConfirmIfAlreadyPlayingFlag
            If MusicSettings.ConfirmIfAlreadyPlayingFlag Then
                ' AndAlso means MusicPlayerMusicIsPlaying is called only once the player is
                ' loaded.
                If MusicPlayerLoadedFlag AndAlso MusicPlayerMusicIsPlaying() Then

                    Dim Response As MsgBoxResult
                    Dim DontAskAgain As Boolean
                    Response = MyMsgBox2Checkbox("Music player is currently playing another item." & _
                                                 vbNewLine & vbNewLine & "Stop playing and load the new item?", _
                                                 MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                                                 "Music Load - Confirm Stop Playing", _
                                                 "Do not check for this again", _
                                                 DontAskAgain, _
                                                 MMB2.NONE, MyMsgBox2X.MMB2_NOTEXT_BUTTON_1_YES, 0, 0, "", "", _
                                                 "Load the New Item")
                    ' The checkbox is saved even when the user cancels the load below.
                    If DontAskAgain Then
                        MusicSettings.ConfirmIfAlreadyPlayingFlag = False
                        RegistryX.RegistryWriteBoolean("MusicConfirmIfAlreadyPlayingFlag", MusicSettings.ConfirmIfAlreadyPlayingFlag)
                    End If
                    ' Only OK continues. Cancel, or closing the dialog, leaves the current music
                    ' playing and loads nothing.
                    If Response <> MsgBoxResult.Ok Then Exit Sub

                End If
            End If

            'Load the music player if necessary
            MusicPlayerLoad(MUSIC_PLAYER_SHOW)

            '*******************
            'Load the new music
            '*******************
            MusicToLoadRec = CopyOfMusicRecord(MusicRec)
            ' The player reads the track from MusicToLoadRec, so that must be set before this
            ' call.
            FormMusicPlayer.LoadFromMusicToLoadRec(OptionMask)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    '***********************************************************************************************************
    'Remove music file extension from a string.
    'For example, if called with a string "This Song.mp3", this function would return "This Song"; ".mp3' removed
    '***********************************************************************************************************
    Public Sub RemoveMusicFileExtension(ByRef TempStr As String)
        Dim FileExt As String
        Dim Loc As Integer

        Try
            'Process all sound file types
            For Kindex As Integer = 1 To 10

                'Search for the file extension in the text string
                FileExt = "." & SoundFileType(Kindex).Extension
                ' CompareMethod.Text matches regardless of case. InStr finds the first occurrence
                ' anywhere, not only at the end, and everything from there on is cut. "This
                ' Song.MP3" becomes "This Song", and "A.mp3 mix.mp3" becomes "A". Each extension
                ' in turn may cut the already shortened string again.
                Loc = InStr(1, TempStr, FileExt, CompareMethod.Text)

                'Delete file extension if (1) it is found and (2) it is not at the first position in the music name
                If Loc > 1 Then
                    TempStr = Mid(TempStr, 1, Loc - 1)
                End If
            Next

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '*************************************************************************
    'Return music column header
    '*************************************************************************
    Public Function MusicColHeader(MusicFieldName As String) As String
        Dim Temp As String

        Try
            Select Case MusicFieldName

                Case MUSIC_FIELDNAME_RECORD_INDEX_HIDDEN
                    Temp = "Index"

                Case MUSIC_FIELDNAME_TITLE
                    Temp = MUSIC_FIELDNAME_TITLE

                Case MUSIC_FIELDNAME_LABEL
                    Temp = MUSIC_FIELDNAME_LABEL

                Case MUSIC_FIELDNAME_LABEL_NUMBER
                    Temp = "Label #"

                Case MUSIC_FIELDNAME_FLAGS
                    Temp = "Genre Flags"

                Case MUSIC_FIELDNAME_LOOP_START_TIME
                    Temp = "Loop Start"

                Case MUSIC_FIELDNAME_LOOP_END_TIME
                    Temp = "Loop End"

                Case MUSIC_FIELDNAME_DURATION
                    Temp = MUSIC_FIELDNAME_DURATION

                Case MUSIC_FIELDNAME_DELTA_TEMPO
                    Temp = "% Tempo"

                Case MUSIC_FIELDNAME_BPM
                    Temp = "B.P.M."

                Case MUSIC_FIELDNAME_PITCH
                    Temp = MUSIC_FIELDNAME_PITCH

                Case MUSIC_FIELDNAME_EFFECTIVE_BPM
                    Temp = "Effective BPM"

                Case MUSIC_FIELDNAME_FILE
                    Temp = "File"

                Case MUSIC_FIELDNAME_CUESHEET
                    Temp = "Cue Sheet"

                Case MUSIC_FIELDNAME_LYRICS
                    Temp = MUSIC_FIELDNAME_LYRICS

                Case MUSIC_FIELDNAME_RATING
                    Temp = MUSIC_FIELDNAME_RATING

                Case MUSIC_FIELDNAME_RHYTHM
                    Temp = MUSIC_FIELDNAME_RHYTHM

                Case MUSIC_FIELDNAME_PHASE
                    Temp = MUSIC_FIELDNAME_PHASE

                Case MUSIC_FIELDNAME_KEY
                    Temp = MUSIC_FIELDNAME_KEY

                Case MUSIC_FIELDNAME_COMMENTS
                    Temp = MUSIC_FIELDNAME_COMMENTS

                Case MUSIC_FIELDNAME_PREVIEW_TEXT
                    Temp = "Preview Text"

                Case MUSIC_FIELDNAME_ARTIST
                    Temp = "Artist(s)"

                Case MUSIC_FIELDNAME_DATE_ADDED
                    Temp = "Date Added"

                Case MUSIC_FIELDNAME_UNIQUE_ID
                    Temp = MUSIC_FIELDNAME_UNIQUE_ID

                Case MUSIC_FIELDNAME_MARKERS
                    Temp = MUSIC_FIELDNAME_MARKERS

                Case MUSIC_FIELDNAME_LAST_PLAYED
                    Temp = "Last Played"

                Case MUSIC_FIELDNAME_CHOREOGRAPHER
                    Temp = MUSIC_FIELDNAME_CHOREOGRAPHER

                Case MUSIC_FIELDNAME_RELEASE_DATE
                    Temp = "Release Date"

                Case MUSIC_FIELDNAME_ALBUM
                    Temp = MUSIC_FIELDNAME_ALBUM

                Case MUSIC_FIELDNAME_TRACK
                    Temp = MUSIC_FIELDNAME_TRACK

                Case MUSIC_FIELDNAME_VOLUME_PRESET
                    Temp = "Volume Preset"

                Case MUSIC_FIELDNAME_BALANCE_PRESET
                    Temp = "Balance Preset"

                Case MUSIC_FIELDNAME_ORIGINAL_PERFORMER
                    Temp = "Original Performer"

                Case MUSIC_FIELDNAME_GRAND_SQUARE_FLAG
                    Temp = "Grand Square"

                ' An unknown field pops up a message box on every call and still returns header
                ' text.
                Case Else
                    MsgBox("MusicColHeader - MusicFieldName = " & MusicFieldName)
                    Temp = "Unknown Field = " & MusicFieldName
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return String.Empty
        End Try
        Return Temp
    End Function

    '*************************************************************************
    'Return music column text for a particular header and a particular music record
    '*************************************************************************
    Public Function MusicColText(MusicFieldName As String, ByRef MusicRec As DatabaseCsdsX.MusicRecord) As String
        Dim Temp As String
        Dim Marker As String
        Dim MarkerSec As String

        Try
            Temp = ""
            Select Case MusicFieldName
                Case MUSIC_FIELDNAME_RECORD_INDEX_HIDDEN
                    Temp = MusicRec.UniqueId.ToString

                Case MUSIC_FIELDNAME_TITLE
                    Temp = MusicRec.Title

                Case MUSIC_FIELDNAME_LABEL
                    Temp = MusicLabels.IdToLabelName(MusicRec.LabelId, 0)

                Case MUSIC_FIELDNAME_LABEL_NUMBER
                    Temp = MusicRec.LabelNumber

                Case MUSIC_FIELDNAME_RATING
                    Temp = MusicRec.Rating.ToString

                Case MUSIC_FIELDNAME_RHYTHM
                    Temp = MusicRec.Rhythm.ToString

                Case MUSIC_FIELDNAME_PHASE
                    Temp = MusicRec.Phase.ToString

                Case MUSIC_FIELDNAME_KEY
                    Temp = MusicRec.KeyOf.ToString

                Case MUSIC_FIELDNAME_FLAGS
                    Temp = MusicFlags.BitValueToStr(MusicRec, 0)

                Case MUSIC_FIELDNAME_LOOP_START_TIME
                    Temp = TimeInSecToStr(MusicRec.LoopStartTimeSec, 0)

                Case MUSIC_FIELDNAME_LOOP_END_TIME
                    Temp = TimeInSecToStr(MusicRec.LoopEndTimeSec, 0)

                Case MUSIC_FIELDNAME_DURATION
                    Temp = TimeInSecToStr(MusicRec.DurationSec, 0)

                Case MUSIC_FIELDNAME_DELTA_TEMPO
                    Temp = DeltaTempoToStr(MusicRec.DeltaTempo)

                Case MUSIC_FIELDNAME_EFFECTIVE_BPM
                    ' Effective BPM is the stored BPM times the tempo multiplier. CType to Integer
                    ' rounds to the nearest value, with ties going to even. For example, Bpm 128
                    ' at DeltaTempo 110 gives 128 * 1.05 = 134.4, shown as 134.
                    Temp = BpmToStr(CType(MusicRec.Bpm * PercentTempoFromDeltaTempo(MusicRec.DeltaTempo), Integer))

                Case MUSIC_FIELDNAME_BPM
                    Temp = BpmToStr(MusicRec.Bpm)

                Case MUSIC_FIELDNAME_PITCH
                    Temp = PitchToStr(MusicRec.Pitch)

                Case MUSIC_FIELDNAME_FILE
                    Temp = MusicRec.MusicPathname

                Case MUSIC_FIELDNAME_CUESHEET
                    Temp = MusicRec.CueSheetPathname

                Case MUSIC_FIELDNAME_LYRICS
                    Temp = MusicRec.LyricsPathname

                Case MUSIC_FIELDNAME_COMMENTS
                    Temp = MusicRec.Comments

                Case MUSIC_FIELDNAME_PREVIEW_TEXT
                    Temp = MusicRec.PreviewText

                Case MUSIC_FIELDNAME_ARTIST
                    Temp = MusicRec.Artist

                Case MUSIC_FIELDNAME_DATE_ADDED
                    Temp = TimeConvertX.DateToYMD(MusicRec.DateAdded)

                Case MUSIC_FIELDNAME_UNIQUE_ID
                    Temp = MusicRec.UniqueId.ToString

                Case MUSIC_FIELDNAME_MARKERS
                    Temp = ""
                    ' Marker slots 1 to 20 are read; slot 0 never is. A slot is skipped only when
                    ' its time is 0.0 and its name is also empty, so a named marker at zero
                    ' seconds is still listed. Each entry is written as time=name=, followed by
                    ' two spaces, with the name passed through LeftJustify with width 3.
                    For i As Integer = 1 To 20
                        Marker = MusicRec.MarkerName(i)
                        If MusicRec.MarkerSec(i) = 0.0 And Marker.Length = 0 Then Continue For
                        MarkerSec = TimeInSecToStr(MusicRec.MarkerSec(i), 0)
                        Temp = Temp & MarkerSec & "=" & JustifyRoutX.LeftJustify(Marker, 3) & "=  "
                    Next

                Case MUSIC_FIELDNAME_LAST_PLAYED
                    Temp = MusicLastPlayedToStr(MusicRec)

                Case MUSIC_FIELDNAME_CHOREOGRAPHER
                    Temp = MusicRec.Choreographer

                Case MUSIC_FIELDNAME_RELEASE_DATE
                    Temp = TimeConvertX.DateToYMD(MusicRec.ReleaseDate)

                Case MUSIC_FIELDNAME_ALBUM
                    Temp = MusicRec.Album

                Case MUSIC_FIELDNAME_TRACK
                    ' A track of zero or less means there is no track, and it is shown as blank.
                    If MusicRec.Track <= 0 Then
                        Temp = ""
                    Else
                        Temp = MusicRec.Track.ToString
                    End If

                Case MUSIC_FIELDNAME_VOLUME_PRESET
                    ' A preset is shown only when its Use flag is set and its value lies within 0
                    ' to 100, the same range MusicValidateRec enforces.
                    If MusicRec.UseVolumePreset Then
                        If MusicRec.VolumePreset < 0 Or MusicRec.VolumePreset > 100 Then
                            Temp = ""
                        Else
                            Temp = MusicRec.VolumePreset.ToString
                        End If
                    Else
                        Temp = ""
                    End If

                Case MUSIC_FIELDNAME_BALANCE_PRESET
                    If MusicRec.UseBalancePreset Then
                        If MusicRec.BalancePreset < 0 Or MusicRec.BalancePreset > 100 Then
                            Temp = ""
                        Else
                            Temp = MusicRec.BalancePreset.ToString
                        End If
                    Else
                        Temp = ""
                    End If

                Case MUSIC_FIELDNAME_ORIGINAL_PERFORMER
                    Temp = MusicRec.OriginalPerformer

                Case MUSIC_FIELDNAME_GRAND_SQUARE_FLAG
                    Temp = Y_Or_N.BooleanToStrYesOrEmpty(MusicRec.GrandSquareFlag)

                ' Unlike MusicColHeader, an unknown field returns the message as cell text without
                ' a popup.
                Case Else
                    Temp = "MusicColText: Unknown MusicFieldName = " & MusicFieldName
            End Select
            ' Every blank cell is shown as two double-quote characters instead of an empty string.
            ' This includes a track of zero and an unused preset. The exception path below returns
            ' a truly empty string.
            If String.IsNullOrEmpty(Temp) Then Temp = Chr(34) & Chr(34)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Temp = ""
        End Try
        Return Temp

    End Function

    '**************************************************************************************
    'Validate music record - Program does not run needed required values missing or invalid
    '**************************************************************************************
    Public Sub MusicValidateRec(ByRef MusicRec As DatabaseCsdsX.MusicRecord)
        ' The record is corrected in place: out-of-range values are reset to defaults instead of
        ' being rejected. DeltaTempo outside 50 to 150 becomes 100, and Pitch outside -120 to 120
        ' becomes 0.
        Dim Temp As Single

        Try
            If MusicRec.UniqueId < 0 Then MusicRec.UniqueId = 0
            If MusicRec.LabelId < 0 Then MusicRec.LabelId = 0
            If MusicRec.DeltaTempo < 50 Or MusicRec.DeltaTempo > 150 Then MusicRec.DeltaTempo = 100
            If MusicRec.Pitch < -120 Or MusicRec.Pitch > 120 Then MusicRec.Pitch = 0
            If MusicRec.DurationSec < 0 Then MusicRec.DurationSec = 0
            ' Duration is clamped above before the loop end is checked, and the loop end is fixed
            ' here before the loop start is capped against it below. Reordering these steps can
            ' leave the start past the end. A loop end under 1 second becomes the duration. A loop
            ' end above Fix(duration) - 1 also becomes the duration, but only when a duration is
            ' known. For example, with DurationSec 185.7 the limit is 184.0, so a loop end of
            ' 184.5 becomes 185.7.
            Temp = MusicRec.LoopEndTimeSec
            If Temp < 1.0 Then
                MusicRec.LoopEndTimeSec = MusicRec.DurationSec
            Else
                If Temp > Fix(MusicRec.DurationSec) - 1.0 Then
                    If MusicRec.DurationSec > 0 Then MusicRec.LoopEndTimeSec = MusicRec.DurationSec
                End If
            End If
            Temp = MusicRec.LoopStartTimeSec
            If Temp < 0 Then
                MusicRec.LoopStartTimeSec = 0.0
            Else
                If Temp > MusicRec.LoopEndTimeSec Then MusicRec.LoopStartTimeSec = MusicRec.LoopEndTimeSec
            End If

            If MusicRec.Phase < 0 Then MusicRec.Phase = 0
            If MusicRec.Rhythm < 0 Then MusicRec.Rhythm = 0
            If MusicRec.Rating < 0 Then MusicRec.Rating = 0
            If MusicRec.Bpm < 0 Or MusicRec.Bpm > 9999 Then MusicRec.Bpm = 0
            If MusicRec.KeyOf < 0 Then MusicRec.KeyOf = 0

            ' Volume and balance presets are corrected only when in use, to 100 and 50
            ' respectively. Unused presets keep whatever value they hold.
            If MusicRec.UseVolumePreset Then
                If MusicRec.VolumePreset < 0 Or MusicRec.VolumePreset > 100 Then MusicRec.VolumePreset = 100
            End If
            If MusicRec.UseBalancePreset Then
                If MusicRec.BalancePreset < 0 Or MusicRec.BalancePreset > 100 Then MusicRec.BalancePreset = 50
            End If

            ' Replaces Nothing with an empty string for these two fields only. Other string fields
            ' are left as they are.
            If String.IsNullOrEmpty(MusicRec.MusicPathname) Then MusicRec.MusicPathname = ""
            If String.IsNullOrEmpty(MusicRec.Artist) Then MusicRec.Artist = ""
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '*************************************************
    'Convert from DeltaTempo value to % value
    '
    'int DeltaTempo     = 50 to 150
    '*************************************************
    Public Function PercentTempoFromDeltaTempo(DeltaTempo As Short) As Single

        Try
            ' Returns a multiplier, not a percentage. Each DeltaTempo step is worth 0.5%: 100
            ' gives 1.0, 50 gives 0.75 and 150 gives 1.25. Returns -1 if the calculation throws.
            PercentTempoFromDeltaTempo = 1.0! + CType((DeltaTempo - 100.0!) * 0.005, Single)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            PercentTempoFromDeltaTempo = -1.0!
        End Try
    End Function

    '*************************************************
    'Update modified music player parameters
    '*************************************************
    Public Sub MusicUpdateModifiedParameters(ByRef CancelFlag As Boolean)
        Try
            If MusicPlayerLoadedFlag Then
                FormMusicPlayer.UpdateModifiedParameters(CancelFlag)
            Else
                ' With no player loaded the caller is told not to cancel. On an exception,
                ' CancelFlag keeps the value the caller passed.
                CancelFlag = False
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************
    'Process shortcut keys or function keys via music player key press
    '******************************************************************************************************
    Public Sub MusicPlayerProcessKeyDown(eventArgs As System.Windows.Forms.KeyEventArgs, _
                                         ViaMusicPlayerFlag As Boolean, _
                                         Optional SwapControlFlag As Boolean = False)
        Dim ControlFlag As Boolean
        Dim AltFlag As Boolean
        Dim DoneFlag As Boolean

        Try

            'Shortcut keys
            ControlFlag = eventArgs.Control
            ' SwapControlFlag inverts the Control state, so a key pressed without Control is
            ' handled as if Control were held, and the reverse.
            If SwapControlFlag Then ControlFlag = Not ControlFlag
            AltFlag = eventArgs.Alt
            MusicPlayerProcessKeyDown(eventArgs.KeyCode, ControlFlag, AltFlag, ViaMusicPlayerFlag, DoneFlag)
            ' A handled shortcut marks the key Handled and skips function-key handling, so
            ' shortcuts take precedence over function keys.
            If DoneFlag Then
                eventArgs.Handled = True
                Exit Sub
            End If

            'Process function keys
            Select Case eventArgs.KeyCode

                Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, _
                     Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12

                    ' Function keys are passed on only when the dance view is loaded, whatever
                    ' modifiers are held. Focus goes back to the music player when the key came
                    ' through it. Handled is not set here.
                    If DanceViewLoadedFlag Then
                        FormDanceView.FunctionKeyProcess(eventArgs)
                        If ViaMusicPlayerFlag Then MusicPlayerSetFocus()
                    End If
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
