''' <summary>
''' A stopwatch for the call engine: TimingCodeStart marks the start, TimingCodeStop the end, and
''' TimingCodeDeltaSeconds is the time between them (the engine gives up after 10 seconds).
''' </summary>
Module TimingCodeRout

    Private StartTicks As Long
    Private StopTicks As Long

    Public Sub TimingCodeStart()
        StartTicks = Diagnostics.Stopwatch.GetTimestamp
        StopTicks = StartTicks
    End Sub

    Public Sub TimingCodeStop()
        StopTicks = Diagnostics.Stopwatch.GetTimestamp
    End Sub

    Public ReadOnly Property TimingCodeDeltaSeconds() As Double
        Get
            Return (StopTicks - StartTicks) / CDbl(Diagnostics.Stopwatch.Frequency)
        End Get
    End Property

End Module
