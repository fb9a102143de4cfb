Module CrlfX
    ' Line breaks for building messages.
    Public Const crlf As String = vbCrLf
    Public Const crlf2 As String = vbCrLf & vbCrLf
End Module
