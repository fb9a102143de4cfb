Module BrowseForImageFileX

    ''' <summary>
    ''' ImagePathname is both the start folder and the result; it changes only when a file is
    ''' picked.
    ''' </summary>
    Sub BrowseForImageFile(ByRef ImagePathname As String, ByRef SelectedFlag As Boolean, ByVal OptionMask As Short)
        Const BrowseOptionDB As Short = 1
        Const BrowseOptionGC As Short = 2
        Const BrowseOptionMultipleFiles As Short = 8

        '*** "..Clear the value"
        SelectedFlag = False

        Try
            '*** "..Refresh folder path"
            Dim FolderPath As String = ImagePathname
            ' A null or empty path starts at the drive root.
            If String.IsNullOrEmpty(FolderPath) Then FolderPath = "C:\"

            '*** "..Determine and set Formats for this image"
            Dim FileFormat As String = "All Files (*.*)|*.*|Image Files (*.bmp;*.ico;*.jpg;*.gif;*.png)|*.bmp;*.ico;*.jpg;*.gif;*.png"
            Dim Format As Integer = 2

            '*** "..Determine caption for title bar"
            Dim Caption As String
            ' Bits are tested in order, so the main-window bit sets the caption even if others are
            ' also set.
            If (OptionMask And BrowseOptionDB) <> 0 Then
                Caption = "background image for main window"   '&{"background image for main window"}
            ElseIf (OptionMask And BrowseOptionGC) <> 0 Then
                Caption = "background image"
            ElseIf (OptionMask And BrowseOptionMultipleFiles) <> 0 Then
                Caption = "one or more image file(s)"   '&"one or more image file(s)"
            Else
                Caption = "image"    '&"image"
            End If

            '*** "..Browse to get the next image file"
            Dim InputPathnameOptions As Short = 0
            ' The multiple-files bit sets option 1 here whatever caption was chosen.
            If (OptionMask And BrowseOptionMultipleFiles) <> 0 Then
                InputPathnameOptions = InputPathnameOptions Or 1S
            End If
            '----------------------------------------------------------------------------------
            Dim NoImageButtonDisposition As Boolean
            GetInputPathname(Caption, FolderPath, FileFormat, Format, SelectedFlag, NoImageButtonDisposition, InputPathnameOptions)
            '----------------------------------------------------------------------------------
            If SelectedFlag Then ImagePathname = FolderPath

            '*** "..Exit"
        Catch ex As Exception
            ' Errors are shown to the user, not rethrown.
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Module
