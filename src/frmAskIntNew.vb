''' <summary>
''' Asks for a whole number from MinVal to MaxVal (the dialog of AskIntNewX). OptionMask as in
''' frmAskDouble: 2 shows Min/Max buttons, 4 starts from ValueToEdit with a Reset button, 8 selects
''' the text, 64 lets a long prompt grow wider instead of taller, 128 bold prompt.
''' </summary>
Friend Class frmAskIntNew

    Public FormCaption As String = String.Empty
    Public PromptStr As String = String.Empty
    Public OptionMask As Short = 0
    Public MinVal As Long
    Public MaxVal As Long
    Public ValueToEdit As Long
    Public OkayFlag As Boolean = False
    Public CaptionIconId As AskIntNewX.Ask2IconIndex = AskIntNewX.Ask2IconIndex.NONE
    Public CheckBoxVisibleFlag As Boolean = False
    Public CheckBoxCaption As String = String.Empty
    Public CheckBoxValue As Boolean = False

    ''' <summary>
    ''' Snapshot of ValueToEdit at load; Reset, its tooltip and the Reset button's enabling all
    ''' compare against this.
    ''' </summary>
    Private OrigValueToEdit As Long
    ''' <summary>
    ''' Makes Text1_Enter skip its SelectAll once, on the first entry after bit 8 has already
    ''' selected the text; later entries select all again.
    ''' </summary>
    Private SkipGotFocusFlag As Boolean = False

    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
        SetFocusTo(Text1)
    End Sub

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Cleared on each load, so a form shown again reports False unless OK is pressed this
        ' time.
        OkayFlag = False
        OrigValueToEdit = ValueToEdit
        Try
            Me.Text = FormCaption
            If (OptionMask And 128) <> 0 Then lblPrompt.Font = New Font(lblPrompt.Font, FontStyle.Bold)
            ' The designer size is noted, then AutoSize fits the prompt; W and H become the
            ' growth. Example: a 200x20 label that autosizes to 200x52 gives W=0, H=32.
            Dim W As Integer = lblPrompt.Width
            Dim H As Integer = lblPrompt.Height
            lblPrompt.AutoSize = True
            ' Without bit 64 the width is capped at the designer width, so a long prompt wraps and
            ' only H grows.
            If (OptionMask And 64) = 0 Then lblPrompt.MaximumSize = New Size(W, 0)
            lblPrompt.Text = AmpersandX.Ampersand(PromptStr)
            ' Math.Max keeps a prompt smaller than the designer label from shrinking the form.
            W = Math.Max(0, lblPrompt.Width - W)
            H = Math.Max(0, lblPrompt.Height - H)
            ' The check box, when shown, sits between the number and the buttons.
            Dim C As Integer = 0
            If CheckBoxVisibleFlag Then
                chkOption.Visible = True
                chkOption.Text = AmpersandX.Ampersand(CheckBoxCaption)
                chkOption.Checked = CheckBoxValue
                ' The extra 4 pixels are a gap under the check box.
                C = chkOption.Height + 4
            End If
            ' Controls below the prompt move down by its growth, those on the right move right.
            For Each Ctl As Control In New Control() {Text1, cmdMin, lblTo, cmdMax, chkOption}
                Ctl.Top += H
            Next
            For Each Ctl As Control In New Control() {cmdReset, cmdOK, cmdCancel}
                ' The buttons sit below the check box, so they move by the prompt growth plus the
                ' check box height C.
                Ctl.Top += H + C
            Next
            ' H now includes C so the form grows by both; only OK and Cancel move right, Reset
            ' keeps its left edge.
            H += C
            cmdOK.Left += W
            cmdCancel.Left += W
            Me.Height += H
            Me.Width += W
            ' Min/Max buttons show only with bit 2 and a range of more than one value.
            If (OptionMask And 2) <> 0 AndAlso MinVal <> MaxVal Then
                cmdMin.Text = MinVal.ToString
                ' Three spaces are measured with the number as padding; the buttons are then laid
                ' end to end: cmdMin, lblTo, cmdMax.
                cmdMin.Width = TextRenderer.MeasureText("   " & cmdMin.Text, cmdMin.Font).Width
                lblTo.Left = cmdMin.Right
                cmdMax.Text = MaxVal.ToString
                cmdMax.Left = lblTo.Right
                cmdMax.Width = TextRenderer.MeasureText("   " & cmdMax.Text, cmdMax.Font).Width
            Else
                cmdMin.Visible = False
                lblTo.Visible = False
                cmdMax.Visible = False
            End If
            cmdReset.Visible = (OptionMask And 4) <> 0
            ToolTip1.SetToolTip(cmdReset, "Reset to " & CStr(OrigValueToEdit))
            ' Without bit 4 the box starts empty, so OK stays disabled until something is typed.
            Text1.Text = If((OptionMask And 4) <> 0, ValueToEdit.ToString, "")
            If (OptionMask And 8) <> 0 Then
                Text1.SelectAll()
                SkipGotFocusFlag = True
            End If
            ' Runs once so the buttons and error mark match the starting text before any typing.
            UpdateButtons()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function TextValue(ByRef Value As Long) As Boolean
        ' On failure TryParse sets Value to 0 and returns False; leading or trailing spaces and a
        ' leading sign are accepted.
        Return Long.TryParse(Text1.Text.Trim, Value)
    End Function

    Private Sub UpdateButtons()
        Dim N As Long
        Dim Ok As Boolean = TextValue(N)
        ' OK is enabled for any parseable number, even one out of range; MeOk checks the range and
        ' explains.
        cmdOK.Enabled = Ok
        ' A button is greyed when pressing it would change nothing. Example: MinVal=1 and text "1"
        ' disables Min; unparsable text enables all three.
        cmdReset.Enabled = Not Ok OrElse N <> OrigValueToEdit
        cmdMin.Enabled = Not Ok OrElse N <> MinVal
        cmdMax.Enabled = Not Ok OrElse N <> MaxVal
        If Text1.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(Text1, "Value not specified")
        ElseIf Not Ok OrElse N < MinVal OrElse N > MaxVal Then
            ErrorProvider1.SetError(Text1, "Value must be between " & CStr(MinVal) & " and " & CStr(MaxVal))
        Else
            ErrorProvider1.SetError(Text1, String.Empty)
        End If
    End Sub

    Private Sub Text1_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Text1.TextChanged
        UpdateButtons()
    End Sub

    Private Sub Text1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text1.KeyPress
        ' The mode passed depends on whether the range allows negative numbers.
        KeyPressX.KeyPressForceNumericValue(e, If(MinVal < 0, 2, 0))
    End Sub

    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text1.KeyDown
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            MeOk()
        End If
    End Sub

    Private Sub Text1_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Text1.Enter
        If SkipGotFocusFlag Then
            SkipGotFocusFlag = False
        Else
            Text1.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Closes with OkayFlag set when the text is a number within MinVal..MaxVal (inclusive);
    ''' otherwise says why and stays open.
    ''' </summary>
    Private Sub MeOk()
        Try
            Dim N As Long
            ' Blank text returns with no message; the error provider already shows "Value not
            ' specified".
            If Text1.Text.Trim.Length = 0 Then Exit Sub
            If TextValue(N) AndAlso N >= MinVal AndAlso N <= MaxVal Then
                ValueToEdit = N
                ' The check box value is passed back only on OK; Cancel leaves CheckBoxValue as
                ' the caller set it.
                CheckBoxValue = chkOption.Checked
                OkayFlag = True
                Me.Close()
            Else
                ' Shown both for text that is not a number and for a number out of range.
                MsgBox("Value (" & Text1.Text.Trim & ") must be between " & CStr(MinVal) & " and " & CStr(MaxVal) & " inclusive.", MsgBoxStyle.OkOnly, Text)
                Text1.SelectAll()
                SetFocusTo(Text1)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' OkayFlag stays False from load and ValueToEdit keeps the caller's value.
        Me.Close()
    End Sub

    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReset.Click
        ' Setting the text raises TextChanged, which re-runs UpdateButtons; the Min and Max
        ' buttons work the same way.
        Text1.Text = OrigValueToEdit.ToString
        SetFocusTo(Text1)
    End Sub

    Private Sub cmdMin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMin.Click
        Text1.Text = MinVal.ToString
    End Sub

    Private Sub cmdMax_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMax.Click
        Text1.Text = MaxVal.ToString
    End Sub

End Class
