''' <summary>
''' Shows or hides a window's button in the taskbar.
''' </summary>
Module TaskbarX
    ' OptionMask: no options in use.
    Public Sub TaskbarShow(ByVal PassedForm As Form, ByVal ShowFlag As Boolean, ByVal OptionMask As Integer)
        Try
            If PassedForm.ShowInTaskbar <> ShowFlag Then PassedForm.ShowInTaskbar = ShowFlag
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
