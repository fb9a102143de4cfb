Partial Friend Class clsMusicDatabase
    ''' <summary>
    ''' One slot a music UniqueId: the label id and number of that record (leading zeros dropped) and
    ''' whether its title says it is a vocal.
    ''' </summary>
    Private Structure ArrayUniqueIdToLabelRecord
        Dim Id As Integer
        Dim Number As String
        Dim VocalFlag As Boolean
    End Structure
End Class
