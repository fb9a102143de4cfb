''' <summary>
''' Every reader here casts items to clsTextAndId, so every item put in these boxes must be one. Any
''' other type makes the readers report an exception and return an empty string or -1.
''' </summary>
Module ComboBoxRoutX
'========================================================================================
Public Sub ComboBoxAutoIncrementEnable(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   Try
      With ComboBox1
         ' ListItems draws completions from the entries' display text. SuggestAppend both lists
         ' suggestions and fills in the rest of the first match.
         .AutoCompleteSource = AutoCompleteSource.ListItems
         .AutoCompleteMode = AutoCompleteMode.SuggestAppend
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxClear(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   Try
      With ComboBox1
         .Items.Clear()
         ' Text is cleared along with the items, so the edit area keeps nothing from the old list.
         .Text = String.Empty
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub

'========================================================================================
Public Sub ComboBoxSortToggle(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   'After the sort completes, the .Text is cleared out (Why!?)
   'If you click in the box without selecting something from the list, the .Text is empty. Therefore, this code captures the existing
   'text so it can be restored after changing the sort
   Try
      With ComboBox1
         Dim sSaveText As String = .Text
         .Sorted = Not .Sorted 'Sort or un-sort it
         .Text = sSaveText
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub

'========================================================================================
Public Sub ComboBoxAddItem(ByVal ComboBox1 As ComboBox, ByVal Text As String, ByVal Id As Integer)
   'Run this to populate a combobox
   'Put the item in a class file
   ComboBox1.Items.Add(New clsTextAndId(Text, Id))
End Sub

'========================================================================================
Public Sub ComboBoxAddItemInteger(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal IVal As Integer)
   ComboBox1.Items.Add(New clsTextAndId(IVal.ToString(), IVal))
End Sub

'========================================================================================
Public Sub ComboBoxAddItemIntegerArray(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal IntArray() As Integer)
   Dim N As Integer
   With ComboBox1
       ' Drawing is suspended until EndUpdate, so a long list is repainted once. An empty array
       ' adds nothing.
       .BeginUpdate()
       With .Items 'added a "With" in-case the optimization of a long list is a significant factor.
            For N = 0 To IntArray.Length - 1
                .Add(New clsTextAndId(IntArray(N).ToString(), IntArray(N)))
            Next N
       End With
       .EndUpdate()
   End With
End Sub

'========================================================================================
Public Sub ComboBoxAddItemIntegerRange(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal FirstVal As Integer, ByVal LastVal As Integer, ByVal OptionMask As Short)
   Dim x As Integer
   ' Bit &H1 appends to the existing items instead of clearing first. FirstVal 3 and LastVal 5 add
   ' "3", "4" and "5" with matching ids. FirstVal greater than LastVal adds nothing.
   If ((OptionMask And &H1S) = 0) Then
      ComboBoxClear(ComboBox1)
   End If
   With ComboBox1
      .BeginUpdate()
      With .Items 'added a "With" in-case the optimization of a long list is a significant factor.
         For x = FirstVal To LastVal
            .Add(New clsTextAndId(x.ToString, x))
         Next x
      End With
      .EndUpdate()
   End With
End Sub 'comboboxAddItemIntegerRange

'========================================================================================
Public Function ComboBoxGetItemText(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ListIndex As Integer) As String
   Try
      ' An index outside 0..Count-1 returns String.Empty without a report. A failed cast is
      ' reported and also returns String.Empty.
      If ((ListIndex >= 0) And (ListIndex <= ComboBox1.Items.Count - 1)) Then
         Return DirectCast(ComboBox1.Items.Item(ListIndex), clsTextAndId).Text
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return String.Empty
End Function

'========================================================================================
Public Function ComboBoxGetItemId(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ListIndex As Integer) As Integer
   Try
      If ((ListIndex >= 0) And (ListIndex <= ComboBox1.Items.Count - 1)) Then
         Return DirectCast(ComboBox1.Items.Item(ListIndex), clsTextAndId).Id
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   ' -1 means no item, so an item whose Id is -1 can't be told apart from a miss.
   Return -1
End Function

Public Function ComboBoxGetSelectedItemText(ByVal ComboBox1 As System.Windows.Forms.ComboBox) As String
   Try
      If ComboBox1.SelectedIndex >= 0 Then
         Return DirectCast(ComboBox1.Items.Item(ComboBox1.SelectedIndex), clsTextAndId).Text
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return String.Empty
End Function

Public Function ComboBoxGetSelectedItemId(ByVal ComboBox1 As System.Windows.Forms.ComboBox) As Integer
   Try
      If (ComboBox1.SelectedIndex >= 0) Then
         Return DirectCast(ComboBox1.Items.Item(ComboBox1.SelectedIndex), clsTextAndId).Id
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return -1
End Function

'========================================================================================
Public Sub ComboBoxChangeSelection(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal NewPosition As Integer, ByVal OptionMask As Short)
   ' NewPosition -1 steps back one item, and any other negative value jumps to the first allowed
   ' item. 1 steps forward one item, and any larger value jumps to the last. 0 does nothing.
   Dim lList As Integer
   Try
      With ComboBox1
         If NewPosition < 0 Then
            ' Bit 1 reserves index 0 for the "Not Entered" entry, so backward moves stop at index
            ' 1.
            If (OptionMask And 1) Then
               lList = 1 'first pos is "Not Entered"
            Else
               lList = 0
            End If
            ' This also exits when nothing is selected (-1), so a backward move never creates a
            ' selection.
            If .SelectedIndex <= lList Then Exit Sub '(don't go negative)
            If NewPosition = -1 Then
               .SelectedIndex = .SelectedIndex - 1
            Else
               .SelectedIndex = lList
            End If
         ElseIf NewPosition > 0 Then
            lList = .Items.Count - 1
            ' With nothing selected (-1), a forward move selects index 0. An empty list gives
            ' lList -1 and exits here.
            If .SelectedIndex >= lList Then Exit Sub '(don't go positive)
            If NewPosition = 1 Then
               .SelectedIndex = .SelectedIndex + 1
            Else
               .SelectedIndex = lList
            End If
         End If
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub

'========================================================================================
Public Function ComboBoxNothingIsSelected(ByVal ComboBox1 As System.Windows.Forms.ComboBox) As Boolean
   'don't call this from a click event on the selected object thread -only from a
   ' validate event
   '   either of those being true leads me to believe that something is selected
   Try
      With ComboBox1
         ' Both no selected index and text that is blank after Trim count as nothing selected.
         If (.SelectedIndex = -1) Then Return True
         If (.Text.Trim.Length <= 0) Then Return True
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return False
End Function

'========================================================================================
Public Sub ListBoxClear(ByVal ListBox1 As System.Windows.Forms.ListBox)
   ListBox1.Items.Clear()
End Sub
'========================================================================================
Public Sub ListBoxSelectionClear(ByVal ListBox1 As System.Windows.Forms.ListBox)
   Try
      ListBox1.SelectedIndex = -1
   Catch
   End Try
End Sub
'========================================================================================
Public Sub ListBoxAddItem(ByVal ListBox1 As ListBox, ByVal Text As String, ByVal Id As Integer, Optional ByVal SelectMeFlag As Boolean = False)
   'You'll have to put whatever you want in the .Text into the LISTBOX.DISPLAYMEMBER property
   'a "ValueMember" is also available if that's useful
   'Then put all normal properties into the class file
   'Run this to populate a listbox
   Try
      ' Add returns the index where the item landed. That differs from the last index when Sorted
      ' is on, so the returned value is used for the selection.
      Dim lIndex As Integer = ListBox1.Items.Add(New clsTextAndId(Text, Id))
      If SelectMeFlag Then ListBox1.SelectedIndex = lIndex
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ListBoxAddItemInteger(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal IVal As Integer)
   ListBox1.Items.Add(New clsTextAndId(IVal.ToString(), IVal))
End Sub
'========================================================================================
Public Function ListBoxGetItemText(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ListIndex As Integer) As String
   Try
      If (ListIndex >= 0) And (ListIndex <= ListBox1.Items.Count - 1) Then
         Return DirectCast(ListBox1.Items.Item(ListIndex), clsTextAndId).Text
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return String.Empty
End Function
'========================================================================================
Public Function ListBoxGetItemId(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ListIndex As Integer) As Integer
   Try
      If (ListIndex >= 0) And (ListIndex <= ListBox1.Items.Count - 1) Then
         Return DirectCast(ListBox1.Items.Item(ListIndex), clsTextAndId).Id
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return -1
End Function
'========================================================================================
Public Function ListBoxGetSelectedItemText(ByVal ListBox1 As System.Windows.Forms.ListBox) As String
   Try
      If (ListBox1.SelectedIndex >= 0) Then
         Return DirectCast(ListBox1.Items.Item(ListBox1.SelectedIndex), clsTextAndId).Text
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return String.Empty
End Function
'========================================================================================
Public Function ListBoxGetSelectedItemId(ByVal ListBox1 As System.Windows.Forms.ListBox) As Integer
   Try
      If (ListBox1.SelectedIndex >= 0) Then
         Return DirectCast(ListBox1.Items.Item(ListBox1.SelectedIndex), clsTextAndId).Id
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return -1
End Function
'========================================================================================
Public Sub ComboBoxSetListIndexByItem(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemToFind As String)
   Dim TempX As Boolean
   ComboBoxSetListIndexByItem(ComboBox1, ItemToFind, TempX, 0)
End Sub

''' <summary>
''' OptionMask bits: &amp;H1 keeps the current selection when nothing matches. &amp;H2 (with &amp;H1
''' clear) clears the selection instead of choosing index 0. &amp;H4 compares with StrComp in text
''' mode. &amp;H8 compares only the part of each item before its first "(".
''' </summary>
Public Sub ComboBoxSetListIndexByItem(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemToFind As String, ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
   FoundFlag = False
   Try
      Dim CaseSensitiveFlag As Boolean
      Dim ItemValue As String
      ' Keeps a Nothing argument from reaching ItemToFind.Equals.
      If String.IsNullOrEmpty(ItemToFind) Then ItemToFind = ""
      CaseSensitiveFlag = CBool(OptionMask And 4S)
      With ComboBox1
         If .Items.Count > 0 Then
            Dim N As Integer = -1
            Dim M As Integer = .Items.Count - 1
            ' N is incremented before the test, so on a match it holds the first matching index.
            ' Duplicate texts later in the list are never reached.
            Do Until FoundFlag OrElse (N >= M)
               N += 1
               ItemValue = ComboBoxGetItemText(ComboBox1, N)
               If (OptionMask And 8S) Then
                  ' Only the item text is cut. With &H8, "Alpha (beta)" matches a search for
                  ' "Alpha" but not one for "Alpha (beta)".
                  ItemValue = RemoveLeftParenAndBeyond(ItemValue)
               End If
               If CaseSensitiveFlag Then
                  If StrComp(ItemToFind, ItemValue, CompareMethod.Text) = 0 Then
                     FoundFlag = True
                  End If
               ElseIf ItemToFind.Equals(ItemValue) Then
                  FoundFlag = True
               End If
            Loop
            If FoundFlag = False Then
               If (OptionMask And &H1S) = 0 Then
                  If (OptionMask And &H2S) Then
                     .SelectedIndex = -1
                  Else
                     ' The short overload passes mask 0, so text that doesn't match selects the
                     ' first item.
                     .SelectedIndex = 0
                  End If
               End If
            Else
               .SelectedIndex = N
            End If
         End If
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub

'========================================================================================
Public Sub ListBoxSetListIndexByItem(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ItemToFind As String)
   Dim TempX As Boolean
   ListBoxSetListIndexByItem(ListBox1, ItemToFind, TempX, 0)
End Sub

''' <summary>
''' Same search order and OptionMask rules as ComboBoxSetListIndexByItem.
''' </summary>
Public Sub ListBoxSetListIndexByItem(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ItemToFind As String, ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
   FoundFlag = False
   Try
      Dim CaseSensitiveFlag As Boolean
      Dim ItemValue As String
      ' Keeps a Nothing argument from reaching ItemToFind.Equals.
      If String.IsNullOrEmpty(ItemToFind) Then ItemToFind = ""
      CaseSensitiveFlag = CBool(OptionMask And 4S)
      With ListBox1
         If .Items.Count > 0 Then
            Dim N As Integer = -1
            Dim M As Integer = .Items.Count - 1
            Do Until FoundFlag OrElse (N >= M)
               N += 1
               ItemValue = ListBoxGetItemText(ListBox1, N)
               If (OptionMask And 8S) Then
                  ItemValue = RemoveLeftParenAndBeyond(ItemValue)
               End If
               If CaseSensitiveFlag Then
                  If StrComp(ItemToFind, ItemValue, CompareMethod.Text) = 0 Then
                     FoundFlag = True
                  End If
               ElseIf ItemToFind.Equals(ItemValue) Then
                  FoundFlag = True
               End If
            Loop
            If FoundFlag = False Then
               If (OptionMask And &H1S) = 0 Then
                  If (OptionMask And &H2S) Then
                     .SelectedIndex = -1
                  Else
                     .SelectedIndex = 0
                  End If
               End If
            Else
               .SelectedIndex = N
            End If
         End If
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxSetListIndexByItemData(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemDataToFind As Integer, Optional ByVal OptionMask As Short = 0)
   Dim TempX As Boolean
   ComboBoxSetListIndexByItemData(ComboBox1, ItemDataToFind, TempX, OptionMask)
End Sub
''' <summary>
''' Same not-found rules as the text search: &amp;H1 keeps the selection, &amp;H2 clears it,
''' otherwise index 0 is chosen. The first item carrying the id wins.
''' </summary>
Public Sub ComboBoxSetListIndexByItemData(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemDataToFind As Integer, ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
   'it's really important to implement a list index with ~0 as a ItemData ID when it's possible to have blanks as an
   'option for the combo box user.
   FoundFlag = False
   Try
      With ComboBox1
         ' A nonzero count converts to True.
         If .Items.Count Then
            Dim N As Integer = -1
            Dim M As Integer = .Items.Count - 1
            Do Until FoundFlag OrElse (N >= M)
               N += 1
               If ItemDataToFind = ComboBoxGetItemId(ComboBox1, N) Then
                  FoundFlag = True
               End If
            Loop
            If FoundFlag = False Then
               If (OptionMask And &H1S) = 0 Then
                  If (OptionMask And &H2S) Then
                     .SelectedIndex = -1
                  Else
                     .SelectedIndex = 0
                  End If
               End If
            Else
               .SelectedIndex = N
            End If
         End If
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ListBoxSetListIndexByItemData(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ItemDataToFind As Integer, Optional ByVal OptionMask As Short = 0)
   Dim TempX As Boolean
   ListBoxSetListIndexByItemData(ListBox1, ItemDataToFind, TempX, OptionMask)
End Sub
Public Sub ListBoxSetListIndexByItemData(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ItemDataToFind As Integer, ByRef FoundFlag As Boolean, ByVal OptionMask As Short)
   'it's really important to implement a list index with ~0 as a ItemData ID when it's possible to have blanks as an
   'option for the combo box user.
   FoundFlag = False
   Try
      With ListBox1
         If .Items.Count Then
            Dim N As Integer = -1
            Dim M As Integer = .Items.Count - 1
            Do Until FoundFlag OrElse (N >= M)
               N += 1
               If ItemDataToFind = ListBoxGetItemId(ListBox1, N) Then
                  FoundFlag = True
               End If
            Loop
            If FoundFlag = False Then
               If (OptionMask And &H1S) = 0 Then
                  If (OptionMask And &H2S) Then
                     .SelectedIndex = -1
                  Else
                     .SelectedIndex = 0
                  End If
               End If
            Else
               .SelectedIndex = N
            End If
         End If
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxFindListIndexByItemData(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemDataToFind As Integer, ByRef ListIndex As Integer)
   'it's really important to implement a list index with ~0 as a ItemData ID when it's possible to have blanks as an
   'option for the combo box user.
   ListIndex = -1
   Try
      Dim N As Integer
      For N = 0 To ComboBox1.Items.Count - 1
         ' Returns the first matching index and leaves -1 when no item has the id.
         If ItemDataToFind = ComboBoxGetItemId(ComboBox1, N) Then
            ListIndex = N
            Exit Sub
         End If
      Next N
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ListBoxFindListIndexByItemData(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ItemDataToFind As Integer, ByRef ListIndex As Integer)
   'it's really important to implement a list index with ~0 as a ItemData ID when it's possible to have blanks as an
   'option for the combo box user.
   ListIndex = -1
   Try
      Dim N As Integer
      For N = 0 To ListBox1.Items.Count - 1
         If ItemDataToFind = ListBoxGetItemId(ListBox1, N) Then
            ListIndex = N
            Exit Sub
         End If
      Next N
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxSetMaxLength(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal lMaxLength As Integer)
   ComboBox1.MaxLength = lMaxLength
End Sub
'========================================================================================
Public Function ComboBoxItemDataOrNegOne(ByVal ComboBox1 As System.Windows.Forms.ComboBox) As Integer
   Try
      If ComboBox1.SelectedIndex >= 0 Then
         ' -1 when nothing is selected, the same sentinel ComboBoxGetSelectedItemId uses.
         Return ComboBoxGetSelectedItemId(ComboBox1)
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return -1
End Function
'========================================================================================
Public Function ListBoxItemDataOrNegOne(ByVal ListBox1 As System.Windows.Forms.ListBox) As Integer
   Try
      If ListBox1.SelectedIndex >= 0 Then
         Return ListBoxGetSelectedItemId(ListBox1)
      End If
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return -1
End Function
'========================================================================================
Public Sub ListBoxChangeItem(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ListIndex As Integer, ByVal Text As String, ByVal Id As Integer)
   Try
      Dim TempStruct As clsTextAndId
      TempStruct = DirectCast(ListBox1.Items.Item(ListIndex), clsTextAndId)
      TempStruct.Text = Text
      TempStruct.Id = Id
      ' Writing the item back makes the control redraw it with the new text. Changing the object's
      ' properties alone leaves the shown text as it was.
      ListBox1.Items.Item(ListIndex) = TempStruct
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxChangeItem(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ListIndex As Integer, ByVal Text As String, ByVal Id As Integer)
   Try
      Dim TempStruct As clsTextAndId
      TempStruct = DirectCast(ComboBox1.Items.Item(ListIndex), clsTextAndId)
      TempStruct.Text = Text
      TempStruct.Id = Id
      ComboBox1.Items.Item(ListIndex) = TempStruct
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxChangeText(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ListIndex As Integer, ByVal Text As String)
   Try
      Dim TempStruct As clsTextAndId
      TempStruct = DirectCast(ComboBox1.Items.Item(ListIndex), clsTextAndId)
      TempStruct.Text = Text
      ComboBox1.Items.Item(ListIndex) = TempStruct
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxSelectionClear(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   Try
      ComboBox1.SelectedIndex = -1
   Catch
   End Try
End Sub
'========================================================================================
Public Function ListBoxSelectedCount(ByVal ListBox1 As System.Windows.Forms.ListBox) As Integer
   Return ListBox1.SelectedItems.Count
End Function
'========================================================================================
Public Sub ListBoxRemoveAllSelectedItems(ByVal ListBox1 As System.Windows.Forms.ListBox)
   Try
      Dim N As Integer
      With ListBox1
         ' Walks from the end so each removal doesn't shift indices not yet visited.
         For N = .Items.Count - 1 To 0 Step -1
            If .GetSelected(N) Then
               .Items.RemoveAt(N)
            End If
         Next N
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ListBoxRemoveByListIndex(ByVal ListBox1 As System.Windows.Forms.ListBox, ByVal ListIndex As Integer)
   Try
      ListBox1.Items.RemoveAt(ListIndex)
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ListBoxPopulateBegin(ByVal ListBox1 As System.Windows.Forms.ListBox)
   ' Clear runs before BeginUpdate. Each call must be paired with ListBoxPopulateEnd, or the box
   ' stays unpainted.
   ListBoxClear(ListBox1)
   ListBox1.BeginUpdate()
End Sub
'========================================================================================
Public Sub ListBoxPopulateEnd(ByVal ListBox1 As System.Windows.Forms.ListBox)
   ListBox1.EndUpdate()
End Sub
'========================================================================================
Public Sub CheckedListBoxAddItem(ByVal CheckedListBox1 As CheckedListBox, ByVal Text As String, ByVal Id As Integer, Optional ByVal SelectMeFlag As Boolean = False, Optional ByVal CheckMeFlag As Boolean = False)
   'Run this to populate a Checked listbox
   'Put the item in a class file
   Try
      Dim lIndex As Integer = CheckedListBox1.Items.Add(New clsTextAndId(Text, Id))
      If SelectMeFlag Then CheckedListBox1.SelectedIndex = lIndex
      ' New items start unchecked unless CheckMeFlag is set.
      If CheckMeFlag Then CheckedListBox1.SetItemChecked(lIndex, CheckMeFlag)
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub CheckedListBoxSetAll(ByVal CheckedListBox1 As System.Windows.Forms.CheckedListBox)
   Dim N As Integer
   With CheckedListBox1
      For N = 0 To .Items.Count - 1
         .SetItemChecked(N, True)
      Next N
   End With
End Sub
'========================================================================================
Public Sub CheckedListBoxClearAll(ByVal CheckedListBox1 As System.Windows.Forms.CheckedListBox)
   Dim N As Integer
   With CheckedListBox1
      For N = 0 To .Items.Count - 1
         .SetItemChecked(N, False)
      Next N
   End With
End Sub
'========================================================================================
Public Sub CheckedListBoxInvertAll(ByVal CheckedListBox1 As System.Windows.Forms.CheckedListBox)
   Dim N As Integer
   With CheckedListBox1
      For N = 0 To .Items.Count - 1
         ' Each item is flipped on its own, so checked and unchecked items swap.
         .SetItemChecked(N, Not .GetItemChecked(N))
      Next N
   End With
End Sub

'========================================================================================
Public Sub ComboBoxBackgroundUpdate(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   ' Call this after changing Enabled so the background matches the state.
   If ComboBox1.Enabled Then
      ComboBox1.BackColor = System.Drawing.SystemColors.Window
   Else
      ComboBox1.BackColor = System.Drawing.SystemColors.Control
   End If
End Sub
'========================================================================================
Public Function ListBoxNothingIsSelected(ByVal ListBox1 As System.Windows.Forms.ListBox) As Boolean
   'don't call this from a click event on the selected object thread -only from a
   ' validate event
   '   either of those being true leads me to believe that something is selected
   Try
      With ListBox1
         ' An empty list counts as nothing selected.
         If .Items.Count <= 0 Then Return True
         If (.SelectedIndex = -1) Then Return True
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
   Return False
End Function
'========================================================================================
Public Sub ComboBoxDropdownInit(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   Try
      ComboBox1.DrawMode = DrawMode.OwnerDrawFixed
      ' Each call attaches another handler, so call this once per box. With OwnerDrawFixed, every
      ' item has the same height and this routine paints all of them.
      AddHandler ComboBox1.DrawItem, New System.Windows.Forms.DrawItemEventHandler(AddressOf ComboBoxDrawItem)
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Private Sub ComboBoxDrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
   Try
      ' Index is -1 when the edit area is drawn with no item, and nothing is painted then.
      If e.Index < 0 Then Exit Sub
      Dim ItemBounds As Rectangle
      Dim SelectionBrush As Brush
      Dim SelectionTextBrush As Brush
      Dim ComboBox As ComboBox
      ItemBounds = e.Bounds
      If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
         SelectionBrush = SystemBrushes.Highlight
         SelectionTextBrush = SystemBrushes.HighlightText
      Else
         SelectionBrush = SystemBrushes.Window
         SelectionTextBrush = SystemBrushes.WindowText
      End If
      ComboBox = DirectCast(sender, ComboBox)
      With e.Graphics
         .FillRectangle(SelectionBrush, ItemBounds)
         ' Paints the clsTextAndId text taken by index, so what is shown does not depend on
         ' DisplayMember.
         .DrawString(ComboBoxGetItemText(ComboBox, e.Index), ComboBox.Font, SelectionTextBrush, ItemBounds.X, ItemBounds.Y)
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub

'========================================================================================
Public Sub ComboBoxPopulateBegin(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   ' Clear runs before BeginUpdate. Each call must be paired with ComboBoxPopulateEnd, or the box
   ' stays unpainted.
   ComboBoxClear(ComboBox1)
   ComboBox1.BeginUpdate()
End Sub

'========================================================================================
Public Sub ComboBoxPopulateEnd(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   ComboBox1.EndUpdate()
End Sub
'========================================================================================
Public Sub ComboBoxSetListIndexByClosestItemData(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal RVal As Single)
   Dim CompareVal As Single
   Dim TempStruct As clsTextAndId
   Dim FoundFlag As Boolean
   Dim ClosestListIndex As Integer
   ' Single is needed because the starting distance 2^31 (2,147,483,648) is one past
   ' Int32.MaxValue, and because RVal can be fractional. Distances are exact only while values
   ' stay within 16,777,216 in magnitude.
   Dim BestDistance As Single 'don't change this to Int32
   Try
      'see if perfect match of ItemData Id first
      ComboBoxSetListIndexByItemData(ComboBox1, CInt(RVal), FoundFlag, 1S)
      If FoundFlag Then Exit Sub
      'if no perfect match, then find the closest ItemData Id match
      BestDistance = CSng(2 ^ 31)
      ClosestListIndex = -1
      Dim N As Integer
      With ComboBox1
         For N = 0 To .Items.Count - 1
            TempStruct = DirectCast(.Items.Item(N), clsTextAndId)
            CompareVal = Math.Abs(RVal - TempStruct.Id)
            ' Strict less-than keeps the earliest item on a tie. For RVal 5.5 with ids 5 and 6,
            ' the item with id 5 wins. An item more than 2^31 away is never picked.
            If CompareVal < BestDistance Then
               BestDistance = CompareVal
               ClosestListIndex = N
            End If
         Next N
         ' Selecting by id picks the first item with that id. That is the closest item itself,
         ' because ties already keep the earliest index. On an empty list the index is -1, its id
         ' is -1, and nothing is selected.
         ComboBoxSetListIndexByItemData(ComboBox1, ComboBoxGetItemId(ComboBox1, ClosestListIndex), FoundFlag, 1S)
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Function RemoveLeftParenAndBeyond(ByVal PassedStr As String) As String
   'drop the "()" on a string
   If String.IsNullOrEmpty(PassedStr) Then Return String.Empty
   Dim ParenPoint As Integer
   ' InStr is 1-based, so ParenPoint is one past the characters kept. "Alpha (beta)" gives 7,
   ' Substring(0, 6) is "Alpha ", and TrimEnd leaves "Alpha".
   ParenPoint = InStr(PassedStr, "(")
   If ParenPoint <= 0 Then
      Return PassedStr.TrimEnd() 'unique case where a space comes before the left paren
   ElseIf ParenPoint = 1 Then
      ' Text that starts with "(" has nothing before it, so "(none)" gives an empty string.
      Return String.Empty
   Else
      Return PassedStr.Substring(0, ParenPoint - 1).TrimEnd() 'strip off the end of the string
   End If
End Function
'========================================================================================
Public Sub ComboBoxNavigate(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal Offset As Integer)
   Try
      With ComboBox1
         ' The offset is added to the current index and the result is passed through
         ' RangeLimitInt32 with bounds 0 and Count - 1.
         .SelectedIndex = RangeLimitInt32(.SelectedIndex + Offset, 0, .Items.Count - 1)
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxRemoveByItemData(ByVal ComboBox1 As System.Windows.Forms.ComboBox, ByVal ItemDataToFind As Integer)
   Try
      Dim N As Integer
      ' Runs backwards for the same reason. Every item with the id is removed, not only the first.
      For N = ComboBox1.Items.Count - 1 To 0 Step -1
         If ItemDataToFind = ComboBoxGetItemId(ComboBox1, N) Then
             ComboBox1.Items.RemoveAt(N)
         End If
      Next N
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   End Try
End Sub
'========================================================================================
Public Sub ComboBoxAutosize(ByVal ComboBox1 As System.Windows.Forms.ComboBox)
   'purpose is to make the width of the drop-down box as wide as necessary to
   ' display all the contents
   Dim lWidth As Integer, lMaxWidth As Integer
   Dim g As Graphics
   Try
      lMaxWidth = 0
      With ComboBox1
         g = .CreateGraphics()
         Dim N As Integer
         For N = 0 To .Items.Count - 1
            ' CInt rounds the measured float width, so 120.6 becomes 121.
            lWidth = CInt(g.MeasureString(.Items.Item(N).ToString, .Font).Width) 'this uses the pixel size of the font
            If lWidth > lMaxWidth Then lMaxWidth = lWidth
         Next N
         ' With the widest item at 121 pixels, Width becomes 153. An empty list gives 32.
         .Width = lMaxWidth + 32
      End With
   Catch Excep As Exception
      ExceptionRout.ExceptionMessage(Excep, "")
   Finally
      If g IsNot Nothing Then g.Dispose()
   End Try
End Sub
End Module
