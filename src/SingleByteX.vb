Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Splits a 16-bit word into bytes or two characters, and joins them back.
''' </summary>
Module SingleByteX
    '
    '=========================================================================
    '
    Public Sub SingleWordToHiLowByte(ByVal Word2 As Int16, _
                                     ByRef HiByte As Byte, _
                                     ByRef LoByte As Byte)
        '=========================================================================
        '
        '--- Locals
        Dim ByteArray() As Byte
        ' BitConverter follows machine byte order. On little-endian Windows, &H1234 gives LoByte
        ' &H34 and HiByte &H12.
        ByteArray = BitConverter.GetBytes(Word2)        ' Convert Word to byte array
        HiByte = ByteArray(1)                      ' HiByte is second byte in array
        LoByte = ByteArray(0)                      ' LoByte is first byte in array
    End Sub
    '
    Public Function HiLoByteToSingleWord(ByVal HiByte As Byte, _
                                         ByVal LoByte As Byte) As Int16
        '===============================================================================
        '
        '--- Convert to Word, given Hi- and LoByte
        Return BitConverter.ToInt16(New Byte() {LoByte, HiByte}, 0)
    End Function
    '
    Public Function SingleWordToString(ByVal Word2 As Int16) As String
        '===============================================================================
        '
        '--- Convert single word to string (LoByte followed by HiByte)
        '
        '--- Locals
        Dim HiByte As Byte
        Dim LoByte As Byte
        SingleWordToHiLowByte(Word2, HiByte, LoByte) ' Convert to HiByte and LoByte
        ' &H4142 gives Chr(&H42) & Chr(&H41) = "BA".
        Return Chr(LoByte) & Chr(HiByte)                  ' Return string comprised of LoByte-HiByte
    End Function
    '
    Public Function StringToSingleWord(ByVal PassedStr As String) As Int16
        '===============================================================================
        '
        '--- Convert two characters to a single word
        '
        '--- Locals
        Dim HiByte As Byte
        Dim LoByte As Byte
        ' ToInt16 reads index 0 as the low byte, so the first character becomes the low byte. "BA"
        ' gives &H4142, the reverse of SingleWordToString. A string shorter than two characters
        ' throws, and a character code above 255 overflows in ToByte.
        LoByte = Convert.ToByte(Asc(PassedStr.Chars(0)))    ' Convert first character to a byte
        HiByte = Convert.ToByte(Asc(PassedStr.Chars(1)))    ' Convert second character to a byte
        StringToSingleWord = HiLoByteToSingleWord(HiByte, LoByte)
    End Function
End Module
