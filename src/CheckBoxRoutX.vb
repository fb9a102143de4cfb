''' <summary>
''' Reads, sets and toggles a check box as a plain Boolean; an Indeterminate box reads as unchecked,
''' so toggling it checks it.
''' </summary>
Module CheckBoxRoutX
    Public Function CheckBoxIsChecked(ByVal Chk As CheckBox) As Boolean
        Return Chk.CheckState = CheckState.Checked
    End Function

    Public Sub CheckBoxSetValue(ByVal Chk As CheckBox, ByVal CheckedFlag As Boolean)
        Chk.CheckState = If(CheckedFlag, CheckState.Checked, CheckState.Unchecked)
    End Sub

    Public Sub CheckBoxToggleValue(ByVal Chk As CheckBox)
        CheckBoxSetValue(Chk, Not CheckBoxIsChecked(Chk))
    End Sub
End Module
