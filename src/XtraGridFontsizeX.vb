Imports DevExpress.XtraGrid

' Asking the user for a grid's font size.
Module XtraGridFontsizeX

    ''' <summary>Asks for the grid's font size (whole points) and sets it when the dialog returns Ok.</summary>
    Public Sub XtraGridFontsizeSelect(ByVal ParentForm As Form, ByVal GridControl As GridControl)
        Try
            Dim WDialog As New frmGridFontsize
            WDialog.FormCaption = "Grid Font Size"
            WDialog.FontSize = Convert.ToInt16(XtraGridRout1X.XtraGridFontSizeGet(GridControl))
            WDialog.ShowDialog(ParentForm)
            If WDialog.ReturnValue = MsgBoxResult.Ok Then
                XtraGridRout1X.XtraGridFontSizePut(GridControl, WDialog.FontSize)
            End If
            WDialog = Nothing
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

End Module
