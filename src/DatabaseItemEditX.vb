''' <summary>
''' The edit dialog of the lyrics and round cue sheet database windows: one labelled text box per
''' field (multi-line where asked), OK and Cancel.
''' </summary>
Module DatabaseItemEditX

  ''' <summary>
  ''' Lets the user edit Values (one per Labels entry). True, with Values replaced, only on OK.
  ''' </summary>
  Function ItemFieldsEdit(ByVal OwnerForm As Form, ByVal Caption As String, ByVal Labels() As String, ByRef Values() As String, ByVal MultiLineFlags() As Boolean) As Boolean
    Dim Boxes(Labels.Length - 1) As TextBox
    Dim Y As Integer = 10
    Using Frm As New Form
      Frm.Text = Caption
      Frm.FormBorderStyle = FormBorderStyle.FixedDialog
      Frm.MinimizeBox = False
      Frm.MaximizeBox = False
      Frm.ShowInTaskbar = False
      Frm.StartPosition = FormStartPosition.CenterParent
      For I As Integer = 0 To Labels.Length - 1
        Dim Lbl As New Label With {.Text = Labels(I), .AutoSize = False, .Left = 10, .Top = Y + 3, .Width = 110, .Height = 20}
        Boxes(I) = New TextBox With {.Name = "txtField" & I, .Left = 125, .Top = Y, .Width = 460, .Text = If(Values(I), "")}
        If MultiLineFlags(I) Then
          Boxes(I).Multiline = True
          Boxes(I).AcceptsReturn = True
          Boxes(I).ScrollBars = ScrollBars.Vertical
          Boxes(I).Height = 150
        End If
        Frm.Controls.Add(Lbl)
        Frm.Controls.Add(Boxes(I))
        Y += Boxes(I).Height + 8
      Next I
      Dim CmdOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Left = 405, .Top = Y + 4, .Width = 85}
      Dim CmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Left = 500, .Top = Y + 4, .Width = 85}
      Frm.Controls.Add(CmdOk)
      Frm.Controls.Add(CmdCancel)
      Frm.AcceptButton = CmdOk
      Frm.CancelButton = CmdCancel
      Frm.ClientSize = New Size(600, Y + 40)
      If Frm.ShowDialog(OwnerForm) <> DialogResult.OK Then Return False
      For I As Integer = 0 To Labels.Length - 1
        Values(I) = Boxes(I).Text.Replace(vbCr & vbLf, vbLf).Replace(vbLf, vbCrLf)
      Next I
    End Using
    Return True
  End Function

End Module
