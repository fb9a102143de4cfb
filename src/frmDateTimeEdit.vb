Friend Class frmDateTimeEdit
	Inherits System.Windows.Forms.Form
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    'OptionMask definitions
    Const IsDateOnly As Short = 1
    Const UseCustomDateFmt As Short = 2
    Const UseCustomTimeFmt As Short = 8

    Public FormCaption As String = String.Empty 'Default
    Public OptionMask As Short = 0 'Default
    Public CustomFormat As String = String.Empty
	Public CurDate As Date
    ''' <summary>
    ''' Stays True until Load has finished, so the two sync handlers below do nothing while Load
    ''' fills the calendar and the date picker.
    ''' </summary>
    Dim LoadIpFlag As Boolean = True

    Public Sub New()
        InitializeComponent()
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
    End Sub

	Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Misc.SetFocusTo(dtDate)
	End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		ReturnValue = MsgBoxResult.Cancel
		Try
			Me.Text = FormCaption
			With MonthCalendar1
                .MinDate = DateSerial(1900, 1, 1)
                .MaxDate = DateSerial(2049, 12, 31)
                ' Values outside 1900-01-01..2049-12-31 throw here and fall back to Today; an
                ' unset CurDate (0001-01-01) ends up here too.
                Try
                    .SelectionStart = CurDate
                Catch ex As Exception
                    .SelectionStart = Today
				End Try
			End With
			With dtDate
				' Takes the calendar's selection, not CurDate, so the picker starts on the same
				' date the calendar used.
				.Value = MonthCalendar1.SelectionStart
                If OptionMask And UseCustomDateFmt Then
                    DateTimePickerRout.DateTimePickerSetCustomFormat(dtDate, CustomFormat)
                End If
			End With
            With dtTime
                Try
                    .Value = CurDate
                Catch ex As Exception
                    .Value = MonthCalendar1.SelectionStart
                End Try
                .Visible = (OptionMask And IsDateOnly) = 0
                If OptionMask And UseCustomTimeFmt Then
                    DateTimePickerRout.DateTimePickerSetCustomFormat(dtTime, "HH:mm:ss")
                End If
            End With
            cmdTimeClear.Visible = (OptionMask And IsDateOnly) = 0
			' Date-only mode takes away the 40-pixel time row by moving both buttons up and
			' shrinking the form.
			If OptionMask And IsDateOnly Then
                Dim LclDifference As Integer = 40
				cmdOK.Top = cmdOK.Top - LclDifference
				cmdCancel.Top = cmdCancel.Top - LclDifference
				dtDate.Height = dtDate.Height - LclDifference
				Me.Height = Me.Height - LclDifference
			End If
			CenterRout.ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)
            ' Integer division centres the calendar in the client area.
            MonthCalendar1.Left = (Me.ClientRectangle.Width - MonthCalendar1.Width) \ 2
			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
		Catch ex As Exception
			' Errors with Err.Number 5 are dropped without a message; every other error is shown.
			If Err.Number <> 5 Then
				ExceptionRout.ExceptionMessage(ex, "")
			End If
		End Try
        ' Cleared even after a caught error, so that from here on each control keeps the other one
        ' in step.
        LoadIpFlag = False
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub


	Private Sub cmdTimeClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTimeClear.Click
		Try
            ' The date part becomes today, not the date from CurDate; only the time is shown.
            dtTime.Value = New System.DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0)
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        If LoadIpFlag Then
            Return
        End If
        Try
            dtDate.Value = MonthCalendar1.SelectionStart
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dtDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtDate.ValueChanged
        If LoadIpFlag Then
            Return
        End If
        Try
            ' dtDate allows dates up to 2500 but the calendar only up to 2049, so for example 2100
            ' throws here and is ignored, leaving the two controls showing different dates.
            MonthCalendar1.SelectionStart = dtDate.Value
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MonthCalendar1.Width = dtDate.Width
    End Sub
End Class
