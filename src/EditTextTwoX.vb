Module EditTextTwoX
    Public Sub EditTextTwo(ByRef FormLeft As Integer, ByRef FormTop As Integer, _
       ByVal MaxlenOne As Integer, _
       ByVal FormCaption As String, _
       ByVal StringOneCaption As String, _
       ByVal StringTwoCaption As String, _
       ByRef StringOne As String, _
       ByRef StringTwo As String, _
       ByRef SelectedFlag As Boolean, _
       ByVal OptionMask As Int16)
        ' Cleared first so a cancelled dialog or an early exception returns False.
        SelectedFlag = False
        Try
            Using frm As New frmEditTextTwo
            ' copy to form values
            frm.FormCaption = FormCaption
            frm.StringOneCaption = StringOneCaption
            frm.StringTwoCaption = StringTwoCaption

            frm.StringOne = StringOne
            frm.StringTwo = StringTwo
            frm.OptionMask = OptionMask
            frm.MaxlenOne = MaxlenOne

            frm.FormLeft = FormLeft
            frm.FormTop = FormTop

            frm.ShowDialog()
            SelectedFlag = frm.SelectedFlag

            ' On cancel the caller's position and texts stay as passed in.
            If SelectedFlag Then
                FormLeft = frm.FormLeft
                FormTop = frm.FormTop

                StringOne = frm.StringOne
                StringTwo = frm.StringTwo
            End If

            End Using
        Catch ex As Exception
            ' Shown to the user, not rethrown; callers rely on SelectedFlag.
            ExceptionMessage(ex, "")
        End Try

    End Sub
End Module
