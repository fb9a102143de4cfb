Module SpecialtySquaresX

    '=======================================================================================
    '   ENTRY POINT
    '=======================================================================================
    Public Sub SpecialtySquare(ByVal SeqType As Integer, ByRef SeqDbName As String, ByRef SeqIndex As Integer)
        Try
            Dim path1 As New frmSpecialtySquares
            path1.PassedSeqType = SeqType
            path1.PassedSeqDbName = SeqDbName
            path1.PassedSeqIndex = SeqIndex

            path1.ShowDialog()
            ' The dialog can change the name and index, so they are copied back into the caller's
            ' ByRef arguments after it closes.
            SeqDbName = path1.PassedSeqDbName
            SeqIndex = path1.PassedSeqIndex

            path1 = Nothing


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
