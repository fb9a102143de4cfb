Imports System.Runtime.Serialization.Formatters.Binary

Module DeSerializeImageX

    ' The picture held in Bytes, a serialized Image (Bitmap); Nothing when it cannot be read.
    Public Function DeSerializeImage(ByVal Bytes() As Byte) As Image
        Try
            Using Ms As New IO.MemoryStream(Bytes)
                Return TryCast(New BinaryFormatter().Deserialize(Ms), Image)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return Nothing
    End Function

End Module
