''' <summary>
''' One open sequence database (SeqFolder\NAME.SeqMdb). Table SeqFirstRec holds the single first
''' record (name, level, type, index range); table SeqRec holds one row per sequence index. A
''' sequence index inside the range without a row is an empty sequence.
''' </summary>
Friend Class clsSeqDatabase
  Private dbs As DAO.Database
  Private LocalDatabaseName As String = String.Empty
  Private LocalPathname As String = String.Empty
  Private LocalFirstRecChangedFlag As Boolean
  Private LastErrorMessage As String = String.Empty

  Public ReadOnly Property DatabaseName() As String
    Get
      Return LocalDatabaseName
    End Get
  End Property

  ''' <summary>
  ''' Text of the last failed open or read, empty after a success.
  ''' </summary>
  Public Function GetLastErrorMessage() As String
    Return LastErrorMessage
  End Function

  Public ReadOnly Property IsOpen() As Boolean
    Get
      Return dbs IsNot Nothing
    End Get
  End Property

  ''' <summary>
  ''' OpenMode 0 reads, bit 1 writes; bit 128 means SeqDbName is a full pathname (import source).
  ''' </summary>
  Public Sub DatabaseOpen(ByVal SeqDbName As String, ByVal OpenMode As Integer, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError)
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
    Try
      If dbs IsNot Nothing Then DatabaseClose()
      If SeqDbName Is Nothing OrElse SeqDbName.Trim.Length = 0 Then
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.PATHNAME_NOT_FOUND
        Exit Try
      End If
      If (OpenMode And 128) <> 0 Then
        LocalPathname = SeqDbName
      Else
        LocalPathname = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SeqDbName.Trim)
      End If
      LocalDatabaseName = IO.Path.GetFileNameWithoutExtension(LocalPathname)
      If Not NorleniaMisc.ExistFile(LocalPathname) Then
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.PATHNAME_NOT_FOUND
        Exit Try
      End If
      Dim FailedFlag As Boolean
      dbs = MdbDatabaseOpen(LocalPathname, FailedFlag)
      If FailedFlag OrElse dbs Is Nothing OrElse Not TableExists(dbs, SeqMdbRout.TABLE_SEQ_REC) Then
        If dbs IsNot Nothing Then MdbDatabaseClose(dbs)
        dbs = Nothing
        Exit Try
      End If
      LocalFirstRecChangedFlag = False
      SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    If SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
      LastErrorMessage = String.Empty
    Else
      LastErrorMessage = SeqIoRoutX.SeqIoErrorText(SeqIoErrorCode) & vbCrLf & vbCrLf & SeqDbName
    End If
  End Sub

  Public Sub DatabaseClose()
    Try
      If dbs Is Nothing Then Exit Sub
      MdbDatabaseClose(dbs)
      dbs = Nothing
      ' The list of databases keeps a copy of each first record; bring it up to date.
      If LocalFirstRecChangedFlag AndAlso Csds2X.SeqDatabaseList IsNot Nothing Then
        Csds2X.SeqDatabaseList.UpdateValuesForDatabase(LocalDatabaseName)
      End If
      LocalFirstRecChangedFlag = False
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' OptionMask bit 4: no message on failure.
  ''' </summary>
  Public Function FirstRecGet(ByVal OptionMask As Short, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError) As SeqFirstRecord
    Dim R As SeqFirstRecord = SeqIoRoutX.SeqFirstRecNew()
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
    Dim Rs As DAO.Recordset = Nothing
    Dim ErrFlag As Boolean
    Try
      If dbs Is Nothing Then Return R
      Rs = RecordsetOpenTable(dbs, SeqMdbRout.TABLE_SEQ_FIRST_REC, ErrFlag, 0)
      If ErrFlag OrElse Rs Is Nothing Then Return R
      If Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        SeqMdbRout.SeqFirstRecFromRecordset(Rs, R)
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
      End If
    Catch ex As Exception
      If (OptionMask And 4) = 0 Then ExceptionMessage(ex, "")
    End Try
    If Rs IsNot Nothing Then RecordsetClose(Rs)
    Return R
  End Function

  Public Sub FirstRecPut(ByVal SeqFirstRec As SeqFirstRecord, ByVal OptionMask As Short)
    Dim Rs As DAO.Recordset = Nothing
    Dim ErrFlag As Boolean
    Try
      If dbs Is Nothing Then Exit Sub
      Rs = RecordsetOpenTable(dbs, SeqMdbRout.TABLE_SEQ_FIRST_REC, ErrFlag, 0)
      If ErrFlag OrElse Rs Is Nothing Then Exit Sub
      If Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        Rs.Edit()
      Else
        Rs.AddNew()
      End If
      SeqMdbRout.SeqFirstRecToRecordset(SeqFirstRec, Rs)
      Rs.Update()
      LocalFirstRecChangedFlag = True
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    If Rs IsNot Nothing Then RecordsetClose(Rs)
  End Sub

  Private Function MeOpenSeqRow(ByVal SeqIndex As Integer) As DAO.Recordset
    Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", "PARAMETERS [pSeqIndex] Long; SELECT * FROM " & _
        SeqMdbRout.TABLE_SEQ_REC & " WHERE " & SeqMdbRout.SEQ_REC_SEQ_INDEX & " = [pSeqIndex]")
    Qd.Parameters("pSeqIndex").Value = SeqIndex
    MeOpenSeqRow = Qd.OpenRecordset()
    Qd.Close()
  End Function

  ''' <summary>
  ''' Reads sequence SeqIndex. An index inside the range with no stored row is an empty sequence.
  ''' OptionMask bit 4: no message on failure (the other bits ask for the handles, which are
  ''' always returned).
  ''' </summary>
  Public Function DataRecGet(ByVal SeqIndex As Integer, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError, ByVal OptionMask As Short) As SeqRecord
    Dim R As New SeqRecord
    R.Initialize()
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
    Dim Rs As DAO.Recordset = Nothing
    Try
      If dbs Is Nothing Then Return R
      Rs = MeOpenSeqRow(SeqIndex)
      If Rs IsNot Nothing AndAlso Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        SeqMdbRout.SeqRecFromRecordset(Rs, R)
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
      Else
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim F As SeqFirstRecord = FirstRecGet(4, Ier)
        If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso SeqIndex >= F.StartSeqIndex AndAlso SeqIndex <= F.EndSeqIndex Then
          SeqRecordRoutX.SeqRecordClear(R, F)
          SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
        Else
          SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.INDEX_OUT_OF_RANGE
        End If
      End If
    Catch ex As Exception
      If (OptionMask And 4) = 0 Then ExceptionMessage(ex, "")
    End Try
    If Rs IsNot Nothing Then RecordsetClose(Rs)
    If SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
      LastErrorMessage = String.Empty
    Else
      LastErrorMessage = SeqIoRoutX.SeqReadErrorText(SeqIoErrorCode, LocalDatabaseName & "-" & SeqIndex)
    End If
    Return R
  End Function

  Public Sub DataRecPut(ByVal SeqRec As SeqRecord, ByVal SeqIndex As Integer, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError)
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
    Dim Rs As DAO.Recordset = Nothing
    Try
      If dbs Is Nothing Then Exit Sub
      Rs = MeOpenSeqRow(SeqIndex)
      If Rs.RecordCount > 0 Then
        Rs.MoveFirst()
        Rs.Edit()
      Else
        RecordsetClose(Rs)
        Dim ErrFlag As Boolean
        Rs = RecordsetOpenTable(dbs, SeqMdbRout.TABLE_SEQ_REC, ErrFlag, 0)
        If ErrFlag Then Exit Sub
        Rs.AddNew()
        Rs.Fields(SeqMdbRout.SEQ_REC_SEQ_INDEX).Value = SeqIndex
      End If
      SeqMdbRout.SeqRecToRecordset(SeqRec, Rs)
      Rs.Update()
      SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    If Rs IsNot Nothing Then RecordsetClose(Rs)
  End Sub

  Private Sub MeDeleteRow(ByVal SeqIndex As Integer)
    Dim Rs As DAO.Recordset = MeOpenSeqRow(SeqIndex)
    If Rs.RecordCount > 0 Then
      Rs.MoveFirst()
      Rs.Delete()
    End If
    RecordsetClose(Rs)
  End Sub

  ''' <summary>
  ''' Removes empty sequences from the end of the range. SeqIndex returns the new end index.
  ''' </summary>
  Public Sub RemoveEmptySeqsAtEnd(ByRef SeqIndex As Integer)
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim F As SeqFirstRecord = FirstRecGet(0, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      Dim EndIndex As Integer = F.EndSeqIndex
      Do While EndIndex >= F.StartSeqIndex
        Dim R As SeqRecord = DataRecGet(EndIndex, Ier, 4)
        If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso Misc.RemoveNulls(If(R.Text, "")).Trim.Length > 0 Then Exit Do
        MeDeleteRow(EndIndex)
        EndIndex -= 1
      Loop
      If EndIndex <> F.EndSeqIndex Then
        F.EndSeqIndex = EndIndex
        FirstRecPut(F, 0)
      End If
      SeqIndex = EndIndex
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Removes sequences StartIndex thru EndIndex (an import being undone). A range at the end of the
  ''' database shortens it; otherwise the sequences are left empty so later indices keep their
  ''' numbers.
  ''' </summary>
  Public Sub RemoveRange(ByVal CallingForm As Form, ByVal StartIndex As Integer, ByVal EndIndex As Integer)
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim F As SeqFirstRecord = FirstRecGet(0, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      MousePointerX.MousePush(CallingForm, True)
      For i As Integer = StartIndex To EndIndex
        MeDeleteRow(i)
        Csds2X.SeqPrintList.RemoveItem(LocalDatabaseName, i, 0)
      Next
      If EndIndex >= F.EndSeqIndex AndAlso StartIndex <= F.EndSeqIndex + 1 Then
        F.EndSeqIndex = Math.Max(StartIndex - 1, F.StartSeqIndex - 1)
        FirstRecPut(F, 0)
      End If
      MousePointerX.MousePop(CallingForm)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Deletes every sequence (and picture); the first record is kept as the caller wrote it.
  ''' </summary>
  Public Sub ClearDatabase()
    Try
      If dbs Is Nothing Then Exit Sub
      TableClearContents(dbs, SeqMdbRout.TABLE_SEQ_REC)
      If TableExists(dbs, SeqMdbRout.TABLE_PICT_REC) Then TableClearContents(dbs, SeqMdbRout.TABLE_PICT_REC)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Class
