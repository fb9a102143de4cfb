Module AskIntNewX
   Public Enum Ask2IconIndex As Int32
      NONE = -1
      FIND_BY_ID = 0
      FIND_BY_NUMBER
      FIND_BY_DB_NUMBER
      PLUS
      [NEW]
      LINE_NUMBER
      FIND_BY_MASTER_ID
   End Enum

   ''' <summary>
   ''' Shows the number dialog with no owner window. ValueToEdit and OkayFlag are ByRef, so the
   ''' caller reads the result from them.
   ''' </summary>
   Public Sub AskInt32(ByVal FormCaption As String, ByVal PromptStr As String, ByRef ValueToEdit As Int32,
                                ByRef OkayFlag As Boolean, ByVal MinVal As Int32, ByVal MaxVal As Int32,
                                ByVal OptionMask As Int16, Optional ByVal CaptionIconId As Ask2IconIndex = Ask2IconIndex.NONE)
      Dim frm3 As frmAskIntNew
      Try
         frm3 = New frmAskIntNew

         frm3.FormCaption = FormCaption
         frm3.PromptStr = PromptStr
         ' Limits and value are widened to Long, so the same form serves both the Int32 and the
         ' Int64 helpers.
         frm3.MinVal = CLng(MinVal)
         frm3.MaxVal = CLng(MaxVal)
         frm3.ValueToEdit = CLng(ValueToEdit)
         frm3.OptionMask = OptionMask
         frm3.CaptionIconId = CaptionIconId
         frm3.ShowDialog()

         OkayFlag = frm3.OkayFlag
         ' The value is written back only on confirm, so a cancel leaves the caller's number as it
         ' was. CInt narrows the form's Long back to Int32.
         If OkayFlag Then ValueToEdit = CInt(frm3.ValueToEdit)
         frm3 = Nothing

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   ''' <summary>
   ''' Same as AskInt32, but the dialog is owned by OwnerForm.
   ''' </summary>
   Public Sub AskInt32Owner(ByVal OwnerForm As Form, ByVal FormCaption As String, ByVal PromptStr As String, ByRef ValueToEdit As Int32,
                                ByRef OkayFlag As Boolean, ByVal MinVal As Int32, ByVal MaxVal As Int32,
                                ByVal OptionMask As Int16, Optional ByVal CaptionIconId As Ask2IconIndex = Ask2IconIndex.NONE)
      Dim frm3 As frmAskIntNew
      Try
         frm3 = New frmAskIntNew

         frm3.FormCaption = FormCaption
         frm3.PromptStr = PromptStr
         frm3.MinVal = CLng(MinVal)
         frm3.MaxVal = CLng(MaxVal)
         frm3.ValueToEdit = CLng(ValueToEdit)
         frm3.OptionMask = OptionMask
         frm3.CaptionIconId = CaptionIconId
         frm3.ShowDialog(OwnerForm)  'owner - as current form

         OkayFlag = frm3.OkayFlag
         If OkayFlag Then ValueToEdit = CInt(frm3.ValueToEdit)
         frm3 = Nothing

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub


   Public Sub AskInt64(ByVal FormCaption As String, ByVal PromptStr As String, ByRef ValueToEdit As Int64,
                                ByRef OkayFlag As Boolean, ByVal MinVal As Int64, ByVal MaxVal As Int64,
                                ByVal OptionMask As Int16, Optional ByVal CaptionIconId As Ask2IconIndex = Ask2IconIndex.NONE)
      Dim frm3 As frmAskIntNew
      Try
         frm3 = New frmAskIntNew

         frm3.FormCaption = FormCaption
         frm3.PromptStr = PromptStr
         frm3.MinVal = MinVal
         frm3.MaxVal = MaxVal
         frm3.ValueToEdit = ValueToEdit
         frm3.OptionMask = OptionMask
         frm3.CaptionIconId = CaptionIconId

         frm3.ShowDialog()     'w/out owner

         OkayFlag = frm3.OkayFlag
         If OkayFlag Then ValueToEdit = frm3.ValueToEdit
         frm3 = Nothing

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   ''' <summary>
   ''' Also shows a checkbox whose state is returned in CheckBoxValue.
   ''' </summary>
   Public Sub AskInt32WithCheckBox(ByVal CheckBoxCaption As String, ByRef CheckBoxValue As Boolean, ByVal FormCaption As String, ByVal PromptStr As String,
                                    ByRef ValueToEdit As Int32, ByRef OkayFlag As Boolean, ByVal MinVal As Int32, ByVal MaxVal As Int32,
                                    ByVal OptionMask As Int16,
                                    Optional ByVal CaptionIconId As Ask2IconIndex = Ask2IconIndex.NONE)

      Dim frm3 As frmAskIntNew

      Try
         frm3 = New frmAskIntNew
         ' These are set before ShowDialog, so the checkbox already has its caption and state when
         ' the dialog opens.
         frm3.CheckBoxVisibleFlag = True
         frm3.CheckBoxCaption = CheckBoxCaption
         frm3.CheckBoxValue = CheckBoxValue
         frm3.FormCaption = FormCaption
         frm3.PromptStr = PromptStr
         frm3.MinVal = CLng(MinVal)
         frm3.MaxVal = CLng(MaxVal)
         frm3.ValueToEdit = CLng(ValueToEdit)
         frm3.OptionMask = OptionMask
         frm3.CaptionIconId = CaptionIconId

         frm3.ShowDialog()

         OkayFlag = frm3.OkayFlag

         If OkayFlag Then
            ValueToEdit = CInt(frm3.ValueToEdit)
            ' The checkbox state is returned only on confirm, just like the number.
            CheckBoxValue = frm3.CheckBoxValue
         End If

         frm3 = Nothing

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try

   End Sub

End Module
