''' <summary>
''' Debug windows of the call engine. Each shows a caption, text, and where a formation is given
''' its picture and dancer table. Callers decide when to show them (debug mode, admin); where
''' ECR is passed, answering No turns debug mode off for the search.
''' </summary>
Module ExecDebug

    ''' <summary>
    ''' The public routines below all end here. The text is built as RTF in a RichTextBox that is
    ''' never shown, and handed to MyMsgBoxOwner owned by the active form. HaveECR controls both the
    ''' blue Depth/Where/What header and whether a No answer switches debug mode off. HaveState,
    ''' with at least one dancer, adds the picture and the dancer table.
    ''' </summary>
    Private Sub ExecDebugShow(ByVal Caption As String, ByVal MsgStr As String, ByVal HaveState As Boolean, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByVal HaveECR As Boolean, ByRef ECR As ExecuteCall1X.ExecuteCallRecord)
        Dim Rslt As MYMSGBOXX.MyMsgboxResponseEnum
        Dim RtfText As New System.Windows.Forms.RichTextBox
        Dim PicBox1 As System.Windows.Forms.PictureBox
        Try
            Dim W As New clsRtfWriter(RtfText)
            W.FontName = "Courier New"
            W.FontSize = 11
            If HaveECR Then
                W.ForeColor = Color.Blue
                ' The Where and What parts are added only when their strings are non-empty.
                W.AppendLine("Depth " & CStr(ECR.Depth) & If(String.IsNullOrEmpty(ECR.WhereStr), "", " - Where = " & ECR.WhereStr) & If(String.IsNullOrEmpty(ECR.WhatStr), "", " - What = " & ECR.WhatStr), HorizontalAlignment.Left)
            End If
            W.ForeColor = Color.Black
            W.AppendLine(MsgStr, HorizontalAlignment.Left)
            ' Wrappers without a formation pass HaveState False, and a formation with no dancers
            ' also shows text only.
            If HaveState AndAlso StateData.NDancer > 0 Then
                W.AppendLine("", HorizontalAlignment.Left)
                PicBox1 = New System.Windows.Forms.PictureBox
                ' The picture is drawn into a temporary PictureBox only to get its Image, and
                ' nothing is inserted when no image was produced.
                StateDataRoutinesX.StateDataPictureToPictureBox(PicBox1, StateData, "", 26, 1)
                If PicBox1.Image IsNot Nothing Then W.AppendImage(PicBox1.Image)
                W.AppendLine("", HorizontalAlignment.Left)
                W.AppendLine(StateDataRoutinesX.StateDataDebugGetStr(StateData, XeqMask, 0), HorizontalAlignment.Left)
            End If
            MYMSGBOXX.MyMsgBoxOwner(System.Windows.Forms.Form.ActiveForm, 666, 800, MyMsgBox2X.MMB2.DEBUG, Caption, "", RtfText.Rtf, "", Rslt, 22024, 0, 0)
            ' ECR is ByRef, so switching debug mode off here reaches the caller's record. Callers
            ' that pass a new ECR with HaveECR False never get this.
            If HaveECR AndAlso Rslt = MYMSGBOXX.MyMsgboxResponseEnum.NO Then ExecuteCallSupportRout.SetExecuteCallDebugMode(ECR, False)
        Catch ex As Exception
            ' A failure while building or showing the window is reported, and the engine goes on.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empty when there are no handles. Otherwise it is the call name, then the formatted call list
    ''' on the following lines.
    ''' </summary>
    Private Function HandleText(ByRef Handl() As Short, ByVal NHandl As Integer) As String
        If Handl Is Nothing OrElse NHandl <= 0 Then Return ""
        Return PARSROUTX.HandleListToCallName(Handl, NHandl) & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1)
    End Function

    Public Sub ExecDebugMsg(ByVal MsgStr As String)
        ExecDebugMsg("", MsgStr)
    End Sub

    Public Sub ExecDebugMsg(ByVal WhereStr As String, ByVal MsgStr As String)
        ' The new records only fill the ByRef parameters. HaveState and HaveECR are both False, so
        ' neither record is read for display.
        Dim SD As New DatabaseCsdsX.StateDataRecord
        Dim ECR As New ExecuteCall1X.ExecuteCallRecord
        ExecDebugShow("Debug " & WhereStr, MsgStr, False, SD, ExecuteCall1X.XEQ.CLEAR, False, ECR)
    End Sub

    Public Sub ExecDebugMsgWithECR(ByVal WhereStr As String, ByVal MsgStr As String, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal Level As Integer)
        Dim SD As New DatabaseCsdsX.StateDataRecord
        ' Unlike ExecDebugMsg, this passes the caller's ECR with HaveECR True, so the header
        ' appears and No turns debug mode off.
        ExecDebugShow("Debug " & WhereStr, MsgStr, False, SD, ExecuteCall1X.XEQ.CLEAR, True, ECR)
    End Sub

    Public Sub ExecDebugOne(ByVal WhereStr As String, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal MsgStr As String, ByVal Level As Integer)
        ExecDebugShow("Debug " & WhereStr, MsgStr, True, StateData, XeqMask, True, ECR)
    End Sub

    Public Sub ExecDebugOneWithHandles(ByVal WhereStr As String, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByVal MsgStr As String, ByVal Level As Integer)
        ExecDebugShow("Debug " & WhereStr, MsgStr & vbCrLf & vbCrLf & HandleText(Handl, NHandl), True, StateData, XeqMask, True, ECR)
    End Sub

    ''' <summary>
    ''' Before and after of one call: the after formation is shown when the call was found.
    ''' </summary>
    Public Sub ExecDebugTwo(ByVal DebugFlag As Boolean, ByVal WhereStr As String, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef BefStateData As DatabaseCsdsX.StateDataRecord, ByRef AftStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ, ByVal MsgStr As String)
        ' The BEFORE dancer table is always in the text. The window's own picture and table show
        ' the after formation when the call was found, and the before formation again, with the
        ' fail reason, when it was not.
        Dim T As String = MsgStr & vbCrLf & vbCrLf & HandleText(Handl, NHandl) & vbCrLf & vbCrLf & "BEFORE" & vbCrLf & StateDataRoutinesX.StateDataDebugGetStr(BefStateData, XeqMask, 1)
        If FoundInfoRec.FoundFlag Then
            T &= vbCrLf & "AFTER (found, record " & CStr(FoundInfoRec.FoundSnapshotRecIndex) & ")"
            ExecDebugShow("Debug " & WhereStr, T, True, AftStateData, XeqMask, True, ECR)
        Else
            T &= vbCrLf & "NOT FOUND (" & FoundInfoRec.FailReason.ToString & ")"
            ExecDebugShow("Debug " & WhereStr, T, True, BefStateData, XeqMask, True, ECR)
        End If
    End Sub

    Public Sub ExecDebugTwo2(ByVal WhereStr As String, ByRef BefStateData As DatabaseCsdsX.StateDataRecord, ByRef AftStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByVal MsgStr As String)
        Dim ECR As New ExecuteCall1X.ExecuteCallRecord
        ' The text ends with AFTER, and the window's formation is AftStateData. With HaveECR False
        ' the user's answer is ignored.
        ExecDebugShow("Debug " & WhereStr, MsgStr & vbCrLf & vbCrLf & HandleText(Handl, NHandl) & vbCrLf & vbCrLf & "BEFORE" & vbCrLf & StateDataRoutinesX.StateDataDebugGetStr(BefStateData, ExecuteCall1X.XEQ.CLEAR, 1) & vbCrLf & "AFTER", True, AftStateData, ExecuteCall1X.XEQ.CLEAR, False, ECR)
    End Sub

    Public Sub ExecDebugRoutineEnter(ByVal DebugFlag As Boolean, ByVal RoutineName As String, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim ECR As New ExecuteCall1X.ExecuteCallRecord
        ' The new ECR goes with HaveECR False, so the entry window has no depth header and
        ' answering No leaves debug mode on.
        ExecDebugShow("Enter " & RoutineName, "ENTER " & RoutineName & vbCrLf & vbCrLf & HandleText(Handl, NHandl), True, StateData, XeqMask, False, ECR)
    End Sub

    Public Sub ExecDebugRoutineExit(ByVal DebugFlag As Boolean, ByVal RoutineName As String, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef BefStateData As DatabaseCsdsX.StateDataRecord, ByRef AftStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ' Exit windows reuse ExecDebugTwo, so they show before and after, or NOT FOUND, with
        ' "EXIT" and the routine name as the message.
        ExecDebugTwo(DebugFlag, RoutineName, ECR, BefStateData, AftStateData, Handl, NHandl, FoundInfoRec, XeqMask, "EXIT " & RoutineName)
    End Sub

    Public Sub ExecDebugHandleList(ByVal WhereStr As String, ByVal MsgStr As String, ByRef Handl() As Short, ByVal NHandl As Integer)
        ' Shown as a plain message, with no formation and no ECR.
        ExecDebugMsg(WhereStr, MsgStr & vbCrLf & vbCrLf & HandleText(Handl, NHandl))
    End Sub

    Public Sub StateDataDebugMsg(ByVal OwnerForm As System.Windows.Forms.Form, ByVal MsgStr As String, ByRef StateData As DatabaseCsdsX.StateDataRecord)
        Dim ECR As New ExecuteCall1X.ExecuteCallRecord
        ExecDebugShow("State Data", MsgStr, True, StateData, ExecuteCall1X.XEQ.CLEAR, False, ECR)
    End Sub

End Module
