Module PINDSEQX

    ''' <summary>
    ''' Parses one stored sequence: its lines are parsed and executed, and its handle list and
    ''' parse flag are written back. HandleList gets the handles,
    ''' Message what failed ("" when all went well), and ShowMessageFlag shows a failure at once.
    ''' </summary>
    Public Sub ParseIndivSeq(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal ShowMessageFlag As Boolean, ByRef HandleList() As Short, ByRef Message As String, ByRef SeqIoError As SeqIoRoutX.EnumSeqIoError, ByVal OptionMask As Short)
        Dim SeqRec As DatabaseCsdsX.SeqRecord
        Dim Lines() As String
        Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
        Dim NHandl, FailLine, I As Integer
        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
        Try
            Message = ""
            SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 5, SeqIoError)
            If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                Message = SeqIoRoutX.SeqReadErrorText(SeqIoError, SeqDbName & "-" & CStr(SeqIndex))
                Exit Sub
            End If
            Lines = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 5)
            SeqTextExecute(SeqStartState(SeqDbName), Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, Message, False)
            ReDim HandleList(NHandl)
            For I = 1 To NHandl
                HandleList(I) = Handl(I)
            Next I
            For I = 1 To DatabaseCsdsX.SEQ_MAX_N_HANDL
                SeqRec.Handl(I) = If(I <= NHandl, Handl(I), 0S)
            Next I
            SeqRec.NHandl = CShort(NHandl)
            SeqRec.ParseFlag = (FailLine = 0)
            SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
            If ShowMessageFlag AndAlso Message.Length > 0 Then MyMsgBox2X.MyMsgBox2NoReturn(Message, MsgBoxStyle.Exclamation, "Parse " & SeqDbName & "-" & CStr(SeqIndex), MyMsgBox2X.MMB2.ME)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Executes Lines(1..NLines) from StartState. Remarks in parentheses and squiggle brackets,
    ''' stars and formation lines are skipped. Handl(1..NHandl) gets the handles of the lines in
    ''' order (at most Handl's upper bound); LineState(i) the formation after line i; FailLine the
    ''' first line that did not parse or execute (0 if none) and ErrorStr why.
    ''' </summary>
    Public Sub SeqTextExecute(ByVal StartState As DatabaseCsdsX.StateDataRecord, ByRef Lines() As String, ByVal NLines As Integer, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef LineState() As DatabaseCsdsX.StateDataRecord, ByRef FailLine As Integer, ByRef ErrorStr As String, ByVal Prompt As Boolean)
        Dim L, K, N, Lev As Integer
        Dim S As String
        Dim Unknown As String = ""
        Dim LineHandl(80) As Short
        Dim Cur, NewSD As DatabaseCsdsX.StateDataRecord
        Dim Found As ExecuteCall1X.FoundInfoRecord
        Dim ECR As ExecuteCall1X.ExecuteCallRecord
        NHandl = 0 : FailLine = 0 : ErrorStr = ""
        ReDim LineState(NLines)
        Cur = DatabaseCsdsX.CopyOfStateDataRecord(StartState)
        For L = 1 To NLines
            LineState(L) = DatabaseCsdsX.CopyOfStateDataRecord(Cur)
            If FailLine > 0 Then Continue For
            S = If(Lines(L), "")
            MAKESTARX.UndoStar(S)
            PARSCNAMX.ProcessSquiggleBrackets(S, Lev, 2)
            S = RemoveParenX.RemoveParentheses(S, RemoveParenX.ParenType.NORMAL).Trim
            If S.Length = 0 OrElse SeqRout2X.SdFormationText(S) Then Continue For
            PARSROUTX.ParseTextString(S, Unknown, N, LineHandl, 5)
            If N <= 0 OrElse Unknown.Length > 0 Then
                FailLine = L
                ErrorStr = "Line " & CStr(L) & " not understood: " & If(Unknown.Length > 0, Unknown, S)
                Continue For
            End If
            For K = 1 To N
                If NHandl < Handl.Length - 1 Then NHandl = NHandl + 1 : Handl(NHandl) = LineHandl(K)
            Next K
            ECR = ExecuteCall1X.ExecuteCallInit(S)
            NewSD = New DatabaseCsdsX.StateDataRecord
            NewSD.Initialize()
            ExecuteCall1X.ExecuteCall(ECR, Cur, NewSD, LineHandl, N, Found, If(Prompt, ExecuteCall1X.XEQ.CLEAR, ExecuteCall1X.XEQ.NO_PROMPT))
            If Not Found.FoundFlag Then
                FailLine = L
                ErrorStr = "Line " & CStr(L) & " could not be executed: " & S
                Continue For
            End If
            Cur = DatabaseCsdsX.CopyOfStateDataRecord(NewSD)
            StateDataRoutinesX.StateDataSetAllActive(Cur, True)
            LineState(L) = DatabaseCsdsX.CopyOfStateDataRecord(Cur)
        Next L
    End Sub

    ''' <summary>
    ''' The squared set a sequence of database SeqDbName starts from.
    ''' </summary>
    Public Function SeqStartState(ByVal SeqDbName As String) As DatabaseCsdsX.StateDataRecord
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim First As DatabaseCsdsX.SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet(SeqDbName, 0, Ier)
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Return StateDataRoutinesX.StateDataSquareUp(8, 0, False, False, 0)
        Return StateDataRoutinesX.StateDataSquareUpFromSeqFirstRecord(First)
    End Function

End Module
