''' <summary>
''' Tells the user that an output file was written and offers to open it.
''' </summary>
Module OutputFileCreatedX

  Public Sub OutputFileCreated(ByVal Message As String, ByVal Caption As String, ByVal Pathname As String, _
      Optional ByVal OptionMask As Short = 0)
    Dim CloseParentFlag As Boolean
    OutputFileCreated(Message, Caption, Pathname, CloseParentFlag, OptionMask)
  End Sub

  ''' <summary>
  ''' CloseParentFlag returns True when the file was opened, so the calling form may close.
  ''' </summary>
  Public Sub OutputFileCreated(ByVal Message As String, ByVal Caption As String, ByVal Pathname As String, _
      ByRef CloseParentFlag As Boolean, ByVal OptionMask As Short)
    CloseParentFlag = False
    Try
      Dim Msg As String = String.Empty
      If Not String.IsNullOrEmpty(Message) Then Msg = Message & vbCrLf & vbCrLf
      Msg = Msg & "Output file created:" & vbCrLf & vbCrLf & Pathname & vbCrLf & vbCrLf & "Open the file?"
      If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Caption, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "") = MsgBoxResult.Yes Then
        Process.Start(Pathname)
        CloseParentFlag = True
      End If
    Catch ex As Exception
      ExceptionMessage(ex, Pathname)
    End Try
  End Sub

End Module
