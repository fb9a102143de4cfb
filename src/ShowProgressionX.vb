''' <summary>
''' Two entry points load a sequence's lines, one from a sequence database record and one from a
''' getin/getout record whose Heads and Sides may first be swapped. Each runs the lines through
''' PINDSEQX.SeqTextExecute from a start formation and passes the start, the lines, the formation
''' after each line, the fail line and the error text to ProgressionShow. ProgressionShow writes the
''' whole progression as RTF through clsRtfWriter into a RichTextBox that is never displayed, and
''' hands the resulting RTF to a text viewer. The line loops run from index 1, so entry 0 of every
''' Lines array is neither executed nor shown.
''' </summary>
Module ShowProgressionX

    ''' <summary>
    ''' Shows a sequence line by line with the formation after each line (the progression), as
    ''' the call engine computes it from the database's squared set. A line that fails is shown
    ''' in red with the reason, and the lines after it are not executed.
    ''' </summary>
    Public Sub SeqShowProgression(ByVal OwnerForm As System.Windows.Forms.Form, ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal OptionMask As Short)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim SeqRec As DatabaseCsdsX.SeqRecord
        Dim Lines() As String
        Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
        Dim NHandl, FailLine As Integer
        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
        Dim ErrorStr As String = ""
        Try
            ' Any read status other than SUCCESS is reported under the name "database-index" and
            ' ends the routine before anything is executed.
            SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 5, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & CStr(SeqIndex)))
                Exit Sub
            End If
            Lines = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 5)
            Dim Start As DatabaseCsdsX.StateDataRecord = PINDSEQX.SeqStartState(SeqDbName)
            ' The count passed is Lines.Length - 1 because the lines sit at indexes 1 and up.
            ' States comes back holding the formation after each line, and ProgressionShow reads a
            ' FailLine above 0 as the line that failed.
            PINDSEQX.SeqTextExecute(Start, Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, ErrorStr, False)
            ProgressionShow(OwnerForm, "Progression - " & SeqDbName & "-" & CStr(SeqIndex), Start, Lines, States, FailLine, ErrorStr)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows getin/getout record RecIndex4 of database DbName (opened if need be) executed from
    ''' StartState; SwapHeadsSidesFlag swaps Heads and Sides in its text first.
    ''' </summary>
    Public Sub SqdbShowProgression(ByVal OwnerForm As System.Windows.Forms.Form, ByVal DbName As String, ByVal RecIndex4 As Integer, ByVal StartState As DatabaseCsdsX.StateDataRecord, ByVal SwapHeadsSidesFlag As Boolean)
        Dim OpenError As Boolean
        Dim Rec As DatabaseCsdsX.SquaredbRecord
        Dim Lines() As String
        Dim Handl(80) As Short
        Dim NHandl, FailLine, I As Integer
        Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
        Dim ErrorStr As String = ""
        Try
            SQDBRT2X.SqdbDatabaseOpen(DbName, 0, OpenError)
            ' A database that cannot be opened ends the routine without a progression window.
            If OpenError Then Exit Sub
            Rec = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex4)
            Lines = SQDBROUTX.SqdbTextArrayFromSqdbRec(Rec, 0)
            ' Only entries 1 and up are swapped, which matches the range that is executed and
            ' shown.
            If SwapHeadsSidesFlag Then
                For I = 1 To Lines.Length - 1
                    MAKESTARX.SwapHeadsAndSides(Lines(I))
                    MAKESTARX.SwapStar(Lines(I))
                Next I
            End If
            PINDSEQX.SeqTextExecute(StartState, Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, ErrorStr, False)
            ProgressionShow(OwnerForm, "Progression - " & DbName & " #" & CStr(RecIndex4), StartState, Lines, States, FailLine, ErrorStr)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The progression window: the start formation, then each line with the formation after it.
    ''' </summary>
    Public Sub ProgressionShow(ByVal OwnerForm As System.Windows.Forms.Form, ByVal Caption As String, ByRef Start As DatabaseCsdsX.StateDataRecord, ByRef Lines() As String, ByRef States() As DatabaseCsdsX.StateDataRecord, ByVal FailLine As Integer, ByVal ErrorStr As String)
        ' The RichTextBox only collects the RTF; its Rtf text is what reaches the viewer.
        Dim RtfText As New System.Windows.Forms.RichTextBox
        Dim W As New clsRtfWriter(RtfText)
        Dim L As Integer
        AppendPicture(W, Start)
        For L = 1 To Lines.Length - 1
            ' Lines after a failed line are not shown, because they were not executed.
            If FailLine > 0 AndAlso L > FailLine Then Exit For
            ' The failed line is drawn in red and every other line in blue, and black is restored
            ' for the error text and the pictures.
            W.ForeColor = If(L = FailLine, Color.Red, Color.Blue)
            W.FontBold = True
            W.AppendLine(CStr(L) & ": " & Lines(L), HorizontalAlignment.Left)
            W.FontBold = False
            W.ForeColor = Color.Black
            If L = FailLine Then
                W.AppendLine(ErrorStr, HorizontalAlignment.Left)
            ElseIf States IsNot Nothing AndAlso L <= States.Length - 1 Then
                AppendPicture(W, States(L))
            End If
        Next L
        MYMSGBOXX.MyTextViewerOwner(OwnerForm, -1, -1, MyMsgBox2X.MMB2.ME, Caption, "", RtfText.Rtf, "", 0, 0, 0)
    End Sub

    Private Sub AppendPicture(ByVal W As clsRtfWriter, ByRef SD As DatabaseCsdsX.StateDataRecord)
        Dim PicBox1 As New System.Windows.Forms.PictureBox
        ' A formation with no dancers adds nothing, not even the blank separator line.
        If SD.NDancer <= 0 Then Exit Sub
        StateDataRoutinesX.StateDataPictureToPictureBox(PicBox1, SD, "", 20, 1)
        If PicBox1.Image IsNot Nothing Then W.AppendImage(PicBox1.Image)
        W.AppendLine("", HorizontalAlignment.Left)
    End Sub

End Module
