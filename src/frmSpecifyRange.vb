Friend Class frmSpecifyRange
	Inherits System.Windows.Forms.Form
	
	Private ThisFormFtt As Boolean = True
	
	Public FormCaption As String = ""
	Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
	
	Public OptionMask As Short = 0
	Public LowerVal4 As Integer
	Public UpperVal4 As Integer
	
	Public AbsoluteMin4, AbsoluteMax4 As Integer
	Public CurVal4 As Integer
	Public HeaderStr As String = ""
	Public CallingForm As System.Windows.Forms.Form
	
	Private Sub MeOk()
        Try
            LowerVal4 = NumericUpDownMin.Value()
            UpperVal4 = NumericUpDownMax.Value()
            ' The dialog stays open and ReturnValue stays Cancel until the pair is valid.
            If LowerVal4 > UpperVal4 Then
                MyMsgBox2X.MyMsgBoxExclamation(lblHeader1.Text & " (" & LowerVal4 & ") must be  <=  " & lblHeader2.Text & " (" & UpperVal4 & ")")
                Exit Sub
            End If
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub
	
	Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		' Activated fires each time the form regains focus, so initial focus is set only once.
		If ThisFormFtt Then
			ThisFormFtt = False
            SetFocusTo(NumericUpDownMin)
		End If
	End Sub
	
	Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		' KeyPreview lets Return reach the form first, so it acts as OK from any control.
		If KeyCode = System.Windows.Forms.Keys.Return Then
			eventArgs.Handled = True
            MeOk()
		End If
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Try
            ' Any close other than a valid OK reports Cancel.
            Me.ReturnValue = MsgBoxResult.Cancel
            Me.Text = FormCaption
            NetMisc.FormSetIconToParent(Me, CallingForm)
            lblRange.Text = "Range is  " & AbsoluteMin4 & "  to  " & AbsoluteMax4
            lblHeader.Text = AmpersandX.Ampersand(HeaderStr)
            If LowerVal4 < AbsoluteMin4 Then
                LowerVal4 = AbsoluteMin4
            ElseIf LowerVal4 > AbsoluteMax4 Then
                LowerVal4 = AbsoluteMax4
            End If
            If UpperVal4 > AbsoluteMax4 Then
                UpperVal4 = AbsoluteMax4
            End If
            ' Raising stop to start makes the initial pair satisfy start <= stop before it is
            ' shown.
            If UpperVal4 < LowerVal4 Then
                UpperVal4 = LowerVal4
            End If
            ' Value must lie within Minimum and Maximum or the control throws, so the clamping
            ' above has to run before these assignments.
            With NumericUpDownMin
                .Minimum = AbsoluteMin4
                .Maximum = AbsoluteMax4
                .Value = LowerVal4
            End With
            With NumericUpDownMax
                .Minimum = AbsoluteMin4
                .Maximum = AbsoluteMax4
                .Value = UpperVal4
            End With
            ToolTip1.SetToolTip(cmdMinimum, "Set " & lblHeader1.Text & " to " & AbsoluteMin4)
            ToolTip1.SetToolTip(cmdMaximum, "Set " & lblHeader2.Text & " to " & AbsoluteMax4)
            ToolTip1.SetToolTip(cmdCurrentLower, "Set " & lblHeader1.Text & " to " & CurVal4)
            ToolTip1.SetToolTip(cmdCurrentUpper, "Set " & lblHeader2.Text & " to " & CurVal4)

            ' Only bit 0 of OptionMask is read here. It shows or hides both Cur buttons.
            Dim usecurrent As Boolean = (Me.OptionMask And &H1) <> 0
            cmdCurrentLower.Visible = usecurrent
            cmdCurrentUpper.Visible = usecurrent

            cmdMinimum.Text = AbsoluteMin4.ToString
            cmdCurrentLower.Text = CurVal4.ToString
            cmdCurrentUpper.Text = CurVal4.ToString
            cmdMaximum.Text = AbsoluteMax4.ToString

            Dim maxWidth As Integer = 0

            ' lblHidden is an auto-sized label used only to measure text. The widest of the padded
            ' texts becomes the shared button width. The upper "Cur" text matches the lower one,
            ' so measuring one covers both.
            lblHidden.Text = "  " & cmdMinimum.Text & "  "
            If lblHidden.Width > maxWidth Then
                maxWidth = lblHidden.Width
            End If

            lblHidden.Text = "  " & cmdCurrentUpper.Text & "  "
            If lblHidden.Width > maxWidth Then
                maxWidth = lblHidden.Width
            End If

            lblHidden.Text = "  " & cmdMaximum.Text & "  "
            If lblHidden.Width > maxWidth Then
                maxWidth = lblHidden.Width
            End If

            ' This is the left edge of the second column. For example, Min at Left 165 with
            ' maxWidth 50 puts the Cur button at 215.
            Dim cur As Integer = cmdMinimum.Left + maxWidth

            cmdMinimum.Width = maxWidth
            cmdCurrentLower.Width = maxWidth
            cmdCurrentLower.Left = cur
            cmdCurrentUpper.Width = maxWidth
            cmdMaximum.Width = maxWidth
            ' With the Cur buttons hidden, Max takes the first column so the stop row has no gap.
            If usecurrent Then
                cmdMaximum.Left = cur
            Else
                cmdMaximum.Left = cmdMinimum.Left
            End If

            ' Hide the label only after all measuring is done, since it has no other role on the
            ' form.
            lblHidden.Visible = False

            ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)

            HandlerAddCloseFormOnEscapeOrControlQ(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdMinimum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinimum.Click
        NumericUpDownMin.Value = AbsoluteMin4
        SetFocusTo(NumericUpDownMin)
	End Sub
	
	Private Sub cmdCurrentLower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrentLower.Click
        NumericUpDownMin.Value = CurVal4
        SetFocusTo(NumericUpDownMin)
	End Sub
	
	Private Sub cmdCurrentUpper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrentUpper.Click
        NumericUpDownMax.Value = CurVal4
        SetFocusTo(NumericUpDownMax)
    End Sub
	
	Private Sub cmdMaximum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaximum.Click
        NumericUpDownMax.Value = AbsoluteMax4
        SetFocusTo(NumericUpDownMax)
	End Sub
	
    Private Sub NumericUpDownMin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMin.GotFocus
        ' Selecting the text lets typing replace the value.
        Me.NumericUpDownMin.Select(0, 20)
    End Sub

    Private Sub NumericUpDownMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMin.ValueChanged
        MeUpdateMin()
    End Sub

    Private Sub NumericUpDownMax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMax.GotFocus
        Me.NumericUpDownMax.Select(0, 20)
    End Sub

    Private Sub NumericUpDownMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMax.ValueChanged
        MeUpdateMax()
    End Sub

    Private Sub MeUpdateMin()
        Dim min As Integer = NumericUpDownMin.Value()
        ' A quick button is disabled while the value already equals its target.
        Me.cmdMinimum.Enabled = (min <> Me.AbsoluteMin4)
        Me.cmdCurrentLower.Enabled = (min <> Me.CurVal4)
    End Sub

    Private Sub MeUpdateMax()
        Dim max As Integer = NumericUpDownMax.Value()
        Me.cmdMaximum.Enabled = (max <> Me.AbsoluteMax4)
        Me.cmdCurrentUpper.Enabled = (max <> Me.CurVal4)
    End Sub
End Class
