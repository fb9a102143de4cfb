Partial Module LISTEDITX
    ''' <summary>
    ''' Edits the list database itself (its records, as frmListDatabaseEdit saves them), modally.
    ''' </summary>
    Public Sub ListDatabaseEdit()
        Try
            Using Frm As New frmListDatabaseEdit
                Frm.ShowDialog()
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
