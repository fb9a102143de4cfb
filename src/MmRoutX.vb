''' <summary>
''' The media-control (MCI) routines the Windows API player uses: each device is opened under an
''' alias and then played, paused, positioned and timed through that alias. There is no MCI
''' (winmm) here, so each alias drives a DirectShow filter graph (QuartzTypeLib); positions are
''' in frames: milliseconds for a file, 75 per second for a CD track.
''' </summary>
Module MmRoutX

    Private Class MmDevice
        Public Graph As QuartzTypeLib.FilgraphManager
        Public Status As MediaConstants.MediaStatus = MediaConstants.MediaStatus.STOPPED
        Public Speed As Integer = 1000   ' MCI speed, 1000 = normal
    End Class

    Private ReadOnly Devices As New Dictionary(Of String, MmDevice)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Opens FilePathname under AliasName, closing what the alias had open. OptionMask 1: no
    ''' message when the file cannot be opened.
    ''' </summary>
    Public Sub MmOpen(ByVal Hwnd As Integer, ByVal AliasName As String, ByVal FilePathname As String, ByVal DeviceTypeStr As String, _
                      ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        SuccessFlag = False
        MmClose(AliasName)
        Dim ErrMsg As String = ""
        Try
            If StrComp(DeviceTypeStr, "CDAudio", CompareMethod.Text) = 0 Then
                ErrMsg = "No CD audio device."
            Else
                Dim D As New MmDevice With {.Graph = New QuartzTypeLib.FilgraphManager}
                D.Graph.RenderFile(FilePathname)
                Devices(AliasName) = D
                SuccessFlag = True
            End If
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try
        If SuccessFlag = False AndAlso (OptionMask And 1) = 0 Then
            MyMsgBox2X.MyMsgBox2NoReturn("Unable to open music file" & vbCrLf & vbCrLf & FilePathname & vbCrLf & vbCrLf & ErrMsg, _
                                         MsgBoxStyle.Exclamation, "Music", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        End If
    End Sub

    Public Sub MmClose(ByVal AliasName As String)
        Dim D As MmDevice = Nothing
        If Devices.TryGetValue(AliasName, D) Then
            D.Graph.Stop()
            Devices.Remove(AliasName)
        End If
    End Sub

    ''' <summary>
    ''' Closes every alias still open (at program exit).
    ''' </summary>
    Public Sub MmCloseAll()
        For Each AliasName As String In Devices.Keys.ToList
            MmClose(AliasName)
        Next
    End Sub

    Private Function MeDevice(ByVal AliasName As String) As MmDevice
        Dim D As MmDevice = Nothing
        If Devices.TryGetValue(AliasName, D) Then Return D
        Return Nothing
    End Function

    Public Function MmGetStatus(ByVal AliasName As String) As MediaConstants.MediaStatus
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Return MediaConstants.MediaStatus.ERROR
        ' At the end of the media a playing device stops there.
        If D.Status = MediaConstants.MediaStatus.PLAYING AndAlso D.Graph.Duration > 0 AndAlso _
           D.Graph.CurrentPosition >= D.Graph.Duration Then
            D.Graph.Stop()
            D.Status = MediaConstants.MediaStatus.STOPPED
        End If
        Return D.Status
    End Function

    Public Function MmGetFramesPerSecond(ByVal AliasName As String, ByVal CdFlag As Boolean, ByVal CdTrack As Integer) As Integer
        Return If(CdFlag, 75, 1000)
    End Function

    Public Sub MmCdSeekToTrack(ByVal AliasName As String, ByVal CdTrack As Integer)
        Dim D As MmDevice = MeDevice(AliasName)
        If D IsNot Nothing Then D.Graph.CurrentPosition = 0
    End Sub

    ''' <summary>
    ''' Turns the audio of Channel ("left", "right" or "all") "on" or "off".
    ''' </summary>
    Public Sub MmChannelOnOrOff(ByVal AliasName As String, ByVal Channel As String, ByVal OnOrOff As String)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        If StrComp(OnOrOff, "off", CompareMethod.Text) = 0 Then
            If StrComp(Channel, "all", CompareMethod.Text) = 0 Then D.Graph.Volume = -10000
        Else
            If StrComp(Channel, "all", CompareMethod.Text) = 0 Then D.Graph.Volume = 0
        End If
    End Sub

    Public Sub MmJustPlay(ByVal AliasName As String)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        If D.Graph.Duration > 0 AndAlso D.Graph.CurrentPosition >= D.Graph.Duration Then D.Graph.CurrentPosition = 0
        D.Graph.Run()
        D.Status = MediaConstants.MediaStatus.PLAYING
    End Sub

    Public Sub MmResume(ByVal AliasName As String)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        If D.Status = MediaConstants.MediaStatus.PAUSED Then
            D.Graph.Run()
            D.Status = MediaConstants.MediaStatus.PLAYING
        End If
    End Sub

    Public Sub MmPause(ByVal AliasName As String)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        If D.Status = MediaConstants.MediaStatus.PLAYING Then
            D.Graph.Stop()
            D.Status = MediaConstants.MediaStatus.PAUSED
        End If
    End Sub

    Public Sub MmStopAndRewind(ByVal AliasName As String)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        D.Graph.Stop()
        D.Graph.CurrentPosition = 0
        D.Status = MediaConstants.MediaStatus.STOPPED
    End Sub

    ''' <summary>
    ''' Moves to Frame. OptionMask 1: play from there, unless the device is paused.
    ''' </summary>
    Public Sub MmJumpToFrame(ByVal AliasName As String, ByVal Frame As Double, ByVal OptionMask As Short)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        D.Graph.CurrentPosition = Math.Max(0, Frame) / MeFps(AliasName)
        If (OptionMask And 1) <> 0 AndAlso D.Status <> MediaConstants.MediaStatus.PAUSED Then
            D.Graph.Run()
            D.Status = MediaConstants.MediaStatus.PLAYING
        End If
    End Sub

    Private Function MeFps(ByVal AliasName As String) As Integer
        Return MmGetFramesPerSecond(AliasName, False, -1)
    End Function

    Public Function MmGetFramePosition(ByVal AliasName As String) As Double
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Return 0
        Return D.Graph.CurrentPosition * MeFps(AliasName)
    End Function

    Public Function MmGetDurationSec(ByVal AliasName As String, ByVal CdFlag As Boolean, ByVal CdTrack As Integer) As Double
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Return 0
        Return D.Graph.Duration
    End Function

    ''' <summary>
    ''' The speed in hundreds of the MCI unit: 10 is normal speed.
    ''' </summary>
    Public Function MmGetRate(ByVal AliasName As String) As Integer
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Return 10
        Return D.Speed \ 100
    End Function

    ''' <summary>
    ''' Sets the speed in percent (100 is normal). A CD plays only at its own speed.
    ''' </summary>
    Public Sub MmSetRate(ByVal AliasName As String, ByVal Percent As Double, ByVal CdFlag As Boolean)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing OrElse CdFlag OrElse Percent <= 0 Then Exit Sub
        D.Speed = CInt(Percent * 10)
        D.Graph.Rate = D.Speed / 1000.0
    End Sub

    ''' <summary>
    ''' Volume 0 to 100 percent; LeftRatio and RightRatio (0 to 1) scale the two channels, and
    ''' their difference sets the balance.
    ''' </summary>
    Public Sub MmSetVolumeAndBalance(ByVal AliasName As String, ByVal VolumePercent As Integer, ByVal CdFlag As Boolean, _
                                     ByVal LeftRatio As Single, ByVal RightRatio As Single)
        Dim D As MmDevice = MeDevice(AliasName)
        If D Is Nothing Then Exit Sub
        Dim V As Integer = Math.Max(0, Math.Min(100, VolumePercent))
        ' Percent to hundredths of a decibel: 100% is 0, 1% is -4000, 0 is silent.
        D.Graph.Volume = If(V = 0, -10000, CInt(2000 * Math.Log10(V / 100.0)))
        D.Graph.Balance = CInt((Math.Min(1, RightRatio) - Math.Min(1, LeftRatio)) * 10000)
    End Sub

End Module
