Module ConsistentLineX

    ' Brings a line of calls to the form the preferences ask for ("consistent formatting": single
    ' spaces; "consistent capitalization": words spelt as in the call names of the list
    ' database), as the sequence editor does for each line it leaves.
    Public Sub ConsistentLine(ByRef Line As String)
        Try
            If String.IsNullOrEmpty(Line) Then Exit Sub
            Csds2X.AbbreviationDatabase.CapFormatLine(Line, 0, 2)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
