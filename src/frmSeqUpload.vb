Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Uploads the sequence once, on first activation, then closes itself; the caller reads SuccessFlag
''' and RecordId afterwards.
''' </summary>
Friend Class frmSeqUpload
    Inherits System.Windows.Forms.Form

    Public SeqIdStr As String
    Public SeqTextStr As String
    Public SeqTypeInd As Short
    Public DifficultyInd As Short
    Public LevelInd As Integer
    Public AnonymousFlag As Boolean
    Public SuccessFlag As Boolean
    Public RecordId As Integer

    Private NotAbortedFlag As Boolean

    Private ThisFormFtt As Boolean = True

    Private Sub DoIt()

        Try

            Dim Msg As String
            Dim SeqTextAdj As String
            Dim SeqTextHex As String
            Dim Url As String
            Dim UserKey As String

            Dim PageText As String
            Dim Aborted As Boolean

            UserKey = RegistryX.RegistryReadString("UserKey", "")
            ' Quotes are escaped before hex encoding so the added backslashes are encoded with the
            ' text; hex keeps every character intact in the query string.
            SeqTextAdj = SeqTextStr.Replace("'", "\'")
            SeqTextHex = HexRout.StringToHexString(SeqTextAdj, 0).ToLower

            Url = "https://www.dancedb.example/choreodb/csds_upload.php?" & _
                  "UserId=" & CurrentUserId & _
                  "&UserKey=" & UserKey & _
                  "&Anon=" & BooleanToZeroOrOne(AnonymousFlag) & _
                  "&SeqTypeInd=" & SeqTypeInd & _
                  "&DifficultyInd=" & DifficultyInd & _
                  "&LevelInd=" & LevelInd & _
                  "&Text=" & SeqTextHex
            PageText = WebMiscRout.GetUrlContentsText(Url, Aborted, 0, 100, "", "")
            ' On abort the form stays open, SuccessFlag stays False and RecordId stays -1.
            If Aborted Then
                Exit Sub
            End If

            Select Case PageText

                Case "FAIL - ID"
                    Msg = "User ID '" & CStr(CurrentUserId) & "' not found in Web Contact Database"
                    MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

                Case "FAIL - KEY"
                    Msg = "User Key '" & UserKey & "' not found in Web Contact Database"
                    MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

                Case "FAIL - TEXT"
                    Msg = "Empty sequence text"
                    MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

                Case "FAIL - CCDB"
                    Msg = "Unable to find Caller/Cuer Database entry"
                    MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

                Case Else
                    If VB.Left(PageText, 7) = "SUCCESS" Then
                        SuccessFlag = True
                        ' For "SUCCESS 1234", Mid from position 8 gives " 1234", trimmed to 1234.
                        RecordId = ValInt32(Mid(PageText, 8).Trim)
                    Else
                        Msg = PageText & vbCrLf & vbCrLf & SeqTextStr
                        MyMsgBox2OwnerNoReturn(Me, Msg, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If

            End Select

            ' Reached after any server reply, recognized or not; an exception skips this and
            ' leaves the form open.
            Me.Close()

        Catch Except As Exception

            ExceptionMessage(Except, "")

        End Try

    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        ' Activated fires every time the form regains focus; this flag limits the upload to the
        ' first activation.
        If ThisFormFtt Then
            ThisFormFtt = False
            ' Lets the dialog paint before the upload call blocks the UI thread.
            DoEvents()
            DoIt()
        End If

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Try

            ThisFormFtt = True

            SuccessFlag = False
            ' Stays -1 unless the server reports success.
            RecordId = -1

            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            FormSetIcon(Me, 150)

            lblSeqId.Text = SeqIdStr

        Catch Except As Exception

            ExceptionMessage(Except, "")

        End Try

    End Sub

End Class
