Module FindWhatX

    ''' <summary>
    ''' CANCEL is zero, so an unassigned result of this type reads as cancel.
    ''' </summary>
    Enum EnumFindWhatResult
        PREVIOUS = -1
        CANCEL = 0
        [NEXT] = 1
    End Enum

    '=====================================================================================
    ' OWNER FORM :      Parent form.
    ' STR TO FIND :     Search string.
    ' FORM CAPTION :    Caption for window.
    ' FIND WHAT RESULT : Result of user's search (previous, next or cancel).
    '=====================================================================================
    Sub FindWhat(ByVal OwnerForm As Windows.Forms.Form, ByRef StrToFind As String, _
        ByVal FormCaption As String, ByVal HistoryListName As String, _
        ByVal HistoryListSize As Integer, _
        ByRef FindWhatResult As EnumFindWhatResult, _
        ByRef MatchCaseFlag As Boolean, ByVal OptionMask As Short)

        Try

            Dim F As New frmFindWhat
            F.OptionMask = OptionMask
            F.FormCaption = FormCaption
            F.StrToFind = StrToFind
            F.HistoryListName = HistoryListName
            F.HistoryListSize = HistoryListSize
            F.MatchCaseFlag = MatchCaseFlag

            ' If showing the dialog with an owner throws, it is shown again without one.
            Try
                F.ShowDialog(OwnerForm)
            Catch ex As Exception
                F.ShowDialog()
            End Try

            FindWhatResult = F.FindWhatResult
            ' An empty search string counts as cancel, whatever button was chosen.
            If String.IsNullOrEmpty(F.StrToFind) Then FindWhatResult = EnumFindWhatResult.CANCEL
            ' On cancel the caller's search string and match-case flag keep their old values.
            If FindWhatResult <> EnumFindWhatResult.CANCEL Then
                StrToFind = F.StrToFind
                MatchCaseFlag = F.MatchCaseFlag
            End If
            F.Dispose()
            F = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
