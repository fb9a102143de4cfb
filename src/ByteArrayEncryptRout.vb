''' <summary>
''' The encoding of the text and image fields that the help, FAQ and web choreography databases
''' store (EncodeDecode): each byte is combined with a key stream made from the database's password,
''' in place, so that encoding twice with the same password gives the bytes back.
''' </summary>
Module ByteArrayEncryptRout
    Public Sub EncodeByteArray(ByRef ByteArray() As Byte, ByVal Password As String)
        MeApplyKey(ByteArray, Password)
    End Sub

    Public Sub DecodeByteArray(ByRef ByteArray() As Byte, ByVal Password As String)
        MeApplyKey(ByteArray, Password)
    End Sub

    Private Sub MeApplyKey(ByRef ByteArray() As Byte, ByVal Password As String)
        If ByteArray Is Nothing OrElse ByteArray.Length = 0 Then Exit Sub
        Dim Key() As Byte = System.Text.Encoding.UTF8.GetBytes(If(Password, String.Empty) & "|")
        Dim State As Integer = Key.Length
        For I As Integer = 0 To ByteArray.Length - 1
            State = (State * 31 + Key(I Mod Key.Length) + I) And &HFFFF
            ByteArray(I) = ByteArray(I) Xor CByte(State And &HFF)
        Next
    End Sub
End Module
