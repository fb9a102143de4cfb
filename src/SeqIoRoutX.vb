''' <summary>
''' Sequence database input/output by database name: first record, data records, error texts.
''' A sequence database is SeqFolder\NAME.SeqMdb (see clsSeqDatabase and SeqMdbRout).
''' </summary>
Module SeqIoRoutX

  ''' <summary>
  ''' These codes come back ByRef from the clsSeqDatabase calls. SeqIoErrorText turns each into a
  ''' message, and GENERIC_ERROR has no text of its own: it falls to Case Else and shows its number,
  ''' 1.
  ''' </summary>
  Public Enum EnumSeqIoError
    SUCCESS = 0
    GENERIC_ERROR = 1
    PATHNAME_NOT_FOUND = 2
    CANCELLED_BY_USER = 3
    INDEX_OUT_OF_RANGE = 4
  End Enum

  ''' <summary>
  ''' The open calls in this module pass the literals 0 and 1 for the mode, which match READ and
  ''' WRITE.
  ''' </summary>
  Public Enum EnumSeqIoMode
    READ = 0
    WRITE = 1
  End Enum

  Public Enum EnumSeqRoutSearch1
    ''' <summary>
    ''' SeqDbMaxLevelGet passes this value, 4, as the OptionMask of its fallback first-record read.
    ''' </summary>
    RSDR_GET_SEQ_INDEX = 4   ' silent read: the caller prompts when it fails
  End Enum

  '-----------------------------------------------------------------------------------------
  ' A first record for an empty database: range 1 to 0, no previous index.
  '-----------------------------------------------------------------------------------------
  Public Function SeqFirstRecNew() As SeqFirstRecord
    Dim R As New SeqFirstRecord
    With R
      .Version = -511
      .ListName = String.Empty
      .BigHeader = String.Empty
      .LittleHeader = String.Empty
      ' With Start 1 and End 0, a loop from StartSeqIndex to EndSeqIndex runs zero times.
      .StartSeqIndex = 1
      .EndSeqIndex = 0
      .PrevSeqIndex = -1
      .CfsBackgroundColor = Color.White
      .ShowMeMinLevel = String.Empty
      .ShowMeMaxLevel = String.Empty
      .Comments = String.Empty
      .Description = String.Empty
      .MaxLevel = String.Empty
      .NDancer = 8
    End With
    Return R
  End Function

  Public Function SeqDatabasePathnameFromSeqDbName(ByVal SeqDbName As String) As String
    ' A name that already is a pathname (has a folder or the extension) is returned as is.
    If SeqDbName Is Nothing Then SeqDbName = String.Empty
    ' A name with either slash, or ending in .SEQMDB in any case, is not joined to SeqFolder. For
    ' example, "a.seqmdb" is returned as "a.seqmdb".
    If SeqDbName.Contains("\") OrElse SeqDbName.Contains("/") OrElse _
        SeqDbName.ToUpper.EndsWith(".SEQMDB") Then Return SeqDbName
    Dim Pathname As String = FileRoutX.FolderAndFilename(CSDS1.SeqFolder, SeqDbName & ".SeqMdb")
    ' Database names are not case-sensitive: where the file system is, the file of the name in
    ' another case is the one meant.
    If Not IO.File.Exists(Pathname) AndAlso IO.Directory.Exists(CSDS1.SeqFolder) Then
      ' The first file whose name matches without regard to case is returned. If none matches, the
      ' joined pathname is returned even though it does not exist, and the open then fails on it.
      For Each F As String In IO.Directory.GetFiles(CSDS1.SeqFolder)
        If String.Compare(IO.Path.GetFileName(F), SeqDbName & ".SeqMdb", True) = 0 Then Return F
      Next
    End If
    Return Pathname
  End Function

  Public Function SeqDbFirstRecGet(ByVal SeqDbName As String, ByVal OptionMask As Short, _
      ByRef SeqIoErrorCode As EnumSeqIoError) As SeqFirstRecord
    ' Each Get and Put opens and closes its own clsSeqDatabase, so no database stays open between
    ' calls. A read-modify-write, such as SeqProofreadSet, opens the file twice.
    Dim Db As New clsSeqDatabase
    Db.DatabaseOpen(SeqDbName, 0, SeqIoErrorCode)
    ' On a failed open the caller gets a fresh empty first record, with the error left in
    ' SeqIoErrorCode. Callers must test the code, because the record alone looks like a valid
    ' empty database.
    If SeqIoErrorCode <> EnumSeqIoError.SUCCESS Then Return SeqFirstRecNew()
    SeqDbFirstRecGet = Db.FirstRecGet(OptionMask, SeqIoErrorCode)
    Db.DatabaseClose()
  End Function

  Public Sub SeqDbFirstRecPut(ByVal SeqDbName As String, ByVal SeqFirstRec As SeqFirstRecord)
    Dim Db As New clsSeqDatabase
    Dim Ier As EnumSeqIoError
    Db.DatabaseOpen(SeqDbName, 1, Ier)
    ' When the open fails nothing is written, and this Sub gives no error back to its caller.
    If Ier = EnumSeqIoError.SUCCESS Then Db.FirstRecPut(SeqFirstRec, 0)
    Db.DatabaseClose()
  End Sub

  Public Function SeqDbDataRecGet(ByVal SeqDbName As String, ByVal SeqIndex As Integer, _
      ByVal OptionMask As Short, ByRef SeqIoErrorCode As EnumSeqIoError) As SeqRecord
    Dim Db As New clsSeqDatabase
    Db.DatabaseOpen(SeqDbName, 0, SeqIoErrorCode)
    If SeqIoErrorCode = EnumSeqIoError.SUCCESS Then
      SeqDbDataRecGet = Db.DataRecGet(SeqIndex, SeqIoErrorCode, OptionMask)
    Else
      ' On a failed open the result is an initialized record, and SeqIoErrorCode holds the open's
      ' error.
      SeqDbDataRecGet.Initialize()
    End If
    Db.DatabaseClose()
  End Function

  Public Sub SeqDbDataRecPut(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal SeqRec As SeqRecord)
    Dim Db As New clsSeqDatabase
    Dim Ier As EnumSeqIoError
    Db.DatabaseOpen(SeqDbName, 1, Ier)
    If Ier = EnumSeqIoError.SUCCESS Then Db.DataRecPut(SeqRec, SeqIndex, Ier)
    Db.DatabaseClose()
  End Sub

  ''' <summary>
  ''' Drops empty sequences at the end of the database. SeqIndex returns the new end index.
  ''' </summary>
  Public Sub SeqDbRemoveEmptySeqsAtEnd(ByVal SeqDbName As String, ByRef SeqIndex As Integer)
    Dim Db As New clsSeqDatabase
    Dim Ier As EnumSeqIoError
    Db.DatabaseOpen(SeqDbName, 1, Ier)
    If Ier = EnumSeqIoError.SUCCESS Then Db.RemoveEmptySeqsAtEnd(SeqIndex)
    Db.DatabaseClose()
  End Sub

  Public Sub SeqDbMaxLevelGet(ByVal SeqDbName As String, ByRef MaxLevelStr As String, _
      ByRef MaxLevelIndex As Integer, ByVal OptionMask As Short)
    Dim Ier As EnumSeqIoError
    ' The first record is taken from the list held by Csds2X.SeqDatabaseList first. Only when that
    ' fails is the database file read, with OptionMask 4.
    Dim SeqFirstRec As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Ier)
    If Ier <> EnumSeqIoError.SUCCESS Then SeqFirstRec = SeqDbFirstRecGet(SeqDbName, 4, Ier)
    MaxLevelStr = If(SeqFirstRec.MaxLevel, String.Empty)
    MaxLevelIndex = LEVROUTX.LevelIndexFromLevelStr(MaxLevelStr)
    ' No level set means every level is allowed.
    If MaxLevelIndex <= 0 Then MaxLevelIndex = 255
  End Sub

  Public Function SeqIoErrorText(ByVal SeqIoErrorCode As EnumSeqIoError) As String
    Select Case SeqIoErrorCode
      Case EnumSeqIoError.SUCCESS : Return "No error"
      Case EnumSeqIoError.PATHNAME_NOT_FOUND : Return "Sequence database not found"
      Case EnumSeqIoError.CANCELLED_BY_USER : Return "Cancelled by user"
      Case EnumSeqIoError.INDEX_OUT_OF_RANGE : Return "Sequence index out of range"
      ' GENERIC_ERROR and any value outside the enum end here. For example, 7 gives "Sequence
      ' database error (7)".
      Case Else : Return "Sequence database error (" & CInt(SeqIoErrorCode) & ")"
    End Select
  End Function

  Public Function SeqReadErrorText(ByVal SeqIoErrorCode As EnumSeqIoError, ByVal SeqIdStr As String) As String
    ' For example, PATHNAME_NOT_FOUND with "ABC-12" gives "Unable to read sequence ABC-12", a
    ' blank line, then "Sequence database not found".
    Return "Unable to read sequence " & SeqIdStr & vbCrLf & vbCrLf & SeqIoErrorText(SeqIoErrorCode)
  End Function

  ''' <summary>
  ''' Edits the creation and last-modified dates of a sequence. EditedFlag is True when saved.
  ''' </summary>
  Public Sub SeqDateEdit(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef EditedFlag As Boolean)
    EditedFlag = False
    Try
      Dim Ier As EnumSeqIoError
      ' The record is read before the form is shown. On failure the message names the sequence as
      ' NAME-INDEX, the same id the form gets.
      Dim SeqRec As SeqRecord = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      If Ier <> EnumSeqIoError.SUCCESS Then
        MyMsgBox2X.MyMsgBoxExclamation(SeqReadErrorText(Ier, SeqDbName & "-" & SeqIndex))
        Exit Sub
      End If
      Dim f As New frmSeqDateEdit
      f.SeqIdStr = SeqDbName & "-" & SeqIndex
      ' A stored day, month and year that form no valid date (for example all zeros, or day 31 in
      ' month 2) is shown as today. Pressing OK then saves today's date into that field.
      f.CreationDate = MeSafeDate(SeqRec.CreationYear, SeqRec.CreationMonth, SeqRec.CreationDay)
      f.LastModifiedDate = MeSafeDate(SeqRec.LastModifiedYear, SeqRec.LastModifiedMonth, SeqRec.LastModifiedDay)
      f.ShowDialog()
      If f.ReturnValue = MsgBoxResult.Ok Then
        ' All six date fields are overwritten from the form, whether or not the user changed them.
        SeqRec.CreationDay = f.CreationDate.Day
        SeqRec.CreationMonth = f.CreationDate.Month
        SeqRec.CreationYear = f.CreationDate.Year
        SeqRec.LastModifiedDay = f.LastModifiedDate.Day
        SeqRec.LastModifiedMonth = f.LastModifiedDate.Month
        SeqRec.LastModifiedYear = f.LastModifiedDate.Year
        SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
        ' EditedFlag is set as soon as the put is called, since SeqDbDataRecPut gives back no
        ' error code.
        EditedFlag = True
      End If
      f.Dispose()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Function MeSafeDate(ByVal Y As Integer, ByVal M As Integer, ByVal D As Integer) As Date
    Try
      Return New Date(Y, M, D)
    Catch
      Return Today
    End Try
  End Function

  ''' <summary>
  ''' Asks for a database and a sequence index. OkFlag is False when the user cancelled.
  ''' </summary>
  Public Sub SeqPromptForDbNameAndIndex(ByVal CaptionStr As String, ByRef SeqDbName As String, _
      ByRef SeqIndex As Integer, ByRef OkFlag As Boolean)
    OkFlag = False
    Try
      ' PassedSeqDbName and PassedSeqIndex carry the values both into and out of the form. When
      ' nothing is selected, the caller's name and index are left as they were.
      With New frmSeqSel4
        .FormCaption = If(CaptionStr.Length > 0, CaptionStr & " - Select Sequence", "Select Sequence")
        .PassedSeqDbName = SeqDbName
        .PassedSeqIndex = SeqIndex
        .ShowDialog()
        If .SelectedFlag Then
          SeqDbName = .PassedSeqDbName
          SeqIndex = .PassedSeqIndex
          OkFlag = True
        End If
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Marks a sequence proofread (it resolved when run through the engine).
  ''' </summary>
  Public Sub SeqProofreadSet(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal LastLevelInd As Integer)
    Dim Ier As EnumSeqIoError
    Dim SeqRec As SeqRecord = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
    If Ier <> EnumSeqIoError.SUCCESS Then Exit Sub
    ' The record is read whole and written back whole, so only FlagMask and ParseFlag change.
    SeqRec.FlagMask = SeqRec.FlagMask Or SEQ_PROOFREAD_BIT
    SeqRec.ParseFlag = True
    SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
  End Sub

  Public Sub SeqProofreadClear(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Dim Ier As EnumSeqIoError
    Dim SeqRec As SeqRecord = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
    If Ier <> EnumSeqIoError.SUCCESS Then Exit Sub
    ' When the bit is already clear the record is not rewritten. ParseFlag is left as it is,
    ' unlike in SeqProofreadSet.
    If (SeqRec.FlagMask And SEQ_PROOFREAD_BIT) = 0 Then Exit Sub
    SeqRec.FlagMask = SeqRec.FlagMask And (Not SEQ_PROOFREAD_BIT)
    SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
  End Sub

  ''' <summary>
  ''' Empties the text of one sequence; the record stays, with its dates and list name.
  ''' </summary>
  Public Sub SeqTextClear(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Dim Ier As EnumSeqIoError
    ' SeqRecordClear needs the first record as well as the data record. If either read fails,
    ' nothing is written.
    Dim SeqFirstRec As SeqFirstRecord = SeqDbFirstRecGet(SeqDbName, 0, Ier)
    If Ier <> EnumSeqIoError.SUCCESS Then Exit Sub
    Dim SeqRec As SeqRecord = SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
    If Ier <> EnumSeqIoError.SUCCESS Then Exit Sub
    SeqRecordRoutX.SeqRecordClear(SeqRec, SeqFirstRec)
    SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
  End Sub

End Module
