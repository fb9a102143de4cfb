' Shared by the media stand-ins (WMPLib.vb, QuartzTypeLib.vb): there is no audio device here, so a
' "player" is a clock. It keeps the loaded file, its duration, the position, the rate and the
' running state; while running the position moves with the wall clock times the rate and stops
' at the end of the media.

Friend Class MediaClock
    Public Pathname As String = ""
    Public Duration As Double
    Public Rate As Double = 1
    Private BasePosition As Double
    Private ReadOnly Watch As New Diagnostics.Stopwatch

    Public ReadOnly Property Running As Boolean
        Get
            If Watch.IsRunning AndAlso Duration > 0 AndAlso Position >= Duration Then
                BasePosition = Duration
                Watch.Reset()
            End If
            Return Watch.IsRunning
        End Get
    End Property

    ''' <summary>
    ''' True when the position reached the end while running.
    ''' </summary>
    Public ReadOnly Property Ended As Boolean
        Get
            Return Duration > 0 AndAlso Not Running AndAlso BasePosition >= Duration
        End Get
    End Property

    Public Property Position As Double
        Get
            Dim P As Double = BasePosition + Watch.Elapsed.TotalSeconds * Rate
            If Duration > 0 AndAlso P > Duration Then P = Duration
            Return P
        End Get
        Set(value As Double)
            BasePosition = Math.Max(0, value)
            If Watch.IsRunning Then Watch.Restart()
        End Set
    End Property

    Public Sub Start()
        If Ended Then BasePosition = 0
        If Not Watch.IsRunning Then Watch.Start()
    End Sub

    Public Sub Halt()
        BasePosition = Position
        Watch.Reset()
    End Sub

    Public Sub SetRate(ByVal NewRate As Double)
        BasePosition = Position
        If Watch.IsRunning Then Watch.Restart()
        Rate = NewRate
    End Sub

    ''' <summary>
    ''' Length in seconds of a .wav (from its header) or .mp3 (from the first frame's bit rate,
    ''' or the frame count of a Xing/Info header) file; 0 when it cannot be told.
    ''' </summary>
    Public Shared Function FileDuration(ByVal Pathname As String) As Double
        Try
            Dim Data() As Byte = IO.File.ReadAllBytes(Pathname)
            If Data.Length > 44 AndAlso Text.Encoding.ASCII.GetString(Data, 0, 4) = "RIFF" Then
                Dim Pos As Integer = 12
                Dim ByteRate As Integer = 0
                Do While Pos + 8 <= Data.Length
                    Dim Id As String = Text.Encoding.ASCII.GetString(Data, Pos, 4)
                    Dim Size As Integer = BitConverter.ToInt32(Data, Pos + 4)
                    If Id = "fmt " Then ByteRate = BitConverter.ToInt32(Data, Pos + 16)
                    If Id = "data" Then Return If(ByteRate > 0, Math.Min(Size, Data.Length - Pos - 8) / ByteRate, 0)
                    Pos += 8 + Size + (Size And 1)
                Loop
                Return 0
            End If
            Dim Start As Integer = 0
            If Data.Length > 10 AndAlso Text.Encoding.ASCII.GetString(Data, 0, 3) = "ID3" Then
                Start = 10 + ((Data(6) And &H7F) << 21 Or (Data(7) And &H7F) << 14 Or (Data(8) And &H7F) << 7 Or (Data(9) And &H7F))
            End If
            For I As Integer = Start To Data.Length - 4
                If Data(I) <> &HFF OrElse (Data(I + 1) And &HE0) <> &HE0 Then Continue For
                Dim Mpeg1 As Boolean = (Data(I + 1) And &H18) = &H18
                Dim Layer As Integer = 4 - ((Data(I + 1) >> 1) And 3)
                Dim BitIndex As Integer = Data(I + 2) >> 4
                Dim RateIndex As Integer = (Data(I + 2) >> 2) And 3
                If Layer <> 3 OrElse BitIndex = 0 OrElse BitIndex = 15 OrElse RateIndex = 3 Then Continue For
                Dim Kbps() As Integer = If(Mpeg1, {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320}, {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160})
                Dim SampleRate As Integer = {44100, 48000, 32000}(RateIndex) \ If(Mpeg1, 1, 2)
                Dim SamplesPerFrame As Integer = If(Mpeg1, 1152, 576)
                For X As Integer = I + 4 To Math.Min(I + 64, Data.Length - 12)
                    Dim Tag As String = Text.Encoding.ASCII.GetString(Data, X, 4)
                    If (Tag = "Xing" OrElse Tag = "Info") AndAlso (Data(X + 7) And 1) <> 0 Then
                        Dim Frames As Integer = Data(X + 8) << 24 Or Data(X + 9) << 16 Or Data(X + 10) << 8 Or Data(X + 11)
                        Return Frames * CDbl(SamplesPerFrame) / SampleRate
                    End If
                Next X
                Return (Data.Length - I) * 8.0 / (Kbps(BitIndex) * 1000.0)
            Next I
        Catch ex As Exception
        End Try
        Return 0
    End Function
End Class
