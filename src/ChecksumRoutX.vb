Module ChecksumRoutX

    ''' <summary>
    ''' A 15-bit checksum of the characters of TextStr: each step multiplies by 31, adds the
    ''' character code and keeps the low 15 bits. Empty text gives 0.
    ''' </summary>
    Public Function Checksum2FromString(ByVal TextStr As String) As Short
        Dim Sum As Integer = 0
        If TextStr Is Nothing Then Return 0
        For Each Ch As Char In TextStr
            Sum = (Sum * 31 + AscW(Ch)) And &H7FFF
        Next
        Return CShort(Sum)
    End Function

End Module
