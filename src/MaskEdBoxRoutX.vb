Module MaskEdBoxRoutX

    Public Sub MaskedTextBoxLostFocusMmSs(ByVal MaskedEditBox1 As MaskedTextBox)
        Try
            Dim MM_SS As Short
            With MaskedEditBox1
                Dim Z As String
                ' Blanks and mask prompt underscores become zeros, so a part-filled field still
                ' gives a number.
                Z = LeftJustify(.Text, 5).Replace("_", "0").Replace(" ", "0")
                .Text = Z
                MM_SS = ValInt16(Z)
                Dim SS As Short = ValInt16(Z.Substring(3))
                If MM_SS > 99 Then
                    MM_SS = 99
                End If
                ' Seconds above 59 are capped, so "12:75" becomes "12:59".
                If SS > 59 Then
                    SS = 59
                End If
                .Text = Format(MM_SS, "00") & ":" & Format(SS, "00")
            End With
        Catch
        End Try
    End Sub

End Module
