Option Strict Off
Option Explicit On

Imports csds2
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.XtraGrid

Partial Friend Class frmSnapShowMeViaPandC
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These values index TB. The last member, dimension, equals the number of toolbar buttons,
    ''' which is 5.
    ''' </summary>
    Private Enum IM
        REMOVE
        VIEW_SNAPSHOT
        BITMAP_BEFORE
        BITMAP_AFTER
        GRID_CUSTOMIZE
        dimension
    End Enum

    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                ' FIELDNAME_UNIQUEID is later passed as the key column to
                ' XtraGridCreateFromGridInfo, so it must remain among these columns.
                .ColumnAdd(FIELDNAME_UNIQUEID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_LEVEL, 80, -1, "", 65, "")
                .ColumnAdd(FIELDNAME_CALL_NAME, 400, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_FLAG_FUZZY, 46, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_NUM_DANCER, 112, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_LAST_SNAPSHOT_USED, 0, -1, "", 129, "")

            End With

            XtraGridInitGridView(GridControl1, GRID_SAVE, 69, 3)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUEID)


            ' Saved settings are read only after the columns exist, under the GRID_SAVE key.
            ' Renaming GRID_SAVE leaves earlier saved layouts unused.
            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_CALL_NAME, XtraGridSort.Descending)

            ' The help label's font size follows the grid's font size.
            lblHelpItalic.Font = FontChangeSize(lblHelpItalic.Font, XtraGridFontSizeGet(GridControl1))


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub ToolbarInitialize()
        Try

            TbInit(Toolbar1, MainX.MasterImageList, TB)
            TbAddWithMenu(Toolbar1, TB(IM.REMOVE), 98, "Remove item from list", mnuRemove)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.VIEW_SNAPSHOT), 124, "View snapshot record for selected item", mnuView)
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.BITMAP_BEFORE), 82, "View Before Bitmap")
            TbAdd(Toolbar1, TB(IM.BITMAP_AFTER), 83, "View After Bitmap")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            TbMinimizeWidth(Toolbar1, False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeUpdateButtons()
        Try
            ' Once unload has been requested, button states are no longer updated.
            If UnloadRequestedFlag Then Exit Sub

            Dim can_do_it As Boolean

            ' Remove, View and Execute are enabled only while at least one row is selected.
            can_do_it = Not XtraGridNothingIsSelected(GridControl1)
            cmdExecute.Enabled = can_do_it

            TbButtonEnable(Toolbar1, TB(IM.REMOVE), can_do_it)
            mnuRemove.Enabled = can_do_it

            TbButtonEnable(Toolbar1, TB(IM.VIEW_SNAPSHOT), can_do_it)
            mnuView.Enabled = can_do_it

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Reentrancy guard: a click that arrives while a previous toolbar action is still running
        ' is ignored.
        Static inside As Boolean = False
        If inside Then Exit Sub
        inside = True

        ' The Tag holds the button ID, which is compared with the IDs stored in TB. A Tag that Val
        ' cannot read gives 0 and matches no case unless a TB entry is 0.
        Dim button_clicked As Double = Val(eventArgs.ClickedItem.Tag)

        Select Case button_clicked
            Case TB(IM.REMOVE)
                MeRemove()

            Case TB(IM.VIEW_SNAPSHOT)
                MeViewSnapshot()

            Case TB(IM.BITMAP_BEFORE)
                MeBitmapBefore()

            Case TB(IM.BITMAP_AFTER)
                MeBitmapAfter()

            Case TB(IM.GRID_CUSTOMIZE)
                MeGridCustomize()

        End Select

        inside = False
    End Sub
    Private Sub InitializeControlArrays()
        Try
            Dim y As Integer

            Me.SuspendLayout()

            ' Four buttons, indices 0 to 3, matching the loop below.
            ReDim cmdShowDef(3)

            y = 0

            For i As Integer = 0 To 3

                cmdShowDef(i) = New System.Windows.Forms.Button

                With cmdShowDef(i)
                    .Location = New System.Drawing.Point(0, y)
                    .Name = PREFIX_CMD_SHOWDEF & i
                    .Size = New System.Drawing.Size(144, 21)
                    .Text = ""
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                    .UseVisualStyleBackColor = True
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    ' All four buttons share one handler, so the handler has to tell them apart by
                    ' sender.
                    AddHandler .Click, AddressOf cmdShowDefClick
                End With

                Me.panelDefinitions.Controls.Add(cmdShowDef(i))


                ' The buttons are stacked at MAX_N_HANDL steps, giving y = 0, 20, 40 and 60.
                y = y + MAX_N_HANDL


            Next i

            Me.ResumeLayout()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        If UnloadRequestedFlag Then Exit Sub
        If XtraGridDoubleClickOkay(GridControl1) Then
            ' KeepSearchingFlag is cleared before MeExecute runs, so that run sees it as False.
            KeepSearchingFlag = False
            MeExecute()
        End If
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' These navigation events all start the same timer. Starting a timer that is already
        ' running does not restart it, so a burst of events leads to one AfterNavigate call, made
        ' one interval after the first event.
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        ' Stopped before the work so that AfterNavigate runs once per burst, not on every
        ' interval.
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Snap Find By Call And Prefix", CSDS1.OutputFolder)

    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        Try

            Dim flagfuzzy As String = XtraGridGetCellValueStringByRowHandle(GridControl1, e.RowHandle, FIELDNAME_FLAG_FUZZY)
            ' Rows whose Flags value is exactly "F" are drawn in italics. Any other value keeps
            ' the normal font.
            If flagfuzzy = "F" Then e.Appearance.Font = FontChangeItalic(e.Appearance.Font, True)

            LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub
    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub
    Private Sub UpdatePreviousCall()
        Try

            Dim x As Integer
            Dim y As Integer

            x = PictureBefore.Left
            ' The header is placed 16 pixels below the Before picture, and the text box starts at
            ' the header's right edge.
            y = PictureBefore.Top + PictureBefore.Height + 16
            LabelMove(lblPreviousCallHeader, x, y, -1)
            x = x + lblPreviousCallHeader.Width

            ' Only Location is applied, so the zero width and height are ignored. The box sits 5
            ' pixels higher than the label.
            rtfPreviousCall.SetBounds(x, y - 5, 0, 0, System.Windows.Forms.BoundsSpecified.Location)


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdGetout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetout.Click
        FindOtherVal = 3
        PleaseUnloadMe()
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub
    Private Sub cmdGridCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        MeRemove()
    End Sub

    Private Sub mnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView.Click
        MeViewSnapshot()
    End Sub
    Private Sub ResizeCount()

        Try
            Dim x As Integer
            Dim y As Integer

            ' The count label sits 4 pixels above the grid, with its right edge on the grid's
            ' right edge. For example, GridLeft 10, GridWidth 500 and a label width of 80 give x =
            ' 430.
            y = GridTop - lblNMatch.Height - 4
            x = GridLeft + GridWidth - lblNMatch.Width
            LabelMove(lblNMatch, x, y, -1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeBitmapAfter()
        Try
            FormationView(Me, AfterStateData, "After Bitmap")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeBitmapBefore()
        FormationView(Me, OrigStateData, "Before Bitmap")
    End Sub
    Private Sub DetermineIfSpecialCase()
        Dim s As String

        SpecialCaseFlag = False

        ' The match is case-insensitive but must be exact, so surrounding spaces prevent a match.
        ' For any other text only the flag is cleared, and the previous handle lists and counts
        ' are left as they were.
        s = comboPrefix.Text.ToUpper
        If s = "CHECKPOINT" Then
            SpecialCaseFlag = True
            PrefixNHandl = 1
            ' Each special name replaces the prefix and suffix handle lists with fixed entries.
            ' Filling starts at index 1, so both arrays must already be sized to at least index 2.
            PrefixHandl(1) = 231
            SuffixNHandl = 1
            SuffixHandl(1) = 32764
        ElseIf s = "LINES" Then
            SpecialCaseFlag = True
            PrefixNHandl = 1
            PrefixHandl(1) = 643
            SuffixNHandl = 1
            SuffixHandl(1) = 32766
        ElseIf s = "CATCH" Then
            SpecialCaseFlag = True
            PrefixNHandl = 1
            PrefixHandl(1) = 203
            SuffixNHandl = 2
            SuffixHandl(1) = 32763
            SuffixHandl(2) = 1480
        ElseIf s = "SPLIT CATCH" Then
            SpecialCaseFlag = True
            PrefixNHandl = 1
            PrefixHandl(1) = 1027
            SuffixNHandl = 2
            SuffixHandl(1) = 32763
            SuffixHandl(2) = 1480
        End If

    End Sub

    Private Sub cmdFilterHeads_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterHeads.Click
        FilterToApply = EnumFilterToApply.Heads
        ApplyFilter()
    End Sub
    Private Sub cmdFilterNDancer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterNDancer.Click
        FilterToApply = EnumFilterToApply.NDancer
        ApplyFilter()
    End Sub

    Private Sub ApplyFilter()

        If UnloadRequestedFlag Then Exit Sub

        Try

            Select Case FilterToApply
                Case EnumFilterToApply.Heads

                    Dim s As String
                    ' The criteria string names the column as [Call] directly, so it must stay in
                    ' step with FIELDNAME_CALL_NAME.
                    s = "contains([Call], 'heads')"
                    XtraGridFilterPut(GridControl1, "", s, FIELDNAME_LEVEL, XtraGridSort.Ascending, False)

                Case EnumFilterToApply.NDancer

                    ' Clearing filters here undoes any Heads filter before the new two-column sort
                    ' is applied.
                    XtraGridFiltersClear(GridControl1, False)
                    XtraGridSortByColumn(GridControl1, FIELDNAME_NUM_DANCER, XtraGridSort.Ascending, True)
                    XtraGridSortByColumn(GridControl1, FIELDNAME_LEVEL, XtraGridSort.Ascending, False)

                Case EnumFilterToApply.Level

                    XtraGridFiltersClear(GridControl1, False)
                    XtraGridSortByColumn(GridControl1, FIELDNAME_LEVEL, XtraGridSort.Ascending, True)
                    XtraGridSortByColumn(GridControl1, FIELDNAME_CALL_NAME, XtraGridSort.Ascending, False)

            End Select


            ' Re-sorting or re-filtering moves rows, so the last visible row is selected
            ' afterwards.
            Dim rowhandle As Integer
            rowhandle = XtraGridGetRowHandleOfLastRow(GridControl1)
            XtraGridSelectByRowHandle(GridControl1, rowhandle, 1)

            ' FilterToApply survives only while data is loading. At any other time it is reset
            ' here, so every filter button below gets the plain Control colour and the green
            ' highlight shows only during a load.
            If Not LoadDataIpFlag Then FilterToApply = EnumFilterToApply.None

            Dim c1 As System.Drawing.Color
            Dim c2 As System.Drawing.Color
            Dim c3 As System.Drawing.Color

            c1 = System.Drawing.SystemColors.Control
            c2 = System.Drawing.SystemColors.Control
            c3 = System.Drawing.SystemColors.Control

            Select Case FilterToApply
                Case EnumFilterToApply.Heads

                    c1 = System.Drawing.Color.LightGreen

                Case EnumFilterToApply.NDancer
                    c2 = System.Drawing.Color.LightGreen

                Case EnumFilterToApply.Level
                    c3 = System.Drawing.Color.LightGreen

            End Select

            cmdFilterHeads.BackColor = c1
            cmdFilterNDancer.BackColor = c2
            cmdFilterLevel.BackColor = c3

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub cmdFilterLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterLevel.Click
        FilterToApply = EnumFilterToApply.Level
        ApplyFilter()

    End Sub

    Private Sub cmdUseRangeEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseRangeEdit.Click
        MeUseEdit()

    End Sub

    Private Sub MeUseEdit()

        Dim something_was_added_flag As Boolean

        ' ListEditUseRange sets something_was_added_flag through its ByRef argument. The list is
        ' refreshed and focus reset only when something was added.
        Call ListEditUseRange(ListName, something_was_added_flag)

        If something_was_added_flag Then

            UpdateUseList()
            SetFocusToStart()

        End If


    End Sub

End Class
