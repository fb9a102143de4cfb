Module ExceptionRout
    ''' <summary>
    ''' Reports an exception caught in a Try block: its message, the extra information the caller
    ''' passes (values of interest at the point of failure) and where it happened. The program goes
    ''' on after the message, as the callers expect.
    ''' </summary>
    Public Sub ExceptionMessage(ByVal ex As Exception, Optional ByVal ExtraInfo As String = "")
        Try
            If ex Is Nothing Then Exit Sub
            Dim Msg As String = ex.Message
            If ex.InnerException IsNot Nothing Then Msg &= vbCrLf & vbCrLf & ex.InnerException.Message
            If Not String.IsNullOrEmpty(ExtraInfo) Then Msg &= vbCrLf & vbCrLf & ExtraInfo
            If ex.TargetSite IsNot Nothing AndAlso ex.TargetSite.DeclaringType IsNot Nothing Then
                Msg &= vbCrLf & vbCrLf & "Routine: " & ex.TargetSite.DeclaringType.Name & "." & ex.TargetSite.Name
            End If
            If Not String.IsNullOrEmpty(ex.StackTrace) Then Msg &= vbCrLf & vbCrLf & ex.StackTrace
            SystemToolsX.ErrorLogAppend(Msg)
            NetMisc.SplashScreenClose()
            MsgBox(Msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Exception - " & ex.GetType.Name)
        Catch
            ' A failure while reporting must not raise a second report.
        End Try
    End Sub
End Module
