Module AskSingleX

  Public Sub AskSingle( _
      ByVal FormCaption As String, _
      ByVal PromptStr As String, _
      ByRef ValueToEdit As Single, _
      ByRef OkayFlag As Boolean, _
      ByVal MinVal As Single, _
      ByVal MaxVal As Single, _
      ByVal OptionMask As Int16)

    Try
      Dim frm As New frmAskSingle
      frm.FormCaption = FormCaption
      frm.PromptStr = PromptStr
      frm.MinVal = MinVal
      frm.MaxVal = MaxVal
      frm.ValueToEdit = ValueToEdit
      frm.OptionMask = OptionMask

      frm.ShowDialog()
      OkayFlag = frm.OkayFlag
      ' Only a confirmed dialog writes back ValueToEdit; after a cancel or an exception the
      ' caller's value stays as passed.
      If OkayFlag = True Then ValueToEdit = frm.ValueToEdit

      frm.Dispose()
      frm = Nothing

    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try

  End Sub

End Module
