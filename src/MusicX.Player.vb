''' <summary>
''' The player engine, the player size and the calls that drive the music player window from the
''' other windows (main window, tip timer, lists, editors).
''' </summary>
Partial Module MusicX

    Public Const SECONDS_TO_MILLISEC As Integer = 1000

    ''' <summary>
    ''' The engine that plays the music. The values are the ones stored in the registry under
    ''' "MusicPlayerType" and named by PlayerNameFromPlayerType.
    ''' </summary>
    Public Enum MusicPlayerTypeEnum
        WMP = 1
        WINAMP = 2
        APICONTROL = 6
        DIRECT_SHOW = 7
    End Enum
    ''' <summary>
    ''' The same engines under the names the player's load code uses.
    ''' </summary>
    Public Enum EnumMusicPlayerType
        VB6_WINDOWS_MEDIA = 1
        WINAMP_API = 2
        WINDOWS_API = 6
        DIRECTSHOW = 7
    End Enum
    ''' <summary>
    ''' The same engines under the names of the player's output buttons.
    ''' </summary>
    Public Enum EnumMusicOutputModule
        WINDOWS_MEDIA = 1
        WINAMP = 2
        WINDOWS_APLUGIN = 6
        DIRECTSHOW = 7
    End Enum

    ''' <summary>
    ''' Engine of the music player window (one of MusicPlayerTypeEnum), DirectShow by default.
    ''' </summary>
    Public MusicPlayerType As Integer = MusicPlayerTypeEnum.DIRECT_SHOW
    ''' <summary>
    ''' Engine of the listen window: 1 Windows Media, 6 Windows API or 7 DirectShow (no Winamp).
    ''' </summary>
    Public ListenPlayerType As Integer = MusicPlayerTypeEnum.DIRECT_SHOW
    ''' <summary>
    ''' Height of the player window, 1 (small) to 3 (large); see PlayerWidths.
    ''' </summary>
    Public MusicPlayerHeight As Integer = 3

    ''' <summary>
    ''' Passes one command to the music player window. Nothing is done when the window is not
    ''' loaded, because there is then no music to act on.
    ''' </summary>
    Public Sub MusicPlayerControl(ByVal Command As Mpc)
        Try
            If MusicPlayerLoadedFlag = False OrElse FormMusicPlayer Is Nothing Then Exit Sub
            With FormMusicPlayer
                Select Case Command
                    Case Mpc.FADE_OUT
                        .ControlFadeOut()
                    Case Mpc.LOOP_JUMP_TO_START
                        .LoopJumpToStart()
                    Case Mpc.PAUSE_OR_PLAY
                        .ControlPauseOrPlay(0)
                    Case Mpc.PLAY
                        ' Play only starts: music already playing is not paused.
                        If .MusicIsPlaying = False Then .ControlPauseOrPlay(0)
                    Case Mpc.STOP_AND_REWIND
                        .ControlStopAndRewind()
                    Case Mpc.REWIND
                        ' Back to the start without changing play or pause.
                        .SetPositionSec(0)
                End Select
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the music player window if it is not loaded, and brings it to the front.
    ''' </summary>
    Public Sub MusicPlayerSetFocus()
        Static IpFlag As Boolean
        If IpFlag Then Exit Sub
        IpFlag = True
        Try
            If MusicPlayerLoadedFlag = False OrElse FormMusicPlayer Is Nothing OrElse FormMusicPlayer.IsDisposed Then
                FormMusicPlayer = New frmMusicPlayer
            End If
            FormSizeX.FormEnsureVisible(MusicPlayerLoadedFlag, FormMusicPlayer)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        IpFlag = False
    End Sub

    Public Const MUSIC_PLAYER_SHOW As Short = 1

    ''' <summary>
    ''' The lowest "-2000 - label id" of the labels read (clsMusicLabels.RefreshData): the
    ''' label filters end there.
    ''' </summary>
    Public FLTR_END_LABEL As Integer = -1999

    ''' <summary>
    ''' Help topic of the music history window (CSDS1.HELP_MUSIC_HISTORY).
    ''' </summary>
    Public Enum IndexHelp
        MUSIC_PLAYER_HISTORY = HELP_MUSIC_HISTORY
    End Enum
    ''' <summary>
    ''' Icon of the "copy music files to a folder" prompt of the history window, the same one the
    ''' music database editor uses (161).
    ''' </summary>
    Public Enum FolderNameID
        MUSIC_HISTORY_COPY = 161
    End Enum

    ''' <summary>
    ''' OptionMask of MusicLoadFromUniqueId naming where the load comes from (a music list, as
    ''' the other list windows pass 128).
    ''' </summary>
    Public Enum MLM As Short
        MUSIC_COMPOSITE_HISTORY = 128
    End Enum

    ''' <summary>
    ''' Makes sure the music player window is loaded; MUSIC_PLAYER_SHOW also brings it to the
    ''' front.
    ''' </summary>
    Public Sub MusicPlayerLoad(ByVal OptionMask As Short)
        Try
            If MusicPlayerLoadedFlag = False OrElse FormMusicPlayer Is Nothing OrElse FormMusicPlayer.IsDisposed Then
                FormMusicPlayer = New frmMusicPlayer
                FormMusicPlayer.Show()
            ElseIf (OptionMask And MUSIC_PLAYER_SHOW) <> 0 Then
                FormSizeX.FormEnsureVisible(True, FormMusicPlayer)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the player and lets the user pick a music file to load into it.
    ''' </summary>
    Public Sub MusicLoadFromFile()
        MusicPlayerLoad(MUSIC_PLAYER_SHOW)
        If MusicPlayerLoadedFlag Then FormMusicPlayer.LoadFromFile()
    End Sub

    ''' <summary>
    ''' Brings the music player window, if loaded, in front of the other windows.
    ''' </summary>
    Public Sub MusicPlayerOnTop()
        If MusicPlayerLoadedFlag Then FormSizeX.FormEnsureVisible(True, FormMusicPlayer)
    End Sub

    ''' <summary>
    ''' The item of the music database editor last loaded into the player, and whether the
    ''' editor's message about an unknown label is off for the current run of "add files".
    ''' </summary>
    Public MpEditDbCurrentUniqueId As Integer
    Public MpEditDbDisableUnknownLabelMessageFlag As Boolean

    ''' <summary>
    ''' Opens the music database editor, or brings it to the front.
    ''' </summary>
    Public Sub MusicEditDatabaseShow()
        Try
            If MusicEditDbLoadedFlag = False OrElse FormMusicEditDb Is Nothing OrElse FormMusicEditDb.IsDisposed Then
                FormMusicEditDb = New frmMusicEditDb
            End If
            FormSizeX.FormEnsureVisible(MusicEditDbLoadedFlag, FormMusicEditDb)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the music database window (music to load), or brings it to the front.
    ''' </summary>
    Public Sub MusicDatabaseSetFocus()
        MusicLoadFromDatabaseShow()
    End Sub

    ''' <summary>
    ''' After a music window closed: the focus goes back to the dance view, else to the player.
    ''' </summary>
    Public Sub MusicUnloadForm()
        Try
            If DanceViewLoadedFlag Then
                FormDanceView.MeSetFocusToMe()
            ElseIf MusicPlayerLoadedFlag Then
                NorleniaMisc.FormSetFocus(FormMusicPlayer)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a dance (for the music played at it); "" when cancelled.
    ''' </summary>
    Public Function DanceSelectMinimal(ByVal DanceName As String) As String
        Dim Name As String = If(DanceName, "")
        DanceSelectX.DanceSelect(Name, 0)
        Return If(Name, "").Trim
    End Function

End Module
