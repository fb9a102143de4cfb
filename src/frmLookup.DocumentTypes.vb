Partial Class frmLookup
    ''' <summary>The documents ViewWhat can view: square cue sheets, lyrics, round cue sheets.</summary>
    Public Enum Web2View
        CUE_SHEET = 1
        LYRICS = 2
        ROUNDS = 3
    End Enum
End Class
