Module LastChanceRout

    ' Last chance before the whole contents of a database are erased: True only when the user
    ' confirms. DatabaseName is shown in the question, e.g. "Lyrics Database". OptionMask: no
    ' options in use.
    Public Function OkayToClearDatabase(ByVal OwnerForm As Form, ByVal DatabaseName As String, _
                                        ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal OptionMask As Short) As Boolean
        Try
            ' DefaultButton2 makes Cancel the default, so Enter does not erase anything.
            Dim Ans As MsgBoxResult = MyMsgBox2X.MyMsgBox2Owner(OwnerForm, _
                "Clear the entire contents of the " & DatabaseName & "?" & vbCrLf & vbCrLf & "This cannot be undone.", _
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Clear", _
                CaptionIconId, 0, 0, 0, "", "", "Clear contents of Database")
            Return Ans = MsgBoxResult.Ok
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

End Module
