Module CloseAllOpenWindowsX

    ' Closes every open form of the program but ExceptForm (Nothing: closes them all), the most
    ' recently opened first, so that each form can save its data. A form that refuses to close
    ' stays open. OptionMask: no options in use.
    Public Sub CloseAllFormsExcept(ByVal ExceptForm As Form, ByVal OptionMask As Short)
        Try
            Dim Forms As New List(Of Form)
            For Each F As Form In Application.OpenForms
                Forms.Add(F)
            Next
            For I As Integer = Forms.Count - 1 To 0 Step -1
                If Forms(I) Is ExceptForm OrElse Forms(I).IsDisposed Then Continue For
                Try
                    Forms(I).Close()
                Catch ex As Exception
                    ExceptionRout.ExceptionMessage(ex, "")
                End Try
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
