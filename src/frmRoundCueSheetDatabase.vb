''' <summary>
''' The round dance cue sheet window (RoundCue.mdb, RoundsTable): list of rounds, preview of the
''' selected cue sheet, adding, editing, finding, viewing and deleting cue sheets.
''' </summary>
Friend Class frmRoundCueSheetDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Registry key that keeps the last Find Text string between sessions.
    ''' </summary>
    Private Const REG_SEARCHSTR As String = "RoundCueSearchStr"
    ''' <summary>
    ''' Registry key that keeps the RoundsId selected at closing, so the same round is selected at
    ''' the next load.
    ''' </summary>
    Private Const REG_ROUNDS_ID As String = "RoundCueRoundsId"

    ''' <summary>
    ''' Nothing when the database could not be opened; the methods that read or write it check this
    ''' first.
    ''' </summary>
    Private Dbs As DAO.Database
    ''' <summary>
    ''' True while LoadData refills the list, so that each selection change during the refill does
    ''' not rebuild the preview; LoadData refreshes the preview once at the end instead.
    ''' </summary>
    Private LoadDataIpFlag As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim FailedFlag As Boolean
        Try
            SetPictureRout.FormSetIcon(Me, 38)
            lblUniqueId.Text = ""
            RoundCueDatabaseVerify()
            ' The database is verified before it is opened. The loaded flag is set before the
            ' first LoadData call.
            Dbs = MdbDatabaseOpen(RoundCueDatabasePathname(), FailedFlag)
            If FailedFlag Then Dbs = Nothing
            RoundCueDatabaseLoadedFlag = True
            ' With no saved value the key gives -1, which matches no row, so LoadData falls back
            ' to the first round.
            LoadData(RegistryReadInt32(REG_ROUNDS_ID, -1))
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' SelectedRoundsId is -1 when nothing is selected, so the next load then starts at the
        ' first round.
        RegistryWriteInt32(REG_ROUNDS_ID, SelectedRoundsId)
        FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The global form reference is cleared only after the database is closed.
        MdbDatabaseClose(Dbs)
        RoundCueDatabaseLoadedFlag = False
        FormRoundCueDatabase = Nothing
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                e.Handled = True
                Close()
            Case Keys.Delete
                ' Delete acts only while the list has focus, so the key still works normally in
                ' other controls.
                If ListView1.Focused Then
                    e.Handled = True
                    MeItemDelete()
                End If
            Case Keys.F
                If e.Control Then
                    e.Handled = True
                    MeFindText()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' RoundsId of the first selected row, taken from the Tag that LoadData sets; -1 when no row is
    ''' selected.
    ''' </summary>
    Friend ReadOnly Property SelectedRoundsId() As Integer
        Get
            If ListView1.SelectedItems.Count = 0 Then Return -1
            Return CInt(ListView1.SelectedItems(0).Tag)
        End Get
    End Property

    ''' <summary>
    ''' Builds an unnamed QueryDef whose Sql must refer to the Long parameter [pId]. The id is
    ''' passed as a parameter value instead of being joined into the SQL text.
    ''' </summary>
    Private Function MeQueryById(ByVal Sql As String, ByVal RoundsId As Integer) As DAO.QueryDef
        Dim Qd As DAO.QueryDef = Dbs.CreateQueryDef("", "PARAMETERS [pId] Long; " & Sql)
        Qd.Parameters("pId").Value = RoundsId
        Return Qd
    End Function

    ''' <summary>Fills the list from RoundsTable (by title) and selects SelectId when present.</summary>
    Friend Sub LoadData(ByVal SelectId As Integer)
        Dim ErrorFlag As Boolean
        Try
            LoadDataIpFlag = True
            ListView1.BeginUpdate()
            ListView1.Items.Clear()
            If Dbs IsNot Nothing Then
                ' When the query fails, ErrorFlag is set and the list stays empty.
                Dim rst As DAO.Recordset = RecordsetOpenSql(Dbs, "SELECT RoundsId, Title, Phase, Type, Choreo FROM " & TABLE_ROUNDS & " ORDER BY Title", ErrorFlag)
                If Not ErrorFlag Then
                    Do While Not rst.EOF
                        Dim Id As Integer = RsGet_Int32OrZero(rst, "RoundsId")
                        Dim Item As New ListViewItem(CStr(Id))
                        Item.Tag = Id
                        Item.SubItems.Add(RsGet_TextOrEmpty(rst, "Title").Trim)
                        Item.SubItems.Add(PhaseRatingRhythmX.PhaseToFancyStr(RsGet_Int32OrZero(rst, "Phase"), 0))
                        Item.SubItems.Add(RsGet_TextOrEmpty(rst, "Type").Trim)
                        Item.SubItems.Add(RsGet_TextOrEmpty(rst, "Choreo").Trim)
                        ListView1.Items.Add(Item)
                        ' Selecting inside the loop does not refresh the preview, because
                        ' LoadDataIpFlag is set.
                        If Id = SelectId Then Item.Selected = True
                        rst.MoveNext()
                    Loop
                    RecordsetClose(rst)
                End If
            End If
            ' When SelectId matched no row (for example -1), the first row is selected instead.
            If ListView1.SelectedItems.Count = 0 AndAlso ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            If ListView1.SelectedItems.Count > 0 Then ListView1.SelectedItems(0).EnsureVisible()
            Text = "Round Dance Cue Sheet Database  --  " & Plural(ListView1.Items.Count, "item", 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            ' EndUpdate and clearing the flag are in Finally, so the list is never left frozen or
            ' muted after an error.
            ListView1.EndUpdate()
            LoadDataIpFlag = False
        End Try
        ' Called after the flag is cleared, so the preview always matches the final selection.
        RefreshPreview()
    End Sub

    ''' <summary>The fields of one round as text: Title, Type, Phase, Full ("Yes" or ""), Choreo, CueSheet.</summary>
    Private Function MeReadRound(ByVal RoundsId As Integer) As String()
        ' Slots follow the field order of the loop below: 0 Title, 1 Type, 2 Phase, 3 Full, 4
        ' Choreo, 5 CueSheet. When no row has this id, every slot stays "".
        Dim Values() As String = {"", "", "", "", "", ""}
        Dim rst As DAO.Recordset = MeQueryById("SELECT * FROM " & TABLE_ROUNDS & " WHERE RoundsId = [pId]", RoundsId).OpenRecordset()
        If rst.RecordCount > 0 Then
            rst.MoveFirst()
            Dim I As Integer = 0
            For Each F As String In {"Title", "Type", "Phase", "Full", "Choreo", "CueSheet"}
                Select Case F
                    Case "Phase" : Values(I) = CStr(RsGet_Int32OrZero(rst, F))
                    ' The Yes/No field holds -1 for true, so only -1 gives "Yes".
                    Case "Full" : Values(I) = If(RsGet_Int32OrZero(rst, F) = -1, "Yes", "")
                    Case Else : Values(I) = RsGet_TextOrEmpty(rst, F)
                End Select
                I += 1
            Next F
        End If
        RecordsetClose(rst)
        Return Values
    End Function

    Friend Sub RefreshPreview()
        Try
            Dim Id As Integer = SelectedRoundsId
            lblUniqueId.Text = If(Id > 0, "RD: " & Id, "")
            rtfPreview.Clear()
            ' Ids of 0 or less mean no selection, and the preview stays cleared.
            If Id <= 0 OrElse Dbs Is Nothing Then Exit Sub
            Dim V() As String = MeReadRound(Id)
            Dim Body As String = V(5)
            ' For HTML, the existing line breaks become spaces first; then line-break, paragraph,
            ' div and row ends become line breaks before the entities are removed. For example,
            ' "<p>A</p><p>B</p>" becomes "<p>A", a break, "<p>B", a break.
            If Body.TrimStart.StartsWith("<") Then Body = HtmlEntitiesRemove(System.Text.RegularExpressions.Regex.Replace(Body.Replace(vbCrLf, " "), "<br\s*/?>|</p>|</div>|</tr>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            ' Any tags left are then stripped, so the example above ends as "A" and "B" on
            ' separate lines. Plain text that holds "</" is stripped too.
            If Body.TrimStart.StartsWith("<") OrElse Body.Contains("</") Then Body = System.Text.RegularExpressions.Regex.Replace(Body, "<[^>]*>", "")
            With rtfPreview
                .SelectionFont = New Font(.Font.FontFamily, 12, FontStyle.Bold)
                .AppendText(V(0).Trim & vbCrLf)
                .SelectionFont = New Font(.Font.FontFamily, 9, FontStyle.Regular)
                ' Joins phase, type, "Full" and choreographer with three spaces and drops the
                ' empty ones. With type "Waltz", Full not set and no choreographer, only the phase
                ' text and "Waltz" appear.
                .AppendText(String.Join("   ", (From S In {PhaseRatingRhythmX.PhaseToFancyStr(NetMisc.ValInt32(V(2)), 0), V(1), If(V(3).Length > 0, "Full", ""), V(4)} Where S.Trim.Length > 0 Select S.Trim).ToArray) & vbCrLf & vbCrLf)
                .AppendText(Body)
                ' Moves the caret back to the start of the preview.
                .SelectionStart = 0
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If Not LoadDataIpFlag Then RefreshPreview()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        MeView()
    End Sub

    ''' <summary>Adds (RoundsId 0) or edits a round; returns the RoundsId written, or 0.</summary>
    Friend Function MeItemEdit(ByVal RoundsId As Integer) As Integer
        Try
            If Dbs Is Nothing Then Return 0
            Dim Values() As String = If(RoundsId > 0, MeReadRound(RoundsId), {"", "", "", "", "", ""})
            ' The six labels match the slot order of MeReadRound, and only the cue sheet gets True
            ' in the flag array. Cancelling returns 0 and writes nothing.
            If Not ItemFieldsEdit(Me, If(RoundsId > 0, "Edit Round Dance Cue Sheet", "New Round Dance Cue Sheet"),
                                  {"Title", "Type", "Phase (number)", "Full (Yes/No)", "Choreographer", "Cue sheet"}, Values, {False, False, False, False, False, True}) Then Return 0
            If Values(0).Trim.Length = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The cue sheet needs a title.")
                Return 0
            End If
            ' A new round gets its RoundsId (an AutoNumber) from the database.
            Dim rst As DAO.Recordset = MeQueryById("SELECT * FROM " & TABLE_ROUNDS & " WHERE RoundsId = [pId]", RoundsId).OpenRecordset()
            ' An id of 0, or an id whose row no longer exists, finds no row, so a new record is
            ' added.
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                rst.Edit()
            Else
                rst.AddNew()
            End If
            RsUpdate_Text(rst, "Title", Values(0).Trim)
            RsUpdate_Text(rst, "Type", Values(1).Trim)
            RsUpdate_Int32(rst, "Phase", NetMisc.ValInt32(Values(2)))
            ' "Yes", "y…" in any case, or "-1" store -1 (true); anything else, including "No" and
            ' "", stores 0.
            RsUpdate_Int16(rst, "Full", If(Values(3).Trim.ToUpper.StartsWith("Y") OrElse Values(3).Trim = "-1", -1S, 0S))
            RsUpdate_Text(rst, "Choreo", Values(4).Trim)
            ' TrimEnd keeps the leading indentation of the cue sheet, but LenCueSheet counts the
            ' fully trimmed text: "  abc  " is stored as "  abc" with length 3.
            RsUpdate_Text(rst, "CueSheet", Values(5).TrimEnd)
            RsUpdate_Int32(rst, "LenCueSheet", Values(5).Trim.Length)
            rst.Update()
            RecordsetClose(rst)
            ' The new AutoNumber is read back only after Update has written the row.
            If RoundsId <= 0 Then RoundsId = DbLastAutoIncrementValue(Dbs, TABLE_ROUNDS, "RoundsId")
            ' Reloads the list and selects the written round.
            LoadData(RoundsId)
            Return RoundsId
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    Private Sub MeItemDelete()
        Dim Id As Integer = SelectedRoundsId
        If Id <= 0 OrElse Dbs Is Nothing Then Exit Sub
        ' The row index is read before the row is deleted, so the neighbour can be found
        ' afterwards.
        Dim Index As Integer = ListView1.SelectedIndices(0)
        If MyMsgBox2("Delete round dance cue sheet" & vbCrLf & vbCrLf & ListView1.SelectedItems(0).SubItems(1).Text & "  --  RD: " & Id & " ?",
                     MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.DATABASE) <> MsgBoxResult.Ok Then Exit Sub
        MeQueryById("DELETE FROM " & TABLE_ROUNDS & " WHERE RoundsId = [pId]", Id).Execute()
        Dim NextId As Integer = -1
        ' Picks the next row, or the previous one when the deleted row was last. With 5 rows,
        ' deleting index 4 selects index 3, and deleting index 1 selects index 2. With a single
        ' row, NextId stays -1.
        If ListView1.Items.Count > 1 Then NextId = CInt(ListView1.Items(If(Index + 1 < ListView1.Items.Count, Index + 1, Index - 1)).Tag)
        LoadData(NextId)
    End Sub

    ''' <summary>
    ''' RoundsId of the next round after AfterId (in title order, wrapping round) whose title,
    ''' choreographer or cue sheet holds SearchStr; -1 when none does.
    ''' </summary>
    Friend Function FindText(ByVal SearchStr As String, ByVal AfterId As Integer) As Integer
        Dim ErrorFlag As Boolean
        ' Matching RoundsIds in title order.
        Dim Hits As New List(Of Integer)
        Dim AfterIndex As Integer = -1
        If Dbs Is Nothing Then Return -1
        Dim rst As DAO.Recordset = RecordsetOpenSql(Dbs, "SELECT RoundsId, Title, Choreo, CueSheet FROM " & TABLE_ROUNDS & " ORDER BY Title", ErrorFlag)
        If ErrorFlag Then Return -1
        Do While Not rst.EOF
            Dim Id As Integer = RsGet_Int32OrZero(rst, "RoundsId")
            ' Records how many hits come before AfterId's row, which is AfterId's place in Hits
            ' whether or not it is itself a hit.
            If Id = AfterId Then AfterIndex = Hits.Count
            ' The three fields are joined with spaces and searched without regard to case.
            If (RsGet_TextOrEmpty(rst, "Title") & " " & RsGet_TextOrEmpty(rst, "Choreo") & " " & RsGet_TextOrEmpty(rst, "CueSheet")).IndexOf(SearchStr, StringComparison.OrdinalIgnoreCase) >= 0 Then Hits.Add(Id)
            rst.MoveNext()
        Loop
        RecordsetClose(rst)
        If Hits.Count = 0 Then Return -1
        For I As Integer = 0 To Hits.Count - 1
            ' Starts at AfterIndex and wraps round, skipping AfterId itself. With hits [4, 9, 12]
            ' and AfterId 9 (index 1), J = 1 is skipped and 12 is returned. With AfterId -1 the
            ' search starts at the first hit.
            Dim J As Integer = (Math.Max(AfterIndex, 0) + I) Mod Hits.Count
            If Hits(J) <> AfterId Then Return Hits(J)
        Next I
        ' Reached only when AfterId is the sole hit, so the same round is returned.
        Return Hits(0)
    End Function

    Private Sub MeFindText()
        ' The previous search string is offered as the starting text.
        Dim SearchStr As String = RegistryReadString(REG_SEARCHSTR, "")
        Dim ModifiedFlag As Boolean
        BigEditString("Find Text within Cue Sheet", SearchStr, 200, EnumBigEditIconIndex.TEXT, ModifiedFlag, 1, "Text to find")
        SearchStr = SearchStr.Trim
        ' Nothing is searched or saved unless the text was modified and is not empty after
        ' trimming.
        If Not ModifiedFlag OrElse SearchStr.Length = 0 Then Exit Sub
        RegistryWriteString(REG_SEARCHSTR, SearchStr)
        Dim Id As Integer = FindText(SearchStr, SelectedRoundsId)
        If Id > 0 Then
            ' LoadData selects the found round and refreshes its preview.
            LoadData(Id)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("'" & SearchStr & "' was not found.")
        End If
    End Sub

    Private Sub MeFindById()
        ' Offers the selected id, or 0 when nothing is selected; the accepted range is 1 to
        ' Integer.MaxValue.
        Dim Id As Integer = Math.Max(SelectedRoundsId, 0)
        Dim OkayFlag As Boolean
        Dim Title As String = ""
        AskInt32("Find by ID", "Round dance cue sheet ID", Id, OkayFlag, 1, Integer.MaxValue, 0)
        If Not OkayFlag Then Exit Sub
        ' The id is taken as existing only when a non-empty title comes back for it.
        RoundCueTitleFromUniqueId(Id, Title)
        If Title.Length > 0 Then
            LoadData(Id)
        Else
            MyMsgBox2X.MyMsgBoxExclamation("Round dance cue sheet " & Id & " was not found.")
        End If
    End Sub

    ''' <summary>Writes the selected cue sheet to a temporary file and shows it.</summary>
    Private Sub MeView()
        Dim OkFlag As Boolean
        Dim CsText As String = "", CsFolder As String = "", CsPathname As String = ""
        Dim Id As Integer = SelectedRoundsId
        If Id <= 0 Then Exit Sub
        ' The title is taken from the list's Title column.
        Dim Title As String = ListView1.SelectedItems(0).SubItems(1).Text
        RoundCueGenerateCueSheetStandalone(Id, OkFlag, CsText, CsFolder, CsPathname, Title)
        If OkFlag Then MusicDocumentView(CsPathname, Title, EnumDocViewType.RoundCue, 0)
    End Sub

    Private Sub MeClearContents()
        ' Nothing is cleared unless the confirmation succeeds; the list is then reloaded with no
        ' selection id.
        If Not LastChanceRout.OkayToClearDatabase(Me, "Round Dance Cue Sheet Database", MyMsgBox2X.MMB2.DATABASE, 0) Then Exit Sub
        If Dbs IsNot Nothing Then TableClearContents(Dbs, TABLE_ROUNDS)
        LoadData(-1)
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        MeItemEdit(0)
    End Sub
    Private Sub mnuEditItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditItem.Click
        If SelectedRoundsId > 0 Then MeItemEdit(SelectedRoundsId)
    End Sub
    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        MeItemDelete()
    End Sub
    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabaseProperties.Click
        FileProperties(RoundCueDatabasePathname())
    End Sub
    Private Sub mnuClearContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearContents.Click
        MeClearContents()
    End Sub
    ''' <summary>
    ''' Serves both the menu item and the Close button.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click, cmdClose.Click
        Close()
    End Sub
    Private Sub mnuViewCueSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCueSheet.Click
        MeView()
    End Sub
    Private Sub mnuFindText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindText.Click
        MeFindText()
    End Sub
    Private Sub mnuFindByID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindByID.Click
        MeFindById()
    End Sub

End Class
