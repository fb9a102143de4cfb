Option Strict Off
Option Explicit On

Friend Class frmSeqProblemMultipleItems
    Inherits System.Windows.Forms.Form
    '
    '************************************************************************
    '
    ' MODULE NAME:  frmSeqProblemMultipleItems
    '
    ' GUI FORM:     frmSeqProblemMultipleItems
    ' PURPOSE:      Set/Clear SeqProblem flags on Multiple sequences
    ' DESCRIPTION:
    '               When, from Main Window Menu, you select the options
    '               Change selection of sequences, then Set (or Clear) problems
    '               this form is shown where you can set (or clear)
    '               the choosen problems
    '
    ' --- SUBROUTINES under "GUI EVENT and DESIGN/LAYOUT SUPPORT ROUTINES"
    '     --- FORM EVENTS
    '     --- VIEW: CONTROLS: DESIGN/LAYOUT SUPPORT ROUTINES
    ' --- SUBROUTINES under "VIEW: DATA IN, DATA OUT, CTRLS/FIELDS"
    ' --- SUBROUTINES under "MODEL/LOGIC PROCESSING"
    '
    '------ Dependencies
    ' --- ModSeqProblem
    ' --- MyMsgBox
    '
    '------ ROUTINES
    ' Form events
    ' --- cmdCancel_Click; cmdSet_Click; cmdClear_Click
    ' --- Me_Activated; Me_KeyDown; Me_Load
    ' View: Controls Design/Layout
    ' --- InitializeControlArrays
    ' View: Data: Data in, Data out, Ctrls/Fields
    ' --- SetData
    ' Model/Logic
    ' --- MeGetMask; MeUserDefined

    Public NItem As Integer 'number of selected items
    ''' <summary>
    ''' The caller may preset this before showing the form, and any box whose flag value shares a
    ''' bit with it starts ticked. After a confirmed SET or CLEAR it holds the OR of the ticked flag
    ''' values.
    ''' </summary>
    Public ProblemTypeMask As Short = 0 'flags to be set or clear
    ''' <summary>
    ''' Stays -1 unless a SET or CLEAR is confirmed, so Cancel, Escape, Ctrl-Q or closing the window
    ''' all read back as -1.
    ''' </summary>
    Public ReturnValue As Integer = -1 'Clear (or SET) then =0 (else =1)
    Dim ThisFormFtt As Boolean = True 'true if FORM Activate event occurs first time after form load
    'SeqProblem
    Const PT_MIN_INDEX As Short = 0
    Const PT_MAX_INDEX As Short = 14
    ''' <summary>
    ''' Filled in Me_Load from SeqProblemFlagValue. Entries it does not fill stay 0, so ticking
    ''' their boxes adds no bit to the mask.
    ''' </summary>
    Dim FlagArray(14) As Short  'Array holding actually selected problem flags ( 0...14)
    Dim NSet As Integer
    Dim SetList As String
    'Dynamic control arrays
    Private Const PREFIX_CHECK_ARRAY As String = "chkArray"
    Dim chkArray() As System.Windows.Forms.CheckBox
    Private Const PREFIX_LABEL_FN As String = "lblFn"
    Dim lblFn() As System.Windows.Forms.Label
    '------------------------------------------------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    '-- GUI EVENT and DESIGN/LAYOUT SUPPORT ROUTINES (events, triggers, and directives):
    '
    '		--- FORM EVENTS
    '------------------------------------------------------------
    '------------------------------------------------------------

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    '------------------------------------------------------------

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Dim I As Integer   'counter

        ' Activated fires again each time the form regains focus. This flag limits the initial
        ' ticking to the first activation, so later activations do not overwrite the user's
        ' choices.
        If ThisFormFtt Then
            ThisFormFtt = False 'Do not return on next activation
            Me.Text = "Problems with sequences"
            'Set flags
            For I = PT_MIN_INDEX To PT_MAX_INDEX
                ' With Option Strict Off, this is a bitwise And whose nonzero result counts as
                ' True. For example, a mask of 5 ticks the boxes whose values are 1 and 4.
                If ProblemTypeMask And FlagArray(I) Then
                    CheckBoxRoutX.CheckBoxSetValue(chkArray(I), True)
                End If
            Next I
            Misc.SetFocusTo(cmdClear)
        End If

    End Sub
    '------------------------------------------------------------

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' KeyPreview is on, so these keys reach the form before the focused control. Handled stops
        ' them going further. F1 to F12 toggle boxes 0 to 11; boxes 12 to 14 have no key.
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
            'F10 gives strange behavior
            Case System.Windows.Forms.Keys.F10
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(9))
            Case System.Windows.Forms.Keys.F11
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(10))
            Case System.Windows.Forms.Keys.F12
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkArray(11))
            ' A plain Q is not handled and passes on to the control.
            Case System.Windows.Forms.Keys.Q
                If eventArgs.Control Then 'if CTRL-Q
                    eventArgs.Handled = True
                    Me.Close()
                End If
            Case System.Windows.Forms.Keys.Escape
                eventArgs.Handled = True
                Me.Close()
        End Select

    End Sub
    '------------------------------------------------------------

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Try
            ' Both are reset so each load starts with first-activation ticking pending and the
            ' result read as cancelled.
            ThisFormFtt = True
            ReturnValue = -1
            Call SetPictureRout.FormSetIcon(Me, 125)
            Call InitializeControlArrays()
            lblNItem.Text = CStr(NItem) & " sequences selected"

            'Load existing problems
            For I = 1 To SeqProblem.SeqProblemNFlag
                Call SetData(I - 1, SeqProblem.SeqProblemFlagValue(I))
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '------------------------------------------------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    '-- VIEW: DATA IN, DATA OUT, CTRLS/FIELDS -------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    Private Sub SetData(ByVal ArrayIndex As Integer, ByVal FlagValue As Short)
        '---INPUT: ArrayIndex (0 based array index); FlagValue ("Flag Value" to set controls to)
        '------ Dependencies: SeqProblem Module
        Try
            FlagArray(ArrayIndex) = FlagValue
            chkArray(ArrayIndex).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagValue))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    '------------------------------------------------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    '-- VIEW: CONTROLS: DESIGN/LAYOUT SUPPORT ROUTINES ----------
    '------------------------------------------------------------
    '------------------------------------------------------------
    '------------------------------------------------------------
    Private Sub InitializeControlArrays()
        '--------------------------------------------------------
        'Initialize control arrays chkArray(), lblFn() at RUNTIME
        '--------------------------------------------------------
        'Declare variables
        Dim K As Integer 'Index (0 Base) of the problem occurrence in the list
        Dim TopOffset, LeftOffset As Integer 'Top, Left starting values
        Dim Ws, Hs As Integer 'Width and Height of controls

        Try

            Me.SuspendLayout()
            ' Gives 15 slots (0 to 14). This must run before SetData in Me_Load and before the
            ' first Activated, since both index these arrays.
            ReDim chkArray(PT_MAX_INDEX)
            ReDim lblFn(PT_MAX_INDEX)

            'with chkArray(0...)
            LeftOffset = 56
            TopOffset = 24
            Ws = 175 : Hs = 17
            ' Boxes go down the group box 30 pixels apart, starting at y=24. Box K sits at
            ' 24+30*K, so box 14 is at y=444.
            For K = PT_MIN_INDEX To PT_MAX_INDEX
                'Load the controls
                chkArray(K) = New System.Windows.Forms.CheckBox
                'and set properties
                With chkArray(K)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Name = PREFIX_CHECK_ARRAY & CStr(K)
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(Ws, Hs)
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
                    .Text = PREFIX_CHECK_ARRAY
                    .UseVisualStyleBackColor = False
                End With
                'Place them on form
                Me.GroupBox1.Controls.Add(chkArray(K))
                With chkArray(K)
                    .Location = New System.Drawing.Point(LeftOffset, TopOffset)
                End With
                Call BlueOrBlackX.BlueOrBlackInitCheckBox(chkArray(K), 1)

                TopOffset = TopOffset + 30
            Next K

            'with lblFn(0)...
            LeftOffset = 24
            TopOffset = 24

            ' Labels use the same 30-pixel rows as the boxes, so label K ("F" & K+1) sits beside
            ' box K.
            For K = PT_MIN_INDEX To PT_MAX_INDEX
                'Load the controls
                lblFn(K) = New System.Windows.Forms.Label
                'and set properties
                With lblFn(K)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    .Location = New System.Drawing.Point(24, 24)
                    .Name = PREFIX_LABEL_FN & CStr(K)
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(32, 17)
                    .TabIndex = 1
                    .Text = "F" & CStr(K + 1)
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                End With
                'Place them on form
                Me.GroupBox1.Controls.Add(lblFn(K))
                With lblFn(K)
                    .Location = New System.Drawing.Point(LeftOffset, TopOffset)
                End With
                TopOffset = TopOffset + 30

            Next

            Me.ResumeLayout()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The number passed is the 0 based box index, so button 9 edits the tenth box, labelled F10.
    ''' </summary>
    Private Sub cmdEditUserDefinedProblem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem9.Click
        MeUserDefined(9)
    End Sub
    Private Sub cmdEditUserDefinedProblem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem10.Click
        MeUserDefined(10)
    End Sub
    Private Sub cmdEditUserDefinedProblem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem11.Click
        MeUserDefined(11)
    End Sub
    Private Sub MeUserDefined(ByVal Index As Short)
        'Change description of SeqProblem
        'Change name of problem type
        Dim NewFlag As Boolean
        Try
            ' NewFlag comes back True only when the description was changed, and only then is the
            ' box caption refreshed.
            Call SeqProblem.SeqProblemEditDescription(FlagArray(Index), NewFlag)
            If NewFlag = True Then chkArray(Index).Text = AmpersandX.Ampersand(SeqProblem.SeqProblemText(FlagArray(Index)))
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub cmdEditUserDefinedProblem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem12.Click
        MeUserDefined(12)
    End Sub
    Private Sub cmdEditUserDefinedProblem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem13.Click
        MeUserDefined(13)
    End Sub
    Private Sub cmdEditUserDefinedProblem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditUserDefinedProblem14.Click
        MeUserDefined(14)
    End Sub


    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSet.Click
        Dim resp As MsgBoxResult
        Dim msgtext As String
        'Work on all selected sequences
        ' but does not show a list of sequences (would be rather long-winded)
        Try
            'Get Mask
            Call MeGetMask()
            ' MeGetMask has already shown "Nothing selected". The form stays open and ReturnValue
            ' is left unchanged.
            If ProblemTypeMask = 0 Then Exit Sub ' nothing selected
            'Set problems
            msgtext = "SET the selected flag"
            ' NSet only picks singular or plural wording.
            If NSet > 1 Then
                msgtext = msgtext & "s"
            End If
            msgtext = msgtext & Chr(13) & Chr(10) & SetList & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "for the " & CStr(NItem) & " sequences?"
            ' DefaultButton2 makes Cancel the default, so pressing Enter does not apply the change
            ' to every selected sequence.
            resp = MyMsgBox2X.MyMsgBox2(msgtext, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Set", MyMsgBox2X.MMB2.NONE, 8194, 0, 0, "", "", "SET Selected Flags")
            If resp <> MsgBoxResult.Ok Then Exit Sub 'cancel
            ' Set before Close so the caller can read it once the form has closed.
            ReturnValue = 1
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '------------------------------------------------------------

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Dim resp As MsgBoxResult
        Dim msgtext As String
        'Work on all selected sequences
        ' but do not show a list of sequences (would be rather long-winded)
        Try
            'Get Mask
            Call MeGetMask()
            ' As in SET: MeGetMask has already told the user, and the form stays open.
            If ProblemTypeMask = 0 Then Exit Sub ' nothing selected
            'Clear problems
            msgtext = "CLEAR the selected flag"
            If NSet > 1 Then
                msgtext = msgtext & "s"
            End If
            msgtext = msgtext & Chr(13) & Chr(10) & SetList & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "for the " & CStr(NItem) & " sequences?"
            resp = MyMsgBox2X.MyMsgBox2(msgtext, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.CLEAR, 8194, 0, 0, "", "", "CLEAR Selected Flags")
            If resp <> MsgBoxResult.Ok Then Exit Sub 'cancel
            ' 0 tells the caller to clear the flags in ProblemTypeMask rather than set them.
            ReturnValue = 0
            Me.Close()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '------------------------------------------------------------

    Private Sub MeGetMask()
        Dim K As Integer
        Dim msgtext As String
        Try
            ' All three are rebuilt from scratch on each call, so pressing SET or CLEAR again
            ' after Cancel in the confirm box does not accumulate old picks.
            NSet = 0
            SetList = ""
            ProblemTypeMask = 0
            For K = PT_MIN_INDEX To PT_MAX_INDEX
                If CheckBoxRoutX.CheckBoxIsChecked(chkArray(K)) Then
                    ' For example, ticked boxes with values 2 and 8 give a mask of 10. Ticking two
                    ' boxes with the same value adds its bit only once.
                    ProblemTypeMask = ProblemTypeMask Or FlagArray(K)
                    NSet = NSet + 1
                    ' Each entry starts with its own line break and a three-space indent, so the
                    ' list drops below the first line of the confirm message.
                    SetList = SetList & Chr(13) & Chr(10) & "   " & chkArray(K).Text
                End If
            Next K
            If ProblemTypeMask = 0 Then
                msgtext = "Nothing selected"
                MyMsgBox2X.MyMsgBox2NoReturn(msgtext, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '------------------------------------------------------------
End Class
