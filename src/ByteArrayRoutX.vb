''' <summary>
''' Fixed-layout records in byte arrays (the old binary database files): each routine reads or
''' writes one field at Ptr (0-based) and advances Ptr past it. Numbers are little-endian, text is
''' one byte per character (Windows-1252).
''' </summary>
Module ByteArrayRoutX

    Private ReadOnly AnsiEncoding As System.Text.Encoding = MeAnsiEncoding()

    Private Function MeAnsiEncoding() As System.Text.Encoding
        Try
            Return System.Text.Encoding.GetEncoding(1252)
        Catch ex As Exception
            Return System.Text.Encoding.GetEncoding(28591)
        End Try
    End Function

    Public Function ByteArrayExtractInt16Advance(ByRef ByteArray() As Byte, ByRef Ptr As Integer) As Short
        Dim Value As Short = BitConverter.ToInt16(ByteArray, Ptr)
        Ptr += 2
        Return Value
    End Function

    Public Function ByteArrayExtractInt32Advance(ByRef ByteArray() As Byte, ByRef Ptr As Integer) As Integer
        Dim Value As Integer = BitConverter.ToInt32(ByteArray, Ptr)
        Ptr += 4
        Return Value
    End Function

    ''' <summary>Reads a field of NChar bytes; the text ends at the first zero byte (padding spaces are kept).</summary>
    Public Function ByteArrayExtractStringAdvance(ByRef ByteArray() As Byte, ByRef Ptr As Integer, ByVal NChar As Integer) As String
        Dim NByte As Integer = Math.Max(0, Math.Min(NChar, ByteArray.Length - Ptr))
        Dim Length As Integer = Array.IndexOf(ByteArray, CByte(0), Ptr, NByte) - Ptr
        If Length < 0 Then Length = NByte
        Dim Value As String = AnsiEncoding.GetString(ByteArray, Ptr, Length)
        Ptr += NChar
        Return Value
    End Function

    Public Sub ByteArrayInsertInt16Advance(ByRef ByteArray() As Byte, ByRef Ptr As Integer, ByVal Value As Short)
        BitConverter.GetBytes(Value).CopyTo(ByteArray, Ptr)
        Ptr += 2
    End Sub

    Public Sub ByteArrayInsertInt32Advance(ByRef ByteArray() As Byte, ByRef Ptr As Integer, ByVal Value As Integer)
        BitConverter.GetBytes(Value).CopyTo(ByteArray, Ptr)
        Ptr += 4
    End Sub

    ''' <summary>Writes at most NChar characters; the rest of the field is zeroed.</summary>
    Public Sub ByteArrayInsertStringAdvance(ByRef ByteArray() As Byte, ByRef Ptr As Integer, ByVal Value As String, ByVal NChar As Integer)
        If Value Is Nothing Then Value = String.Empty
        Dim Bytes() As Byte = AnsiEncoding.GetBytes(If(Value.Length > NChar, Value.Substring(0, NChar), Value))
        Array.Copy(Bytes, 0, ByteArray, Ptr, Math.Min(Bytes.Length, NChar))
        If Bytes.Length < NChar Then Array.Clear(ByteArray, Ptr + Bytes.Length, NChar - Bytes.Length)
        Ptr += NChar
    End Sub

End Module
