''' <summary>
''' The music database editor: the filter buttons (F1 clear, F2 filter editor, F3 help, then
''' the user's filters kept by the music database) and the filter colours.
''' </summary>
Partial Friend Class frmMusicEditDb

    Private Sub MeFilterButtonsInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Csds2X.MusicDatabase.FilterButtonArrayInit(Me, cmdFilterButton, panelFilterButton, ToolTip1, AddressOf cmdFilterButtonMouseUp)
            MeFilterButtonsRefresh(sender, e)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every resize, and Resize can fire before the Load handler has built the button
    ''' array, so a Nothing array means there is nothing to lay out yet; a minimized window is
    ''' skipped so the buttons are not rearranged for a near-zero client width. The width is kept in
    ''' MeScaleWidth and the shared routine rearranges the existing buttons to fit it.
    ''' </summary>
    Private Sub MeFilterButtonsRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If cmdFilterButton Is Nothing OrElse Me.WindowState = FormWindowState.Minimized Then Exit Sub
        MeScaleWidth = Me.ClientSize.Width
        Csds2X.MusicDatabase.FilterButtonArrayUpdate(cmdFilterButton, MeScaleWidth, panelFilterButton, ToolTip1)
    End Sub

    Private Sub GridView1_ColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ColumnFilterChanged
        XtraGridColumnFilterChanged(GridControl1, lblFilter)
        ' Centres the filter label under the buttons; Math.Max stops a label wider than the window
        ' going off the left edge. For example, a client width of 800 and a label width of 300
        ' give Left 250, and a label width of 900 gives -50, which becomes 0.
        lblFilter.Left = Math.Max(0, (Me.ClientSize.Width - lblFilter.Width) \ 2)
    End Sub

    Private Sub cmdFilterButtonMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            ' The index comes from the button's position in the control array. Buttons 1 to 3 are
            ' the fixed clear, editor and help buttons, and user filters start at button 4.
            CurFilterButtonIndex = ControlArrayIndex(sender, "cmdFilterButton")
            If e.Button = MouseButtons.Right Then
                ' The fixed buttons have no context menu. For the user filters the index is turned
                ' into the user filter number, so button 4 becomes filter 1, and the menu handlers
                ' below use that number.
                If CurFilterButtonIndex <= 3 Then Exit Sub
                CurFilterButtonIndex -= 3
                CurFilterRec = Csds2X.MusicDatabase.FilterButtonNthItemGet(CurFilterButtonIndex)
                ' An empty caption marks an unset slot, so apply, caption, clear and swap are
                ' disabled for it. The set-to-current-filter item is not changed here, so an empty
                ' slot can still be filled from the grid.
                Dim Exists As Boolean = CurFilterRec.Caption.Length > 0
                mnuFilterButtonInvoke.Text = "Apply filter" & If(Exists, "  -->  " & CurFilterRec.Caption, "")
                mnuFilterButtonSwap.Text = "Swap F" & CurFilterButtonIndex & " with another button"
                mnuFilterButtonInvoke.Enabled = Exists
                mnuFilterButtonEditCaption.Enabled = Exists
                mnuFilterButtonClear.Enabled = Exists
                mnuFilterButtonSwap.Enabled = Exists
                ContextMenuFilterButton.Show(DirectCast(sender, Control), e.Location)
            ElseIf e.Button = MouseButtons.Left Then
                Select Case CurFilterButtonIndex
                    Case 1 : XtraGridFiltersClear(GridControl1, True)
                    Case 2 : XtraGridFilterEditorShow(GridControl1)
                    Case 3 : Csds2X.MusicDatabase.FilterHelp()
                    ' Any other button applies a user filter: button 5, for example, applies user
                    ' filter 2.
                    Case Else : MeFilterButtonApply(CurFilterButtonIndex - 3)
                End Select
                ' Every left-click action hands the focus back to the grid.
                MeGridSetFocus()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tries the stored filter first. Only when the slot could not be applied does it offer to
    ''' store the grid's current filter there, with No as the default answer.
    ''' </summary>
    Private Sub MeFilterButtonApply(ByVal ButtonIndex As Integer)
        Dim Applied As Boolean
        Csds2X.MusicDatabase.FilterButtonApply(GridControl1, lblFilter, ButtonIndex, Applied)
        If Applied Then Exit Sub
        If MyMsgBox2X.MyMsgBox2("F" & ButtonIndex & "  -  Music filter button is not set." & vbCrLf & vbCrLf & "Set button to current filter?", _
                MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Filter button not set", MyMsgBox2X.MMB2.MUSIC, 512, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
        ' MeSetFilterButtonToGridFilter reads the slot from CurFilterButtonIndex, so that field
        ' must hold the user filter number, not the raw button index, before the call.
        CurFilterButtonIndex = ButtonIndex
        MeSetFilterButtonToGridFilter()
    End Sub

    Private Sub MeSetFilterButtonToGridFilter()
        Dim Ok As Boolean
        Csds2X.MusicDatabase.FilterButtonSetToGridFilter(GridControl1, CurFilterButtonIndex, Ok)
        ' Once the slot is stored it is applied at once through MeFilterButtonApply, so the grid
        ' and its filter label show the result of the button.
        If Ok Then MeFilterButtonApply(CurFilterButtonIndex)
    End Sub

    ' The menu opens only from a user filter button (cmdFilterButtonMouseUp).
    Private Sub ContextMenuFilterButton_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuFilterButton.Opening
        e.Cancel = CurFilterButtonIndex <= 0
    End Sub

    ''' <summary>
    ''' The menu handlers act on CurFilterButtonIndex, which the right-click in
    ''' cmdFilterButtonMouseUp has already turned into a user filter number.
    ''' </summary>
    Private Sub mnuFilterButtonInvoke_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterButtonInvoke.Click
        MeFilterButtonApply(CurFilterButtonIndex)
    End Sub

    Private Sub mnuFilterButtonSetToGridFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSetToGridFilter.Click
        MeSetFilterButtonToGridFilter()
    End Sub

    Private Sub mnuFilterButtonEditCaption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterButtonEditCaption.Click
        Csds2X.MusicDatabase.FilterButtonEditCaption(CurFilterButtonIndex)
    End Sub

    Private Sub mnuFilterButtonClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterButtonClear.Click
        Csds2X.MusicDatabase.FilterButtonClear(CurFilterButtonIndex, 0)
    End Sub

    Private Sub mnuFilterButtonSwap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSwap.Click
        Csds2X.MusicDatabase.FilterButtonSwap(CurFilterButtonIndex)
    End Sub

    Private Sub mnuFilterColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilterColorBackground.Click, mnuFilterColorText.Click, mnuFilterColorUseDefault.Click
        ' The clicked item is mapped to a colour mode: background is 1, text is 2, and use-default
        ' is 3.
        Csds2X.MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, If(sender Is mnuFilterColorBackground, 1, If(sender Is mnuFilterColorText, 2, 3)))
    End Sub

End Class
