''' <summary>
''' Opens and closes text output files, reporting a failure to the user.
''' </summary>
Module TextWriterRout

  ''' <summary>
  ''' Creates (or overwrites) Pathname for writing. ErrorFlag is True and Nothing is returned when
  ''' the file cannot be created.
  ''' </summary>
  Public Function TextWriterOpen(ByVal Pathname As String, ByRef ErrorFlag As Boolean, ByVal OptionMask As Short) As IO.TextWriter
    ErrorFlag = True
    Try
      Dim Tw As IO.TextWriter = New IO.StreamWriter(Pathname, False)
      ErrorFlag = False
      Return Tw
    Catch ex As Exception
      MyMsgBox2X.MyMsgBoxExclamation("Unable to create file" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & ex.Message)
    End Try
    Return Nothing
  End Function

  Public Sub TextWriterClose(ByRef Tw As IO.TextWriter)
    Try
      If Tw IsNot Nothing Then Tw.Close()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Tw = Nothing
  End Sub

  ''' <summary>
  ''' Appends one line to Pathname, creating the file when it does not exist.
  ''' </summary>
  Public Sub FileAppendLine(ByVal Pathname As String, ByVal Line As String, ByRef ErrorFlag As Boolean)
    ErrorFlag = True
    Try
      IO.File.AppendAllText(Pathname, Line & vbCrLf)
      ErrorFlag = False
    Catch ex As Exception
      ExceptionMessage(ex, Pathname)
    End Try
  End Sub

End Module
