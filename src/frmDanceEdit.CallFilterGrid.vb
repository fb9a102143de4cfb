''' <summary>
''' The call filter grid (levels, calls not on a list, sequences with the selected calls), the
''' date filter grid drawing and keys, and help.
''' </summary>
Partial Friend Class frmDanceEdit

    ' call filter: the level column holds the level index and shows its name
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' The shared level routine draws this grid's level cells, with CF_LEVEL naming the column
        ' that holds the level index.
        CsdsMisc2X.LevelCustomDrawCell(sender, e, CF_LEVEL)
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        CsdsMisc2X.LevelCustomDrawGroupRow(sender, e, CF_LEVEL)
    End Sub

    ''' <summary>
    ''' The filter popup for the level column is built by the shared levels routine, so users filter
    ''' by level rather than by raw index.
    ''' </summary>
    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LEVROUTX.LevelsXtraGridShowFilterPopupListBox(CF_LEVEL, sender, e)
    End Sub

    ''' <summary>Selects the calls of the grid that are not on a list the user picks.</summary>
    Private Sub cmdCallFilterByList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCallFilterByList.Click
        Try
            ' An empty or null name means no list was picked, and the grid selection is left as it
            ' was.
            Dim ListName As String = LISTROUTX.ListSelect()
            If String.IsNullOrEmpty(ListName) Then Exit Sub
            Dim UseCount() As Short = ListDatabase.UseCountArrayGet(ListName)
            ' The loop below starts at 1, so entry 0 of the returned ID array is never read.
            Dim Ids() As Integer = XtraGridGetArrayUniqueId(GridCallFilter, 0, CF_HANDLE)
            ' Index 0 holds a -1 placeholder, in keeping with the unused entry 0. That is why a
            ' count above 1 means at least one call, and why the notification subtracts 1.
            Dim NotOnList As New List(Of Integer) From {-1}
            For I As Integer = 1 To Ids.Length - 1
                Dim H As Integer = Ids(I)
                ' A handle counts as not on the list when it is zero or negative, lies outside the
                ' use-count array, has a negative count, or has a count at or above
                ' USE_COUNT_THRESHOLD. For example, with a use-count array of length 500, handle
                ' 600 is added without reading the array.
                If H <= 0 OrElse H >= UseCount.Length OrElse UseCount(H) < 0 OrElse UseCount(H) >= USE_COUNT_THRESHOLD Then NotOnList.Add(H)
            Next
            ' Clearing first means that when no call qualifies, the grid ends with nothing
            ' selected.
            XtraGridSelectNone(GridCallFilter)
            If NotOnList.Count > 1 Then XtraGridSelectByArrayUniqueId(GridCallFilter, NotOnList.ToArray, 1, 1, -1)
            NotificationRout.Notification(Me, "Call filter", PluralX.Plural(NotOnList.Count - 1, "call", 0) & " not on list " & ListName, 12, TAB_CALL_FILTER, 3)
            CallFilterAfterNavigate()
            Misc.SetFocusTo(GridCallFilter)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Shows the sequences of the frames that contain any selected call.</summary>
    Private Sub cmdViewSeqsWithSelectedCalls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdViewSeqsWithSelectedCalls.Click
        Dim Db As New clsSeqDatabase
        Try
            ' Entry 0 of the selected IDs is unused, so a length of 1 or less means no call is
            ' selected.
            Dim Sel() As Integer = XtraGridGetSelectedArrayUniqueId(GridCallFilter, CF_HANDLE)
            If Sel.Length <= 1 Then Exit Sub
            Dim Wanted As New HashSet(Of Integer)(Sel.Skip(1))
            Dim Found As New clsPrintList, FrameList As New clsPrintList
            Dim NFound As Integer = 0
            MousePointerX.MousePush(Me, True)
            ' Frames 0 to 19 are scanned in order. The first frame whose list fails validation
            ' ends the scan, and matches already found in earlier frames are kept.
            For J As Integer = 0 To 19
                Dim Ok As Boolean
                SeqListX.SeqListValidateThenReplaceFromStr(FrameList, txtSequenceList(J).Text, Ok, DanceSelectX.DanceFrameHeaderFromFrameIndex(J), 10)
                If Not Ok Then Exit For
                For I As Integer = 1 To FrameList.GetNEntry()
                    Dim SeqDb As String = "", A, B As Integer, IoErr As SeqIoRoutX.EnumSeqIoError
                    FrameList.GetEntryByIndex(I, SeqDb, A, B)
                    ' Each list entry opens its own database, which is closed once its range A to
                    ' B is read. The close after the Try block runs even when an exception stops
                    ' the scan early.
                    Db.DatabaseOpen(SeqDb, 1, IoErr)
                    For Ip As Integer = A To B
                        ' Each matching sequence is added as a one-item range and counted, so
                        ' NFound counts sequences, not calls.
                        If MeSeqHasCall(Db.DataRecGet(Ip, IoErr, 4), Wanted) Then
                            Found.AddRange(SeqDb, Ip, Ip, 1)
                            NFound += 1
                        End If
                    Next
                    Db.DatabaseClose()
                Next
            Next
            MousePointerX.MousePop(Me)
            If NFound = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("No sequence of the dance contains the selected calls.")
                Exit Sub
            End If
            Found.AfterMultipleChanges()
            Dim F As New frmSeqGridList
            With F
                .FormCaption = FormCaption & " - sequences with selected calls"
                .NameOfList = "Sequences with selected calls"
                .ShowAddToDanceFlag = False
                .PopulateFromList(Found)
                .ShowDialog()
            End With
            F.Dispose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Db.DatabaseClose()
    End Sub

    ''' <summary>True when the sequence has one of the calls (parsed handles, else its text parsed).</summary>
    Private Function MeSeqHasCall(ByVal Rec As DatabaseCsdsX.SeqRecord, ByVal Wanted As HashSet(Of Integer)) As Boolean
        ' For parsed records, only the stored handles 1 to NHandl are checked. Unparsed records
        ' have each text field from index 1 parsed into handles instead. Either way, the search
        ' stops at the first wanted handle.
        If Rec.ParseFlag Then
            For J As Integer = 1 To Rec.NHandl
                If Wanted.Contains(Rec.Handl(J)) Then Return True
            Next
            Return False
        End If
        Dim Fields() As String = SeqTextArrayFromSeqRec(Rec, 5)
        ' HandleArray has indices 0 to 200, and each parse fills entries 1 to N.
        Dim HandleArray(200) As Short, HandleStr As String = "", N As Integer
        For F As Integer = 1 To Fields.Length - 1
            PARSROUTX.ParseTextString(Fields(F), HandleStr, N, HandleArray, 0)
            For J As Integer = 1 To N
                If Wanted.Contains(HandleArray(J)) Then Return True
            Next
        Next
        Return False
    End Function

    ' dates to exclude: the date of this dance in bold, excluded dates in red
    Private Sub GridView2_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView2.CustomDrawCell
        Try
            ' Comparing only the Date parts ignores the time of day, so the dance's own date is
            ' bolded whatever time is stored.
            If XtraGridGetCellValueDateByRowHandle(GridDateFilter, e.RowHandle, "Date").Date = DanceDate.Date Then e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Bold)
            If XtraGridGetCellValueBooleanByRowHandle(GridDateFilter, e.RowHandle, "Checked") Then e.Appearance.ForeColor = Color.Red
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView2.KeyDown
        ' Marking Enter as handled stops the grid from acting on it, and the key then edits the
        ' focused date just as the edit button does.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            DateGridEditDate()
        End If
    End Sub

    Private Sub mnuHowToCreateADance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHowToCreateADance.Click
        MeHelp()
    End Sub

End Class
