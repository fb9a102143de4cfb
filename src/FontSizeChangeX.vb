Imports VB = Microsoft.VisualBasic
Module FontSizeChangeX
    '----------------------------------------------------------------------------
    Public Sub FontSizeChange(ByRef FontSize As Integer, _
            FontName As String, FormCaption As String, _
                PromptStr As String, ByRef ModifiedFlag As Boolean)
        'This will produce a Dialog which you can Pass a Font Name, Font Size
        '         you can pass a Form Caption to clarify
        '         What FontSize you are trying to change
        '         you can also PassA Prompt String
        '         be sure to pass your FontSize as an INTEGER
        'Returns ModifiedFlag = True or False
        'FontSize Value will be modified by reference
        Try
            Using frm As New frmFontSizeChange
            With frm
                .FontName = FontName
                .FontSize = FontSize
                .FormCaption = FormCaption
                .PromptStr = PromptStr
                .ShowDialog()
                ' ModifiedFlag is not reset beforehand, so an error before this line leaves the
                ' caller's value unchanged. FontSize is written back only when the form reports a
                ' change.
                ModifiedFlag = .ModifiedFlag
                If ModifiedFlag Then
                    FontSize = .FontSize
                End If
            End With
            End Using
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
