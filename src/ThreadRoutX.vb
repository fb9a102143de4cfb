Module ThreadRoutX

    ''' <summary>
    ''' Raises the priority of the calling thread, so that timing work (the music player) is less
    ''' often held up. Where the system refuses, the priority stays as it was.
    ''' </summary>
    Public Sub ThreadPrioritySetAboveNormal()
        ThreadPrioritySet(Threading.ThreadPriority.AboveNormal)
    End Sub

    Public Sub ThreadPrioritySetNormal()
        ThreadPrioritySet(Threading.ThreadPriority.Normal)
    End Sub

    Private Sub ThreadPrioritySet(ByVal Priority As Threading.ThreadPriority)
        Try
            Threading.Thread.CurrentThread.Priority = Priority
        Catch ex As Exception
        End Try
    End Sub

End Module
