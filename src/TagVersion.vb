Public Enum TagVersion

    ''' <summary>
    ''' None is 0, the default of an unassigned variable. The other members count up from 1 in
    ''' order.
    ''' </summary>
    None = 0
    ID3V1X
    ID3V22
    ID3V23
    ID3V24
    ID3V2X
    FileNotFound
    FileError

End Enum
