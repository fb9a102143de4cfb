Friend Class frmSeqProblemSingleItem
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Both input and output: read in Me_Activated to pre-tick boxes, rebuilt from the ticked boxes
    ''' on OK.
    ''' </summary>
    Public ProblemTypeMask As Short
    Public SeqIdStr As String
    ''' <summary>
    ''' Stays Cancel unless OK is pressed; OK gives Yes when at least one box is ticked and No when
    ''' none are.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
    ''' <summary>
    ''' Guards Me_Activated so the boxes are ticked from ProblemTypeMask only on the first
    ''' activation; later activations, such as returning from the description editor, keep the
    ''' user's ticks.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True
    Const PT_MIN_INDEX As Short = 0
    Const PT_MAX_INDEX As Short = 14
    ''' <summary>
    ''' Flag value for each check box, indices 0 to 14; entries not filled by Me_Load stay 0 and add
    ''' no bit to the mask.
    ''' </summary>
    Dim FlagArray(PT_MAX_INDEX) As Short

    Const PREFIX_CHECK_ARRAY As String = "chkArray"

    Dim chkArray() As System.Windows.Forms.CheckBox

    Const PREFIX_LABEL_FN As String = "lblFn"

    Dim lblFn() As System.Windows.Forms.Label

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearAll.Click
        ' The Boolean parameter converts 0 to False and 1 to True.
        SetAll(0)
    End Sub
    Private Sub SetAll(ByVal BoolVal As Boolean)
        Dim i As Integer
        For i = PT_MIN_INDEX To PT_MAX_INDEX
            CheckBoxRoutX.CheckBoxSetValue(chkArray(i), BoolVal)
        Next i
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try

            ' Cleared first so unticked boxes drop their bits instead of keeping those passed in.
            ProblemTypeMask = 0
            Dim i As Integer
            For i = PT_MIN_INDEX To PT_MAX_INDEX
                If CheckBoxRoutX.CheckBoxIsChecked(chkArray(i)) Then
                    ProblemTypeMask = ProblemTypeMask Or FlagArray(i)
                End If
            Next i

            If ProblemTypeMask = 0 Then
                ReturnValue = MsgBoxResult.No
            Else
                ReturnValue = MsgBoxResult.Yes
            End If

            Me.Close()

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdSetAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetAll.Click
        SetAll(1)
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        Me.Text = SeqIdStr & " - Problems with sequence"
        Dim i As Integer
        For i = PT_MIN_INDEX To PT_MAX_INDEX
            ' Any nonzero result of the And counts as True.
            If (ProblemTypeMask And FlagArray(i)) Then
                CheckBoxRoutX.CheckBoxSetValue(chkArray(i), 1)
            End If
        Next i
        Call Misc.SetFocusTo(cmdOK)
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so these keys reach the form before the focused control; F1 to F12
        ' toggle boxes 0 to 11 only.
        Select Case eventArgs.KeyCode
        Case System.Windows.Forms.Keys.F1
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(0))
        Case System.Windows.Forms.Keys.F2
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(1))
        Case System.Windows.Forms.Keys.F3
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(2))
        Case System.Windows.Forms.Keys.F4
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(3))
        Case System.Windows.Forms.Keys.F5
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(4))
        Case System.Windows.Forms.Keys.F6
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(5))
        Case System.Windows.Forms.Keys.F7
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(6))
        Case System.Windows.Forms.Keys.F8
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(7))
        Case System.Windows.Forms.Keys.F9
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(8))
        Case System.Windows.Forms.Keys.F10
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(9))
        Case System.Windows.Forms.Keys.F11
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(10))
        Case System.Windows.Forms.Keys.F12
            eventArgs.Handled = True
            CheckBoxRoutX.CheckBoxToggleValue(chkArray(11))
        Case System.Windows.Forms.Keys.Q
            ' Only Ctrl+Q closes; a plain Q is left for the focused control.
            If eventArgs.Control Then
                eventArgs.Handled = True
                Me.Close()
            End If
        Case System.Windows.Forms.Keys.Escape
            eventArgs.Handled = True
            Me.Close()

        End Select

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Try

            ' Reset on every load so the first-activation step runs again.
            ThisFormFtt = True

            ReturnValue = MsgBoxResult.Cancel

            SetPictureRout.FormSetIcon(Me, 125)
            SetPictureRout.ButtonSetPicture(Me.cmdClearAll, 75, 0)
            SetPictureRout.ButtonSetPicture(Me.cmdSetAll, 73, 0)

            ' Must run before SetData, which writes to chkArray.
            Call InitializeControlArrays()

            Dim i As Integer
            ' SeqProblemFlagValue is 1-based while the arrays are 0-based, so flag 1 goes to box
            ' 0; a count above 15 makes SetData raise and report an exception.
            For i = 1 To SeqProblem.SeqProblemNFlag
                Call SetData(i - 1, SeqProblem.SeqProblemFlagValue(i))
            Next i

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub SetData(ByVal ArrayIndex As Integer, ByVal FlagValue As Short)
        Try

            FlagArray(ArrayIndex) = FlagValue
            chkArray(ArrayIndex).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagValue))

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub InitializeControlArrays()
        Try

            Me.SuspendLayout()

            ReDim chkArray(PT_MAX_INDEX)

            ReDim lblFn(PT_MAX_INDEX)

            Dim Left_Renamed As Integer
            Dim Top As Integer
            Left_Renamed = 56
            Top = 24

            Dim J As Integer
            For J = PT_MIN_INDEX To PT_MAX_INDEX
                'CheckBox
                chkArray(J) = New System.Windows.Forms.CheckBox
                With chkArray(J)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Name = PREFIX_CHECK_ARRAY & J
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(175, 17)
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
                    .Text = PREFIX_CHECK_ARRAY
                    .UseVisualStyleBackColor = False
                End With
                ' Placed after adding to GroupBox1, so coordinates are inside the group box; Top
                ' steps by 30, so box 14 sits at 24 + 14 * 30 = 444.
                Me.GroupBox1.Controls.Add(chkArray(J))
                With chkArray(J)
                    .Location = New System.Drawing.Point(Left_Renamed, Top)
                End With

                Call BlueOrBlackX.BlueOrBlackInitCheckBox(chkArray(J), 1)

                Top = Top + 30

            Next J

            'Label
            Left_Renamed = 24
            Top = 24
            For J = PT_MIN_INDEX To PT_MAX_INDEX
                lblFn(J) = New System.Windows.Forms.Label
                With lblFn(J)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    ' Overwritten below once the label is in the group box.
                    .Location = New System.Drawing.Point(24, 24)
                    .Name = PREFIX_LABEL_FN & J
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(32, 17)
                    .TabIndex = 1
                    ' The addition binds tighter than &, so J = 0 gives "F1".
                    .Text = "F" & J + 1
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                End With
                Me.GroupBox1.Controls.Add(lblFn(J))
                With lblFn(J)
                    .Location = New System.Drawing.Point(Left_Renamed, Top)
                End With
                Top = Top + 30
            Next J

            Me.ResumeLayout()

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdEditUserDefinedProblem9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem9.Click
        MeUserDefined(9)
    End Sub

    Private Sub cmdEditUserDefinedProblem10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem10.Click
        MeUserDefined(10)
    End Sub

    Private Sub cmdEditUserDefinedProblem11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem11.Click
        MeUserDefined(11)
    End Sub


    ''' <summary>
    ''' Index is a check box index; only the buttons for 9 to 14 call this.
    ''' </summary>
    Private Sub MeUserDefined(ByVal Index As Short)
        Dim OK As Boolean
        Try

            Call SeqProblem.SeqProblemEditDescription(FlagArray(Index), OK)
            ' The box text is refreshed only when the edit reports success; OK starts False.
            If OK Then
                chkArray(Index).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagArray(Index)))
            End If

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdEditUserDefinedProblem12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem12.Click
        MeUserDefined(12)
    End Sub

    Private Sub cmdEditUserDefinedProblem13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem13.Click
        MeUserDefined(13)
    End Sub

    Private Sub cmdEditUserDefinedProblem14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditUserDefinedProblem14.Click
        MeUserDefined(14)
    End Sub

End Class
