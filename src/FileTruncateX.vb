Imports System.IO

Module FileTruncateX
    Sub FileTruncate(ByVal Pathname As String, ByVal NewByteSize4 As Integer, ByRef ErrorFlag As Boolean)
        ' Cleared first so a True passed in is not returned on success.
        ErrorFlag = False
        Try
            ' OPEN ORIG FILE
            If Not File.Exists(Pathname) Then
                ErrorFlag = True
                Throw New ArgumentException("No file found at specified path.", "path")
            End If
            Using stream As New FileStream(Pathname, FileMode.Open, FileAccess.Write)
                ' ERROR IF ORIG FILE SMALLER THAN NEW FILE SIZE
                If stream.Length < NewByteSize4 Then
                    ' A size equal to the file length passes and leaves the file unchanged. The
                    ' flag is set here as well as in the catch that reports the exception.
                    ErrorFlag = True
                    Throw New ArgumentOutOfRangeException("length", _
                        "The specified length is greater than that of the file.")
                End If
                'TRUNCATE FILE
                stream.SetLength(NewByteSize4)
            End Using
        Catch ex As Exception
            ErrorFlag = True
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
