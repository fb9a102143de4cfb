Partial Module MYMSGBOXX
    ' Shows TextStr in the text viewer. The viewer always waits until the user closes it, so
    ' ModalFlag asks for nothing more.
    Public Sub MyTextViewerString(ByVal TextStr As String, ByVal ModalFlag As Boolean, ByVal FormCaption As String)
        MyTextViewer(-1, -1, MyMsgBox2X.MMB2.DOCUMENT, FormCaption, "", TextStr, "", 0, 0, 0)
    End Sub
End Module
