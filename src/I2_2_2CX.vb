Option Explicit On

Module I2_2_2CX
    Public Const TILDA As String = "~"
    ''' <summary>
    ''' Always returns two characters, one per byte, with bytes 1-31 and 127 shown as "~". Bytes
    ''' 128-255 map through the current ANSI code page.
    ''' </summary>
    Public Function Int2ToTwoChar(ByVal IVal2 As Int16) As String
        ' result could contain a garbage char; but it's a faster runme mode, and 
        '  eliminates call to function
        Dim Char1 As String
        Dim Char2 As String
        Dim Byte1 As Byte
        Dim Byte2 As Byte
        SingleByteX.SingleWordToHiLowByte(IVal2, Byte1, Byte2)
        Char1 = Chr(Byte1)
        Char2 = Chr(Byte2)

        ' replace garbage control chars with "~":
        If Char1 > Chr(&H0) And Char1 < Chr(&H20) Then Char1 = TILDA
        If Char2 > Chr(&H0) And Char2 < Chr(&H20) Then Char2 = TILDA
        If Char1 = Chr(&H7F) Then Char1 = TILDA
        If Char2 = Chr(&H7F) Then Char2 = TILDA

        Int2ToTwoChar = Char1 & Char2
    End Function

    ''' <summary>
    ''' Byte2's character comes first, the reverse of Int2ToTwoChar.
    ''' </summary>
    Public Function Int2ToTwoCharSwap(ByVal IVal2 As Int16) As String
        '  same as above but swap bytes
        Dim Char1 As String
        Dim Char2 As String
        Dim Byte1 As Byte
        Dim Byte2 As Byte
        SingleByteX.SingleWordToHiLowByte(IVal2, Byte1, Byte2)
        Char1 = Chr(Byte2)
        Char2 = Chr(Byte1)

        ' replace garbage control chars with "~":
        If Char1 > Chr(&H0) And Char1 < Chr(&H20) Then Char1 = TILDA
        If Char2 > Chr(&H0) And Char2 < Chr(&H20) Then Char2 = TILDA
        If Char1 = Chr(&H7F) Then Char1 = TILDA
        If Char2 = Chr(&H7F) Then Char2 = TILDA

        Int2ToTwoCharSwap = Char1 & Char2
    End Function
End Module
