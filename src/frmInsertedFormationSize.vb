Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmInsertedFormationSize
	Inherits System.Windows.Forms.Form
	
	Public ReturnValue As VB.MsgBoxResult
	Public FormationSize4 As Integer
	Public DancerSizeMin As Integer
	Public DancerSizeMax As Integer
	Public FormTitle As String
	
	Private ThisFormFtt As Boolean = True
	
	Private CenterX, CenterY As Integer
	Private OrigFormationSize4 As Integer
	Private LocalStateData As DatabaseCsdsX.StateDataRecord
	
	Private MyCustomTrackBar As clsNoFocusTrackBar
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			' FormationSize4 is written back only here, so the caller sees its value unchanged
			' unless OK is pressed.
			FormationSize4 = MyCustomTrackBar.Value
			ReturnValue = MsgBoxResult.Ok
			Me.Close()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
		MeReset()
		UpdatePicture()
	End Sub
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		' Activated fires each time the form regains focus; the preview is redrawn only on the
		' first one.
		If ThisFormFtt Then
			ThisFormFtt = False
			UpdatePicture()
		End If
	End Sub
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True

            ' Defaults to Cancel so that closing by Escape, Control+Q, the Cancel button or the
            ' title bar reports Cancel; only OK sets Ok.
            ReturnValue = MsgBoxResult.Cancel

            Me.Text = FormTitle

            FormSetIcon(Me, 31)

            ButtonSetPicture(Me.cmdReset, 34, 0)

            OrigFormationSize4 = FormationSize4

            Call ToolTip1.SetToolTip(Me.cmdReset, "Reset to " & CStr(OrigFormationSize4))

            LocalStateData = StateDataSquareUp(8, 1, False, False, 0)

            MyCustomTrackBar = New clsNoFocusTrackBar
            Dim MyTrackBar As clsNoFocusTrackBar = MyCustomTrackBar
            With MyTrackBar
                .AutoSize = False
                .Location = New System.Drawing.Point(22, 44)
                .Name = "MyTrackBar1"
                .Size = New System.Drawing.Size(146, 26)
                .TabIndex = 1
                .TickStyle = System.Windows.Forms.TickStyle.None

                .Minimum = DancerSizeMin
                .Maximum = DancerSizeMax
                .SmallChange = 1
                .LargeChange = 10

                ' Scroll fires only for user moves, not when Value is set in code, so code that
                ' sets Value must call UpdatePicture itself.
                AddHandler .Scroll, AddressOf TrackBarScroll
            End With
            Me.Controls.Add(MyCustomTrackBar)

            With Me.NumericUpDown1
                .Minimum = DancerSizeMin
                .Maximum = DancerSizeMax
                .Value = Math.Min(Math.Max(FormationSize4, DancerSizeMin), DancerSizeMax)
            End With

            MeReset()

            Call HandlerAddCloseFormOnEscapeOrControlQ(Me)

            UpdatePicture()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub MeReset()
		Try
			Dim MyFormationSize As Integer = OrigFormationSize4
			' The slider's Value must lie within Minimum..Maximum, so the original size is clamped
			' first; with limits 4..16, an original 20 becomes 16.
			If MyFormationSize < DancerSizeMin Then
				MyFormationSize = DancerSizeMin
			ElseIf MyFormationSize > DancerSizeMax Then 
				MyFormationSize = DancerSizeMax
			End If
			MyCustomTrackBar.Value = MyFormationSize
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub UpdatePicture()
        Try
            Dim MyFormationSize As Integer

            MyFormationSize = MyCustomTrackBar.Value

            Call PictureDrawFormation(Me.Picture1, LocalStateData, MyFormationSize, 0, 16, 0, 0, 0)

            Me.Picture1.Refresh()

            ' Reset is enabled only while the chosen size differs from the starting one.
            cmdReset.Enabled = OrigFormationSize4 <> MyFormationSize

            Me.NumericUpDown1.Value = MyFormationSize
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
	End Sub
	
	Private Sub TrackBarScroll(ByVal sender As Object, ByVal e As System.EventArgs)
		UpdatePicture()
	End Sub
	
	Private Sub NumericUpDown1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyDown
		Try
            With NumericUpDown1
                ' Digit keys are dropped once the box shows three characters, so typed entry stops
                ' at three digits.
                If .Text.Length = 3 Then
                    Select Case e.KeyCode
                        Case Keys.D0 To Keys.D9 : e.SuppressKeyPress = True : e.Handled = True : Exit Sub
                    End Select
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
	End Sub
	Private Sub NumericUpDown1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyUp
        ' Acts only after at least two characters, so a lone first digit doesn't move the slider
        ' while more digits are still coming.
        If Me.NumericUpDown1.Text.Length > 1 Then NChange()
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        NChange()
    End Sub
    Private Sub NChange()
        Dim NewFormationSize As Integer
        NewFormationSize = Me.NumericUpDown1.Value
        ' UpdatePicture writes back to NumericUpDown1.Value, which raises ValueChanged again; this
        ' comparison ends that loop because the slider already holds the value.
        If NewFormationSize <> MyCustomTrackBar.Value Then
            If NewFormationSize >= DancerSizeMin Then
                If NewFormationSize <= DancerSizeMax Then
                    MyCustomTrackBar.Value = NewFormationSize
                    UpdatePicture()
                End If
            End If
        End If
    End Sub
End Class
