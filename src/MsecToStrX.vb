''' <summary>
''' Play positions and lengths as text.
''' </summary>
Module MsecToStrX

    ''' <summary>
    ''' "m:ss.t" (tenths) for a width under 10, "m:ss.hh" (hundredths) for 10 or
    ''' more, right-justified in Width characters: 83450 ms gives "  1:23.4" for width 8. A
    ''' negative time gives "".
    ''' </summary>
    Public Function MillisecondsToStr(ByVal Milliseconds As Double, ByVal Width As Integer) As String
        If Milliseconds < 0 Then Return ""
        Dim TotalSec As Double = Milliseconds / 1000.0
        Dim Minutes As Integer = CInt(Math.Floor(TotalSec / 60))
        Dim Sec As Double = TotalSec - Minutes * 60
        Dim S As String
        If Width >= 10 Then
            S = Minutes & ":" & (Math.Floor(Sec * 100) / 100).ToString("00.00", Globalization.CultureInfo.InvariantCulture)
        Else
            S = Minutes & ":" & (Math.Floor(Sec * 10) / 10).ToString("00.0", Globalization.CultureInfo.InvariantCulture)
        End If
        Return S.PadLeft(Width)
    End Function

End Module
