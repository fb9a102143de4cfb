Partial Module SeqListX

    ''' <summary>
    ''' SeqListValidateThenReplaceFromStr option masks. SR_SORT_NO_DUPLICATES: no option bit, so a
    ''' valid list is sorted and merged (AfterMultipleChanges), which drops repeated sequences.
    ''' </summary>
    Public Enum SRework As Short
        SR_SORT_NO_DUPLICATES = 0
    End Enum

End Module
