''' <summary>
''' The sound mixer's master mute, as the music player sets it (mute on close, unmute on load).
''' There is no mixer device to open here, so the state is kept in this module.
''' </summary>
Module MixerRout2X

    Private MixerOpenFlag As Boolean
    Private MixerMuteFlag As Boolean
    ' The master volume as the player's mixer slider sets it.
    Public MyMixerVolume As Integer

    Public Sub MyMixerOpen()
        MixerOpenFlag = True
    End Sub

    Public Sub MyMixerClose()
        MixerOpenFlag = False
    End Sub

    Public Sub MyMixerMute(ByVal MuteFlag As Boolean)
        MixerMuteFlag = MuteFlag
    End Sub

End Module
