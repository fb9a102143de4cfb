''' <summary>
''' Before showing, set NItem and fill CaptionArray and SelectedFlag with at least NItem entries
''' each. SelectedFlag is rewritten only when OK is clicked.
''' </summary>
Public Class frmXtraGridSelectFields

    Public NItem As Integer
    Public FormCaption As String = ""
    Public PromptStr As String = ""
    Public CaptionArray() As String
    Public SelectedFlag() As Boolean
    ''' <summary>
    ''' Load sets this to Cancel and only OK changes it to Ok, so closing by Cancel or Escape
    ''' reports Cancel.
    ''' </summary>
    Public ReturnValue As MsgBoxResult

    ''' <summary>
    ''' Pixel layout values. UPPER_LEFT is also the margin between the button panels and the form
    ''' edges.
    ''' </summary>
    Const UPPER_LEFT As Int32 = 16
    Const UPPER_TOP As Int32 = 40
    Const DELTA_ROW As Int32 = 20


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            Dim J As Int32

            For J = 0 To NItem - 1
                ' This is the only place SelectedFlag is written, so Cancel leaves the caller's
                ' array as it was.
                SelectedFlag(J) = CheckBoxIsChecked(NthCheckBox(J))
            Next J

            Me.ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Restores the boxes from SelectedFlag, which still holds the incoming values until OK is
        ' clicked.
        MeResetSelected()
        Return
    End Sub

    Private ThisFormFtt As Boolean = True


    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        ' Focus goes to Cancel only on the first activation, not each time the dialog is
        ' reactivated.
        If ThisFormFtt Then
            ThisFormFtt = False
            SetFocusTo(cmdCancel)
        End If

        Return
    End Sub


    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Try
            ReturnValue = MsgBoxResult.Cancel
            ThisFormFtt = True
            Me.Text = "Grid Report - " + FormCaption
            Me.lblPrompt.Text = Ampersand(PromptStr)
            Me.PanelLeftButtons.BackColor = Color.Transparent
            Me.PanelRightButtons.BackColor = Color.Transparent
            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ' The boxes must exist first, because NthCheckBox finds them by name and returns
            ' Nothing before they are created.
            InitCheckBoxes()
            MeResetSelected()

            ' This check runs after InitCheckBoxes has sized the form. A prompt that would run
            ' within 8 px of the right edge drops to 8 pt.
            If Me.lblPrompt.Left + Me.lblPrompt.Width + 8 > Me.Width Then
                Me.lblPrompt.Font = FontChangeSize(Me.lblPrompt.Font, 8.0)
            End If

            EnableOkayButton()

            ' At this point OK is enabled only if the incoming SelectedFlag had a True, and Reset
            ' is shown only in that case.
            cmdReset.Visible = cmdOK.Enabled
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return
    End Sub

    Private Sub InitCheckBoxes()

        Try

            Dim I As Integer
            Dim J As Integer
            Dim K As Integer
            Dim MaxWidth As Integer
            Dim LeftFix As Integer
            Dim clb As System.Windows.Forms.CheckBox
            Dim NCheckCol As Integer
            Dim FFlag As Boolean
            Dim UppMostTop As Int32
            Dim X As Int32
            Dim Top As Int32
            Dim TopOfButtons As Int32
            Dim Left As Int32
            Dim clbFont As Font
            Dim TheWidth As Int32
            Dim RightMostLeft As Int32
            Dim ctlcol As System.Windows.Forms.Control

            ' This font is used only to measure caption widths.
            clbFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)

            'get the width that is needed
            MaxWidth = 0
            For I = 0 To NItem - 1
                ' 24 px is added for the box beside the text. For example, a 100 px caption needs
                ' 124 px, and columns are spaced by the widest caption plus 16.
                TheWidth = 24 + FontGetTextWidth(clbFont, CaptionArray(I))
                If TheWidth > MaxWidth Then
                    MaxWidth = TheWidth
                End If

            Next I
            clbFont.Dispose()

            LeftFix = MaxWidth + UPPER_LEFT

            ' NCheckCol is the number of rows per column. Up to 10 items use one column, 11 to 32
            ' use two and more use three. For example, 25 items give 13 rows and 40 give 14.
            If Me.NItem <= 10 Then
                NCheckCol = NItem
            ElseIf Me.NItem <= 32 Then
                NCheckCol = (Me.NItem + 1) \ 2
            Else
                NCheckCol = (Me.NItem + 2) \ 3
            End If

            FFlag = True


            ' Disposing removes a box from Me.Controls during the For Each, so passes repeat until
            ' one finds no CheckBox.
            While FFlag
                FFlag = False

                For Each ctlcol In Me.Controls
                    If TypeOf ctlcol Is System.Windows.Forms.CheckBox Then
                        FFlag = True
                        ctlcol.Dispose()
                    End If
                Next ctlcol
            End While

            K = 0

            UppMostTop = UPPER_TOP
            Left = UPPER_LEFT
            Top = UppMostTop


            ' These track the lowest row reached and the left edge of the rightmost column.
            TopOfButtons = Top
            RightMostLeft = Left
            Me.SuspendLayout()
            For J = 0 To NItem - 1
                clb = New System.Windows.Forms.CheckBox
                With clb
                    .Location = New System.Drawing.Point(Left, Top)
                    .Name = MeGetName(J)
                    ' Placeholder text. The real captions are assigned in the loop after
                    ' ResumeLayout.
                    .Text = "Text" + Format(J, "00")
                    .AutoSize = True
                    .Visible = True
                    ' All boxes share this handler, so OK and Clear All follow every tick.
                    AddHandler .CheckedChanged, New System.EventHandler(AddressOf CheckBoxCheckedChanged)

                End With

                Me.Controls.Add(clb)
                BlueOrBlackInitCheckBox(clb, 1)

                If Left > RightMostLeft Then
                    RightMostLeft = Left
                End If

                Top += DELTA_ROW
                If Top > TopOfButtons Then
                    TopOfButtons = Top
                End If
                K += 1
                ' After NCheckCol boxes, the next column starts at the top, LeftFix further right.
                If K >= NCheckCol Then
                    K = 0
                    Top = UppMostTop
                    Left += LeftFix
                End If
            Next J
            Me.ResumeLayout()

            For J = 0 To NItem - 1
                With NthCheckBox(J)
                    .Text = Me.CaptionArray(J)
                    .Visible = True
                End With
            Next J

            TopOfButtons += DELTA_ROW + 8
            PanelMove(PanelLeftButtons, UPPER_LEFT, TopOfButtons, -1)
            ' RightMostLeft now becomes the right edge of the last column.
            RightMostLeft += LeftFix
            ' The form stays wide enough for both button panels side by side with 16 px margins.
            X = PanelLeftButtons.Left + PanelLeftButtons.Width + UPPER_LEFT + PanelRightButtons.Width + UPPER_LEFT
            If RightMostLeft < X Then
                RightMostLeft = X
            End If
            PanelMove(PanelRightButtons, RightMostLeft - PanelRightButtons.Width - UPPER_LEFT, TopOfButtons, -1)
            TopOfButtons += PanelLeftButtons.Height + UPPER_LEFT
            ' The frame size is adjusted so that the client area exactly fits the content. The
            ' border and title height are kept.
            Me.Height = Me.Height - (Me.ClientRectangle.Height) + TopOfButtons
            Me.Width = Me.Width - (Me.ClientRectangle.Width) + RightMostLeft

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return
    End Sub

    Private Sub MeResetSelected()
        ' ----------------------------------------
        ' Set the check box per input flag array
        ' ----------------------------------------

        Try

            Dim J As Int32

            For J = 0 To NItem - 1
                CheckBoxSetValue(Me.NthCheckBox(J), Me.SelectedFlag(J))
            Next J

            EnableOkayButton()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return
    End Sub

    Private Sub cmdSetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetAll.Click

        Try

            Dim J As Int32

            For J = 0 To NItem - 1
                CheckBoxSetValue(Me.NthCheckBox(J), True)
            Next J

            EnableOkayButton()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return
    End Sub

    ''' <summary>
    ''' J = 7 gives "chk07". Values of 100 and above keep all their digits, so names stay distinct.
    ''' </summary>
    Private Function MeGetName(ByVal J As Integer) As String

        Dim Answer As String = "chk" + Format(J, "00")

        Return Answer
    End Function


    ''' <summary>
    ''' Linear search by name. Returns Nothing when no control has the name, for example before
    ''' InitCheckBoxes or when J is at least NItem.
    ''' </summary>
    Private Function NthCheckBox(ByVal J As Integer) As System.Windows.Forms.CheckBox
        ' ----------------------------------------
        ' Return  please do not change this 
        ' ----------------------------------------

        Dim Answer As System.Windows.Forms.CheckBox = Nothing

        Try

            Dim ST As String
            Dim ctlcol As System.Windows.Forms.Control

            ST = MeGetName(J)

            For Each ctlcol In Me.Controls
                If ctlcol.Name = ST Then
                    Answer = DirectCast(ctlcol, System.Windows.Forms.CheckBox)
                End If
            Next ctlcol

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return Answer
    End Function

    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click

        Try

            Dim J As Int32

            For J = 0 To NItem - 1
                CheckBoxSetValue(Me.NthCheckBox(J), False)
            Next J

            EnableOkayButton()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return
    End Sub

    Private Sub EnableOkayButton()
        ' ----------------------------------------
        ' the OK button is enabled only if at lease one
        '   is checked.
        ' ----------------------------------------
        Dim FFlag As Boolean
        Dim J As Int32

        FFlag = False
        ' Stops at the first ticked box.
        For J = 0 To NItem - 1
            If CheckBoxIsChecked(NthCheckBox(J)) Then
                FFlag = True
                Exit For
            End If
        Next J

        cmdOK.Enabled = FFlag
        ' Clear All is disabled when nothing is ticked.
        cmdClearAll.Enabled = FFlag

        Return
    End Sub

    Private Sub CheckBoxCheckedChanged( _
              ByVal sender As Object, _
              ByVal e As System.EventArgs)
        ' ----------------------------------------
        ' All checks box points here!
        ' ----------------------------------------

        EnableOkayButton()
        Return
    End Sub

End Class
