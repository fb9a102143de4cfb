Imports csds2.DatabaseCsdsX

Partial Friend Class clsListDatabase

    '------------------------------------------------------- LEVELS (LEVROUTX.LevelsEdit, LevelsChangeCallLevels)
    ''' <summary>Sets the level of the call with the handle, in TableList and in MasterListData.</summary>
    Sub HandleLevelStrPut(ByVal Handle As Integer, ByVal LevelStr As String)
        Try
            If Not IsOpenFlag Then Exit Sub
            Dim I As Integer = HandleToListDbRecIndex(Handle)
            If I <= 0 Then Exit Sub
            LevelStr = LEVROUTX.LevelLeftJustify(If(LevelStr, "").ToUpper)
            MeQuery("PARAMETERS [pLevel] Text, [pHandle] Short; UPDATE " & TABLE_LIST & " SET " & LIST_LEVEL_STR & " = [pLevel] WHERE " & LIST_HANDLE & " = [pHandle]", _
                    LevelStr, CShort(Handle)).Execute()
            MasterListData(I).LevelStr = LevelStr
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the levels (TableLevel) by Levels, in order, and reads them again. The level
    ''' status of each list definition is stored by level index, so it is carried over by code.
    ''' </summary>
    Sub LevelsPut(ByVal Levels As List(Of String))
        Try
            If Not IsOpenFlag Then Exit Sub
            ' The statuses by code, read while the old indices still hold.
            Dim Ids As New List(Of Integer)
            Dim Errflag As Boolean
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT " & LDF_ID & " FROM " & TABLE_LDF, Errflag)
            If Errflag Then Exit Sub
            Do Until rs.EOF
                Ids.Add(RsGet_Int32OrZero(rs, LDF_ID))
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
            Dim OldStatus As New List(Of Dictionary(Of String, Short))
            For Each Id As Integer In Ids
                Dim D As New Dictionary(Of String, Short)
                Dim Status() As Short = LdfLevelStatusGet(Id)
                For I As Integer = 1 To Status.Length - 1
                    D(LEVROUTX.LevelIndToLevelStr(I, 0)) = Status(I)
                Next I
                OldStatus.Add(D)
            Next Id

            SqlExecute(dbs, "DELETE FROM " & TABLE_LEVEL, 0)
            rs = RecordsetOpenTable(dbs, TABLE_LEVEL, Errflag, 0)
            If Errflag Then Exit Sub
            For I As Integer = 0 To Levels.Count - 1
                rs.AddNew()
                RsUpdate_Int32(rs, LEVEL_INDEX, I + 1)
                RsUpdate_Text(rs, LEVEL_LEVEL_STR, LEVROUTX.LevelLeftJustify(Levels(I).ToUpper))
                rs.Update()
            Next I
            RecordsetClose(rs)
            MeReadLevels()

            For K As Integer = 0 To Ids.Count - 1
                Dim Status(LEVROUTX.LevelsMaxLevelIndex()) As Short
                For I As Integer = 1 To Status.Length - 1
                    OldStatus(K).TryGetValue(LEVROUTX.LevelIndToLevelStr(I, 0), Status(I))
                Next I
                LdfLevelStatusPut(Ids(K), Status)
            Next K
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
