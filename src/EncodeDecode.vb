Module EncodeDecode
    Public Function EncodeString(ByVal PassedStr As String, ByVal Password As String) As String
        Try
            If String.IsNullOrEmpty(PassedStr) = True Then Return String.Empty
            Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(PassedStr)
            ' The encoded bytes are read back from ByteArray itself, so this call must change the
            ' array in place.
            Call ByteArrayEncryptRout.EncodeByteArray(ByteArray, Password)
            Return Convert.ToBase64String(ByteArray)
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
            Return String.Empty
        End Try
    End Function
    Public Function DecodeString(ByVal PassedStr As String, ByVal Password As String, Optional ByVal ErrorLocation As String = "") As String
        Try
            If String.IsNullOrEmpty(PassedStr) = False Then
                Dim ByteArray() As Byte = Convert.FromBase64String(PassedStr)
                Call ByteArrayEncryptRout.DecodeByteArray(ByteArray, Password)
                Return System.Text.Encoding.UTF8.GetString(ByteArray)
            End If
        Catch ex As Exception
            ' A blank line separates the caller's location text from the length and content
            ' details.
            If ErrorLocation.Length > 0 Then ErrorLocation &= vbCrLf & vbCrLf
            ' PassedStr cannot be Nothing here, because only non-empty input reaches the code that
            ' can throw.
            ErrorLocation &= "Length = " & PassedStr.Length & vbCrLf & "String = " & PassedStr
            Call ExceptionRout.ExceptionMessage(ex, ErrorLocation)
        End Try
        ' Empty input and decode failures both end here.
        Return String.Empty
    End Function
End Module
