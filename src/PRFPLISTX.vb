Friend Module PRFPLISTX

    Public Sub ProofSeqPrintList()
        '-----------------------------------------------------------------------------
        'Description: Proof read the calls in the print list
        'Revision history:
        '   02-22-08: Created.
        '-----------------------------------------------------------------------------


        Try
            'Local variables -- these have nonsense values so the compiler won't warn that
            '   they have not been set.
            Dim Mess As String

            'Variables for the proof header
            Dim RangeStr As String = String.Empty
            Dim DatabaseName As String = String.Empty
            Dim ProofFlags As ProofSequencesX.StructProofFlags
            Dim NHeader As Integer
            Dim SuccessFlag As Boolean

            'Other variables
            Dim ProofGraphics As clsPrintList
            Dim OKFlag As Boolean
            Dim FormCaption As String

            ' An empty print list stops here, before any dialog is shown.
            If SeqPrintList.GetNEntry <= 0 Then
                Mess = "Sequence print list is empty."
                Call MyMsgBoxExclamation(Mess)
                Exit Sub
            End If

            'Get the proof reduction type
            FormCaption = "Sequence print list"
            ' Option 0 means no database is chosen, so DatabaseName is not used.
            Call ProofGetReductionType(FormCaption, DatabaseName, RangeStr, ProofFlags, SuccessFlag, 0)
            If Not SuccessFlag Then Exit Sub


            'Fill in the ProofGraphics with
            ProofGraphics = New clsPrintList
            ' RangeStr from the dialog is passed in here, and whatever it holds after this call is
            ' what AddFromStr reads.
            Call SeqPrintList.GetAllDataInStringFormat(RangeStr, NHeader)
            Call ProofGraphics.AddFromStr(RangeStr, _
                                           OKFlag, _
                                           FormCaption, _
                                           9)

            ' Proofreading runs only when AddFromStr reports success.
            If OKFlag Then
                'Proofread the calls
                Call ProofreadSequencesViaList(ProofGraphics, _
                                               ProofFlags, _
                                               "Proofreading " & FormCaption, _
                                               FormCaption, _
                                               False)
            End If

            ProofGraphics = Nothing

        Catch vbException As Exception
            ExceptionMessage(vbException, "")
        End Try
    End Sub


End Module
