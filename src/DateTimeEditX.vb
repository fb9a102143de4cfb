Module DateTimeEditX

    Sub DateTimeEdit(ByVal FormCaption As String, ByRef DateToEdit As DateTime, ByRef ModifiedFlag As Boolean, ByVal CustomFormat As String, ByVal OptionMask As Short)
        ' The flag is cleared first, so a cancelled dialog or an exception reports no change and
        ' leaves DateToEdit as it was.
        ModifiedFlag = False
        Try
            Using objDateTimeEdit As New frmDateTimeEdit
            objDateTimeEdit.OptionMask = OptionMask
            objDateTimeEdit.FormCaption = FormCaption
            objDateTimeEdit.CurDate = DateToEdit
            objDateTimeEdit.CustomFormat = CustomFormat
            objDateTimeEdit.ShowDialog()

            If objDateTimeEdit.ReturnValue = MsgBoxResult.Ok Then 'its ok
                ' The flag means OK was pressed. It is set even if the date was not changed.
                ModifiedFlag = True
                DateToEdit = objDateTimeEdit.CurDate
            End If
            End Using

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DateEditByDate(ByVal FormCaption As String, ByRef DateToEdit As DateTime, ByVal CustomFormat As String, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False
        Try
            Using objDateTimeEdit As New frmDateTimeEdit
            ' The mask is fixed at &H1 here. Only DateTimeEdit lets the caller choose it.
            objDateTimeEdit.OptionMask = &H1
            objDateTimeEdit.FormCaption = FormCaption
            objDateTimeEdit.CurDate = DateToEdit
            objDateTimeEdit.CustomFormat = CustomFormat
            objDateTimeEdit.ShowDialog()

            ModifiedFlag = (objDateTimeEdit.ReturnValue = MsgBoxResult.Ok)
            If ModifiedFlag Then DateToEdit = objDateTimeEdit.CurDate
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DateEditByYMD(ByVal FormCaption As String, ByRef TheYear As Integer, ByRef TheMonth As Integer, ByRef TheDay As Integer, ByRef ModifiedFlag As Boolean)
        ModifiedFlag = False

        Try
            Using objDateTimeEdit As New frmDateTimeEdit
            objDateTimeEdit.OptionMask = &H1
            objDateTimeEdit.FormCaption = FormCaption
            ' A part that is zero or negative starts the dialog at Now. For example, 0, 5, 12
            ' opens on the current date.
            If TheYear <= 0 Or TheMonth <= 0 Or TheDay <= 0 Then
                objDateTimeEdit.CurDate = Now
            Else
                objDateTimeEdit.CurDate = Misc.DateSerialWrapper(TheYear, TheMonth, TheDay)
            End If

            objDateTimeEdit.ShowDialog()

            ModifiedFlag = (objDateTimeEdit.ReturnValue = MsgBoxResult.Ok)
            If ModifiedFlag Then
                ' Only year, month and day are copied back. The time of day chosen in the dialog
                ' is dropped.
                TheYear = objDateTimeEdit.CurDate.Year
                TheMonth = objDateTimeEdit.CurDate.Month
                TheDay = objDateTimeEdit.CurDate.Day
            End If
            End Using

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
