''' <summary>
''' The getin/getout search: what to look for (SqdbSearchRec, kept in the registry), the records
''' found (FoundIndices4(1..NFoundIndices4)) and the filters of the generalized search.
''' </summary>
Module SQDBFINDX

    ''' <summary>
    ''' Who opened the getin/getout range display.
    ''' </summary>
    Public Enum EnumSqdbFindType As Integer
        ''' <summary>
        ''' Passed to frmSqdbRangeDisplay through its FromWhere property; SqdbFindRecords sets this
        ''' value.
        ''' </summary>
        FromSqdbFindRecords = 0
        FindGetin = 1
        FromSeqEditGraphics = 2
    End Enum

    ''' <summary>
    ''' SearchType 1 finds a perm (FindPerm4, whose sorted block is PermFindStart4..PermFindEnd4);
    ''' 2 is the generalized search, each SearchBy flag turning on one test.
    ''' </summary>
    Public Structure SqdbSearchRecord
        Dim SearchType As Integer
        Dim FindPerm4 As Integer
        Dim PermFindStart4 As Integer
        Dim PermFindEnd4 As Integer
        Dim SearchByRecordIndexFlag As Boolean
        Dim StartRecord4 As Integer
        Dim EndRecord4 As Integer
        Dim SearchByDeletedFlag As Boolean
        Dim DeletedFlag As Boolean
        Dim SearchByTextFlag As Boolean
        Dim Text As String
        Dim SearchByHandleFlag As Boolean
        Dim Handle As Short
        Dim SearchByLevelFlag As Boolean
        ''' <summary>
        ''' An inclusive range, compared with the level index that LEVROUTX.LevelIndexFromLevelStr
        ''' gives for the record's LevelStr.
        ''' </summary>
        Dim StartLevelIndex As Integer
        Dim EndLevelIndex As Integer
        Dim SearchByLastLevelFlag As Boolean
        Dim StartLastLevelIndex As Integer
        Dim EndLastLevelIndex As Integer
        Dim SearchByUseCountFlag As Boolean
        Dim StartUseCount As Integer
        Dim EndUseCount As Integer
        Dim SearchByQuickieFlag As Boolean
        ''' <summary>
        ''' An inclusive range tested against the record's ShortUseCount.
        ''' </summary>
        Dim StartQuickie As Integer
        Dim EndQuickie As Integer
        Dim SearchByUserIdFlag As Boolean
        Dim UserId As Short
        Dim SearchByProofFlag As Boolean
        Dim ProofFlag As Boolean
        Dim SearchByPrivateFlag As Boolean
        Dim PrivateFlag As Boolean
        Dim SearchByDateFlag As Boolean
        ''' <summary>
        ''' Both dates are compared by their date part only, and both ends are included.
        ''' </summary>
        Dim StartDate As Date
        Dim EndDate As Date
    End Structure

    ''' <summary>
    ''' Only SearchType, FindPerm4 and Text of this record go to and from the registry; the other
    ''' fields keep their values in memory only.
    ''' </summary>
    Public SqdbSearchRec As SqdbSearchRecord
    Public SqdbFindMaxLevelIndex As Integer
    Public SqdbFindSkipDeletedFlag As Boolean
    ''' <summary>
    ''' Entries are kept from index 1 up to NFoundIndices4; slot 0 is not used.
    ''' </summary>
    Public NFoundIndices4 As Integer
    Public FoundIndices4() As Integer

    Private Const REG_SQDB_SEARCH As String = "SqdbSearch"

    Public Sub SqdbFindInitFindByPerm(ByVal PermNumber4 As Integer)
        SqdbSearchRec.SearchType = 1
        SqdbSearchRec.FindPerm4 = PermNumber4
        ' Replaces the stored block with the first..last sorted records holding this perm, as
        ' SQDBRT2X.SqdbLocRange finds them.
        SQDBRT2X.SqdbLocRange(PermNumber4, SqdbSearchRec.PermFindStart4, SqdbSearchRec.PermFindEnd4)
    End Sub

    Public Sub SqdbFindRecordsFoundIndicesInit()
        NFoundIndices4 = 0
        ' Room for 100 entries at indices 1..100.
        ReDim FoundIndices4(100)
    End Sub

    Public Sub SqdbFindRecordsFoundIndicesAdd(ByVal RecIndex4 As Integer)
        ' Creates the array when none exists, so adding still works after SqdbFindRecordsEnd has
        ' cleared it.
        If FoundIndices4 Is Nothing Then SqdbFindRecordsFoundIndicesInit()
        NFoundIndices4 = NFoundIndices4 + 1
        ' When the array is full it doubles: the 101st entry finds only slots 0..100, so the array
        ' grows to 0..202 and keeps the earlier entries.
        If NFoundIndices4 > FoundIndices4.Length - 1 Then ReDim Preserve FoundIndices4(NFoundIndices4 * 2)
        FoundIndices4(NFoundIndices4) = RecIndex4
    End Sub

    Public Sub SqdbFindRecordsEnd()
        NFoundIndices4 = 0
        ' Frees the list; the next Add starts a fresh one.
        FoundIndices4 = Nothing
    End Sub

    ''' <summary>
    ''' Sets the perm search to the perm after (1) or before (-1) the current one in the sorted
    ''' database, leaving out deleted records as the perm search does; at either end the search stays.
    ''' </summary>
    Public Sub SqdbFindRecPlusMinus(ByVal Delta As Integer)
        ' Needs a perm search whose block was found; a start of 0 or less means there is no block
        ' to step from.
        If SqdbSearchRec.SearchType <> 1 Or SqdbSearchRec.PermFindStart4 <= 0 Then Exit Sub
        ' Starts just outside the current block; for a block 40..45, a Delta of 1 starts at 46 and
        ' a Delta of -1 at 39.
        Dim RecIndex4 As Integer = If(Delta > 0, SqdbSearchRec.PermFindEnd4, SqdbSearchRec.PermFindStart4) + Delta
        Do While RecIndex4 >= 1 And RecIndex4 <= SQDBRT2X.SqdbLastRecSorted4
            Dim SqdbRec As DatabaseCsdsX.SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex4)
            ' Skips records with no perm, records of the current perm and, when
            ' SqdbFindSkipDeletedFlag is set, deleted ones; the first other perm becomes the new
            ' search, with its whole block looked up again.
            If SqdbRec.Perm > 0 And SqdbRec.Perm <> SqdbSearchRec.FindPerm4 And Not (SqdbFindSkipDeletedFlag And SQDBRT2X.SqdbRecordIsDeleted(SqdbRec)) Then
                SqdbFindInitFindByPerm(SqdbRec.Perm)
                Exit Sub
            End If
            ' When the walk passes either end of the sorted part, SqdbSearchRec is left unchanged.
            RecIndex4 = RecIndex4 + Delta
        Loop
    End Sub

    ''' <summary>
    ''' Asks for what to find (frmSqdbFindRec: a perm, or the generalized search's tests), which
    ''' it stores in SqdbSearchRec. Response is Ok or Cancel.
    ''' </summary>
    Public Sub SqdbFindRecGetParam(ByRef Response As MsgBoxResult)
        Response = MsgBoxResult.Cancel
        Try
            Using Frm As New frmSqdbFindRec
                Frm.ShowDialog()
                ' Read from the form after it closes; if the form throws, Response stays Cancel.
                Response = Frm.ReturnValue
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Finds several getin/getout records and shows them: a database is chosen, the
    ''' search asked for, every match collected and shown in frmSqdbRangeDisplay.
    ''' </summary>
    Public Sub SqdbFindRecords(ByVal OwnerForm As Form)
        Try
            Dim ProcessAll, OpenError As Boolean
            Dim First, Last As Integer
            SQDBRT2X.SqdbDatabasePromptForThenOpen(256, 65, ProcessAll, First, Last, OpenError)
            ' When no database opens, nothing more runs, and there is no database to close.
            If OpenError Then Exit Sub
            ' Loads the saved search before the dialog so that the last type, perm and text are
            ' offered again.
            SqdbSearchRecRegistryRead()
            Dim Response As MsgBoxResult
            SqdbFindRecGetParam(Response)
            If Response = MsgBoxResult.Ok Then
                Dim IRec4 As Integer = 0
                Dim MatchFlag, AbortedFlag As Boolean
                ' Only NFoundIndices4 is checked after this call; an abort skips both the "no
                ' match" message and the display.
                SqdbDisplayRecordX.SqdbFindNextRec(OwnerForm, 6, "Search " & SQDBRT2X.SqdbDatabaseName & " Database", True, IRec4, MatchFlag, AbortedFlag)
                If Not AbortedFlag Then
                    If NFoundIndices4 <= 0 Then
                        MyMsgBox2X.MyMsgBox2NoReturn("No records match search criteria.", MsgBoxStyle.Information, "Find " & SQDBRT2X.SqdbDatabaseName & " records", MyMsgBox2X.MMB2.ME)
                    Else
                        Using Frm As New frmSqdbRangeDisplay
                            Frm.FromWhere = EnumSqdbFindType.FromSqdbFindRecords
                            Frm.ShowDialog(OwnerForm)
                        End Using
                    End If
                End If
            End If
            ' Clears the found list and closes the database after a search, a Cancel or an empty
            ' result; an exception skips both steps.
            SqdbFindRecordsEnd()
            SQDBRT2X.SqdbDatabaseClose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The generalized search's tests on one record; every test turned on must pass. A perm
    ''' search (SearchType 1) passes the records of its perm.
    ''' </summary>
    Public Function SqdbGenPassesFilter(ByRef Rec As DatabaseCsdsX.SquaredbRecord) As Boolean
        Dim I, L As Integer
        Dim Found As Boolean
        With SqdbSearchRec
            ' A perm search ignores every other test.
            If .SearchType = 1 Then Return Rec.Perm = .FindPerm4
            ' Compares the record's state with the wanted state; with DeletedFlag False, only
            ' records that are not deleted pass.
            If .SearchByDeletedFlag AndAlso SQDBRT2X.SqdbRecordIsDeleted(Rec) <> .DeletedFlag Then Return False
            ' Empty search text passes every record; otherwise the text must occur in AText, with
            ' case ignored, and a Nothing AText counts as "".
            If .SearchByTextFlag AndAlso Not String.IsNullOrEmpty(.Text) Then
                If If(Rec.AText, "").IndexOf(.Text, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            End If
            If .SearchByHandleFlag Then
                Found = False
                ' Every slot up to SQUAREDB_MAX_N_HANDL is scanned, and one equal slot is enough
                ' for the record to pass.
                For I = 1 To DatabaseCsdsX.SQUAREDB_MAX_N_HANDL
                    If Rec.Handl(I) = .Handle Then Found = True
                Next I
                If Not Found Then Return False
            End If
            If .SearchByLevelFlag Then
                L = LEVROUTX.LevelIndexFromLevelStr(Rec.LevelStr)
                If L < .StartLevelIndex OrElse L > .EndLevelIndex Then Return False
            End If
            If .SearchByLastLevelFlag Then
                L = LEVROUTX.LevelIndexFromLevelStr(Rec.LastLevelUsed)
                If L < .StartLastLevelIndex OrElse L > .EndLastLevelIndex Then Return False
            End If
            If .SearchByUseCountFlag AndAlso (Rec.UseCount < .StartUseCount OrElse Rec.UseCount > .EndUseCount) Then Return False
            If .SearchByQuickieFlag AndAlso (Rec.ShortUseCount < .StartQuickie OrElse Rec.ShortUseCount > .EndQuickie) Then Return False
            If .SearchByUserIdFlag AndAlso Rec.UserId <> .UserId Then Return False
            If .SearchByProofFlag AndAlso ((Rec.FlagMask And DatabaseCsdsX.SQDB_PROOFREAD_BIT) <> 0) <> .ProofFlag Then Return False
            If .SearchByPrivateFlag AndAlso ((Rec.FlagMask And DatabaseCsdsX.SQDB_PRIVATE_BIT) <> 0) <> .PrivateFlag Then Return False
            If .SearchByDateFlag Then
                ' A record that was never used, with YearUsed 0 or less, fails the date test.
                If Rec.YearUsed <= 0 Then Return False
                ' A zero month or day becomes 1, so a record with only its year set counts as used
                ' on the first of January of that year.
                Dim Used As Date = DateSerial(Rec.YearUsed, Math.Max(1, CInt(Rec.MonthUsed)), Math.Max(1, CInt(Rec.DayUsed)))
                If Used < .StartDate.Date OrElse Used > .EndDate.Date Then Return False
            End If
        End With
        Return True
    End Function

    Public Sub SqdbSearchRecRegistryRead()
        With SqdbSearchRec
            ' Any stored type other than 1 or 2 falls back to the perm search.
            .SearchType = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "Type", 1)
            If .SearchType <> 1 AndAlso .SearchType <> 2 Then .SearchType = 1
            ' Only the perm number is restored; PermFindStart4 and PermFindEnd4 keep whatever
            ' values they already had.
            .FindPerm4 = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "Perm", 0)
            .Text = RegistryX.RegistryReadString(REG_SQDB_SEARCH & "Text", "")
        End With
        SqdbFindMaxLevelIndex = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "MaxLevel", 0)
        SqdbFindSkipDeletedFlag = RegistryX.RegistryReadBoolean(REG_SQDB_SEARCH & "SkipDeleted", True)
    End Sub

    Public Sub SqdbSearchRecRegistryWrite()
        With SqdbSearchRec
            ' Only type, perm, text, maximum level and the skip-deleted choice are saved; the
            ' generalized search's other filters are not.
            RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "Type", .SearchType)
            RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "Perm", .FindPerm4)
            RegistryX.RegistryWriteString(REG_SQDB_SEARCH & "Text", If(.Text, ""))
        End With
        RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "MaxLevel", SqdbFindMaxLevelIndex)
        RegistryX.RegistryWriteBoolean(REG_SQDB_SEARCH & "SkipDeleted", SqdbFindSkipDeletedFlag)
    End Sub

End Module
