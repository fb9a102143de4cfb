Option Strict Off
Option Explicit On

Friend Class frmAskDouble
	Inherits System.Windows.Forms.Form

    Public FormCaption As String = String.Empty
    Public SelectedFlag As Boolean = False
    Public OptionMask As Short = 0
	Public MinVal As Double
	Public MaxVal As Double
	Public ValueToEdit As Double
    Public PromptStr As String = String.Empty

	Private SkipGotFocusFlag As Boolean = False
	Private OrigValueToEdit As Double

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		SetFocusTo(Text1)
	End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i_Height As Integer
        Dim i_Width As Integer
		
		SelectedFlag = False
		' The original is saved before any edits, for Reset and its tooltip.
		OrigValueToEdit = ValueToEdit
		
		Try 
			
            ' A reversed range only warns; the dialog still opens, but no value can then pass the
            ' check in MeOk.
            If (MinVal > MaxVal) Then
                Dim MsgBuf As String

                MsgBuf = "frmAskDouble - Min > Max" & vbCrLf & vbCrLf & _
                            "Min = " & CStr(MinVal) & vbCrLf & _
                            "Max = " & CStr(MaxVal)

				MsgBox(MsgBuf, MsgBoxStyle.Exclamation, "Sanity Check")
            End If
            Me.Text = FormCaption

            If ((OptionMask And 128) <> 0) Then
                lblPrompt.Font = FontChangeBold(lblPrompt.Font, True)
                Text1.Font = FontChangeSize(Text1.Font, 10)
            End If

            i_Width = lblPrompt.Width
            i_Height = lblPrompt.Height

            lblPrompt.AutoSize = True

            If ((OptionMask And 64) = 0) Then
                ' Capping the width makes a long prompt wrap and grow taller; with bit 64 set it
                ' grows wider.
                lblPrompt.MaximumSize = New System.Drawing.Size(i_Width, 0)
            End If

            lblPrompt.Text = AmpersandX.Ampersand(PromptStr)


            ' Only growth counts, so controls move down or right and never up or left.
            i_Width = ZeroOrGreaterInt32(lblPrompt.Width - i_Width)

            i_Height = ZeroOrGreaterInt32(lblPrompt.Height - i_Height)

            ' Example: a prompt that grows from 13 to 39 pixels high moves everything below it
            ' down by 26, and the form moves up by 13 to stay centred.
            If (i_Height > 0) Then
                Text1.Top = Text1.Top + i_Height
                cmdMin.Top = cmdMin.Top + i_Height
                lblTo.Top = lblTo.Top + i_Height
                cmdMax.Top = cmdMax.Top + i_Height
                cmdReset.Top = cmdReset.Top + i_Height
                cmdOK.Top = cmdOK.Top + i_Height
                cmdCancel.Top = cmdCancel.Top + i_Height

                Me.Height = Me.Height + i_Height
                Me.Top = Me.Top - i_Height \ 2
            End If

            If (i_Width > 0) Then
                cmdOK.Left = cmdOK.Left + i_Width
                cmdCancel.Left = cmdCancel.Left + i_Width

                Me.Width = Me.Width + i_Width
                Me.Left = Me.Left - i_Width \ 2
            End If

            If ((OptionMask And 2) <> 0) Then
                cmdMin.Text = MinVal.ToString

                cmdMax.Text = MaxVal.ToString

                ' The hidden autosized label measures each value, with three leading spaces as
                ' padding, to size its button.
                lblHidden.Text = "   " & CStr(MinVal)

                cmdMin.Width = lblHidden.Width

                lblTo.Left = cmdMin.Left + cmdMin.Width
                ' The Max button is placed only after the Min button's width is known.
                cmdMax.Left = lblTo.Left + lblTo.Width


                lblHidden.Text = "   " & CStr(MaxVal)

                cmdMax.Width = lblHidden.Width

                If (MinVal = MaxVal) Then
                    cmdMin.Visible = False
                    lblTo.Visible = False
                    cmdMax.Visible = False
                End If
            Else
                cmdMin.Visible = False
                lblTo.Visible = False
                cmdMax.Visible = False
            End If

            cmdReset.Visible = ((OptionMask And 4) <> 0)
            ToolTip1.SetToolTip(cmdReset, "Reset to " & CStr(OrigValueToEdit))

            With Text1
                If ((OptionMask And 4) <> 0) Then
                    .Text = ValueToEdit.ToString
                Else
                    .Text = ""
                End If

                If ((OptionMask And 8) <> 0) Then
                    .SelectAll()

                    ' The next Enter skips its own SelectAll; later entries select all again.
                    SkipGotFocusFlag = True
                End If
            End With

			' This runs after the form width is final.
			ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)

			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
			
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
		
		If (e.KeyCode = System.Windows.Forms.Keys.Return) Then
			e.Handled = True
			
			MeOk()
		End If
	End Sub
	
	Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        Try
            Dim s As String

            KeyPressX.TextChangedRealOnly(eventSender, eventArgs)

            s = Text1.Text

            ' Trailing minus signs are dropped before parsing, so a half-typed "-" counts as empty
            ' and keeps OK disabled.
            Do While ((Len(s) > 0) AndAlso s.EndsWith("-"))
                If (s.Length = 1) Then
                    s = String.Empty
                Else
                    s = s.Substring(0, s.Length - 1)
                End If
            Loop
            Dim n_val As Double
            Try
                n_val = Convert.ToDouble(s)
            Catch ex As Exception
                ' Text that does not convert, including empty text, is compared as this fixed
                ' value, so Reset, Min, Max and the range error all follow it.
                n_val = 1234.5678
            End Try
            With cmdOK
                .Enabled = (Len(s) > 0)
            End With
            With cmdReset
                .Enabled = (n_val <> OrigValueToEdit)
            End With
            With cmdMin
                .Enabled = (n_val <> MinVal)
            End With
            With cmdMax
                .Enabled = (n_val <> MaxVal)
            End With
            If (n_val < MinVal) Then
                ErrorProvider1.SetError(Text1, "Value too must be >= " & CStr(MinVal))
            ElseIf (n_val > MaxVal) Then
                ErrorProvider1.SetError(Text1, "Value must be <= " & CStr(MaxVal))
            ElseIf (s.Length <= 0) Then
                ErrorProvider1.SetError(Text1, "Value not specified")
            Else
                ErrorProvider1.SetError(Text1, String.Empty)
            End If
        Catch excep As System.Exception
            ExceptionMessage(excep, "")
        End Try
	End Sub
	
	Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
		If (SkipGotFocusFlag) Then
			SkipGotFocusFlag = False
		Else
            Text1.SelectAll()
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		MeOk()
	End Sub
	
	Private Sub MeOk()
		
		Dim ErrorBuf As String
        Dim excep As System.Exception

        Try

            ' Empty text does nothing here: no message and no close.
            If (Text1.Text.Length > 0) Then
                ValueToEdit = NetMisc.ValDouble(Text1.Text)

                ' The range is inclusive, and SelectedFlag becomes true only here. ValueToEdit is
                ' overwritten even when the value is rejected, so callers must check SelectedFlag.
                If ((ValueToEdit >= MinVal) AndAlso (ValueToEdit <= MaxVal)) Then
                    SelectedFlag = True

                    Me.Close()
                Else
                    ErrorBuf = "Value (" & CStr(ValueToEdit) & ") must be between " & CStr(MinVal) & " and " & CStr(MaxVal) & " inclusive."

                    MsgBox(ErrorBuf, MsgBoxStyle.OkOnly, Text)

                    TextBoxHighlight(Text1)

                    SetFocusTo(Text1)
                End If
            End If
        Catch excep
            ExceptionMessage(excep, "")
        End Try
	End Sub
	
	Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try


            With Text1
                ' Setting Text raises TextChanged, which updates the buttons and the error.
                .Text = OrigValueToEdit.ToString
            End With

            SetFocusTo(Text1)
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
	End Sub

    Private Sub Text1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        KeyPressX.KeyPressForceNumericValue(e, 67)
    End Sub

    Private Sub cmdMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMin.Click
        Text1.Text = MinVal.ToString
    End Sub

    Private Sub cmdMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMax.Click
        Text1.Text = MaxVal.ToString
    End Sub

End Class
