Module ColorDialogX

    ''' <summary>
    ''' Lets the user pick a color, starting from TheColor. On OK TheColor is changed and True is
    ''' returned; Cancel leaves it. FullOpenFlag opens the custom-color part at once.
    ''' </summary>
    Public Function ColorDialog(ByRef TheColor As Color, ByVal FullOpenFlag As Boolean) As Boolean
        Return ColorDialogWithTitle(TheColor, "", FullOpenFlag)
    End Function

    ''' <summary>
    ''' As ColorDialog. The system color dialog has no caption of its own, so Title is not shown.
    ''' </summary>
    Public Function ColorDialogWithTitle(ByRef TheColor As Color, ByVal Title As String, ByVal FullOpenFlag As Boolean) As Boolean
        Try
            Using Dlg As New System.Windows.Forms.ColorDialog
                Dlg.Color = TheColor
                Dlg.FullOpen = FullOpenFlag
                Dlg.AnyColor = True
                If Dlg.ShowDialog() <> DialogResult.OK Then Return False
                TheColor = Dlg.Color
                Return True
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

End Module
