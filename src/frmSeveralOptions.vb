Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Dialog that lets the user pick one of NItem choices. The caller sets FormCaption, FrameCaption,
''' NItem and CaptionArray before showing it, and reads SelectedItemIndex after it closes.
''' </summary>
Friend Class frmSeveralOptions
    '
    '--- This form is for the user to select one choice in an option group.
    '    Does not use DevExpress.
    '
    '    NOTE: Label and RadioButton controls are created dynamically at Form_Load
    '          (see InitializeControlArrays).
    '
    Public FormCaption As String = String.Empty
    ''' <summary>
    ''' This is 1-based when a choice is accepted. It stays -1 when the form is closed by Cancel or
    ''' any path other than OK or Enter.
    ''' </summary>
    Public SelectedItemIndex As Integer
    ''' <summary>
    ''' Must be at least 1, because Load and Activated always touch optOption(1). Only the first 12
    ''' choices get a function key.
    ''' </summary>
    Public NItem As Integer
    Public FrameCaption As String = String.Empty
    ''' <summary>
    ''' Read at indexes 1 to NItem, so it needs at least NItem + 1 elements; index 0 is ignored. An
    ''' empty or Nothing entry shows "RadioButtonN" instead.
    ''' </summary>
    Public CaptionArray() As String

    '--- General Form Variables ---------------------------------------------------
    '
    Dim ThisFormFtt As Boolean = True                      ' First time through flag
    ''' <summary>
    ''' Design-time pixel values are multiplied by these. For example, at a scale of 1.25 the
    ''' 24-pixel row step becomes 30.
    ''' </summary>
    Dim XScale As Single = 1.0!, YScale As Single = 1.0!   ' Scale factors (used to compensate for computer DPI settings)
    '
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Focus goes to the first option only on the first activation, so returning to the dialog
        ' does not undo the user's choice of focus.
        If ThisFormFtt Then
            ThisFormFtt = False
            Misc.SetFocusTo(optOption(1))
        End If
    End Sub
    '
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '
        '--- Handles any keydown events for this form.
        '
        Try
            ' -1 marks "not a function key". The range test below also ignores F keys beyond
            ' NItem.
            Dim Index As Integer = -1
            Select Case eventArgs.KeyCode
                ' KeyPreview is set, so Enter reaches the form even when a button or radio button
                ' has focus.
                Case System.Windows.Forms.Keys.Enter : MeOk()  ' ENTER key
                Case System.Windows.Forms.Keys.F1 : Index = 1
                Case System.Windows.Forms.Keys.F2 : Index = 2
                Case System.Windows.Forms.Keys.F3 : Index = 3
                Case System.Windows.Forms.Keys.F4 : Index = 4
                Case System.Windows.Forms.Keys.F5 : Index = 5
                Case System.Windows.Forms.Keys.F6 : Index = 6
                Case System.Windows.Forms.Keys.F7 : Index = 7
                Case System.Windows.Forms.Keys.F8 : Index = 8
                Case System.Windows.Forms.Keys.F9 : Index = 9
                Case System.Windows.Forms.Keys.F10 : Index = 10
                Case System.Windows.Forms.Keys.F11 : Index = 11
                Case System.Windows.Forms.Keys.F12 : Index = 12
            End Select
            '
            If Index > 0 AndAlso Index <= Me.NItem Then
                ' Only a valid F key is marked handled, so other keys still reach the focused
                ' control.
                eventArgs.Handled = True
                Me.optOption(Index).Checked = True
                Misc.SetFocusTo(Me.optOption(Index))
            End If
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        '
        '--- Initialization needed when form loads.
        '
        ThisFormFtt = True ' Set flag for first time in form activation event
        '
        Try
            '
            Dim XCenter As Integer
            Dim YCenter As Integer
            Dim MeWidth As Integer
            With Me
                ' The centre is captured before SetBounds resizes the form, so the form grows or
                ' shrinks around the same centre.
                XCenter = .Left + .Width \ 2
                YCenter = .Top + .Height \ 2
                MeWidth = .Width
            End With
            '
            DpiRout.DpiGetScaleFactorsByForm(Me, Me.XScale, Me.YScale)      ' Get scale factors
            ' Cancel, Escape or closing the window leaves this value in place.
            Me.SelectedItemIndex = -1                                        ' Init return value
            ' Must run before the caption and Checked lines below, which use the controls it
            ' creates.
            Me.InitializeControlArrays()
            Me.Text = FormCaption                                             ' Set form caption
            Me.GroupBoxEx1.Text = AmpersandX.Ampersand(Me.FrameCaption)       ' Set frame caption
            If Me.SelectedItemIndex >= 1 And Me.SelectedItemIndex <= Me.NItem Then
                Me.optOption(Me.SelectedItemIndex).Checked = True
            Else
                ' Checking one radio button in the group box unchecks the others, so MeOk normally
                ' finds exactly one choice.
                Me.optOption(1).Checked = True
            End If
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me) ' Enable closing of form on Escape key press, etc.
            '
            '--- Adjust form height
            '
            Me.GroupBoxEx1.Height = Misc.ZeroOrGreaterInt32(CInt((32 + Me.NItem * 24) * Me.YScale))
            ' With NItem = 3 at scale 1, the group box is 32 + 72 = 104 high and the buttons sit
            ' at 64 + 72 = 136.
            Dim ButtonTop As Integer = CInt((64 + Me.NItem * 24) * YScale)
            cmdOK.Top = ButtonTop
            cmdCancel.Top = ButtonTop
            '
            CenterRout.ButtonConsistentSpacing(True, Me.ClientRectangle.Width() - 16, cmdOK, cmdCancel, Nothing, Nothing)
            '
            '--- Set new form size and position
            '
            Dim X As Integer
            Dim Y As Integer
            ' SetBounds takes the outer size, so the title bar and borders are added to the client
            ' bottom plus a 16-pixel margin.
            Dim H As Integer = Me.cmdOK.Top + Me.cmdOK.Height + 16 + (Me.Height - Me.ClientRectangle.Height)
            X = XCenter - (MeWidth \ 2)
            ' Keeps the vertical centre where it was before the height changed.
            Y = YCenter - (H \ 2)
            Me.SetBounds(X, Y, MeWidth, H)                      ' Size/position the form
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        '=========================================================================
        '
        '--- No action needed.
        '
        Me.Close()

    End Sub
    '
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Shares the same path as the Enter key.
        MeOk()
    End Sub
    '
    Private Sub MeOk()
        '
        '--- Determine which radio button is selected and set the return variable SelectedItemIndex exit.
        '
        Try

            ' Reset first so that the result is -1 if no button is checked.
            Me.SelectedItemIndex = -1

            For Index As Integer = 1 To Me.NItem
                If Me.optOption(Index).Checked Then
                    Me.SelectedItemIndex = Index
                    Exit For
                End If
            Next Index

            '--- Close this form.
            '
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '--- Control array constants (each sorted in ascending alphabetical order)
    '
    Private Const PREFIX_LBL_FN As String = "lblF"
    '
    Private lblFn() As System.Windows.Forms.Label                   ' Function key designator label control
    Private Const PREFIX_OPT_OPTION As String = "optOption"
    ''' <summary>
    ''' Both control arrays are 1-based; slot 0 is never filled.
    ''' </summary>
    Private optOption() As System.Windows.Forms.RadioButton         ' RadioButton button
    '
    Private Sub InitializeControlArrays()
        '
        '==========================================================================
        '
        '--- Initialize all array controls on the form.  Array controls must be
        '    loaded dynamically.
        'optOption(Index) Option Button control array
        '--- The following statement prevents image flashing on form load.
        '
        Try
            ' Layout is suspended while controls are added, which avoids flashing and repeated
            ' layout passes.
            Me.SuspendLayout()
            '
            '--- Initialization
            '
            Dim Top As Integer = CInt(24 * YScale)
            '
            '--- Option button controls
            '
            ReDim lblFn(Me.NItem)
            ReDim optOption(Me.NItem)
            Dim LblFnFont As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
            Dim LblFnSize As System.Drawing.Size = New System.Drawing.Size(CInt(26 * XScale), CInt(17 * YScale))
            Dim RadioButtonSize As System.Drawing.Size = New System.Drawing.Size(CInt(90 * XScale), CInt(17 * YScale))
            '
            For Index As Integer = 1 To Me.NItem
                '
                Me.lblFn(Index) = New System.Windows.Forms.Label
                With Me.lblFn(Index)
                    .Font = LblFnFont
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.WindowText
                    .Location = New System.Drawing.Point(6, Top)
                    .Name = PREFIX_LBL_FN & Index
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = LblFnSize
                    ' Only F1 to F12 are handled in KeyDown, so rows after 12 get a blank label.
                    If Index <= 12 Then
                        .Text = "F" & Index.ToString
                    Else
                        .Text = String.Empty
                    End If
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                End With
                Me.GroupBoxEx1.Controls.Add(CType(Me.lblFn(Index), System.Windows.Forms.Label))
                '
                Me.optOption(Index) = New System.Windows.Forms.RadioButton
                With Me.optOption(Index)
                    .Font = LblFnFont
                    .AutoSize = True
                    .Location = New System.Drawing.Point(CInt(39 * XScale), Top - CInt(2 * YScale))
                    .Name = PREFIX_OPT_OPTION & Index.ToString
                    .Size = RadioButtonSize
                    .TabStop = True
                    If String.IsNullOrEmpty(CaptionArray(Index)) Then
                        .Text = "RadioButton" & Index.ToString
                    Else
                        .Text = CaptionArray(Index)
                    End If
                    .UseVisualStyleBackColor = True
                End With
                Me.GroupBoxEx1.Controls.Add(CType(Me.optOption(Index), System.Windows.Forms.RadioButton))
                '
                '--- Set the Blue/Black theme for this control
                '
                BlueOrBlackX.BlueOrBlackInitRadioButton(Me.optOption(Index), 1)
                '
                '---
                '
                Top = Top + CInt(24 * YScale)
            Next Index
            Me.ResumeLayout()
            '
            '---
            '
            LblFnFont = Nothing
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
