''' <summary>
''' Keeps a long loop responsive: TryDoEvents lets the program process its messages (repaint,
''' Cancel clicks) once every NSecDelay seconds, not on every pass.
''' </summary>
Friend Class clsRefresh
    Public NSecDelay As Single = 0.25!
    Private LastTicks As Long = DateTime.Now.Ticks

    Public Sub TryDoEvents()
        Dim NowTicks As Long = DateTime.Now.Ticks
        If (NowTicks - LastTicks) >= CLng(NSecDelay * TimeSpan.TicksPerSecond) Then
            LastTicks = NowTicks
            NetMisc.DoEvents()
        End If
    End Sub
End Class
