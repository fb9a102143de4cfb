''' <summary>
''' Choosing one of the Callerlab call lists kept in CallerlabFolder.
''' </summary>
Module CallerlabListRout

  ''' <summary>
  ''' Returns the file name (with extension, without folder) of the list the user picks from
  ''' CallerlabFolder, or an empty string when cancelled.
  ''' </summary>
  Public Function CallerlabListSelect(ByVal OptionMask As Short) As String
    Try
      Using Dlg As New OpenFileDialog
        Dlg.Title = "Select Callerlab List"
        Dlg.InitialDirectory = CSDS1.CallerlabFolder
        Dlg.Filter = "Callerlab lists (*.pdf;*.htm;*.html;*.txt;*.doc)|*.pdf;*.htm;*.html;*.txt;*.doc|All files (*.*)|*.*"
        Dlg.RestoreDirectory = True
        If Dlg.ShowDialog = DialogResult.OK Then Return IO.Path.GetFileName(Dlg.FileName)
      End Using
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Return String.Empty
  End Function

End Module
