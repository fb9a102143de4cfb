Imports System.Runtime.InteropServices

Module TreeViewFontSizeX
    Public Sub TreeViewFontsize(ByVal TreeView1 As System.Windows.Forms.TreeView)
        Try
            Dim WDialog As New frmGridFontsize
            WDialog.FormCaption = "TreeView Font Size"
            ' CShort rounds to whole points, so a font of 8.25 points shows as 8 in the dialog.
            WDialog.FontSize = CShort(TreeView1.Font.SizeInPoints)
            WDialog.ShowDialog()
            ' The font changes only when the dialog returns Ok.
            If WDialog.ReturnValue = MsgBoxResult.Ok Then
                TreeView1.Font = FontChangeSize(TreeView1.Font, WDialog.FontSize)
            End If
            WDialog.Dispose()
            WDialog = Nothing
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
    Public Sub TreeViewFont(ByVal TreeView1 As System.Windows.Forms.TreeView)
        Try
            With TreeView1
                Dim WFontName As String = .Font.Name
                Dim WFontSize As Single = .Font.Size
                Dim WFontBold As Boolean = .Font.Bold
                Dim WFontItalic As Boolean = .Font.Italic
                Dim WFontChangedFlag As Boolean

                FontDialogWithBoldAndItalic(WFontName, WFontSize, WFontBold, _
                                               WFontItalic, WFontChangedFlag, 128)
                ' The values start from the current font, and the font is replaced only when the
                ' dialog reports a change.
                If WFontChangedFlag Then
                    .Font = FontNameSizeBoldItalic(WFontName, WFontSize, WFontBold, WFontItalic)
                End If
            End With 'TreeView1
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

End Module
