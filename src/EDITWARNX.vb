Imports csds2
Module EDITWARNX

    ''' <summary>
    ''' ContinueFlag is overwritten on every call: it becomes True only when MyMsgBox2 returns
    ''' vbYes, and any other result sets it False, so callers should proceed only when it is True.
    ''' </summary>
    Public Sub EditWarning(ByRef ContinueFlag As Boolean)
        'Give warning against editing database and let user decide whether to continue; set flag accordingly
        Dim MyMsgBox2Value As MsgBoxResult ' Value returned by MyMsgBox2 function

        'FORMAT (Spaces): ...............5...............5...............5...............5 80
        Const EditWarn As String = "Warning: Modification of this database may inadvertently cause problems." & vbCrLf & vbCrLf &
            "Be sure that you understand the consequences before continuing." & vbCrLf & vbCrLf &
            "Contact Sam Porter if necessary." & vbCrLf & vbCrLf &
            "Do you want to continue?"

        'Give warning against editing database and let user decide whether to continue
        MyMsgBox2Value = MyMsgBox2X.MyMsgBox2(EditWarn, 20 + 32, "", MyMsgBox2X.MMB2.ME, 18, 0, 0, "", "", "")

        'Set flag accordingly
        ContinueFlag = MyMsgBox2Value = vbYes

    End Sub

End Module
