Module PALLSEQX

    ''' <summary>
    ''' Which sequences "parse several" works on.
    ''' </summary>
    Public Enum EnumParseAll As Integer
        ONE_DATABASE = 1
        ALL_DATABASES = 2
        PRINT_LIST = 3
        DATE_USED = 4
    End Enum

End Module
