''' <summary>
''' Drives the PaceMaker plugin of Winamp (tempo and pitch change without the other), as
''' ChronotronRoutX does the Chronotron plugin: the settings are kept here and written into the
''' plugin window's edit fields (tempo first, pitch second) when that window is found.
''' </summary>
Module PacemakerRoutX

    Private Const WM_SETTEXT As Integer = &HC
    Private Declare Function SendMessageByString Lib "user32" Alias "SendMessageA" (ByVal hWnd As System.IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    ''' <summary>
    ''' Tempo change in percent (5 = 5% faster) and pitch shift in semitones (-12 to 12).
    ''' </summary>
    Public PaceMakerTempo As Single
    Public PaceMakerPitch As Single
    ''' <summary>
    ''' While False the plugin plays at its own settings (tempo and pitch 0).
    ''' </summary>
    Public PaceMakerTweakingFlag As Boolean

    Public Sub PaceMaker_Reset()
        PaceMakerTempo = 0
        PaceMakerPitch = 0
        PaceMakerTweakingFlag = False
        MeSend()
    End Sub

    Public Sub PaceMaker_EnableTweaking(ByVal EnableFlag As Boolean)
        PaceMakerTweakingFlag = EnableFlag
        MeSend()
    End Sub

    Public Sub PaceMaker_SetTempo(ByVal TempoPercent As Single)
        PaceMakerTempo = TempoPercent
        MeSend()
    End Sub

    Public Sub PaceMaker_SetPitch(ByVal Semitones As Single)
        PaceMakerPitch = Math.Max(-12.0F, Math.Min(12.0F, Semitones))
        MeSend()
    End Sub

    Private Sub MeSend()
        Try
            Dim Plugin() As System.IntPtr = Nothing
            If WindowFindLikeX.WindowFindWindowLike(Plugin, System.IntPtr.Zero, "*PaceMaker*", "*") <> 1 Then Exit Sub
            Dim Edits() As System.IntPtr = Nothing
            If WindowFindLikeX.WindowFindWindowLike(Edits, Plugin(1), "*", "Edit") < 2 Then Exit Sub
            Dim T As Single = If(PaceMakerTweakingFlag, PaceMakerTempo, 0)
            Dim P As Single = If(PaceMakerTweakingFlag, PaceMakerPitch, 0)
            SendMessageByString(Edits(1), WM_SETTEXT, 0, Format(T, "##0.0"))
            SendMessageByString(Edits(2), WM_SETTEXT, 0, Format(P, "##0.0"))
        Catch ex As Exception
            ' No plugin window (or no Windows): the settings stay kept here.
        End Try
    End Sub

End Module
