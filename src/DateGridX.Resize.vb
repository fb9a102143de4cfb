Imports DevExpress.XtraGrid

Partial Module DateGridX

    ''' <summary>
    ''' Puts the filled date grid back with its bottom right corner at (X, Y) after the form was
    ''' resized, sized for its rows as DateGridPopulate does; the open/close buttons sit just above.
    ''' </summary>
    Public Sub DateGridResize(ByRef GridControlDate As GridControl, ByRef cmdDateOpen As Button, ByRef cmdDateClose As Button,
                              ByVal X As Integer, ByVal Y As Integer)
        Try
            Dim Table As DataTable = TryCast(GridControlDate.DataSource, DataTable)
            Dim NDates As Integer = If(Table Is Nothing, 0, Table.Rows.Count)
            Dim H As Integer = 24 + 20 * Math.Max(1, Math.Min(6, NDates))
            GridControlDate.SetBounds(Math.Max(0, X - GridControlDate.Width), Math.Max(0, Y - H), GridControlDate.Width, H)
            For Each Cmd As Button In {cmdDateOpen, cmdDateClose}
                If Cmd IsNot Nothing Then Cmd.Location = New Point(Math.Max(0, X - Cmd.Width), Math.Max(0, If(GridControlDate.Visible, GridControlDate.Top, Y) - Cmd.Height))
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
