Partial Module CSDS1
    ''' <summary>
    ''' Numbering starts at 1, so an unset value of 0 matches no database type.
    ''' </summary>
    Public Enum DatabaseType
        Sequence = 1
        GetinOut = 2
        CueSheet = 3
        ' The help database's DataType of an HTML page (HELP_DATATYPE_HTML).
        BODY = 1
    End Enum
End Module
