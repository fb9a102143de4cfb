Partial Friend Class frmSqdbRangeDisplay
    ' Grid drawing and keys, <Tools> (generate getouts from the current position, replace text)
    ' and View > Snapshot record (the snapshot the last tried call used).

    Private LastSnapshotRecIndex As Integer

    ''' <summary>As the form's legend says: bold = private, red = deleted, italic = not proofread.</summary>
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            Dim PrivateFlag As Boolean = XtraGridGetCellValueBooleanByRowHandle(GridControl1, e.RowHandle, FIELDNAME_PRIVATE)
            Dim ProofFlag As Boolean = XtraGridGetCellValueBooleanByRowHandle(GridControl1, e.RowHandle, FIELDNAME_PROOFREAD)
            ' The font is rebuilt only when a flag applies: bold when the row is private, italic
            ' when it is not proofread. Example: a private, proofread row gets bold but not
            ' italic, and a public, proofread row keeps the grid's font.
            If PrivateFlag OrElse Not ProofFlag Then e.Appearance.Font = FontChangeBoldItalic(e.Appearance.Font, PrivateFlag, Not ProofFlag)
            ' Deleted rows turn red whatever font the previous step chose, so a deleted private
            ' row is both red and bold.
            If XtraGridGetCellValueBooleanByRowHandle(GridControl1, e.RowHandle, FIELDNAME_DELETED) Then e.Appearance.ForeColor = Color.Red
            ' The level column's own drawing is handed to LevelCustomDrawCell after the flag
            ' styling has been set on e.
            LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
        Catch ex As Exception
            ' Errors are reported through ExceptionMessage instead of escaping from the paint
            ' event.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        ' The expand-all and collapse-all buttons are resized each time the grid raises its
        ' group-level style event.
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub

    ''' <summary>Home and End jump to the first and last rows (joined to KeyDown, as in frmCurrentPosition).</summary>
    Private Sub GridControl1_ProcessGridKey(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridControl1.KeyDown
        Select Case e.KeyCode
            ' Only Home and End are handled; every other key passes through to the grid unchanged.
            Case Keys.Home : XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 2)
            Case Keys.End : XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.LAST, 2)
        End Select
    End Sub

    ''' <summary>Ctrl+E in the record text opens the record for editing, as the Edit menu does.</summary>
    Private Sub RichTextBox1_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles RichTextBox1.PreviewKeyDown
        Try
            ' Ctrl+E acts only while mnuEditRecord is enabled, so it follows AfterNavigate's rule:
            ' exactly one selected row and a record not marked deleted.
            If e.KeyCode = Keys.E AndAlso e.Control AndAlso mnuEditRecord.Enabled Then MeEdit()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The perm searched for (after a tried call, the position after it); else the selected record's.</summary>
    Private Function CurrentPositionPerm4() As Integer
        ' A perm-number search (type 1) with a positive perm takes priority. Example: SearchType 1
        ' with FindPerm4 0 falls through to the selected record.
        If SqdbSearchRec.SearchType = 1 AndAlso SqdbSearchRec.FindPerm4 > 0 Then Return SqdbSearchRec.FindPerm4
        Dim RecIndex As Integer = GetSingleRecordIndex("Generate getouts")
        ' A record index that is not positive returns -1, which MeGenerateGetouts treats as
        ' nothing to generate from.
        If RecIndex <= 0 Then Return -1
        Return SqdbRecordReadByRecIndex(RecIndex).Perm
    End Function

    ''' <summary>Generates getouts from the current position at LevelStr ("ALL-LEVELS" every level, "" asks).</summary>
    Private Sub MeGenerateGetouts(ByVal LevelStr As String)
        Try
            Dim Perm4 As Integer = CurrentPositionPerm4()
            ' Without a usable perm the method returns before generating or refreshing.
            If Perm4 <= 0 Then Exit Sub
            SqdbGenerateMoreGetoutsX.SqdbGenerateMoreGetouts(Me, Perm4, LevelStr)
            ' The refresh runs after generation so newly added records can appear in the list.
            MeRefresh()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuToolsMS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsMS.Click
        MeGenerateGetouts(LEVEL_MS)
    End Sub

    Private Sub mnuToolsPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsPlus.Click
        MeGenerateGetouts(LEVEL_PL)
    End Sub

    Private Sub mnuToolsA1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsA1.Click
        MeGenerateGetouts(LEVEL_A1)
    End Sub

    Private Sub mnuToolsA2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsA2.Click
        MeGenerateGetouts(LEVEL_A2)
    End Sub

    Private Sub mnuToolsC1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsC1.Click
        MeGenerateGetouts(LEVEL_C1)
    End Sub

    Private Sub mnuToolsC2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsC2.Click
        MeGenerateGetouts(LEVEL_C2)
    End Sub

    Private Sub mnuToolsC3A_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsC3A.Click
        MeGenerateGetouts(LEVEL_C3A)
    End Sub

    Private Sub mnuToolsC3B_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsC3B.Click
        MeGenerateGetouts(LEVEL_C3B)
    End Sub

    Private Sub mnuToolsAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsAll.Click
        ' "ALL-LEVELS" and the empty string are passed on unchanged, and SqdbGenerateMoreGetouts
        ' reads them as every level or as a prompt.
        MeGenerateGetouts("ALL-LEVELS")
    End Sub

    Private Sub mnuToolsSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsSelect.Click
        MeGenerateGetouts("")
    End Sub

    Private Sub mnuToolsReplaceText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsReplaceText.Click
        ' The search-or-replace runs against the GetinOut database type, and the refresh that
        ' follows shows any text it changed.
        CsdsMisc2X.TextSearchOrReplace(CSDS1.DatabaseType.GetinOut, True)
        MeRefresh()
    End Sub

    Private Sub mnuViewSnapshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewSnapshot.Click
        ' Only a positive index names a snapshot record; zero or a negative index shows the
        ' message instead of opening the snapshot view.
        If LastSnapshotRecIndex > 0 Then
            SNAPVIEWX.SnapshotDatabaseView(LastSnapshotRecIndex, 0)
        Else
            MyMsgBoxExclamation("No snapshot record was used: try a call first (Ctrl+T).")
        End If
    End Sub
End Class
