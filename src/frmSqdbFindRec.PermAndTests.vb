Partial Friend Class frmSqdbFindRec
    ' Tab 0 finds one perm (typed as perm text, perm number or FASR symbol, shown as dancers);
    ' tab 1 is the generalized search, one check box (F1 to F12) per test. OK stores the search
    ' in SqdbSearchRec.

    Private MePerm4 As Integer
    ''' <summary>
    ''' False while Me_Load fills the controls. The Leave, TextChanged and check-box handlers test
    ''' it so they neither parse perms nor overwrite SqdbFindSkipDeletedFlag during loading.
    ''' </summary>
    Private MeLoadedFlag As Boolean

    ''' <summary>The tests of tab 1 in F-key order, each with the controls it turns on.</summary>
    Private Function TestRows() As Control()()
        ' A new array is built on each call. The row index equals the F-key offset (F1 is row 0),
        ' element 0 is the check box, and the remaining controls are enabled by it. Me_KeyDown,
        ' UpdateEnabled and MeOk all rely on this order.
        Return New Control()() {
            New Control() {chkRecord, txtStartRec, txtEndRec, cmdMinRec, cmdMaxRec},
            New Control() {chkLevel, ComboStartLevel, ComboEndLevel},
            New Control() {chkText, txtText},
            New Control() {chkProof, GroupBoxProofread},
            New Control() {chkPrivate, GroupBoxPrivate},
            New Control() {chkUseCount, txtStartUseCount, txtEndUseCount},
            New Control() {chkHandle, txtHandle},
            New Control() {chkQuickie, txtStartQuickie, txtEndQuickie},
            New Control() {chkLastLevel, ComboStartLastLevel, ComboEndLastLevel},
            New Control() {chkUserId, ComboAuthor},
            New Control() {chkSearchOnTlm, PanelTlm},
            New Control() {chkDeleted, GroupBoxDeleted}}
    End Function

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Starts as Cancel, so closing by any path other than MeOk reports Cancel.
            ReturnValue = MsgBoxResult.Cancel
            CsdsX.UseMainIcon(Me)
            Text = "Find " & SQDBRT2X.SqdbDatabaseName & " Records"
            ' Dancers are filled 1 to 8, so pictureDancer(0) stays unused. Labels 0 to 3 take the
            ' letters A, C, E and Y in that order.
            ReDim pictureDancer(8)
            ReDim lblSpot(3)
            For I As Integer = 1 To 8
                pictureDancer(I) = New PictureBox With {.Name = PREFIX_IMAGE_DANCER & I, .Visible = False}
                TabPage0.Controls.Add(pictureDancer(I))
            Next I
            For I As Integer = 0 To 3
                lblSpot(I) = New Label With {.Name = PREFIX_LBL_SPOT & I, .Text = "ACEY".Substring(I, 1), .AutoSize = True, .Visible = False}
                TabPage0.Controls.Add(lblSpot(I))
            Next I
            comboFormation.Items.Clear()
            For I As Integer = 1 To SqdbDisplayRecordX.SQDB_N_FORMATION
                ComboBoxRoutX.ComboBoxAddItem(comboFormation, SqdbDisplayRecordX.SqdbFormationName(I), I)
            Next I
            ' The formation is not chosen by hand: it follows the perm.
            comboFormation.Enabled = False
            DisplayRec.LargeDancerSize = 32
            DisplayRec.HalfLargeDancerSize = 16
            LEVROUTX.LevelsFillComboBox(ComboStartLevel, -1, 1)
            LEVROUTX.LevelsFillComboBox(ComboEndLevel, -1, 2)
            LEVROUTX.LevelsFillComboBox(ComboStartLastLevel, -1, 1)
            LEVROUTX.LevelsFillComboBox(ComboEndLastLevel, -1, 2)
            USERROUTX.UserFillComboBox(ComboAuthor, 99)
            With SqdbSearchRec
                MePerm4 = .FindPerm4
                Dim Bad As Boolean
                ' PermNumberToStateData is used only for its Bad flag. A non-positive or rejected
                ' stored perm falls back to the perm of StateDataSquareUp(8).
                If MePerm4 > 0 Then PermNumberToStateData(MePerm4, Bad)
                If MePerm4 <= 0 OrElse Bad Then MePerm4 = StateDataToPermNumberWithError(StateDataRoutinesX.StateDataSquareUp(8), 0)
                CheckBoxSetValue(chkRecord, .SearchByRecordIndexFlag)
                ' Zero record bounds show the whole range, from 1 to the database's record count.
                txtStartRec.Text = CStr(If(.StartRecord4 > 0, .StartRecord4, 1))
                txtEndRec.Text = CStr(If(.EndRecord4 > 0, .EndRecord4, SQDBRT2X.SqdbDatabaseNRec4))
                CheckBoxSetValue(chkLevel, .SearchByLevelFlag)
                ' Level indexes are 1-based and combo indexes are 0-based, so StartLevelIndex 3
                ' selects item 2. An index out of range leaves the selection unchanged.
                If .StartLevelIndex > 0 AndAlso .StartLevelIndex <= ComboStartLevel.Items.Count Then ComboStartLevel.SelectedIndex = .StartLevelIndex - 1
                If .EndLevelIndex > 0 AndAlso .EndLevelIndex <= ComboEndLevel.Items.Count Then ComboEndLevel.SelectedIndex = .EndLevelIndex - 1
                CheckBoxSetValue(chkText, .SearchByTextFlag)
                txtText.Text = If(.Text, "")
                CheckBoxSetValue(chkProof, .SearchByProofFlag)
                optProofYes.Checked = .ProofFlag : optProofNo.Checked = Not .ProofFlag
                CheckBoxSetValue(chkPrivate, .SearchByPrivateFlag)
                optPrivateYes.Checked = .PrivateFlag : optPrivateNo.Checked = Not .PrivateFlag
                CheckBoxSetValue(chkUseCount, .SearchByUseCountFlag)
                ' An end count of 0 is shown as 9999, the same default NumOf uses in MeOk.
                txtStartUseCount.Text = CStr(.StartUseCount) : txtEndUseCount.Text = CStr(If(.EndUseCount > 0, .EndUseCount, 9999))
                CheckBoxSetValue(chkHandle, .SearchByHandleFlag)
                ' Handle 0 is shown as an empty box.
                txtHandle.Text = If(.Handle > 0, CStr(.Handle), "")
                CheckBoxSetValue(chkQuickie, .SearchByQuickieFlag)
                txtStartQuickie.Text = CStr(.StartQuickie) : txtEndQuickie.Text = CStr(If(.EndQuickie > 0, .EndQuickie, 9999))
                CheckBoxSetValue(chkLastLevel, .SearchByLastLevelFlag)
                If .StartLastLevelIndex > 0 AndAlso .StartLastLevelIndex <= ComboStartLastLevel.Items.Count Then ComboStartLastLevel.SelectedIndex = .StartLastLevelIndex - 1
                If .EndLastLevelIndex > 0 AndAlso .EndLastLevelIndex <= ComboEndLastLevel.Items.Count Then ComboEndLastLevel.SelectedIndex = .EndLastLevelIndex - 1
                CheckBoxSetValue(chkUserId, .SearchByUserIdFlag)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(ComboAuthor, .UserId, Nothing, 0)
                CheckBoxSetValue(chkSearchOnTlm, .SearchByDateFlag)
                ' The dates are loaded only when the date test is on. Otherwise the pickers keep
                ' their own values.
                If .SearchByDateFlag Then dtDateBegin.Value = .StartDate : dtDateEnd.Value = .EndDate
                CheckBoxSetValue(chkDeleted, .SearchByDeletedFlag)
                optDeletedYes.Checked = .DeletedFlag : optDeletedNo.Checked = Not .DeletedFlag
            End With
            CheckBoxSetValue(chkSkipDeleted, SqdbFindSkipDeletedFlag)
            ' The stored tab is clamped to 0 or 1, and SearchType - 1 is the default. Example:
            ' SearchType 2 with nothing stored opens tab 1, and a stored 5 also becomes 1.
            SSTab1.SelectedIndex = Math.Max(0, Math.Min(1, RegistryX.RegistryReadInt32(REG_SSTAB_INDEX, SqdbSearchRec.SearchType - 1)))
            MeShowPerm()
            UpdateEnabled()
            MeLoadedFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        ' Activated and Shown share this handler, and ThisFormFtt makes the focus step run only
        ' once, on whichever event comes first.
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        If SSTab1.SelectedIndex = 0 Then txtTextString.Focus()
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The tab is saved on every close, Cancel included.
        RegistryX.RegistryWriteInt32(REG_SSTAB_INDEX, SSTab1.SelectedIndex)
    End Sub

    ''' <summary>F1 to F12 turn the generalized search's tests on and off; Return is OK.</summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 Then
            e.Handled = True
            SSTab1.SelectedIndex = 1
            ' KeyCode - F1 gives the row, so F3 selects row 2, chkText. Toggling it raises
            ' CheckStateChanged, which updates the enabled controls.
            Dim Chk As CheckBox = CType(TestRows()(e.KeyCode - Keys.F1)(0), CheckBox)
            Chk.Checked = Not Chk.Checked
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            Close()
        End If
    End Sub

    ''' <summary>Shows MePerm4 as perm text, perm number, FASR symbol, formation and dancers.</summary>
    Private Sub MeShowPerm()
        ' All three boxes are rewritten from MePerm4, so rejected text in any of them is replaced
        ' by the last good perm.
        txtTextString.Text = SQDBROUTX.PermNumberToPermStr(MePerm4)
        txtNumericPerm.Text = CStr(MePerm4)
        txtFasr.Text = DAVISX.PermNumberToFasrStr(MePerm4)
        SqdbDisplayRecordX.SqdbUpdatePermDep(Me, DisplayRec, MePerm4, 0, CoupleInSpotA)
    End Sub

    ''' <summary>Takes a new perm when it is one; otherwise the last good one stays shown.</summary>
    Private Sub MeSetPerm(ByVal Perm4 As Integer, ByVal OkFlag As Boolean, ByVal What As String)
        If OkFlag Then
            Dim Bad As Boolean
            ' A value that parsed is still refused when PermNumberToStateData sets Bad.
            PermNumberToStateData(Perm4, Bad)
            OkFlag = Not Bad
        End If
        If OkFlag Then
            MePerm4 = Perm4
        ElseIf What.Length > 0 Then
            MyMsgBox2X.MyMsgBoxExclamation("Not a position: " & What)
        End If
        ' Runs on both paths, so the boxes always end up showing MePerm4.
        MeShowPerm()
    End Sub

    Private Sub MeReadPermText()
        Dim Perm4 As Integer
        Dim Ok As Boolean
        ' Leaving the box unchanged neither re-parses the text nor shows a message.
        If txtTextString.Text.Trim = SQDBROUTX.PermNumberToPermStr(MePerm4) Then Exit Sub
        SQDBROUTX.PermStrToPermNumber(txtTextString.Text.Trim, Perm4, Ok, 1)
        MeSetPerm(Perm4, Ok, txtTextString.Text.Trim)
    End Sub

    Private Sub MeReadPermNumber()
        If txtNumericPerm.Text.Trim = CStr(MePerm4) Then Exit Sub
        Dim Perm4 As Integer
        MeSetPerm(Perm4, Integer.TryParse(txtNumericPerm.Text.Trim, Perm4), txtNumericPerm.Text.Trim)
    End Sub

    Private Sub MeReadFasr()
        ' Compared without case, so changing only the letter case is not re-parsed.
        If txtFasr.Text.Trim.ToUpper = DAVISX.PermNumberToFasrStr(MePerm4).ToUpper Then Exit Sub
        Dim Perm4 As Integer
        Dim Ok As Boolean
        DAVISX.FasrStrToPermNumber(txtFasr.Text.Trim, Perm4, Ok)
        MeSetPerm(Perm4, Ok, txtFasr.Text.Trim)
    End Sub

    Private Sub txtTextString_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTextString.KeyDown
        ' Return here commits the perm text instead of pressing OK.
        If e.KeyCode = Keys.Return Then e.Handled = True : MeReadPermText()
    End Sub

    Private Sub txtTextString_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtTextString.Leave
        If MeLoadedFlag Then MeReadPermText()
    End Sub

    Private Sub txtNumericPerm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNumericPerm.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True : MeReadPermNumber()
        ElseIf Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFasr_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtFasr.KeyPress
        If e.KeyChar = ChrW(13) Then e.Handled = True : MeReadFasr()
    End Sub

    Private Sub txtFasr_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtFasr.Leave
        If MeLoadedFlag Then MeReadFasr()
    End Sub

    Private Sub txtPerm_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtTextString.Enter, txtNumericPerm.Enter, txtFasr.Enter, txtText.Enter,
            txtHandle.Enter, txtStartRec.Enter, txtEndRec.Enter, txtStartUseCount.Enter, txtEndUseCount.Enter, txtStartQuickie.Enter, txtEndQuickie.Enter
        ' Selecting all on entry lets typing replace the whole value.
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>The number fields of tab 1 take digits only; Return is OK.</summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtHandle.KeyPress, txtStartRec.KeyPress, txtEndRec.KeyPress,
            txtStartUseCount.KeyPress, txtEndUseCount.KeyPress, txtStartQuickie.KeyPress, txtEndQuickie.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True : MeOk()
        ElseIf Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>An empty or too large number field takes its default back.</summary>
    Private Sub txtNumber_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtHandle.Leave, txtStartRec.Leave, txtEndRec.Leave,
            txtStartUseCount.Leave, txtEndUseCount.Leave, txtStartQuickie.Leave, txtEndQuickie.Leave
        Dim T As TextBox = CType(sender, TextBox)
        ' The handle is left as typed. MeOk treats an empty or zero handle as no handle test.
        If T Is txtHandle Then Exit Sub
        Dim V As Integer
        If Not Integer.TryParse(T.Text.Trim, V) Then
            ' Defaults when the text does not parse (empty, or too big for Integer): start record
            ' 1, end record the record count, end use count and end quickie 9999, and 0 for the
            ' rest.
            T.Text = If(T Is txtStartRec, "1", If(T Is txtEndRec, CStr(SQDBRT2X.SqdbDatabaseNRec4), If(T Is txtEndUseCount OrElse T Is txtEndQuickie, "9999", "0")))
        ElseIf (T Is txtStartRec OrElse T Is txtEndRec) AndAlso V > SQDBRT2X.SqdbDatabaseNRec4 Then
            T.Text = CStr(SQDBRT2X.SqdbDatabaseNRec4)
        End If
    End Sub

    Private Sub txtRec_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtStartRec.TextChanged, txtEndRec.TextChanged
        ' The Focused test ticks chkRecord only for the user's own typing. Loading and the Min and
        ' Max buttons set the text without focus, and the buttons tick the box themselves.
        If MeLoadedFlag AndAlso CType(sender, TextBox).Focused Then chkRecord.Checked = True
    End Sub

    Private Sub txtNumericPerm_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNumericPerm.TextChanged
        ' TryParse is called only for its success, and its value is discarded. The label turns red
        ' when the text is not a whole number.
        lblPermNumeric.ForeColor = If(Integer.TryParse(txtNumericPerm.Text.Trim, Nothing), SystemColors.ControlText, Color.Red)
    End Sub

    Private Sub lblPermNumeric_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblPermNumeric.Click
        txtNumericPerm.Focus()
    End Sub

    Private Sub txtText_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtText.KeyDown
        If e.KeyCode = Keys.Return Then e.Handled = True : MeOk()
    End Sub

    Private Sub cmdHelpFasr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelpFasr.Click
        MyMsgBox2X.MyMsgBox2NoReturn("A FASR symbol names a position in a few characters, for example B1p, 1/2L3c, 3W2o or 4Q4r;" &
            " it may start with 1/2, 0, 3 or 4.", MsgBoxStyle.Information, "FASR symbol", MyMsgBox2X.MMB2.ME)
    End Sub

    Private Sub cmdMaxRec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMaxRec.Click
        txtEndRec.Text = CStr(SQDBRT2X.SqdbDatabaseNRec4)
        chkRecord.Checked = True
    End Sub

    Private Sub cmdMinRec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMinRec.Click
        txtStartRec.Text = "1"
        chkRecord.Checked = True
    End Sub

    Private Sub UpdateEnabled()
        For Each Row As Control() In TestRows()
            For K As Integer = 1 To Row.Length - 1
                ' Each row's controls after the check box follow that check box.
                Row(K).Enabled = CType(Row(0), CheckBox).Checked
            Next K
        Next
    End Sub

    Private Sub chkTest_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRecord.CheckStateChanged, chkLevel.CheckStateChanged,
            chkText.CheckStateChanged, chkProof.CheckStateChanged, chkPrivate.CheckStateChanged, chkUseCount.CheckStateChanged, chkHandle.CheckStateChanged,
            chkQuickie.CheckStateChanged, chkLastLevel.CheckStateChanged, chkUserId.CheckStateChanged, chkSearchOnTlm.CheckStateChanged, chkDeleted.CheckStateChanged
        UpdateEnabled()
    End Sub

    Private Sub chkSkipDeleted_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSkipDeleted.CheckStateChanged
        ' Takes effect at once, so the choice stays even if the form is then cancelled.
        If MeLoadedFlag Then SqdbFindSkipDeletedFlag = chkSkipDeleted.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    ''' <summary>
    ''' Gives the default for an empty or non-numeric box.
    ''' </summary>
    Private Function NumOf(ByVal T As TextBox, ByVal DefaultValue As Integer) As Integer
        Dim V As Integer
        Return If(Integer.TryParse(T.Text.Trim, V), V, DefaultValue)
    End Function

    ''' <summary>Stores the search in SqdbSearchRec (and the registry) and closes with OK.</summary>
    Private Sub MeOk()
        Try
            If SSTab1.SelectedIndex = 0 Then
                ' Reads any pending perm text first, so a perm typed but never committed is still
                ' used.
                MeReadPermText()
                SqdbFindInitFindByPerm(MePerm4)
            Else
                ' Refuses a generalized search with no test on.
                If Not TestRows().Any(Function(R) CType(R(0), CheckBox).Checked) Then
                    MyMsgBox2X.MyMsgBoxExclamation("Check at least one test (F1 to F12).")
                    Exit Sub
                End If
                With SqdbSearchRec
                    .SearchType = 2
                    .SearchByRecordIndexFlag = chkRecord.Checked
                    ' The start is raised to at least 1 and the end is capped at the record count.
                    ' An empty range is refused only when the record test is on. Example: start 40
                    ' and end 10 gives the message.
                    .StartRecord4 = Math.Max(1, NumOf(txtStartRec, 1))
                    .EndRecord4 = Math.Min(SQDBRT2X.SqdbDatabaseNRec4, NumOf(txtEndRec, SQDBRT2X.SqdbDatabaseNRec4))
                    If .SearchByRecordIndexFlag AndAlso .StartRecord4 > .EndRecord4 Then
                        MyMsgBox2X.MyMsgBoxExclamation("The record range is empty.")
                        Exit Sub
                    End If
                    .SearchByLevelFlag = chkLevel.Checked
                    ' SelectedIndex -1 (no selection) is stored as 0.
                    .StartLevelIndex = ComboStartLevel.SelectedIndex + 1 : .EndLevelIndex = ComboEndLevel.SelectedIndex + 1
                    .SearchByTextFlag = chkText.Checked : .Text = txtText.Text.Trim
                    .SearchByProofFlag = chkProof.Checked : .ProofFlag = optProofYes.Checked
                    .SearchByPrivateFlag = chkPrivate.Checked : .PrivateFlag = optPrivateYes.Checked
                    .SearchByUseCountFlag = chkUseCount.Checked
                    .StartUseCount = NumOf(txtStartUseCount, 0) : .EndUseCount = NumOf(txtEndUseCount, 9999)
                    ' The handle test counts only with a positive handle. Handle is capped to fit
                    ' a Short, so 40000 is stored as 32767.
                    .SearchByHandleFlag = chkHandle.Checked AndAlso NumOf(txtHandle, 0) > 0
                    .Handle = CShort(Math.Min(Short.MaxValue, NumOf(txtHandle, 0)))
                    .SearchByQuickieFlag = chkQuickie.Checked
                    .StartQuickie = NumOf(txtStartQuickie, 0) : .EndQuickie = NumOf(txtEndQuickie, 9999)
                    .SearchByLastLevelFlag = chkLastLevel.Checked
                    .StartLastLevelIndex = ComboStartLastLevel.SelectedIndex + 1 : .EndLastLevelIndex = ComboEndLastLevel.SelectedIndex + 1
                    .SearchByUserIdFlag = chkUserId.Checked
                    .UserId = CShort(ComboBoxRoutX.ComboBoxGetSelectedItemId(ComboAuthor))
                    .SearchByDateFlag = chkSearchOnTlm.Checked
                    ' .Date drops the time of day, leaving whole days.
                    .StartDate = dtDateBegin.Value.Date : .EndDate = dtDateEnd.Value.Date
                    .SearchByDeletedFlag = chkDeleted.Checked : .DeletedFlag = optDeletedYes.Checked
                End With
            End If
            ' On both tabs the skip-deleted choice is stored and the search is written to the
            ' registry before closing with OK.
            SqdbFindSkipDeletedFlag = chkSkipDeleted.Checked
            SqdbSearchRecRegistryWrite()
            ReturnValue = MsgBoxResult.Ok
            Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
