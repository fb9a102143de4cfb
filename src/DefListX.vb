''' <summary>
''' Definitions of the calls of a sequence.
''' </summary>
Module DefListX

    ''' <summary>
    ''' Lists the calls of sequence SeqIndex of SeqDbName that have a definition, and shows the
    ''' definition of the one picked.
    ''' </summary>
    Public Sub DefListBySeq(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
        Try
            Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
            ' SeqRec is used only after ErrorCode comes back SUCCESS. Any other code shows the
            ' read error for SeqDbName-SeqIndex and leaves.
            Dim SeqRec As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 0, ErrorCode)
            If ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(ErrorCode, SeqDbName & "-" & CStr(SeqIndex)))
                Exit Sub
            End If
            Dim Items As New List(Of String)
            ' Items(0) stays a blank entry, because the select call is given the range 1 to
            ' Items.Count - 1, so the calls start at index 1.
            Items.Add(String.Empty)
            Dim Seen As New List(Of Short)
            For I As Integer = 1 To SeqRec.NHandl
                Dim H As Short = SeqRec.Handl(I)
                ' Handles of 0 or less, repeats and handles without a definition are skipped, and
                ' the rest keep their order of first appearance. Example: handles 12, 0, 12, 40,
                ' both defined, list 12 and 40 once each.
                If H > 0 AndAlso Not Seen.Contains(H) AndAlso DefRoutX.DefGotDefinition(H) Then
                    Seen.Add(H)
                    Items.Add(CStr(H) & ":" & ListDatabase.HandleToCallName(H))
                End If
            Next I
            If Seen.Count = 0 Then
                MyMsgBoxExclamation("No definitions for the calls of sequence " & SeqDbName & "-" & CStr(SeqIndex) & ".")
                Exit Sub
            End If
            Dim Picked As String = String.Empty
            Dim PickedFlag As Boolean
            CollectionSelectRoutX.CollectionSelectItemFromStringArray("Definitions", Items.ToArray, 1, Items.Count - 1, "Handle:Call", Picked, PickedFlag, MyMsgBox2X.MMB2.DEFINITIONS, 0, 0, "")
            ' The handle is the text before the first colon of the picked "Handle:Call" entry, so
            ' a colon inside the call name does no harm.
            If PickedFlag Then DefRoutX.DefShowDefinition(NetMisc.ValInt16(Split(Picked, ":")(0)), 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
