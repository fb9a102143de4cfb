Partial Friend Class frmDateTimeEdit

    ''' <summary>
    ''' Takes the date from dtDate and, unless the form is date only, the time from dtTime.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim D As Date = dtDate.Value.Date
            If (OptionMask And IsDateOnly) = 0 Then D = D.Add(dtTime.Value.TimeOfDay)
            CurDate = D
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
