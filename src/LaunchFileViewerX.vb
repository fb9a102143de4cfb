Module LaunchFileViewerX

    '=====================================================================================
    ' Opens a file that the program has just written, for the user to look at.
    ' PATHNAME :        The file.
    ' FORM CAPTION :    Caption of the message shown when the file cannot be opened.
    ' VIEWER PATHNAME : Program to open it with; "" opens it with its registered program.
    ' OPTION MASK :     &H1 a missing file gives a message and nothing is opened;
    '                   &H2 a failure to start the viewer gives a message.
    '=====================================================================================
    Public Sub LaunchFileViewer(ByVal Pathname As String, ByVal FormCaption As String, _
                                ByVal ViewerPathname As String, ByVal OptionMask As Short)
        Try
            If String.IsNullOrEmpty(Pathname) Then Exit Sub
            If (OptionMask And 1S) <> 0 AndAlso Not IO.File.Exists(Pathname) Then
                MsgBox("File not found" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation, FormCaption)
                Exit Sub
            End If
            If String.IsNullOrEmpty(ViewerPathname) Then
                Process.Start(New ProcessStartInfo(Pathname))
            Else
                Process.Start(ViewerPathname, NorleniaMisc.AddSurroundingQuotes(Pathname))
            End If
        Catch ex As Exception
            If (OptionMask And 2S) <> 0 Then
                MsgBox("Unable to open the file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, FormCaption)
            End If
        End Try
    End Sub

End Module
