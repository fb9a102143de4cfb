Partial Friend Class frmSeqPrint

    Private Const REG_FONT_NAME As String = "SeqPrintFontName"
    Private Const REG_FONT_SIZE As String = "SeqPrintFontSize"

    ''' <summary>
    ''' The typed list is taken into the print list before the form closes.
    ''' </summary>
    Private Sub MeClose()
        Try
            RefreshPrintList(1)
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The item count sits just right of the "Print list:" header.
    ''' </summary>
    Private Sub RepositionNItem()
        lblNItem.Left = lblPrintListHeader.Left + lblPrintListHeader.Width + 8
        lblNItem.Top = lblPrintListHeader.Top
    End Sub

    ''' <summary>
    ''' Font button Index changes the font shown in lblFontName(Index); it is kept under the
    ''' registry keys REG_FONT_NAME/REG_FONT_SIZE with the index added.
    ''' </summary>
    Private Sub SpFontModify(ByVal Index As Integer)
        Try
            If lblFontName Is Nothing OrElse Index < 0 OrElse Index > UBound(lblFontName) Then Exit Sub
            Dim FontName As String = lblFontName(Index).Font.Name
            Dim FontSize As Single = lblFontName(Index).Font.Size
            Dim ModifiedFlag As Boolean
            FontDialogBasic(FontName, FontSize, ModifiedFlag, 0)
            If Not ModifiedFlag Then Exit Sub
            lblFontName(Index).Font = New Font(FontName, FontSize)
            lblFontName(Index).Text = FontName & "  " & CStr(FontSize)
            RegistryWriteString(REG_FONT_NAME & CStr(Index), FontName)
            RegistryWriteSingle(REG_FONT_SIZE & CStr(Index), FontSize)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The one output file defaults to SeqPrint.rtf (type 128) or SeqPrint.txt in the output folder.
    ''' </summary>
    Private Sub OutputPathnameDefault()
        txtOutputPathname.Text = FolderAndFilename(CSDS1.OutputFolder, If(SeqPrintType = 128, "SeqPrint.rtf", "SeqPrint.txt"))
    End Sub

End Class
