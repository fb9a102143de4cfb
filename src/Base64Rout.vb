Module Base64Rout

  'If you need Base64 a string:
  Public Function StringToBase64String(ByVal PassedStr As String) As String
    Try
      Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(PassedStr))
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    ' Returned only when encoding failed, same as for empty input.
    Return String.Empty
  End Function

End Module
