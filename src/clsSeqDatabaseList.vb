Option Strict On
Option Explicit On
Option Compare Binary

''' <summary>
''' Holds the local sequence databases in a 1-based array whose slot 0 is unused. Only the first
''' LocalSeqNDatabase entries are valid, and the capacity grows in steps of 20.
''' </summary>
Friend Class clsSeqDatabaseList
   Private Const REG_SORT_BY As String = "SeqDatabaseListSortOrder"
   Public Enum EnumSeqDatabaseListSortBy
      LEVEL = 1
      NAME = 2
      TLM = 3
   End Enum
   Public Structure LocalSeqRecord
      Public IsMdbFlag As Boolean
      Public DatabaseName As String
      Public Description As String
      Public MaxLevelIndex As Integer
      Public Tlm As Date
      Public StartSeqIndex As Integer
      Public EndSeqIndex As Integer
      Public SeqFirstRec As DatabaseCsdsX.SeqFirstRecord
   End Structure

   Private LocalSortBy As EnumSeqDatabaseListSortBy
   Private LocalSeqMaxNDatabase As Integer
   Private LocalSeqNDatabase As Integer
   Private LocalSeq() As LocalSeqRecord
   Private RefreshIpFlag As Boolean = False

   Public Sub New()
      Try
         ' The default of 2 is NAME. A stored value outside 1 to 3 also falls back to NAME.
         LocalSortBy = CType(RegistryReadInt32(REG_SORT_BY, 2), EnumSeqDatabaseListSortBy)
         Select Case LocalSortBy
            Case EnumSeqDatabaseListSortBy.LEVEL, EnumSeqDatabaseListSortBy.NAME, _
             EnumSeqDatabaseListSortBy.TLM
            Case Else
               LocalSortBy = EnumSeqDatabaseListSortBy.NAME
         End Select
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public ReadOnly Property NDatabase() As Integer
      Get
         Return LocalSeqNDatabase
      End Get
   End Property
   Public Property SortBy() As EnumSeqDatabaseListSortBy
      Get
         Return LocalSortBy
      End Get
      Set(ByVal NewSortBy As EnumSeqDatabaseListSortBy)
         ' Re-sorting and saving happen only when the order actually changes.
         If NewSortBy <> LocalSortBy Then
            LocalSortBy = NewSortBy
            MeSort()
            RegistryWriteInt32(REG_SORT_BY, LocalSortBy)
         End If
      End Set
   End Property
   Public Sub Refresh()
      ' Guards against re-entry while a refresh is already running.
      If RefreshIpFlag Then Exit Sub
      RefreshIpFlag = True
      Try
         MousePushOld()
         ' Resetting the count keeps the array, so its capacity is reused.
         LocalSeqNDatabase = 0
         SeqGridDataX.SeqGridDataRead()
         For DbIndex As Integer = 1 To SeqGridDataX.NSeqGridData
            MeAddNew(SeqGridDataX.SeqGridData(DbIndex).DatabaseName)
         Next
         If LocalSeqNDatabase > 1 Then
            MeSort()
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      Finally
         MousePopOld()
      End Try
      ' This runs after the Try, so the guard is cleared even when an exception was caught.
      RefreshIpFlag = False
   End Sub
   Public Function IndexFromDatabaseName(ByVal DatabaseName As String) As Integer
      Try
         For DbIndex As Integer = 1 To LocalSeqNDatabase
            ' Names are matched case-insensitively. The first match wins, and -1 means the name is
            ' not listed.
            If StrComp(DatabaseName, LocalSeq(DbIndex).DatabaseName, CompareMethod.Text) = 0 Then
               Return DbIndex
            End If
         Next
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return -1
   End Function
   Public Function DescriptionFromDatabaseName(ByVal DatabaseName As String) As String
      Try
         For DbIndex As Integer = 1 To LocalSeqNDatabase
            If StrComp(DatabaseName, LocalSeq(DbIndex).DatabaseName, CompareMethod.Text) = 0 Then
               Return LocalSeq(DbIndex).Description
            End If
         Next
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return ""
   End Function
   Public Function DatabaseNameFromIndex(ByVal DbIndex As Integer) As String
      Try
         If DbIndex > 0 And DbIndex <= LocalSeqNDatabase Then
            Return LocalSeq(DbIndex).DatabaseName
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return ""
   End Function
   Public Function DescriptionFromIndex(ByVal DbIndex As Integer) As String
      Try
         If DbIndex > 0 And DbIndex <= LocalSeqNDatabase Then
            Return LocalSeq(DbIndex).Description
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return ""
   End Function
   Public Function EndSeqIndexFromIndex(ByVal DbIndex As Integer) As Integer
      Try
         If DbIndex > 0 And DbIndex <= LocalSeqNDatabase Then
            Return LocalSeq(DbIndex).EndSeqIndex
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return -1
   End Function
   Public Function StartSeqIndexFromIndex(ByVal DbIndex As Integer) As Integer
      Try
         If DbIndex > 0 And DbIndex <= LocalSeqNDatabase Then
            Return LocalSeq(DbIndex).StartSeqIndex
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return 0
   End Function
   ''' <summary>
   ''' There is no range check here. An index outside the array ends in the exception path and
   ''' returns a fresh record.
   ''' </summary>
   Friend Function SeqFirstRecFromIndex(ByVal DbIndex As Integer) As SeqFirstRecord
      Try
         Return LocalSeq(DbIndex).SeqFirstRec
      Catch ex As Exception
         ExceptionMessage(ex, "")
         Return SeqFirstRecNew()
      End Try
   End Function
   Public Function TlmFromIndex(ByVal DbIndex As Integer) As Date
      Try
         If DbIndex > 0 And DbIndex <= LocalSeqNDatabase Then
            Return LocalSeq(DbIndex).Tlm
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return Date.MinValue
   End Function
   ''' <summary>
   ''' Bit 1 appends the description and bit 2 leaves out databases marked to be ignored. For
   ''' example, 3 does both. The item id is the current list index, which changes after any sort or
   ''' refresh.
   ''' </summary>
   Public Sub FillComboBox(ByRef Combo1 As ComboBox, ByVal OptionMask As Short)
      'OptionMask controls whether descriptions are included and whether ignored dbs are left out
      Dim ListedFlag As Boolean
      Dim DispName As String
      Dim UseDescriptionFlag As Boolean
      Dim SkipIgnoredDbsFlag As Boolean
      Try
         UseDescriptionFlag = ((OptionMask And 1) <> 0)
         SkipIgnoredDbsFlag = ((OptionMask And 2) <> 0)
         ComboBoxPopulateBegin(Combo1)
         For DbIndex As Integer = 1 To LocalSeqNDatabase
            DispName = LocalSeq(DbIndex).DatabaseName
            ListedFlag = True
            If SkipIgnoredDbsFlag = True Then
               If LocalSeq(DbIndex).SeqFirstRec.IgnoreThisDbFlag = True Then
                  ListedFlag = False
               End If
            End If
            If ListedFlag = True Then
               If UseDescriptionFlag = True Then
                  If LocalSeq(DbIndex).Description.Length > 0 Then
                     DispName = DispName & "  (" & LocalSeq(DbIndex).Description & ")"
                  End If
               End If
               ComboBoxAddItem(Combo1, DispName, DbIndex)
            End If
         Next
         ComboBoxPopulateEnd(Combo1)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public Sub FillComboBoxWithLevelRange(ByRef Combo1 As ComboBox, _
    ByVal MinLevelIndex As Integer, ByVal MaxLevelIndex As Integer, _
    ByVal OptionMask As Short)
      Dim LevelIndex As Integer
      Dim DispName As String
      Dim UseDescriptionFlag As Boolean
      Try
         UseDescriptionFlag = ((OptionMask And 1) <> 0)
         ' Here bit 2 triggers a refresh before filling, unlike in FillComboBox.
         If ((OptionMask And 2) <> 0) Then Refresh()
         ComboBoxPopulateBegin(Combo1)
         For DbIndex As Integer = 1 To LocalSeqNDatabase
            With LocalSeq(DbIndex)
               ' The level is computed again from the first record. Unlike MaxLevelIndex, a level
               ' of 0 or less is not turned into 255 here.
               LevelIndex = LevelIndexFromLevelStr(.SeqFirstRec.MaxLevel)
               ' Both bounds are inclusive.
               If LevelIndex >= MinLevelIndex And LevelIndex <= MaxLevelIndex Then
                  DispName = .DatabaseName
                  If UseDescriptionFlag = True Then
                     If .Description.Length > 0 Then
                        DispName = DispName & "  (" & .Description & ")"
                     End If
                  End If
                  ComboBoxAddItem(Combo1, DispName, DbIndex)
               End If
            End With
         Next
         ComboBoxPopulateEnd(Combo1)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public Sub UpdateValuesForDatabase(ByVal DatabaseName As String)
      Try
         Dim iDb As Integer = IndexFromDatabaseName(DatabaseName)
         If iDb > 0 Then
            ' A listed database is re-read from its file, skipping the grid data.
            MeUpdateByIndex(iDb, DatabaseName, False)
         Else
            If ExistFile(SeqDatabasePathnameFromSeqDbName(DatabaseName)) = True Then
               ' A new entry is appended at the end and the list is not re-sorted.
               MeAddNew(DatabaseName)
            Else
               Dim Msg As String = "SeqDatabaseList.UpdateValuesForDatabase" & vbCrLf & vbCrLf
               Msg = Msg & "Sequence database not found: " & DatabaseName
               MyMsgBox2NoReturn(Msg, MsgBoxStyle.Critical, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Private Sub MeUpdateByIndex(ByVal DbIndex As Integer, ByVal SeqDatabaseName As String, ByVal FromAddNewFlag As Boolean)
      Dim DescriptionStr As String
      Dim iMaxLevel As Integer
      Dim iStartSeqIndex As Integer
      Dim iEndSeqIndex As Integer
      Dim sPathname As String
      Dim SeqFirstRec As SeqFirstRecord
      Dim SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError
      Try
         ' Only when adding does the grid data get checked first.
         If FromAddNewFlag = True Then
            ' the grid data is checked first; if the database is not there, read it from the file
            SeqFirstRec = SeqGridDataSeqFirstRec(SeqDatabaseName, SeqIoErrorCode)
            If SeqIoErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
               SeqFirstRec = SeqDbFirstRecGet(SeqDatabaseName, 4, SeqIoErrorCode)
            End If
         Else
            SeqFirstRec = SeqDbFirstRecGet(SeqDatabaseName, 4, SeqIoErrorCode)
         End If
         ' On a failed read the entry is still kept, with level 255, no description and an empty
         ' range (end -1 below start 0).
         If SeqIoErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
            iMaxLevel = 255
            DescriptionStr = ""
            iStartSeqIndex = 0
            iEndSeqIndex = -1
         Else
            iMaxLevel = LevelIndexFromLevelStr(SeqFirstRec.MaxLevel)
            ' A level of 0 or less is stored as 255.
            If iMaxLevel <= 0 Then
               iMaxLevel = 255
            End If
            DescriptionStr = RemoveNulls(SeqFirstRec.Description).Trim
            iStartSeqIndex = SeqFirstRec.StartSeqIndex
            iEndSeqIndex = SeqFirstRec.EndSeqIndex
         End If
         sPathname = SeqDatabasePathnameFromSeqDbName(SeqDatabaseName)
         With LocalSeq(DbIndex)
            ' The extension is matched case-insensitively anywhere in the pathname.
            .IsMdbFlag = sPathname.ToUpper.Contains(".SeqMdb".ToUpper)
            .SeqFirstRec = SeqFirstRec
            .DatabaseName = SeqDatabaseName
            .MaxLevelIndex = iMaxLevel
            .Description = DescriptionStr
            .StartSeqIndex = iStartSeqIndex
            .EndSeqIndex = iEndSeqIndex
            ' The last-modified time is read from the file even when the first record could not be
            ' read.
            .Tlm = FileRoutX.FileGetDateTimeLastModified(sPathname)
         End With
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Private Sub MeAddNew(ByVal DatabaseName As String)
      Try
         ' The count is raised before the slot is filled. The first call grows capacity from 0 to
         ' 20, giving slots 0 to 20.
         LocalSeqNDatabase = LocalSeqNDatabase + 1
         If LocalSeqNDatabase > LocalSeqMaxNDatabase Then
            LocalSeqMaxNDatabase = LocalSeqMaxNDatabase + 20
            ReDim Preserve LocalSeq(LocalSeqMaxNDatabase)
         End If
         MeUpdateByIndex(LocalSeqNDatabase, DatabaseName, True)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   ''' <summary>
   ''' The loop below reads i1(i) as the slot currently holding the record that belongs at position
   ''' i + 1, and i2 as the reverse map from slot to position. Every swap patches both arrays so
   ''' that later entries still find records that have already been moved.
   ''' </summary>
   Private Sub MeSort()
      Dim i1() As Integer, i2() As Integer
      Dim i As Integer, j As Integer, k As Integer, m As Integer
      Dim SeqTemp As LocalSeqRecord
      Dim Tlm(), DbName(), DbNameUsed() As String
      Dim iLevel() As Integer
      Try
         ReDim i1(LocalSeqNDatabase)
         ReDim i2(LocalSeqNDatabase)
         ReDim iLevel(LocalSeqNDatabase)
         ReDim DbName(LocalSeqNDatabase)
         ReDim DbNameUsed(LocalSeqNDatabase)
         ReDim Tlm(LocalSeqNDatabase)
         For i = 1 To LocalSeqNDatabase
            With LocalSeq(i)
               iLevel(i) = .MaxLevelIndex
               DbName(i) = .DatabaseName
               DbNameUsed(i) = .Description
               ' Dates are sorted as the text built from DateToYMD and DateToHMS, so the time
               ' order follows that text.
               Tlm(i) = DateToYMD(.Tlm) & "  " & DateToHMS(.Tlm)
            End With
         Next
         Select Case LocalSortBy
            Case EnumSeqDatabaseListSortBy.LEVEL
               QI4Sort(iLevel, LocalSeqNDatabase, i1, i2)
            Case EnumSeqDatabaseListSortBy.TLM
               QSSort(Tlm, LocalSeqNDatabase, i1, i2, False)
            ' Any unrecognised order is reset to NAME here as well as in the constructor.
            Case Else
               LocalSortBy = EnumSeqDatabaseListSortBy.NAME
               QSSort(DbName, LocalSeqNDatabase, i1, i2, False)
         End Select
         ' Records are swapped in place, one position at a time. The adjacent case (k + 1 = j)
         ' skips the two cross-updates because they would overwrite entries just set.
         For i = 0 To LocalSeqNDatabase - 1
            j = i1(i)
            k = i + 1
            If k <> j Then
               If i2(k) = j Then
                  i2(k) = i2(j)
                  i1(i2(k)) = k
                  i1(j) = i1(k)
                  i2(i1(j)) = j
                  i1(k) = j
                  i2(j) = k
               Else
                  i2(i1(j)) = k
                  i1(i2(k)) = j
                  If k + 1 <> j Then
                     i1(i2(j)) = k
                     i2(i1(k)) = j
                  End If
                  m = i1(k)
                  i1(k) = i1(j)
                  i1(j) = m
                  m = i2(k)
                  i2(k) = i2(j)
                  i2(j) = m
               End If
               SeqTemp = LocalSeq(k)
               LocalSeq(k) = LocalSeq(j)
               LocalSeq(j) = SeqTemp
            End If
         Next i
         ReDim i1(0)
         ReDim i2(0)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public Sub SortByComboBoxFill(ByRef Combo1 As ComboBox)
      Try
         ComboBoxPopulateBegin(Combo1)
         ComboBoxAddItem(Combo1, "Date modified", EnumSeqDatabaseListSortBy.TLM)
         ComboBoxAddItem(Combo1, "Level", EnumSeqDatabaseListSortBy.LEVEL)
         ComboBoxAddItem(Combo1, "Name", EnumSeqDatabaseListSortBy.NAME)
         ComboBoxPopulateEnd(Combo1)
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   ''' <summary>
   ''' Unlike SortBy, this neither re-sorts the list nor saves the choice.
   ''' </summary>
   Public Sub UpdateSortOrderFromComboBox(ByRef Combo1 As ComboBox)
      Try
         Dim SelectedSortBy As EnumSeqDatabaseListSortBy = _
         CType(ComboBoxGetSelectedItemId(Combo1), EnumSeqDatabaseListSortBy)
         LocalSortBy = SelectedSortBy
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public Sub UpdateFromSeqFirstRec(ByVal DatabaseName As String, ByVal SeqFirstRec As SeqFirstRecord)
      Try
         Dim iDb As Integer = IndexFromDatabaseName(DatabaseName)
         ' Unlisted names are ignored, and the list is not re-sorted after the update.
         If iDb > 0 Then
            Dim iMaxLevel As Integer = LevelIndexFromLevelStr(SeqFirstRec.MaxLevel)
            If iMaxLevel <= 0 Then
               iMaxLevel = 255
            End If
            With LocalSeq(iDb)
               .SeqFirstRec = SeqFirstRec
               .Description = RemoveNulls(SeqFirstRec.Description).Trim
               .StartSeqIndex = SeqFirstRec.StartSeqIndex
               .EndSeqIndex = SeqFirstRec.EndSeqIndex
               .MaxLevelIndex = iMaxLevel
               .Tlm = FileGetDateTimeLastModified(SeqDatabasePathnameFromSeqDbName(DatabaseName))
            End With
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub
   Public Function FirstRecGet(ByVal DatabaseName As String, ByRef SeqIoErrorCode As SeqIoRoutX.EnumSeqIoError) As SeqFirstRecord
      ' GENERIC_ERROR remains only if an exception is caught.
      SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.GENERIC_ERROR
      Try
         Dim iD As Integer = IndexFromDatabaseName(DatabaseName)
         ' Only the cached record is returned and no file is read. Unlisted names report
         ' PATHNAME_NOT_FOUND.
         If iD <= 0 Then
            SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.PATHNAME_NOT_FOUND
         Else
            SeqIoErrorCode = SeqIoRoutX.EnumSeqIoError.SUCCESS
            Return LocalSeq(iD).SeqFirstRec
         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      Return SeqFirstRecNew()
   End Function

   Public Sub RefreshWithInProgress(ByRef CallingForm As Form)
      Dim ip As New clsInProgress
      Try
         With ip
            .SetCallingForm(CallingForm)
            .FormCaption = CallingForm.Text
            .IpMessage = "Refreshing Seq Database List..."
            .CancelButtonVisible = False
            .ParentEnabled = False
            .ParentHourglassCursor = True
            .MakeModal = True
            .BeginForm()
         End With
         Csds2X.SeqDatabaseList.Refresh()
      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
      ' EndForm sits outside the Try, so the progress form is closed even after a caught
      ' exception.
      ip.EndForm()
      ip = Nothing
   End Sub

End Class
