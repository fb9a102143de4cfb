Partial Friend Class frmMusicPlayer
    ''' <summary>
    ''' What MusicShowPosition does: show the form's position, or set the loop start or end.
    ''' </summary>
    Private Enum MSP
        DISPLAY_FORM
        POSITION_START
        POSITION_END
    End Enum

    ''' <summary>
    ''' Play state reported by the engine in use (MusicX.MusicPlayerType).
    ''' </summary>
    Private Function MeEngineStatus() As MediaConstants.MediaStatus
        Select Case MusicX.MusicPlayerType
            Case MusicX.MusicPlayerTypeEnum.WINAMP
                Return WinAMP_Control.Winamp_GetStatus()
            Case MusicX.MusicPlayerTypeEnum.APICONTROL
                If PlayerApi IsNot Nothing Then Return PlayerApi.Status
            Case MusicX.MusicPlayerTypeEnum.WMP
                If PlayerWmp IsNot Nothing Then Return PlayerWmp.Status
            Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                Return DirectShowX.DirectShow_Status()
        End Select
        Return MediaConstants.MediaStatus.ERROR
    End Function

    Public Function MusicIsPlaying() As Boolean
        Try
            Return MeEngineStatus() = MediaConstants.MediaStatus.PLAYING
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Play position in seconds of the engine in use.
    ''' </summary>
    Public Function GetPositionSec() As Single
        Try
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    Return WinAMP_Control.Winamp_GetTrackPositionMillisec() * 0.001F
                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    If PlayerApi IsNot Nothing Then Return CSng(PlayerApi.PositionInSec)
                Case MusicX.MusicPlayerTypeEnum.WMP
                    If PlayerWmp IsNot Nothing Then Return CSng(PlayerWmp.PositionInSec)
                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    Return DirectShowX.DirectShow_GetPositionSec()
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Moves the engine in use to PositionSec (negative is 0), keeping play or pause.
    ''' </summary>
    Public Sub SetPositionSec(ByVal PositionSec As Single)
        Try
            If PositionSec < 0 Then PositionSec = 0
            Select Case MusicX.MusicPlayerType
                Case MusicX.MusicPlayerTypeEnum.WINAMP
                    WinAMP_Control.Winamp_SetTrackPositionMillisec(CInt(PositionSec * 1000))
                Case MusicX.MusicPlayerTypeEnum.APICONTROL
                    If PlayerApi IsNot Nothing Then PlayerApi.PositionInSec = PositionSec
                Case MusicX.MusicPlayerTypeEnum.WMP
                    If PlayerWmp IsNot Nothing Then PlayerWmp.PositionInSec = PositionSec
                Case MusicX.MusicPlayerTypeEnum.DIRECT_SHOW
                    DirectShowX.DirectShow_PositionInSec(PositionSec)
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Back to the start of the loop.
    ''' </summary>
    Public Sub LoopJumpToStart()
        SetPositionSec(SoundLoopStartTimeSec)
    End Sub
End Class
