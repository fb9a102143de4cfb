''' <summary>
''' A list of distinct, non-blank texts (group names, locations) for filling a combo box.
''' </summary>
Friend Class clsTextList
  Private Items As New List(Of String)

  ''' <summary>
  ''' Adds Text unless it is blank or already listed (ignoring case). SortFlag sorts the list
  ''' afterwards, so a run of adds can end with Add("", True).
  ''' </summary>
  Public Sub Add(ByVal Text As String, ByVal SortFlag As Boolean)
    If Text IsNot Nothing Then Text = Text.Trim
    If Not String.IsNullOrEmpty(Text) Then
      If Not Items.Exists(Function(s) String.Compare(s, Text, True) = 0) Then Items.Add(Text)
    End If
    If SortFlag Then Items.Sort(StringComparer.CurrentCultureIgnoreCase)
  End Sub

  ''' <summary>
  ''' Refills the combo's drop-down list; KeepTextFlag keeps the text shown in its edit box.
  ''' </summary>
  Public Sub ComboBoxRefresh(ByVal Combo1 As ComboBox, ByVal KeepTextFlag As Boolean)
    Dim OldText As String = Combo1.Text
    Combo1.BeginUpdate()
    Combo1.Items.Clear()
    For Each S As String In Items
      Combo1.Items.Add(New clsTextAndId(S, 0))
    Next
    Combo1.EndUpdate()
    If KeepTextFlag Then Combo1.Text = OldText
  End Sub
End Class
