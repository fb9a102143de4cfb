''' <summary>
''' Views the tables of a database (MdbViewerX): pick a table or run a SQL statement, and the
''' rows show in the grid; Export writes them as a tab-separated text file in OutputFolder.
''' </summary>
Friend Class frmMdbViewer

    '===================
    ' Public variables (set before showing the form)
    Public DatabasePathname As String = String.Empty
    Public OutputFolder As String = String.Empty
    Public RegDatabasePathname As String = String.Empty     'registry value of the last database
    Public RegHistoryList As String = String.Empty          'registry list of databases browsed
    Public SqlStr As String = String.Empty                  'run at start when not empty

    Private Const MAX_ROWS As Integer = 100000
    Private Dbs As DAO.Database
    Private LoadIpFlag As Boolean = False

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        MeOpenDatabase()
        If SqlStr.Length > 0 Then
            txtSql.Text = SqlStr
            MeShowSql(SqlStr)
        End If
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        If Dbs IsNot Nothing Then MdbDatabaseClose(Dbs)
    End Sub

    ''' <summary>
    ''' Opens DatabasePathname (read only) and lists its tables; the first is shown.
    ''' </summary>
    Private Sub MeOpenDatabase()
        Try
            If Dbs IsNot Nothing Then MdbDatabaseClose(Dbs)
            Grid1.DataSource = Nothing
            comboTable.Items.Clear()
            Dim FailedFlag As Boolean
            Dbs = MdbDatabaseOpenReadonly(DatabasePathname, FailedFlag)
            If FailedFlag Then Dbs = Nothing : Exit Sub
            Me.Text = "Database Viewer - " & DatabasePathname
            LoadIpFlag = True
            For Each Name As String In DatabaseGetTableList(Dbs)
                If Name.Length > 0 Then comboTable.Items.Add(Name)
            Next
            LoadIpFlag = False
            If comboTable.Items.Count > 0 Then comboTable.SelectedIndex = 0
        Catch ex As Exception
            LoadIpFlag = False
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the rows that SQL gives (at most MAX_ROWS).
    ''' </summary>
    Private Sub MeShowSql(ByVal Sql As String)
        If Dbs Is Nothing OrElse Sql.Trim.Length = 0 Then Exit Sub
        MousePointerX.MousePush(Me, True)
        Try
            Dim ErrorFlag As Boolean
            Dim Rs As DAO.Recordset = RecordsetOpenSql(Dbs, Sql, ErrorFlag)
            If ErrorFlag OrElse Rs Is Nothing Then Exit Try
            Dim Table As New DataTable
            For I As Integer = 0 To Rs.Fields.Count - 1
                Table.Columns.Add(Rs.Fields(I).Name, GetType(Object))
            Next I
            Do While Not Rs.EOF AndAlso Table.Rows.Count < MAX_ROWS
                Dim Values(Rs.Fields.Count - 1) As Object
                For I As Integer = 0 To Rs.Fields.Count - 1
                    Values(I) = Rs.Fields(I).Value
                Next I
                Table.Rows.Add(Values)
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            Grid1.DataSource = Table
            lblStatus.Text = PluralX.Plural(Table.Rows.Count, "record", 0)
        Catch ex As Exception
            ExceptionMessage(ex, "Sql = " & Sql)
        End Try
        MousePointerX.MousePop(Me)
    End Sub

    Private Sub comboTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboTable.SelectedIndexChanged
        If LoadIpFlag OrElse comboTable.SelectedIndex < 0 Then Exit Sub
        txtSql.Text = "SELECT * FROM [" & comboTable.Text & "]"
        MeShowSql(txtSql.Text)
    End Sub

    Private Sub cmdRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRun.Click
        MeShowSql(txtSql.Text)
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpen.Click
        Dim Pathname As String = DatabasePathname
        Dim SelectedFlag As Boolean
        BrowseForDatabase(Pathname, "Select Database", RegHistoryList, SelectedFlag)
        If Not SelectedFlag OrElse Not DatabaseCanBeOpened(Pathname) Then Exit Sub
        DatabasePathname = Pathname
        If RegDatabasePathname.Length > 0 Then RegistryWriteString(RegDatabasePathname, DatabasePathname)
        MeOpenDatabase()
    End Sub

    ''' <summary>
    ''' Writes the rows shown as tab-separated text (a header line of the field names first) to
    ''' OutputFolder, named after the table.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click
        Try
            Dim Table As DataTable = TryCast(Grid1.DataSource, DataTable)
            If Table Is Nothing Then Exit Sub
            Dim Name As String = RemoveCharX.RemoveIllegalFilenameCharacters(If(comboTable.Text.Length > 0, comboTable.Text, "Query"))
            Dim Pathname As String = FileRoutX.FolderAndFilename(OutputFolder, Name & ".txt")
            Dim SB As New System.Text.StringBuilder
            SB.AppendLine(String.Join(vbTab, Table.Columns.Cast(Of DataColumn).Select(Function(C) C.ColumnName)))
            For Each Row As DataRow In Table.Rows
                SB.AppendLine(String.Join(vbTab, Row.ItemArray.Select(Function(V) If(IsDBNull(V) OrElse V Is Nothing, "", V.ToString.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))))
            Next
            IO.File.WriteAllText(Pathname, SB.ToString)
            MyMsgBox2X.MyMsgBoxInfo("Exported to" & vbCrLf & Pathname)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
