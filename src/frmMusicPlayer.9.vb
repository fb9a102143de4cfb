Partial Friend Class frmMusicPlayer
    ''' <summary>
    ''' What MusicShowPosition does: show the form's position, or set the loop start or end.
    ''' </summary>
    Private Enum MSP
        DISPLAY_FORM
        POSITION_START
        POSITION_END
    End Enum
End Class
