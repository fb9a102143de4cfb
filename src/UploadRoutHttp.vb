''' <summary>
''' Uploads a file over HTTP with a progress-bar window, passing LowerText and OptionMask through,
''' and blocks until the result comes back in SuccessFlag.
''' </summary>
Module UploadRoutHttp
    Sub HttpUploadAndWait(ByVal OwnerForm As Form, ByVal IpCaption As String, ByVal Url As String, ByVal PathnameToUpload As String, ByVal LowerText As String, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)

        Try
            Dim o As New clsWebUploadWithProgressBar
            With o
                .Caption = IpCaption
                .StartUpload(OwnerForm, Url, PathnameToUpload, LowerText, OptionMask)
                SuccessFlag = .WaitForCompletion
            End With
        Catch ex As Exception
            ExceptionMessage(ex)
            ' An exception also yields False.
            SuccessFlag = False
        End Try


    End Sub

End Module
