Imports System.Text 'System.Text.Encoding
Imports System.IO
Imports System.Net

''' <summary>
''' Runs one FTP transfer at a time. LocalIsActiveFlag is True while a transfer runs, and
''' WaitForCompletion polls it. The WebClient and the progress form are shared by every transfer.
''' </summary>
Public Class clsFtpUploadWithProgressBar
    Public WithEvents myWebClient As New WebClient
    Private Const MESSAGE_BOX_TITLE As String = "FTP Uploader"
    '
    Private LocalIsActiveFlag As Boolean = False
    ''' <summary>
    ''' Set True only when an asynchronous upload completes without error or cancellation.
    ''' WaitForCompletion returns it.
    ''' </summary>
    Private LocalSuccessFlag As Boolean = False
    ''' <summary>
    ''' Taken from bit &amp;H2 of the OptionMask. When True, the completion handler does not call
    ''' EndForm on the progress form.
    ''' </summary>
    Private IgnoreCrossThreadErrorsFlag As Boolean = False
    Private LocalOptionMask As Short = 0
    Private LocalCaption As String = "FTP Upload"
    '
    Private MeSourcePathname As String = ""
    Private MeTargetUrl As String = ""
    Private ActiveForm As Form
    Private MeInProgress As clsInProgress
    ''' <summary>
    ''' When empty, AbsoluteURI returns its input unchanged.
    ''' </summary>
    Private MeRootUri As String = ""
    Private MeUserName As String = ""
    Private MePassword As String = ""
    '
    Public ReadOnly Property IsActive As Boolean
        Get
            Return LocalIsActiveFlag
        End Get
    End Property
    '
    Public Property Caption() As String
        Get
            Return LocalCaption
        End Get
        Set(ByVal Value As String)
            LocalCaption = Value
        End Set
    End Property
    '
    Public Sub StartUpload(ByVal OwnerForm As Form, _
      ByVal TargetUrl As String, ByVal FilePathname As String, _
      ByVal Username As String, _
      ByVal Password As String, _
      ByVal OptionMask As Short)

        '
        ' clsFtpUploadWithProgressBar
        '
        ' OptionMask
        '   &H1 (1) - do not display upload success dialog box
        '   &H2 (2) - IgnoreCrossThreadErrorsFlag
        '   &H4 (4) - form is Topmost
        '   &H8 - do not display initial Message
        '   &H10 (16) - do not display gauge
        '
        ' Occurrence
        '   Called to start a Folder Copy
        '   GetRecordBatchWithProgress.CmdCopyClick

        If LocalIsActiveFlag Then
            ' A second start is refused while a transfer is active, because the WebClient and
            ' progress form are shared.
            MsgBox("File Upload is already active", MsgBoxStyle.OkOnly)
        Else
            '
            LocalIsActiveFlag = True
            LocalSuccessFlag = False
            Try
                LocalOptionMask = OptionMask
                MeUserName = Username
                MePassword = Password
                ' Bit &H2 of the OptionMask.
                IgnoreCrossThreadErrorsFlag = CBool(0 < (OptionMask And 2))   ' Set external flag
                ' The foreground form at start time owns the result message box. It can differ
                ' from OwnerForm.
                ActiveForm = Form.ActiveForm        ' Get foreground form
                MeSourcePathname = FilePathname
                MeTargetUrl = TargetUrl
                '
                ' configure web client to use defaultcredientals
                '
                myWebClient.Proxy.Credentials = CredentialCache.DefaultCredentials
                myWebClient.Credentials = New NetworkCredential(MeUserName, MePassword)
                MeInProgress = New clsInProgress
                With MeInProgress
                    Call .SetCallingForm(OwnerForm)
                    .FormCaption = LocalCaption
                    ' Bit &H8 suppresses the initial message.
                    If (OptionMask And &H8) = 0 Then
                        .IpMessage = "Uploading " & MeSourcePathname
                    End If
                    .CancelButtonVisible = False    ' No cancel button until upload complete
                    .ParentHourglassCursor = False
                    .MakeModal = False
                    .GaugeMaxValue = 100
                    .GaugePercent = 0
                    ' Bit &H10 hides the gauge, and bit &H4 makes the form topmost.
                    .GaugeVisible = CBool(0 = (OptionMask And &H10))
                    .CancelMsgboxCaption = LocalCaption
                    ' The Cancel button is enabled again before BeginForm, so the form opens with
                    ' it visible. Progress events poll IsCancelled.
                    .CancelButtonVisible = True
                    .ShowInTaskbar = True
                    .Topmost = CBool(0 <> (OptionMask And &H4))
                    ' The form must exist before UploadFileAsync, because the progress events
                    ' write to it.
                    Call .BeginForm()
                End With
                ' Upload file asynchronously
                myWebClient.UploadFileAsync(New [Uri](WebMiscRout.WebUrlMap(MeTargetUrl)), MeSourcePathname)
            Catch Ex As Exception
                ' Clearing the flag lets a new upload start and ends WaitForCompletion.
                Dim MsgStr As String = "Target URL = " & MeTargetUrl & vbCrLf & _
                  "File Pathname = " & MeSourcePathname
                If MeInProgress IsNot Nothing Then
                    Call MeInProgress.EndForm()
                    MeInProgress = Nothing
                End If
                Call ExceptionMessage(Ex, MsgStr)
                LocalIsActiveFlag = False
            End Try
        End If
        Exit Sub
        '
    End Sub
    ''' <summary>
    ''' Runs once per UploadFileAsync call. Every path, including the Catch, reaches DoneSection,
    ''' which clears LocalIsActiveFlag.
    ''' </summary>
    Public Sub MeUploadFileCompleted(ByVal sender As Object, _
      ByVal e As System.Net.UploadFileCompletedEventArgs) _
      Handles myWebClient.UploadFileCompleted
        ' clsFtpUploadWithProgressBar

        ' MeUploadFileCompleted
        ' sender = WebClient performing upload
        ' e - The UploadFileCompletedEventArgs that describes the asynchronous file-upload operation

        ' Occurrence
        '   user created from clsAppFtp.UploadAsync

        Dim DisplayMsg As String
        Dim Title As String
        Try
            ' 20120119
            If Not IgnoreCrossThreadErrorsFlag Then
                ' With bit &H2 set, EndForm is skipped but the reference is still dropped.
                Call MeInProgress.EndForm()
            End If
            MeInProgress = Nothing
            ' Cancelled is checked first. Reading e.Result is only valid on the success branch,
            ' because it throws when the call was cancelled or Error is set.
            If e.Cancelled Then
                Title = "Cancelled"
                DisplayMsg = "Upload cancelled by user request"
            Else
                If e.Error IsNot Nothing Then
                    Title = "Fail"
                    DisplayMsg = e.Error.ToString & vbCrLf & vbCrLf & _
                    "Source = " & MeSourcePathname & vbCrLf & "Target = " & MeTargetUrl
                Else
                    LocalSuccessFlag = True
                    ' Bit &H1 silences only the success box. Failure and cancellation are still
                    ' shown.
                    If CBool(LocalOptionMask And 1) Then
                        GoTo DoneSection
                    End If
                    Title = "Success"
                    ' e.Result holds the server's response bytes, decoded here as ASCII.
                    DisplayMsg = System.Text.Encoding.ASCII.GetString(e.Result) & vbCrLf & vbCrLf & _
                    "Source = " & MeSourcePathname & vbCrLf & "Target = " & MeTargetUrl
                End If
            End If
            Call MyMsgBox2OwnerNoReturn( _
            ActiveForm, DisplayMsg, MsgBoxStyle.OkOnly, _
            Title & " - " & MESSAGE_BOX_TITLE, _
            MMB2.NONE, 0, 0, 0, "", "", "")
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try
' Reached by normal flow, by the GoTo for a silent success, and after the Catch.
DoneSection:
        LocalIsActiveFlag = False
        Call ApplicationSetFocus("")
        Exit Sub
    End Sub
    ''' <summary>
    ''' Updates the gauge and byte counter for the asynchronous upload. It also turns a user cancel
    ''' on the form into CancelAsync.
    ''' </summary>
    Private Sub myWebClient_UploadProgressChanged _
      (ByVal sender As Object, _
      ByVal e As System.Net.UploadProgressChangedEventArgs) _
      Handles myWebClient.UploadProgressChanged
        ' clsFtpUploadWithProgressBar
        Dim Percent As Integer
        Dim TotalSize As Long
        Dim UploadedByte As Long
        Dim MsgStr As String
        '
        ' MeUploadProgressChanged
        ' Called by WebClient.UploadProgressChanged
        '   myWebClient

        TotalSize = e.TotalBytesToSend
        UploadedByte = e.BytesSent
        ' Show the percentage on progress bar
        Try
            ' A zero or negative total means the size is unknown, so the gauge shows 0 rather than
            ' dividing by zero.
            If TotalSize <= 0 Then
                Percent = 0
            Else
                ' The division yields a Double, and Convert.ToInt32 rounds it. For example, 1000
                ' of 3000 bytes gives 33.33, shown as 33.
                Percent = Convert.ToInt32(UploadedByte * 100 / TotalSize)
            End If
            With MeInProgress
                .GaugeValue = Percent
                .CounterValue = Convert.ToInt32(Math.Min(UploadedByte, Integer.MaxValue))
            End With
            ' CancelAsync ends the upload with e.Cancelled set, which the completion handler
            ' reports as "Cancelled".
            If (MeInProgress Is Nothing) OrElse (MeInProgress.IsCancelled) Then
                myWebClient.CancelAsync()
            End If
        Catch Ex As Exception
            MsgStr = "UploadedByte = " & UploadedByte & vbCrLf & _
              "TotalSize = " & TotalSize
            Call ExceptionMessage(Ex, MsgStr)
        End Try

    End Sub
    ''' <summary>
    ''' Pumps messages every 100 ms so the progress form and the completion event keep running.
    ''' Returns LocalSuccessFlag once the flag clears.
    ''' </summary>
    Public Function WaitForCompletion() As Boolean
        ' clsFtpUploadWithProgressBar
        '
        ' WaitForCompletion
        ' Waits for completion of WebClient action initiated in call to StartUpload
        ' Returns True if completed successfully

        ' Occurrence
        '   GetRecordBatchWithProgress

        Try
            While LocalIsActiveFlag
                ' When the upload was started from the UI thread, its completion event arrives
                ' through the message loop. Without DoEvents this loop would never end.
                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            End While
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try
        Return LocalSuccessFlag
        '
    End Function
    Private Function AbsoluteURI(ByVal URI As String) As String
        ' clsFtpUploadWithProgressBar
        '
        ' AbsoluteURI
        ' InputURI is current URI, may be absolute to host or domain
        ' Return full absolute URI
        ' Named from Ver 5 function FullURI
        '
        ' 20121102 change for Grails file transfer support (returns target name when used with direct URLs for all transfers)

        If (0 < MeRootUri.Length) AndAlso (0 = InStr(URI, MeRootUri)) Then
            ' When a root is set, an empty URI throws here, because URI(0) does not exist.
            If (Right(MeRootUri, 1) = "/") AndAlso (URI(0) = "/") Then
                URI = Right(URI, URI.Length - 1)
                Return MeRootUri & URI
            ElseIf (Right(MeRootUri, 1) <> "/") AndAlso (URI(0) <> "/") Then
                Return MeRootUri & "/" & URI
            Else
                Return MeRootUri & URI
            End If
        Else
            Return URI
        End If
    End Function
    ''' <summary>
    ''' Returns the remote size in bytes, or -1 after reporting any failure. NewFtpDownloadFile
    ''' treats -1 as an unknown size.
    ''' </summary>
    Private Function GetRemoteFileSize(ByVal URI As String) As Long
        ' clsFtpUploadWithProgressBar
        '
        ' GetRemoteFileSize
        ' Return file size, or -1 on error
        '
        ' Occurrence
        '   NewFtpDownloadFile
        Dim ftpRequest As FtpWebRequest
        Dim ftpResponse As WebResponse
        Dim fSize As Long

        Try
            ftpRequest = DirectCast(WebRequest.Create(WebMiscRout.WebUrlMap(AbsoluteURI(URI))), FtpWebRequest)
            With ftpRequest
                .Credentials = New NetworkCredential(MeUserName, MePassword)
                'specify the proxy for WebRequest object.
                .Proxy.Credentials = CredentialCache.DefaultCredentials
                '
                .Method = WebRequestMethods.Ftp.GetFileSize
                ftpResponse = .GetResponse
                ' For the GetFileSize method, ContentLength carries the remote file size.
                fSize = ftpResponse.ContentLength
                Call .Abort()
            End With
            Return fSize
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Downloads synchronously with a gauge. Returns True on success, or False after reporting the
    ''' error. The destination is appended to, not replaced.
    ''' </summary>
    Public Function NewFtpDownloadFile _
      (ByVal URI As String, ByVal DestinationFilePathname As String, _
      ByVal Username As String, ByVal Password As String) As Boolean
        ' clsFtpUploadWithProgressBar
        '
        ' NewFtpDownloadFile
        ' Downloads file from web server to local file

        Dim ftpRequest As FtpWebRequest
        Dim totalBytes As Long
        Dim fSize As Long
        Dim New_percent As Integer
        Dim Old_percent As Integer
        ' 20110153 align with ftp upload method
        Dim ReadBuf() As Byte
        '
        Try
            LocalIsActiveFlag = True
            MeUserName = Username
            MePassword = Password
            MeInProgress = New clsInProgress
            With MeInProgress
                .FormCaption = LocalCaption
                .IpMessage = "Downloading " & URI
                .CancelButtonVisible = False    ' No cancel button until upload complete
                .ParentHourglassCursor = False
                .MakeModal = False
                .GaugeMaxValue = 100
                .GaugePercent = 0
                .GaugeVisible = True
                .CancelMsgboxCaption = LocalCaption
                .CancelButtonVisible = True
                .ShowInTaskbar = True
                Call .BeginForm()
            End With
            ' 
            fSize = GetRemoteFileSize(URI)
            ' The size comes from a separate request made just before. If it is -1, progress goes
            ' to the console instead of the gauge.
            ftpRequest = DirectCast(WebRequest.Create(WebMiscRout.WebUrlMap(AbsoluteURI(URI))), FtpWebRequest)
            With ftpRequest
                .Credentials = New NetworkCredential(MeUserName, MePassword)
                'specify the proxy for WebRequest object.
                .Proxy.Credentials = CredentialCache.DefaultCredentials
                '
                .Method = WebRequestMethods.Ftp.DownloadFile
                .UseBinary = True
                .KeepAlive = False
            End With

            totalBytes = 0
            Old_percent = 0
            ' Read buffer of 4096 bytes (0 to 4095).
            ReDim ReadBuf(4095)
            '
            ' Following code from CODE PROJECT - Ftp download with progress bar, Fig E - 
            ' Download File Fucntion
            ' Cast the WebResponse to a FTPWebResponse so that you can
            ' get a stream to write the downloaded file to
            Using ftpResponse As FtpWebResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
                Using ResponseStream As Stream = ftpResponse.GetResponseStream()
                    ' FileMode.Append creates the file if it is absent. Otherwise it writes after
                    ' the existing contents.
                    Using LocalFileStream As FileStream = New FileStream(DestinationFilePathname, FileMode.Append)
                        '
                        ' Do until 0 (End of File)
                        ' We put the original stream in a using statement so the Dispose 
                        ' of the stream will be called. 
                        '
                        Dim readCount As Integer = 0
                        ' Ends when Read returns 0 at end of stream. The final write of zero bytes
                        ' changes nothing.
                        Do
                            ' Keeps the progress form responsive while this loop blocks the UI
                            ' thread.
                            MeInProgress.TryDoEvents()
                            If MeInProgress.IsCancelled Then
                                Call ftpRequest.Abort()
                                LocalIsActiveFlag = False
                                Return False
                            End If
                            ' Race condition caused when Appcation.DoEvents appears in event handler (below)
                            '   also called in .TryDoEvents()
                            '
                            ' Read the bytes from the webclient into a byte buffer
                            readCount = CType(ResponseStream.Read(ReadBuf, 0, ReadBuf.Length), Integer)
                            ' Then write the buffer to disk
                            LocalFileStream.Write(ReadBuf, 0, readCount)
                            ' If fSize > 0 bytes then compute/display percentage
                            If fSize > 0 Then
                                ' totalBytes counts bytes before this read. For example, 2048 of
                                ' 8192 gives 25.
                                New_percent = Convert.ToInt32(totalBytes * 100 / fSize)
                                '
                                If New_percent <> Old_percent Then
                                    Old_percent = New_percent
                                    MeInProgress.GaugePercent = Convert.ToInt16(New_percent)
                                End If
                            Else 'if the FTPWebRequest timed out then the file size will be -1
                                ' Whole kilobytes received. For example, 5000 bytes prints 4.
                                Console.WriteLine(Int(totalBytes / 1024) & "K Bytes Received")
                            End If
                            'update the total bytes downloaded so far
                            totalBytes += readCount
                        Loop While readCount <> 0
                        '
                        ' I think these close statements are unnecessary,
                        ' they are handled by Using
                        '
                        ResponseStream.Close()
                        LocalFileStream.Flush()
                    End Using
                End Using
            End Using
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
            LocalIsActiveFlag = False
            Return False
        Finally
            If MeInProgress IsNot Nothing Then
                Call MeInProgress.EndForm()
                MeInProgress = Nothing
            End If
        End Try
        LocalIsActiveFlag = False
        Return True
    End Function
    ''' <summary>
    ''' Uploads synchronously in 2048-byte segments, with a gauge. Returns True on success, or False
    ''' after reporting the error.
    ''' </summary>
    Public Function NewFtpUploadFile _
        (ByVal URI As String, ByVal SourceFilePathname As String, _
         ByVal Username As String, ByVal Password As String) As Boolean
        ' clsFtpUploadWithProgressBar
        '
        ' Description
        '   Write local file to FTP server with progress display
        ' Code based on DaniWeb article Upload files to ftp
        '
        ' Occurrence
        '   AppFtp.FtpUploadFile - remote file publish

        Dim ftpRequest As FtpWebRequest
        Dim RequestStream As Stream
        Dim fSize As Long
        Dim ResidSize As Long
        Dim New_percent As Integer
        Dim Old_percent As Integer
        ' 20110153 align with ftp upload method
        ' Buffer transfers in 2KB segments
        Const FTP_SEGMENT_SIZE As Integer = 2048
        Dim ReadBuf() As Byte
        '
        Try
            LocalIsActiveFlag = True
            MeUserName = Username
            MePassword = Password
            MeInProgress = New clsInProgress
            With MeInProgress
                .FormCaption = LocalCaption
                .IpMessage = "Uploading " & SourceFilePathname
                .CancelButtonVisible = False    ' No cancel button until upload complete
                .ParentHourglassCursor = False
                .MakeModal = False
                .GaugeMaxValue = 100
                .GaugePercent = 0
                .GaugeVisible = True
                .CancelMsgboxCaption = LocalCaption
                .CancelButtonVisible = True
                .ShowInTaskbar = True
                Call .BeginForm()
            End With
            ' Local size in bytes. It sets ContentLength and bounds the loop.
            fSize = FileLen(SourceFilePathname)
            ' create the ftprequest object with the host ftp link
            ftpRequest = DirectCast((FtpWebRequest.Create(WebMiscRout.WebUrlMap(AbsoluteURI(URI)))), FtpWebRequest)
            With ftpRequest
                .Credentials = New System.Net.NetworkCredential(MeUserName, MePassword)
                'specify the proxy for WebRequest object.
                .Proxy.Credentials = CredentialCache.DefaultCredentials ' Set proxy credentials
                .Method = System.Net.WebRequestMethods.Ftp.UploadFile
                .UseBinary = True
                .KeepAlive = False
                .ContentLength = fSize
            End With
            '
            RequestStream = ftpRequest.GetRequestStream()
            '   Catalog(2.3) ex. 2
            ReDim ReadBuf(FTP_SEGMENT_SIZE - 1)
            '
            ' Read from localfilestream, write to FtpWebRequest RequestStream
            ' NOTES
            ' 20110607 set FTP_SEGMENT_SIZE set to 2048 - more symmetirc buffer, no infinite loop
            '   for large files in file upload).
            '   Use ResidSize variable for last segment in transfer
            '
            Using LocalFileStream As FileStream = New FileStream(SourceFilePathname, FileMode.Open, FileAccess.Read, FileShare.None)
                Dim intTotalBytesRead As Long = 0

                ' Counter steps are 0, 2048, 4096 and so on. For a 5000-byte file the writes are
                ' 2048, 2048 and 904 bytes. The loop ends when the counter reaches 6144.
                Do While intTotalBytesRead <= fSize ' End of file
                    MeInProgress.TryDoEvents()
                    If MeInProgress.IsCancelled Then
                        Call ftpRequest.Abort()
                        LocalIsActiveFlag = False
                        Return False
                    End If
                    ' <Read>  Read from local file to buffer
                    LocalFileStream.Read(ReadBuf, 0, ReadBuf.Length)
                    ' ResidSize caps the write at the bytes still remaining, so the last segment
                    ' is shorter.
                    ResidSize = fSize - intTotalBytesRead
                    If ResidSize > FTP_SEGMENT_SIZE Then
                        ResidSize = FTP_SEGMENT_SIZE
                    End If
                    '
                    ' <Write>  Write from buffer out to ftp stream
                    RequestStream.Write(ReadBuf, 0, Convert.ToInt32(ResidSize))
                    ' Scale reported transfer by file size
                    If fSize > 0 Then
                        New_percent = CType(((((intTotalBytesRead + ResidSize) * 100) / fSize)), Integer)
                    Else
                        New_percent = 100
                    End If
                    If Old_percent <> New_percent Then
                        Old_percent = New_percent
                        MeInProgress.GaugePercent = Convert.ToInt16(New_percent)
                    End If
                    ' Advances by a full segment even after the short last one. That is what
                    ' pushes the counter past fSize and ends the loop.
                    intTotalBytesRead += FTP_SEGMENT_SIZE
                Loop
                '
            End Using
            '
            RequestStream.Close()
            '
        Catch Ex As Exception
            If ftpRequest IsNot Nothing Then
                Call ftpRequest.Abort()
            End If
            Call ExceptionMessage(Ex, "")
            LocalIsActiveFlag = False
            Return False
        Finally
            If MeInProgress IsNot Nothing Then
                Call MeInProgress.EndForm()
                MeInProgress = Nothing
            End If
        End Try
        '
        LocalIsActiveFlag = False
        Return True
    End Function
End Class
