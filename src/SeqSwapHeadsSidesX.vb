''' <summary>
''' Whether the heads and sides of a sequence may be swapped (SeqRout2X.SeqSwapHeadsSides).
''' </summary>
Module SeqSwapHeadsSidesX

    ''' <summary>
    ''' Swapping turns the square a quarter: allowed for a readable sequence of an eight-dancer
    ''' square database that names heads or sides. Specialty, hexagon and asymmetric databases
    ''' (dancers named by number) are refused with a message, as is a sequence with nothing to swap.
    ''' </summary>
    Public Function OkayToSwapHeadsSidesViaSeqId(ByVal SeqDbName As String, ByVal SeqIndex As Integer) As Boolean
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim SeqIdStr As String = SeqDbName & "-" & CStr(SeqIndex)
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqIdStr))
                Return False
            End If
            Dim Reason As String = String.Empty
            If F.SeqType > SEQ_TYPE_SCS_RH_LADY Then
                Reason = "it is in a specialty database"
            ElseIf F.HexFlag OrElse F.NDancer > 8 Then
                Reason = "it is not for an eight-dancer square"
            ElseIf F.AsymFlag Then
                Reason = "it is in an asymmetric database"
            Else
                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqIdStr))
                    Return False
                End If
                If Not Text.RegularExpressions.Regex.IsMatch(If(R.Text, ""), "\b(heads?|sides?)\b", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Reason = "it names neither heads nor sides"
                End If
            End If
            If Reason.Length = 0 Then Return True
            MyMsgBox2X.MyMsgBoxOk("Heads and sides of sequence " & SeqIdStr & " can not be swapped:" & vbCrLf & Reason & ".")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

End Module
