Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Module XtraGridCustomizeX
    Sub XtraGridCustomize(ByVal GridControl As GridControl, ByRef GridInfo As clsGridDataInformation, ByVal GridName As String, ByVal OutputFolder As String)
        Try
            Dim frm As New frmXtraGridCustomize
            frm.GridControl = GridControl
            frm.GridInfo = GridInfo
            frm.GridName = GridName
            frm.OutputFolder = OutputFolder
            ' ActiveForm is Nothing when no window of this application has focus; the dialog then
            ' opens unowned.
            If (Form.ActiveForm Is Nothing) Then
                frm.ShowDialog()
            Else
                frm.ShowDialog(Form.ActiveForm)
            End If
            frm = Nothing
        Catch ex As Exception
            ' Failures are reported, not rethrown, so the caller always continues.
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
