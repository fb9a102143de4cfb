Option Explicit On
Option Strict On

Imports csds2
''' <summary>
''' Entry points that show frmAskIntTwoValues and hand the two integers back through ByRef
''' arguments. Each value has its own range, and the dialog opens either unowned, over an owner
''' window, or with an extra check box.
''' </summary>
Friend Module AskIntTwoValuesX
  Enum AskTwoValuesIconIndex
    NONE = -1
    MULTIPLE_PLUS = 0
  End Enum


  '-----------------------------------------------------------------------------------------------------------
  Public Sub AskIntTwoValues(ByVal FormCaption As String, _
                            ByVal Header1 As String, _
                            ByVal MinVal1 As Integer, _
                            ByVal MaxVal1 As Integer, _
                            ByRef Value1 As Integer, _
                            ByVal Header2 As String, _
                            ByVal MinVal2 As Integer, _
                            ByVal MaxVal2 As Integer, _
                            ByRef Value2 As Integer, _
                            ByRef OkayFlag As Boolean, _
                            ByVal OptionMask As Short, _
                            Optional ByVal CaptionIconId As AskTwoValuesIconIndex = AskTwoValuesIconIndex.NONE _
                             )
    '-----------------------------------------------------------------------------------------------------------
    Try

      Dim frm As New frmAskIntTwoValues

      frm.FormCaption = FormCaption
      frm.Header1 = Header1
      frm.MinVal1 = MinVal1
      frm.MaxVal1 = MaxVal1
      ' The caller's current value is the starting value shown in the dialog, which is why it is a
      ' ByRef in-out argument.
      frm.Value1 = Value1

      frm.Header2 = Header2
      frm.MinVal2 = MinVal2
      frm.MaxVal2 = MaxVal2
      frm.Value2 = Value2

      frm.OptionMask = OptionMask

      frm.CaptionIconId = CaptionIconId

      frm.ShowDialog()

      OkayFlag = frm.OkayFlag
      ' Results are written back only when the user confirms. On cancel, Value1 and Value2 keep
      ' the values the caller passed in.
      If OkayFlag Then
        Value1 = frm.Value1
        Value2 = frm.Value2
      End If

      frm.Dispose()
      frm = Nothing
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try
  End Sub

  '-----------------------------------------------------------------------------------------------------------
  Public Sub AskIntTwoValuesOwner(ByRef OwnerForm As System.Windows.Forms.Form, _
                                  ByVal FormCaption As String, _
                                  ByVal Header1 As String, _
                                  ByVal MinVal1 As Integer, _
                                  ByVal MaxVal1 As Integer, _
                                  ByRef Value1 As Integer, _
                                  ByVal Header2 As String, _
                                  ByVal MinVal2 As Integer, _
                                  ByVal MaxVal2 As Integer, _
                                  ByRef Value2 As Integer, _
                                  ByRef OkayFlag As Boolean, _
                                  ByVal OptionMask As Short, _
                                  Optional ByVal CaptionIconId As AskTwoValuesIconIndex = AskTwoValuesIconIndex.NONE)
    '-----------------------------------------------------------------------------------------------------------
    Try
      Dim frm As New frmAskIntTwoValues

      frm.FormCaption = FormCaption
      frm.Header1 = Header1
      frm.MinVal1 = MinVal1
      frm.MaxVal1 = MaxVal1
      frm.Value1 = Value1

      frm.Header2 = Header2
      frm.MinVal2 = MinVal2
      frm.MaxVal2 = MaxVal2
      frm.Value2 = Value2

      frm.OptionMask = OptionMask

      frm.CaptionIconId = CaptionIconId


      ' Passing the owner keeps the dialog above that window. The other two routines open it
      ' unowned.
      frm.ShowDialog(OwnerForm)
      OkayFlag = frm.OkayFlag
      If OkayFlag Then
        Value1 = frm.Value1
        Value2 = frm.Value2
      End If

      frm.Dispose()
      frm = Nothing
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try
  End Sub

  '-----------------------------------------------------------------------------------------------------------
  Public Sub AskIntTwoValuesWithCheckBox(ByVal CheckBoxCaption As String, _
                                           ByRef CheckBoxValue As Boolean, _
                                           ByVal FormCaption As String, _
                                           ByVal Header1 As String, _
                                           ByVal MinVal1 As Integer, _
                                           ByVal MaxVal1 As Integer, _
                                           ByRef Value1 As Integer, _
                                           ByVal Header2 As String, _
                                           ByVal MinVal2 As Integer, _
                                           ByVal MaxVal2 As Integer, _
                                           ByRef Value2 As Integer, _
                                           ByRef OkayFlag As Boolean, _
                                           ByVal OptionMask As Short, _
                                           Optional ByVal CaptionIconId As AskTwoValuesIconIndex = AskTwoValuesIconIndex.NONE)
   '-----------------------------------------------------------------------------------------------------------
    Try

      Dim frm As New frmAskIntTwoValues

      ' Only this routine shows the check box. The others leave it at the form's default.
      frm.CheckBoxVisibleFlag = True
      frm.CheckBoxCaption = CheckBoxCaption
      frm.CheckBoxValue = CheckBoxValue

      frm.FormCaption = FormCaption
      frm.Header1 = Header1
      frm.MinVal1 = MinVal1
      frm.MaxVal1 = MaxVal1
      frm.Value1 = Value1

      frm.Header2 = Header2
      frm.MinVal2 = MinVal2
      frm.MaxVal2 = MaxVal2
      frm.Value2 = Value2

      frm.OptionMask = OptionMask

      frm.CaptionIconId = CaptionIconId

      frm.ShowDialog()

      OkayFlag = frm.OkayFlag
      If OkayFlag Then
        Value1 = frm.Value1
        Value2 = frm.Value2
        ' As with the two values, the check box state is returned only on confirm. On cancel, the
        ' caller's value is left unchanged.
        CheckBoxValue = frm.CheckBoxValue
      End If

      frm.Dispose()
      frm = Nothing
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try
  End Sub
End Module
