Friend Module EditTextX

#Region " EditText Owner "

  '--- Called from other project forms (pass positions of form display)
  Public Sub EditTextOwner(ByVal OwnerForm As Form, ByVal FormCaption As String, _
    ByVal PromptStr As String, ByRef StrToEdit As String, ByVal MaxlenStrToEdit As Integer, _
    ByRef ModifiedFlag As Boolean, ByVal IconIndex As EditTextX.EnumEditTextIconIndex, _
    ByVal DefaultStr As String, ByVal OptionMask As Short)
    ' FormLeft and FormTop end up as the owner's centre, not a corner; FormCenterFlag is passed
    ' with them for frmEditText to use.
    Dim FormLeft As Integer
    Dim FormTop As Integer

    Try
      Dim EditForm As New frmEditText

      With OwnerForm
        FormLeft = .Left + (.Width \ 2)
        FormTop = .Top + (.Height \ 2)
        ' An MDI child's Left and Top are relative to its parent, so the parent's offsets are
        ' added.
        If (.IsMdiChild) Then
          With .MdiParent
            FormLeft += .Left
            FormTop += .Top
          End With
        End If
      End With

      With EditForm
        .FormLeft = FormLeft
        .FormTop = FormTop
        .FormCenterFlag = True

        .StrToEdit = StrToEdit
        .MaxlenStrToEdit = MaxlenStrToEdit
        .OptionMask = OptionMask

        .FormCaption = FormCaption
        .PromptStr = PromptStr
        .IconIndex = IconIndex
        .DefaultStr = DefaultStr

        Call .ShowDialog(OwnerForm)

        ' ModifiedFlag is True only when the dialog returns Ok; otherwise StrToEdit is left
        ' unchanged.
        ModifiedFlag = .ReturnValue = MsgBoxResult.Ok
        If (ModifiedFlag) Then
          StrToEdit = .StrToEdit
        End If
      End With
      Call EditForm.Dispose()

      ' Handles pending messages, such as repaints of the area the dialog covered, before
      ' returning.
      Call NetMisc.DoEvents()
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

  End Sub         'End Sub - EditTextOwner

#End Region

#Region " Edit Text "

  ''' <summary>
  ''' Centres the dialog on the active form. With no active form, for example when the application
  ''' is not in the foreground, it passes -1, -1 and shows the dialog without an owner.
  ''' </summary>
  Public Sub EditText(ByVal FormCaption As String, _
              ByVal PromptStr As String, _
              ByRef StrToEdit As String, _
              ByVal MaxlenStrToEdit As Integer, _
              ByRef ModifiedFlag As Boolean, _
              ByVal IconIndex As EditTextX.EnumEditTextIconIndex, _
              ByVal DefaultStr As String, _
              ByVal OptionMask As Short)

    'PromptStr must contain at most two lines of text ("<br>"). Each Line can have at most 33 characters
    'IconIndex = 1:Binoculars  2:Database  3:New  4:Pencil  5:Comments
    '            6:Replace
    'OptionMask
    'Bit 0 = Multiline if set
    '        If set and nothing selected, disables transfer to Edit3
    'Bit 1 = Disallow empty string unless 0 is returned
    'Bit 2 = Convert to ASCII Graphic Set unless Bit 2 is set
    Dim FormLeft As Integer
    Dim FormTop As Integer

    Try
      Dim EditForm As New frmEditText

      FormLeft = -1
      FormTop = -1

      With EditForm
        .FormLeft = FormLeft
        .FormTop = FormTop

        .StrToEdit = StrToEdit
        .MaxlenStrToEdit = MaxlenStrToEdit
        .OptionMask = OptionMask

        .FormCaption = FormCaption
        .PromptStr = PromptStr
        .IconIndex = IconIndex
        .DefaultStr = DefaultStr

        Dim ownerForm As Form = Form.ActiveForm()
        If (Not (ownerForm Is Nothing)) Then
          With ownerForm
            FormLeft = .Left + (.Width \ 2)
            FormTop = .Top + (.Height \ 2)
            If (.IsMdiChild) Then
              With .MdiParent
                FormLeft += .Left
                FormTop += .Top
              End With
            End If
          End With

          ' The owner's centre becomes the dialog's top-left corner, using the dialog's current
          ' size.
          .FormLeft = FormLeft - (.Width \ 2)
          .FormTop = FormTop - (.Height \ 2)

          Call .ShowDialog(ownerForm)
        Else
          Call .ShowDialog()
        End If

        ModifiedFlag = .ReturnValue = MsgBoxResult.Ok
        If (ModifiedFlag) Then
          StrToEdit = .StrToEdit
        End If
      End With
      Call EditForm.Dispose()

      Call NetMisc.DoEvents()
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

  End Sub     'End Sub - EditText

#End Region

#Region " Edit Text with specified Left/Top "
  '--- Used primarily with editing Label3.Text

  Public Sub EditTextWithLeftTop(ByRef FormLeft As Integer, ByRef FormTop As Integer, _
             ByVal FormCaption As String, _
             ByVal PromptStr As String, _
             ByRef StrToEdit As String, _
             ByVal MaxlenStrToEdit As Short, _
             ByRef ReturnValue As MsgBoxResult, _
             ByVal IconIndex As EditTextX.EnumEditTextIconIndex, _
             ByRef DefaultStr As String, _
             ByVal OptionMask As Short)

    'PromptStr must contain at most two lines of text ("<br>"); each line can have at most 33 characters
    'IconIndex = 1:Binoculars  2:Database  3:New  4:Pencil  5:Comments
    '            6:Replace
    'OptionMask
    'Bit 0 = Multiline if set
    '        If set and nothing selected, disables transfer to Edit3
    'Bit 1 = Disallow empty string unless 0 is returned
    'Bit 2 = Convert to ASCII Graphic Set unless Bit 2 is set

    Try
      ' FormLeft and FormTop go in as the dialog's position. They come back updated on Ok or
      ' Retry, so a caller can reopen the dialog where the user left it. On any other result they
      ' and StrToEdit stay unchanged. DefaultStr is never written back.
      Dim EditForm As New frmEditText

      With EditForm
        .FormLeft = FormLeft
        .FormTop = FormTop

        .StrToEdit = StrToEdit
        .MaxlenStrToEdit = MaxlenStrToEdit
        .OptionMask = OptionMask

        .FormCaption = FormCaption
        .PromptStr = PromptStr
        .IconIndex = IconIndex
        .DefaultStr = DefaultStr

        Call .ShowDialog()

        ReturnValue = .ReturnValue
        If (ReturnValue = MsgBoxResult.Ok) Or (ReturnValue = MsgBoxResult.Retry) Then
          StrToEdit = .StrToEdit
          FormLeft = .FormLeft
          FormTop = .FormTop
        End If
      End With
      Call EditForm.Dispose()

      Call NetMisc.DoEvents()
    Catch ex As Exception
      Call ExceptionMessage(ex, "")
    End Try

  End Sub       'End Sub - EditTextWithLeftTop

#End Region

  '--- EditText IconIndex 
  Public Enum EnumEditTextIconIndex
    NONE = -1
    BINOCULARS = 1
    DATABASE = 2
    [NEW] = 3
    PENCIL = 4
    COMMENTS = 5
    REPLACE = 6
    NAME = 7
    TAG = 8
    TEMPLATE = 9
  End Enum
End Module
