''' <summary>
''' Uploads a file to a web address (HTTP POST of the file) while a progress form shows how far it
''' has got; the user can cancel.
''' </summary>
Friend Class clsWebUploadWithProgressBar
    Public Caption As String = String.Empty
    Private WithEvents Client As Net.WebClient
    Private Ip As clsInProgress
    Private DoneFlag As Boolean
    Private SuccessFlag As Boolean

    ''' <summary>Starts the upload of PathnameToUpload to Url; LowerText is shown below the gauge.</summary>
    Public Sub StartUpload(ByVal OwnerForm As Form, ByVal Url As String, ByVal PathnameToUpload As String, ByVal LowerText As String, ByVal OptionMask As Short)
        DoneFlag = False
        SuccessFlag = False
        Try
            Ip = New clsInProgress
            With Ip
                .SetCallingForm(OwnerForm)
                .IpMessage = If(Caption.Length > 0, Caption, "Uploading " & IO.Path.GetFileName(PathnameToUpload))
                .LowerText = LowerText
                .CancelButtonVisible = True
                .GaugeVisible = True
                .GaugeMaxValue = 100
                .BeginForm()
            End With
            Client = New Net.WebClient
            Client.UploadFileAsync(New Uri(WebMiscRout.WebUrlMap(Url)), "POST", PathnameToUpload)
        Catch ex As Exception
            ExceptionMessage(ex, Url)
            DoneFlag = True
        End Try
    End Sub

    Private Sub Client_UploadProgressChanged(ByVal sender As Object, ByVal e As Net.UploadProgressChangedEventArgs) Handles Client.UploadProgressChanged
        If Ip IsNot Nothing AndAlso e.TotalBytesToSend > 0 Then Ip.GaugeValue = CInt(100 * e.BytesSent \ e.TotalBytesToSend)
    End Sub

    Private Sub Client_UploadFileCompleted(ByVal sender As Object, ByVal e As Net.UploadFileCompletedEventArgs) Handles Client.UploadFileCompleted
        If e.Error IsNot Nothing AndAlso Not e.Cancelled Then ExceptionMessage(e.Error, "")
        SuccessFlag = e.Error Is Nothing AndAlso Not e.Cancelled
        DoneFlag = True
    End Sub

    ''' <summary>Waits until the upload ends or is cancelled; True when it succeeded.</summary>
    Public Function WaitForCompletion() As Boolean
        Do Until DoneFlag
            If Ip IsNot Nothing Then
                Ip.TryDoEvents()
                If Ip.IsCancelled AndAlso Client IsNot Nothing Then Client.CancelAsync()
            Else
                Application.DoEvents()
            End If
            Threading.Thread.Sleep(20)
        Loop
        If Ip IsNot Nothing Then Ip.EndForm()
        Ip = Nothing
        If Client IsNot Nothing Then Client.Dispose()
        Client = Nothing
        Return SuccessFlag
    End Function
End Class
