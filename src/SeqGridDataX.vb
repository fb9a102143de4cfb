Imports System.IO
Imports System.Xml.Serialization

Module SeqGridDataX
  Private Const SeqGridDataFilename As String = "SeqGridData.xml"

  Private MaxNSeqGridData As Integer = 0
  Public NSeqGridData As Integer
  Public SeqGridData() As SeqGridDataStruct

  Public Sub SeqGridDataRead()
    Try
      NSeqGridData = 0
      MaxNSeqGridData = 20
      ' Index 0 is reserved for the header, so 20 entries fit before growing.
      ReDim Preserve SeqGridData(MaxNSeqGridData)

      Dim SeqDbName() As String = SeqRout2X.GetSeqDbNameArray()
      Dim i As Integer

      ' attempt to read from xml
      Dim Filename As String = FileRoutX.FolderAndFilename( _
                                     AppDataFolderX.AppDataFolder,
                                     SeqGridDataFilename)

      If ExistFile(Filename) = True Then
        Dim XMLSerializer As New XmlSerializer(GetType(SeqGridDataStruct()))

        Dim StreamReader As StreamReader = New StreamReader(Filename)
        Try
          SeqGridData = XMLSerializer.Deserialize(StreamReader)
          ' Slot 0 is a header, not a database: its StartSeqIndex holds the entry count, so the
          ' real entries are 1 to NSeqGridData.
          NSeqGridData = SeqGridData(0).StartSeqIndex
          ' Upper bound excludes nothing; the array index 0 is the header, so capacity is Length -
          ' 1 entries.
          MaxNSeqGridData = SeqGridData.Length - 1
        Catch Except As Exception
          If USERROUTX.CurrentUserId = CType(-21846, Short) Then
            ExceptionMessage(Except, "")
          End If
          NSeqGridData = 0
        End Try
        StreamReader.Close()
      End If

      If NSeqGridData > 0 Then
        ' Removal moves the last entry into the freed slot, so order is lost; walking downward
        ' means the moved entry was already checked.
        For i = NSeqGridData To 1 Step -1
          Dim DatabaseName As String = SeqGridData(i).DatabaseName
          ' Search starts at 1 because index 0 of the name array is not a database; a result of 0
          ' or less means not found.
          If ArraySearchX.IndexOfValueInStringArray(DatabaseName, SeqDbName, 1, SeqDbName.Length - 1, 0) <= 0 Then
            ' not found, so remove
            SeqGridData(i) = SeqGridData(NSeqGridData)
            NSeqGridData -= 1
          End If
        Next i
      End If
      Dim Tlm As Date
      Dim IsAnUpdate As Boolean
      For i = 1 To SeqDbName.Length - 1
        Dim aSeqdBName As String = SeqDbName(i)
        Dim aFilename As String = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(aSeqdBName)
        Tlm = FileRoutX.FileGetDateTimeLastModified(aFilename)
        IsAnUpdate = True
        For n As Integer = 1 To NSeqGridData
          If aSeqdBName = SeqGridData(n).DatabaseName Then
            ' A newer file date drops the old record here so it is re-read and added again below;
            ' an unchanged date keeps it.
            IsAnUpdate = Tlm > SeqGridData(n).Tlm
            If IsAnUpdate = False Then
              Exit For
            End If
            SeqGridData(n) = SeqGridData(NSeqGridData)
            NSeqGridData -= 1         ' handle upate, delete old record
            Exit For
          End If
        Next n
        If IsAnUpdate = True Then

          ' see if there a file that match seqdbname that isn't already in the data
          Dim SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError
          Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet(aSeqdBName, 4, SeqIoErrorCode)
          If SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
            NSeqGridData += 1
            ' Grows in steps of 20, e.g. 21 entries raise capacity from 20 to 40.
            If NSeqGridData > MaxNSeqGridData Then
              MaxNSeqGridData += 20
              ReDim Preserve SeqGridData(MaxNSeqGridData)
            End If
            With SeqGridData(NSeqGridData)
              .Tlm = Tlm
              .DatabaseName = aSeqdBName
              .Description = SeqFirstRec.Description.Trim
              .IsMdbFlag = True
              .MaxLevelIndex = LEVROUTX.LevelIndexFromLevelStr(SeqFirstRec.MaxLevel)
              .StartSeqIndex = SeqFirstRec.StartSeqIndex
              .EndSeqIndex = SeqFirstRec.EndSeqIndex
              .SeqFirstRec = SeqFirstRec
            End With
          End If
        End If

      Next i

      SeqGridDataWrite()
    Catch Except As Exception
      ExceptionMessage(Except, "")
    End Try
  End Sub

  Public Sub SeqGridDataWrite()
    Try

      Dim Filename As String = FileRoutX.FolderAndFilename( _
                                    AppDataFolderX.AppDataFolder,
                                    SeqGridDataFilename)

      ' Rewrites the header so the saved count matches NSeqGridData when read back.
      With SeqGridData(0)
        .StartSeqIndex = NSeqGridData
        .IsMdbFlag = True
        .DatabaseName = ""
        .Description = ""
        .MaxLevelIndex = -1
        .EndSeqIndex = -1
        .Tlm = Now
        .SeqFirstRec = SeqIoRoutX.SeqFirstRecNew()
      End With

      Dim XMLSerializer As New XmlSerializer(GetType(SeqGridDataStruct()))
      Dim StreamWriter As StreamWriter = New StreamWriter(Filename)
      XMLSerializer.Serialize(StreamWriter, SeqGridData)
      StreamWriter.Close()

    Catch Except As Exception
      ExceptionMessage(Except, "")
    End Try
  End Sub

  Public Function SeqGridDataSeqFirstRec(ByVal SeqDbName As String,
                                         ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError) _
                                         As DatabaseCsdsX.SeqFirstRecord
    SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR

    Try

      Dim i As Integer
      Dim Index As Integer = -1
      For i = 1 To NSeqGridData
        ' Names match here ignoring case.
        If StrComp(SeqDbName, SeqGridData(i).DatabaseName, CompareMethod.Text) = 0 Then
          Index = i
          Exit For
        End If
      Next i

      If Index > 0 Then
        SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
        Return SeqGridData(Index).SeqFirstRec
      End If

    Catch Except As Exception
      ExceptionMessage(Except, "")
    End Try


    ' A missing name returns an empty record with GENERIC_ERROR still set.
    Return SeqIoRoutX.SeqFirstRecNew()

  End Function

End Module
