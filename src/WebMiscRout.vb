Imports System.IO
Imports System.Net.WebRequest
Imports System.Net 'HttpWebResponse

Public Module WebMiscRout
    Public Const FILE_PROTOCOL As String = "file://"

    ''' <summary>
    ''' Registry setting naming a stand-in server on this machine as host:port (e.g. 127.0.0.1:8018).
    ''' Empty (the default) leaves every address as written.
    ''' </summary>
    Public Const REG_WEB_STAND_IN As String = "WebStandInServer"

    ''' <summary>
    ''' Maps a web or FTP address to the stand-in server when REG_WEB_STAND_IN is set: the original
    ''' host becomes the first folder, https becomes http, and FTP goes to the next port up.
    ''' https://www.a.example/x/y.php?Id=1 gives http://127.0.0.1:8018/www.a.example/x/y.php?Id=1.
    ''' </summary>
    Public Function WebUrlMap(ByVal Url As String) As String
        Dim StandIn As String = RegistryX.RegistryReadString(REG_WEB_STAND_IN, "").Trim.TrimEnd("/"c)
        If StandIn.Length = 0 OrElse String.IsNullOrEmpty(Url) Then Return Url
        Dim U As Uri = Nothing
        If Not Uri.TryCreate(Url.Trim, UriKind.Absolute, U) OrElse U.Authority = StandIn Then Return Url
        Dim Rest As String = "/" & U.Host & U.PathAndQuery
        Select Case U.Scheme.ToLower
            Case "http", "https"
                Return "http://" & StandIn & Rest
            Case "ftp"
                Dim I As Integer = StandIn.LastIndexOf(":"c)
                If I < 0 Then Return "ftp://" & StandIn & Rest
                Return "ftp://" & StandIn.Substring(0, I) & ":" & (ValInt32(StandIn.Substring(I + 1)) + 1) & Rest
        End Select
        Return Url
    End Function

    ''' <summary>
    ''' True when REG_WEB_STAND_IN points the program at a stand-in server.
    ''' </summary>
    Public Function WebStandInActive() As Boolean
        Return RegistryX.RegistryReadString(REG_WEB_STAND_IN, "").Trim.Length > 0
    End Function

    Private Enum EnumFailure
        SUCCESS = 0
        NETWORK_NOT_AVAILABLE = 1
        GOOGLE_TIMEOUT = 2
    End Enum


    Function GetFilenameFromUrl(ByVal url As String) As String
        ' ---- Given a full web URL, extract and reurn its file name
        Dim RetFileName As String = String.Empty

        ' Text with no dot returns empty without building a Uri. A relative URL that contains a
        ' dot throws here, uncaught.
        If url.Trim.Length > 0 AndAlso url.Contains(".") Then
            Dim urlObj As New System.Uri(url)
            RetFileName = System.IO.Path.GetFileName(urlObj.AbsolutePath)
        End If
        Return RetFileName
    End Function

    Function GotInternetConnection(Optional ByVal FromWhere As String = "", Optional ByVal OutputErrorMessageIfApplicableFlag As Boolean = True) As Boolean
        '********************************************************************************
        'Purpose:  Indicates if there is an Internet connection currently active.
        '
        'Inputs:   FromWhere                    - String used only in outputing an error message.
        '                                         If not given it will not be used.

        'Notes:   See www.vb-helper.com/faq.html for "How can I test whether my PC
        '         is connected to the Internet?"

        Try
            Dim ReqWebFlag As Boolean = True
            Dim SwitchOnErrorCode As EnumFailure
            Dim StrMsg As String
            Const TIMEOUT_SECONDS As Integer = 20

            Do While ReqWebFlag
                ReqWebFlag = False
                SwitchOnErrorCode = EnumFailure.SUCCESS

                ' ---- Check connection status
                If Not WebStandInActive() AndAlso My.Computer.Network.IsAvailable = False Then
                    SwitchOnErrorCode = EnumFailure.NETWORK_NOT_AVAILABLE
                Else
                    Const PING_IP_GOOGLE As String = "8.8.8.8"  ' www.google.com
                    If Not WebStandInActive() AndAlso My.Computer.Network.Ping(PING_IP_GOOGLE) Then
                        Return True
                    End If

                    ' ---- Here, ping does not succeed.
                    ' ---- Request www.google.com
                    Dim UrlGoogle As String = "https://www.google.com"
                    Dim WebReq As System.Net.WebRequest
                    Dim WebRespGoogle As System.Net.WebResponse
                    WebReq = System.Net.WebRequest.Create(New System.Uri(WebUrlMap(UrlGoogle)))
                    With WebReq
                        .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                        ' 20 s × 1000 = 20000 ms for the whole request.
                        .Timeout = TIMEOUT_SECONDS * 1000  ' Milliseconds
                    End With

                    Try
                        WebRespGoogle = WebReq.GetResponse
                        WebRespGoogle.Close()
                    Catch ex As Exception
                        SwitchOnErrorCode = EnumFailure.GOOGLE_TIMEOUT
                    End Try

                    WebReq = Nothing
                    ' Zero is EnumFailure.SUCCESS. The second ping can still clear a failed HTTPS
                    ' request.
                    If SwitchOnErrorCode <> 0 Then
                        ' ---- Try another ping.
                        If Not WebStandInActive() AndAlso My.Computer.Network.Ping("www.google.com") Then
                            SwitchOnErrorCode = EnumFailure.SUCCESS
                        End If
                    End If
                End If

                If SwitchOnErrorCode = EnumFailure.SUCCESS Then Return True

                ' When messages are off, ReqWebFlag stays False, so exactly one pass is made and
                ' False is returned.
                If OutputErrorMessageIfApplicableFlag Then
                    Dim MeanStr As String
                    Select Case SwitchOnErrorCode
                        Case EnumFailure.NETWORK_NOT_AVAILABLE
                            MeanStr = "Network.IsAvailable = False"
                        Case EnumFailure.GOOGLE_TIMEOUT
                            MeanStr = "www.google.com timeout (" & TIMEOUT_SECONDS & " seconds)"
                        Case Else
                            MeanStr = "Unknown error"
                    End Select
                    StrMsg = "Internet connection not available" & crlf & _
                    "Failure code " & SwitchOnErrorCode & "  (" & MeanStr & ")"

                    If FromWhere.Length > 0 Then
                        StrMsg &= crlf2 & "Program location = " & FromWhere
                    End If
                    Dim Answer As MsgBoxResult = MyMsgBox2(StrMsg, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Exclamation + _
                    MsgBoxStyle.DefaultButton2, "", MMB2.ME, 4609, 0, 0, "", "", "")
                    ' Retry repeats every check, and Ignore counts as connected. Abort leaves the
                    ' loop with False.
                    ReqWebFlag = Answer = MsgBoxResult.Retry

                    ' MsgBoxResult.Ignore means do not require web connection for the 
                    ' program to run.
                    If Answer = MsgBoxResult.Ignore Then
                        Return True
                    End If
                End If
            Loop

        Catch ex As Exception
            If OutputErrorMessageIfApplicableFlag Then
                ExceptionMessage(ex, "")
            End If
        End Try

        Return False ' ---- Return False when not connected to the Internet and the user does 
        '                  not wish to ignore it.
    End Function

    Public Function GetUrlContentsText(ByVal Url As String, ByRef ErrorFlag As Boolean, ByVal OptionMask As Short, _
    Optional ByVal TimeOutSeconds As Integer = 100, Optional ByVal Username As String = "", Optional ByVal Password As String = "") As String
        ' ---- Retrieve the contents of a URL
        ' ---- Set TimeOutSeconds = -1 to NOT change the read/write timeout property in WebReq

        ErrorFlag = True
        Dim RetContentsStr As String = String.Empty
        Dim HaveEscapeFlag As Boolean

        Try
            ' Mask 9 = 1 + 8: "about:" is accepted and a message is shown when no protocol is
            ' found.
            If Not HasProtocol(Url, 9) Then Exit Try

            Url = WebUrlMap(Url)
            Dim WebReq As WebRequest = WebRequest.Create(Url)
            If Username.Length > 0 Then
                ' ---- Look at https://stackoverflow.com/questions/27632179/how-to-get-any-web-page-with-http-web-request-using-password-protection-in-vb-n
                ' ---- for password code
                Dim Cache As New System.Net.CredentialCache
                ' The Basic credential is bound to this exact URI only.
                Cache.Add(New System.Uri(Url), "Basic", New System.Net.NetworkCredential(Username, Password))
                WebReq.Credentials = Cache
            End If

            Dim HttpReq As System.Net.HttpWebRequest
            ' Only http and https requests pass this cast. Other schemes throw and are handled in
            ' the Catch.
            HttpReq = CType(WebReq, Net.HttpWebRequest)
            ' The no-cache policy and proxy credentials are applied only when no username is
            ' given.
            If Username.Length = 0 Then
                With HttpReq
                    .CachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
                    .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End With
            End If
            ' The default 100 s gives 100000 ms. This limits stream reads, not the GetResponse
            ' wait.
            If TimeOutSeconds <> -1 Then HttpReq.ReadWriteTimeout = TimeOutSeconds * 1000

            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            Dim WebResp As WebResponse = HttpReq.GetResponse


            Using MyStreamReader As New StreamReader(WebResp.GetResponseStream)
                RetContentsStr = MyStreamReader.ReadToEnd()
            End Using
            ' ErrorFlag stays True unless the whole body has been read.
            ErrorFlag = False
        Catch ex As Exception
            '   ---- ERROR
            HaveEscapeFlag = True   ' start true
            ' Bit 1 excuses a 401 and bit 2 a 404; an excused error returns empty text with no
            ' dialog.
            If (OptionMask And 1) <> 0 Then
                If ex.Message.Contains("(401)") Then HaveEscapeFlag = False ' do not set exit flag set when message contains 401
            End If

            If (OptionMask And 2) <> 0 Then
                If ex.Message.Contains("(404)") Then HaveEscapeFlag = False ' do not set exit flag set when message contains 404
            End If

            ' With bit 8 set, no dialog is ever shown. An unexcused error returns "URL = ..." plus
            ' the message as the contents, while ErrorFlag stays True.
            If HaveEscapeFlag AndAlso (OptionMask And 8) <> 0 Then
                RetContentsStr = "URL = " & Url & crlf & ex.Message
                Exit Try
            End If
            If (OptionMask And 8) <> 0 Then Exit Try

            ExceptionMessage(ex, "GetUrlContentsText" & crlf &
            "URL = " & Url)

        Finally
        End Try
        Return RetContentsStr
    End Function

    Public Function GetUrlContentsByteArray(ByVal Url As String, ByRef ErrorFlag As Boolean) As Byte()
        ' ---- Retrieve the contents of a URL

        ErrorFlag = True
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            Dim MyWebClient As System.Net.WebClient
            MyWebClient = New System.Net.WebClient
            MyWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

            Dim ByteArr As Byte() = MyWebClient.DownloadData(WebUrlMap(Url))
            MyWebClient = Nothing

            ErrorFlag = False
            Return ByteArr

        Catch ex As Exception
            Dim StrMsg As String = "URL = " & Url
            ExceptionMessage(ex, StrMsg)
        End Try

        ' On failure a one-byte array {0} is returned, not an empty one, so callers must test
        ' ErrorFlag.
        Dim StartBytes(0) As Byte
        StartBytes(0) = 0
        Return StartBytes
    End Function
    Public Function GetHostName(ByVal Url As String) As String
        ' ---- Given a Url get its general host. Thus, from
        ' ---- http://www.xyz.abc.com/folder/file.html, www.xyz.abc.com will be returned.
        Dim Uri As System.Uri

        Dim RetHostName As String = String.Empty
        Try
            ' Nothing or empty returns empty silently. A malformed URL shows the exception and
            ' also returns empty.
            If String.IsNullOrEmpty(Url) Then Return String.Empty
            Uri = New System.Uri(Url)
            RetHostName = Uri.Host
            Uri = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return RetHostName
    End Function

    Public Function HasProtocol(ByVal Url As String, ByVal OptionMask As Short) As Boolean
        ' ---- Returns True if the object has one of the following protocols.
        '      Otherwise, False is returned.
        ' ---- Protocols:
        '         file://
        '         http://
        '         https://
        '         ftp:// 
        Dim ProtArr() As String
        Dim ProtocolIdx As Integer
        Dim StrTmp As String


        Try
            ProtArr = {FILE_PROTOCOL, "http://", "https://", "ftp://"}
            For ProtocolIdx = 0 To ProtArr.Length - 1
                ' The match is a case-insensitive prefix only; the rest of the URL is not
                ' validated. A Nothing Url throws and is reported by the Catch, returning False.
                If Url.StartsWith(ProtArr(ProtocolIdx), _
                StringComparison.CurrentCultureIgnoreCase) Then Return True
            Next

            ' Bit 1 also accepts "about:" addresses.
            If (OptionMask And 1) <> 0 AndAlso _
            Url.StartsWith("about:", StringComparison.CurrentCultureIgnoreCase) Then Return True

            If (OptionMask And 8) <> 0 Then
                StrTmp = "Protocol not found (i.e., http://, https://, ftp://)" & crlf2 & "URL = " & Url
                MyMsgBoxExclamation(StrTmp)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

End Module
