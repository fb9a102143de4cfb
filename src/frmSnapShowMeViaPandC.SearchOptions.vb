Imports csds2
Partial Friend Class frmSnapShowMeViaPandC
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 
	
	Private Sub chkFuzzy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFuzzy.CheckStateChanged
        SnapShowFuzzyFlag = CheckBoxIsChecked(chkFuzzy)
		FilterHasChanged()
	End Sub
	
	
	Private Sub chkNoInitialPrompt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoInitialPrompt.CheckStateChanged
        ' This flag does not affect the current results, so nothing is refiltered.
        SnapShowNoPromptFlag = CheckBoxIsChecked(chkNoInitialPrompt)
	End Sub
	
	
	Private Sub chkTryHeads_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTryHeads.CheckStateChanged
        SnapShowTryHeadsFlag = CheckBoxIsChecked(chkTryHeads)
        ' The heads setting refilters only when IsStaticSetFlag is set. Otherwise only the stored
        ' flag changes.
        If IsStaticSetFlag Then
            FilterHasChanged()
        End If
	End Sub
	
    Private Sub chkUseList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseList.CheckStateChanged
        SnapShowUseListFlag = CheckBoxIsChecked(chkUseList)

        ' With no list name there is no list to apply, so toggling the checkbox leaves the results
        ' alone.
        If ListName.Length > 0 Then
            FilterHasChanged()
        End If
    End Sub

    Private Sub cmdAfterClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAfterClose.Click
        ' Set the flag before repositioning, since the update follows ShowAfterFlag.
        ShowAfterFlag = False
        UpdatePositionPictureAfter()
        SetFocusTo(GridControl1)
    End Sub

    Private Sub cmdAfterOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAfterOpen.Click
        ShowAfterFlag = True
        UpdatePositionPictureAfter()
        SetFocusTo(GridControl1)
    End Sub

    Private Sub cmdClearAndStart2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAndStart2.Click
        ' Empty text is never added to history, so both boxes are cleared without creating history
        ' entries.
        comboPrefix.Text = ""
        comboSuffix.Text = ""
        MeStartSearch()
    End Sub

    Private Sub cmdEditList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditList.Click
        Dim rReturnFlag As Boolean
        LISTEDITX.ListEdit(ListName, False, rReturnFlag)
        ' The list display is refreshed only when the editor reports a change.
        If rReturnFlag Then
            UpdateUseList()
        End If
        SetFocusToStart()
    End Sub
	
	Private Sub cmdResetList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetList.Click
        LISTROUTX.ListUseCountsClear(ListName, 1)
        UpdateUseList()
        SetFocusToStart()
	End Sub
	
	
	Private Sub cmdSearchOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchOther.Click
		' FindOtherVal is set before the form unloads.
		FindOtherVal = 1
		PleaseUnloadMe()
	End Sub
	
	Private Sub cmdShowDefClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	
		Dim xWebHandl As Short
		SetFocusTo(GridControl1)
		' The control's index within the PREFIX_CMD_SHOWDEF group selects which WebHandl entry is
		' shown.
		xWebHandl = WebHandl(ControlArrayIndex(sender, PREFIX_CMD_SHOWDEF))
        DefShowDefinition(xWebHandl, 0)
		
	End Sub
	
	Private Sub cmdStartSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartSearch.Click
		MeStartSearch()
	End Sub
	
	Private Sub MeStartSearch()


        Try
            Dim bFlag As Boolean
            ' A failed prefix check stops the search before any history is touched.
            ValidatePrefix(bFlag)
            If bFlag Then Return
            Dim s As String = comboPrefix.Text.Trim()
            If s.Length > 0 Then
                PrefixHistory.Add(s, "", "")
                PrefixHistory.ComboBoxRefresh(comboPrefix, 0)
                ' Put the trimmed entry back after the history list is refreshed into the combo,
                ' so the box shows what was stored.
                comboPrefix.Text = s
            End If
            ' The prefix is already saved to history at this point, so a suffix that fails
            ' validation still leaves the prefix entry behind.
            ValidateSuffix(bFlag)
            If bFlag Then Return
            s = comboSuffix.Text.Trim()
            If s.Length > 0 Then
                SuffixHistory.Add(s, "", "")
                SuffixHistory.ComboBoxRefresh(comboSuffix, 0)
                comboSuffix.Text = s
            End If

            ' SearchFtt is cleared here, so this resize runs only on the first search that passes
            ' validation.
            If SearchFtt Then
                SearchFtt = False
                MeResize()
            End If

            LoadData()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdClearPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearPrefix.Click
        MeClearPrefix()
        FilterHasChanged()
    End Sub

    Private Sub MeClearPrefix()
        comboPrefix.Text = ""
        SetFocusToStart()
    End Sub

    Private Sub cmdClearSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearSuffix.Click
        MeClearSuffix()
        FilterHasChanged()
    End Sub

    Private Sub MeClearSuffix()
        comboSuffix.Text = ""
        SetFocusToStart()
    End Sub

    Private Sub MeViewSnapshot()

        Try
            ' With no row selected, focus is not moved.
            If XtraGridNothingIsSelected(GridControl1) Then Return
            Dim iSnapUsed As Integer = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_LAST_SNAPSHOT_USED, 0)
            ' A missing or zero value defaults to 0 and opens no viewer. Focus still returns to
            ' the grid.
            If iSnapUsed > 0 Then SnapshotDatabaseView(iSnapUsed, 0)
            SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    Private Sub comboMaxLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxLevel.SelectedIndexChanged
        ' Lowering Max below Min pulls Min down to match. For example, picking the third entry
        ' gives Max 3, and a Min of 5 becomes 3 with comboMinLevel.SelectedIndex set to 2.
        SnapShowMaxLevelIndex = comboMaxLevel.SelectedIndex + 1
        If SnapShowMaxLevelIndex < SnapShowMinLevelIndex Then
            SnapShowMinLevelIndex = SnapShowMaxLevelIndex
            comboMinLevel.SelectedIndex = SnapShowMinLevelIndex - 1
        End If
    End Sub


    '** 1st Assumption. Min is < or = Max
    Private Sub comboMinLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinLevel.SelectedIndexChanged
        SnapShowMinLevelIndex = comboMinLevel.SelectedIndex + 1
        If SnapShowMinLevelIndex > SnapShowMaxLevelIndex Then
            SnapShowMaxLevelIndex = SnapShowMinLevelIndex
            comboMaxLevel.SelectedIndex = SnapShowMaxLevelIndex - 1
        End If
	End Sub
	
End Class
