Imports VB = Microsoft.VisualBasic

Module SeqDbRoutX

  Public Sub SeqDatabaseCreate(ByRef NewDatabaseName As String, _
        ByRef CreatedFlag As Boolean, _
        ByVal OptionMask As Short)
    '---------------------------------------------------------------------------------
    'gets name and description from user, creates sequence database
    '---------------------------------------------------------------------------------
    CreatedFlag = False

    Dim ErrorMsg As String
    Dim GetNameFlag As Boolean
    Dim NewDatabaseDescription As String
    Dim Instructions As Short
    Dim CreateDatabaseOptions As Short
    Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
    Dim ProceedFlag As Boolean
    Dim DatabaseFlag As Boolean
    Dim DeleteResult As Boolean

    Try
      '------------------------
      'get name and description
      '------------------------
      GetNameFlag = True
      Instructions = 0
      NewDatabaseDescription = String.Empty
      ' The prompt repeats until a name not in the database list is given. Each retry passes
      ' Instructions 12 instead of 0.
      Do While GetNameFlag = True
        GetNameFlag = False

        Call GetNewNameX.GetNameWithDescription(NewDatabaseName, -1, _
          NewDatabaseDescription, _
          "New Sequence Database", _
          "Name", _
          "Description", _
          ProceedFlag, _
          Instructions)

        If ProceedFlag = False Then Exit Sub

        If SeqDatabaseExists(NewDatabaseName) Then
          ErrorMsg = "Sequence database " & NewDatabaseName & " already exists."
          Call MyMsgBox2X.MyMsgBox2NoReturn(ErrorMsg, vbExclamation, _
            "New Sequence Database", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
          GetNameFlag = True
          Instructions = 12
        End If
      Loop

      '------------------------------------------------
      'set option to save changes within database class
      '------------------------------------------------
      CreateDatabaseOptions = 1

      ' Only the first of the bits 4096, 8192 and 16384 found in this order is passed on, so
      ' combining them has no further effect.
      If (OptionMask And 4096) Then 'override any manual choice 
        CreateDatabaseOptions = CreateDatabaseOptions Or 4096
      ElseIf (OptionMask And 8192) Then 'override any manual choice 
        CreateDatabaseOptions = CreateDatabaseOptions Or 8192
      ElseIf (OptionMask And 16384) Then
        CreateDatabaseOptions = CreateDatabaseOptions Or 16384
      End If

      ' Bit 1 in CreateDatabaseOptions makes SeqDatabaseCreate2 skip its own yes/no prompt, since
      ' the name was already chosen above.
      Call SeqDatabaseCreate2(NewDatabaseName, _
        NewDatabaseDescription, _
        SeqIoError, _
        CreateDatabaseOptions)

      Select Case SeqIoError
      Case SeqIoRoutX.EnumSeqIoError.CANCELLED_BY_USER
        Exit Sub
      Case SeqIoRoutX.EnumSeqIoError.SUCCESS
        ' 28672 is 4096 + 8192 + 16384. Any of these bits skips the properties dialog and keeps
        ' the new database.
        If OptionMask And 28672 Then
          DatabaseFlag = True
        Else
          Call SeqDatabaseProperties(NewDatabaseName, DatabaseFlag)
        End If

        If DatabaseFlag Then
          CreatedFlag = True
          Call Csds2X.SeqDatabaseList.Refresh()
        Else
          ' The new database is dropped when the properties dialog reports no edit. Option 3 sets
          ' bit 1, so there is no confirmation, and bit 2, so the file is deleted outright instead
          ' of going to the Recycle Bin.
          Call SeqDatabaseDelete(NewDatabaseName, DeleteResult, 3)
        End If
      Case Else
        ErrorMsg = "Database creation error - " & SeqIoError.ToString
        Call MyMsgBox2X.MyMsgBoxExclamation(ErrorMsg)
      End Select

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqDatabaseCreate2(ByVal PassedDatabase As String, _
      ByVal PassedDescription As String, _
      ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError, _
      ByVal OptionMask As Short)
    '--------------------------------------------------------------------------------
    'creates specified database and does minimal initialization of first record --
    '--------------------------------------------------------------------------------
    Dim ReturnValue As MsgBoxResult
    Dim DatabaseName As String
    Dim ConfirmCreate As Boolean
    Dim SeqFirst As DatabaseCsdsX.SeqFirstRecord

    Try
      ' Failure is the default, so an exception caught below leaves a failure code rather than
      ' success.
      SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR


      ' The name is stored trimmed and uppercased, for example " dance1 " becomes "DANCE1". This
      ' form is what ends up in BigHeader and the default database name.
      DatabaseName = PassedDatabase.Trim.ToUpper

      If OptionMask And 1 Then
        ConfirmCreate = True
      Else
        ReturnValue = MyMsgBox2X.MyMsgBox2("Create sequence database " & DatabaseName & "?", _
            vbYesNo Or vbQuestion, "", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
        ConfirmCreate = (ReturnValue = vbYes)
      End If

      If ConfirmCreate = False Then
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.CANCELLED_BY_USER
        Exit Sub
      End If

      SeqMdbRout.SeqMdbCreateDatabase(DatabaseName, SeqIoErrorCode)
      ' When the file was not created, no first record is written and the default name is left
      ' unchanged.
      If SeqIoErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

      'set up first record with minimum info, put back
      SeqFirst = SeqIoRoutX.SeqFirstRecNew()

      SeqFirst.Version = -511
      SeqFirst.Description = PassedDescription
      SeqFirst.BigHeader = DatabaseName

      ' All three bits set the same MaxLevel. Only 4096 gives SeqType 2. With none of them set,
      ' the values from SeqFirstRecNew are kept.
      If (OptionMask And 4096) Then
        SeqFirst.MaxLevel = "C4G "
        SeqFirst.SeqType = 2
      ElseIf (OptionMask And 8192) Then
        SeqFirst.MaxLevel = "C4G "
        SeqFirst.SeqType = 0
      ElseIf (OptionMask And 16384) Then
        SeqFirst.MaxLevel = "C4G "
        SeqFirst.SeqType = 0
      End If

      SeqIoRoutX.SeqDbFirstRecPut(DatabaseName, SeqFirst)

      CSDS1.DefaultSeqDatabaseName = DatabaseName

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub


  Public Sub SeqDatabaseDelete(ByVal SeqDbName As String, _
      ByRef DeletedFlag As Boolean, _
      ByVal OptionMask As Short)
    '----------------
    'deletes sequence database, optionally after user confirmation
    '----------------
    DeletedFlag = False

    Dim ReturnValue As MsgBoxResult
    Dim WarningMsg As String
    Dim nSeq As Integer
    Dim SeqDbFirst As DatabaseCsdsX.SeqFirstRecord
    Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
    Dim DirName As String
    Dim PathName As String
    Dim RemoveSeqPrintFlag As Boolean

    Try
      'get info from first record
      SeqDbFirst = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)
      ' When the first record cannot be read, the file is deleted directly with no confirmation.
      ' DeletedFlag stays False and no dependent lists are updated.
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        'this should not happen.  try to delete it anyway
        DirName = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SeqDbName)
        Call FileRoutX.FileDelete(DirName, 1)
        Exit Sub
      End If

      nSeq = SeqRout3X.SeqFirstRecGetNSeq(SeqDbFirst)

      'confirm delete first using long warning mesage
      If (OptionMask And 1) = 0 Then
        WarningMsg = "Sequence database " & SeqDbName

        If nSeq <= 0 Then
          WarningMsg = WarningMsg & " is empty."
          WarningMsg = WarningMsg & vbCrLf & vbCrLf & "Delete database?"
        Else
          WarningMsg = WarningMsg & " contains" & PluralX.Plural(nSeq, "sequence", 0) & "."
          WarningMsg = WarningMsg & vbCrLf & vbCrLf & "Send database to the Recycle Bin?"
        End If

        If MyMsgBox2X.ConfirmDelete(WarningMsg, MyMsgBox2X.MMB2.DOCUMENT, _
            4096, "Database", 0, "") = False Then Exit Sub
      End If

      'admin/program override or empty database deletes without confirmation
      If ((OptionMask And 1) <> 0) Or (nSeq = 0) Then
        ReturnValue = vbOK
      Else
        WarningMsg = "SEQUENCE DATABASE '" & SeqDbName & "' WILL BE MOVED TO THE RECYCLE BIN" & _
          vbCrLf & vbCrLf & "Do you want to continue?"
        ReturnValue = MyMsgBox2X.MyMsgBox2(WarningMsg, vbOKCancel Or vbCritical Or vbQuestion Or vbDefaultButton2, _
          "Last Chance Warning", MyMsgBox2X.MMB2.DOCUMENT, 18, 0, 0, "", "", "")
      End If

      If ReturnValue = vbOK Then
        'okay - go delete it!
        Call MousePointerX.MousePushOld()

        PathName = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SeqDbName)

        ' Bit 2 deletes the file permanently. Otherwise it goes to the Recycle Bin.
        If OptionMask And 2 Then
          Call FileRoutX.FileDelete(PathName, 1)
        Else
          Call FileRoutX.FileDeleteToRecycleBin(PathName, 72)
        End If

        ' Success is judged by the file being gone, not by the delete call. Dates, the database
        ' list and the print list are updated only then.
        If NorleniaMisc.ExistFile(PathName) = False Then
          DeletedFlag = True
          Call Csds2X.SeqDatabaseList.Refresh()
          Call Csds2X.DatesDatabase.AfterSeqDbDelete(SeqDbName)

          ' The print list range uses the start and end indices read before the file was deleted.
          If nSeq > 0 Then
            Call Csds2X.SeqPrintList.RemoveRange(SeqDbName, _
                SeqDbFirst.StartSeqIndex, SeqDbFirst.EndSeqIndex, _
                RemoveSeqPrintFlag, 0)
          End If
        End If

        ' This pairs with MousePushOld above. Both stay inside the confirmed branch.
        Call MousePointerX.MousePopOld()
      End If

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqDatabaseClear(ByVal SeqDbName As String, _
      ByRef ClearedFlag As Boolean)
    '-----------------------
    'clear contents of specified database '
    '-----------------------
    ClearedFlag = False

    Dim ReturnValue As MsgBoxResult
    Dim WarningMsg As String
    Dim nSeq As Integer
    Dim SeqDbFirst As DatabaseCsdsX.SeqFirstRecord
    Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
    Dim Db As clsSeqDatabase

    Try
      'get info from first record
      SeqDbFirst = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

      nSeq = SeqRout3X.SeqFirstRecGetNSeq(SeqDbFirst)

      ' An empty database, or one whose first record cannot be read, is left as is, and
      ' ClearedFlag stays False.
      If nSeq <= 0 Then Exit Sub

      '------------------------
      'confirm clear using long warning mesage
      '------------------------
      WarningMsg = "Clear contents of Sequence Database '" & SeqDbName & "' ?"
      ReturnValue = MyMsgBox2X.MyMsgBox2(WarningMsg, vbOKCancel Or vbCritical Or vbQuestion Or vbDefaultButton2, _
        "Last Chance Warning", MyMsgBox2X.MMB2.DOCUMENT, 18, 8192, 0, "", "", "Clear contents of Database")

      If ReturnValue = vbOK Then
        Db = New clsSeqDatabase
        Call Db.DatabaseOpen(SeqDbName, 2, SeqIoError)
        If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

        ' Start 1 and end 0 give End - Start + 1 = 0, the span the compact gauges use, so the
        ' range holds no sequences.
        SeqDbFirst.StartSeqIndex = 1
        SeqDbFirst.EndSeqIndex = 0
        SeqDbFirst.PrevSeqIndex = -1

        Call Db.FirstRecPut(SeqDbFirst, 0)
        Call Db.ClearDatabase()
        Call Db.DatabaseClose()
        Db = Nothing
        ClearedFlag = True
      End If

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqDatabaseProperties(ByVal PassedSeqDbName As String, _
      ByRef EditedFlag As Boolean)
    '----------------------------------------------------------------------------------------
    'shows properties of specified sequence database, allows editing --
    '----------------------------------------------------------------------------------------
    EditedFlag = False

    Dim PropertiesFrm As frmSeqDbProperties

    Try
      'If we run the code below when there is no database, you will get a crash and
      'the database will become undeletable
      If NorleniaMisc.ExistFile(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(PassedSeqDbName)) = False Then Exit Sub

      PropertiesFrm = New frmSeqDbProperties
      PropertiesFrm.SeqDatabaseName = PassedSeqDbName
      PropertiesFrm.ShowDialog()
      ' SeqDatabaseCreate relies on this flag to decide whether to keep a newly created database.
      EditedFlag = PropertiesFrm.PropertiesEditedFlag
      PropertiesFrm = Nothing

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqDatabasePropertiesOwner(ByVal OwnerForm As Form, _
      ByVal PassedSeqDbName As String, _
      ByRef EditedFlag As Boolean)
    '----------------------------------------------------------------------------------------
    'shows properties of specified sequence database, allows editing --
    '----------------------------------------------------------------------------------------
    EditedFlag = False

    Dim PropertiesFrm As frmSeqDbProperties

    Try
      'If we run the code below when there is no database, you will get a crash and
      'the database will become undeletable
      If NorleniaMisc.ExistFile(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(PassedSeqDbName)) = False Then Exit Sub

      PropertiesFrm = New frmSeqDbProperties
      PropertiesFrm.SeqDatabaseName = PassedSeqDbName
      PropertiesFrm.ShowDialog(OwnerForm)
      EditedFlag = PropertiesFrm.PropertiesEditedFlag
      PropertiesFrm = Nothing

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub


  Public Sub SeqDatabaseRename(ByVal OldDbName As String, _
      ByRef WasRenamedFlag As Boolean, _
      ByRef NewDbName As String)
    '----------------------------------------------------------------------------------------
    'renames sequence database, updates dances, dates, and sequence print list --
    '----------------------------------------------------------------------------------------
    Dim RenameFailedFlag As Boolean
    Dim Progress As clsInProgress
    Dim SeqPathName As String
    Dim NewSeqPathName As String
    Dim OutputMessage As String

    WasRenamedFlag = False

    ' Progress is created before Try so the ExitSub label can always call EndForm, which also runs
    ' after the EndForm on the success path.
    Progress = New clsInProgress

    Try
      ' The old name is the default offered. An empty result means the user gave no name and
      ' nothing is renamed.
      NewDbName = OldDbName
      Call GetNewNameX.GetNewName(NewDbName, -1, _
            "Rename Sequence Database", _
            "New name for database " & OldDbName, _
            4)

      If NewDbName.Length <= 0 Then GoTo ExitSub

      ' Entering the unchanged name is also reported here, since the old database is already in
      ' the list.
      If SeqDatabaseExists(NewDbName) Then
        OutputMessage = "Sequence database " & NewDbName & " already exists." & _
          vbCrLf & vbCrLf & _
          "Database " & OldDbName & " not renamed."

        Call MyMsgBox2X.MyMsgBox2NoReturn(OutputMessage, vbExclamation, _
          "Rename Sequence Database", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        GoTo ExitSub
      End If

      SeqPathName = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(OldDbName)
      ' The new path replaces "OLD." with "NEW." in the old path, so ...\SEQA.ext becomes
      ' ...\SEQB.ext. The match is case-sensitive.
      NewSeqPathName = SeqPathName.Replace(OldDbName & ".", NewDbName & ".")

      Call FileRoutX.FileRename(SeqPathName, NewSeqPathName, _
          RenameFailedFlag, _
          1)

      If RenameFailedFlag Then GoTo ExitSub

      ' The flag is set once the file is renamed, before the dances, dates and print list are
      ' updated.
      WasRenamedFlag = True

      With Progress
        .FormCaption = String.Empty
        .IpMessage = "Updating Dances, Dates, and Sequence Print List..."
        .CancelButtonVisible = False
        .GaugeVisible = True
        .MakeModal = True
        .BeginForm()
      End With

      Call Csds2X.SeqDatabaseList.Refresh()
      Call Csds2X.DatesDatabase.AfterSeqDbRename(OldDbName, NewDbName)

      Call DanceFileRoutX.DanceAfterRenameSeqDatabase(OldDbName, NewDbName)

      Call Csds2X.SeqPrintList.RenameDatabase(OldDbName, NewDbName)

      Progress.EndForm()

      OutputMessage = "Sequence database renamed." & vbCrLf & vbCrLf & _
          "Old name = " & OldDbName & vbCrLf & _
          "New name = " & NewDbName

      Call MyMsgBox2X.MyMsgBox2NoReturn(OutputMessage, vbInformation, _
          "Success", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try

ExitSub:
    Progress.EndForm()
    Progress = Nothing
  End Sub


  Public Sub SeqDatabaseGrid()
    '-------------------------------------------------------------------------
    'show properties for all sequence databases in grid form, allow editing --
    '-------------------------------------------------------------------------
    Dim DoSeqViewFlag As Boolean
    Dim SeqDbName As String
    Dim SeqIndex As Integer
    Dim FormInstance As frmSeqDatabaseGrid

    Try
      FormInstance = New frmSeqDatabaseGrid
      FormInstance.ShowDialog()
      DoSeqViewFlag = FormInstance.DoSeqViewFlag
      SeqDbName = FormInstance.SelectedSeqDatabase
      SeqIndex = FormInstance.SelectedSeqIndex
      FormInstance = Nothing

      If DoSeqViewFlag Then
        Call SeqViewX.SeqViewSequence(SeqDbName, SeqIndex)
      End If

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqDatabaseCopy(ByVal PassedSourceDatabase As String, _
      ByRef DestinationDatabase As String, _
      ByRef SuccessFlag As Boolean)
    '----------------------------------------------------------
    'copy specifed sequence database to specified destination
    '----------------------------------------------------------
    SuccessFlag = False

    Dim CopiedFlag As Boolean
    Dim ReturnValue As MsgBoxResult
    Dim SourceSeqDatabase As String
    Dim Extension As String
    Dim EditReturnValue As MsgBoxResult
    Dim CopyMsg As String
    Dim DestinationPathname As String
    Dim SourceSeqPathname As String
    Dim PropertiesChangedFlag As Boolean
    Dim FormInstance As frmSeqDatabaseCopyOptions

    Try
      FormInstance = New frmSeqDatabaseCopyOptions
      FormInstance.SourceDatabase = PassedSourceDatabase
      FormInstance.ShowDialog()
      ReturnValue = FormInstance.ReturnValue
      SourceSeqDatabase = FormInstance.SourceDatabase
      DestinationDatabase = FormInstance.DestinationDatabase
      FormInstance = Nothing

      ' DestinationDatabase is already set from the form even when the dialog was not confirmed.
      If ReturnValue <> vbOK Then Exit Sub

      '-----------------------
      'everything seems okay - do the copy -
      '-----------------------
      SourceSeqPathname = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SourceSeqDatabase)
      Extension = FileRoutX.GetFileExtension(SourceSeqPathname, True)

      ' The copy always goes into CSDS1.SeqFolder with the source's extension, for example DEST
      ' plus ".ext".
      DestinationPathname = FileRoutX.FolderAndFilename(CSDS1.SeqFolder, DestinationDatabase & Extension)

      Call FileRoutX.FileCopyX(SourceSeqPathname, DestinationPathname, _
          CopiedFlag, _
          1)

      If CopiedFlag = False Then Exit Sub

      Call Csds2X.SeqDatabaseList.Refresh()

      CopyMsg = "Database  " & SourceSeqDatabase & _
        "  copied to  " & DestinationDatabase & _
        vbCrLf & vbCrLf & "Edit properties for " & DestinationDatabase & " ?"

      EditReturnValue = MyMsgBox2X.MyMsgBox2(CopyMsg, vbYesNo, "Seq Database Copy", _
        MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
      If EditReturnValue = vbYes Then
        Call SeqDatabaseProperties(DestinationDatabase, PropertiesChangedFlag)
      End If

      ' The copy becomes the default database whether or not its properties were edited.
      CSDS1.DefaultSeqDatabaseName = DestinationDatabase

      SuccessFlag = True

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Function SeqDatabaseExists(ByVal DatabaseName As String) As Boolean

    ' Indices from the list start at 1. Zero or below means the name was not found.
    Return (Csds2X.SeqDatabaseList.IndexFromDatabaseName(DatabaseName) > 0)

  End Function

  Public Sub SeqDatabaseCompact(ByVal OwnerForm As Form)
    '-------------------------------------------------------------------------------------
    'this procedure removes empty records from specified database.  Normally, the database --
    'is silent about this, since no records move.  By requesting this operation, the --
    'user is expecting specific action.  If there is '
    'a real database to work with, empty sequences are removed, and the indices --
    'are renumbered.  No other consistency checks are made. '
    '-------------------------------------------------------------------------------------
    Dim MoveResult As Integer
    Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
    Dim SelectFlag As Boolean
    Dim SelectEndIndex As Integer
    Dim SetIndex As Integer
    Dim DestinationIndex As Integer
    Dim EndIndex As Integer
    Dim FileChanged As Boolean
    Dim ReturnValue As MsgBoxResult
    Dim SeqPrintFlag As Boolean
    Dim ProgressForm As clsInProgress
    ' DbSource and ProgressForm exist before Try so the cleanup at ExitSub always has them. The
    ' normal path sets them to Nothing first, hence the checks there.
    Dim DbSource As clsSeqDatabase = New clsSeqDatabase
    ProgressForm = New clsInProgress
    Dim Message As String
    Dim SequenceNumber As Integer
    Dim SeqDatabaseName As String
    Dim SeqFirst As DatabaseCsdsX.SeqFirstRecord
    Dim SeqDataRec As DatabaseCsdsX.SeqRecord
    Dim SourceIndex As Integer
    Dim StartIndex As Integer
    Dim DanceChangedFlag As Boolean
    Dim DateChangedFlag As Boolean
    Dim PrintListChangedFlag As Boolean
    Dim CancelFlag As Boolean
    Dim DataRec As DatabaseCsdsX.SeqRecord
    Dim EmptyCount As Integer
    Dim ScanIndex As Integer

    Try
      SeqDatabaseName = ""
      Call SeqRout2X.SeqDatabaseSelect("Compact", SeqDatabaseName, _
          SetIndex, SelectEndIndex, SelectFlag, _
          4608)

      If SelectFlag = False Then GoTo ExitSub

      EmptyCount = 0

      SeqFirst = Csds2X.SeqDatabaseList.FirstRecGet(SeqDatabaseName, SeqIoError)
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

      StartIndex = SeqFirst.StartSeqIndex
      EndIndex = SeqFirst.EndSeqIndex

      With ProgressForm
        .SetCallingForm(OwnerForm)
        .FormCaption = "Searching for empty sequences"
        .MakeModal = True
        .IpMessage = ""

        .CancelButtonVisible = True
        .GaugeVisible = True
        ' The gauge spans the whole index range, for example 5 to 20 gives 16 steps.
        .GaugeMaxValue = (EndIndex - StartIndex + 1)

        .ParentHourglassCursor = True

        .BeginForm()
      End With

      Call DbSource.DatabaseOpen(SeqDatabaseName, 1, SeqIoError)
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

      SequenceNumber = 0
      ScanIndex = StartIndex - 1
      ' This first pass only counts empty records and writes nothing. A record counts as empty
      ' when its text is blank after nulls are removed and it is trimmed.
      Do While ScanIndex < EndIndex And ProgressForm.IsCancelled = False
        ScanIndex = ScanIndex + 1
        ProgressForm.TryDoEvents()

        DataRec = DbSource.DataRecGet(ScanIndex, SeqIoError, 1)
        If Misc.RemoveNulls(DataRec.Text).Trim.Length <= 0 Then

          EmptyCount = EmptyCount + 1
          ProgressForm.CounterValue = EmptyCount
        End If

        SequenceNumber = SequenceNumber + 1
        ProgressForm.GaugeValue = SequenceNumber
      Loop

      Call DbSource.DatabaseClose()
      DbSource = Nothing

      CancelFlag = ProgressForm.IsCancelled

      ProgressForm.EndForm()
      ProgressForm = Nothing

      ' A cancel during the count exits before anything is written.
      If CancelFlag Then GoTo ExitSub

      If (EmptyCount <= 0) Then
        Message = SeqDatabaseName & vbCrLf & vbCrLf & _
          "Database has no empty sequences"

        Call MyMsgBox2X.MyMsgBox2NoReturn(Message, vbOKOnly, _
          "Compact A Sequence Database", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        GoTo ExitSub
      End If

      Message = "This function removes empty sequences and renumbers indices." & vbCrLf & vbCrLf & _
        "Database = " & SeqDatabaseName & vbCrLf & _
        PluralX.Plural(EmptyCount, "empty sequence", 513) & vbCrLf & vbCrLf & _
        "Dates, dances, and print list will also be updated." & vbCrLf & vbCrLf & _
        "Do you want to continue?"

      ReturnValue = MyMsgBox2X.MyMsgBox2(Message, _
          vbOKCancel Or vbCritical Or vbQuestion Or vbDefaultButton2, _
          "Compact A Sequence Database", _
          MyMsgBox2X.MMB2.MUSIC, 130, 0, 0, "", "", "")

      If ReturnValue <> vbOK Then GoTo ExitSub

      ' The database is reopened and its first record re-read, because the counting pass closed
      ' it.
      DbSource = New clsSeqDatabase
      Call DbSource.DatabaseOpen(SeqDatabaseName, 1, SeqIoError)
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

      '-------------------------------------------------------
      'update first record of source database, calculate new end index
      '-------------------------------------------------------
      SeqFirst = DbSource.FirstRecGet(0, SeqIoError)
      If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

      StartIndex = SeqFirst.StartSeqIndex
      EndIndex = SeqFirst.EndSeqIndex

      'try to force the start index to 1.  If the start index is
      'going to be changed, write the first record now
      If StartIndex > 1 Then
        SeqFirst.StartSeqIndex = 1
        DbSource.FirstRecPut(SeqFirst, 0)
      End If

      ProgressForm = New clsInProgress

      With ProgressForm
        .FormCaption = "Compacting sequence database " & SeqDatabaseName & "..."
        .IpMessage = String.Empty

        .CancelButtonVisible = True
        .GaugeVisible = True

        .GaugeMaxValue = EndIndex - StartIndex + 1

        .BeginForm()
      End With

      FileChanged = False
      SequenceNumber = 0
      ' DestinationIndex ends as the last index holding a kept record. It is the new end passed to
      ' SeqDbRemoveEmptySeqsAtEnd below.
      DestinationIndex = 0

      DanceChangedFlag = False
      DateChangedFlag = False
      PrintListChangedFlag = False

      '-------------------------------------------------------
      'compact DatabaseX, do other updates (Print list, etc.) after to reduce confusion during development
      '-------------------------------------------------------
      SourceIndex = StartIndex - 1
      Do While SourceIndex < EndIndex AndAlso ProgressForm.IsCancelled = False

        ProgressForm.TryDoEvents()

        SourceIndex = SourceIndex + 1

        SeqDataRec = DbSource.DataRecGet(SourceIndex, SeqIoError, 1)
        If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
          FileChanged = True
          GoTo ExitSub
        End If

        ' Empty records do not advance DestinationIndex, so each later record shifts down by the
        ' number of empty records before it. For example, with records 1, 2 empty and 3, 4 filled,
        ' 3 moves to 1 and 4 moves to 2.
        If SeqDataRec.LenText <= 0 Then GoTo SkipCompaction

        DestinationIndex = DestinationIndex + 1

        ' Until the first empty record is passed, DestinationIndex equals SourceIndex, so the
        ' record stays where it is and no dates, dances or print list entries change. For example,
        ' with records 1 to 3 all filled, nothing moves.
        If DestinationIndex >= SourceIndex Then GoTo SkipUpdateRecordPointerOnly

        ' The record is written to its new slot before its old slot is cleared, so a failure
        ' between the two leaves it in both slots rather than in neither.
        DbSource.DataRecPut(SeqDataRec, DestinationIndex, SeqIoError)
        If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

        Call SeqRecordRoutX.SeqRecordClear(SeqDataRec, SeqFirst)
        DbSource.DataRecPut(SeqDataRec, SourceIndex, SeqIoError)
        If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo ExitSub

        ' Print list membership is checked under the old index and removed before the dates and
        ' dances are moved. It is then added back under the new index further down.
        SeqPrintFlag = Csds2X.SeqPrintList.ItemIsInList(SeqDatabaseName, SourceIndex)

        If SeqPrintFlag Then
          Csds2X.SeqPrintList.RemoveItem(SeqDatabaseName, SourceIndex, 0)
        End If

        Csds2X.DatesDatabase.AfterSeqMove(SeqDatabaseName, SourceIndex, _
          SeqDatabaseName, DestinationIndex, MoveResult)
        If MoveResult > 0 Then
          DateChangedFlag = True
        End If

        DanceFileRoutX.DanceAfterMoveSeq(SeqDatabaseName, SourceIndex, _
          SeqDatabaseName, DestinationIndex, MoveResult)
        If MoveResult > 0 Then
          DanceChangedFlag = True
        End If

        If SeqPrintFlag Then
          Csds2X.SeqPrintList.AddItem(SeqDatabaseName, DestinationIndex, 0)
          PrintListChangedFlag = True
        End If

        ProgressForm.LowerText = SeqDatabaseName & "-" & SourceIndex & _
          "  -->  " & _
          SeqDatabaseName & "-" & DestinationIndex


' Both labels mark the same spot, so skipped and unmoved records still advance the gauge.
SkipCompaction:
SkipUpdateRecordPointerOnly:
        SequenceNumber = SequenceNumber + 1
        ProgressForm.GaugeValue = SequenceNumber
      Loop

      DbSource.DatabaseClose()
      DbSource = Nothing

      'remove empty records at end of database.  This is done silently,
      'since the original compaction is already done
      SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(SeqDatabaseName, DestinationIndex)

      CancelFlag = ProgressForm.IsCancelled
      ProgressForm.EndForm()
      ProgressForm = Nothing

      Message = SeqDatabaseName & vbCrLf & vbCrLf & _
        PluralX.Plural(SequenceNumber, "sequence", 513) & "processed"

      If DanceChangedFlag = True Then
        Message = Message & vbCrLf & "Dances updated."
      End If

      If DateChangedFlag = True Then
        Message = Message & vbCrLf & "Dates updated."
      End If

      If PrintListChangedFlag = True Then
        Message = Message & vbCrLf & "Print list updated."
      End If

      If CancelFlag Or FileChanged Then
        Message = "Function NOT Completed" & vbCrLf & vbCrLf & Message
      Else
        Message = "Success" & vbCrLf & vbCrLf & Message
      End If

      ' The index range shown is read back from the database list after the trailing empty records
      ' were removed.
      SeqFirst = Csds2X.SeqDatabaseList.FirstRecGet(SeqDatabaseName, SeqIoError)

      Message = Message & vbCrLf & vbCrLf & _
        "Index range is now " & SeqFirst.StartSeqIndex & _
        " to " & SeqFirst.EndSeqIndex

      Call MyMsgBox2X.MyMsgBox2NoReturn(Message, _
          vbInformation, _
          "Compact A Sequence Database", _
          MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try

ExitSub:
    ' Both objects may already be released on the normal path, or still open after an early exit.
    If ProgressForm IsNot Nothing Then
      ProgressForm.EndForm()
      ProgressForm = Nothing
    End If

    If DbSource IsNot Nothing Then
      DbSource.DatabaseClose()
      DbSource = Nothing
    End If
  End Sub
End Module
