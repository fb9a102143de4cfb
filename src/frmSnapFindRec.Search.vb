Partial Friend Class frmSnapFindRec

    ''' <summary>Each flag check box with its Yes/No panel and its Yes button.</summary>
    Private Function FlagRows() As Object()()
        Return New Object()() {
            New Object() {chkSearchOnPrivate, PanelFlagPrivate, optPrivateYes, optPrivateNo},
            New Object() {chkSearchOnProtected, PanelFlagProtected, optProtectedYes, optProtectedNo},
            New Object() {chkSearchOnNoFuzzy, PanelFlagNoFuzzy, optNoFuzzyYes, optNoFuzzyNo},
            New Object() {chkSearchOnNonStandard, PanelFlagNonStandard, optNonStandardYes, optNonStandardNo},
            New Object() {chkSearchOnBefCircular, PanelFlagBefCircular, optBefCircularYes, optBefCircularNo},
            New Object() {chkSearchOnAftCircular, PanelFlagAftCircular, optAftCircularYes, optAftCircularNo},
            New Object() {chkSearchOnAsymmetric, PanelFlagAsymmetric, optAsymmetricYes, optAsymmetricNo},
            New Object() {chkSearchOnDeleted, PanelFlagDeleted, optDeletedYes, optDeletedNo},
            New Object() {chkSearchOnGetoutGen, PanelFlagGetoutGenerated, optGetoutGenYes, optGetoutGenNo},
            New Object() {chkSearchOnHex, PanelFlagHex, optHexYes, optHexNo},
            New Object() {chkSearchOnMirrorSame, PanelFlagMirrorSame, optMirrorSameYes, optMirrorSameNo},
            New Object() {chkSearchOnResolve, PanelFlagResolve, optResolveYes, optResolveNo},
            New Object() {chkSearchOnSexDep, PanelFlagSexDependent, optSexDepYes, optSexDepNo},
            New Object() {chkSearchOnMasterId, PanelFlagHasMasterId, optMasterIdYes, optMasterIdNo}}
    End Function

    ''' <summary>
    ''' Fills the lists first and then copies the saved SnapSearchRec into the controls. The combo
    ''' selections need their items to be present already.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Starts as Cancel, so closing by Escape, by the title bar or after a load error
            ' reports Cancel. Only MeOk sets Ok.
            ReturnValue = MsgBoxResult.Cancel
            CsdsX.UseMainIcon(Me)
            Text = If(FindAllFlag, "Snapshot - Find All", "Snapshot - Find a Record")
            USERROUTX.UserFillComboBox(comboAuthor, 99)
            SNAPROUTX.SnapPriorityListInitialize(comboPriority)
            LEVROUTX.LevelsFillComboBox(comboLevelBegin, -1, 1)
            LEVROUTX.LevelsFillComboBox(comboLevelEnd, -1, 2)
            ' A record whose FindHandle is Nothing is taken as not yet set up and is cleared. A
            ' record kept from an earlier search is left alone, so its criteria show again.
            If SnapSearchRec.FindHandle Is Nothing Then SNAPROUTX.SnapSearchRecClear(SnapSearchRec)
            With SnapSearchRec
                CheckBoxSetValue(chkSearchOnExactCall, .SearchOnExactCallFlag)
                CheckBoxSetValue(chkSearchOnPartialCallTxt, .SearchOnPartialCallFlagTxt)
                CheckBoxSetValue(chkSearchOnPartialCallHdl, .SearchOnPartialCallFlagHdl)
                CheckBoxSetValue(chkSearchOnTag, .SearchOnTagFlag)
                ' Both call boxes show the same FindStr because MeOk stores only one string. That
                ' string is the exact text when exact search is on, otherwise the partial text.
                txtExactSearchStr.Text = If(.FindStr, "")
                txtPartialSearchStr.Text = If(.FindStr, "")
                txtPartialHandleList.Text = If(.FindHandleStr, "")
                txtTagSearchStr.Text = If(.FindTagStr, "")
                CheckBoxSetValue(chkSearchOnAuthor, .SearchOnAuthorFlag)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboAuthor, .UserId, Nothing, 0)
                ' Equal is chosen whenever author search is off, so turning the search on starts
                ' from Equal.
                optAuthorEqual.Checked = .AuthorEqualFlag OrElse Not .SearchOnAuthorFlag
                optAuthorNotEqual.Checked = Not optAuthorEqual.Checked
                CheckBoxSetValue(chkSearchOnNDan, .SearchOnNDanFlag)
                ' A MaxNDan of 0 means no range was saved, so the defaults 1 to 16 are used. Each
                ' value is clamped to the control's Minimum and Maximum, because a NumericUpDown
                ' throws when Value is set outside them. For example, with MaxNDan 0 and a Maximum
                ' of 8, the upper box gets 8.
                UpDownMinNDan.Value = Math.Max(UpDownMinNDan.Minimum, Math.Min(UpDownMinNDan.Maximum, If(.MaxNDan > 0, .MinNDan, 1)))
                UpDownMaxNDan.Value = Math.Max(UpDownMaxNDan.Minimum, Math.Min(UpDownMaxNDan.Maximum, If(.MaxNDan > 0, .MaxNDan, 16)))
                CheckBoxSetValue(chkSearchOnNBeat, .SearchOnNBeatFlag)
                ' MinNBeat gets no default, only the clamp. A cleared value of 0 becomes the
                ' control's Minimum.
                UpDownMinNBeat.Value = Math.Max(UpDownMinNBeat.Minimum, Math.Min(UpDownMinNBeat.Maximum, .MinNBeat))
                UpDownMaxNBeat.Value = Math.Max(UpDownMaxNBeat.Minimum, Math.Min(UpDownMaxNBeat.Maximum, If(.MaxNBeat > 0, .MaxNBeat, 16)))
                CheckBoxSetValue(chkSearchOnPriority, .SearchOnPriorityFlag)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPriority, .Priority, Nothing, 0)
                optPriorityEqual.Checked = .PriorityEqualFlag OrElse Not .SearchOnPriorityFlag
                optPriorityNotEqual.Checked = Not optPriorityEqual.Checked
                CheckBoxSetValue(chkSearchOnTlm, .SearchOnTlmFlag)
                ' In a single-line If both statements after Then are conditional. When date search
                ' is off, the pickers keep their current values.
                If .SearchOnTlmFlag Then dtDateBegin.Value = .MinTlm : dtDateEnd.Value = .MaxTlm
                CheckBoxSetValue(chkSearchOnLevel, .SearchOnLevelFlag)
                ' The saved level indexes are 1-based, so 3 selects item 2. A value of 0 or one
                ' past the item count leaves the selection unchanged.
                If .MinLevelIndex > 0 AndAlso .MinLevelIndex <= comboLevelBegin.Items.Count Then comboLevelBegin.SelectedIndex = .MinLevelIndex - 1
                If .MaxLevelIndex > 0 AndAlso .MaxLevelIndex <= comboLevelEnd.Items.Count Then comboLevelEnd.SelectedIndex = .MaxLevelIndex - 1
                CheckBoxSetValue(chkAllActiveAtEnd, .AllActiveAtEndFlag)
                ' Even indexes hold the search-on flags and odd indexes hold the Yes values, in
                ' FlagRows order.
                Dim Values() As Boolean = {.SearchOnPrivateFlag, .PrivateValueFlag, .SearchOnProtectedFlag, .ProtectedValueFlag,
                    .SearchOnNoFuzzyFlag, .NoFuzzyValueFlag, .SearchOnNonStandardFlag, .NonStandardValueFlag,
                    .SearchOnBefCircularFlag, .BefCircularValueFlag, .SearchOnAftCircularFlag, .AftCircularValueFlag,
                    .SearchOnAsymmetricFlag, .AsymmetricValueFlag, .SearchOnDeletedFlag, .DeletedValueFlag,
                    .SearchOnGetoutGenFlag, .GetoutGenValueFlag, .SearchOnHexFlag, .HexValueFlag,
                    .SearchOnMirrorSameFlag, .MirrorSameValueFlag, .SearchOnResolveFlag, .ResolveValueFlag,
                    .SearchOnSexDepFlag, .SexDepValueFlag, .SearchOnMasterIdFlag, .MasterIdValueFlag}
                Dim Rows()() As Object = FlagRows()
                For I As Integer = 0 To Rows.Length - 1
                    CheckBoxSetValue(CType(Rows(I)(0), CheckBox), Values(2 * I))
                    ' Yes and No are set from the same value, so exactly one of them ends up
                    ' checked.
                    CType(Rows(I)(2), RadioButton).Checked = Values(2 * I + 1)
                    CType(Rows(I)(3), RadioButton).Checked = Not Values(2 * I + 1)
                Next I
            End With
            ' Brings the enabled states and the OK button into line with the loaded check boxes.
            UpdateEnabled()
        Catch ex As Exception
            ' The error is reported and the form stays up with ReturnValue still Cancel.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both Activated and Shown, but the body runs only while ThisFormFtt is True. Clearing
    ''' it keeps later activations from moving the focus back.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        If chkSearchOnExactCall.Checked Then txtExactSearchStr.Focus()
    End Sub

    ''' <summary>F1 to F4 turn on and go to the exact call, partial text, partial handles and tag fields.</summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim Chk As CheckBox = Nothing, Txt As TextBox = Nothing
        Select Case e.KeyCode
            Case Keys.F1 : Chk = chkSearchOnExactCall : Txt = txtExactSearchStr
            Case Keys.F2 : Chk = chkSearchOnPartialCallTxt : Txt = txtPartialSearchStr
            Case Keys.F3 : Chk = chkSearchOnPartialCallHdl : Txt = txtPartialHandleList
            Case Keys.F4 : Chk = chkSearchOnTag : Txt = txtTagSearchStr
            ' Escape closes without touching ReturnValue, so the caller sees the Cancel set in
            ' Me_Load.
            Case Keys.Escape : e.Handled = True : Close() : Exit Sub
        End Select
        ' Chk stays Nothing for any other key, and that key is left unhandled.
        If Chk IsNot Nothing Then
            e.Handled = True
            ' Checking the box raises CheckStateChanged, and UpdateEnabled then enables the text
            ' box. That has to happen before Focus, because a disabled control cannot take the
            ' focus.
            Chk.Checked = True
            Txt.Focus()
        End If
    End Sub

    ''' <summary>Each value field is usable only while its check box is on.</summary>
    Private Sub UpdateEnabled()
        txtExactSearchStr.Enabled = chkSearchOnExactCall.Checked
        txtPartialSearchStr.Enabled = chkSearchOnPartialCallTxt.Checked
        txtPartialHandleList.Enabled = chkSearchOnPartialCallHdl.Checked
        txtTagSearchStr.Enabled = chkSearchOnTag.Checked
        panelAuthor.Enabled = chkSearchOnAuthor.Checked
        panelNDan.Enabled = chkSearchOnNDan.Checked
        panelNBeat.Enabled = chkSearchOnNBeat.Checked
        panelPriority.Enabled = chkSearchOnPriority.Checked
        panelTLM.Enabled = chkSearchOnTlm.Checked
        panelLevel.Enabled = chkSearchOnLevel.Checked
        ' Item 1 of each row is the panel holding that flag's Yes and No buttons.
        For Each Row As Object() In FlagRows()
            CType(Row(1), Panel).Enabled = CType(Row(0), CheckBox).Checked
        Next
        ' OK is usable only while at least one criterion is ticked. The Return handlers test
        ' cmdOK.Enabled too, so Enter cannot accept an empty search.
        cmdOK.Enabled = chkSearchOnExactCall.Checked OrElse chkSearchOnPartialCallTxt.Checked OrElse chkSearchOnPartialCallHdl.Checked OrElse
            chkSearchOnTag.Checked OrElse chkSearchOnAuthor.Checked OrElse chkSearchOnNDan.Checked OrElse chkSearchOnNBeat.Checked OrElse
            chkSearchOnPriority.Checked OrElse chkSearchOnTlm.Checked OrElse chkSearchOnLevel.Checked OrElse chkAllActiveAtEnd.Checked OrElse
            FlagRows().Any(Function(R) CType(R(0), CheckBox).Checked)
    End Sub

    ''' <summary>
    ''' One handler serves every check box. A new check box must be added to this Handles list, or
    ''' its field and the OK button will not follow it.
    ''' </summary>
    Private Sub chkSearch_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAllActiveAtEnd.CheckStateChanged,
            chkSearchOnAsymmetric.CheckStateChanged, chkSearchOnAuthor.CheckStateChanged, chkSearchOnDeleted.CheckStateChanged,
            chkSearchOnExactCall.CheckStateChanged, chkSearchOnGetoutGen.CheckStateChanged, chkSearchOnHex.CheckStateChanged,
            chkSearchOnLevel.CheckStateChanged, chkSearchOnMasterId.CheckStateChanged, chkSearchOnMirrorSame.CheckStateChanged,
            chkSearchOnNBeat.CheckStateChanged, chkSearchOnNDan.CheckStateChanged, chkSearchOnNoFuzzy.CheckStateChanged,
            chkSearchOnNonStandard.CheckStateChanged, chkSearchOnPartialCallHdl.CheckStateChanged, chkSearchOnPartialCallTxt.CheckStateChanged,
            chkSearchOnPriority.CheckStateChanged, chkSearchOnPrivate.CheckStateChanged, chkSearchOnProtected.CheckStateChanged,
            chkSearchOnResolve.CheckStateChanged, chkSearchOnSexDep.CheckStateChanged, chkSearchOnTag.CheckStateChanged,
            chkSearchOnTlm.CheckStateChanged, chkSearchOnBefCircular.CheckStateChanged, chkSearchOnAftCircular.CheckStateChanged
        UpdateEnabled()
    End Sub

    ''' <summary>Return in a search text is OK.</summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtExactSearchStr.KeyDown, txtPartialHandleList.KeyDown, txtTagSearchStr.KeyDown
        ' Covers the exact, handle-list and tag boxes. The partial text box takes Return in its
        ' KeyPress handler instead.
        If e.KeyCode = Keys.Return AndAlso cmdOK.Enabled Then e.Handled = True : MeOk()
    End Sub

    ''' <summary>The handle list text takes digits, spaces and commas only.</summary>
    Private Sub txtPartialHandleList_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPartialHandleList.KeyPress
        ' Control characters pass so that Backspace and similar keys still work. Pasted text does
        ' not go through KeyPress, and MeOk skips any word whose Val is not positive.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = " "c OrElse e.KeyChar = ","c OrElse Char.IsControl(e.KeyChar)) Then e.Handled = True
    End Sub

    Private Sub txtPartialSearchStr_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPartialSearchStr.KeyPress
        ' ChrW(13) is the character Return produces. Handling it here sends the partial text box
        ' to MeOk in the same way as the other boxes.
        If e.KeyChar = ChrW(13) AndAlso cmdOK.Enabled Then e.Handled = True : MeOk()
    End Sub

    ''' <summary>Leaving a search text trims it.</summary>
    Private Sub txtSearch_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtExactSearchStr.Leave, txtPartialHandleList.Leave, txtPartialSearchStr.Leave, txtTagSearchStr.Leave
        ' The cast holds because this handler is wired only to text boxes.
        Dim T As TextBox = CType(sender, TextBox)
        T.Text = T.Text.Trim
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Sets Cancel again in case a failed MeOk left another value behind.
        ReturnValue = MsgBoxResult.Cancel
        Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    ''' <summary>Stores the criteria in SnapSearchRec and closes with OK.</summary>
    Private Sub MeOk()
        Try
            ' Builds a fresh record rather than editing SnapSearchRec, so old criteria such as an
            ' earlier handle list do not carry over.
            Dim Rec As CSDS1.SnapSearchRecord
            SNAPROUTX.SnapSearchRecClear(Rec)
            With Rec
                ' A ticked box with blank text counts as off.
                .SearchOnExactCallFlag = chkSearchOnExactCall.Checked AndAlso txtExactSearchStr.Text.Trim.Length > 0
                .SearchOnPartialCallFlagTxt = chkSearchOnPartialCallTxt.Checked AndAlso txtPartialSearchStr.Text.Trim.Length > 0
                .FindStr = If(.SearchOnExactCallFlag, txtExactSearchStr.Text.Trim, txtPartialSearchStr.Text.Trim)
                .SearchOnPartialCallFlagHdl = chkSearchOnPartialCallHdl.Checked
                .FindHandleStr = txtPartialHandleList.Text.Trim
                If .SearchOnPartialCallFlagHdl Then
                    ' Splits on spaces and commas and drops empty words. Handles go in from index
                    ' 1 up, at most 20 of them. For example, "12, 7,,0 x5" gives 12 and 7 with
                    ' NFindHandle 2, because Val gives 0 for "0" and for "x5". A number too big
                    ' for a Short makes CShort throw, and the Catch reports it.
                    For Each W As String In .FindHandleStr.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                        If .NFindHandle < 20 AndAlso Val(W) > 0 Then .NFindHandle += 1S : .FindHandle(.NFindHandle) = CShort(Val(W))
                    Next
                    ' With no usable handle the handle search is turned off even though its box
                    ' was ticked.
                    If .NFindHandle = 0 Then .SearchOnPartialCallFlagHdl = False
                End If
                .SearchOnTagFlag = chkSearchOnTag.Checked
                .FindTagStr = txtTagSearchStr.Text.Trim
                .SearchOnAuthorFlag = chkSearchOnAuthor.Checked
                ' Takes the id of the selected author item, which Me_Load selects again by item
                ' data.
                .UserId = CShort(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboAuthor))
                .AuthorEqualFlag = optAuthorEqual.Checked
                .SearchOnNDanFlag = chkSearchOnNDan.Checked
                .MinNDan = CShort(UpDownMinNDan.Value) : .MaxNDan = CShort(UpDownMaxNDan.Value)
                .SearchOnNBeatFlag = chkSearchOnNBeat.Checked
                .MinNBeat = CShort(UpDownMinNBeat.Value) : .MaxNBeat = CShort(UpDownMaxNBeat.Value)
                .SearchOnPriorityFlag = chkSearchOnPriority.Checked
                .Priority = CShort(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPriority))
                .PriorityEqualFlag = optPriorityEqual.Checked
                .SearchOnTlmFlag = chkSearchOnTlm.Checked
                ' The begin date starts at midnight. The end date is pushed to one second before
                ' the next midnight, so records from any time on the end day fall inside the
                ' range.
                .MinTlm = dtDateBegin.Value.Date : .MaxTlm = dtDateEnd.Value.Date.AddDays(1).AddSeconds(-1)
                ' The string copies use ToString, so their format follows the current culture.
                .MinTlmStr = .MinTlm.ToString : .MaxTlmStr = .MaxTlm.ToString
                .SearchOnLevelFlag = chkSearchOnLevel.Checked
                ' With nothing selected, SelectedIndex is -1 and the stored index is 0, which
                ' Me_Load then skips.
                .MinLevelIndex = comboLevelBegin.SelectedIndex + 1 : .MaxLevelIndex = comboLevelEnd.SelectedIndex + 1
                .AllActiveAtEndFlag = chkAllActiveAtEnd.Checked
                Dim Rows()() As Object = FlagRows()
                ' V(27) holds indexes 0 to 27, which is two values for each of the 14 flag rows.
                Dim V(27) As Boolean
                For I As Integer = 0 To Rows.Length - 1
                    V(2 * I) = CType(Rows(I)(0), CheckBox).Checked
                    V(2 * I + 1) = CType(Rows(I)(2), RadioButton).Checked
                Next I
                .SearchOnPrivateFlag = V(0) : .PrivateValueFlag = V(1)
                .SearchOnProtectedFlag = V(2) : .ProtectedValueFlag = V(3)
                .SearchOnNoFuzzyFlag = V(4) : .NoFuzzyValueFlag = V(5)
                .SearchOnNonStandardFlag = V(6) : .NonStandardValueFlag = V(7)
                .SearchOnBefCircularFlag = V(8) : .BefCircularValueFlag = V(9)
                .SearchOnAftCircularFlag = V(10) : .AftCircularValueFlag = V(11)
                .SearchOnAsymmetricFlag = V(12) : .AsymmetricValueFlag = V(13)
                .SearchOnDeletedFlag = V(14) : .DeletedValueFlag = V(15)
                .SearchOnGetoutGenFlag = V(16) : .GetoutGenValueFlag = V(17)
                .SearchOnHexFlag = V(18) : .HexValueFlag = V(19)
                .SearchOnMirrorSameFlag = V(20) : .MirrorSameValueFlag = V(21)
                .SearchOnResolveFlag = V(22) : .ResolveValueFlag = V(23)
                .SearchOnSexDepFlag = V(24) : .SexDepValueFlag = V(25)
                .SearchOnMasterIdFlag = V(26) : .MasterIdValueFlag = V(27)
            End With
            ' SnapSearchRec is replaced only after every field is built, so an exception above
            ' leaves the earlier criteria in place.
            SnapSearchRec = Rec
            ReturnValue = MsgBoxResult.Ok
            Close()
        Catch ex As Exception
            ' On failure the form stays open and ReturnValue keeps its earlier value.
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
