''' <summary>
''' Makes a form that is shown modeless behave as modal: SetModal disables every other open form
''' (but those on the ignore list), ClearModal enables again the forms it disabled.
''' </summary>
Public Class clsModality
    Private IgnoreList As New List(Of String)
    Private DisabledForms As New List(Of Form)

    Public Sub AddToIgnoreList(ByVal FormName As String)
        IgnoreList.Add(FormName)
    End Sub

    Public Sub SetModal(ByVal ModalForm As Form)
        Try
            For Each F As Form In Application.OpenForms
                If F IsNot ModalForm AndAlso F.Enabled AndAlso Not IgnoreList.Contains(F.Name, StringComparer.OrdinalIgnoreCase) Then
                    F.Enabled = False
                    DisabledForms.Add(F)
                End If
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub ClearModal()
        For Each F As Form In DisabledForms
            If Not F.IsDisposed Then F.Enabled = True
        Next
        DisabledForms.Clear()
    End Sub
End Class
