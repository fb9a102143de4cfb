''' <summary>
''' Builds a rich-text report of an unmatched call and shows it in the program's Yes/No message box.
''' The report holds the call name from the handle list, an optional identifier line and a picture
''' of the formation. On Yes, it converts the formation state into a snapshot record for
''' ADDREC2X.SnapAddRec.
''' </summary>
Module CallNotFoundX

    ''' <summary>
    ''' Reports that no snapshot answers the call for this formation, with its picture. Yes lets
    ''' the user add a snapshot record for it (ADDREC2X.SnapAddRec; RecordAddedFlag tells whether
    ''' one was added), No goes on, Abort stops the search (ECR.AbortFlag).
    ''' </summary>
    Public Sub CallNotFound(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef RecordAddedFlag As Boolean)
        Dim Rslt As MYMSGBOXX.MyMsgboxResponseEnum
        Dim RtfText As New System.Windows.Forms.RichTextBox
        Dim PicBox1 As New System.Windows.Forms.PictureBox
        Dim CallName As String
        Dim SnapData As New DatabaseCsdsX.SnapDataRecord
        Try
            ' Cleared first so that a No answer, an abort or an exception still reports that no
            ' record was added.
            RecordAddedFlag = False
            CallName = PARSROUTX.HandleListToCallName(Handl, NHandl)
            Dim W As New clsRtfWriter(RtfText)
            W.FontSize = 12
            W.FontBold = True
            W.AppendLine("Call not found: " & CallName, HorizontalAlignment.Left)
            W.FontBold = False
            W.FontSize = 10
            If Not String.IsNullOrEmpty(ECR.CallNotFoundIdStr) Then W.AppendLine("(" & ECR.CallNotFoundIdStr & ")", HorizontalAlignment.Left)
            W.AppendLine("", HorizontalAlignment.Left)
            ' The picture is drawn into a throw-away PictureBox and appended only if an image came
            ' back, so a formation with no picture leaves just the blank lines.
            StateDataRoutinesX.StateDataPictureToPictureBox(PicBox1, StateData, "", 26, 1)
            If PicBox1.Image IsNot Nothing Then W.AppendImage(PicBox1.Image)
            W.AppendLine("", HorizontalAlignment.Left)
            MYMSGBOXX.MyMsgBoxOwner(System.Windows.Forms.Form.ActiveForm, -1, -1, MyMsgBox2X.MMB2.ME, "Call Not Found", "", RtfText.Rtf, "Add a snapshot record for this call?", Rslt, MYMSGBOXX.MB_STYLE.YESNO, 0, 0)
            Select Case Rslt
                Case MYMSGBOXX.MyMsgboxResponseEnum.YES
                    ' Initialize comes before the conversion so that fields the conversion does
                    ' not set hold their initial values rather than defaults.
                    SnapData.Initialize()
                    XYZTOXYZX.StateDataToSnapData(StateData, SnapData)
                    ADDREC2X.SnapAddRec(SnapData, Handl, NHandl, CallName, RecordAddedFlag)
                Case MYMSGBOXX.MyMsgboxResponseEnum.ABORT
                    ECR.AbortFlag = True
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
