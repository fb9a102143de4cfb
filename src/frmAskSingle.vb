''' <summary>
''' Modal prompt for one Single. Callers set the public fields before ShowDialog, then read OkayFlag
''' and ValueToEdit.
''' </summary>
Friend Class frmAskSingle

  Public FormCaption As String = String.Empty

  Public OkayFlag As Boolean = False
  Public OptionMask As Int16 = 0

  Public MinVal As Single
  Public MaxVal As Single
  Public ValueToEdit As Single
  Public PromptStr As String = String.Empty

  Private SkipGotFocusFlag As Boolean = False
  Private OrigValueToEdit As Single


  Private Sub Me_Activated( _
      ByVal eventSender As System.Object, _
      ByVal eventArgs As System.EventArgs) _
      Handles Me.Activated

    SetFocusTo(Text1)
  End Sub

  Private Sub Me_Load( _
      ByVal eventSender As System.Object, _
      ByVal eventArgs As System.EventArgs) _
      Handles MyBase.Load

    OkayFlag = False
    ' Captured before any edit, so Reset, its tooltip and its enabled state all compare against
    ' the caller's value.
    OrigValueToEdit = ValueToEdit

    Try
      MinVal = ValSingle(MinVal.ToString)
      MaxVal = ValSingle(MaxVal.ToString)

      ' Min > Max is only reported; the dialog still opens, and MeOk then accepts no value.
      If MinVal > MaxVal Then
        Dim msg As String
        msg = "frmAskSingle - Min > Max" & vbCrLf & vbCrLf & _
              "Min = " & MinVal & vbCrLf & _
              "Max = " & MaxVal
        MsgBox(msg, MsgBoxStyle.Exclamation, "Sanity Check")
      End If


      Me.Text = FormCaption


      ' OptionMask bits: 128 bolds the prompt, 64 lets it widen, 2 shows bound buttons, 4 shows
      ' Reset and prefills, 8 preselects.
      If OptionMask And 128 Then
        lblPrompt.Font = FontChangeBold(lblPrompt.Font, True)
        Text1.Font = FontChangeSize(Text1.Font, 10)
      End If

      Dim SaveOrigPromptWidth As Int32
      Dim SaveOrigPromptHeight As Int32

      SaveOrigPromptWidth = lblPrompt.Width
      SaveOrigPromptHeight = lblPrompt.Height
      ' The height-0 MaximumSize keeps the designed width, so a long prompt wraps and grows
      ' downwards; bit 64 lets it widen instead.
      lblPrompt.AutoSize = True

      If (OptionMask And 64) = 0 Then
        lblPrompt.MaximumSize = New System.Drawing.Size(SaveOrigPromptWidth, 0)
      End If

      lblPrompt.Text = Ampersand(PromptStr)

      Dim PromptIncreaseWidth As Int32
      Dim PromptIncreaseHeight As Int32

      ' Clamped at zero so a short prompt never shrinks the form. Example: 13 to 39 pixels high
      ' moves the controls down 26 and the form up 13.
      PromptIncreaseWidth = ZeroOrGreaterInt32(lblPrompt.Width - SaveOrigPromptWidth)
      PromptIncreaseHeight = ZeroOrGreaterInt32(lblPrompt.Height - SaveOrigPromptHeight)

      If PromptIncreaseHeight > 0 Then
        'handle the larger prompt:
        Text1.Top = Text1.Top + PromptIncreaseHeight
        cmdMin.Top = cmdMin.Top + PromptIncreaseHeight
        lblTo.Top = lblTo.Top + PromptIncreaseHeight
        cmdMax.Top = cmdMax.Top + PromptIncreaseHeight
        cmdReset.Top = cmdReset.Top + PromptIncreaseHeight
        cmdOK.Top = cmdOK.Top + PromptIncreaseHeight
        cmdCancel.Top = cmdCancel.Top + PromptIncreaseHeight

        Me.Height = Me.Height + PromptIncreaseHeight
        Me.Top = Me.Top - PromptIncreaseHeight \ 2
      End If

      If PromptIncreaseWidth > 0 Then
        'handle the lengthier prompt:
        cmdOK.Left = cmdOK.Left + PromptIncreaseWidth
        cmdCancel.Left = cmdCancel.Left + PromptIncreaseWidth

        Me.Width = Me.Width + PromptIncreaseWidth
        Me.Left = Me.Left - PromptIncreaseWidth \ 2
      End If


      If OptionMask And 2 Then
        cmdMin.Text = MinVal.ToString
        cmdMax.Text = MaxVal.ToString

        ' lblHidden is invisible and AutoSize, used only to measure text width; the three spaces
        ' pad the button.
        lblHidden.Text = "   " & MinVal
        cmdMin.Width = lblHidden.Width
        ' Min button, "to" label and Max button are chained left to right from the measured
        ' widths.
        lblTo.Left = cmdMin.Left + cmdMin.Width
        cmdMax.Left = lblTo.Left + lblTo.Width
        lblHidden.Text = "   " & MaxVal
        cmdMax.Width = lblHidden.Width

        ' Equal bounds leave one possible value, so the pick buttons are hidden.
        If MinVal = MaxVal Then
          cmdMin.Visible = False
          lblTo.Visible = False
          cmdMax.Visible = False
        End If
      Else
        cmdMin.Visible = False
        lblTo.Visible = False
        cmdMax.Visible = False
      End If


      With cmdReset
        .Visible = CBool(OptionMask And 4)
        ToolTip1.SetToolTip(cmdReset, "Reset to " & OrigValueToEdit)
      End With

      With Text1
        ' Without bit 4 the box starts empty, so OK stays disabled until something is typed.
        If OptionMask And 4 Then
          .Text = ValueToEdit.ToString
        Else
          .Text = String.Empty
        End If

        If OptionMask And 8 Then
          .SelectAll()
          ' One-shot flag for Text1_Enter, so the first focus keeps this selection.
          SkipGotFocusFlag = True
        End If
      End With

      ButtonConsistentSpacing((True), Me.ClientRectangle.Width - 16, _
        cmdOK, cmdCancel, Nothing, Nothing)

      CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub Text1_KeyDown( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) _
      Handles Text1.KeyDown

    If e.KeyCode = Keys.Enter Then
      e.Handled = True
      MeOk()
    End If
  End Sub


  Private Sub Text1_TextChanged( _
      ByVal eventSender As System.Object, _
      ByVal eventArgs As System.EventArgs) _
      Handles Text1.TextChanged

    Try
      TextChangedRealOnly(eventSender, eventArgs)

      Dim str As String = Text1.Text
      ' Trailing minus signs are dropped, so a half-typed "-" or "5-" is judged as "" or "5".
      Do While str.Length > 0 AndAlso str.EndsWith("-")
        If str.Length = 1 Then
          str = String.Empty
        Else
          str = str.Substring(0, str.Length - 1)
        End If
      Loop

      Dim ValueToTest As Single
      ValueToTest = ValSingle(str)

      ' OK needs only non-empty text; MeOk checks the range again.
      cmdOK.Enabled = (str.Length > 0)
      cmdReset.Enabled = (ValueToTest <> OrigValueToEdit)
      cmdMin.Enabled = (ValueToTest <> MinVal)
      cmdMax.Enabled = (ValueToTest <> MaxVal)

      ' Range is tested before emptiness, so an empty box shows "Value not specified" only when
      ' its parsed value lies in range.
      If ValueToTest < MinVal Then
        ErrorProvider1.SetError(Text1, "Value too must be >= " & MinVal)

      ElseIf ValueToTest > MaxVal Then
        ErrorProvider1.SetError(Text1, "Value must be <= " & MaxVal)

      ElseIf str.Length <= 0 Then
        ErrorProvider1.SetError(Text1, "Value not specified")

      Else
        ErrorProvider1.SetError(Text1, String.Empty)
      End If

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub Text1_Enter( _
      ByVal eventSender As System.Object, _
      ByVal eventArgs As System.EventArgs) _
      Handles Text1.Enter
    'see ComboBox.GotFocus

    If SkipGotFocusFlag Then
      SkipGotFocusFlag = False
      Exit Sub
    End If

    Text1.SelectAll()
  End Sub

  Private Sub cmdCancel_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdCancel.Click

    Me.Close()
  End Sub
  Private Sub cmdOK_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdOK.Click

    MeOk()
  End Sub

  Private Sub MeOk()

    Try
      If Text1.Text.Length > 0 Then

        ' Overwritten even when out of range; the caller copies it back only when OkayFlag is
        ' True.
        ValueToEdit = ValSingle(Text1.Text)
        If ValueToEdit >= MinVal AndAlso _
            ValueToEdit <= MaxVal Then
          OkayFlag = True
          Me.Close()
        Else
          Dim msg As String
          msg = "Value (" & _
              ValueToEdit & ") must be between " & MinVal & " and " & MaxVal & _
              " inclusive."
          MsgBox(msg, MsgBoxStyle.OkOnly, Me.Text)
          TextBoxHighlight(Text1)
          SetFocusTo(Text1)
        End If
      End If

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub cmdReset_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdReset.Click

    Try
      Text1.Text = OrigValueToEdit.ToString
      SetFocusTo(Text1)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

  Private Sub Text1_KeyPress( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles Text1.KeyPress

    KeyPressForceNumericValue(e, 67)

  End Sub

  Private Sub cmdMin_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdMin.Click

    ' Setting Text fires TextChanged, which then disables this button and refreshes the error
    ' icon.
    Text1.Text = MinVal.ToString
  End Sub

  Private Sub cmdMax_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdMax.Click

    Text1.Text = MaxVal.ToString
  End Sub

End Class
