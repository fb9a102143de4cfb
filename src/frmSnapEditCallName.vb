Option Strict Off
Option Explicit On
Imports csds2
Friend Class frmSnapEditCallName
	Inherits System.Windows.Forms.Form
    Public FromWhere As ADDREC2X.EnumFromTypes
	Public EcnPrivateFlag As Boolean
	Public EcnProtectedFlag As Boolean
	Public EcnNoFuzzyFlag As Boolean
	Public EcnNonStandardFlag As Boolean
	Public EcnPriority As Short
	Public EcnMinNBeat As Short
	Public EcnMaxNBeat As Short
	Public EcnTag As String
	
	Public EcnMirrorExistFlag As Boolean
	Public EcnRecIndex4 As Integer
	Public EcnMasterId4 As Integer
	Public EcnMirrorRecIndex4 As Integer
	
	Public EcnNHandl As Integer
	Public VariantEcnHandl() As Short
	Public EcnMirrorNHandl As Integer
	Public VariantEcMirrorNHandl() As Short
	
	Public ReturnValue As MsgBoxResult
	
	Private AllowNameEditFlag As Boolean = True
	Private PopulateIpFlag As Boolean

    Private ThisFormFtt As Boolean = True 'true first time thru form activate...for initializing things only once
	
	
	''' <summary>
	''' Indices 1 to 20 hold handles; index 0 is unused.
	''' </summary>
	Private EcnHandl(20) As Short
	Private EcMirrorNHandl(20) As Short
	
	Private OrigCallName As String
    Private OrigMirrorName As String

    Private Sub CleanUpCallName()
        Try
            Dim WorkString As String
            WorkString = Me.txtCallName.Text
            AbbreviationDatabase.CapFormatLine(WorkString, 0, 9)
            Me.txtCallName.Text = WorkString
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub CleanUpMirrorName()
        Try
            Dim WorkString As String
            WorkString = Me.txtMirrorName.Text
            AbbreviationDatabase.CapFormatLine(WorkString, 0, 9)
            Me.txtMirrorName.Text = WorkString
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdMirrorReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMirrorReset.Click
        Me.txtMirrorName.Text = OrigMirrorName
        SetFocusTo(Me.txtMirrorName)
    End Sub
	'--------------------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            Dim ILOC As Boolean
            Dim JLOC, NfoundNonDir As Integer
            Dim FirstCallFlag As Boolean
            Dim BadToken As Boolean
            Dim WorkString As String
            Dim Errstr2 As String = ""
            Dim MsgString As String

            ' A hidden or disabled name box is not parsed, so the handles passed in by the caller
            ' stay as they are.
            If CBool(Me.txtCallName.Enabled And Me.txtCallName.Visible) Then

                Me.CleanUpCallName() 'Make sure things like parentheses and ampersands are together with the names
                WorkString = Me.txtCallName.Text()
                Call ParseCallName(WorkString, EcnNHandl, EcnHandl, NfoundNonDir, ILOC, Errstr2, BadToken, 1)
                If Not ILOC Then
                    SetFocusTo(txtCallName)
                    Exit Sub
                End If

                Call HandleListFixUp(EcnHandl, EcnNHandl, FirstCallFlag, 0)
            End If

            If CBool(Me.txtMirrorName.Enabled And Me.txtMirrorName.Visible) Then
                Me.CleanUpMirrorName() 'Make sure things like parentheses and ampersands are together with the names
                WorkString = Me.txtMirrorName.Text()
                Call ParseCallName(WorkString, EcnMirrorNHandl, EcMirrorNHandl, NfoundNonDir, ILOC, Errstr2, BadToken, 1)
                If Not ILOC Then
                    SetFocusTo(txtMirrorName)
                    Exit Sub
                End If

                Call HandleListFixUp(EcMirrorNHandl, EcnMirrorNHandl, FirstCallFlag, 0)
                'if this mirror name was identical to the normal name, then we do kludgy thing of making number of mirror beats negative one and bigger than number of beats in call
                If EcnMirrorNHandl = EcnNHandl + 1 Then
                    If EcMirrorNHandl(1) = 679 Then
                        FirstCallFlag = True
                        For JLOC = 1 To EcnNHandl
                            If EcMirrorNHandl(JLOC + 1) <> EcnHandl(JLOC) Then FirstCallFlag = False
                        Next JLOC
                        ' With -2 the cleanup loop below zeroes all 20 mirror slots, so only the
                        ' count keeps this case.
                        If FirstCallFlag Then EcnMirrorNHandl = -2
                    End If
                End If
            End If

            ' When the call name box is disabled (SnapAddRec), EcnNHandl is the caller's value and
            ' is not parsed again.
            If EcnNHandl = 0 Then
                MsgString = "'Call name' not specified"
                MyMsgBoxExclamation(MsgString)
                SetFocusTo(txtCallName)
                Exit Sub
            End If

            ' This runs after parsing, so a checked None discards any parsed mirror, including the
            ' -2 form.
            If CheckBoxIsChecked(Me.chkNone) Then
                EcnMirrorNHandl = 0
            ElseIf CBool(Me.txtMirrorName.Visible And Me.txtMirrorName.Enabled) Then
                If EcnMirrorNHandl = 0 Then
                    MsgString = "'Mirror call name' not specified"
                    MyMsgBoxExclamation(MsgString)
                    SetFocusTo(txtMirrorName)
                    Exit Sub
                End If
            End If

            ' Handles 32350 and 32351 are reported to the user as brackets; any one of them in the
            ' list blocks OK.
            ILOC = True
            For JLOC = 1 To EcnNHandl
                Select Case EcnHandl(JLOC)
                    Case 32350, 32351
                        ILOC = False
                End Select
            Next JLOC

            If Not ILOC Then
                MsgString = "'Call name' may not contain brackets '[' or ']'."
                MyMsgBoxExclamation(MsgString)
                SetFocusTo(txtCallName)
                Exit Sub
            End If

            If CBool(Me.txtMirrorName.Visible And Me.txtMirrorName.Enabled) Then
                ILOC = True
                ' With the count at -2 this loop does not run; the list then equals the call name,
                ' which was already checked.
                For JLOC = 1 To EcnMirrorNHandl
                    Select Case EcMirrorNHandl(JLOC)
                        Case 32350, 32351
                            ILOC = False
                    End Select
                Next JLOC

                If Not ILOC Then
                    MsgString = "'Mirror call name' may not contain brackets '[' or ']'."
                    MyMsgBoxExclamation(MsgString)
                    SetFocusTo(txtMirrorName)
                    Exit Sub
                End If
            End If
            EcnPrivateFlag = CheckBoxIsChecked(Me.chkPrivate)
            EcnProtectedFlag = CheckBoxIsChecked(Me.chkProtected)
            EcnNoFuzzyFlag = CheckBoxIsChecked(Me.chkNoFuzzy)
            EcnNonStandardFlag = CheckBoxIsChecked(Me.chkNonStandard)
            ' A value outside the Short range throws here; the catch shows the error and the
            ' dialog stays open.
            EcnPriority = Convert.ToInt16(ComboBoxGetSelectedItemId(Me.comboPriority))
            EcnMinNBeat = Convert.ToInt16(ComboBoxGetSelectedItemId(Me.comboMinNBeat))
            EcnMaxNBeat = Convert.ToInt16(ComboBoxGetSelectedItemId(Me.comboMaxNBeat))
            EcnTag = Me.txtTag.Text.Trim()

            For JLOC = EcnNHandl + 1 To 20
                EcnHandl(JLOC) = 0
            Next JLOC

            ' The count may be -2 here, so the loop starts at -1; the guard skips indices -1 and
            ' 0.
            For JLOC = EcnMirrorNHandl + 1 To 20
                If JLOC > 0 Then EcMirrorNHandl(JLOC) = 0
            Next JLOC

            ' The caller's arrays must have index 20. They are written only on OK; Cancel, Escape
            ' or closing leave them and ReturnValue unchanged.
            For JLOC = 1 To 20
                VariantEcnHandl(JLOC) = EcnHandl(JLOC)
                VariantEcMirrorNHandl(JLOC) = EcMirrorNHandl(JLOC)
            Next JLOC

            Me.ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdRemoveMirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveMirror.Click
        Try
            Dim WorkString As String
            WorkString = Me.txtMirrorName.Text
            ReplaceSubstring(WorkString, "Mirror", "", 6)
            Me.txtMirrorName.Text = RemoveExtraSpaces(WorkString, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Me.txtCallName.Text = OrigCallName
        SetFocusTo(txtCallName)
    End Sub
    Private Sub cmdSame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSame.Click
        Me.txtMirrorName.Text = Me.txtCallName.Text
        SetFocusTo(txtMirrorName)
    End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ThisFormFtt = False

            Try
                Call Me.UpdateButtons()

                Select Case FromWhere
                    Case ADDREC2X.EnumFromTypes.SnapAddRec
                        ' When adding, the call name cannot be edited, so focus starts on the
                        ' mirror.
                        SetFocusTo(Me.txtMirrorName)

                    Case ADDREC2X.EnumFromTypes.SnapViewRecEditCallName, ADDREC2X.EnumFromTypes.SnapViewClone
                        SetFocusTo(Me.txtCallName)
                End Select

            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End If
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Dim Jloc As Integer
            Dim TrivialFlag As Boolean

            Dim TitleString, CallNameString, MirrorNameString As String

            ' Activated fires each time the form gets focus; this flag limits its setup to the
            ' first time.
            ThisFormFtt = True
            ' Any way of closing other than OK leaves Cancel as the result.
            Me.ReturnValue = MsgBoxResult.Cancel

            Call HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call UseMainIcon(Me)
            Call ButtonSetPicture(cmdReset, 34, 0)
            Call ButtonSetPicture(cmdMirrorReset, 34, 0)
            Call ButtonSetPicture(cmdSame, 69, 0)

            Call BlueOrBlackInitAll(Me, 1)

            Me.panelFlagsTop.BackColor = Color.Transparent
            Call ButtonSetPicture(cmdHelpFields, 232, 0)
            Me.panelFields.BackColor = Color.Transparent
            Call ButtonSetPicture(cmdHelpFlags, 232, 0)

            Call SnapPriorityListInitialize(Me.comboPriority)
            Call SnapNBeatListInitialize(Me.comboMinNBeat, Me.comboMaxNBeat, Me.txtTag)

            ' The caller must fill both arrays before the form loads; index 0 is never used.
            For Jloc = 1 To 20
                Me.EcnHandl(Jloc) = VariantEcnHandl(Jloc)
                EcMirrorNHandl(Jloc) = VariantEcMirrorNHandl(Jloc)
            Next Jloc

            Call SelectAllOnEnterTextBox(Me.txtTag)

            'initialize form prompts and overall title
            CallNameString = "Call name"

            MirrorNameString = "&Mirror name"
            If EcnMirrorRecIndex4 > 0 Then MirrorNameString = MirrorNameString & "  (rec # " & CStr(EcnMirrorRecIndex4) & ")"

            Me.lblPrompt.Text = CallNameString
            Me.lblMirrorPrompt.Text = MirrorNameString

            ' Must be set before the text box: setting Text fires TextChanged, which compares
            ' against OrigCallName.
            OrigCallName = HandleListToCallName(EcnHandl, EcnNHandl)
            Me.txtCallName.Text = OrigCallName

            ' Reverses the -2 form written by cmdOK_Click: 679 followed by a copy of the call
            ' name's handles.
            If EcnMirrorExistFlag Then
                If EcnMirrorNHandl = -2 Then
                    EcnMirrorNHandl = EcnNHandl + 1
                    EcMirrorNHandl(1) = 679
                    For Jloc = 1 To EcnNHandl
                        EcMirrorNHandl(Jloc + 1) = EcnHandl(Jloc)
                    Next Jloc
                End If
                OrigMirrorName = HandleListToCallName(EcMirrorNHandl, EcnMirrorNHandl)
            Else
                OrigMirrorName = ""
            End If
            Me.txtMirrorName.Text = OrigMirrorName

            AllowNameEditFlag = True

            Select Case FromWhere
                Case ADDREC2X.EnumFromTypes.SnapAddRec
                    TitleString = "Enter Mirror Call Name"
                    ' The call name is read-only when adding a record; only the mirror can be
                    ' edited.
                    AllowNameEditFlag = False
                    cmdReset.Enabled = False

                Case ADDREC2X.EnumFromTypes.SnapViewRecEditCallName
                    TitleString = "Edit Call Name"
                    AllowNameEditFlag = True
                    cmdReset.Enabled = True

                Case ADDREC2X.EnumFromTypes.SnapViewClone
                    TitleString = "Clone Snapshot - Edit Call Name"
                    AllowNameEditFlag = True
                    cmdReset.Enabled = True

                Case Else
                    TitleString = "frmSnapEditCallName"

            End Select

            If EcnRecIndex4 > 0 Then
                TitleString = TitleString & " - Snapshot Record # " & EcnRecIndex4
                If EcnMasterId4 > 0 Then
                    TitleString = TitleString & " - Master ID " & EcnMasterId4
                End If
            End If

            Me.Text = TitleString

            Me.txtCallName.Enabled = AllowNameEditFlag
            ' chkNone follows the auto-sized label, whose text may have grown with the record
            ' number.
            chkNone.Left = lblMirrorPrompt.Left + lblMirrorPrompt.Width + 16

            Me.lblMirrorPrompt.Enabled = EcnMirrorExistFlag
            Me.txtMirrorName.Enabled = EcnMirrorExistFlag
            Me.chkNone.Enabled = EcnMirrorExistFlag

            ' A count of 0 or less means no mirror handles, so None starts checked and the mirror
            ' controls hidden.
            TrivialFlag = EcnMirrorNHandl <= 0

            ' Setting the check box here can fire chkNone_CheckStateChanged; ShowMirrorButtons
            ' below sets the final visibility.
            If EcnMirrorExistFlag Then CheckBoxSetValue(chkNone, TrivialFlag)
            Call ShowMirrorButtons(EcnMirrorExistFlag And (Not TrivialFlag))

            ' Keeps UpdateBeats from changing min or max while the combos are filled one at a
            ' time.
            PopulateIpFlag = True

            Call CheckBoxSetValue(chkPrivate, EcnPrivateFlag)
            Call CheckBoxSetValue(chkProtected, EcnProtectedFlag)
            Call CheckBoxSetValue(chkNoFuzzy, EcnNoFuzzyFlag)
            Call CheckBoxSetValue(chkNonStandard, EcnNonStandardFlag)

            Call ComboBoxSetListIndexByItemData(comboPriority, CInt(EcnPriority), 0)
            Call ComboBoxSetListIndexByItemData(comboMinNBeat, CInt(EcnMinNBeat), 0)
            Call ComboBoxSetListIndexByItemData(comboMaxNBeat, CInt(EcnMaxNBeat), 0)
            Me.txtTag.Text = EcnTag.Trim()

            PopulateIpFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
	Private Sub chkNone_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNone.CheckStateChanged
        Try
            Dim ILOC As Boolean
            Dim FixFlag As Boolean

            Dim Junk As String
            Dim EcHandl(20) As Short
            Dim EcNHandl As Integer
            Dim Errstr2 As String = ""
            Dim NfoundNonDir As Integer
            Dim BadToken As Boolean

            ' Unchecking None with a blank mirror box builds the mirror from the call name. This
            ' writes the form's mirror handle fields directly, and ILOC is not checked.
            If CheckBoxIsChecked(chkNone) Then
            Else
                'maybe copy name to mirror name
                If Me.txtMirrorName.Text.TrimStart().Length <= 0 Then
                    Junk = Me.txtCallName.Text
                    Call ParseCallName(Junk, EcNHandl, EcHandl, NfoundNonDir, ILOC, Errstr2, BadToken, 0)
                    Call HandleListFixUp(EcHandl, EcNHandl, FixFlag, 0)
                    Call HandleListToMirrorHandleList(EcHandl, EcNHandl, 20, EcMirrorNHandl, EcnMirrorNHandl)
                    Junk = HandleListToCallName(EcMirrorNHandl, EcnMirrorNHandl)
                    Me.txtMirrorName.Text = Junk
                    ' A generated mirror becomes the reset text only when there was no original
                    ' mirror name.
                    If OrigMirrorName.TrimStart().Length <= 0 Then OrigMirrorName = Junk
                End If
            End If
            Call ShowMirrorButtons(Not CheckBoxIsChecked(chkNone))
            ' can chaneg field and buttons
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub txtCallName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCallName.TextChanged
        Call MeTextChanged()
        Call UpdateButtons()
    End Sub
    Private Sub txtCallName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCallName.Leave
        Call CleanUpCallName()
    End Sub

    Private Sub txtMirrorName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMirrorName.TextChanged
        ' The match ignores case, so "mirror" in any case enables the button.
        Me.cmdRemoveMirror.Enabled = InStr(1, Me.txtMirrorName.Text, "Mirror", CompareMethod.Text) > 0
        Call MeTextChanged()
        Call UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        ' Compares exact text, so a change only in spacing or case still enables Reset.
        cmdReset.Enabled = AllowNameEditFlag And (Me.txtCallName.Text <> OrigCallName)
        cmdMirrorReset.Enabled = EcnMirrorExistFlag And Me.txtMirrorName.Text <> OrigMirrorName
    End Sub

	Private Sub MeTextChanged()
        Try
            Dim WorkString1, WorkString2 As String
            WorkString1 = RemoveExtraSpaces(Me.txtMirrorName.Text, 0)
            WorkString2 = RemoveExtraSpaces(Me.txtCallName.Text, 0)

            ' Same as Above is disabled when both names match, ignoring case and extra spaces.
            Me.cmdSame.Enabled = Not (StrComp(WorkString1, WorkString2, CompareMethod.Text) = 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub txtMirrorName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMirrorName.Leave
        Call CleanUpMirrorName()
    End Sub

	Private Sub ShowMirrorButtons(ByVal BoolVal As Boolean)
		txtMirrorName.Visible = BoolVal
        cmdMirrorReset.Visible = BoolVal
        cmdSame.Visible = BoolVal
		cmdRemoveMirror.Visible = BoolVal
	End Sub
	
    Private Sub cmdHelpFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpFields.Click
        HelpDatabase.ShowUniqueId(65, 0)
    End Sub
    Private Sub cmdHelpFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpFlags.Click
        HelpDatabase.ShowUniqueId(65, 0)
    End Sub
    Private Sub comboMaxNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxNBeat.SelectedIndexChanged
        UpdateBeats()
    End Sub
    Private Sub comboMinNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinNBeat.SelectedIndexChanged
        Call UpdateBeats()
    End Sub

    ''' <summary>
    ''' Keeps the beat range consistent, letting the combo being edited win: min never above max,
    ''' and 0 on one side only when it is 0 on both. Examples: min set to 8 with max 4 gives max 8;
    ''' max set to 4 with min 8 gives min 4; min set to 0 with max 6 gives max 0; max set to 6 with
    ''' min 0 gives min 1.
    ''' </summary>
    Private Sub UpdateBeats()
        ' Skipped while Me_Load fills the combos, so stored values are shown as they are, even if
        ' they break these rules.
        If PopulateIpFlag Then Exit Sub
        ' Setting a combo below fires SelectedIndexChanged again; this flag stops that call from
        ' running the rules a second time.
        Static zt As Boolean = False
        If zt Then Exit Sub
        zt = True

        Try
            Dim IMin As Integer
            Dim IMax As Integer

            IMin = CInt(ComboBoxGetSelectedItemId(Me.comboMinNBeat))
            IMax = CInt(ComboBoxGetSelectedItemId(Me.comboMaxNBeat))
            Dim MIN_CHANGED As Boolean
            Dim MAX_CHANGED As Boolean
            MIN_CHANGED = False
            MAX_CHANGED = False

            If IMin > IMax Then
                ' A change made while neither combo has focus is treated as a change to max.
                If (Me.ActiveControl Is Me.comboMinNBeat) Then
                    IMax = IMin
                    MAX_CHANGED = True
                Else
                    IMin = IMax
                    MIN_CHANGED = True
                End If
            End If

            If IMin = 0 And IMax <> 0 Then
                If (Me.ActiveControl Is Me.comboMinNBeat) Then
                    IMax = 0
                    MAX_CHANGED = True
                Else
                    IMin = 1
                    MIN_CHANGED = True
                End If
            End If

            If IMax = 0 And IMin <> 0 Then
                If (Me.ActiveControl Is Me.comboMinNBeat) Then
                    IMin = 0
                    MIN_CHANGED = True
                Else
                    IMax = IMin
                    MAX_CHANGED = True
                End If
            End If

            If MIN_CHANGED Then ComboBoxSetListIndexByItemData(Me.comboMinNBeat, IMin, 0)
            If MAX_CHANGED Then ComboBoxSetListIndexByItemData(Me.comboMaxNBeat, IMax, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Reset outside the Try so an exception does not leave the rules switched off.
        zt = False
    End Sub
End Class
