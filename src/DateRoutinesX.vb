''' <summary>
''' Date jobs of the main menu that take more than one call of clsDatesDatabase.
''' </summary>
Module DateRoutinesX

    ''' <summary>Job "edit a date": pick a date, then edit it.</summary>
    Public Sub DateEditSelect()
        Try
            Dim DateId As Integer
            Csds2X.DatesDatabase.SelectDate(DateId, 128)
            ' A DateId of zero or below ends the job with no message; DateId starts at 0, so a
            ' selection that leaves it unset ends here too.
            If DateId <= 0 Then Exit Sub
            Dim ModifiedFlag As Boolean
            Csds2X.DatesDatabase.EditByDateId(DateId, ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Job "proofread the sequences used on a date": pick a date, proofread its sequences.</summary>
    Public Sub DateProofreadSequencesUsed()
        Try
            Dim DateId As Integer
            Csds2X.DatesDatabase.SelectDate(DateId, 16)
            If DateId <= 0 Then Exit Sub
            Dim DateUsedStr As String = "", LocationStr As String = "", GroupStr As String = ""
            Dim DbNames() As String = Nothing, RangeStrs() As String = Nothing
            Dim NDb As Integer
            ' PrimaryDataRead fills DbNames and RangeStrs as parallel arrays used from index 1 to
            ' NDb.
            Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateUsedStr, LocationStr, GroupStr, DbNames, RangeStrs, NDb)
            Dim Text As New System.Text.StringBuilder
            ' Each database goes in as its upper-cased name on one line and its range, indented
            ' three spaces, on the next; "plus" with "2, 5" gives "PLUS" then "   2, 5".
            For I As Integer = 1 To NDb
                Text.Append(DbNames(I).Trim.ToUpper & vbCrLf & "   " & RangeStrs(I).Trim & vbCrLf)
            Next
            Dim Dbs As List(Of String) = Nothing
            Dim Indexes As List(Of Integer) = Nothing
            Dim ValidFlag As Boolean
            DanceRout3.SeqListItemsFromText(Text.ToString, Dbs, Indexes, ValidFlag)
            ' Only the count is tested to decide whether there is anything to proofread.
            If Dbs.Count = 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("No sequences were used on " & DateUsedStr & ".")
                Exit Sub
            End If
            Dim List As New clsPrintList
            List.Init(8)
            For I As Integer = 0 To Dbs.Count - 1
                List.AddItem(Dbs(I), Indexes(I), 1)
            Next
            List.Sort()
            Dim Flags As ProofSequencesX.StructProofFlags
            Flags.Initialize()
            ' A non-empty group is appended after " - "; with no group the title is just the date.
            Dim Title As String = "Sequences used on " & DateUsedStr & If(GroupStr.Length > 0, " - " & GroupStr, "")
            ProofSequencesX.ProofreadSequencesViaList(List, Flags, "Proofreading " & Title, Title)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
