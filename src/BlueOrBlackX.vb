Option Explicit On
Option Strict On
Imports System.Windows.Forms

''' <summary>
''' Module-wide selected colours shared by every form. OptionMask bits used here: 1 makes the text
''' bold while checked, 8 keeps the parent's back colour while checked, 16 keeps the parent's back
''' colour while unchecked.
''' </summary>
Module BlueOrBlackX
    '--------------------------
    Private Const REG_COLOR_SELECTED_FORE As String = "BlueOrBlackColorSelectedFore"
    ''' <summary>
    ''' Registry value names for the two selected colours. Only the selected pair is stored; the
    ''' not-selected pair is fixed to system colours and never read or written.
    ''' </summary>
    Private Const REG_COLOR_SELECTED_BACK As String = "BlueOrBlackColorSelectedBack"
    ''' <summary>
    ''' These defaults are the startup values of the fields and are also passed to RegistryReadColor
    ''' along with each key. With these defaults the selected back colour equals
    ''' COLOR_NOT_SELECTED_BACK, so a checked control differs from an unchecked one only in fore
    ''' colour: Blue against ControlText.
    ''' </summary>
    Private ReadOnly DEFAULT_COLOR_SELECTED_FORE As System.Drawing.Color = System.Drawing.Color.Blue
    Private ReadOnly DEFAULT_COLOR_SELECTED_BACK As System.Drawing.Color = System.Drawing.SystemColors.Control

    '--------------------------
    Private ReadOnly COLOR_NOT_SELECTED_FORE As System.Drawing.Color = System.Drawing.SystemColors.ControlText
    ''' <summary>
    ''' No setter or registry key touches this unchecked pair, so it always follows the system
    ''' theme.
    ''' </summary>
    Private ReadOnly COLOR_NOT_SELECTED_BACK As System.Drawing.Color = System.Drawing.SystemColors.Control

    '--------------------------
    Dim ColorSelectedFore As System.Drawing.Color = DEFAULT_COLOR_SELECTED_FORE
    ''' <summary>
    ''' These are the current selected colours, shared by every form and read by each Update routine
    ''' when it runs. Changing them does not repaint anything; the new values show only after
    ''' BlueOrBlackUpdateAfterColorChange or a later CheckedChanged event.
    ''' </summary>
    Dim ColorSelectedBack As System.Drawing.Color = DEFAULT_COLOR_SELECTED_BACK

    '--------------------------
    Function BlueOrBlackDefaultColorSelectedFore() As System.Drawing.Color
        ' Returns the fixed default whatever Set calls or registry reads have happened;
        ' BlueOrBlackColorSelectedForeGet gives the value in use.
        BlueOrBlackDefaultColorSelectedFore = DEFAULT_COLOR_SELECTED_FORE
    End Function

    '--------------------------
    Function BlueOrBlackColorSelectedForeGet() As System.Drawing.Color
        BlueOrBlackColorSelectedForeGet = ColorSelectedFore
    End Function

    '--------------------------
    Sub BlueOrBlackColorSelectedForeSet(ByVal NewForeColor As System.Drawing.Color)
        ' Only stores the value. It reaches open forms after BlueOrBlackUpdateAfterColorChange,
        ' and the registry after BlueOrBlackRegistryWrite.
        ColorSelectedFore = NewForeColor
    End Sub

    '--------------------------
    Function BlueOrBlackDefaultColorSelectedBack() As System.Drawing.Color
        ' Like the fore default, this is constant: SystemColors.Control whatever the current
        ' setting is.
        BlueOrBlackDefaultColorSelectedBack = DEFAULT_COLOR_SELECTED_BACK
    End Function

    '--------------------------
    Function BlueOrBlackColorSelectedBackGet() As System.Drawing.Color
        BlueOrBlackColorSelectedBackGet = ColorSelectedBack
    End Function

    '--------------------------
    Sub BlueOrBlackColorSelectedBackSet(ByVal NewBackColor As System.Drawing.Color)
        ColorSelectedBack = NewBackColor
    End Sub

    '--------------------------
    Sub BlueOrBlackRegistryRead()
        ' Overwrites any colour set through the setters since the last write.
        ColorSelectedFore = RegistryReadColor(REG_COLOR_SELECTED_FORE, DEFAULT_COLOR_SELECTED_FORE)
        ' Each key is read with its own default, so the fore and back colours load independently
        ' of each other.
        ColorSelectedBack = RegistryReadColor(REG_COLOR_SELECTED_BACK, DEFAULT_COLOR_SELECTED_BACK)
    End Sub

    '--------------------------
    Sub BlueOrBlackRegistryWrite()
        ' Writes the current fields, which are still the defaults if nothing was set or read.
        ' BlueOrBlackRegistryRead reads the same two keys.
        RegistryWriteColor(REG_COLOR_SELECTED_FORE, ColorSelectedFore)
        RegistryWriteColor(REG_COLOR_SELECTED_BACK, ColorSelectedBack)
    End Sub

    '--------------------------
    Private Sub UpdateOpt(ByVal CurControl As System.Windows.Forms.RadioButton, ByVal OptionMask As Short)
        ' Both colours are chosen first and assigned together at the end. Worked case with mask 9
        ' (bits 1 and 8): checked gives the parent's back colour, ColorSelectedFore and a bold
        ' font; unchecked gives COLOR_NOT_SELECTED_BACK, COLOR_NOT_SELECTED_FORE and a regular
        ' font.
        Dim BackColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
        Try
            ' Checked is read once and drives both the colour choice and the bold flag, so font
            ' and colours describe the same state.
            Dim BooLVal As Boolean = CurControl.Checked
            If BooLVal Then
                ' A control with no parent throws here when bit 8 or 16 is set; the error goes to
                ' ExceptionMessage and the colours stay unchanged.
                If (OptionMask And 8) <> 0 Then
                    BackColor = CurControl.Parent.BackColor
                Else
                    BackColor = ColorSelectedBack
                End If
                ForeColor = ColorSelectedFore
            Else
                ' Bit 16 mirrors bit 8 for the unchecked state. Bits 2 and 4 are not tested
                ' anywhere in this module.
                If (OptionMask And 16) <> 0 Then
                    BackColor = CurControl.Parent.BackColor
                Else
                    BackColor = COLOR_NOT_SELECTED_BACK
                End If
                ForeColor = COLOR_NOT_SELECTED_FORE
            End If
            With CurControl
                ' Only bit 1 touches the font; without it the existing font stays.
                If (OptionMask And 1) <> 0 Then
                    ' FontChangeBold gets the current font and the checked state. An unchecked
                    ' control passes False, matching the non-bold font the init routines set for
                    ' bit 1.
                    .Font = FontChangeBold(.Font, BooLVal)
                End If
                .BackColor = BackColor
                .ForeColor = ForeColor
            End With
        Catch ex As Exception
            ' Errors go to ExceptionMessage instead of the caller, so one failing control does not
            ' stop a form-wide update loop from reaching the next control.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '--------------------------
    Private Sub UpdateChk(ByVal CurControl As System.Windows.Forms.CheckBox, ByVal OptionMask As Short)
        ' Same colour rules as UpdateOpt, but the state comes from CheckState. An Indeterminate
        ' box counts as unchecked: it gets the not-selected colours and, with bit 1, a regular
        ' font.
        Dim BackColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
        Try
            Dim BooLVal As Boolean = (CurControl.CheckState = System.Windows.Forms.CheckState.Checked)
            If BooLVal Then
                If (OptionMask And 8) <> 0 Then
                    BackColor = CurControl.Parent.BackColor
                Else
                    BackColor = ColorSelectedBack
                End If
                ForeColor = ColorSelectedFore
            Else
                If (OptionMask And 16) <> 0 Then
                    BackColor = CurControl.Parent.BackColor
                Else
                    BackColor = COLOR_NOT_SELECTED_BACK
                End If
                ForeColor = COLOR_NOT_SELECTED_FORE
            End If
            With CurControl
                If (OptionMask And 1) <> 0 Then
                    .Font = FontChangeBold(.Font, BooLVal)
                End If
                .BackColor = BackColor
                .ForeColor = ForeColor
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '---------------------------------------------------
    Sub BlueOrBlackMnu(ByVal CurControl As System.Windows.Forms.ToolStripMenuItem)
        ' Menu items take no option mask. The font is left alone and the parent's colour is never
        ' used; only the selected or not-selected pair is applied according to Checked.
        Dim BackColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
        If CurControl.Checked Then
            BackColor = ColorSelectedBack
            ForeColor = ColorSelectedFore
        Else
            BackColor = COLOR_NOT_SELECTED_BACK
            ForeColor = COLOR_NOT_SELECTED_FORE
        End If
        With CurControl
            .BackColor = BackColor
            .ForeColor = ForeColor
        End With
    End Sub

    '---------------------------------------------------
    Function BlueOrBlackForeColorSystemColor(ByVal BoolVal As Boolean) As System.Drawing.Color
        ' Gives only the fore colour for a state, for callers that colour something themselves.
        ' With default settings True returns Blue and False returns SystemColors.ControlText.
        If BoolVal Then
            BlueOrBlackForeColorSystemColor = ColorSelectedFore
        Else
            BlueOrBlackForeColorSystemColor = COLOR_NOT_SELECTED_FORE
        End If
    End Function


    '-------------------------------------------------
    Sub BlueOrBlackUpdateAfterColorChange()
        Try
            ' Walks every open form and recolours each CheckBox and RadioButton found at any
            ' depth. Call this after the setters or BlueOrBlackRegistryRead so that forms already
            ' shown pick up the new colours.
            For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                ' Forms owned by another thread are skipped because their controls may not be
                ' touched from this one, and so are forms with no handle yet. Both keep their old
                ' colours until their own controls raise CheckedChanged.
                If Not frm.InvokeRequired Then
                    If frm.IsHandleCreated Then
                        For Each ctl As System.Windows.Forms.Control In frm.Controls
                            ' Containers are descended into and not coloured themselves; only leaf
                            ' controls are recoloured.
                            If ctl.HasChildren Then
                                UpdateAfterColorChangeRecursion(ctl)
                            Else
                                If TypeOf ctl Is System.Windows.Forms.RadioButton Then
                                    Dim RadioButton1 As System.Windows.Forms.RadioButton = CType(ctl, System.Windows.Forms.RadioButton)
                                    ' 25 is bits 1, 8 and 16 together. It applies when
                                    ' AccessibleDescription is Nothing or empty, as on a control
                                    ' never passed through the init routines here.
                                    Dim OptionMask As Short = 25
                                    ' The stored text is parsed again on every pass, so a mask
                                    ' written to AccessibleDescription after init takes effect
                                    ' here and in the handlers.
                                    If Not (RadioButton1.AccessibleDescription Is Nothing) Then
                                        If (RadioButton1.AccessibleDescription.Length > 0) Then
                                            OptionMask = ValInt16(RadioButton1.AccessibleDescription)
                                        End If
                                    End If
                                    ' Example: a control initialised with mask 0 stores "0". It
                                    ' parses back to 0, so both states use the module colour pairs
                                    ' and the font is left alone. A control never initialised uses
                                    ' 25, takes its parent's back colour in both states and is
                                    ' bolded when checked.
                                    UpdateOpt(RadioButton1, OptionMask)
                                ElseIf TypeOf ctl Is System.Windows.Forms.CheckBox Then
                                    Dim CheckBox1 As System.Windows.Forms.CheckBox = CType(ctl, System.Windows.Forms.CheckBox)
                                    Dim OptionMask As Short = 25
                                    If Not (CheckBox1.AccessibleDescription Is Nothing) Then
                                        If (CheckBox1.AccessibleDescription.Length > 0) Then
                                            OptionMask = ValInt16(CheckBox1.AccessibleDescription)
                                        End If
                                    End If
                                    UpdateChk(CheckBox1, OptionMask)
                                ElseIf TypeOf ctl Is System.Windows.Forms.TabControl Then
                                    Dim tabControl1 As System.Windows.Forms.TabControl = CType(ctl, System.Windows.Forms.TabControl)
                                    For Each tab1 As System.Windows.Forms.TabPage In tabControl1.TabPages
                                        For Each ctl1 As System.Windows.Forms.Control In tab1.Controls
                                            UpdateAfterColorChangeRecursion(ctl1)
                                        Next
                                    Next
                                    tabControl1 = Nothing
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception that reaches here ends the whole walk, so later forms keep their old
            ' colours. Exceptions inside UpdateOpt and UpdateChk are caught there and never get
            ' this far.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '--------------------------
    Private Sub UpdateAfterColorChangeRecursion(ByVal PassedControl As System.Windows.Forms.Control)
        ' Same leaf rules as the top-level loop, applied depth-first to each container's children.
        ' Tab pages are reached here as ordinary children of their TabControl.
        Try
            For Each Ctl As System.Windows.Forms.Control In PassedControl.Controls
                If Ctl.HasChildren Then
                    UpdateAfterColorChangeRecursion(Ctl)
                Else
                    If TypeOf Ctl Is System.Windows.Forms.RadioButton Then
                        Dim RadioButton1 As System.Windows.Forms.RadioButton = CType(Ctl, System.Windows.Forms.RadioButton)
                        Dim OptionMask As Short = 25
                        If Not (RadioButton1.AccessibleDescription Is Nothing) Then
                            If (RadioButton1.AccessibleDescription.Length > 0) Then
                                OptionMask = ValInt16(RadioButton1.AccessibleDescription)
                            End If
                        End If
                        UpdateOpt(RadioButton1, OptionMask)
                    ElseIf TypeOf Ctl Is System.Windows.Forms.CheckBox Then
                        Dim CheckBox1 As System.Windows.Forms.CheckBox = CType(Ctl, System.Windows.Forms.CheckBox)
                        Dim OptionMask As Short = 25
                        If Not (CheckBox1.AccessibleDescription Is Nothing) Then
                            If (CheckBox1.AccessibleDescription.Length > 0) Then
                                OptionMask = ValInt16(CheckBox1.AccessibleDescription)
                            End If
                        End If
                        UpdateChk(CheckBox1, OptionMask)
                    ElseIf TypeOf Ctl Is System.Windows.Forms.TabControl Then
                        Dim tabControl1 As System.Windows.Forms.TabControl = CType(Ctl, System.Windows.Forms.TabControl)
                        For Each tab1 As System.Windows.Forms.TabPage In tabControl1.TabPages
                            For Each Ctrl1 As System.Windows.Forms.Control In tab1.Controls
                                UpdateAfterColorChangeRecursion(Ctrl1)
                            Next
                        Next
                        tabControl1 = Nothing
                    End If
                End If
            Next
        Catch ex As Exception
            ' This handler covers one container's walk only. An error skips the rest of that
            ' container, but the calling loop goes on with its next sibling.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------
    Sub BlueOrBlackInitCheckBox(ByVal CheckBox1 As System.Windows.Forms.CheckBox, Optional ByVal OptionMask As Short = 0)
        ' Each call adds another CheckedChanged handler, so a second call on the same box makes
        ' every change run UpdateChk twice. Call it once per control.
        Try
            ' No colouring is done here. A box already checked keeps its designer colours until
            ' CheckedChanged fires or BlueOrBlackUpdateAfterColorChange runs.
            If (OptionMask And 1) <> 0 Then
                ' With bit 1 the font starts non-bold, which is what UpdateChk gives an unchecked
                ' box.
                CheckBox1.Font = FontChangeBold(CheckBox1.Font, False)
            End If
            ' AccessibleDescription holds the mask as text. HandlerChk and the form-wide update
            ' parse it back with ValInt16, so any other code that writes this property changes how
            ' the control is coloured.
            CheckBox1.AccessibleDescription = OptionMask.ToString()
            AddHandler CheckBox1.CheckedChanged, AddressOf HandlerChk
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------
    Private Sub HandlerChk(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim CheckBox1 As System.Windows.Forms.CheckBox = CType(sender, System.Windows.Forms.CheckBox)
            ' The mask is read when the event fires, not captured when the handler was added.
            Dim OptionMask As Short = ValInt16(CheckBox1.AccessibleDescription)
            UpdateChk(CheckBox1, OptionMask)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------
    Sub BlueOrBlackInitRadioButton(ByVal RadioButton1 As System.Windows.Forms.RadioButton, Optional ByVal OptionMask As Short = 0)
        Try
            ' Same steps as BlueOrBlackInitCheckBox: an optional non-bold font, the mask saved as
            ' text, and one more handler per call.
            If (OptionMask And 1) <> 0 Then RadioButton1.Font = FontChangeBold(RadioButton1.Font, False)
            RadioButton1.AccessibleDescription = OptionMask.ToString()
            ' Checking one radio button unchecks its group siblings, and each of them raises
            ' CheckedChanged. Both the newly checked and the newly unchecked buttons are therefore
            ' recoloured.
            AddHandler RadioButton1.CheckedChanged, AddressOf HandlerOpt
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '----------------------------------------------------------
    Private Sub HandlerOpt(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim RadioButton1 As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
            Dim OptionMask As Short = ValInt16(RadioButton1.AccessibleDescription)
            UpdateOpt(RadioButton1, OptionMask)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '---------------------------------------------------
    Sub BlueOrBlackInitAll(ByVal PassedForm As System.Windows.Forms.Form, ByVal OptionMask As Short)
        ' Unlike the update routines, any exception here ends the walk without a message. Controls
        ' reached before it keep their handler and stored mask.
        Try
            ' Only CheckBox and RadioButton controls are initialised, all with the same mask.
            ' Containers are searched at any depth, and the pages of a TabControl are walked
            ' explicitly.
            For Each Ctl As System.Windows.Forms.Control In PassedForm.Controls
                If TypeOf Ctl Is System.Windows.Forms.CheckBox Then
                    BlueOrBlackInitCheckBox(CType(Ctl, System.Windows.Forms.CheckBox), OptionMask)
                ElseIf TypeOf Ctl Is System.Windows.Forms.RadioButton Then
                    BlueOrBlackInitRadioButton(CType(Ctl, System.Windows.Forms.RadioButton), OptionMask)
                ElseIf TypeOf Ctl Is System.Windows.Forms.TabControl Then
                    Dim tabControl1 As System.Windows.Forms.TabControl = CType(Ctl, System.Windows.Forms.TabControl)
                    For Each tab1 As System.Windows.Forms.TabPage In tabControl1.TabPages
                        For Each Ctrl1 As System.Windows.Forms.Control In tab1.Controls
                            If TypeOf Ctrl1 Is System.Windows.Forms.CheckBox Then
                                BlueOrBlackInitCheckBox(CType(Ctrl1, System.Windows.Forms.CheckBox), OptionMask)
                            ElseIf TypeOf Ctrl1 Is System.Windows.Forms.RadioButton Then
                                BlueOrBlackInitRadioButton(CType(Ctrl1, System.Windows.Forms.RadioButton), OptionMask)
                            Else
                                ' A control that matches neither type goes to InitAllRecursion.
                                ' That does nothing when the control has no children and searches
                                ' it when it has some.
                                InitAllRecursion(Ctrl1, OptionMask)
                            End If
                        Next
                    Next
                    tabControl1 = Nothing
                ElseIf Ctl.HasChildren Then
                    InitAllRecursion(Ctl, OptionMask)
                End If ' NOTE: ignore other controls
            Next
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------
    Private Sub InitAllRecursion(ByVal PassedControl As System.Windows.Forms.Control, ByVal OptionMask As Short)
        Try
            ' Same search as BlueOrBlackInitAll, one level down. A checkbox in a panel inside a
            ' tab page is found through repeated calls.
            For Each Ctl As System.Windows.Forms.Control In PassedControl.Controls
                If TypeOf Ctl Is System.Windows.Forms.CheckBox Then
                    BlueOrBlackInitCheckBox(CType(Ctl, System.Windows.Forms.CheckBox), OptionMask)
                ElseIf TypeOf Ctl Is System.Windows.Forms.RadioButton Then
                    BlueOrBlackInitRadioButton(CType(Ctl, System.Windows.Forms.RadioButton), OptionMask)
                ElseIf TypeOf Ctl Is System.Windows.Forms.TabControl Then
                    Dim tabControl1 As System.Windows.Forms.TabControl = CType(Ctl, System.Windows.Forms.TabControl)
                    For Each tab1 As System.Windows.Forms.TabPage In tabControl1.TabPages
                        For Each Ctrl1 As System.Windows.Forms.Control In tab1.Controls
                            If TypeOf Ctrl1 Is System.Windows.Forms.CheckBox Then
                                BlueOrBlackInitCheckBox(CType(Ctrl1, System.Windows.Forms.CheckBox), OptionMask)
                            ElseIf TypeOf Ctrl1 Is System.Windows.Forms.RadioButton Then
                                BlueOrBlackInitRadioButton(CType(Ctrl1, System.Windows.Forms.RadioButton), OptionMask)
                            Else
                                InitAllRecursion(Ctrl1, OptionMask)
                            End If
                        Next
                    Next
                    tabControl1 = Nothing
                ElseIf Ctl.HasChildren Then
                    InitAllRecursion(Ctl, OptionMask)
                End If ' NOTE: ignore other controls
            Next
        Catch ex As Exception
        End Try
    End Sub

    '-------------------------------------------------------------
    Sub BlueOrBlackLabel(ByVal CurControl As System.Windows.Forms.Label, ByVal BooLVal As Boolean, ByVal ForegroundOnlyFlag As Boolean)
        ' Labels are coloured straight from the state passed in, with no handler or mask. The
        ' caller must call this again whenever the state it tracks changes.
        Dim BackColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
        If BooLVal Then
            BackColor = ColorSelectedBack
            ForeColor = ColorSelectedFore
        Else
            BackColor = COLOR_NOT_SELECTED_BACK
            ForeColor = COLOR_NOT_SELECTED_FORE
        End If
        With CurControl
            ' With ForegroundOnlyFlag True the label keeps whatever back colour it had, so only
            ' the text colour shows the state.
            If Not ForegroundOnlyFlag Then .BackColor = BackColor
            .ForeColor = ForeColor
        End With
    End Sub
End Module
