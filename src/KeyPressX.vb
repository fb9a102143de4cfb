Module KeyPressX

    ''' <summary>
    ''' Lets only the keys of a number through to a text box: digits and control keys (backspace,
    ''' Enter, ...) always, and by OptionMask:
    '''     1: a decimal point
    '''     2: a minus sign
    '''  2048: commas and spaces (lists and ranges such as "1-4, 7")
    ''' Any other key is dropped.
    ''' </summary>
    Public Sub KeyPressForceNumericValue(ByVal e As KeyPressEventArgs, Optional ByVal OptionMask As Integer = 0)
        If e Is Nothing Then Exit Sub
        Dim Ch As Char = e.KeyChar
        If Char.IsDigit(Ch) OrElse Char.IsControl(Ch) Then Exit Sub
        If Ch = "."c AndAlso (OptionMask And 1) <> 0 Then Exit Sub
        If Ch = "-"c AndAlso (OptionMask And 2) <> 0 Then Exit Sub
        If (Ch = ","c OrElse Ch = " "c) AndAlso (OptionMask And 2048) <> 0 Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' For a TextChanged handler: removes from the text box whatever cannot be part of a real
    ''' number (digits, one decimal point, a leading minus sign), keeping the caret in place.
    ''' </summary>
    Public Sub TextChangedRealOnly(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim TB As TextBox = TryCast(eventSender, TextBox)
        If TB Is Nothing Then Exit Sub
        Dim Old As String = TB.Text
        Dim SB As New System.Text.StringBuilder(Old.Length)
        Dim PointSeen As Boolean = False
        For I As Integer = 0 To Old.Length - 1
            Dim Ch As Char = Old.Chars(I)
            If Char.IsDigit(Ch) OrElse (Ch = "-"c AndAlso SB.Length = 0) OrElse (Ch = "."c AndAlso Not PointSeen) Then
                If Ch = "."c Then PointSeen = True
                SB.Append(Ch)
            End If
        Next I
        If SB.Length = Old.Length Then Exit Sub
        Dim Caret As Integer = Math.Max(0, TB.SelectionStart - (Old.Length - SB.Length))
        TB.Text = SB.ToString
        TB.SelectionStart = Math.Min(Caret, TB.Text.Length)
    End Sub

End Module
