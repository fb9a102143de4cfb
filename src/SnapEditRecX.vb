Option Strict On

Module SnapEditRecX

    Public Enum EnumSnapEditMode
        EditSnapshot = 1
        CheckerMover = 2
        SpecifyFormation = 3
        CheckerMoverStandalone = 4
    End Enum

    Public SnapEditingRec As DatabaseCsdsX.SnapshotRecord

    ''' <summary>
    ''' The form reads and edits the module-level SnapEditingRec. SnapRec is replaced only when the
    ''' form reports a change. Pass -1 as RecIndexToDisplay to leave the number out of the caption.
    ''' </summary>
    Public Sub SnapEditRec(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, _
                           ByRef ModifiedFlag As Boolean, _
                           ByVal RecIndexToDisplay As Int32)

        ' Sets up to edit a snapshot record, then does so

        Try

            SnapEditingRec = SnapRec

            Dim FormCaption As String = "Edit Snapshot Record"
            If RecIndexToDisplay <> -1 Then
                FormCaption &= " # " & CStr(RecIndexToDisplay)
            End If
            If SnapRec.MasterUniqueId > 0 Then
                FormCaption &= "  -  Master ID " & CStr(SnapRec.MasterUniqueId)
            End If

            Dim fEditRec As New frmSnapEditRec
            fEditRec.FormCaption = FormCaption
            fEditRec.ShowDialog()
            ModifiedFlag = fEditRec.PassedModifiedFlag
            fEditRec.Dispose()
            fEditRec = Nothing

            If ModifiedFlag Then
                SnapRec = SnapEditingRec

                ' "yyyy-MM-dd" is 10 characters, which fills the 10-byte TLM field exactly.
                SnapRec.TLM = Format(Now(), "yyyy-MM-dd")
            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

End Module
