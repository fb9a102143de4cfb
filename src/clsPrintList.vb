Option Strict Off
Option Explicit On

Imports System.Text


''' <summary>
''' Keeps a disk-backed list of inclusive record ranges per database. Entries live in PrintList(1 To
''' NPrintList); slot 0 is never used.
''' </summary>
Friend Class clsPrintList


  ''' <summary>
  ''' An inclusive range. LastRecIndex below FirstRecIndex marks it empty.
  ''' </summary>
  Private Structure PrintListRecord
    Dim DatabaseName As String
    Dim FirstRecIndex As Integer
    Dim LastRecIndex As Integer
  End Structure


  Private NPrintList As Integer = 0
  Private PrintListIsOpenFlag As Boolean = False
  Private PrintListPathname As String = ""
  Private PrintList() As PrintListRecord
  Private PrintListFile As Integer = -1

  Private MaxNPrintList As Integer = 0
  Private MaxlenDatabaseName As Integer = 0
  Private LenPrintlistRecord As Integer = 1

  ''' <summary>
  ''' A width below 4 is reported and ignored, leaving the earlier width in place. Each disk record
  ''' is the padded name plus two Int32 values, so a width of 32 gives 40-byte records. The header
  ''' in record 1 needs 8 bytes, which every accepted width allows.
  ''' </summary>
  Sub Init(ByVal PassedMaxlenDatabaseName As Integer)
    If PassedMaxlenDatabaseName < 4 Then
      MsgBox("clsPrintList.Init - MaxlenDatabaseName = " & CStr(PassedMaxlenDatabaseName))
    Else
      MaxlenDatabaseName = PassedMaxlenDatabaseName
      LenPrintlistRecord = MaxlenDatabaseName + 8
    End If
  End Sub

  ''' <summary>
  ''' MaxlenDatabaseName starts at -1, so OpenIt, ReadAll and UpdateToDisk refuse to touch the file
  ''' until Init sets a width.
  ''' </summary>
  Sub New()
    PrintListIsOpenFlag = False
    PrintListFile = -1
    MaxNPrintList = 0
    PrintListPathname = ""
    NPrintList = 0
    MaxlenDatabaseName = -1
  End Sub

  Sub AddItem(ByVal DatabaseName As String, ByVal RecIndex As Integer, ByVal OptionMask As Short)

    Try
      Call MeIncrementNPrintList()
      With PrintList(NPrintList)
        .DatabaseName = DatabaseName.Trim
        .FirstRecIndex = RecIndex
        .LastRecIndex = RecIndex
      End With

      ' Bit 1 of OptionMask skips sorting and saving, so a caller adding many ranges can do both
      ' once through AfterMultipleChanges.
      If (OptionMask And 1) = 0 Then Call AfterMultipleChanges()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub AddRange(ByVal DatabaseName As String, ByVal FirstRecIndex As Integer, ByVal LastRecIndex As Integer, ByVal OptionMask As Short)

    Try
      Call MeIncrementNPrintList()
      With PrintList(NPrintList)
        .DatabaseName = DatabaseName.Trim
        .FirstRecIndex = FirstRecIndex
        .LastRecIndex = LastRecIndex
      End With

      ' A range with FirstRecIndex above LastRecIndex is stored as given and dropped by the next
      ' Compact.
      If (OptionMask And 1) = 0 Then Call AfterMultipleChanges()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub AfterMultipleChanges()

    ' Sort also compacts, so the file receives a merged list with empty ranges removed.
    Call Sort()
    Call UpdateToDisk()

  End Sub

  Sub Clear()

    ' Only the header count is written. Old records stay in the file but are not read back.
    NPrintList = 0
    Call UpdateToDisk()

  End Sub

  Sub CloseIt()

    Try
      ' Close errors are ignored; the list is marked closed in any case.
      If PrintListIsOpenFlag Then FileClose(PrintListFile)
    Catch ex As Exception
    End Try
    PrintListIsOpenFlag = False

  End Sub

  Sub GetAllDataInStringFormat(ByRef FormattedList As String, ByRef NItemsInList As Integer)

    'NOTE - String lengths are not checked against overflow here, since all valid recindexes are presumed to be getting processed

    Dim CurDbName As String = ""
    Dim I As Integer
    Dim J As Integer
    Dim TempList As StringBuilder
    Dim TempListForDbName As StringBuilder
    Dim RangeStr As String = ""

    TempList = New StringBuilder
    TempListForDbName = New StringBuilder

    'Initialize
    NItemsInList = 0

    'Cycle thru list
    Try
      ' Produces one block per run of equal names: the name line, then indented comma-separated
      ' ranges. For example: A CRLF "   1-5,7" CRLF B CRLF "   3". The list must be sorted for
      ' each database to appear only once.
      For I = 1 To Me.NPrintList
        If PrintList(I).DatabaseName <> CurDbName Then
          ' LocalUpdate ignores an empty CurDbName. The first call therefore writes nothing, and
          ' ranges under an empty name are counted but not listed.
          LocalUpdate(TempListForDbName, CurDbName, TempList)
          CurDbName = PrintList(I).DatabaseName
          TempList.Length = 0
        End If
        Call MakeRangeStringForIndex(I, RangeStr, J)
        NItemsInList = NItemsInList + J
        If J > 0 Then
          If TempList.Length > 0 Then TempList.Append(",")
          TempList.Append(RangeStr)
        End If
      Next
      If TempList.Length > 0 Then LocalUpdate(TempListForDbName, CurDbName, TempList)
    Catch ex As Exception
      Dim ProseStr As String
      ProseStr = "NPrintList=" & NPrintList & "   Count=" & J
      ExceptionRout.ExceptionMessage(ex, ProseStr)
    End Try

    FormattedList = TempListForDbName.ToString

  End Sub

  Private Shared Sub LocalUpdate(ByRef OutStr As StringBuilder, ByRef CurDbName As String, ByRef CurList As StringBuilder)

    Dim K As Integer

    Try

      If CurDbName.Length > 0 Then

        'If this is not the first database, insert a blank line
        If OutStr.Length > 0 Then OutStr.Append(vbCrLf)

        'Start new database
        OutStr.Append(CurDbName & vbCrLf)

        'Break the list into indented lines of at most seventy characters
        Dim TempStr As String = CurList.ToString
        While TempStr.Length > 0
          If TempStr.Length <= 70 Then
            ' The last line of a block gets no line break here. The AppendLine at the start of the
            ' next block ends it, and the final block ends without one.
            OutStr.Append("   ")
            OutStr.Append(TempStr)
            TempStr = ""
          Else
            'Seek first existing comma at or before the 70th. character
            K = 70
            ' Each range token is at most 23 characters (two Int32 values and a dash), so a comma
            ' lies within the first 70 characters here. The comma stays at the end of the line,
            ' and the next line starts just after it.
            While TempStr.Chars(K - 1) <> ","   'strings are zero based, so I have to sub 1
              K = K - 1
            End While
            OutStr.Append("   ")
            OutStr.Append(TempStr.Substring(0, K) & vbCrLf)
            TempStr = TempStr.Substring(K)
          End If
        End While

      End If
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub ExtractNextItem(ByRef DatabaseName As String, ByRef ItemIndex As Integer)

    Dim I As Integer

    Try
      If NPrintList <= 0 Then
        DatabaseName = ""
        ItemIndex = 0
        Exit Sub
      End If
      ' The first record of the first range is handed out, and that range's start moves up by one.
      ' A range 5-6 gives 5 and becomes 6-6; the next call gives 6 and removes the entry by
      ' shifting the rest down. An empty list gives "" and 0. Every call saves the list.
      DatabaseName = PrintList(1).DatabaseName
      ItemIndex = PrintList(1).FirstRecIndex
      'Increment start for first entry
      With PrintList(1)
        .FirstRecIndex = .FirstRecIndex + 1
      End With
      If PrintList(1).FirstRecIndex > PrintList(1).LastRecIndex Then
        'Remove first entry
        NPrintList = NPrintList - 1
        For I = 1 To NPrintList
          PrintList(I) = PrintList(I + 1)
        Next I
      End If
      Call UpdateToDisk()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Function GetNItems() As Integer

    Dim I As Integer
    Dim NItems As Integer = 0

    Try
      For I = 1 To NPrintList
        With PrintList(I)
          ' Ranges ending at Integer.MaxValue add nothing to the total.
          If .LastRecIndex <> Integer.MaxValue Then
            NItems = NItems + .LastRecIndex - .FirstRecIndex + 1
          End If
        End With
      Next
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

    Return NItems

  End Function

  Sub GetEntryByIndex(ByVal IEntry As Integer, ByRef DatabaseName As String, ByRef FirstRecIndex As Integer, ByRef LastRecIndex As Integer)

    Try
      ' Entries are numbered from 1. An out-of-range number gives "" and -1 for both indexes.
      If IEntry <= 0 OrElse IEntry > NPrintList Then
        DatabaseName = ""
        FirstRecIndex = -1
        LastRecIndex = -1
        Exit Sub
      End If
      With PrintList(IEntry)
        DatabaseName = .DatabaseName
        FirstRecIndex = .FirstRecIndex
        LastRecIndex = .LastRecIndex
      End With
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Function GetNEntry() As Integer

    Return NPrintList

  End Function

  Private Sub MakeRangeStringForIndex(ByVal PrintListIndex As Integer, ByRef RangeStr As String, ByRef Count As Integer)

    Dim J As Integer

    Try
      With PrintList(PrintListIndex)
        J = .LastRecIndex
        If J = .FirstRecIndex Then
          Count = 1
          RangeStr = .FirstRecIndex.ToString
        ElseIf J > .FirstRecIndex Then
          Count = .LastRecIndex - .FirstRecIndex + 1
          RangeStr = .FirstRecIndex.ToString & "-" & .LastRecIndex.ToString
          ' A range of more than 2147000000 records, such as 1 to Integer.MaxValue, is left out of
          ' both the text and the count, so it is not added to the caller's running total.
          If Count > 2147000000 Then
            Count = 0
            RangeStr = ""
            If Misc.InIDE Then MsgBox("MakeRangeStringForIndex, FirstRecIndex = " & .FirstRecIndex & " , LastRecIndex = " & .LastRecIndex)
          End If
        Else
          Count = 0
          RangeStr = ""
        End If
      End With
    Catch ex As Exception
      Dim ProseStr As String
      ProseStr = "PrintListIndex = " & PrintListIndex
      ExceptionRout.ExceptionMessage(ex, ProseStr)
    End Try

  End Sub

  Sub OpenIt(ByVal PassedPathname As String)

    Dim NewFileFlag As Boolean

    Try
      If MaxlenDatabaseName <= 0 Then
        Call MeError()
        Exit Sub
      End If
      PrintListPathname = PassedPathname
      If Not PrintListIsOpenFlag Then
        Call FileRoutX.OpenFile(PrintListPathname, PrintListFile, 513, LenPrintlistRecord, NewFileFlag, 0)
        ' When OpenFile reports a new file, the list stays marked closed and nothing is read.
        ' Later changes stay in memory only, because UpdateToDisk needs the open flag.
        If NewFileFlag Then Exit Sub
        PrintListIsOpenFlag = True
      End If
      ' A missing file gets an empty header written through Clear instead of being read.
      If Not NorleniaMisc.ExistFile(PrintListPathname) Then
        Call Clear()
        Exit Sub
      End If
      Call ReadAll()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub ReadAll()

    Dim J As Integer
    Dim K As Integer
    Dim PrintListRecordLocal As PrintListRecord = Nothing
    Dim ProseStr As String
    Dim TempRec() As Byte
    Dim TempIndex As Integer

    If MaxlenDatabaseName <= 0 Then
      Call MeError()
      Exit Sub
    End If

    Try
      ReDim TempRec(0 To LenPrintlistRecord - 1)
      NetMisc.WrapperFileGet(PrintListFile, TempRec, 1)
      TempIndex = 0
      ' Record 1 holds the entry count and the name width the file was written with. A stored
      ' width of 0 is accepted; any other mismatch is reported, but reading goes on with the
      ' current width.
      NPrintList = ByteArrayRoutX.ByteArrayExtractInt32Advance(TempRec, TempIndex)
      J = ByteArrayRoutX.ByteArrayExtractInt32Advance(TempRec, TempIndex)
      If J <> MaxlenDatabaseName And J <> 0 Then
        ProseStr = "clsPrintList.ReadAll - MaxlenDatabase mismatch: " & J & " and " & MaxlenDatabaseName & vbNewLine & vbNewLine & "File = " & PrintListPathname
        MsgBox(ProseStr)
      End If
      ' Grows only when the file holds more entries than fit, leaving 25 spare slots.
      If MaxNPrintList < NPrintList Then
        MaxNPrintList = NPrintList + 25
        ReDim Preserve PrintList(0 To MaxNPrintList)
      End If
      J = 0
      For K = 1 To NPrintList
        NetMisc.WrapperFileGet(PrintListFile, TempRec, K + 1)
        TempIndex = 0
        PrintListRecordLocal.DatabaseName = ByteArrayRoutX.ByteArrayExtractStringAdvance(TempRec, TempIndex, MaxlenDatabaseName).Trim
        PrintListRecordLocal.FirstRecIndex = ByteArrayRoutX.ByteArrayExtractInt32Advance(TempRec, TempIndex)
        PrintListRecordLocal.LastRecIndex = ByteArrayRoutX.ByteArrayExtractInt32Advance(TempRec, TempIndex)
        ' Entries with last below first are dropped while reading, so emptied ranges never come
        ' back from disk.
        If PrintListRecordLocal.LastRecIndex >= PrintListRecordLocal.FirstRecIndex Then
          J = J + 1
          PrintList(J) = PrintListRecordLocal
        End If
      Next
      NPrintList = J
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub RemoveItem(ByVal PassedDatabaseName As String, ByVal RecIndex As Integer, ByVal OptionMask As Short)

    Dim ModifiedFlag As Boolean

    Call RemoveRange(PassedDatabaseName, RecIndex, RecIndex, ModifiedFlag, OptionMask)

  End Sub

  Sub RemoveRange(ByVal PassedDatabaseName As String, ByVal FirstRecIndex As Integer, ByVal LastRecIndex As Integer, ByRef ModifiedFlag As Boolean, ByVal OptionMask As Short)

    Dim DbName As String
    Dim I As Integer

    ModifiedFlag = False

    Try
      If String.IsNullOrEmpty(PassedDatabaseName) Then
        DbName = ""
      Else
        DbName = PassedDatabaseName.Trim
      End If
      For I = 1 To NPrintList
        With PrintList(I)
          ' Names match exactly after trimming, case included, whereas ItemIsInList compares
          ' without regard to case.
          If .DatabaseName.Equals(DbName) Then
            ' This branch also covers removing a whole entry. Removing 1-10 from 1-10 leaves 1-0
            ' here and appends 11-10; both are empty and are dropped later. Removing 5-7 from 1-10
            ' leaves 1-4 and appends 8-10. The appended piece lies past the loop limit, which was
            ' fixed when the loop began, so it is not tested again.
            If FirstRecIndex >= .FirstRecIndex And LastRecIndex <= .LastRecIndex Then
              'Simple case of index exists wholly with current range, split it into two
              ModifiedFlag = True
              ' The tail piece is appended through MeIncrementNPrintList, which grows the array
              ' when needed. The head is then written through PrintList(I), since the With block
              ' may still refer to the array that existed before any growth.
              Call MeIncrementNPrintList()
              With PrintList(NPrintList)
                .DatabaseName = PrintList(I).DatabaseName
                .FirstRecIndex = LastRecIndex + 1
                .LastRecIndex = PrintList(I).LastRecIndex
              End With
              PrintList(I).LastRecIndex = FirstRecIndex - 1
            ElseIf FirstRecIndex < .FirstRecIndex And LastRecIndex > .LastRecIndex Then
              'Whole range is deleted, set range to invalid value
              ModifiedFlag = True
              ' Marks the entry empty (last below first). It stays in the array until Compact or
              ' ReadAll drops it.
              .FirstRecIndex = 0
              .LastRecIndex = -1
            ElseIf FirstRecIndex < .FirstRecIndex And LastRecIndex >= .FirstRecIndex And LastRecIndex <= .LastRecIndex Then
              ModifiedFlag = True
              .FirstRecIndex = LastRecIndex + 1
            ElseIf LastRecIndex > .LastRecIndex And FirstRecIndex >= .FirstRecIndex And FirstRecIndex <= .LastRecIndex Then
              ModifiedFlag = True
              .LastRecIndex = FirstRecIndex - 1
            End If
          End If
        End With
      Next
      If ModifiedFlag AndAlso (OptionMask And 1) = 0 Then Call AfterMultipleChanges()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub RenameDatabase(ByVal PassedOldDatabaseName As String, ByVal PassedNewDatabaseName As String)

    Dim ListChangedFlag As Boolean
    Dim NewDbName As String
    Dim OldDbName As String
    Dim I As Integer

    Try

      ListChangedFlag = False
      OldDbName = PassedOldDatabaseName.Trim
      NewDbName = PassedNewDatabaseName.Trim

      For I = 1 To NPrintList
        If PrintList(I).DatabaseName.Equals(OldDbName) Then
          ListChangedFlag = True
          PrintList(I).DatabaseName = NewDbName
        End If
      Next

      ' Sorted afterwards because names set the order, and renamed entries may now join ranges
      ' already under NewDbName.
      If ListChangedFlag Then Call AfterMultipleChanges()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try


  End Sub

  Function ItemIsInList(ByVal PassedDatabaseName As String, ByVal PassedItemIndex As Integer) As Boolean

    Dim DbName As String
    Dim I As Integer

    Try
      If String.IsNullOrEmpty(PassedDatabaseName) Then
        DbName = ""
      Else
        DbName = PassedDatabaseName.Trim
      End If
      For I = 1 To NPrintList
        With PrintList(I)
          ' Text comparison ignores case, unlike the exact Equals used by RemoveRange,
          ' RenameDatabase, Replace and Compact.
          If StrComp(.DatabaseName, DbName, CompareMethod.Text) = 0 Then
            If PassedItemIndex >= .FirstRecIndex AndAlso PassedItemIndex <= .LastRecIndex Then
              Return True
            End If
          End If
        End With
      Next
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

    Return False

  End Function

  Sub Sort()

    Dim I, J, K, L, M As Integer
    Dim Temp As PrintListRecord
    Dim ByIndex As Integer()
    Dim ByPosition As Integer()
    Dim Key As String()

    Try

      'Initialize
      M = NPrintList
      ReDim Key(0 To M)
      ReDim ByIndex(0 To M)
      ReDim ByPosition(0 To M)

      'Set up sorting keys
      For I = 1 To M
        ' Key is the name, a NUL, then the first index padded to nine digits. For example, 42
        ' becomes 000000042, so text order matches number order for 0 through 999999999.
        Key(I) = PrintList(I).DatabaseName & vbNullChar & Format(PrintList(I).FirstRecIndex, "000000000")
      Next

      'Sort
      Call QsSortX.QSSort(Key, M, ByIndex, ByPosition, False)

      'Permute
      For I = 0 To M - 1
        L = ByIndex(I)                 'data goes FROM here
        K = I + 1                      'data goes TO here

        If K <> L Then
          If ByPosition(K) = L Then
            'Indices are adjacent and singly linked only
            ByPosition(K) = ByPosition(L)
            ByIndex(ByPosition(K)) = K
            ByIndex(L) = ByIndex(K)
            ByPosition(ByIndex(L)) = L
            ByIndex(K) = L
            ByPosition(L) = K
          Else
            'Indices have no restrictions on position
            ByPosition(ByIndex(L)) = K
            ByIndex(ByPosition(K)) = L
            If K + 1 <> L Then
              ByIndex(ByPosition(L)) = K
              ByPosition(ByIndex(K)) = L
            End If
            J = ByIndex(K)
            ByIndex(K) = ByIndex(L)
            ByIndex(L) = J
            J = ByPosition(K)
            ByPosition(K) = ByPosition(L)
            ByPosition(L) = J
          End If
          Temp = PrintList(K)
          PrintList(K) = PrintList(L)
          PrintList(L) = Temp
        End If
      Next

      ' Joins touching ranges of the same database and drops empty ones, which the sorted order
      ' makes complete.
      Call Compact()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub Compact()

    Dim I, J, L As Integer
    Dim J0, J1, J2, J3 As Integer
    Dim ItemIsInFlag As Boolean

    Try
      L = 0
      ' Entries with last below first are skipped here, which is how ranges emptied by RemoveRange
      ' leave the list.
      For I = 1 To NPrintList
        If PrintList(I).LastRecIndex >= PrintList(I).FirstRecIndex Then
          ItemIsInFlag = True
          If L > 0 Then
            If PrintList(L).DatabaseName.Equals(PrintList(I).DatabaseName) Then
              With PrintList(L)
                J0 = .FirstRecIndex
                J1 = .LastRecIndex
              End With
              With PrintList(I)
                J2 = .FirstRecIndex
                J3 = .LastRecIndex
              End With
              ' Swapped so that J0-J1 is the range with the smaller start, the order the merge
              ' test below assumes.
              If J2 < J0 Then
                J = J0
                J0 = J2
                J2 = J
                J = J1
                J1 = J3
                J3 = J
              End If
              ' Merges when the later range starts inside or right after the earlier one: 3-5 then
              ' 6-9 becomes 3-9, while 3-5 and 8-9 stay separate. Only the last kept entry is
              ' compared, so every overlap is merged only when the list was sorted first.
              If J2 >= J0 And J2 - 1 <= J1 Then
                PrintList(L).FirstRecIndex = J0
                If J1 < J3 Then J1 = J3
                PrintList(L).LastRecIndex = J1
                ItemIsInFlag = False
              End If
            End If
          End If
          If ItemIsInFlag Then
            L = L + 1
            If L <> I Then PrintList(L) = PrintList(I)
          End If
        End If
      Next I
      NPrintList = L
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Splits each range of more than one record into single-record entries appended at the end. For
  ''' example, 4-6 becomes 4-4 in place plus new entries 5-5 and 6-6. The loop limit is the count
  ''' before growth, so new entries are not split again.
  ''' </summary>
  Private Sub Expand()

    Dim I As Integer
    Dim J As Integer
    Dim DatabaseName As String
    Dim PrintListIndex As Integer

    Try
      PrintListIndex = NPrintList
      For I = 1 To PrintListIndex
        With PrintList(I)
          If .LastRecIndex > .FirstRecIndex Then
            DatabaseName = .DatabaseName
            For J = .FirstRecIndex + 1 To .LastRecIndex
              Call MeIncrementNPrintList()
              With PrintList(NPrintList)
                .DatabaseName = DatabaseName
                .FirstRecIndex = J
                .LastRecIndex = J
              End With
            Next
            ' Written through PrintList(I) and not through the With block. MeIncrementNPrintList
            ' may have replaced the array with ReDim Preserve during the loop, and the With block
            ' can still refer to the element in the array that existed when it began.
            PrintList(I).LastRecIndex = PrintList(I).FirstRecIndex
          End If
        End With
      Next
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub UpdateToDisk()

    Dim I, J As Integer
    Dim TempRec() As Byte

    ' When the list is not open, changes stay in memory only.
    If Not PrintListIsOpenFlag Then Exit Sub
    If MaxlenDatabaseName <= 0 Then
      Call MeError()
      Exit Sub
    End If
    Try
      ReDim TempRec(0 To LenPrintlistRecord - 1)
      For I = 0 To LenPrintlistRecord - 1
        TempRec(I) = 0
      Next
      J = 0
      ByteArrayRoutX.ByteArrayInsertInt32Advance(TempRec, J, NPrintList)
      ByteArrayRoutX.ByteArrayInsertInt32Advance(TempRec, J, MaxlenDatabaseName)
      FilePut(PrintListFile, TempRec, 1)
      ' Cleared again so the header integers do not remain in the bytes of the first data record.
      For I = 0 To LenPrintlistRecord - 1
        TempRec(I) = 0
      Next
      'Format records
      For I = 1 To NPrintList
        J = 0
        With PrintList(I)
          Call ByteArrayRoutX.ByteArrayInsertStringAdvance(TempRec, J, .DatabaseName, MaxlenDatabaseName)
          Call ByteArrayRoutX.ByteArrayInsertInt32Advance(TempRec, J, .FirstRecIndex)
          Call ByteArrayRoutX.ByteArrayInsertInt32Advance(TempRec, J, .LastRecIndex)
          FilePut(PrintListFile, TempRec, 1 + I)
        End With
      Next
      ' Closing and reopening flushes the writes and then reloads the list through OpenIt and
      ' ReadAll. Entries left empty (last below first) are therefore dropped from memory as well.
      ' Records past the new count stay in the file; only the header count limits what ReadAll
      ' reads.
      Call CloseIt()
      Call OpenIt(PrintListPathname)

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub Shuffle(ByVal ShuffleCount As Integer)

    Dim I, J, K As Integer
    Dim PrintListRecordLocal As PrintListRecord
    Dim R As Random
    Dim RndMax As Integer

    If ShuffleCount <= 0 Then Exit Sub

    Try
      ' Expanded first, so the swaps move single records and not whole ranges.
      Call Expand()
      R = New Random
      RndMax = NPrintList
      For K = 1 To ShuffleCount
        ' Random.Next excludes its upper bound, so RndMax + 1 lets slot NPrintList be picked.
        I = R.Next(1, RndMax + 1)
        J = R.Next(1, RndMax + 1)
        If I <> J Then
          PrintListRecordLocal = PrintList(I)
          PrintList(I) = PrintList(J)
          PrintList(J) = PrintListRecordLocal
        End If
      Next
      ' Compact rejoins only neighbouring records of the same database that touch, so most of the
      ' shuffled order is kept. Nothing is written to disk here.
      Call Compact()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub RemoveJunk(ByVal LargestIndex As Integer)

    Dim I, J As Integer
    Dim Changed As Boolean
    Dim Junk As Boolean

    If NPrintList <= 0 Then Exit Sub

    Try
      ' Walks from the end so that shifting the rest down never skips an entry. Entries that are
      ' empty, start at 0 or below, or end past LargestIndex are removed.
      For I = NPrintList To 1 Step -1
        Junk = False
        If PrintList(I).FirstRecIndex > PrintList(I).LastRecIndex Then Junk = True
        If PrintList(I).FirstRecIndex <= 0 Then Junk = True
        If PrintList(I).LastRecIndex > LargestIndex Then Junk = True
        If Junk Then
          Changed = True
          NPrintList = NPrintList - 1
          For J = I To NPrintList
            PrintList(J) = PrintList(J + 1)
          Next J
        End If
      Next I
      If Changed Then Call UpdateToDisk()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Sub AddFromStr(ByVal PassedStr As String, ByRef ValidatedFlag As Boolean, ByVal PassedListProseName As String, ByVal OptionMask As Short)

    'OPTION MASK                                (0 is the default)
    '   1      -   Ask whether to ignore errors vs. report them
    '   8      -   Clear the list first
    '   16     -   No error message

    Dim ChainStartPoint As Integer
    Dim DbName As String
    Dim J As Boolean
    Dim LastJ As Boolean
    Dim CrLfPos As Integer
    Dim TempStr As String
    Dim TempStr2 As String
    Dim K As Integer
    Dim StartingIndex, EndingIndex As Integer
    Dim ListPhrase As String
    Dim MsgTitle As String
    Dim Msg As String
    Dim QuestionStr As String
    Dim MyMsgboxResponse As MYMSGBOXX.MyMsgboxResponseEnum
    Dim AskFlag As Boolean
    Dim ValidatedAlreadyUpdatedList As Boolean
    Dim ActualStr As String
    Dim TempStrArr() As String
    Dim StartingIndexRangeFlag As Short
    Dim TokensValidFlag As Boolean

    Try
      ' With bit 16 no message is shown and ValidatedFlag stays True, so text containing errors is
      ' still applied, minus the bad tokens.
      AskFlag = (OptionMask And 16) = 0
      ' Clear writes to disk at once, so the list is emptied even when validation later fails.
      If (OptionMask And 8) <> 0 Then Call Clear()
      If PassedListProseName.Length > 0 Then
        ListPhrase = PassedListProseName
      Else
        ListPhrase = "print list"
      End If
      MsgTitle = ListPhrase & " -- Validate"
      ValidatedAlreadyUpdatedList = False

      ' Two passes over the same text. The first only validates and collects messages. The second
      ' runs only once the text is accepted and applies each valid token through AddRange. An
      ' invalid token never changes the list; when errors are ignored, the valid tokens beside it
      ' are still added.
      J = True
      While J
        J = False
        ValidatedFlag = True
        Msg = String.Empty
        DbName = String.Empty
        ' Upper-cased, so database names are stored in capitals.
        ActualStr = PassedStr.ToUpper
        ChainStartPoint = 1
        LastJ = True
        While LastJ
          TempStr = ""
          ' Lines are split on CRLF only. For "AB" CRLF CRLF "C", the first step takes "AB" and
          ' moves to position 5. The second finds the break at 5, takes a zero-length line and
          ' moves to 7. The last step takes "C".
          CrLfPos = InStr(ChainStartPoint, ActualStr, vbNewLine)
          If CrLfPos <= 0 Then
            LastJ = False
            If ChainStartPoint <= ActualStr.Length Then TempStr = ActualStr.Substring(ChainStartPoint - 1, ActualStr.Length - ChainStartPoint + 1)
          Else
            ' Position 1 comes back only for text that starts with CRLF; that break is skipped.
            If CrLfPos = 1 Then
              ChainStartPoint = CrLfPos + 2
            Else
              CrLfPos = CrLfPos + 1
              TempStr = ActualStr.Substring(ChainStartPoint - 1, CrLfPos - ChainStartPoint + 1 - 2)
              ChainStartPoint = CrLfPos + 1
              If ChainStartPoint > ActualStr.Length Then
                LastJ = False
              End If
            End If
          End If
          If TempStr.Length > 0 Then
            ' A line whose text starts in column 1 names a database, with text from "(" on
            ' dropped. An indented line holds ranges for the last named database.
            Select Case FIRSTCHRX.FirstTextChar(TempStr)
              Case 1  'New database
                DbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(TempStr)
              Case Is > 1 'Data follows dbname
                If DbName.Length <= 0 Then
                  NorleniaMisc.ErrorStrAppend(Msg, "Indices without database: ", TempStr.TrimStart, "")
                Else
                  'First see if any of the tokens are not valid and record invalid input if not
                  TempStrArr = FindTok3X.FindTok3(TempStr, ", ", 65)
                  TokensValidFlag = True
                  TempStr2 = ""
                  For K = 1 To TempStrArr.Length - 1
                    ' Tokens are decoded with bounds 0 and Integer.MaxValue; a nonzero flag is
                    ' treated as an invalid token.
                    DecodeRangeToken4X.DecodeRangeToken4(TempStrArr(K), 0, Integer.MaxValue, StartingIndex, EndingIndex, StartingIndexRangeFlag)
                    If StartingIndexRangeFlag <> 0 Then
                      TokensValidFlag = False
                      If TempStr2.Length <= 0 Then
                        TempStr2 = TempStrArr(K)
                      Else
                        TempStr2 = TempStr2 & "  " & TempStrArr(K)
                      End If
                    ElseIf ValidatedAlreadyUpdatedList Then
                      ' Bit 1 makes each added range skip the sort and the save.
                      Call AddRange(DbName, StartingIndex, EndingIndex, 1)
                    End If
                  Next K
                  If Not TokensValidFlag Then
                    NorleniaMisc.ErrorStrAppend(Msg, DbName & " - invalid token(s):", TempStr2, "")
                  End If
                End If
            End Select
          End If

        End While

        If Not ValidatedAlreadyUpdatedList Then
          If Msg.Length > 0 Then
            If AskFlag Then
              If (OptionMask And 1) <> 0 Then
                QuestionStr = "Ignore the above error(s)?"
                Call MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, MsgTitle, "Errors in " & ListPhrase, Msg, QuestionStr, MyMsgboxResponse, 384, 0, 0)
                If MyMsgboxResponse <> MYMSGBOXX.MyMsgboxResponseEnum.YES Then
                  ValidatedFlag = False
                End If
              Else
                ValidatedFlag = False
                Call MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, MsgTitle, "Errors in " & ListPhrase, Msg, "", MyMsgboxResponse, 64, 0, 0)
              End If
            End If
          End If
        End If

        If ValidatedFlag Then
          If Not ValidatedAlreadyUpdatedList Then
            ValidatedAlreadyUpdatedList = True
            J = True
          End If
        End If
      End While
      If ValidatedAlreadyUpdatedList Then Call AfterMultipleChanges()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  Sub AddFromTextBuffer(ByVal PassedTextBuffer As String, ByVal PassedListProseName As String, ByVal MsgTitle As String, ByVal Mmb2Value As MyMsgBox2X.MMB2, ByRef SuccessFlag As Boolean)

    Dim BufferRem As String
    Dim InvalidChars As String
    Dim NewLineStartPoint As Integer
    Dim Ch As String
    Dim DbName As String
    Dim J As Integer
    Dim K As Integer
    Dim LineNum As Integer
    Dim DigitFoundFlag As Boolean
    Dim OrigLineStr As String
    Dim ProseStr As String
    Dim ValidatedFlag As Boolean

    ' Each range line goes to AddFromStr on its own. Lines before a bad line therefore stay
    ' applied when processing stops at the bad one.
    SuccessFlag = False
    BufferRem = PassedTextBuffer
    ' Range lines before any database line are filed under UNKNOWN_DATABASE.
    DbName = "UNKNOWN_DATABASE"
    LineNum = 0
    Try
      While BufferRem.Length > 0
        LineNum = LineNum + 1
        NewLineStartPoint = InStr(BufferRem, vbNewLine)
        If NewLineStartPoint <= 0 Then
          OrigLineStr = BufferRem
          BufferRem = ""
        Else
          If NewLineStartPoint = 1 Then
            OrigLineStr = ""
          Else
            OrigLineStr = BufferRem.Substring(0, NewLineStartPoint - 1)
          End If
          If BufferRem.Length <= NewLineStartPoint + 1 Then
            BufferRem = ""
          Else
            BufferRem = BufferRem.Substring(NewLineStartPoint + 1)
          End If
        End If
        OrigLineStr = OrigLineStr.TrimEnd.ToUpper
        If OrigLineStr.Length > 0 Then
          ' A first character above code 32 (not a space, tab or other control character) marks a
          ' database line; anything else is a range line.
          If Asc(OrigLineStr) > 32 Then
            DbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(OrigLineStr)
          Else
            OrigLineStr = OrigLineStr.TrimStart
            InvalidChars = ""
            DigitFoundFlag = False
            ' Only spaces, commas, digits and dashes are allowed. Each other character is listed
            ' once.
            For K = 0 To OrigLineStr.Length - 1
              Ch = OrigLineStr.Chars(K)
              If Ch = " " Then
              ElseIf Ch = "," Then
              ElseIf Ch >= "0" AndAlso Ch <= "9" Then
                DigitFoundFlag = True
              ElseIf Ch = "-" Then
              Else
                If InStr(InvalidChars, Ch) <= 0 Then InvalidChars = InvalidChars & Ch & " "
              End If
            Next K
            If InvalidChars.Length > 0 Then
              MousePointerX.MousePopOld()
              ProseStr = "Line " & LineNum & vbNewLine & vbNewLine & "Invalid character(s): " & InvalidChars
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 8200, 0, 0, "", "", "")
              Exit Sub
            End If
            If Not DigitFoundFlag Then
              MousePointerX.MousePopOld()
              ProseStr = "Line " & LineNum & vbNewLine & vbNewLine & "No numeric digits found"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 8200, 0, 0, "", "", "")
              Exit Sub
            End If
            Dim TempText As String
            J = -1
            TempText = OrigLineStr
            ' Repeats until the length stops changing, so "1 - 5 ,, 7" becomes "1-5,7". A space
            ' that survives lies between two numbers, as in "1 5".
            While TempText.Length <> J
              J = TempText.Length
              TempText = TempText.Replace(", ", ",")
              TempText = TempText.Replace(" ,", ",")
              TempText = TempText.Replace("- ", "-")
              TempText = TempText.Replace(" -", "-")
              TempText = TempText.Replace(",,", ",")
            End While
            If TempText.Contains(" ") Then
              MousePointerX.MousePopOld()
              ProseStr = "Line " & LineNum & vbNewLine & vbNewLine & "Ebedded spaces"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 8200, 0, 0, "", "", "")
              Exit Sub
            End If
            ' The line holds a digit, so TempText is never empty here. One leading and one
            ' trailing comma are removed.
            If TempText.Substring(0, 1) = "," Then TempText = TempText.Substring(1)
            If TempText.Substring(TempText.Length - 1) = "," Then TempText = TempText.Substring(0, TempText.Length - 1)

            ' Rebuilt as a database line plus an indented range line, the form AddFromStr reads.
            ' Mask 0 means errors are reported, not ignored.
            TempText = DbName & vbNewLine & Space(3) & TempText
            Call AddFromStr(TempText, ValidatedFlag, PassedListProseName, 0)
            If Not ValidatedFlag Then
              MousePointerX.MousePopOld()
              ProseStr = "Line " & LineNum & vbNewLine & vbNewLine & "Invalid data"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 8200, 0, 0, "", "", "")
              Exit Sub
            End If
          End If
        End If
      End While
      SuccessFlag = True
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Renames entries of OldName and shifts both ends by NewIndex - OldIndex. With OldIndex 10 and
  ''' NewIndex 15, the range 3-7 becomes 8-12.
  ''' </summary>
  Sub Replace(ByVal OldName As String, ByVal OldIndex As Integer, ByVal NewName As String, ByVal NewIndex As Integer)

    Dim I, Offset As Integer

    Try
      OldName = OldName.Trim
      NewName = NewName.Trim
      Offset = NewIndex - OldIndex
      For I = 1 To NPrintList
        With PrintList(I)
          If .DatabaseName.Equals(OldName) Then
            .DatabaseName = NewName
            .FirstRecIndex = .FirstRecIndex + Offset
            .LastRecIndex = .LastRecIndex + Offset
          End If
        End With
      Next
      ' Compact without Sort joins only neighbouring entries, and this change is not written to
      ' disk.
      Call Compact()
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Shared Sub MeError()

    MsgBox("clsPrintList - Init function not called")

  End Sub


  Private Sub MeIncrementNPrintList()

    Try
      ' Grows by 50 slots at a time. Slot 0 is never used, so MaxNPrintList is also the last
      ' usable index. The new slot may still hold an old entry's values, so callers set all three
      ' fields.
      If NPrintList >= MaxNPrintList Then
        MaxNPrintList = MaxNPrintList + 50
        ReDim Preserve PrintList(0 To MaxNPrintList)
      End If
      NPrintList = NPrintList + 1
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Same parsing and checks as AddFromTextBuffer, but each line goes to RemoveFromStr and messages
  ''' use the "Error on line" form.
  ''' </summary>
  Sub RemoveFromTextBuffer(ByVal PassedTextBuffer As String, ByVal PassedListProseName As String, ByVal MsgTitle As String, ByVal Mmb2Value As MyMsgBox2X.MMB2, ByRef SuccessFlag As Boolean)

    Dim BufferRem As String
    Dim InvalidChars As String
    Dim NewLineStartPoint As Integer
    Dim Ch As String
    Dim DbName As String
    Dim J As Integer
    Dim K As Integer
    Dim LineNum As Integer
    Dim DigitFoundFlag As Boolean
    Dim OrigLineStr As String
    Dim ProseStr As String
    Dim ValidatedFlag As Boolean

    SuccessFlag = False
    BufferRem = PassedTextBuffer
    DbName = "UNKNOWN_DATABASE"
    LineNum = 0
    Try
      While BufferRem.Length > 0
        LineNum = LineNum + 1
        NewLineStartPoint = InStr(BufferRem, vbNewLine)
        If NewLineStartPoint <= 0 Then
          OrigLineStr = BufferRem
          BufferRem = ""
        Else
          If NewLineStartPoint = 1 Then
            OrigLineStr = ""
          Else
            OrigLineStr = BufferRem.Substring(0, NewLineStartPoint - 1)
          End If
          If BufferRem.Length <= NewLineStartPoint + 1 Then
            BufferRem = ""
          Else
            BufferRem = BufferRem.Substring(NewLineStartPoint + 1)
          End If
        End If
        OrigLineStr = OrigLineStr.TrimEnd.ToUpper
        If OrigLineStr.Length > 0 Then
          If Asc(OrigLineStr) > 32 Then
            DbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(OrigLineStr)
          Else
            OrigLineStr = OrigLineStr.TrimStart
            InvalidChars = ""
            DigitFoundFlag = False
            For K = 0 To OrigLineStr.Length - 1
              Ch = OrigLineStr.Chars(K)
              If Ch = " " Then
              ElseIf Ch = "," Then
              ElseIf Ch >= "0" AndAlso Ch <= "9" Then
                DigitFoundFlag = True
              ElseIf Ch = "-" Then
              Else
                If InStr(InvalidChars, Ch) <= 0 Then InvalidChars = InvalidChars & Ch & " "
              End If
            Next K
            If InvalidChars.Length > 0 Then
              MousePointerX.MousePopOld()
              ProseStr = "Error on line " & LineNum & " -- Invalid character(s): " & InvalidChars
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 0, 0, 0, "", "", "")
              Exit Sub
            End If
            If Not DigitFoundFlag Then
              MousePointerX.MousePopOld()
              ProseStr = "Error on line " & LineNum & " -- No numeric digits found"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 0, 0, 0, "", "", "")
              Exit Sub
            End If
            Dim TempText As String
            J = -1
            TempText = OrigLineStr
            While TempText.Length <> J
              J = TempText.Length
              TempText = TempText.Replace(", ", ",")
              TempText = TempText.Replace(" ,", ",")
              TempText = TempText.Replace("- ", "-")
              TempText = TempText.Replace(" -", "-")
              TempText = TempText.Replace(",,", ",")
            End While
            If TempText.Contains(" ") Then
              MousePointerX.MousePopOld()
              ProseStr = "Error on line " & LineNum & " -- Line contains embedded spaces"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 0, 0, 0, "", "", "")
              Exit Sub
            End If
            If TempText.Substring(0, 1) = "," Then TempText = TempText.Substring(1)
            If TempText.Substring(TempText.Length - 1) = "," Then TempText = TempText.Substring(0, TempText.Length - 1)

            TempText = DbName & vbNewLine & Space(3) & TempText
            Call RemoveFromStr(TempText, ValidatedFlag, PassedListProseName, 0)
            If Not ValidatedFlag Then
              MousePointerX.MousePopOld()
              ProseStr = "Error on line " & LineNum & " -- Invalid data"
              Call MyMsgBox2X.MyMsgBox2NoReturn(ProseStr, MsgBoxStyle.Exclamation, MsgTitle, Mmb2Value, 0, 0, 0, "", "", "")
              Exit Sub
            End If
          End If
        End If
      End While
      SuccessFlag = True
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub

  ''' <summary>
  ''' Same two passes as AddFromStr, removing ranges instead. There is no bit 16, so errors are
  ''' always shown.
  ''' </summary>
  Sub RemoveFromStr(ByVal PassedStr As String, ByRef ValidatedFlag As Boolean, ByVal PassedListProseName As String, ByVal OptionMask As Short)

    'OPTION MASK                                (0 is the default)
    '   1      -   Ask whether to ignore errors vs. report them
    '   8      -   Clear the list first

    Dim ChainStartPoint As Integer
    Dim DbName As String
    Dim J As Boolean
    Dim LastJ As Boolean
    Dim CrLfPos As Integer
    Dim TempStr As String
    Dim TempStr2 As String
    Dim K As Integer
    Dim StartingIndex, EndingIndex As Integer
    Dim ListPhrase As String
    Dim MsgTitle As String
    Dim Msg As String
    Dim QuestionStr As String
    Dim MyMsgboxResponse As MYMSGBOXX.MyMsgboxResponseEnum
    Dim ValidatedAlreadyUpdatedList As Boolean
    Dim ActualStr As String
    Dim TempStrArr() As String
    Dim StartingIndexRangeFlag As Short
    Dim TokensValidFlag As Boolean
    Dim ModifiedFlag As Boolean

    Try
      If (OptionMask And 8) <> 0 Then Call Clear()
      If PassedListProseName.Length > 0 Then
        ListPhrase = PassedListProseName
      Else
        ListPhrase = "print list"
      End If
      MsgTitle = ListPhrase & " -- Validate"
      ValidatedAlreadyUpdatedList = False

      J = True
      While J
        J = False
        ValidatedFlag = True
        Msg = String.Empty
        DbName = String.Empty
        ActualStr = PassedStr.ToUpper
        ChainStartPoint = 1
        LastJ = True
        While LastJ
          TempStr = ""
          CrLfPos = InStr(ChainStartPoint, ActualStr, vbNewLine)
          If CrLfPos <= 0 Then
            LastJ = False
            If ChainStartPoint <= ActualStr.Length Then TempStr = ActualStr.Substring(ChainStartPoint - 1, ActualStr.Length - ChainStartPoint + 1)
          Else
            If CrLfPos = 1 Then
              ChainStartPoint = CrLfPos + 2
            Else
              CrLfPos = CrLfPos + 1
              TempStr = ActualStr.Substring(ChainStartPoint - 1, CrLfPos - ChainStartPoint + 1 - 2)
              ChainStartPoint = CrLfPos + 1
              If ChainStartPoint > ActualStr.Length Then
                LastJ = False
              End If
            End If
          End If
          If TempStr.Length > 0 Then
            Select Case FIRSTCHRX.FirstTextChar(TempStr)
              Case 1  'New database
                DbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(TempStr)
              Case Is > 1 'Data follows dbname
                If DbName.Length <= 0 Then
                  NorleniaMisc.ErrorStrAppend(Msg, "Indices without database: ", TempStr.TrimStart, "")
                Else
                  'First see if any of the tokens are not valid and record invalid input if not
                  TempStrArr = FindTok3X.FindTok3(TempStr, ", ", 65)
                  TokensValidFlag = True
                  TempStr2 = ""
                  For K = 1 To TempStrArr.Length - 1
                    DecodeRangeToken4X.DecodeRangeToken4(TempStrArr(K), 0, Integer.MaxValue, StartingIndex, EndingIndex, StartingIndexRangeFlag)
                    If StartingIndexRangeFlag <> 0 Then
                      TokensValidFlag = False
                      If TempStr2.Length <= 0 Then
                        TempStr2 = TempStrArr(K)
                      Else
                        TempStr2 = TempStr2 & "  " & TempStrArr(K)
                      End If
                    ElseIf ValidatedAlreadyUpdatedList Then
                      ' Bit 1 leaves emptied entries in place and skips the sort and the save for
                      ' each removal.
                      Call RemoveRange(DbName, StartingIndex, EndingIndex, ModifiedFlag, 1)
                    End If
                  Next K
                  If Not TokensValidFlag Then
                    NorleniaMisc.ErrorStrAppend(Msg, DbName & " - invalid token(s):", TempStr2, "")
                  End If
                End If
            End Select
          End If

        End While

        If Not ValidatedAlreadyUpdatedList Then
          If Msg.Length > 0 Then
            If (OptionMask And 1) <> 0 Then
              QuestionStr = "Ignore the above error(s)?"
              Call MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, MsgTitle, "Errors in " & ListPhrase, Msg, QuestionStr, MyMsgboxResponse, 384, 0, 0)
              If MyMsgboxResponse <> MYMSGBOXX.MyMsgboxResponseEnum.YES Then
                ValidatedFlag = False
              End If
            Else
              ValidatedFlag = False
              Call MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, MsgTitle, "Errors in " & ListPhrase, Msg, "", MyMsgboxResponse, 64, 0, 0)
            End If
          End If
        End If

        If ValidatedFlag Then
          If Not ValidatedAlreadyUpdatedList Then
            ValidatedAlreadyUpdatedList = True
            J = True
          End If
        End If
      End While
      If ValidatedAlreadyUpdatedList Then Call AfterMultipleChanges()

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

End Class
