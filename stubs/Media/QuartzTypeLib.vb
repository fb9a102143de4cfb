' Stands in for QuartzTypeLib, the DirectShow COM library (quartz.dll): the FilgraphManager and
' the IMediaControl, IBasicAudio, IMediaEvent and IMediaPosition members DirectShowX.vb calls. No
' sound is made; the graph keeps the rendered file, running state, position, rate, volume and
' balance (see MediaClock.vb). RenderFile of a missing file throws, as DirectShow fails to render.

Namespace QuartzTypeLib

    Public Enum FilterState
        State_Stopped = 0
        State_Paused = 1
        State_Running = 2
    End Enum

    Public Interface IMediaControl
        Sub RenderFile(ByVal strFilename As String)
        Sub Run()
        Sub [Stop]()
        Sub GetState(ByVal msTimeout As Integer, ByRef pfs As Integer)
    End Interface

    Public Interface IBasicAudio
        Property Volume As Integer
        Property Balance As Integer
    End Interface

    Public Interface IMediaEvent
    End Interface

    Public Interface IMediaPosition
        ReadOnly Property Duration As Double
        Property CurrentPosition As Double
        Property Rate As Double
    End Interface

    Public Class FilgraphManager
        Implements IMediaControl, IBasicAudio, IMediaEvent, IMediaPosition
        Private ReadOnly Clock As New MediaClock
        Private VolumeValue As Integer
        Private BalanceValue As Integer

        Public Sub RenderFile(ByVal strFilename As String) Implements IMediaControl.RenderFile
            If Not IO.File.Exists(strFilename) Then Throw New IO.FileNotFoundException("Cannot render the file.", strFilename)
            Clock.Halt()
            Clock.Pathname = strFilename
            Clock.Duration = MediaClock.FileDuration(strFilename)
            Clock.Position = 0
        End Sub

        Public Sub Run() Implements IMediaControl.Run
            If Clock.Pathname.Length > 0 Then Clock.Start()
        End Sub

        Public Sub [Stop]() Implements IMediaControl.Stop
            Clock.Halt()
        End Sub

        ''' <summary>
        ''' Running stays Running at the end of the media, as in DirectShow; the position then
        ''' equals the duration.
        ''' </summary>
        Public Sub GetState(ByVal msTimeout As Integer, ByRef pfs As Integer) Implements IMediaControl.GetState
            pfs = If(Clock.Running OrElse Clock.Ended, FilterState.State_Running, FilterState.State_Stopped)
        End Sub

        ''' <summary>
        ''' Hundredths of a decibel, -10000 (silent) to 0 (full).
        ''' </summary>
        Public Property Volume As Integer Implements IBasicAudio.Volume
            Get
                Return VolumeValue
            End Get
            Set(value As Integer)
                VolumeValue = Math.Max(-10000, Math.Min(0, value))
            End Set
        End Property

        Public Property Balance As Integer Implements IBasicAudio.Balance
            Get
                Return BalanceValue
            End Get
            Set(value As Integer)
                BalanceValue = Math.Max(-10000, Math.Min(10000, value))
            End Set
        End Property

        Public ReadOnly Property Duration As Double Implements IMediaPosition.Duration
            Get
                Return Clock.Duration
            End Get
        End Property

        Public Property CurrentPosition As Double Implements IMediaPosition.CurrentPosition
            Get
                Return Clock.Position
            End Get
            Set(value As Double)
                Clock.Position = value
            End Set
        End Property

        Public Property Rate As Double Implements IMediaPosition.Rate
            Get
                Return Clock.Rate
            End Get
            Set(value As Double)
                Clock.SetRate(value)
            End Set
        End Property
    End Class

End Namespace
