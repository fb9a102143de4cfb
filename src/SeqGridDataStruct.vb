''' <summary>
''' As a Structure it is copied on assignment. Its String fields start as Nothing, not empty.
''' </summary>
Public Structure SeqGridDataStruct
    Public IsMdbFlag As Boolean
    Public DatabaseName As String
    Public Description As String

    Public MaxLevelIndex As Integer
    Public Tlm As Date
    Public StartSeqIndex As Integer
    Public EndSeqIndex As Integer

    Public SeqFirstRec As DatabaseCsdsX.SeqFirstRecord

End Structure
