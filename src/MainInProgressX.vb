Partial Module MainX
    ' A long job of the program's start (building an index, scanning a database) shows its
    ' progress on the main window's in-progress panel. A cancel that the user confirms sets
    ' MainProcessAbortFlag, which the job reads to stop.

    ' MessageStr is shown above the gauge; AbortPrompt is the question asked on Cancel.
    Public Sub MainInProgressBegin(ByVal MessageStr As String, ByVal AbortPrompt As String)
        Try
            CSDS1.MainProcessAbortFlag = False
            With frmMain.InProgressControl1
                .IpMessage = MessageStr
                .CancelPrompt = AbortPrompt & "?"
                .CancelButtonVisible = True
                .GaugeVisible = True
                .Center(frmMain.ClientSize.Width, frmMain.ClientSize.Height)
                .BeginControl()
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Shows Percent (0 to 100) and lets a click on Cancel through.
    Public Sub MainInProgressPercent(ByVal Percent As Integer)
        Try
            With frmMain.InProgressControl1
                .GaugePercent = Percent
                If .IsActive AndAlso .IsCancelled Then CSDS1.MainProcessAbortFlag = True
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub MainInProgressEnd()
        Try
            frmMain.InProgressControl1.EndControl()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
