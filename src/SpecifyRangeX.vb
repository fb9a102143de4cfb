Module SpecifyRangeX

    Public Sub SpecifyRange(ByVal CallingForm As Form, ByVal FormCaption As String, ByVal HeaderStr As String, ByRef LowerVal4 As Integer, ByRef UpperVal4 As Integer, ByVal AbsMin4 As Integer, ByVal AbsMax4 As Integer, ByVal CurVal4 As Integer, ByRef OkayFlag As Boolean, ByVal OptionMask As Short)

        'This routine can be called from another form to specify a range of values.

        Dim SpecifyRangeForm As frmSpecifyRange
        Try
            'Create the form object from the class
            SpecifyRangeForm = New frmSpecifyRange
            'Save the name of the calling form
            SpecifyRangeForm.CallingForm = CallingForm
            SpecifyRangeForm.OptionMask = OptionMask
            SpecifyRangeForm.LowerVal4 = LowerVal4
            SpecifyRangeForm.UpperVal4 = UpperVal4
            SpecifyRangeForm.AbsoluteMin4 = AbsMin4
            SpecifyRangeForm.AbsoluteMax4 = AbsMax4
            SpecifyRangeForm.CurVal4 = CurVal4
            SpecifyRangeForm.FormCaption = FormCaption
            SpecifyRangeForm.HeaderStr = HeaderStr
            ' Modal: the values below are read only after the form closes.
            SpecifyRangeForm.ShowDialog()

            ' Any ReturnValue other than Ok gives False.
            OkayFlag = (SpecifyRangeForm.ReturnValue = MsgBoxResult.Ok)
            ' On cancel the caller's bounds stay untouched.
            If OkayFlag = True Then
                LowerVal4 = SpecifyRangeForm.LowerVal4
                UpperVal4 = SpecifyRangeForm.UpperVal4
            End If
            SpecifyRangeForm.Dispose()
            SpecifyRangeForm = Nothing
            Exit Sub

        Catch exc As Exception
            ' If an exception occurs before the result is read, OkayFlag and both bounds keep
            ' whatever the caller passed in.
            ExceptionRout.ExceptionMessage(exc, "")
        End Try

    End Sub

End Module
