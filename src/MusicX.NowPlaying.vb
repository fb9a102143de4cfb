Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports DevExpress.Utils

Partial Module MusicX

#Region "Variables/Enums/Structs"


#End Region

#Region "Music Player (Jukebox)"

    ''' <summary>
    ''' While this is set, MusicUpdateNowPlaying does not start a queue load.
    ''' </summary>
    Public LoadFromMusicRecIpFlag As Boolean

    Public COLOR_PLAYING, COLOR_FADING, COLOR_PAUSED, COLOR_STOPPED As Color

    Public Sub MusicUpdateNowPlaying(DebugSpot As Integer, OptionMask As Short)
        Static OldMusicPlayerState As EnumMusicPlayerState = EnumMusicPlayerState.UNDEFINED

        Dim BackColor, ForeColor As Color
        Dim ErrFlag, LabelNumberFlag, LyricsFlag, PlayingFlag As Boolean
        Dim CurState As EnumMusicPlayerState
        Dim TitleStr As String = String.Empty
        Dim IdStr, ArtistStr As String
        Dim CueSheetFlag As Boolean


        ErrFlag = False
        Try
            ' The redraw is skipped only when bit 1 of OptionMask is clear, the state is
            ' unchanged, the state is not STOPPED and the player form is loaded. Setting bit 1
            ' forces a full redraw, and STOPPED always redraws.
            If (OptionMask And 1) = 0 AndAlso
               (MusicPlayerState = OldMusicPlayerState) AndAlso
               (MusicPlayerState <> EnumMusicPlayerState.STOPPED) Then
                If MusicPlayerLoadedFlag = False Then
                Else
                    Exit Sub
                End If
            End If


            ' CurState keeps the state from the previous call. The queue auto-load below needs
            ' this old value to detect a transition, so it must be read before OldMusicPlayerState
            ' is overwritten.
            CurState = OldMusicPlayerState
            OldMusicPlayerState = MusicPlayerState
            ArtistStr = MusicGetCurrentLoadedIdStr(64)
            IdStr = MusicGetCurrentLoadedIdStr(130)
            PlayingFlag = (MusicPlayerState = EnumMusicPlayerState.PLAYING)
            CueSheetFlag = False
            If MpSound.CueSheetPathname.Length <= 0 OrElse
               MpSound.CueSheetPathname = "<none>" Then
            Else
                CueSheetFlag = True
            End If

            LyricsFlag = False
            If MpSound.LyricsPathname.Length <= 0 OrElse
               MpSound.LyricsPathname = "<none>" Then
            Else
                LyricsFlag = True
            End If
            Select Case MusicPlayerState
                Case EnumMusicPlayerState.PLAYING
                    TitleStr = "Now playing..."
                    BackColor = COLOR_PLAYING
                    ForeColor = Color.Black

                Case EnumMusicPlayerState.FADING
                    TitleStr = "Fading..."
                    BackColor = COLOR_FADING
                    ForeColor = Color.Black

                ' With no file or no player, the ID and artist are blanked so the windows do not
                ' show stale track details.
                Case EnumMusicPlayerState.NO_FILE
                    TitleStr = "No music file loaded"
                    IdStr = ""
                    ArtistStr = ""
                    BackColor = SystemColors.Control
                    ForeColor = SystemColors.ControlText

                Case EnumMusicPlayerState.PAUSED
                    TitleStr = "Paused..."
                    BackColor = COLOR_PAUSED
                    ForeColor = Color.Black

                Case EnumMusicPlayerState.NOT_LOADED, EnumMusicPlayerState.UNDEFINED   ' not loaded since the start
                    TitleStr = "Music player not loaded"
                    ArtistStr = ""
                    IdStr = ""
                    BackColor = SystemColors.Control
                    ForeColor = SystemColors.ControlText

                Case EnumMusicPlayerState.LOADING
                    TitleStr = "Loading music player..."
                    ArtistStr = ""
                    IdStr = ""
                    BackColor = SystemColors.Control
                    ForeColor = SystemColors.ControlText

                Case EnumMusicPlayerState.STOPPED
                    TitleStr = "Stopped..."
                    BackColor = COLOR_STOPPED
                    ForeColor = Color.Black

                Case Else
                    MsgBox("Unknown MusicPlayerState = " & MusicPlayerState)
            End Select


            If MusicEditDbLoadedFlag Then
                FormMusicEditDb.UpdateNowPlaying(ForeColor,
                                                    BackColor,
                                                    TitleStr,
                                                    ArtistStr,
                                                    IdStr,
                                                    PlayingFlag,
                                                    CueSheetFlag,
                                                    LyricsFlag)
            End If

            Dim TmpMusicQuickList As frmMusicQuicklist
            If MusicQuickListLoadedFlag Then
                TmpMusicQuickList = FormMusicQuickList
                TmpMusicQuickList.NowPlayingControl1.UpdateState(TitleStr,
                                                                 ArtistStr,
                                                                 IdStr,
                                                                 BackColor,
                                                                 ForeColor,
                                                                 1)
                TmpMusicQuickList.PositionNowPlaying()
                TmpMusicQuickList.MusicControl1.NowPlaying(PlayingFlag,
                                                                 CueSheetFlag,
                                                                 LyricsFlag,
                                                                 True,
                                                                 BackColor)
                TmpMusicQuickList.Refresh()
                TmpMusicQuickList = Nothing
            End If

            Dim TmpMusicLoadFromDb As frmMusicLoad
            If MusicLoadFromDbLoadedFlag Then
                TmpMusicLoadFromDb = FormMusicLoadFromDb
                TmpMusicLoadFromDb.NowPlayingControl1.UpdateState(TitleStr,
                                                               ArtistStr,
                                                               IdStr,
                                                               BackColor,
                                                               ForeColor,
                                                               1)
                TmpMusicLoadFromDb.PositionNowPlaying()
                If TmpMusicLoadFromDb.MusicControl1 IsNot Nothing Then
                    TmpMusicLoadFromDb.MusicControl1.NowPlaying(PlayingFlag,
                                                               CueSheetFlag,
                                                               LyricsFlag,
                                                               True,
                                                               BackColor)
                End If
                TmpMusicLoadFromDb.Refresh()
                TmpMusicLoadFromDb = Nothing
            End If

            Dim TmpMusicHistory As frmMusicHistory
            If MusicHistoryLoadedFlag Then
                TmpMusicHistory = FormMusicHistory
                TmpMusicHistory.NowPlayingControl1.UpdateState(TitleStr,
                                                               ArtistStr,
                                                               IdStr,
                                                               BackColor,
                                                               ForeColor,
                                                               1)
                TmpMusicHistory.PositionNowPlaying()
                TmpMusicHistory.MusicControl1.NowPlaying(PlayingFlag,
                                                               CueSheetFlag,
                                                               LyricsFlag,
                                                               True,
                                                               BackColor)
                TmpMusicHistory.Refresh()
                TmpMusicHistory = Nothing
            End If

            Dim TmpDanceView As frmDanceView
            If DanceViewLoadedFlag Then
                TmpDanceView = FormDanceView
                TmpDanceView.NowPlayingControl1.UpdateState(TitleStr,
                                                                 ArtistStr,
                                                                 IdStr,
                                                                 BackColor,
                                                                 ForeColor,
                                                                 1)
                TmpDanceView.PositionNowPlaying()
                TmpDanceView.MusicControl1.NowPlaying(PlayingFlag,
                                                                 CueSheetFlag,
                                                                 LyricsFlag,
                                                                 False,
                                                                 BackColor)
                TmpDanceView.Refresh()
                TmpDanceView = Nothing
            End If

            Dim TmpSeqView As frmSeqView
            If SeqViewLoadedFlag Then
                TmpSeqView = FormSeqView
                TmpSeqView.NowPlayingControl1.UpdateState(TitleStr,
                                                                 ArtistStr,
                                                                 IdStr,
                                                                 BackColor,
                                                                 ForeColor,
                                                                 1)
                TmpSeqView.PositionNowPlaying()
                TmpSeqView.MusicControl1.NowPlaying(PlayingFlag,
                                                                 CueSheetFlag,
                                                                 LyricsFlag,
                                                                 False,
                                                                 BackColor)
                TmpSeqView.Refresh()
                TmpSeqView = Nothing
            End If


            Dim TmpMusicCompositeHistory As frmMusicCompositeHistory
            If MusicCompositeHistoryLoadedFlag Then
                TmpMusicCompositeHistory = FormMusicCompositeHistory
                TmpMusicCompositeHistory.NowPlayingControl1.UpdateState(TitleStr,
                                                                        ArtistStr,
                                                                        IdStr,
                                                                        BackColor,
                                                                        ForeColor,
                                                                        1)
                TmpMusicCompositeHistory.PositionNowPlaying()
                TmpMusicCompositeHistory.MusicControl1.NowPlaying(PlayingFlag,
                                                                                 CueSheetFlag,
                                                                                 LyricsFlag,
                                                                                 True,
                                                                                 BackColor)
                TmpMusicCompositeHistory.Refresh()
                TmpMusicCompositeHistory = Nothing
            End If

            Dim TmpMusicDanceHistory As frmMusicDanceHistory
            If MusicDanceHistoryLoadedFlag Then
                TmpMusicDanceHistory = FormMusicDanceHistory
                TmpMusicDanceHistory.NowPlayingControl1.UpdateState(TitleStr,
                                                                        ArtistStr,
                                                                        IdStr,
                                                                        BackColor,
                                                                        ForeColor,
                                                                        1)
                TmpMusicDanceHistory.PositionNowPlaying()
                TmpMusicDanceHistory.MusicControl1.NowPlaying(PlayingFlag,
                                                                                 CueSheetFlag,
                                                                                 LyricsFlag,
                                                                                 True,
                                                                                 BackColor)
                TmpMusicDanceHistory.Refresh()
                TmpMusicDanceHistory = Nothing
            End If


            ' The main form is always updated. Unlike the other windows, it has no loaded flag
            ' guarding it.
            With frmMain
                .NowPlayingControl1.UpdateState(TitleStr,
                                                     ArtistStr,
                                                     IdStr,
                                                     BackColor,
                                                     ForeColor,
                                                     1)
                .PositionNowPlaying()
                .MusicControl1.NowPlaying(PlayingFlag,
                                          CueSheetFlag,
                                          LyricsFlag,
                                          False,
                                          BackColor)
                .Refresh()
            End With


            Dim TmpForm As Form
            ' frmCurrentPosition windows are found by scanning the open forms rather than through
            ' a loaded flag, so every open instance is updated.
            For Each TmpForm In Application.OpenForms
                If TypeOf TmpForm Is frmCurrentPosition Then
                    CType(TmpForm, frmCurrentPosition).MusicControl1.NowPlaying(PlayingFlag,
                                                                                CueSheetFlag,
                                                                                LyricsFlag,
                                                                                False,
                                                                                BackColor)
                End If
            Next

            ' Pending messages are processed after every window has repainted and before a queue
            ' load can start.
            DoEvents()

            ' While LoadFromMusicRecIpFlag is set, no queue load is attempted here, so a load
            ' already in progress is not interrupted by another.
            If LoadFromMusicRecIpFlag = False Then
                ' The next queued track loads only on a transition from PLAYING or FADING to
                ' STOPPED or PAUSED. The player must also be loaded, no quick or queue playlist
                ' may be active, and the database editor must be closed. Repeated calls in the
                ' same state never reload.
                If (CurState = EnumMusicPlayerState.PLAYING Or CurState = EnumMusicPlayerState.FADING) AndAlso
                   (MusicPlayerState = EnumMusicPlayerState.STOPPED Or MusicPlayerState = EnumMusicPlayerState.PAUSED) AndAlso
                   MusicPlayerLoadedFlag AndAlso
                   Not (MusicQuickPlaylistActiveFlag Or MusicQueuePlaylistActiveFlag) AndAlso
                   MusicEditDatabaseIsActiveFlag = False Then
                    MusicQueue.AttemptLoad()
                End If
            End If

            If ErrFlag Then
                MsgBox("MusicUpdateNowPlaying, DebugSpot = " & DebugSpot &
                       vbCrLf & vbCrLf & TitleStr)
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Sub MusicNotLoadedMsgBox(IdStr As String, MusicPathname As String, Optional UniqueId As Integer = -555)
        Dim Msg, FolderStr As String
        Dim OptionMask As Short


        Try
            Msg = "Music file not found" & vbCrLf & vbCrLf
            ' -555 means no unique ID was passed, and the ID line is then left out of the message.
            If UniqueId <> -555 Then
                Msg &= "Unique ID = " & UniqueId & vbCrLf & vbCrLf
            End If
            OptionMask = 8193

            If IdStr.Length > 0 Then
                Msg &= IdStr & vbCrLf & vbCrLf
                ' Bit 2 is added only when an ID string is included in the message.
                OptionMask = OptionMask Or 2
            End If
            Msg &= MusicPathname & vbCrLf & vbCrLf

            FolderStr = FolderFromPathname(MusicPathname, 0)
            If FolderStr.Length <= 0 Then
                Msg &= "No folder specified for this music file!"

            ElseIf ExistFolder(FolderStr) = False Then
                Msg &= "Folder not found" & vbCrLf & vbCrLf &
                  "Folder = " & FolderStr

            Else
                ' Bit 32 is added only when the folder exists. Only this branch tells the user to
                ' click a link to open it.
                OptionMask = OptionMask Or 32
                Msg &= "Click link below to open folder" & vbCrLf & FolderStr
            End If

            Call MyMsgBox2NoReturn(Msg, MsgBoxStyle.Exclamation, "CSDS Music Player", MMB2.MUSIC, OptionMask, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Private Function MusicAlreadyLoaded(ByRef MusicRec As DatabaseCsdsX.MusicRecord) As Boolean

        Try
            ' A record counts as already loaded only when the loaded sound has a unique ID above
            ' zero. An unset ID of 0 or below never matches.
            If MpSound.UniqueId > 0 AndAlso
               MusicRec.UniqueId = MpSound.UniqueId Then
                Return True
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return False
    End Function

    Public Sub MusicPlayViaMusicRec(ByRef MusicRec As DatabaseCsdsX.MusicRecord)
        Dim ExitFlag As Boolean

        Try
            ' The same track already loaded is just played. There is no reload and no
            ' modified-parameters check.
            If MusicAlreadyLoaded(MusicRec) Then
                MusicPlayerControl(Mpc.PLAY)
                Exit Sub
            End If

            ' MusicUpdateModifiedParameters can set ExitFlag, which cancels the load.
            Call MusicUpdateModifiedParameters(ExitFlag)
            If ExitFlag Then
                Exit Sub
            End If

            MusicLoadFromMusicRec(MusicRec, 64)

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Sub MusicPlayViaUniqueId(UniqueId As Integer)
        Dim ReadFlag As Boolean
        Dim MusicRec As DatabaseCsdsX.MusicRecord

        Try
            ' If the record cannot be read, nothing is played and no message is shown.
            MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, ReadFlag, 1)
            If ReadFlag Then
                MusicPlayViaMusicRec(MusicRec)
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Sub MusicUpdateSoundLabelNumberAndArtist()


        Try
            ' A Nothing artist means no record is waiting to load. The label ID is then -1 and the
            ' label text and artist are empty.
            If MusicToLoadRec.Artist Is Nothing Then
                MpSound.LabelId = -1
                MpSound.LabelAndNumber = ""
                MpSound.Artist = ""
            Else
                MpSound.LabelId = MusicToLoadRec.LabelId
                MpSound.LabelAndNumber = MusicSoundLabelNumberFromMusicRec(MusicToLoadRec)
                MpSound.Artist = MusicToLoadRec.Artist.Trim
            End If
            If MusicPlayerLoadedFlag Then
                FormMusicPlayer.UpdateLabelAndNumber()
            End If


        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Function MusicMarkersToStr(ByRef MusicRec As DatabaseCsdsX.MusicRecord) As String
        Dim SBuilder As New StringBuilder
        Dim MarkerStr As String
        Dim I As Integer

        Try
            ' Marker slots 1 to 20 are joined with commas and no spaces, and empty slots are
            ' skipped. Example: "Intro", "", "Break" gives "Intro,Break".
            For I = 1 To 20
                MarkerStr = MusicRec.MarkerName(I)
                If MarkerStr.Length > 0 Then
                    If SBuilder.Length > 0 Then
                        SBuilder.Append(",")
                    End If
                    SBuilder.Append(MarkerStr)
                End If
            Next
            Return SBuilder.ToString

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return String.Empty
    End Function

    Private Function MusicLastPlayedToStr(ByRef MusicRec As DatabaseCsdsX.MusicRecord) As String

        Try
            ' Dates in 1900 or earlier, including the default date, mean never played and give "".
            If MusicRec.TimeLastPlayed.Year > 1900 Then
                Return DateToYMD(MusicRec.TimeLastPlayed)
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return String.Empty
    End Function

    Public Sub MusicSpecialEventsShow()

        Try
            ' A form is created only when none is loaded, so the existing window is reused and
            ' brought into view.
            If MusicSpecialEventsLoadedFlag = False Then
                FormMusicSpecialEvents = New frmMusicSpecialEvents
            End If

            FormEnsureVisible(MusicSpecialEventsLoadedFlag, FormMusicSpecialEvents)

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Sub MusicQueueShow()

        Try
            ' The queue window is created only when none is loaded, so one instance is reused.
            If MusicQueueLoadedFlag = False Then
                FormMusicQueue = New frmMusicQueue
            End If
            FormEnsureVisible(MusicQueueLoadedFlag, FormMusicQueue)

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Sub MusicRecAddCueSheetAndLyrics(ByRef MusicRec As DatabaseCsdsX.MusicRecord)
        Dim LabelNumber As String
        Dim CsRec As DatabaseCsdsX.CueSheetRecord
        Dim StrTmp As String
        Dim BlankFlag As Boolean
        Dim LyRec As DatabaseCsdsX.LyricsRecord

        Try
            ' Nothing changes unless the record has a label ID above zero, a non-blank label
            ' number and an existing cue sheet folder.
            If MusicRec.LabelId <= 0 Then
                Exit Sub
            End If
            LabelNumber = MusicRec.LabelNumber.Trim
            If String.IsNullOrEmpty(LabelNumber) Then
                Exit Sub
            End If
            If ExistFolder(CueSheetFolder) = False Then
                Exit Sub
            End If

            ' The cue sheet database is opened only for this single lookup and closed straight
            ' after it.
            CueSheetDatabase.DatabaseOpen()
            CsRec = CueSheetDatabase.RecFromLabelIdAndNumber(MusicRec.LabelId, LabelNumber, 0)
            CueSheetDatabase.DatabaseClose()

            If CsRec.UniqueId > 0 Then
                'Music Rec
                StrTmp = MusicRec.CueSheetPathname
                BlankFlag = String.IsNullOrEmpty(StrTmp)
                If BlankFlag = False Then
                    ' A pathname containing "SD:" is treated like a blank one and replaced from
                    ' the cue sheet database. Any other non-empty pathname is left unchanged.
                    BlankFlag = InStr(1, StrTmp, "SD:", vbTextCompare) > 0
                End If

                If BlankFlag Then
                    MusicRec.CueSheetPathname = GetCueSheetPathname(MusicRec.LabelId,
                                                                      MusicRec.LabelNumber,
                                                                      CsRec.Title)
                    ' The artist is overwritten from the cue sheet only when the cue sheet
                    ' pathname is being replaced.
                    MusicRec.Artist = HtmlRoutX.HtmlEntitiesRemove(CsRec.ArtistsList)
                End If

                If ExistFolder(LyricsFolder) Then
                    StrTmp = MusicRec.LyricsPathname
                    BlankFlag = String.IsNullOrEmpty(StrTmp)
                    If BlankFlag = False Then
                        ' Lyrics pathnames containing "LY:" count as blank, matching the "SD:"
                        ' rule for cue sheets.
                        BlankFlag = InStr(1, StrTmp, "LY:", vbTextCompare) > 0
                    End If
                    If CsRec.LyricsId > 0 Then

                        If BlankFlag Then
                            LyRec = LyricsDatabase.GetRecByLyricsId(CsRec.LyricsId)
                            If LyRec.LyricsId > 0 Then
                                MusicRec.LyricsPathname = GetLyricsPathname(CsRec.LyricsId,
                                                                             LyRec.Title)
                                ' The original performer is filled from the lyrics record only
                                ' when it is empty, so an existing value is never overwritten.
                                If String.IsNullOrEmpty(MusicRec.OriginalPerformer) Then
                                    StrTmp = LyRec.RecordedBy.Trim
                                    If StrTmp.Length > 0 Then
                                        MusicRec.OriginalPerformer = StrTmp
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' If the cue sheet has no lyrics ID, a blank or "LY:" lyrics pathname is
                        ' cleared to "". A user-entered pathname is kept.
                        If BlankFlag Then
                            MusicRec.LyricsPathname = ""
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

    Public Function PadLabelNumber(LabelNumber As String) As String
        Dim I, J, K, IMax As Integer
        Dim DigitStr As String


        Try
            ' Leading zeros are stripped, then the run of leading digits is counted. Spaces are
            ' added on the left so that run becomes six characters wide. Example: "00123A" becomes
            ' "123A", which has 3 digits, so 3 spaces are added to give "   123A".
            LabelNumber = LabelNumber.TrimStart("0"c)
            IMax = LabelNumber.Length
            I = 0
            While I < IMax
                I += 1
                DigitStr = LabelNumber.Substring(I - 1, 1)
                If DigitStr < "0" OrElse
                    DigitStr > "9" Then

                    I -= 1
                    IMax = 0
                End If
            End While

            J = 6 - I
            If J > 0 Then
                LabelNumber = Space(J) & LabelNumber
            End If

            Return LabelNumber


        Catch ex As Exception
            ExceptionMessage(ex)
            Return ""
        End Try


    End Function

    Public Sub MusicCopyMusicFiles(
                ByVal CurForm As Form,
           ByRef ArrayUniqueId() As Integer,
           ByVal NArrayUniqueId As Integer,
           ByRef DestinationFolder As String)
        Dim I, J As Integer
        Dim MusicRec As DatabaseCsdsX.MusicRecord
        Dim MusicPathname, Msg As String
        Dim NoteFolder As String
        Dim ReadFlag As Boolean
        Dim FileExistFlag As Boolean
        Dim Response As MsgBoxResult
        Dim Mp3Pathname As String
        Dim CopiedFlag As Boolean

        Try
            If NArrayUniqueId <= 0 Then
                Exit Sub
            End If

            Dim InProgress = New clsInProgress
            With InProgress
                .SetCallingForm(CurForm)
                .FormCaption = "Copying files..."
                .IpMessage = ""
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = NArrayUniqueId
                .BeginForm()
            End With

            J = 0
            ' ArrayUniqueId is used 1-based, from index 1 through NArrayUniqueId.
            For I = 1 To NArrayUniqueId
                InProgress.TryDoEvents()
                If InProgress.IsCancelled Then
                    I = NArrayUniqueId
                    Continue For
                End If
                MusicRec = MusicDatabase.RecordReadByUniqueId(ArrayUniqueId(I), ReadFlag, 1)
                If ReadFlag Then
                    InProgress.IpMessage = MusicRec.Title
                    Mp3Pathname = GetMp3Pathname(MusicRec.MusicPathname, FileExistFlag)
                    If FileExistFlag = False Then
                        Msg = "Music file not found" & vbCrLf & vbCrLf &
                          MusicGetIdStr(MusicRec) & vbCrLf & vbCrLf &
                          MusicRec.MusicPathname & vbCrLf & vbCrLf &
                          "Continue copying files?"
                        Response = MyMsgBox2(Msg,
                                             MsgBoxStyle.Exclamation Or
                                             MsgBoxStyle.YesNo,
                                              "", MMB2.MUSIC, 3, 0, 0, "", "", "")
                        ' Answering No ends the loop after this item. Answering Yes skips only the
                        ' missing file.
                        If Response = MsgBoxResult.No Then
                            I = NArrayUniqueId
                        End If
                    Else
                        NoteFolder = FolderAndFilename(DestinationFolder, FilenameFromPathname(Mp3Pathname))
                        ' The copy is skipped when source and destination are the same file,
                        ' compared case-insensitively, so a file is never copied onto itself. Such
                        ' files are not counted in J.
                        If StrComp(Mp3Pathname, NoteFolder, vbTextCompare) <> 0 Then
                            Call FileCopyX(Mp3Pathname, NoteFolder, CopiedFlag, 17)
                            If CopiedFlag Then
                                ' J counts only files actually copied, so it can be less than the
                                ' number selected.
                                J += 1
                            End If
                        End If
                    End If
                End If
                With InProgress
                    .GaugeValue = I
                    .CounterValue = I
                End With
            Next

            InProgress.EndForm()
            InProgress = Nothing

            Msg = Plural(J, " file", 513) & "copied." &
                  vbCrLf & vbCrLf &
                  "Destination folder = " & DestinationFolder &
                  vbCrLf & vbCrLf &
                  "Open this folder?"

            ' DefaultButton2 makes "No" the default, so Enter does not open the folder.
            Response = MyMsgBox2Owner(CurForm, Msg, MsgBoxStyle.Question Or
                                                    MsgBoxStyle.YesNo Or
                                                    MsgBoxStyle.DefaultButton2,
                                                    "Open Folder - " & FilenameFromPathname(DestinationFolder),
                                                    MMB2.NONE, 0, 0, 0, "", "", "")
            If Response = MsgBoxResult.Yes Then
                ShellDocument(DestinationFolder, 0)
            Else
                FormSetFocus(CurForm)
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try


    End Sub

    Public Function MusicSoundLabelNumberFromMusicRec(ByRef MusicRec As DatabaseCsdsX.MusicRecord) As String

        Try
            Dim LabelName As String = MusicLabels.IdToLabelName(MusicRec.LabelId, 2) & " " & MusicRec.LabelNumber
            ' Trimming removes the separator space when either part is empty. Example: an empty
            ' label name with number "123" gives "123".
            LabelName = LabelName.Trim
            Return LabelName

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return String.Empty
    End Function

    Private Function PathnameWithinAppPath(ByRef PassedPathname As String,
                                           AppPath As String) As String
        Dim FilenameOnly As String
        Dim TmpStr As String
        Dim I As Integer
        Dim DoneFlag As Boolean


        Try
            ' Only the local copy is trimmed, so PassedPathname is returned to the caller
            ' unchanged.
            TmpStr = PassedPathname

            ' Everything up to and including the first colon is dropped, which removes a drive
            ' letter. A pathname ending in that colon has nothing left and returns "".
            I = InStr(TmpStr, ":", vbBinaryCompare)
            If I > 0 Then
                If I = TmpStr.Length Then
                    Return ""
                End If

                TmpStr = Mid(TmpStr, I + 1)
            End If

            TmpStr = TmpStr.Replace("\\", "\")
            I = InStr(TmpStr, "\", vbBinaryCompare)
            If I = 1 Then
                If I = TmpStr.Length Then
                    Return ""
                End If

                ' A single leading backslash is removed so the remainder joins onto AppPath as a
                ' relative path.
                TmpStr = Mid(TmpStr, I + 1)
            End If

            ' Leading folders are dropped one at a time until a file is found under AppPath.
            ' Example: "D:\Music\Disco\a.mp3" tries AppPath\Music\Disco\a.mp3, then
            ' AppPath\Disco\a.mp3, then AppPath\a.mp3. If none exists, the result is "".
            DoneFlag = True
            While DoneFlag
                DoneFlag = False
                FilenameOnly = FolderAndFilename(AppPath, TmpStr)
                If ExistFile(FilenameOnly) Then
                    Return FilenameOnly
                End If

                I = InStr(TmpStr, "\", vbBinaryCompare)
                If I > 0 AndAlso I < TmpStr.Length Then

                    TmpStr = Mid(TmpStr, I + 1)
                    DoneFlag = True
                End If
            End While

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return ""
    End Function

    Public Function MusicPlayerMusicIsPlaying() As Boolean

        Try
            ' False is returned when the player form is not loaded.
            If MusicPlayerLoadedFlag Then
                Return FormMusicPlayer.MusicIsPlaying
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

        Return False
    End Function

    Public Sub MusicPlayerUpdateNonEssentials()
        Try
            If MusicPlayerLoadedFlag Then
                With FormMusicPlayer
                    ' The player form is disabled during the update so it takes no user input
                    ' until the update finishes.
                    .Enabled = False
                    .UpdateNonEssentials(555)
                    .Enabled = True
                End With
            End If

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    Public Sub MusicListViewList(FromWhere As Integer,
                                 ByRef GridControl As DevExpress.XtraGrid.GridControl,
                                       RemoveWhenLoadedFlag As Boolean,
                                 ByRef ModifiedFlag As Boolean)
        Dim UniqueId As Integer
        Dim UniqueIdArray() As Integer
        Dim NUniqueId As Integer
        Dim ExitFlag As Boolean

        Try
            ModifiedFlag = False

            UniqueIdArray = XtraGridGetArrayUniqueId(GridControl, 1, MUSIC_FIELDNAME_UNIQUE_ID)

            With New frmMusicTitleListView
                .FromWhere = FromWhere
                ' The grid ID array is used 1-based, so its count is Length - 1.
                .NUniqueId = UniqueIdArray.Length - 1
                .UniqueIdArray = UniqueIdArray
                .RemoveWhenLoadedFlag = RemoveWhenLoadedFlag
                .ShowDialog()
                UniqueId = .LoadUniqueId
                ' ModifiedFlag is returned even when nothing is chosen to load.
                ModifiedFlag = .ModifiedFlag
                .Dispose()
            End With

            If UniqueId <= 0 Then
                Exit Sub
            End If

            ' A track is not loaded while the database editor is active, or when the chosen ID is
            ' not valid in the music database.
            If MusicEditDatabaseIsActiveFlag Then
                Exit Sub
            End If
            If MusicDatabase.UniqueIdIsValid(UniqueId) = False Then
                Exit Sub
            End If

            Call MusicUpdateModifiedParameters(ExitFlag)
            If ExitFlag Then
                Exit Sub
            End If

            MusicLoadFromUniqueId(UniqueId, 128)


        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

    End Sub

#End Region

End Module
