''' <summary>
''' Finds text in sequence databases (all of them) or in one getin/getout database and, with
''' SubstitutionFlag, replaces it. Each record found is listed as "DB-index: text".
''' </summary>
Friend Class frmTextSearch
    ''' <summary>
    ''' The caller sets SearchDatabaseType and SubstitutionFlag before showing the form, and Me_Load
    ''' reads them.
    ''' </summary>
    Public SearchDatabaseType As CSDS1.DatabaseType = CSDS1.DatabaseType.Sequence
    Public SubstitutionFlag As Boolean
    ''' <summary>
    ''' FoundDb and FoundIndex run parallel to lstResults.Items: entry i of each belongs to list row
    ''' i, and MeView relies on this.
    ''' </summary>
    Private FoundDb As New List(Of String)
    Private FoundIndex As New List(Of Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim What As String = If(SearchDatabaseType = CSDS1.DatabaseType.GetinOut, "Getin/Getout Database", "Sequence Databases")
        Me.Text = If(SubstitutionFlag, "Replace Text - ", "Find Text - ") & What
        lblReplace.Visible = SubstitutionFlag
        txtReplace.Visible = SubstitutionFlag
        cmdFind.Text = If(SubstitutionFlag, "&Replace", "&Find")
        ' Viewing a hit is offered only for sequence databases.
        cmdView.Visible = (SearchDatabaseType = CSDS1.DatabaseType.Sequence)
    End Sub

    ''' <summary>
    ''' The text with every occurrence of FindStr replaced; Count returns how many.
    ''' </summary>
    Private Function MeReplace(ByVal Text As String, ByVal FindStr As String, ByVal NewStr As String, ByRef Count As Integer) As String
        ' Matches are replaced left to right without overlap, and the search resumes after each
        ' replaced match. Replacing "aa" in "aaa" gives one replacement and keeps the final "a".
        ' FindStr must be non-empty; cmdFind_Click ensures this.
        Dim Cmp As StringComparison = If(chkMatchCase.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim Sb As New System.Text.StringBuilder
        Dim Pos As Integer = 0
        Count = 0
        Do
            Dim p As Integer = Text.IndexOf(FindStr, Pos, Cmp)
            If p < 0 Then Exit Do
            Sb.Append(Text, Pos, p - Pos).Append(NewStr)
            Pos = p + FindStr.Length
            Count += 1
        Loop
        Sb.Append(Text.Substring(Pos))
        Return Sb.ToString
    End Function

    Private Function MeFirstLineWith(ByVal Text As String, ByVal FindStr As String) As String
        Dim Cmp As StringComparison = If(chkMatchCase.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        ' Carriage returns are removed and the text is split on line feeds. The first line
        ' containing FindStr is returned trimmed, and "" means no match.
        For Each L As String In Text.Replace(vbCr, "").Split(CChar(vbLf))
            If L.IndexOf(FindStr, Cmp) >= 0 Then Return L.Trim
        Next
        Return String.Empty
    End Function

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click
        Dim FindStr As String = txtFind.Text
        If FindStr.Length = 0 Then Exit Sub
        If SubstitutionFlag Then
            ' Replacing asks for confirmation first, with Cancel as the default button.
            Dim Msg As String = "Replace every  '" & FindStr & "'  with  '" & txtReplace.Text & "'  in the " & _
                If(SearchDatabaseType = CSDS1.DatabaseType.GetinOut, "getin/getout database", "sequence databases") & "?"
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text, _
                MyMsgBox2X.MMB2.FIND, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
        End If
        ' Results and the parallel lists are cleared before each search, so the status count
        ' covers only this run.
        lstResults.Items.Clear()
        FoundDb.Clear()
        FoundIndex.Clear()
        MousePointerX.MousePush(Me, True)
        ' The search errors are caught, so the pointer is always restored and the status is always
        ' updated.
        Try
            If SearchDatabaseType = CSDS1.DatabaseType.GetinOut Then MeSearchSqdb(FindStr) Else MeSearchSeq(FindStr)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        MousePointerX.MousePop(Me)
        lblStatus.Text = PluralX.Plural(FoundDb.Count, "record", 0) & If(SubstitutionFlag, " changed", " found")
    End Sub

    Private Sub MeAddFound(ByVal Db As String, ByVal Index As Integer, ByVal Line As String)
        ' All three collections are added to together, which keeps them aligned.
        FoundDb.Add(Db)
        FoundIndex.Add(Index)
        lstResults.Items.Add(Db & "-" & Index & ":  " & Line)
    End Sub

    Private Sub MeSearchSeq(ByVal FindStr As String)
        Dim Db As New clsSeqDatabase
        For i As Integer = 1 To Csds2X.SeqDatabaseList.NDatabase
            Dim DbName As String = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(i)
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' Databases are opened with 1 when replacing and 0 otherwise. A database that fails to
            ' open is skipped.
            Db.DatabaseOpen(DbName, If(SubstitutionFlag, 1, 0), Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Continue For
            Dim F As SeqFirstRecord = Db.FirstRecGet(4, Ier)
            lblStatus.Text = DbName
            ' Refresh paints the current database name while the loop keeps running.
            lblStatus.Refresh()
            For SeqIndex As Integer = F.StartSeqIndex To F.EndSeqIndex
                Dim R As SeqRecord = Db.DataRecGet(SeqIndex, Ier, 4)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse String.IsNullOrEmpty(R.Text) Then Continue For
                Dim Line As String = MeFirstLineWith(R.Text, FindStr)
                If Line.Length = 0 Then Continue For
                If SubstitutionFlag Then
                    Dim Count As Integer
                    SeqRecordRoutX.SeqRecordInsertText(R, MeReplace(R.Text, FindStr, txtReplace.Text, Count))
                    ' The text changed, so it has to be proofread again.
                    R.FlagMask = R.FlagMask And Not SEQ_PROOFREAD_BIT
                    ' The record is flagged for parsing again as well as proofreading, then
                    ' written back at the same index.
                    R.ParseFlag = False
                    Db.DataRecPut(R, SeqIndex, Ier)
                End If
                MeAddFound(DbName, SeqIndex, Line)
            Next
            Db.DatabaseClose()
        Next
    End Sub

    Private Sub MeSearchSqdb(ByVal FindStr As String)
        Dim ProcessAll As Boolean, StartIndex, EndIndex As Integer, OpenError As Boolean
        ' The database and a range of its records (all of them at first), as the other whole-database jobs ask.
        SQDBRT2X.SqdbDatabasePromptForThenOpen(1792, 0, ProcessAll, StartIndex, EndIndex, OpenError)
        If OpenError Then Exit Sub
        Try
            ' Processing all records, or a reversed range, covers the whole database from 1 to its
            ' record count.
            If ProcessAll OrElse EndIndex < StartIndex Then
                StartIndex = 1
                EndIndex = SQDBRT2X.SqdbDatabaseNRec4
            End If
            For i As Integer = StartIndex To EndIndex
                Dim R As SquaredbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(i)
                ' Deleted records and records without text are skipped.
                If SQDBRT2X.SqdbRecordIsDeleted(R) OrElse String.IsNullOrEmpty(R.AText) Then Continue For
                Dim Line As String = MeFirstLineWith(R.AText, FindStr)
                If Line.Length = 0 Then Continue For
                If SubstitutionFlag Then
                    Dim Count As Integer
                    R.AText = MeReplace(R.AText, FindStr, txtReplace.Text, Count)
                    SQDBRT2X.SqdbRecordWriteByRecIndex(i, R)
                End If
                MeAddFound(SQDBRT2X.SqdbDatabaseName, i, Line)
            Next
        Finally
            ' The database is closed even when the search throws. An open failure returns before
            ' the Try, so no close is attempted.
            SQDBRT2X.SqdbDatabaseClose()
        End Try
    End Sub

    Private Sub MeView()
        Dim i As Integer = lstResults.SelectedIndex
        ' Returns when nothing is selected or when the search was not over sequence databases.
        If i < 0 OrElse SearchDatabaseType <> CSDS1.DatabaseType.Sequence Then Exit Sub
        SeqViewX.SeqViewSequence(FoundDb(i), FoundIndex(i))
    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdView.Click
        MeView()
    End Sub

    Private Sub lstResults_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstResults.DoubleClick
        MeView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
