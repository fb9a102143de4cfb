' A dialog that lets the user mark which problem flags apply to a sequence and hands them back as
' one combined mask. The caller sets ProblemTypeMask and SeqIdStr before showing it. Load builds
' fifteen checkbox and label rows and fills FlagArray with each flag's value and caption, and the
' first Activated or Shown event then ticks the boxes whose flag is in the incoming mask. OK
' rebuilds ProblemTypeMask by OR-ing the flag of every ticked box and sets ReturnValue to Yes or
' No. Every other way of closing leaves ReturnValue at the Cancel set in Load and leaves the mask
' untouched.
Option Strict Off
Option Explicit On
Friend Class frmSeqProblem
    Inherits System.Windows.Forms.Form
    '
    'ProblemTypeMask        IN: Current value, OUT: New value
    'SeqIdStr               IN: SeqId text
    'ReturnValue            OUT: vbCancel, vbNo or vbYes
    '
    Public ProblemTypeMask As Short
    ''' <summary>
    ''' Used only for the window title set in Me_Activated.
    ''' </summary>
    Public SeqIdStr As String
    ''' <summary>
    ''' Stays Cancel unless OK is pressed; No means OK with no box ticked, Yes means at least one
    ''' flag was set.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
    '
    Dim ThisFormFtt As Boolean = True
    '
    Private Const PT_MIN_INDEX As Short = 0
    ''' <summary>
    ''' Indexes 0 to 14 give fifteen rows; FlagArray, chkArray and lblFn are all indexed over this
    ''' range, and FlagArray(i) holds the flag value tied to chkArray(i).
    ''' </summary>
    Private Const PT_MAX_INDEX As Short = 14
    '
    Dim FlagArray(PT_MAX_INDEX) As Short
    '
    Private Const PREFIX_CHECK_ARRAY As String = "chkArray"
    ''' <summary>
    ''' Created at run time by InitializeControlArrays, so these arrays exist only after Load has
    ''' run.
    ''' </summary>
    Dim chkArray() As CheckBox
    Private Const PREFIX_LABEL_FN As String = "lblFn"
    Dim lblFn() As Label
    '
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing without OK keeps ReturnValue as Cancel and leaves ProblemTypeMask as the caller
        ' passed it.
        Me.Close()
    End Sub
    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        SetAll(False)
    End Sub
    ''' <summary>
    ''' Only changes the boxes; ProblemTypeMask is rebuilt from them when OK is pressed.
    ''' </summary>
    Private Sub SetAll(ByVal BoolVal As Boolean)
        Dim Index As Integer
        For Index = PT_MIN_INDEX To PT_MAX_INDEX
            CheckBoxRoutX.CheckBoxSetValue(chkArray(Index), BoolVal)
        Next Index
    End Sub
    ''' <summary>
    ''' The mask is rebuilt from scratch, so a flag the caller passed in survives only if its box is
    ''' still ticked.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Index As Integer
        Try
            '
            ProblemTypeMask = 0 '(clear)
            '
            For Index = PT_MIN_INDEX To PT_MAX_INDEX
                If CheckBoxRoutX.CheckBoxIsChecked(chkArray(Index)) Then
                    ' Example: if the ticked rows hold flags 1 and 8, the mask ends as 1 Or 8 = 9
                    ' and ReturnValue becomes Yes. Rows with no flag assigned hold 0 and add
                    ' nothing.
                    ProblemTypeMask = ProblemTypeMask Or FlagArray(Index)
                End If
            Next Index
            '
            If ProblemTypeMask = 0 Then
                '
                ReturnValue = MsgBoxResult.No
                '
            Else
                '
                ReturnValue = MsgBoxResult.Yes
                '
            End If
            '
            Me.Close()
            '
        Catch ex As Exception
            '
            ExceptionRout.ExceptionMessage(ex, "")
            '
        End Try
        '
    End Sub
    Private Sub cmdSetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetAll.Click
        SetAll(True)
    End Sub
    ''' <summary>
    ''' Activated fires whenever the form regains focus, so ThisFormFtt limits the copy from mask to
    ''' checkboxes to the first time. Without it, returning to the dialog would re-tick boxes the
    ''' user had cleared. It runs after Load, so FlagArray and chkArray already exist.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Dim Index As Integer
        '
        If ThisFormFtt = False Then Exit Sub
        ThisFormFtt = False
        '
        Me.Text = SeqIdStr & " - Problems with sequence"
        '
        For Index = PT_MIN_INDEX To PT_MAX_INDEX
            ' Boxes are only ticked here, never cleared, because they start unticked when created;
            ' a row whose FlagArray entry is 0 never matches.
            If (ProblemTypeMask And FlagArray(Index)) <> 0 Then
                CheckBoxRoutX.CheckBoxSetValue(chkArray(Index), True)
            End If
        Next Index
        '
        Misc.SetFocusTo(cmdOK)
        '
    End Sub
    ''' <summary>
    ''' F1 to F12 toggle rows 0 to 11 in order, and Escape or Ctrl+Q close the dialog the same way
    ''' Cancel does.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case eventArgs.KeyCode

            Case System.Windows.Forms.Keys.F1
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX))

            Case System.Windows.Forms.Keys.F2
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 1))

            Case System.Windows.Forms.Keys.F3
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 2))

            Case System.Windows.Forms.Keys.F4
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 3))

            Case System.Windows.Forms.Keys.F5
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 4))

            Case System.Windows.Forms.Keys.F6
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 5))

            Case System.Windows.Forms.Keys.F7
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 6))

            Case System.Windows.Forms.Keys.F8
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 7))

            Case System.Windows.Forms.Keys.F9
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 8))

            Case System.Windows.Forms.Keys.F10
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 9))

            Case System.Windows.Forms.Keys.F11
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 10))

            Case System.Windows.Forms.Keys.F12
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(PT_MIN_INDEX + 11))
                '
            Case System.Windows.Forms.Keys.Q
                ' Without Control held, Q is left unhandled.
                If eventArgs.Control = True Then
                    eventArgs.Handled = True
                    Me.Close()
                End If
                '
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                Me.Close()
                '
        End Select
    End Sub
    ''' <summary>
    ''' The order matters: ReturnValue defaults to Cancel before anything can fail, and the control
    ''' arrays must exist before SetData writes captions into them.
    ''' </summary>
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Index As Integer
        '
        Try
            '
            ThisFormFtt = True
            '
            ReturnValue = MsgBoxResult.Cancel
            '
            SetPictureRout.FormSetIcon(Me, 125)
            '
            SetPictureRout.ButtonSetPicture(cmdClearAll, 75, 0)
            SetPictureRout.ButtonSetPicture(cmdSetAll, 73, 0)
            '
            Call InitializeControlArrays()
            '
            For Index = 1 To SeqProblem.SeqProblemNFlag()
                ' SeqProblem numbers flags from 1, but rows start at 0, so flag 1 goes to row 0.
                ' If there are fewer than fifteen flags, the remaining rows keep flag 0 and their
                ' placeholder caption.
                Call SetData(Index - 1, SeqProblem.SeqProblemFlagValue(Index))
            Next
            '
        Catch ex As Exception
            '
            ExceptionRout.ExceptionMessage(ex, "")
            '
        End Try
        '
    End Sub
    ''' <summary>
    ''' Errors are caught here, so a failure on one row is reported and Load's loop carries on with
    ''' the next row.
    ''' </summary>
    Private Sub SetData(ByVal ArrayIndex As Integer, ByVal FlagValue As Short)
        '
        Try
            '
            FlagArray(ArrayIndex) = FlagValue
            ' The caption is the flag's text passed through AmpersandX.Ampersand. MeUserDefined
            ' repeats this when a description changes.
            chkArray(ArrayIndex).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagValue))
            '
        Catch ex As Exception
            '
            ExceptionRout.ExceptionMessage(ex, "")
            '
        End Try
        '
    End Sub
    ''' <summary>
    ''' Builds both control arrays inside GroupBox1 between SuspendLayout and ResumeLayout, so
    ''' layout is worked out once rather than per control.
    ''' </summary>
    Private Sub InitializeControlArrays()
        Dim Index As Integer
        Dim X As Integer
        Dim Y As Integer
        '
        Try
            '
            Me.SuspendLayout()
            '
            ReDim chkArray(PT_MAX_INDEX)
            ReDim lblFn(PT_MAX_INDEX)
            '
            X = 56
            Y = 24
            ' Checkboxes sit in a column at x = 56, one every 24 pixels from y = 24, so row 2
            ' lands at y = 72.
            For Index = PT_MIN_INDEX To PT_MAX_INDEX
                '
                chkArray(Index) = New System.Windows.Forms.CheckBox
                With chkArray(Index)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    ' Names are the prefix plus the index, such as chkArray3. The Text set next is
                    ' a placeholder until SetData runs.
                    .Name = PREFIX_CHECK_ARRAY & Index
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(175, 17)
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
                    .Text = PREFIX_CHECK_ARRAY
                    .UseVisualStyleBackColor = False
                End With
                '
                Me.GroupBox1.Controls.Add(chkArray(Index))
                '
                With chkArray(Index)
                    .Location = New System.Drawing.Point(X, Y)
                End With
                '
                BlueOrBlackX.BlueOrBlackInitCheckBox(chkArray(Index), 1)
                '
                Y = Y + 24
                '
            Next Index
            '
            X = 24
            Y = 24
            ' Labels use the same y steps at x = 24, which puts each function-key label directly
            ' to the left of its checkbox.
            For Index = PT_MIN_INDEX To PT_MAX_INDEX
                '
                lblFn(Index) = New System.Windows.Forms.Label
                '
                With lblFn(Index)
                    '
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    .Location = New System.Drawing.Point(24, 24)
                    .Name = PREFIX_LABEL_FN & Index
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(32, 17)
                    .TabIndex = 1
                    ' Index 0 gives F1, matching the key that toggles that row in Me_KeyDown.
                    .Text = "F" & CStr(Index + 1)
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                    '
                End With
                '
                Me.GroupBox1.Controls.Add(lblFn(Index))
                With lblFn(Index)
                    ' This position replaces the fixed one set above, which every label holds
                    ' until it reaches this line.
                    .Location = New System.Drawing.Point(X, Y)
                End With
                Y = Y + 24
                '
            Next Index
            '
            Me.ResumeLayout()
            '
        Catch ex As Exception
            '
            ExceptionRout.ExceptionMessage(ex, "")
            '
        End Try
    End Sub

    ''' <summary>
    ''' The handlers for rows 9 to 14 all pass their row index to MeUserDefined.
    ''' </summary>
    Private Sub cmdEditUserDefinedProblem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem9.Click
        MeUserDefined(9)
    End Sub

    Private Sub cmdEditUserDefinedProblem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem10.Click
        MeUserDefined(10)
    End Sub

    Private Sub cmdEditUserDefinedProblem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem11.Click
        MeUserDefined(11)
    End Sub
    '
    Private Sub MeUserDefined(ByVal Index As Short)
        Dim FlagChangedFlag As Boolean
        Try
            '
            SeqProblem.SeqProblemEditDescription(FlagArray(Index), FlagChangedFlag)
            If FlagChangedFlag Then
                chkArray(Index).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagArray(Index)))
            End If
            '
        Catch ex As Exception
            '
            ExceptionRout.ExceptionMessage(ex, "")
            '
        End Try
    End Sub

    Private Sub cmdEditUserDefinedProblem12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem12.Click
        MeUserDefined(12)
    End Sub

    Private Sub cmdEditUserDefinedProblem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem13.Click
        MeUserDefined(13)
    End Sub

    Private Sub cmdEditUserDefinedProblem14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem14.Click
        MeUserDefined(14)
    End Sub
End Class
