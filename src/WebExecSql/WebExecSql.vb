Option Strict On
Option Explicit On

Imports System.Net
Imports System.Text

Namespace WebExecSql
''' <summary>
''' Holds the database password in memory for the life of the process and posts SQL to the web
''' script with it.
''' </summary>
Public Module WebExecSql

    Private PasswordStr As String = String.Empty

    ''' <summary>
    ''' An empty string means no password has been set.
    ''' </summary>
    Public Function PasswordIsSet() As Boolean
        Return (PasswordStr.Length > 0)
    End Function

    Public Sub SetPassword(NewPassword As String)
        PasswordStr = NewPassword
    End Sub

    ''' <summary>
    ''' An empty entry keeps the previous password, and the function returns False. True means a
    ''' non-empty password is now stored.
    ''' </summary>
    Public Function PromptForPassword(OwnerForm As Form) As Boolean

        Dim OldPassword As String = PasswordStr                      ' Save current password, in case of failure, so retain it

        PasswordStr = PasswordX.PasswordPromptOwner(OwnerForm,
                                                    PasswordStr,
                                                    PasswordX.ECA.OnlyUpDate)
        If (PasswordStr.Length > 0) Then
            Return True                     ' got one
        Else
            PasswordStr = OldPassword       ' restore old password settings
            Return False
        End If
    End Function

    ''' <summary>
    ''' ErrorFlag is True for a bad password, bad SQL, three failed attempts, a refused retry, or
    ''' any other unrecognised reply. Bit 2 of OptionMask returns the message text in ResultStr
    ''' instead of showing a box. Bit 1 returns an unrecognised reply unchanged.
    ''' </summary>
    Public Sub ExecuteSqlStr(OwnerForm As Form,
                             MessageCaption As String,
                             SqlStr As String,
                             ByRef ErrorFlag As Boolean,
                             ByRef ResultStr As String,
                             OptionMask As Short)

        Dim UnexpectedErrorMsg As String = String.Empty
        Dim Temp As Short
        Dim SqlByteArray As String
        Dim Msg As String
        Dim Answer As MsgBoxResult
        Dim Again As Boolean

        ErrorFlag = False
        Temp = 0
        If ((OptionMask And 2S) <> 0) Then Temp = &H8S          ' No default msgbox necessary if returning a modified string directly

        Try

            Again = True

            While Again

                Again = False

                ' Redone on each pass of the While, so a retry sends the same text again.
                ' Lowercasing only changes the letters a to f of the hex digits.
                SqlByteArray = HexRout.StringToHexString(SqlStr, 0).ToLower     ' Send everything as lowercase (hexadecimal codes are unaffected)

                ' Use classic web access (POST body keeps the PIN out of the URL; also needed for huge snapshots)

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                ' Up to three attempts, with no pause between them. After each failure ResultStr
                ' is "UNKNOWN" and the last exception text is kept. If all three fail, the
                ' "UNKNOWN" case reports that last text.
                For I As Integer = 0 To 2
                    Try
                        Using AsWebClient As WebClient = New WebClient()

                            AsWebClient.Proxy.Credentials = CredentialCache.DefaultCredentials

                            Dim NameValColl As Collections.Specialized.NameValueCollection =
                                New Collections.Specialized.NameValueCollection()

                            NameValColl.Add("sql", SqlByteArray)
                            NameValColl.Add("PIN", PasswordStr)

                            Dim ResultByteArray As Byte() = AsWebClient.UploadValues(
                                                            WebMiscRout.WebUrlMap("https://www.database-host.example/admin2/web_exec_sql.php"),
                                                            "POST",
                                                            NameValColl)     ' Will receive a string from this function

                            ' The reply is read as UTF-8, and its text is the status that the
                            ' Select below matches.
                            Dim StringResult As String = New UTF8Encoding().GetString(ResultByteArray)
                            ResultStr = StringResult.ToString

                        End Using               ' disposes of WebClient
                        I = 3                   ' Terminates the loop
                    Catch ex As Exception
                        ' Do nothing, wait/delay and try again
                        NetMisc.DoEvents()
                        ResultStr = "UNKNOWN"
                        UnexpectedErrorMsg = "Error " &
                                             Err.Number &
                                             " - " &
                                             ex.Message.ToString &
                                             ex.StackTrace.ToString.Replace(" at ", vbCrLf & "at ").Replace(" in ", vbCrLf & "in ")
                    End Try
                Next I

                ' The script's failure replies must match these strings exactly. Any other text
                ' falls to Case Else.
                Select Case ResultStr   ' front end messages .. errors returned here
                    Case "FAIL - PIN"
                        ErrorFlag = True
                        Msg = "Incorrect password"
                        If ((OptionMask And 2S) <> 0) Then
                            ResultStr = Msg
                        Else
                            Call MyMsgBox2X.MyMsgBox2OwnerNoReturn(OwnerForm,
                                                                   Msg,
                                                                   MsgBoxStyle.Exclamation,
                                                                   MessageCaption,
                                                                   MyMsgBox2X.MMB2.NONE,
                                                                   8192, 0, 0, "", "", "")
                        End If

                    Case "FAIL - SQL"
                        ErrorFlag = True
                        Msg = "Bad SQL: " & vbCrLf & vbCrLf & SqlStr
                        If ((OptionMask And 2S) <> 0) Then
                            ResultStr = Msg
                        Else
                            Call MyMsgBox2X.MyMsgBox2OwnerNoReturn(OwnerForm,
                                                                   Msg,
                                                                   MsgBoxStyle.Exclamation,
                                                                   MessageCaption,
                                                                   MyMsgBox2X.MMB2.NONE,
                                                                   8192, 0, 0, "", "", "")
                        End If

                    Case "UNKNOWN"
                        ErrorFlag = True
                        Msg = "Unexpected error: " & vbCrLf & vbCrLf & UnexpectedErrorMsg
                        If ((OptionMask And 2S) <> 0) Then
                            ResultStr = Msg
                        Else
                            Call MyMsgBox2X.MyMsgBox2OwnerNoReturn(OwnerForm,
                                                                   Msg,
                                                                   MsgBoxStyle.Exclamation,
                                                                   MessageCaption,
                                                                   MyMsgBox2X.MMB2.NONE,
                                                                   8192, 0, 0, "", "", "")
                        End If

                    ' An empty reply or "SUCCESS" leaves ErrorFlag False and ResultStr as
                    ' received.
                    Case "", "SUCCESS"
                        ' ResultStr is already set properly  --  do nothing

                    Case Else
                        ' With bit 1 set, any other reply comes back unchanged with ErrorFlag
                        ' False, including connection failures.
                        If (OptionMask And 1S) <> 0 Then Exit Select ' just returns ResultStr

                        ' Following is not necessarily an error
                        If InStr(1, ResultStr, "unable to connect(", vbTextCompare) > 0 Then
                            ' OK sets Again, which reruns the whole While with three fresh
                            ' attempts. Cancel ends with ErrorFlag True.
                            Msg = "Temporarily unable to connect to database." &
                                  vbCrLf &
                                  vbCrLf &
                                  "Try again?"
                            Answer = MyMsgBox2X.MyMsgBox2Owner(OwnerForm, Msg, vbOKCancel Or MsgBoxStyle.Information, MessageCaption, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                            If Answer = MsgBoxResult.Ok Then
                                Again = True
                            Else
                                ErrorFlag = True
                            End If
                        Else
                            ErrorFlag = True
                            ' Wraps the reply at 80 columns and appends the SQL so the user can
                            ' see which statement failed.
                            Msg = BreakUpOutputLineX.BreakUpOutputLine(ResultStr, 0, 0, 80, 0) &
                                  vbCrLf &
                                  vbCrLf &
                                  SqlStr
                            If ((OptionMask And 2S) <> 0) Then 'FrontEndMessage will have the original "FAIL - ..." message to return to the user
                                ResultStr = Msg
                            Else
                                Call MyMsgBox2X.MyMsgBox2OwnerNoReturn(OwnerForm,
                                                                       Msg,
                                                                       MsgBoxStyle.Exclamation,
                                                                       MessageCaption,
                                                                       MyMsgBox2X.MMB2.NONE,
                                                                       0, 0, 0, "", "", "")
                            End If
                        End If
                End Select
            End While

        Catch ex As Exception
            ' Only exceptions raised outside the retry loop reach here, since failures inside it
            ' are caught per attempt.
            If ((OptionMask And 2S) <> 0) Then 'FrontEndMessage will have the original "FAIL - ..." message to return to the user
                ResultStr = "Error " &
                            Err.Number &
                            " - " &
                            ex.Message.ToString &
                            ex.StackTrace.ToString.Replace(" at ", vbCrLf & "at ").Replace(" in ", vbCrLf & "in ")
            Else
                Call ExceptionRout.ExceptionMessage(ex, "")
            End If
        End Try
    End Sub

End Module
End Namespace
