''' <summary>
''' Thin wrappers that forward to the box and report exceptions instead of throwing them.
''' </summary>
Module RtfRout3
    ''' <summary>
    ''' select all
    ''' </summary>
    Public Sub RtfSelectAll(ByVal RichTextBox1 As RichTextBox)
        Try
            RichTextBox1.SelectAll()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' deselect all
    ''' </summary>
    Public Sub RtfSelectNone(ByVal RichTextBox1 As RichTextBox)
        Try
            RichTextBox1.DeselectAll()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' cut
    ''' </summary>
    Public Sub RtfCut(ByVal RichTextBox1 As RichTextBox)
        Try
            RichTextBox1.Cut()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' copy
    ''' </summary>
    Public Sub RtfCopy(ByVal RichTextBox1 As RichTextBox)
        Try
            RichTextBox1.Copy()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' delete selection
    ''' </summary>
    Public Sub RtfDelete(ByVal RichTextBox1 As RichTextBox)
        Try
            With RichTextBox1
                ' Deletes only a non-empty selection; with just a caret nothing is removed.
                If .SelectionLength > 0 Then
                    .SelectedText = String.Empty
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' paste from clipboard
    ''' </summary>
    Public Sub RtfPaste(ByVal RichTextBox1 As RichTextBox)
        Try
            'paste at caret location
            RichTextBox1.Paste()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' paste text
    ''' </summary>
    Public Sub RtfPasteText(ByVal RichTextBox1 As RichTextBox)
        Try
            ' Inserts clipboard text as plain text at the caret, replacing any selection. Paste
            ' can bring formatting or images; this cannot.
            RichTextBox1.SelectedText = ClipboardTextGet()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' set insertion point to end of list
    ''' </summary>
    Public Sub RtfSetInsertPointToEnd(ByVal RichTextBox1 As RichTextBox)
        Try
            With RichTextBox1
                ' Puts the caret after the last character and scrolls it into view.
                .SelectionStart = .TextLength
                .ScrollToCaret()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
