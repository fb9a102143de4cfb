''' <summary>
''' The VersionTable of a database: one record with the structure version of the file, the program
''' that made it and what it is. Upgrades read the version and write the new one.
''' </summary>
Module DatabaseRoutVersionTable

    Public Const TABLE_VERSION As String = "VersionTable"
    Private Const VERSION_VERSION As String = "Version"
    Private Const VERSION_PROGRAM_NAME As String = "ProgramName"
    Private Const VERSION_DESCRIPTION As String = "Description"

    ''' <summary>Creates the table (if missing) and sets its one record.</summary>
    Public Sub MdbVersionTableCreate(ByRef dbs As DAO.Database, ByVal Version As Integer, ByVal ProgramName As String, ByVal Description As String)
        Try
            If Not DatabaseRout2X.TableExists(dbs, TABLE_VERSION) Then
                Dim Tc As New clsTableCreator
                Tc.TableOpen(dbs, TABLE_VERSION, False)
                Tc.AddField(VERSION_VERSION, TcDataType.Long, 0, -1)
                Tc.AddField(VERSION_PROGRAM_NAME, TcDataType.Text, 1, -1)
                Tc.AddField(VERSION_DESCRIPTION, TcDataType.Text, 1, -1)
                Tc.TableClose()
            End If
            MeVersionRecordWrite(dbs, Version, ProgramName, Description)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The version in the table, 0 when there is no table or record.</summary>
    Public Function MdbVersionTableGetVersion(ByRef dbs As DAO.Database) As Integer
        Try
            If Not DatabaseRout2X.TableExists(dbs, TABLE_VERSION) Then Return 0
            Dim ErrorFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_VERSION, ErrorFlag, 0)
            If ErrorFlag Then Return 0
            Dim Version As Integer = 0
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                Version = DatabaseRoutX.RsGet_Int32OrZero(rs, VERSION_VERSION)
            End If
            DatabaseRout2X.RecordsetClose(rs)
            Return Version
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    Public Sub MdbVersionTablePutVersion(ByRef dbs As DAO.Database, ByVal Version As Integer)
        MeVersionRecordWrite(dbs, Version, Nothing, Nothing)
    End Sub

    ''' <summary>Writes the one record (added when missing); Nothing leaves a text field as it is.</summary>
    Private Sub MeVersionRecordWrite(ByRef dbs As DAO.Database, ByVal Version As Integer, ByVal ProgramName As String, ByVal Description As String)
        Try
            Dim ErrorFlag As Boolean
            Dim rs As DAO.Recordset = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_VERSION, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                rs.Edit()
            Else
                rs.AddNew()
            End If
            DatabaseRoutX.RsUpdate_Int32(rs, VERSION_VERSION, Version)
            If ProgramName IsNot Nothing Then DatabaseRoutX.RsUpdate_Text(rs, VERSION_PROGRAM_NAME, ProgramName)
            If Description IsNot Nothing Then DatabaseRoutX.RsUpdate_Text(rs, VERSION_DESCRIPTION, Description)
            rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            DatabaseRout2X.RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
