''' <summary>
''' All sequence databases with their properties in a grid. Properties edits the selected one;
''' View closes the form with DoSeqViewFlag set and the selected database's first sequence.
''' </summary>
Friend Class frmSeqDatabaseGrid
    ''' <summary>
    ''' Results for the caller to read after the form closes. DoSeqViewFlag is set only by View,
    ''' together with the database name and its first sequence index.
    ''' </summary>
    Public DoSeqViewFlag As Boolean
    Public SelectedSeqDatabase As String = String.Empty
    Public SelectedSeqIndex As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Reset on every load, so closing by any other path leaves it False.
        DoSeqViewFlag = False
        MeLoadData()
    End Sub

    Private Sub MeLoadData()
        Try
            ' The current name is taken before the grid is rebound, so the same database can be
            ' selected again afterwards.
            Dim Keep As String = MeSelectedName()
            Dim T As New DataTable
            For Each C As String In New String() {"Database", "Description", "Max Level", "Type", "Sequences", "Range", "Modified"}
                T.Columns.Add(C)
            Next
            With Csds2X.SeqDatabaseList
                For i As Integer = 1 To .NDatabase
                    Dim F As SeqFirstRecord = .SeqFirstRecFromIndex(i)
                    ' Range shows "start - end" only when the end is not below the start: 1 and
                    ' 250 give "1 - 250", and anything else gives "".
                    T.Rows.Add(.DatabaseNameFromIndex(i), .DescriptionFromIndex(i), If(F.MaxLevel, "").Trim, SeqRout3X.SeqFirstRecGetTypeStr(F), _
                        SeqRout3X.SeqFirstRecGetNSeq(F), If(F.EndSeqIndex >= F.StartSeqIndex, F.StartSeqIndex & " - " & F.EndSeqIndex, ""), _
                        Format(.TlmFromIndex(i), CSDS1.DateFormatGrid))
                Next
            End With
            GridView1.DataSource = T
            For Each R As DataGridViewRow In GridView1.Rows
                ' Names are compared without regard to case. On the first load there is no current
                ' row, so the default database is selected.
                If String.Compare(CStr(R.Cells(0).Value), Keep, True) = 0 Then R.Selected = True : GridView1.CurrentCell = R.Cells(0)
            Next
            ' Both buttons are disabled when the list has no databases.
            cmdProperties.Enabled = GridView1.Rows.Count > 0
            cmdView.Enabled = GridView1.Rows.Count > 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeSelectedName() As String
        ' With no current row, the default database name is returned.
        If GridView1.CurrentRow Is Nothing Then Return CSDS1.DefaultSeqDatabaseName
        Return CStr(GridView1.CurrentRow.Cells(0).Value)
    End Function

    Private Sub MeProperties()
        If GridView1.CurrentRow Is Nothing Then Exit Sub
        Dim Edited As Boolean
        SeqDbRoutX.SeqDatabasePropertiesOwner(Me, MeSelectedName, Edited)
        If Edited Then
            ' Only when the dialog reports an edit is that database's cached entry refreshed and
            ' the grid rebuilt.
            Csds2X.SeqDatabaseList.UpdateValuesForDatabase(MeSelectedName)
            MeLoadData()
        End If
    End Sub

    Private Sub cmdProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProperties.Click
        MeProperties()
    End Sub

    Private Sub GridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridView1.CellDoubleClick
        ' A row index of -1 is the header row, so double-clicking the header does nothing.
        If e.RowIndex >= 0 Then MeProperties()
    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdView.Click
        If GridView1.CurrentRow Is Nothing Then Exit Sub
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SelectedSeqDatabase = MeSelectedName()
        Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SelectedSeqDatabase, Ier)
        ' An empty database keeps the form open, and the flag stays False.
        If SeqRout3X.SeqFirstRecGetNSeq(F) <= 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Sequence database " & SelectedSeqDatabase & " is empty.")
            Exit Sub
        End If
        SelectedSeqIndex = F.StartSeqIndex
        DoSeqViewFlag = True
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
