''' <summary>
''' The databases the program opens but no code of it creates (their files came with the program):
''' their tables in Jet DDL, read from the code that reads them. When such a file is absent, it is
''' made in its plainest working form, empty, so the jobs that open it work from a first start.
''' userinfo.mdb belongs to the licence server and is never made here.
''' </summary>
Module DatabaseSchemaX

    Private ReadOnly Schemas As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"RoundCue.mdb", New String() {
            "CREATE TABLE RoundsTable (RoundsId COUNTER PRIMARY KEY, Title TEXT(255), Type TEXT(255), Full SHORT, Phase LONG, Choreo TEXT(255), LenCueSheet LONG)"}}
    }

    Public Function DatabaseSchemaKnown(ByVal Pathname As String) As Boolean
        Return Schemas.ContainsKey(IO.Path.GetFileName(Pathname.Replace("\", "/")))
    End Function

    ''' <summary>Makes the database from its schema when the file is absent and its schema is known.</summary>
    Public Sub DatabaseSchemaCreateIfMissing(ByVal Pathname As String)
        Try
            If NorleniaMisc.ExistFile(Pathname) OrElse Not DatabaseSchemaKnown(Pathname) Then Exit Sub
            Dim FailedFlag As Boolean
            Dim dbs As DAO.Database = DatabaseRout2X.MdbDatabaseCreate(Pathname, FailedFlag, "Create Database")
            If FailedFlag Then Exit Sub
            For Each Sql As String In Schemas(IO.Path.GetFileName(Pathname.Replace("\", "/")))
                DatabaseRout2X.SqlExecute(dbs, Sql, 0)
            Next
            DatabaseRout2X.MdbDatabaseClose(dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "Database = " & Pathname)
        End Try
    End Sub

    ''' <summary>Makes every absent database of a known schema in the folder (the program's data folder).</summary>
    Public Sub DatabaseSchemaCreateMissing(ByVal MdbFolder As String)
        For Each Filename As String In Schemas.Keys
            DatabaseSchemaCreateIfMissing(FileRoutX.FolderAndFilename(MdbFolder, Filename))
        Next
    End Sub

End Module
