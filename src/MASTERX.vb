''' <summary>
''' The sorted chain of an editing session (abbreviation or list database): records live in
''' slots 1..MasterNList, MasterFptr(0) is the first slot in order and MasterFptr of the last is
''' 0; MasterBptr links back the same way. New slots come from MasterGetNewPointer and are put
''' in order by MasterInsert (by abbreviation text, or by call name).
''' </summary>
Module MASTERX

    Public Enum EnumMasterWhoInd As Integer
        ABBREV = 1
        LIST = 2
    End Enum

    Public Enum EnumHandleSepEtc As Short
        USER = DatabaseCsdsX.LIST_DATABASE_MIN_USER_HANDLE
    End Enum

    Public MasterFptr() As Integer
    Public MasterBptr() As Integer
    Public MasterNList As Integer
    Public MasterModifiedFlag As Boolean
    ''' <summary>
    ''' File number of the abbreviation edit file (opened by the caller).
    ''' </summary>
    Public MasterEditFile As Integer
    ''' <summary>
    ''' The list records being edited, by slot (the list editor fills them after MasterInit).
    ''' </summary>
    Public EditListDbMasterRec() As DatabaseCsdsX.ListDbRecord
    Private MasterWho As EnumMasterWhoInd

    ''' <summary>
    ''' Chains slots 1..NEntries in their present (sorted) order.
    ''' </summary>
    Public Sub MasterInit(ByVal NEntries As Integer, ByVal WhoInd As EnumMasterWhoInd)
        Dim I As Integer
        MasterWho = WhoInd
        MasterNList = NEntries
        MasterModifiedFlag = False
        ReDim MasterFptr(NEntries)
        ReDim MasterBptr(NEntries)
        If WhoInd = EnumMasterWhoInd.LIST Then ReDim EditListDbMasterRec(NEntries)
        For I = 0 To NEntries
            MasterFptr(I) = If(I < NEntries, I + 1, 0)
            MasterBptr(I) = If(I > 0, I - 1, NEntries)
        Next I
    End Sub

    Public Sub MasterDeallocateSpace()
        MasterFptr = Nothing
        MasterBptr = Nothing
        EditListDbMasterRec = Nothing
        MasterNList = 0
    End Sub

    ''' <summary>
    ''' A new, unchained slot at the end.
    ''' </summary>
    Public Function MasterGetNewPointer() As Integer
        MasterNList = MasterNList + 1
        ReDim Preserve MasterFptr(MasterNList)
        ReDim Preserve MasterBptr(MasterNList)
        If MasterWho = EnumMasterWhoInd.LIST Then ReDim Preserve EditListDbMasterRec(MasterNList)
        MasterFptr(MasterNList) = 0
        MasterBptr(MasterNList) = 0
        Return MasterNList
    End Function

    Private Function MasterKey(ByVal Ptr As Integer) As String
        If MasterWho = EnumMasterWhoInd.LIST Then Return If(EditListDbMasterRec(Ptr).Text, "").Trim.ToUpper
        Dim R As DatabaseCsdsX.AbbreviationRecord = Csds2X.AbbreviationDatabase.AbbreviationRecordRead(MasterEditFile, Ptr)
        Return If(R.AStr, "").Trim.ToUpper
    End Function

    ''' <summary>
    ''' Links slot Ptr into the chain before the first slot whose text sorts after its own.
    ''' </summary>
    Public Sub MasterInsert(ByVal Ptr As Integer)
        Dim Key As String = MasterKey(Ptr)
        Dim Prev As Integer = 0
        Dim Cur As Integer = MasterFptr(0)
        Do While Cur > 0
            If String.CompareOrdinal(MasterKey(Cur), Key) > 0 Then Exit Do
            Prev = Cur
            Cur = MasterFptr(Cur)
        Loop
        MasterFptr(Prev) = Ptr
        MasterBptr(Ptr) = Prev
        MasterFptr(Ptr) = Cur
        If Cur > 0 Then MasterBptr(Cur) = Ptr Else MasterBptr(0) = Ptr
        MasterModifiedFlag = True
    End Sub

    ''' <summary>
    ''' Unlinks slot Ptr; the slot itself stays allocated.
    ''' </summary>
    Public Sub MasterDelete(ByVal Ptr As Integer)
        Dim Prev As Integer = MasterBptr(Ptr)
        Dim NextP As Integer = MasterFptr(Ptr)
        MasterFptr(Prev) = NextP
        If NextP > 0 Then MasterBptr(NextP) = Prev Else MasterBptr(0) = Prev
        MasterFptr(Ptr) = 0
        MasterBptr(Ptr) = 0
        MasterModifiedFlag = True
    End Sub

End Module
