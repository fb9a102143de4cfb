Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Imports System.Threading
Imports System.Data.OleDb

Partial Friend Class frmMusicLoad
	Inherits System.Windows.Forms.Form

	Private Sub MeEditComments()

		Try 
			
			Dim UniqueIdLng As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
			' Zero or a negative id means no usable focused row, so no editor is opened.
			If UniqueIdLng <= 0 Then Exit Sub
			
			MusicEditCommentsByUniqueId(UniqueIdLng)
			XtraGridSelectByFocusedRow(GridControl1)
			
		Catch ex As Exception
            ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Public Sub UpdateUniqueId(ByVal UniqueId As Integer)
		' The same id is passed for both id arguments.
		MusicGridUpdateItemByUniqueId(GridControl1, GridDataTable, UniqueId,UniqueId)
	End Sub
	
	Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
		MeGridCustomize()
	End Sub
	
	Private Sub MeGridCustomize()


        XtraGridCustomize(GridControl1, MusicGridInfo, "Music Database", CSDS1.OutputFolder)
        ' The customize dialog can change preview visibility, so the flag is read back from the
        ' grid to keep the menu check mark and the toggle in step.
        PreviewCommentsFlag = XtraGridPreviewIsVisible(GridControl1)

        mnuPreviewComments.Checked = PreviewCommentsFlag

    End Sub

    ''' <summary>
    ''' Focus, row-count and selection changes all start the same timer, so a burst of grid events
    ''' ends in one AfterNavigate call on the next tick instead of one call per event.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub

	Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
		TimerAfterNavigate.Start()
	End Sub
	
	Private Sub TimerAfterNavigate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerAfterNavigate.Tick
		' Stopping first makes each Start produce exactly one AfterNavigate call; without it the
		' handler would repeat on every interval.
		TimerAfterNavigate.Stop()
		AfterNavigate()
	End Sub
	
	Private Sub mnuPopupComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupComments.Click
		MeEditComments()
	End Sub
	
	Private Sub mnuPopupFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFlags.Click
		MeEditFlags()
	End Sub
	
	Private Sub mnuPopupRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRating.Click
		MeRating()
	End Sub
	
	Private Sub mnuPopupPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPlay.Click
		MePlay()
	End Sub
	
	Private Sub mnuPopupEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupEdit.Click
		MeEditItem()
	End Sub
	
	Private Sub mnuPopupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupProperties.Click
		MeProperties()
	End Sub
	
    Private Sub mnuPopupQuickListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupQuickListAdd.Click
        MeQuickAddSelected()
    End Sub

    Private Sub mnuPopupMusicQueueAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupMusicQueueAdd.Click
        MeMusicQueueAddSelected()
    End Sub

    Private Sub MeRating()

        Dim RecFound As Boolean = False
        Dim RatingVal As Integer
        Dim RatingTitle As String = String.Empty

        Try

            ' With exactly one row selected, the dialog opens at that record's rating. With zero
            ' or several rows selected it opens at -1 and a count title, because there is no
            ' single current rating.
            Dim SingleSelectFlag As Boolean = (XtraGridSelectedCount(GridControl1) = 1)   'Exactly 1.
            Dim UniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            If SingleSelectFlag = True Then
                Dim MusicRecord As MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(UniqueId, RecFound, 0)
                ' A focused id that no longer matches a record ends the method without showing the
                ' dialog.
                If RecFound = False Then Exit Sub

                RatingVal = MusicRecord.Rating
                RatingTitle = MusicGetIdStr(MusicRecord)

            Else
                RatingVal = -1
                RatingTitle = XtraGridSelectedCount(GridControl1) & " music items selected"
            End If

            Dim Frm As New frmRatingItem
            Frm.ItemTitle = RatingTitle
            Frm.RatingVal = RatingVal
            Frm.ShowDialog()

            ' Only a return value of 1 counts as confirmation. Any other value leaves ratings
            ' untouched, but the selection is still reset to the focused row.
            Dim ReturnValue As Boolean = (Frm.ReturnValue = 1)
            RatingVal = Frm.RatingVal
            Frm.Dispose()
            Frm = Nothing

            If ReturnValue = True Then ChangeRating(RatingVal)
            XtraGridSelectByFocusedRow(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
	
	Private Sub mnuLoadMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadMusic.Click
		MeMusicLoad()
	End Sub
	
	Private Sub cmdListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        MeListen()
    End Sub

    Private Sub MeListen()
        MusicGridListen(Me, GridControl1)
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
		XtraGridSelectAll(GridControl1)
	End Sub
	
	Private Sub mnuEditSelectInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectInvert.Click
		XtraGridSelectInvert(GridControl1)
	End Sub
	
	Private Sub mnuEditSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectNone.Click
		XtraGridSelectNone(GridControl1)
	End Sub
	
	Private Sub GridView1_ColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ColumnFilterChanged

		' A new filter can change the label's text and width, so it is centred again afterwards.
		XtraGridColumnFilterChanged(GridControl1, lblFilter)
		RepositionFilterLabel()
		
	End Sub
	
	Private Sub FilterButtonInitializeControlArrays()
		
		Try 
			
            Csds2X.MusicDatabase.FilterButtonArrayInit(Me, cmdFilterButton, panelFilterButton, ToolTip1, AddressOf cmdFilterButtonMouseUp)
			
		Catch ex As Exception
            ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Private Sub cmdFilterButtonMouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		
		Try 
            ' Control indexes 1 to 3 are the fixed F1 to F3 buttons and user filter buttons start
            ' at 4. The right-click and Case Else branches subtract 3, so control index 5 becomes
            ' filter button 2, shown as "F2".
            CurFilterButtonIndex = ControlArrayIndex(eventSender, "cmdFilterButton")
			
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then 
				'Right-click shows popup menu.
				
				If CurFilterButtonIndex <= 3 Then Exit Sub  'The first 3 (F1-F3) are fix buttons; no caption.
                CurFilterButtonIndex = CurFilterButtonIndex - 3
				
				mnuFilterButtonSetToGridFilter.Text = "Set button to current filter"
				mnuFilterButtonEditCaption.Text = "Edit caption"
				mnuFilterButtonClear.Text = "Clear filter"
				mnuFilterButtonSwap.Text = "Swap F" & CurFilterButtonIndex & " with another button"
				
                CurFilterRec = Csds2X.MusicDatabase.FilterButtonNthItemGet(CurFilterButtonIndex)

                Dim Txt As String
                ' An empty caption marks an unset button. Only "Set button to current filter"
                ' stays enabled, so an empty slot can be filled but not applied, edited, cleared
                ' or swapped.
                Dim FilterCaptionExists As Boolean = CBool(CurFilterRec.Caption.Length > 0)
                If FilterCaptionExists = True Then
                    Txt = "Apply filter  -->  " & CurFilterRec.Caption
                Else
                    Txt = "Apply filter"
                End If
                mnuFilterButtonInvoke.Text = Txt
                mnuFilterButtonInvoke.Enabled = FilterCaptionExists

                mnuFilterButtonEditCaption.Enabled = FilterCaptionExists
                mnuFilterButtonClear.Enabled = FilterCaptionExists
                mnuFilterButtonSwap.Enabled = FilterCaptionExists

                ContextMenuFilterButton.Show(TryCast(eventSender, Button), eventArgs.Location)
            ElseIf eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
                'Left-click does some filter action.

                Select Case CurFilterButtonIndex
                    Case 1 'F1 = clear filters
                        XtraGridFiltersClear(GridControl1, True)

                    Case 2  'F2 = show grid filter editor
                        XtraGridFilterEditorShow(GridControl1)

                    Case 3     'F3 = help key
                        Csds2X.MusicDatabase.FilterHelp()

                    Case Else       'Apply the filter in the filter button.
                        CurFilterButtonIndex = CurFilterButtonIndex - 3
                        MeFilterButtonApply(CurFilterButtonIndex)
                End Select

                SetFocusTo(GridControl1)

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub FilterButtonRefresh()

        Try
            ' Skipped while FormLoadIpFlag is set, so the buttons are not rebuilt before the form
            ' has finished setting them up.
            If FormLoadIpFlag = True Then Exit Sub

            Csds2X.MusicDatabase.FilterButtonArrayUpdate(cmdFilterButton, MeScaleWidth, panelFilterButton, ToolTip1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
	
	Private Sub mnuFilterButtonEditCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonEditCaption.Click
        Csds2X.MusicDatabase.FilterButtonEditCaption(CurFilterButtonIndex)
    End Sub
	
	Private Sub mnuFilterButtonSetToGridFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSetToGridFilter.Click
		MeSetFilterButtonToGridFilter()
	End Sub
	
	Private Sub MeSetFilterButtonToGridFilter()
		
        Dim ReturnValue As Boolean
        
        Csds2X.MusicDatabase.FilterButtonSetToGridFilter(GridControl1, CurFilterButtonIndex, ReturnValue)

        ' The new filter is applied only when the store reports success. A cancelled or failed set
        ' leaves the grid unchanged.
        If ReturnValue = True Then MeFilterButtonApply(CurFilterButtonIndex)

	End Sub
	
	Private Sub mnuFilterButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonClear.Click
		Csds2X.MusicDatabase.FilterButtonClear(CurFilterButtonIndex, 0)
	End Sub
	
	Private Sub mnuFilterButtonSwap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSwap.Click
		Csds2X.MusicDatabase.FilterButtonSwap(CurFilterButtonIndex)
	End Sub
	
	Private Sub mnuFilterButtonInvoke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonInvoke.Click
		MeFilterButtonApply(CurFilterButtonIndex)
	End Sub
	
	Private Sub MeFilterButtonApply(ByVal ButtonIndex As Integer)
		
        Dim AppliedFlag As Boolean

		Try 

            Csds2X.MusicDatabase.FilterButtonApply(GridControl1, lblFilter, ButtonIndex, AppliedFlag)
            If AppliedFlag = True Then
                RepositionFilterLabel()
            Else
                Dim Msg As String = "F" & ButtonIndex & "  -  Music filter button is not set." & vbCrLf & vbCrLf & "Set button to current filter?"
                ' DefaultButton2 makes No the default, so pressing Enter does not overwrite the
                ' button.
                Dim Answer As MsgBoxResult = MyMsgBox2(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Filter button not set", MMB2.MUSIC, 512, 0, 0, "", "", "")
                If Answer = MsgBoxResult.Yes Then
                    ' MeSetFilterButtonToGridFilter reads the field, not a parameter, so the field
                    ' must hold this button's index before the call.
                    CurFilterButtonIndex = ButtonIndex
                    MeSetFilterButtonToGridFilter()
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        
    End Sub

    Private Sub RepositionFilterLabel()
        Try
            ' Integer division centres the label, for example width 800 and label 200 give left
            ' 300. With a panel top of 10 and height 40, the label top is 54. A label wider than
            ' the form gets a negative left.
            Dim HorizCenter As Integer = (MeScaleWidth - lblFilter.Width) \ 2
            Dim NewTop As Integer = (panelFilterButton.Top + panelFilterButton.Height) + 4
            LabelMove(lblFilter, HorizCenter, NewTop, -1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        ShowPreferences(8)
    End Sub

    Private Sub mnuPopupListen_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuPopupListen.Click
        MeListen()
    End Sub

    Private Sub mnuPopupLoad_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuPopupLoad.Click
        MeMusicLoad()
    End Sub

    Private Sub mnuPreviewComments_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuPreviewComments.Click
        ' The toggle starts from the cached flag. This relies on MeGridCustomize resyncing the
        ' flag after any change made through the customize dialog.
        PreviewCommentsFlag = Not (PreviewCommentsFlag)
        XtraGridPreviewVisiblePut(GridControl1, PreviewCommentsFlag)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        ' Runs on every group level style event, keeping the expand and collapse buttons sized to
        ' the current grouping.
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub
	
	Private Sub cmdGridExpandAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub mnuFilterColorBackground_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuFilterColorBackground.Click
        ' Mode 1, 2 and 3 match the background, text and use-default menu items. The call applies
        ' to the button last right-clicked.
        Csds2X.MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 1)
    End Sub

    Private Sub mnuFilterColorText_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuFilterColorText.Click
        Csds2X.MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 2)
    End Sub

    Private Sub mnuFilterColorUseDefault_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuFilterColorUseDefault.Click
        Csds2X.MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 3)
    End Sub

    Private Sub MeHelp()
        HelpDatabase.ShowUniqueId(97, 0)
    End Sub

    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        ' Cancelling here keeps the grid menu closed wherever XtraGridDoubleClickOkay rejects the
        ' click position.
        If XtraGridDoubleClickOkay(GridControl1) = False Then e.Cancel = True
    End Sub

    Private Sub mnuSelectRandomRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectRandomRow.Click
        XtraGridSelectRandomRow(GridControl1)
    End Sub
End Class
