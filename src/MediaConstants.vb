Module MediaConstants

    Public Enum MediaStatus
        ''' <summary>
        ''' The brackets are needed because Error is a reserved word in Visual Basic.
        ''' </summary>
        [ERROR] = 101
        STOPPED = 102
        PLAYING = 103
        PAUSED = 104
    End Enum

End Module
