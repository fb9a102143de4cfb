''' <summary>
''' Byte arrays to and from files.
''' </summary>
Module ByteArrayFileRoutX

    ''' <summary>Writes the first NByte bytes (-1 = all) to the file, replacing it. Returns True on success.</summary>
    Public Function ByteArrayToFile(ByRef ByteArray() As Byte, ByVal Pathname As String, ByVal NByte As Integer) As Boolean
        Try
            If NByte < 0 OrElse NByte > ByteArray.Length Then NByte = ByteArray.Length
            Using fs As New IO.FileStream(Pathname, IO.FileMode.Create, IO.FileAccess.Write)
                fs.Write(ByteArray, 0, NByte)
            End Using
            Return True
        Catch ex As Exception
            ExceptionMessage(ex, "File = " & Pathname)
        End Try
        Return False
    End Function

End Module
