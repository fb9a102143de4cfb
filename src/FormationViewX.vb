Module FormationViewX
Sub FormationView(ByVal CallingForm As System.Windows.Forms.Form, ByRef CurStateData As StateDataRecord, ByVal FormCaption As String)
'---------------------------------------------------------------------------------------
' Procedure : FormationView
' Purpose   : Display the current dancers on the floor.
'      Inputs:  CallingForm  calling form
'      Inputs: CurStateData  current state data
'---------------------------------------------------------------------------------------
    Try
        Dim ViewForm As frmFormationBitmap
        ViewForm = New frmFormationBitmap
        ViewForm.FormCaption = FormCaption
        ' The dialog receives the record returned by CopyOfStateDataRecord rather than
        ' CurStateData itself.
        ViewForm.OrigStateData = CopyOfStateDataRecord(CurStateData)
        ViewForm.CallingForm = CallingForm
        ' Modal; this call returns only after the dialog closes.
        ViewForm.ShowDialog()
        ViewForm.Dispose()
        ViewForm = Nothing
    Catch ex As Exception
        ' Errors are reported here and not rethrown.
        ExceptionRout.ExceptionMessage(ex, "")
    End Try
End Sub
End Module
