Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net

''' <summary>
''' Runs one web download on a WebClient while a clsInProgress window shows the percentage. IsActive
''' is true from StartDownload until the completion handler ends, and a second StartDownload is
''' refused while it is true.
''' </summary>
Friend Class clsWebDownloadWithProgressBar             ' PROGRESS BAR

    Private LocalIsActiveFlag As Boolean = False       ' Read-only property
    Private LocalSuccessFlag As Boolean = False        ' True only when download successful
    Private IgnoreCrossThreadErrorsFlag As Boolean = False
    Private LocalWasCancelledFlag As Boolean = False
    Private LocalOptionMask As Short = 0
    Private LocalCaption As String = "File Download"   ' Has a default value

    ' These are private, can only be accessed from within this class

    Private MeSource As String = String.Empty
    Private MeDestination As String = String.Empty
    Private myWebClient As WebClient

    Private MeInProgress As clsInProgress

    ''' <summary>
    ''' Checks the inputs, then runs the download on a fresh instance and blocks until it finishes.
    ''' SuccessFlag is True only when the file arrived and the user did not cancel.
    ''' </summary>
    Public Shared Sub DoIt(ByVal SourceUrl As String,
                           ByVal DestinationFilePathname As String,
                           ByRef SuccessFlag As Boolean,
                           ByVal OptionMask As Short)

        Try
            ' A Nothing SourceUrl throws on Trim and ends in the Catch, with SuccessFlag False.
            If (String.IsNullOrEmpty(SourceUrl.Trim)) Then
                SuccessFlag = False
                Call MyMsgBox2X.MyMsgBoxExclamation("No file specified")
                GoTo Cleanup
            End If

            If Not ValidPathnameX.ValidOutputPathname("Desination", DestinationFilePathname) Then
                GoTo Cleanup
            End If

            If Not FileRoutX.FileCanBeCreated(DestinationFilePathname) Then
                GoTo Cleanup
            End If

            Dim ClassObject As New clsWebDownloadWithProgressBar
            With ClassObject
                Call .StartDownload(SourceUrl, DestinationFilePathname, OptionMask)
                SuccessFlag = .WaitForCompletion
            End With
            ClassObject = Nothing

' The label sits inside the Try, so each GoTo skips the download and leaves normally.
Cleanup:
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
            SuccessFlag = False
        End Try
    End Sub

    Public ReadOnly Property IsActive() As Boolean
        Get
            Return LocalIsActiveFlag
        End Get
    End Property

    Public Property Caption() As String
        Get
            Return LocalCaption
        End Get
        Set(ByVal value As String)
            LocalCaption = value
        End Set
    End Property


    Public Sub StartDownload(ByVal SourceUrl As String,
                             ByVal DestinationFilePathname As String,
                             OptionMask As Short)

        ' NOTE  --  OptionMasks
        '           1 = pass thru to OutputFileCreated (only) = no "success" message, any others still show
        '           2 = ignore cross-thread errors (hide the progress form instead of ending it)
        '           4 = OnTop
        '           8 = not modal to calling form

        Dim myUri As Uri

        If LocalIsActiveFlag Then
            Call MyMsgBox2X.MyMsgBoxExclamation("File Download is already active")
            Exit Sub

        ElseIf Not WebMiscRout.HasProtocol(SourceUrl, 1 + 8) Then
            Exit Sub

        End If

        ' Set before the Try so that WaitForCompletion has something to wait on. The Catch clears
        ' it again, so a failed start does not leave the caller looping forever.
        LocalIsActiveFlag = True

        Try
            ' Bit 2 makes CloseInProgressWindow hide the form instead of ending it.
            IgnoreCrossThreadErrorsFlag = ((OptionMask And 2S) <> 0)
            LocalOptionMask = OptionMask

            MeSource = SourceUrl           ' Save these so that they can be 
            MeDestination = DestinationFilePathname ' included in error messages 

            ' This sets TLS 1.2 for every later connection in the process, not just this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            myWebClient = New WebClient
            myWebClient.Proxy.Credentials = CredentialCache.DefaultCredentials

            ' Both handlers are attached before DownloadFileAsync starts, so no progress or
            ' completion event can be missed.
            AddHandler myWebClient.DownloadProgressChanged, AddressOf OnDownloadProgressChanged
            AddHandler myWebClient.DownloadFileCompleted, AddressOf OnFileDownloadCompleted

            MeInProgress = New clsInProgress

            With MeInProgress
                ' With bit 8 clear, the progress window is tied to whichever form is active at
                ' this moment.
                If ((OptionMask And &H8S) = 0) Then
                    .SetCallingForm(System.Windows.Forms.Form.ActiveForm)
                End If
                .FormCaption = LocalCaption
                .IpMessage = "Downloading " & SourceUrl
                .CancelButtonVisible = False
                .ParentHourglassCursor = False
                .MakeModal = False
                .GaugeMaxValue = 100  ' Always 0 to 100
                .GaugePercent = 0
                .GaugeVisible = True
                .CancelMsgboxCaption = LocalCaption
                .CancelButtonVisible = True
                .ShowInTaskbar = True
                .Topmost = ((OptionMask And 4S) <> 0)
                Call .BeginForm()
            End With

            myUri = New Uri(WebMiscRout.WebUrlMap(MeSource))

            Call myWebClient.DownloadFileAsync(myUri, MeDestination)

        Catch ex As Exception
            Dim Context As String = "Source = " & MeSource & vbCrLf & "Destination = " & MeDestination
            Call ExceptionRout.ExceptionMessage(ex, Context)
            LocalIsActiveFlag = False
            Call CloseInProgressWindow()
        End Try
    End Sub

    Private Sub OnDownloadProgressChanged(ByVal sender As Object,
                                          ByVal e As DownloadProgressChangedEventArgs)

        Dim BytesReceived As Long       ' Current data downloaded
        Dim TotalSize As Long           ' Total download size of the file
        Dim Pct As Integer              ' Percentage of the download completed

        TotalSize = e.TotalBytesToReceive
        BytesReceived = e.BytesReceived

        Try
            ' TotalSize is zero or negative when the server sends no length. The gauge then stays
            ' at 0 instead of dividing by zero.
            If TotalSize <= 0 Then
                Pct = 0
            Else
                ' For example, 512 of 2048 bytes gives 25, and 1 of 3 gives 33.33, rounded to 33.
                Pct = CInt(BytesReceived * 100 / TotalSize)
            End If

            If (MeInProgress Is Nothing) Then
            ElseIf (MeInProgress.IsCancelled) Then
                LocalWasCancelledFlag = True
            Else
                With MeInProgress
                    .GaugeValue = Pct
                    .CounterValue = CInt(Math.Min(BytesReceived, Integer.MaxValue))
                End With
            End If

            ' Cancel on the window only stops the transfer through CancelAsync. The completion
            ' event then arrives with e.Cancelled set.
            If myWebClient IsNot Nothing Then
                If MeInProgress Is Nothing Then
                    Call myWebClient.CancelAsync()
                ElseIf MeInProgress.IsCancelled Then
                    Call myWebClient.CancelAsync()
                End If
            End If

        Catch ex As Exception
            Dim Context As String = "BytesReceived = " &
                                    BytesReceived &
                                    vbCrLf &
                                    "TotalSize = " &
                                    TotalSize
            Call ExceptionRout.ExceptionMessage(ex, Context)
        End Try
    End Sub

    ' AsynCompletedEventArgs class does not have a .BytesReceived property
    Private Sub OnFileDownloadCompleted(ByVal sender As Object,
                                        ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Try
            Dim Caption As String
            Dim Message As String
            Dim DownloadResult As String

            ' The window closes first on every outcome, so no message box opens behind it.
            Call CloseInProgressWindow()

            LocalSuccessFlag = False                                    ' Assume unsuccessful download until proven otherwise

            If e.Cancelled Then
                DownloadResult = "Cancelled"
                Message = "Download cancelled by user request"
                LocalWasCancelledFlag = True

            ElseIf e.Error IsNot Nothing Then
                DownloadResult = "Error"

                ' A 404 is detected from the exception text and shown as one short line instead of
                ' the full trace.
                If (e.Error.ToString.Contains("The remote server returned an error: (404) Not Found.")) Then
                    Message = "The remote server returned an error: (404) Not Found."
                Else
                    Message = "Error occurred" & vbCrLf & vbCrLf &
                              e.Error.ToString
                End If

            Else
                LocalSuccessFlag = True
                ' With bit 1 set, a successful download shows no message here and jumps straight
                ' to CleanUp.
                If ((LocalOptionMask And 1S) <> 0) Then     ' Pass-thru to OutputFileCreated in OnComplete
                    GoTo CleanUp
                End If

                DownloadResult = "Success"
                Message = "Success  --  " & PluralX.Plural(CInt(FileLen(MeDestination)), "byte", 513) & "downloaded" ' NOTE: 513 = (512 + 1)

            End If

            Caption = "Download Complete - " & DownloadResult  ' Only shown if failure (OutputFileCreated pops msgbox if success)
            Message = Message &
                      vbCrLf &
                      vbCrLf &
                      "Source = " &
                      MeSource &
                      vbCrLf &
                      "Destination = " &
                      MeDestination

            If (DownloadResult = "Success") Then
                Call OutputFileCreatedX.OutputFileCreated(Message, Caption, MeDestination, 8S)
            Else
                Call MsgBox(Message, vbOKOnly, Caption)
            End If

            Call myWebClient.Dispose()
            myWebClient = Nothing

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

' Reached on every path, including the bit 1 jump and any exception. Clearing the flag is what
' releases WaitForCompletion.
CleanUp:

        LocalIsActiveFlag = False
        Call NorleniaMisc.ApplicationSetFocus("")
    End Sub

    ''' <summary>
    ''' Polls every 100 ms. DoEvents pumps the message queue, which lets the completion event posted
    ''' to this thread run and clear the flag.
    ''' </summary>
    Public Function WaitForCompletion() As Boolean

        Try
            Do While LocalIsActiveFlag
                Application.DoEvents()      ' May be necessary to properly come out of "modularity"
                System.Threading.Thread.Sleep(100)
            Loop

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return (LocalSuccessFlag And Not LocalWasCancelledFlag)
    End Function

    Private Sub CloseInProgressWindow()
        Try
            If (MeInProgress.IsCancelled) Then
                LocalWasCancelledFlag = True
            End If

            ' With bit 2 set, the form is only hidden, not ended.
            If (IgnoreCrossThreadErrorsFlag) Then
                MeInProgress.HideForm()
            Else
                MeInProgress.EndForm()         ' Just to clean up everything
            End If

            MeInProgress = Nothing         ' Just to clean up everything

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
