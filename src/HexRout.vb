Module HexRout

    ''' <summary>
    ''' The UTF-8 bytes of TextStr as hexadecimal digits, two per byte, in capitals: "Az" gives
    ''' "417A". OptionMask is not tested.
    ''' </summary>
    Public Function StringToHexString(ByVal TextStr As String, ByVal OptionMask As Integer) As String
        If String.IsNullOrEmpty(TextStr) Then Return String.Empty
        Dim SB As New System.Text.StringBuilder
        For Each B As Byte In System.Text.Encoding.UTF8.GetBytes(TextStr)
            SB.Append(B.ToString("X2"))
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Value (0 to 255) as two hexadecimal digits in capitals: 10 gives "0A".
    ''' </summary>
    Public Function Hex2(ByVal Value As Integer) As String
        Return (Value And &HFF).ToString("X2")
    End Function

End Module
