Module WebGetImageFromUrlX

    ''' <summary>
    ''' The 1x1 bitmap is returned when the URL has no protocol or one of the caught errors occurs,
    ''' so the caller gets an image rather than Nothing in those cases.
    ''' </summary>
    Public Function WebGetImageFromUrl(ByVal Url As String, Optional ByVal OptionMask As Short = 0) As System.Drawing.Image
        ' ---- Retieve an image and return it

        Dim RetImage As System.Drawing.Image = New Bitmap(1, 1)

        Dim StrTmp As String
        Try
            ' Mask 8 makes HasProtocol show a message before this exits.
            If Not HasProtocol(Url, 8) Then Exit Try

            Dim WebReq As System.Net.HttpWebRequest
            WebReq = System.Net.HttpWebRequest.Create(WebUrlMap(Url))
            With WebReq
                .CachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                ' 30000 ms = 30 s. This limits stream reads only; the wait for GetResponse keeps
                ' its default Timeout.
                .ReadWriteTimeout = 30000
            End With

            ' This setting is process-wide and affects every later request, so it must be set
            ' before GetResponse.
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            Using WebRes As System.Net.WebResponse = WebReq.GetResponse
                If WebReq.HaveResponse Then
                    ' The image keeps reading its source stream, so give it a copy that outlives the response.
                    Dim MemStream As New System.IO.MemoryStream
                    WebRes.GetResponseStream.CopyTo(MemStream)
                    MemStream.Position = 0
                    RetImage = Image.FromStream(MemStream)
                End If
            End Using


        Catch ex As System.Net.WebException
            ' Option bit 1 suppresses every error message; the 1x1 bitmap is still returned.
            If (OptionMask And 1) <> 0 Then Exit Try
            StrTmp = "A web exception has occured" & crlf2 & Url & crlf & "System returned: " & ex.Message
            MyMsgBox2NoReturn(StrTmp, MsgBoxStyle.Exclamation, "", MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As System.Net.ProtocolViolationException
            If (OptionMask And 1) <> 0 Then Exit Try
            StrTmp = "A protocol violation has occured" & crlf2 & Url & crlf & "System returned: " & ex.Message
            MyMsgBox2NoReturn(StrTmp, MsgBoxStyle.Exclamation, "", MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As System.Net.Sockets.SocketException
            If (OptionMask And 1) <> 0 Then Exit Try
            StrTmp = "Socket error" & crlf2 & Url & crlf & "System returned: " & ex.Message
            MyMsgBox2NoReturn(StrTmp, MsgBoxStyle.Exclamation, "", MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As System.IO.EndOfStreamException
            If (OptionMask And 1) <> 0 Then Exit Try
            StrTmp = "An IO stream exception has occured." & vbCrLf & "System returned: " & ex.Message
            MsgBox(StrTmp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)

        Finally
        End Try
        Return RetImage
    End Function
End Module
