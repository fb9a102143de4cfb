Friend Enum TcDataType
    ''' <summary>
    ''' This starts at 1, so a default 0 matches no member. Brackets escape Visual Basic keywords.
    ''' </summary>
    [Boolean] = 1
    [Integer] ' = 2
    [Long]
    Text
    [Single]
    [Double]
    [Date]
    Memo
    LongBinary
    BigInt
End Enum
