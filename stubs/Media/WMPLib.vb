' Stands in for WMPLib, the Windows Media Player COM library (wmp.dll): the members that
' clsPlayerWindowsMedia.vb calls. No sound is made; the player keeps the file, state,
' position, rate, volume, balance and mute (see MediaClock.vb). A file that cannot be found raises
' MediaError as the real player does.

Namespace WMPLib

    ''' <summary>
    ''' Only five of the real WMPPlayState values are declared in this stub; the real enum also has
    ''' states such as wmppsBuffering (6), wmppsMediaEnded (8) and wmppsTransitioning (9), which
    ''' this stub never reports.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsReady = 10
    End Enum

    Public Interface IWMPErrorItem
        ReadOnly Property errorCode As Integer
    End Interface

    Public Interface IWMPMedia
        ReadOnly Property duration As Double
        ReadOnly Property sourceURL As String
    End Interface

    Public Interface IWMPMedia2
        Inherits IWMPMedia
        ReadOnly Property [Error] As IWMPErrorItem
    End Interface

    Friend Class WmpErrorItem
        Implements IWMPErrorItem
        Public Code As Integer
        Public ReadOnly Property errorCode As Integer Implements IWMPErrorItem.errorCode
            Get
                Return Code
            End Get
        End Property
    End Class

    Friend Class WmpMedia
        Implements IWMPMedia2
        Public Url As String
        Public Length As Double
        Public ErrorItem As IWMPErrorItem
        Public ReadOnly Property duration As Double Implements IWMPMedia.duration
            Get
                Return Length
            End Get
        End Property
        Public ReadOnly Property sourceURL As String Implements IWMPMedia.sourceURL
            Get
                Return Url
            End Get
        End Property
        Public ReadOnly Property [Error] As IWMPErrorItem Implements IWMPMedia2.Error
            Get
                Return ErrorItem
            End Get
        End Property
    End Class

    Public Class IWMPSettings
        Public autoStart As Boolean = True
        Public mute As Boolean
        Public volume As Integer = 50
        Public balance As Integer
        Friend Clock As MediaClock
        Public Property rate As Double
            Get
                Return Clock.Rate
            End Get
            Set(value As Double)
                Clock.SetRate(value)
            End Set
        End Property
    End Class

    Public Class IWMPControls
        Friend Owner As WindowsMediaPlayer
        Public Sub play()
            Owner.DoPlay()
        End Sub
        Public Sub pause()
            If Owner.Clock.Running Then Owner.Clock.Halt() : Owner.State = WMPPlayState.wmppsPaused
        End Sub
        Public Sub [stop]()
            Owner.Clock.Halt()
            Owner.Clock.Position = 0
            If Owner.Media IsNot Nothing Then Owner.State = WMPPlayState.wmppsStopped
        End Sub
        Public Property currentPosition As Double
            Get
                Return Owner.Clock.Position
            End Get
            Set(value As Double)
                Owner.Clock.Position = value
            End Set
        End Property
    End Class

    Public Class WindowsMediaPlayer
        Public Event MediaError(ByVal pMediaObject As Object)
        Friend ReadOnly Clock As New MediaClock
        Friend Media As WmpMedia
        Friend State As WMPPlayState = WMPPlayState.wmppsUndefined
        Public ReadOnly settings As New IWMPSettings
        Public ReadOnly controls As New IWMPControls

        Public Sub New()
            settings.Clock = Clock
            controls.Owner = Me
        End Sub

        ''' <summary>
        ''' Opening a file: a missing file raises MediaError (0x80070002, file not found).
        ''' </summary>
        Public Property URL As String
            Get
                Return Clock.Pathname
            End Get
            Set(value As String)
                close()
                Clock.Pathname = If(value, "")
                If Clock.Pathname.Length = 0 Then Exit Property
                Media = New WmpMedia With {.Url = Clock.Pathname}
                If Not IO.File.Exists(Clock.Pathname) Then
                    Media.ErrorItem = New WmpErrorItem With {.Code = &H80070002}
                    State = WMPPlayState.wmppsUndefined
                    ' This stub raises MediaError synchronously inside the URL setter, before the
                    ' setter returns; the real player opens media asynchronously and raises its
                    ' events later.
                    RaiseEvent MediaError(Media)
                    Exit Property
                End If
                Media.Length = MediaClock.FileDuration(Clock.Pathname)
                Clock.Duration = Media.Length
                State = WMPPlayState.wmppsReady
                If settings.autoStart Then DoPlay()
            End Set
        End Property

        Public ReadOnly Property currentMedia As IWMPMedia
            Get
                Return Media
            End Get
        End Property

        ''' <summary>
        ''' At the end of the media the player stops and rewinds.
        ''' </summary>
        Public ReadOnly Property playState As WMPPlayState
            Get
                ' At the end of the media this stub changes straight from wmppsPlaying to
                ' wmppsStopped, and only when playState is read; the real player passes through
                ' wmppsMediaEnded and announces each change with a PlayStateChange event, which
                ' this stub does not declare.
                If State = WMPPlayState.wmppsPlaying AndAlso Clock.Ended Then
                    Clock.Position = 0
                    State = WMPPlayState.wmppsStopped
                End If
                Return State
            End Get
        End Property

        Friend Sub DoPlay()
            If Media Is Nothing OrElse Media.ErrorItem IsNot Nothing Then Exit Sub
            Clock.Start()
            State = WMPPlayState.wmppsPlaying
        End Sub

        Public Sub close()
            Clock.Halt()
            Clock.Position = 0
            Clock.Duration = 0
            Media = Nothing
            State = WMPPlayState.wmppsUndefined
        End Sub
    End Class

End Namespace
