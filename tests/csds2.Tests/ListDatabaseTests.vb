Imports csds2

' The list database (clsListDatabase over List.mdb) and the abbreviation database
' (clsAbbreviationDatabase over ABBREV1.DB), on a new data folder: calls added as the list database
' editor adds them, a list made, read back and deleted, abbreviations written as the abbreviation
' editor writes them and expanded.
Public Class ListDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' The folder name carries a new GUID, and xUnit builds a new instance for each test, so no two
    ''' tests share a data folder.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "listtest-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The folders are pointed at the new folder before DatabaseOpen, so the list database is
    ''' opened there. The first test shows that opening on an empty folder gives the levels and no
    ''' calls.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.MdbFolder = Folder
        CSDS1.AbbrevFolder = Folder
        Csds2X.ListDatabase = New clsListDatabase
        Csds2X.ListDatabase.DatabaseOpen(0)
    End Sub

    ''' <summary>
    ''' The database is closed first, then the folder is deleted recursively along with List.mdb and
    ''' ABBREV1.DB.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Csds2X.ListDatabase.DatabaseClose()
        IO.Directory.Delete(Folder, True)
    End Sub

    ' Adds calls through the editing chain, as frmListDatabaseEdit does, and saves them.
    Private Sub AddCalls(ByVal ParamArray Calls()() As String)
        ' The editing chain must be set up for LIST before pointers are taken. UpdateFromEdit
        ' writes the inserted records to the database, and only after that is the chain's space
        ' freed.
        MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
        For Each C As String() In Calls
            Dim P As Integer = MASTERX.MasterGetNewPointer()
            Dim R As New DatabaseCsdsX.ListDbRecord
            R.Handle = CShort(C(0))
            R.Text = C(1)
            ' Levels are stored left-justified, so "PL" becomes "PL  ", the form later tests
            ' compare against.
            R.LevelStr = LEVROUTX.LevelLeftJustify(C(2))
            R.CallType = C(3)
            R.FlagMask = CShort(C(4))
            R.NDancer = 8
            MASTERX.EditListDbMasterRec(P) = R
            MASTERX.MasterInsert(P)
        Next
        Csds2X.ListDatabase.UpdateFromEdit()
        MASTERX.MasterDeallocateSpace()
    End Sub

    <Fact> Public Sub ANewListDatabaseHasTheLevelsAndNoCalls()
        Assert.Equal(24, LEVROUTX.LevelsMaxLevelIndex())
        Assert.Equal("MS  ", LEVROUTX.LevelIndToLevelStr(1, 0))
        Assert.Equal(0, Csds2X.ListDatabase.NRec)
        ' A new database has no user call, so the last handle is one below the minimum user
        ' handle.
        Assert.Equal(DatabaseCsdsX.LIST_DATABASE_MIN_USER_HANDLE - 1S, Csds2X.ListDatabase.LastUserHandle)
        Assert.False(Csds2X.ListDatabase.ListAtLeastOneExists())
    End Sub

    <Fact> Public Sub CallsAreFoundByHandleInNameOrderAfterReopening()
        AddCalls({"20001", "Swing Thru", "PL", "N", "0"}, {"20002", "Circulate", "MS", "N", "1024"}, {"20003", "Centers", "MS", "I", "0"})
        ' Closing and reopening proves the calls reached the file and are not only held in memory.
        Csds2X.ListDatabase.DatabaseClose()
        Csds2X.ListDatabase.DatabaseOpen(0)
        Assert.Equal(3, Csds2X.ListDatabase.NRec)
        ' Records are one-based and in name order, so Centers comes before Circulate and Swing
        ' Thru.
        Assert.Equal("Centers", DatabaseCsdsX.MasterListData(1).Text)
        Assert.Equal("Swing Thru", Csds2X.ListDatabase.HandleToCallName(20001))
        Assert.Equal("I", Csds2X.ListDatabase.HandleToCallType(20003))
        Assert.Equal(LEVROUTX.LevelIndexFromLevelStr("PL"), Csds2X.ListDatabase.HandleToLevelIndex(20001))
        Assert.Equal(20003S, Csds2X.ListDatabase.LastUserHandle)
        ' The two lists (element 0 unused, count 2) differ only in 20002, the one call added with
        ' FlagMask 1024.
        Assert.True(Csds2X.ListDatabase.HandleListIsAsymmetric(New Short() {0, 20001, 20002}, 2))
        Assert.False(Csds2X.ListDatabase.HandleListIsAsymmetric(New Short() {0, 20001, 20003}, 2))
    End Sub

    <Fact> Public Sub AnUnknownHandleHasNoCall()
        ' An unknown handle gives index -1, CT_UNKNOWN as its type and an empty name.
        Assert.Equal(-1, Csds2X.ListDatabase.HandleToListDbRecIndex(77))
        Assert.False(Csds2X.ListDatabase.HandleIsValid(-5))
        Assert.Equal(DatabaseCsdsX.CT_UNKNOWN, Csds2X.ListDatabase.HandleToCallType(77))
        Assert.Equal("", Csds2X.ListDatabase.HandleToCallName(40000))
    End Sub

    <Fact> Public Sub AListIsMadeReadBackAndDeleted()
        AddCalls({"20001", "Swing Thru", "PL", "N", "0"}, {"20002", "Circulate", "MS", "N", "0"})
        Dim Ldf As New LDFROUTX.LdfFirstRecord
        LDFROUTX.LdfFirstRecInit(Ldf, "Plus", "my plus")
        Csds2X.ListDatabase.LdfFirstRecordWrite(Ldf)
        ' Writing the first record gives the list its LdfId.
        Assert.True(Ldf.LdfId > 0)
        ' The status array runs from 0 to the highest level index, and only PL is marked primary.
        Dim Status(LEVROUTX.LevelsMaxLevelIndex()) As Short
        Status(LEVROUTX.LevelIndexFromLevelStr("PL")) = LDFROUTX.LDFSTATUS_PRIMARY
        Csds2X.ListDatabase.LdfLevelStatusPut(Ldf.LdfId, Status)
        Dim UseCount() As Short = Csds2X.ListDatabase.UseCountArrayGet("Plus")
        ' The use counts are indexed by handle, so the length is the highest handle plus one:
        ' 20002 + 1 = 20003.
        Assert.Equal(20003, UseCount.Length)
        ' Index 5 is not a call and reads -1. A call starts at the threshold, and 3, below it, is
        ' how the manager test reads a call as in the list.
        Assert.Equal(-1S, UseCount(5))
        Assert.Equal(DatabaseCsdsX.USE_COUNT_THRESHOLD, UseCount(20001))
        UseCount(20001) = 3
        Csds2X.ListDatabase.UseCountArrayPut("Plus", UseCount)

        ' The list is found by "PLUS" though it was written as "Plus", so names match regardless
        ' of case.
        Assert.True(Csds2X.ListDatabase.ListExists("PLUS"))
        Assert.Equal(3S, Csds2X.ListDatabase.UseCountArrayGet("Plus")(20001))
        Assert.Equal("Plus -- my plus", Csds2X.ListDatabase.ListNameAndDescription("Plus"))
        Dim Data As LDFROUTX.LdfDataRecord = LDFROUTX.LdfGetDataRecord("Plus")
        Assert.Equal(1, Data.NPrimaryLevel)
        Assert.Equal("PL  ", Data.PrimaryLevelArray(1))
        Dim WasNew As Boolean
        Dim Read As LDFROUTX.LdfFirstRecord = Csds2X.ListDatabase.LdfFirstRecordRead("Plus", WasNew)
        Assert.False(WasNew)
        ' 20001 is at PL, a primary level, and is enabled. 20002 is at MS, which has no primary
        ' status, and is disabled.
        Assert.False(LDFROUTX.LdfEntryIsDisabled(Csds2X.ListDatabase.HandleToListDbRecIndex(20001), Read, Data, Csds2X.ListDatabase.LdfLevelStatusGet(Read.LdfId)))
        Assert.True(LDFROUTX.LdfEntryIsDisabled(Csds2X.ListDatabase.HandleToListDbRecIndex(20002), Read, Data, Csds2X.ListDatabase.LdfLevelStatusGet(Read.LdfId)))

        Csds2X.ListDatabase.ListDelete("Plus")
        Assert.False(Csds2X.ListDatabase.ListExists("Plus"))
        ' After the delete, reading the first record reports it as new.
        Csds2X.ListDatabase.LdfFirstRecordRead("Plus", WasNew)
        Assert.True(WasNew)
    End Sub

    <Fact> Public Sub AbbreviationsAreWrittenReadAndExpanded()
        Dim Abbrev As New clsAbbreviationDatabase
        ' Opening creates ABBREV1.DB when it is missing.
        Abbrev.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
        Dim Pathname As String = IO.Path.Combine(Folder, "ABBREV1.DB")
        Assert.True(IO.File.Exists(Pathname))
        Assert.Equal(0, Abbrev.NRec)
        ' Three 96-byte records as the editor writes them: the text (90 bytes), UserId, LenAStr, LenPart1.
        Dim Bytes As New List(Of Byte)
        For Each P As String() In {New String() {"CI", "centers in"}, New String() {"CI", "circulate"}, New String() {"ST", "swing thru"}}
            Dim AStr As String = P(0) & vbTab & P(1)
            ' ISO-8859-1 gives one byte per character, so padding to ABBREVIATION_MAXLEN_ASTR
            ' fills exactly the text field. The lengths follow: "CI" & tab & "centers in" has
            ' LenAStr 13 and LenPart1 2.
            Bytes.AddRange(Text.Encoding.GetEncoding("iso-8859-1").GetBytes(AStr.PadRight(DatabaseCsdsX.ABBREVIATION_MAXLEN_ASTR)))
            Bytes.AddRange(BitConverter.GetBytes(0S))
            Bytes.AddRange(BitConverter.GetBytes(CShort(AStr.Length)))
            Bytes.AddRange(BitConverter.GetBytes(CShort(P(0).Length)))
        Next
        IO.File.WriteAllBytes(Pathname, Bytes.ToArray())

        ' The database is reopened to read the records written to the file directly.
        Abbrev.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
        Assert.Equal(3, Abbrev.NRec)
        Dim S As String = "heads st, ci"
        ' The lowercase "st" still matched ST.
        Abbrev.AbbreviationsExpandInsideString(S, 0, 0)
        Assert.Equal("heads swing thru, ci", S) ' CI has two expansions: left as it is
        ' Index 1 is the CI record for "centers in", as the later expansion to "circulate" shows.
        ' Reopening reloads the remaining two records.
        Abbrev.RemoveRecByIndex(1)
        Abbrev.DatabaseOpen(CS.OpenFlagEnum.NORMAL)
        S = "ci"
        Abbrev.AbbreviationsExpandInsideString(S, 0, 0)
        Assert.Equal("circulate", S)
    End Sub

    ' A call's level is changed, and the levels edited; a list keeps its levels by code.
    <Fact> Public Sub LevelsOfCallsAreChangedAndTheLevelsEdited()
        AddCalls({"20001", "Swing Thru", "PL", "N", "0"}, {"20002", "Circulate", "MS", "N", "0"})
        ' The level given in lowercase is stored in capitals and left-justified.
        Csds2X.ListDatabase.HandleLevelStrPut(20002, "a1")
        Assert.Equal("A1  ", Csds2X.ListDatabase.HandleToListDbRecord(20002).LevelStr)
        Dim Ldf As New LDFROUTX.LdfFirstRecord
        LDFROUTX.LdfFirstRecInit(Ldf, "Plus", "")
        Csds2X.ListDatabase.LdfFirstRecordWrite(Ldf)
        Dim Status(LEVROUTX.LevelsMaxLevelIndex()) As Short
        Status(LEVROUTX.LevelIndexFromLevelStr("PL")) = LDFROUTX.LDFSTATUS_PRIMARY
        Csds2X.ListDatabase.LdfLevelStatusPut(Ldf.LdfId, Status)

        Dim ErrorStr As String = ""
        LEVROUTX.LevelsFromText("PL" & vbLf & "C5", ErrorStr)
        Assert.Contains("'A1'", ErrorStr) ' Circulate's level can't be left out
        ' The duplicate check ignores case: "pl" repeats "PL".
        LEVROUTX.LevelsFromText("PL" & vbLf & "A1" & vbLf & "pl", ErrorStr)
        Assert.Contains("twice", ErrorStr)
        ' "PLUSX" has five letters and is rejected as longer than allowed.
        LEVROUTX.LevelsFromText("PLUSX" & vbLf & "A1", ErrorStr)
        Assert.Contains("longer", ErrorStr)
        ' Blank lines are skipped, spaces trimmed and lowercase accepted, giving A1, PL, C5 in
        ' that order.
        Dim Levels As List(Of String) = LEVROUTX.LevelsFromText("a1" & vbCrLf & vbCrLf & " PL " & vbCrLf & "C5", ErrorStr)
        Assert.Equal("", ErrorStr)
        Csds2X.ListDatabase.LevelsPut(Levels)
        Csds2X.ListDatabase.DatabaseClose()
        Csds2X.ListDatabase.DatabaseOpen(0)
        Assert.Equal(3, LEVROUTX.LevelsMaxLevelIndex())
        Assert.Equal("C5  ", LEVROUTX.LevelIndToLevelStr(3, 0))
        ' Swing Thru's level PL is now at index 2, its place in the new order.
        Assert.Equal(2, Csds2X.ListDatabase.HandleToLevelIndex(20001))
        Assert.Equal("A1  ", Csds2X.ListDatabase.HandleToListDbRecord(20002).LevelStr)
        ' The statuses follow the level codes, not the old positions: PL stays primary at its new
        ' index 2, while A1 (1) and C5 (3) are not in the list.
        Assert.Equal(New Short() {0, LDFROUTX.LDFSTATUS_NOT_IN_LIST, LDFROUTX.LDFSTATUS_PRIMARY, LDFROUTX.LDFSTATUS_NOT_IN_LIST}, Csds2X.ListDatabase.LdfLevelStatusGet(Ldf.LdfId))
    End Sub
End Class
