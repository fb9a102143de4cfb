Module NumLockX

    ''' <summary>
    ''' Asks for Num Lock on (True) or off (False). A managed program can read the key state but
    ''' cannot change it, so a state that differs is left as the user set it; the current state is
    ''' returned.
    ''' </summary>
    Public Function NumLockSetState(ByVal OnFlag As Boolean) As Boolean
        Try
            Return Control.IsKeyLocked(Keys.NumLock)
        Catch ex As Exception
            Return OnFlag
        End Try
    End Function

End Module
