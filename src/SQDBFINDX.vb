''' <summary>
''' The getin/getout search: what to look for (SqdbSearchRec, kept in the registry), the records
''' found (FoundIndices4(1..NFoundIndices4)) and the filters of the generalized search.
''' </summary>
Module SQDBFINDX

    ''' <summary>
    ''' Who opened the getin/getout range display.
    ''' </summary>
    Public Enum EnumSqdbFindType As Integer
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
        Dim StartLevelIndex As Integer
        Dim EndLevelIndex As Integer
        Dim SearchByLastLevelFlag As Boolean
        Dim StartLastLevelIndex As Integer
        Dim EndLastLevelIndex As Integer
        Dim SearchByUseCountFlag As Boolean
        Dim StartUseCount As Integer
        Dim EndUseCount As Integer
        Dim SearchByQuickieFlag As Boolean
        Dim StartQuickie As Integer
        Dim EndQuickie As Integer
        Dim SearchByUserIdFlag As Boolean
        Dim UserId As Short
        Dim SearchByProofFlag As Boolean
        Dim ProofFlag As Boolean
        Dim SearchByPrivateFlag As Boolean
        Dim PrivateFlag As Boolean
    End Structure

    Public SqdbSearchRec As SqdbSearchRecord
    Public SqdbFindMaxLevelIndex As Integer
    Public SqdbFindSkipDeletedFlag As Boolean
    Public NFoundIndices4 As Integer
    Public FoundIndices4() As Integer
    Private FoundCurrent As Integer

    Private Const REG_SQDB_SEARCH As String = "SqdbSearch"

    Public Sub SqdbFindInitFindByPerm(ByVal PermNumber4 As Integer)
        SqdbSearchRec.SearchType = 1
        SqdbSearchRec.FindPerm4 = PermNumber4
        SQDBRT2X.SqdbLocRange(PermNumber4, SqdbSearchRec.PermFindStart4, SqdbSearchRec.PermFindEnd4)
    End Sub

    Public Sub SqdbFindRecordsFoundIndicesInit()
        NFoundIndices4 = 0
        FoundCurrent = 0
        ReDim FoundIndices4(100)
    End Sub

    Public Sub SqdbFindRecordsFoundIndicesAdd(ByVal RecIndex4 As Integer)
        If FoundIndices4 Is Nothing Then SqdbFindRecordsFoundIndicesInit()
        NFoundIndices4 = NFoundIndices4 + 1
        If NFoundIndices4 > FoundIndices4.Length - 1 Then ReDim Preserve FoundIndices4(NFoundIndices4 * 2)
        FoundIndices4(NFoundIndices4) = RecIndex4
    End Sub

    Public Sub SqdbFindRecordsEnd()
        NFoundIndices4 = 0
        FoundCurrent = 0
        FoundIndices4 = Nothing
    End Sub

    ''' <summary>
    ''' Steps the current found record forward (1) or back (-1), wrapping at the ends.
    ''' </summary>
    Public Sub SqdbFindRecPlusMinus(ByVal Delta As Integer)
        If NFoundIndices4 <= 0 Then Exit Sub
        FoundCurrent = FoundCurrent + Delta
        If FoundCurrent < 1 Then FoundCurrent = NFoundIndices4
        If FoundCurrent > NFoundIndices4 Then FoundCurrent = 1
    End Sub

    ''' <summary>
    ''' Record index of the current found record, 0 when none.
    ''' </summary>
    Public Sub SqdbFindRecGetParam(ByRef RecIndex4 As Integer)
        If NFoundIndices4 <= 0 Then RecIndex4 = 0 : Exit Sub
        If FoundCurrent < 1 OrElse FoundCurrent > NFoundIndices4 Then FoundCurrent = 1
        RecIndex4 = FoundIndices4(FoundCurrent)
    End Sub

    ''' <summary>
    ''' The generalized search's tests on one record; every test turned on must pass.
    ''' </summary>
    Public Function SqdbGenPassesFilter(ByRef Rec As DatabaseCsdsX.SquaredbRecord) As Boolean
        Dim I, L As Integer
        Dim Found As Boolean
        With SqdbSearchRec
            If .SearchByDeletedFlag AndAlso SQDBRT2X.SqdbRecordIsDeleted(Rec) <> .DeletedFlag Then Return False
            If .SearchByTextFlag AndAlso Not String.IsNullOrEmpty(.Text) Then
                If If(Rec.AText, "").IndexOf(.Text, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            End If
            If .SearchByHandleFlag Then
                Found = False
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
        End With
        Return True
    End Function

    Public Sub SqdbSearchRecRegistryRead()
        With SqdbSearchRec
            .SearchType = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "Type", 1)
            If .SearchType <> 1 AndAlso .SearchType <> 2 Then .SearchType = 1
            .FindPerm4 = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "Perm", 0)
            .Text = RegistryX.RegistryReadString(REG_SQDB_SEARCH & "Text", "")
        End With
        SqdbFindMaxLevelIndex = RegistryX.RegistryReadInt32(REG_SQDB_SEARCH & "MaxLevel", 0)
        SqdbFindSkipDeletedFlag = RegistryX.RegistryReadBoolean(REG_SQDB_SEARCH & "SkipDeleted", True)
    End Sub

    Public Sub SqdbSearchRecRegistryWrite()
        With SqdbSearchRec
            RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "Type", .SearchType)
            RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "Perm", .FindPerm4)
            RegistryX.RegistryWriteString(REG_SQDB_SEARCH & "Text", If(.Text, ""))
        End With
        RegistryX.RegistryWriteInt32(REG_SQDB_SEARCH & "MaxLevel", SqdbFindMaxLevelIndex)
        RegistryX.RegistryWriteBoolean(REG_SQDB_SEARCH & "SkipDeleted", SqdbFindSkipDeletedFlag)
    End Sub

End Module
