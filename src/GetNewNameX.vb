Module GetNewNameX
    ''' <summary>
    ''' Prompts for a name of at most MaxlenName characters. Unless bit &amp;H4 is set, the edit
    ''' starts blank. NewName is empty on return if the dialog was not confirmed.
    ''' </summary>
    Public Sub GetNewName(ByRef NewName As String, ByVal MaxlenName As Integer, _
      ByVal FormCaption As String, ByVal PromptStr As String, ByVal OptionMask As Short)
        ' GetNewNameX
        Dim OkFlag As Boolean
        '
        ' OptionMask
        '   &H4 - Restore existing name
        Try
            If 0 = (OptionMask And &H4) Then
                NewName = String.Empty
            End If
            Call EditText(FormCaption, PromptStr, NewName, MaxlenName, OkFlag, EnumEditTextIconIndex.NONE, "", 6351)
            If Not OkFlag Then
                NewName = String.Empty
            End If
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The edits go into locals, so Name and Description are written back only when SuccessFlag is
    ''' True. Bits &amp;H4 and &amp;H8 prefill the current values.
    ''' </summary>
    Public Sub GetNameWithDescription _
        (ByRef Name As String, ByVal MaxlenName As Integer, _
         ByRef Description As String, ByVal FormCaption As String, _
         ByVal PromptStrOne As String, ByVal PromptStrTwo As String, _
         ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)
        ' GetNameWithDescription
        Dim EditFocusControl As Integer
        Dim LocalName As String
        Dim LocalDescription As String
        '
        ' OptionMask
        '   &H4 - Restore existing name
        '   &H8 - Restore existing description
        Try
            ' Cleared first, so an exception leaves it False and the caller's values untouched.
            SuccessFlag = False
            LocalName = Name
            LocalDescription = Description
            If 0 = (OptionMask And &H4) Then
                LocalName = String.Empty
            End If
            If 0 = (OptionMask And &H8) Then
                LocalDescription = String.Empty
            End If
            EditFocusControl = -1
            Call EditTextTwo(EditFocusControl, -1, MaxlenName, FormCaption, PromptStrOne, PromptStrTwo, _
              LocalName, LocalDescription, SuccessFlag, 414)
            If SuccessFlag Then
                Name = LocalName
                Description = LocalDescription
            End If
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try
    End Sub

End Module
