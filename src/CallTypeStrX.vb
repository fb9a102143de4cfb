''' <summary>
''' The name of a call type letter (DatabaseCsdsX.CT_*) for a grid's type column; an unknown
''' letter is shown as it is.
''' </summary>
Module CallTypeStrX

    Public Function CallTypeStr(ByVal CallType As String) As String
        Select Case CallType
            Case CT_DIRECTION : Return "Direction"
            Case CT_FORMATION : Return "Formation"
            Case CT_IDENTIFIER : Return "Identifier"
            Case CT_CALL : Return "Call"
            Case CT_PSEUDOCALL : Return "Pseudocall"
            Case CT_CONCEPT : Return "Concept"
            Case CT_META_CONCEPT : Return "Meta concept"
            Case CT_NUMERIC : Return "Numeric"
        End Select
        Return CallType
    End Function

End Module
