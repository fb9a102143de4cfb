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

End Module
