Module RadioButtonRoutX
    Public Function RadioButtonIsChecked(ByVal Opt As RadioButton) As Boolean
        Return Opt.Checked
    End Function

    ' Checking a button unchecks the other buttons of its group.
    Public Sub RadioButtonSetValue(ByVal Opt As RadioButton, ByVal CheckedFlag As Boolean)
        Opt.Checked = CheckedFlag
    End Sub
End Module
