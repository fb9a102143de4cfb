''' <summary>
''' Uploads a file over FTP with credentials, showing a progress-bar window, and blocks until
''' WaitForCompletion returns its result into SuccessFlag.
''' </summary>
Module UploadRoutFtp
    Sub FtpUploadAndWait(ByVal OwnerForm As Form, ByVal IpCaption As String, ByVal Url As String, ByVal Username As String, ByVal Password As String, ByVal PathnameToUpload As String, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)

        Try
            Dim o As New clsFtpUploadWithProgressBar
            With o
                .Caption = IpCaption
                .StartUpload(OwnerForm, Url, PathnameToUpload, Username, Password, OptionMask)
                SuccessFlag = .WaitForCompletion
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
            ' An exception is reported and leaves SuccessFlag False.
            SuccessFlag = False
        End Try


    End Sub
End Module
