Option Strict On
Option Explicit On
''' <summary>
''' The four routines below repeat the same logic for TextBox or MaskedTextBox and for Integer or
''' Single, so a change to one should be made in all four.
''' </summary>
Friend Module ValidateRout
  'Does text range validation on a textbox having integer contents.  Does default assignment
  '  when box empty or contents out of range.
  Public Sub TextBoxValidateRangeInt32( _
    ByVal Text1 As TextBox, _
    ByVal MinVal As Integer, _
    ByVal MaxVal As Integer, _
    Optional ByVal OptionMask As Short = 0)

    Try
      'If box empty, assign appropriate default value
      If Text1.Text.Length <= 0 Then
        ' Empty box: bit 1 of OptionMask fills it with MinVal and bit 2 with MaxVal. If both are
        ' set, bit 1 wins. If neither is set, the empty text goes on to the range check below.
        If (OptionMask And 1S) <> 0 Then
          Text1.Text = MinVal.ToString
          Exit Sub
        ElseIf (OptionMask And 2S) <> 0 Then
          Text1.Text = MaxVal.ToString
          Exit Sub
        End If
      End If

      'If value out of range, reset it = min or max
      Dim TempVal As Integer = NetMisc.ValInt32(Text1.Text)
      ' A value inside MinVal to MaxVal is left exactly as typed. Only a value outside the range
      ' is rewritten. Example: with limits 1 and 10, "25" becomes "10" and "-3" becomes "1".
      If TempVal < MinVal Then
        Text1.Text = MinVal.ToString
      ElseIf TempVal > MaxVal Then
        Text1.Text = MaxVal.ToString
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      ' Any exception leaves the box holding MaxVal, not MinVal.
      Text1.Text = MaxVal.ToString
    End Try

  End Sub

  'Does text range validation on a masked textbox having integer contents.  Does default assignment
  '  when box empty or contents out of range.
  Public Sub MaskedTextBoxValidateRangeInt32( _
    ByVal Text1 As MaskedTextBox, _
    ByVal MinVal As Integer, _
    ByVal MaxVal As Integer, _
    Optional ByVal OptionMask As Short = 0)

    Try
      'If box empty, assign appropriate default value
      If Text1.Text.Length <= 0 Then
        If (OptionMask And 1S) <> 0 Then
          Text1.Text = MinVal.ToString
          Exit Sub
        ElseIf (OptionMask And 2S) <> 0 Then
          Text1.Text = MaxVal.ToString
          Exit Sub
        End If
      End If

      'If value out of range, reset it = min or max
      Dim TempVal As Integer = NetMisc.ValInt32(Text1.Text)
      If TempVal < MinVal Then
        Text1.Text = MinVal.ToString
      ElseIf TempVal > MaxVal Then
        Text1.Text = MaxVal.ToString
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      Text1.Text = MaxVal.ToString
    End Try

  End Sub

  'Does text range validation on a masked textbox having single contents.  Does default assignment
  '  when box empty or contents out of range.
  Public Sub MaskedTextBoxValidateRangeSingle( _
    ByVal Text1 As MaskedTextBox, _
    ByVal MinVal As Single, _
    ByVal MaxVal As Single, _
    Optional ByVal OptionMask As Short = 0)

    Try
      'If box empty, assign appropriate default value
      If Text1.Text.Length <= 0 Then
        If (OptionMask And 1S) <> 0 Then
          Text1.Text = MinVal.ToString
          Exit Sub
        ElseIf (OptionMask And 2S) <> 0 Then
          Text1.Text = MaxVal.ToString
          Exit Sub
        End If
      End If

      'If value out of range, reset it = min or max
      Dim TempVal As Single = NetMisc.ValSingle(Text1.Text)
      ' A Single limit is written back with Single.ToString, so the text follows the current
      ' culture's number format.
      If TempVal < MinVal Then
        Text1.Text = MinVal.ToString
      ElseIf TempVal > MaxVal Then
        Text1.Text = MaxVal.ToString
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      Text1.Text = MaxVal.ToString
    End Try

  End Sub

  'Does text range validation on a textbox having single contents.  Does default assignment
  '  when box empty or contents out of range.
  Public Sub TextBoxValidateRangeSingle( _
    ByVal Text1 As TextBox, _
    ByVal MinVal As Single, _
    ByVal MaxVal As Single, _
    Optional ByVal OptionMask As Short = 0)

    Try
      'If box empty, assign appropriate default value
      If Text1.Text.Length <= 0 Then
        If (OptionMask And 1S) <> 0 Then
          Text1.Text = MinVal.ToString
          Exit Sub
        ElseIf (OptionMask And 2S) <> 0 Then
          Text1.Text = MaxVal.ToString
          Exit Sub
        End If
      End If

      'If value out of range, reset it = min or max
      Dim TempVal As Single = NetMisc.ValSingle(Text1.Text)
      If TempVal < MinVal Then
        Text1.Text = MinVal.ToString
      ElseIf TempVal > MaxVal Then
        Text1.Text = MaxVal.ToString
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
      Text1.Text = MaxVal.ToString
    End Try

  End Sub

End Module
