Partial Friend Class clsRtfWriter
  ''' <summary>
  ''' The form SystemStatusX uses: OptionMask bit &amp;H8 writes the line as a bullet item.
  ''' </summary>
  Public Sub AppendLine(ByVal Text As String, ByVal OptionMask As Integer)
    Rtb.SelectionStart = Rtb.TextLength
    Rtb.SelectionBullet = (OptionMask And 8) <> 0
    Append(Text & vbLf, HorizontalAlignment.Left)
    Rtb.SelectionBullet = False
  End Sub
End Class
