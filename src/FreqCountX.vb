Module FreqCountX

    ''' <summary>
    ''' Counts how often each call occurs in the sequences of SeqList. The result is indexed by
    ''' call handle, 0 to ListDatabase.LastUserHandle (element 0 unused). A parsed sequence gives
    ''' its stored handles; any other is parsed from its text. NProcessed is the number of
    ''' sequences read and NError the number that could not be read; ErrorList names those, one a
    ''' line, and SeqListStr is the list in its text form. ErrorFlag is set when the scan is
    ''' cancelled or fails. ShowProgressFlag shows a progress window that can cancel.
    ''' </summary>
    Public Function SeqListFreqCountScanOnly(ByVal CallingForm As Form, ByVal SeqList As clsPrintList, ByVal FormCaption As String, ByVal ShowProgressFlag As Boolean, ByRef ErrorList As String, ByRef NProcessed As Integer, ByRef NError As Integer, ByRef SeqListStr As String, ByRef ErrorFlag As Boolean) As Integer()
        Dim Count(Math.Max(0, CInt(ListDatabase.LastUserHandle()))) As Integer
        Dim Errors As New System.Text.StringBuilder
        Dim InProgress As clsInProgress = Nothing
        Dim SeqDb As New clsSeqDatabase
        Dim NTotal As Integer = 0
        NProcessed = 0
        NError = 0
        ErrorFlag = False
        SeqListStr = String.Empty
        Try
            SeqList.GetAllDataInStringFormat(SeqListStr, NTotal)
            If ShowProgressFlag Then
                InProgress = New clsInProgress
                With InProgress
                    .SetCallingForm(CallingForm)
                    .FormCaption = FormCaption
                    .IpMessage = "Counting calls..."
                    .GaugeVisible = True
                    .GaugeMaxValue = Math.Max(1, NTotal)
                    .BeginForm()
                End With
            End If
            For Entry As Integer = 1 To SeqList.GetNEntry()
                Dim DbName As String = String.Empty
                Dim FirstIndex, LastIndex As Integer
                Dim IoError As SeqIoRoutX.EnumSeqIoError
                SeqList.GetEntryByIndex(Entry, DbName, FirstIndex, LastIndex)
                SeqDb.DatabaseOpen(DbName, 0, IoError)
                For SeqIndex As Integer = FirstIndex To LastIndex
                    If InProgress IsNot Nothing Then
                        InProgress.TryDoEvents()
                        If InProgress.IsCancelled Then ErrorFlag = True : Exit For
                    End If
                    Dim SeqRec As SeqRecord = Nothing
                    If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then SeqRec = SeqDb.DataRecGet(SeqIndex, IoError, 4)
                    If IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                        NError += 1
                        Errors.AppendLine(SeqIoRoutX.SeqReadErrorText(IoError, DbName & "-" & SeqIndex))
                        If SeqDb.IsOpen Then IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS
                    Else
                        NProcessed += 1
                        CountSequence(SeqRec, Count)
                    End If
                    If InProgress IsNot Nothing Then InProgress.GaugeValue = NProcessed + NError
                Next SeqIndex
                SeqDb.DatabaseClose()
                If ErrorFlag Then Exit For
            Next Entry
        Catch ex As Exception
            ErrorFlag = True
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        If InProgress IsNot Nothing Then InProgress.EndForm()
        ErrorList = Errors.ToString
        Return Count
    End Function

    ''' <summary>
    ''' Adds the calls of one sequence to Count (indexed by handle).
    ''' </summary>
    Private Sub CountSequence(ByRef SeqRec As SeqRecord, ByVal Count() As Integer)
        If SeqRec.ParseFlag Then
            For I As Integer = 1 To SeqRec.NHandl
                If SeqRec.Handl(I) > 0 AndAlso SeqRec.Handl(I) < Count.Length Then Count(SeqRec.Handl(I)) += 1
            Next I
            Exit Sub
        End If
        Dim Lines() As String = SeqTextArrayFromSeqRec(SeqRec, 5)
        For L As Integer = 1 To Lines.Length - 1
            Dim Unknown As String = String.Empty
            Dim NHandl As Integer = 0
            Dim Handl(SEQ_MAX_N_HANDL) As Short
            PARSROUTX.ParseTextString(Lines(L), Unknown, NHandl, Handl, 0)
            For I As Integer = 1 To NHandl
                If Handl(I) > 0 AndAlso Handl(I) < Count.Length Then Count(Handl(I)) += 1
            Next I
        Next L
    End Sub

    ''' <summary>
    ''' Counts the calls of SeqList (see SeqListFreqCountScanOnly) and shows the counts, the list
    ''' and the sequences that could not be read in frmFreqCount.
    ''' </summary>
    Public Sub SeqListFreqCountScanAndDisplay(ByVal CallingForm As Form, ByVal SeqList As clsPrintList, ByVal FormCaption As String)
        Dim ErrorList As String = String.Empty
        Dim SeqListStr As String = String.Empty
        Dim NProcessed, NError As Integer
        Dim ErrorFlag As Boolean
        Try
            Dim Counts() As Integer = SeqListFreqCountScanOnly(CallingForm, SeqList, FormCaption, True, ErrorList, NProcessed, NError, SeqListStr, ErrorFlag)
            If ErrorFlag Then Exit Sub
            Using Frm As New frmFreqCount
                With Frm
                    .FormCaption = FormCaption
                    .NProcessed = NProcessed
                    .NError = NError
                    .SeqList = SeqListStr
                    .ErrorList = ErrorList
                    .VariantCount = Counts
                    .ShowDialog(CallingForm)
                End With
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
