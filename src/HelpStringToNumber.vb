Module HelpStringToNumber
    ''' <summary>Help database topics by name: the snapshot record's fields and positions.</summary>
    Public Enum ENM As Integer
        HPE_SNAPSHOT_DATA = 65
        HPE_EDIT_DANCER_POSITIONS = 856
    End Enum
End Module
