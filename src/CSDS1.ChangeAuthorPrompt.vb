Partial Module CSDS1
    ''' <summary>
    ''' Starts False. Being module level, it keeps its value between edits until something resets
    ''' it.
    ''' </summary>
    Public SqdbEditRecPromptForChangeAuthorFlag As Boolean ' True if we should ask if this mod is by another user
End Module
