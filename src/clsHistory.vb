Class clsHistory
    Private LocalMaxHistory As Integer = 0
    Private LocalNHistory As Integer = 0
    Private History() As String
    Private Description() As String
    Private LocalData() As String
    Private LocalRegistryKey As String = String.Empty
    Private LocalDataType As HistoryDataType
    Private RegistryDescription As String = String.Empty
    Private RegistryData As String = String.Empty
    '-----------------------------------------------------
    Public Sub New()
        LocalRegistryKey = String.Empty
        LocalMaxHistory = 6
        LocalNHistory = 0
        LocalDataType = HistoryDataType.FilenameOnly
        Call ChangeSizeOfList()
    End Sub
    '-----------------------------------------------------
    Private Sub ChangeSizeOfList()
        Dim i As Integer
        '-----------------------------------------------------
        'When the new LocalMaxHistory length is larger than the old,
        'we copy the old array to the new array and add empty items.
        'When the new LocalMaxHistory length is shorter, ReDim Preserve
        'copies only so many items as will fit in the shortened array.
        'If the array had fewer items than will fit in the new array length,
        'the extra items are initialized to empty entries.

        Try
            ' The arrays are 1-based and slot 0 is never used, so each array holds
            ' LocalMaxHistory+1 elements.
            ReDim Preserve History(LocalMaxHistory)
            ReDim Preserve Description(LocalMaxHistory)
            ReDim Preserve LocalData(LocalMaxHistory)

            ' Slots past the current count are cleared. On a shrink, LocalNHistory is then capped.
            ' Example: with 5 entries, shrinking from 6 to 3 keeps entries 1-3 and sets the count
            ' to 3.
            For i = LocalNHistory + 1 To LocalMaxHistory
                History(i) = String.Empty
                Description(i) = String.Empty
                LocalData(i) = String.Empty
            Next i
            'Ensure that our number-of-elements is not out of bounds
            If LocalNHistory > LocalMaxHistory Then
                LocalNHistory = LocalMaxHistory
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Property MaxHistory() As Integer
        Get
            Return LocalMaxHistory
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are ignored, so the list always has at least one slot.
            If Value >= 1 Then
                LocalMaxHistory = Value
                Call Me.ChangeSizeOfList()
            End If
        End Set
    End Property
    '-----------------------------------------------------
    ReadOnly Property NHistory() As Integer
        Get
            Return LocalNHistory
        End Get
    End Property
    '-----------------------------------------------------
    Property DataType() As HistoryDataType
        Get
            Return LocalDataType
        End Get
        Set(ByVal Value As HistoryDataType)
            ' Values outside these four members are ignored and the previous type is kept.
            Select Case Value
                Case HistoryDataType.FilenameOnly, _
                    HistoryDataType.HasDescription, _
                    HistoryDataType.HasData, _
                    HistoryDataType.HasBothDescriptionAndData
                    LocalDataType = Value
            End Select
        End Set
    End Property
    '-----------------------------------------------------
    Property RegistryKey() As String
        Get
            Return LocalRegistryKey
        End Get
        Set(ByVal Value As String)
            LocalRegistryKey = Value
            ' The description and data value names derive from the key. Example: key "Hist" gives
            ' item values Hist1..HistN, descriptions HistD1.., and data HistS1... They stay empty
            ' until this property is set.
            RegistryDescription = LocalRegistryKey & "D"
            RegistryData = LocalRegistryKey & "S"
        End Set
    End Property
    '-----------------------------------------------------
    Default Property ItemText(ByVal Index As Integer) As String
        Get
            Select Case Index
                ' Indexes outside 1..LocalMaxHistory return a readable marker text instead of
                ' throwing. Indexes between the count and the maximum return an empty string.
                Case Is < 1, Is > LocalMaxHistory
                    Return "=== index value out of range: " & Index & " ==="
                Case Is > LocalNHistory
                    Return String.Empty
            End Select
            Return History(Index)
        End Get
        Set(ByVal Value As String)
            Select Case Index
                ' The setter only replaces existing entries. It can never grow the list, and
                ' out-of-range indexes are ignored.
                Case 1 To LocalMaxHistory
                    If Index <= LocalNHistory Then
                        History(Index) = Value
                    End If
            End Select
        End Set
    End Property
    '-----------------------------------------------------
    Property ItemDescription(ByVal Index As Integer) As String
        Get
            Select Case Index
                Case Is < 1, Is > LocalMaxHistory
                    Return "=== index value out of range: " & Index & " ==="
                Case Is > LocalNHistory
                    Return String.Empty
            End Select
            Return Description(Index)
        End Get
        Set(ByVal Value As String)
            Select Case Index
                Case 1 To LocalMaxHistory
                    If Index <= LocalNHistory Then
                        Description(Index) = Value
                    End If
            End Select
        End Set
    End Property
    '-----------------------------------------------------
    Property ItemData(ByVal Index As Integer) As String
        Get
            Select Case Index
                Case Is < 1, Is > LocalMaxHistory
                    Return "=== index value out of range: " & Index & " ==="
                Case Is > LocalNHistory
                    Return String.Empty
            End Select
            Return LocalData(Index)
        End Get
        Set(ByVal Value As String)
            Select Case Index
                Case 1 To LocalMaxHistory
                    If Index <= LocalNHistory Then
                        LocalData(Index) = Value
                    End If
            End Select
        End Set
    End Property
    '-----------------------------------------------------
    Sub Add(ByVal ItemStr As String, ByVal DescriptionStr As String, Optional ByVal DataStr As String = "")
        '----------------------------------------------------------------------------------------
        Dim i As Integer, j As Integer
        '------------------------------------------------------------------------------------
        '  Add a new entry
        '    1. If the item already exists, the old entry is deleted, so the
        '       newest entry is always at the top of the list
        '    2. If at MaxHistory entries (in the list) when a new entry is made,
        '       the entries are moved down one; the oldest is lost.
        '------------------------------------------------------------------------------------
        Try
            j = -1
            For i = 1 To LocalNHistory
                ' The match is case-insensitive, so "A.csd" and "a.csd" count as the same entry. j
                ' keeps the last match found.
                If StrComp(History(i), ItemStr, CompareMethod.Text) = 0 Then
                    j = i
                End If
            Next
            ' The entry is already on top, so only its description and data are replaced and the
            ' order stays the same.
            If j = 1 Then
                'The new item is the same as the most recent
                Description(1) = DescriptionStr
                LocalData(1) = DataStr
                Exit Sub
            End If
            'Move the other entries down, to prepare for inserting item
            If j = -1 Then
                ' Shifting from LocalMaxHistory downwards means the entry in the last slot is
                ' overwritten. With a full list this drops the oldest entry, and the count stays
                ' at LocalMaxHistory.
                For i = LocalMaxHistory To 2 Step -1
                    History(i) = History(i - 1)
                    Description(i) = Description(i - 1)
                    LocalData(i) = LocalData(i - 1)
                Next
                History(1) = ItemStr
                Description(1) = DescriptionStr
                LocalData(1) = DataStr
                If LocalNHistory < LocalMaxHistory Then
                    LocalNHistory += 1
                End If
            Else
                'The new item was already found in history.
                For i = j To 2 Step -1
                    History(i) = History(i - 1)
                    Description(i) = Description(i - 1)
                    LocalData(i) = LocalData(i - 1)
                Next
                History(1) = ItemStr
                Description(1) = DescriptionStr
                LocalData(1) = DataStr
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub RegistryRead(ByVal ItemOneDefault As String)
        '--------------------------------------------
        'Retrieve the values from the registry and add them to the container
        'Example: 
        '       History.RegistryRead(Application.StartupPath & "\samples\test1.csd")
        '--------------------------------------------
        Dim NewFlag As Boolean
        Dim ReadDataStr As String
        Dim ReadDescription As String
        Dim ReadItem As String
        Dim i As Integer, j As Integer
        '----------------------------------------------------
        Try
            ' With no key set, the list is left untouched and is not cleared.
            If String.IsNullOrEmpty(LocalRegistryKey) Then
                Exit Sub
            End If
            'First, empty the list
            LocalNHistory = 0

            For i = 1 To LocalMaxHistory
                'Get the next most distant file from list
                If i = 1 Then
                    ' Only slot 1 falls back to ItemOneDefault when its registry value is missing.
                    ' Every later slot defaults to empty.
                    ReadItem = RegistryReadString(LocalRegistryKey & CStr(i), ItemOneDefault)
                Else
                    'Item 1 is typically getting its information from sptInit, being passed as the ItemOneDefault
                    ReadItem = RegistryReadString(LocalRegistryKey & CStr(i), String.Empty)
                End If

                ' Empty values are skipped, so gaps in the registry are compacted and the read
                ' list can be shorter than LocalMaxHistory.
                If ReadItem.Length > 0 Then
                    'Item exists
                    ReadDescription = RegistryReadString(RegistryDescription & CStr(i), String.Empty)
                    ReadDataStr = RegistryReadString(RegistryData & CStr(i), String.Empty)
                    NewFlag = True
                    j = 0
                    While NewFlag And j < LocalNHistory
                        j += 1
                        ' This comparison is case-sensitive, unlike the one in Add. For
                        ' FilenameOnly a matching name alone marks a duplicate. The other types
                        ' also require a matching description and/or data.
                        If History(j).Equals(ReadItem) Then
                            Select Case LocalDataType
                                Case HistoryDataType.HasDescription
                                    If Description(j).Equals(ReadDescription) Then
                                        NewFlag = False
                                    End If

                                Case HistoryDataType.HasData
                                    'search for text match in FullPathname
                                    If LocalData(j) = ReadDataStr Then
                                        NewFlag = False
                                    End If

                                Case HistoryDataType.HasBothDescriptionAndData
                                    If Description(j).Equals(ReadDescription) Then
                                        'search for text match in FullPathname
                                        If LocalData(j) = ReadDataStr Then
                                            NewFlag = False
                                        End If
                                    End If

                                Case HistoryDataType.FilenameOnly
                                    NewFlag = False
                            End Select
                        End If
                    End While
                    If NewFlag Then
                        LocalNHistory += 1
                        History(LocalNHistory) = ReadItem
                        Description(LocalNHistory) = String.Empty
                        LocalData(LocalNHistory) = String.Empty
                        ' Only the parts the data type uses are kept. The others stay empty.
                        Select Case LocalDataType
                            Case HistoryDataType.HasDescription
                                Description(LocalNHistory) = ReadDescription
                            Case HistoryDataType.HasData
                                LocalData(LocalNHistory) = ReadDataStr
                            Case HistoryDataType.HasBothDescriptionAndData
                                Description(LocalNHistory) = ReadDescription
                                LocalData(LocalNHistory) = ReadDataStr
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub RegistryWrite()
        ' Save the entries in the registry
        Dim i As Integer
        Dim FlagHandleDescription As Boolean
        Dim FlagHandleData As Boolean
        Try
            If String.IsNullOrEmpty(LocalRegistryKey) Then
                Exit Sub
            End If
            FlagHandleDescription = False
            FlagHandleData = False
            ' Description and data values are written only for the data types that use them.
            Select Case LocalDataType
                Case HistoryDataType.HasDescription
                    FlagHandleDescription = True
                Case HistoryDataType.HasData
                    FlagHandleData = True
                Case HistoryDataType.HasBothDescriptionAndData
                    FlagHandleDescription = True
                    FlagHandleData = True
            End Select

            For i = 1 To LocalNHistory
                RegistryWriteString(LocalRegistryKey & CStr(i), History(i))
                If FlagHandleDescription Then
                    RegistryWriteString(RegistryDescription & CStr(i), Description(i))
                End If
                If FlagHandleData Then
                    RegistryWriteString(RegistryData & CStr(i), LocalData(i))
                End If
            Next

            'Write <empty data> for the unused entries in the registry history
            For i = LocalNHistory + 1 To LocalMaxHistory
                RegistryWriteString(LocalRegistryKey & CStr(i), String.Empty)
                If FlagHandleDescription Then
                    RegistryWriteString(RegistryDescription & CStr(i), String.Empty)
                End If
                If FlagHandleData Then
                    RegistryWriteString(RegistryData & CStr(i), String.Empty)
                End If
            Next
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub ComboBoxRefresh(ByVal ComboBox1 As ComboBox, ByVal OptionMask As Short)
        '------------------------------------------------------------------------
        'Only a single combobox should use this routine, as it 
        'removes all non-listed items from the container
        'OptionMask (flags)= 0 (=1 if calling from combobox DropdownChanged event)
        '                  = 1 Check combobox item pathnames for validity
        '                  = 2 Refresh to the originally-selected item if available
        '                  = 4 Item, when setting dropdown.selectedtext is a file
        '                  = 8 Item, when setting dropdown.selectedtext is a folder
        '------------------------------------------------------------------------
        Dim ExtraText As Integer
        Dim ExitFlag As Boolean
        Dim TextStr As String
        Dim i As Integer
        Dim TestCheck As Boolean
        Dim TestFile As Boolean
        Dim TestFolder As Boolean
        Dim SelectedText As String

        Try
            TestCheck = CBool(OptionMask And 1)
            TestFile = CBool(OptionMask And 4)
            TestFolder = CBool(OptionMask And 8)

            With ComboBox1
                SelectedText = String.Empty
                If OptionMask And 2 Then
                    'Remember the currently selected item text, if any
                    If .SelectedIndex >= 0 Then
                        SelectedText = ComboBoxGetSelectedItemText(ComboBox1)
                    Else
                        SelectedText = String.Empty
                    End If
                End If

                'Populate the combobox with all items that satisfy:
                ' 1. file or folder exists, or if not to be checked
                ' 2. if item text has ';' character, it is truncated there
                '   (Don't delete them from the history container)
                Call ComboBoxPopulateBegin(ComboBox1)

                For i = 1 To LocalNHistory
                    ' For the description data types this is the composed display text, and the
                    ' ';' truncation and existence tests are applied to that text.
                    TextStr = Me.GetFullText(i)
                    If TestCheck Then
                        ExtraText = InStr(TextStr, ";")
                        ' InStr is 1-based, so a ';' in the first position is not truncated.
                        ' Example: "C:\a.csd;x" gives 10, and Substring(0, 9) yields "C:\a.csd".
                        If ExtraText > 1 Then
                            'Truncate the string to the first ';' character
                            TextStr = TextStr.Substring(0, ExtraText - 1)
                        End If
                    End If
                    ExitFlag = False

                    ' When both flag 4 and flag 8 are set, only the file test runs.
                    If TestFile Then
                        ExitFlag = ExistFile(TextStr)
                    ElseIf TestFolder Then
                        ExitFlag = ExistFolder(TextStr)
                    Else
                        ExitFlag = True
                    End If
                    If ExitFlag Then
                        'Only add valid items to drop down list
                        Call ComboBoxAddItem(ComboBox1, TextStr, i)
                    End If
                Next
                Call ComboBoxPopulateEnd(ComboBox1)
                ' The earlier selection is restored only when flag 2 was given and an item was
                ' selected. Otherwise the first item is selected, or nothing if the box is empty.
                If SelectedText.Length > 0 Then
                    'if the item is located in the list, set the dropdown.selectedtext=item
                    Call ComboBoxSetListIndexByItem(ComboBox1, SelectedText, False, 4)
                Else
                    If Me.LocalNHistory > 0 AndAlso ComboBox1.Items.Count > 0 Then
                        .SelectedIndex = 0
                    Else
                        .SelectedIndex = -1
                    End If
                End If
            End With

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub RemoveItemsNotFoundInFolder(ByVal FolderPathname As String)
        Dim Index As Integer
        Dim FolderStr As String

        Try
            FolderStr = FolderPathname.Trim
            ' An empty or whitespace-only folder returns without changing the list.
            If String.IsNullOrEmpty(FolderStr) Then
                Exit Sub
            End If
            Index = LocalNHistory + 1
            Dim PathnameStr As String
            Do While Index > 1
                Index -= 1

                ' Each history entry is treated as a name relative to FolderStr.
                PathnameStr = FolderAndFilename(FolderStr, History(Index))
                If Not ExistFile(PathnameStr) Then
                    Me.DeleteByIndex(Index)
                    ' After a deletion the scan restarts from the new end, so every remaining
                    ' entry is checked again. The loop ends because each restart follows a
                    ' deletion.
                    Index = LocalNHistory + 1
                End If
            Loop

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub DeleteByIndex(ByVal ItemIndex As Integer)
        '-----------------------------------------------------
        ' Delete the entry at position ItemIndex
        '-----------------------------------------------------
        Dim i As Integer
        If ItemIndex < 1 Then
            Exit Sub
        End If
        If ItemIndex > LocalNHistory Then
            Exit Sub
        End If
        Try
            ' Later entries move up one slot. An index above the count does nothing.
            For i = ItemIndex To LocalNHistory - 1
                History(i) = History(i + 1)
                Description(i) = Description(i + 1)
                LocalData(i) = LocalData(i + 1)
            Next
            'Clear last entry
            History(LocalNHistory) = String.Empty
            Description(LocalNHistory) = String.Empty
            LocalData(LocalNHistory) = String.Empty
            LocalNHistory -= 1
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub DeleteByItemText(ByVal ItemText As String, ByVal IgnoreCaseFlag As Boolean)
        '-----------------------------------------------------
        ' Delete duplicates of an item
        ' ItemText is the first parameter, IgnoreCaseFlag is the next parameter
        '   IgnoreCase=True, Item text comparison is case insensitive
        '             =False, Item text comparison is case sensitive
        '-----------------------------------------------------
        Dim CompareMode As CompareMethod
        Dim i As Integer, j As Integer
        Try
            If String.IsNullOrEmpty(ItemText) Then
                Exit Sub
            End If
            If IgnoreCaseFlag = True Then
                CompareMode = CompareMethod.Text
            Else
                CompareMode = CompareMethod.Binary
            End If

            'Scan the list backwards from the end and delete all matches because
            'their removal would change the index numbers
            For i = LocalNHistory To 1 Step -1
                ' Every match is removed, not only the first. An empty ItemText removes nothing.
                If StrComp(History(i), ItemText, CompareMode) = 0 Then
                    'Matching item found
                    For j = i To LocalNHistory - 1
                        History(j) = History(j + 1)
                        Description(j) = Description(j + 1)
                        LocalData(j) = LocalData(j + 1)
                    Next j
                    'Clear last entry
                    History(LocalNHistory) = String.Empty
                    Description(LocalNHistory) = String.Empty
                    LocalData(LocalNHistory) = String.Empty
                    LocalNHistory -= 1
                End If
            Next i
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Function IndexByItemText(ByVal ItemText As String, ByVal IgnoreCaseFlag As Boolean) As Integer
        '----------------------------------------------------------------------------------------
        ' Find first occurrence of matching an item
        ' ItemText is the first parameter, IgnoreCaseFlag is the next parameter
        '   IgnoreCase=True, Item text comparison is case insensitive
        '             =False, Item text comparison is case sensitive
        '----------------------------------------------------------------------------------------
        Dim CompareMode As CompareMethod
        Dim Index As Integer
        Try
            If IgnoreCaseFlag = True Then
                CompareMode = CompareMethod.Text
            Else
                CompareMode = CompareMethod.Binary
            End If
            ' Returns the first match, which is the most recent entry. Returns -1 when there is no
            ' match or an exception occurs.
            For Index = 1 To LocalNHistory
                If StrComp(History(Index), ItemText, CompareMode) = 0 Then
                    'Matching item found
                    Return Index
                End If
            Next Index
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function
    '-----------------------------------------------------
    Function GetFullText(ByVal ItemIndex As Integer) As String
        '-----------------------------------------------------
        ' Purpose: Get the fulltext. 
        ' Note: If Description is provided, text is the description followed by the filename.
        '       If Description is not provided, full pathspec is used.
        '-----------------------------------------------------
        Try
            ' Out-of-range indexes return a marker text rather than an empty string, which differs
            ' from GetFilename.
            If ItemIndex < 1 OrElse ItemIndex > Me.NHistory Then
                Return "ItemIndex OOR: " & CStr(ItemIndex)
            End If

            Select Case LocalDataType
                Case HistoryDataType.HasDescription, HistoryDataType.HasBothDescriptionAndData
                    ' The description comes first, followed by two spaces and the
                    ' FilenameLessExtensionFromPathname result in parentheses.
                    Return Me.Description(ItemIndex) & "  (" & FilenameLessExtensionFromPathname(Me.History(ItemIndex)) & ")"
                Case Else
                    Return History(ItemIndex)
            End Select
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function
    '-----------------------------------------------------
    Public Sub Clear()
        ' Only the count is reset. Array contents remain past the count, where the item getters
        ' return empty and Add overwrites them.
        LocalNHistory = 0
    End Sub
    '-----------------------------------------------------
    Function GetFilename(ByVal ItemIndex As Integer) As String
        '-----------------------------------------------------
        ' Purpose: Get the filename, if it is within bounds
        '-----------------------------------------------------
        If ItemIndex < 1 OrElse ItemIndex > Me.NHistory Then
            ' Out-of-range indexes give an empty string here, unlike ItemText and GetFullText.
            Return String.Empty
        Else
            Return Me.History(ItemIndex)
        End If
    End Function
    '-----------------------------------------------------
    Sub RemoveNonExistentPathnames()
        '------------------------------------------------------------------------
        ' Purpose: Remove history items that are no longer found on the system
        ' Usage: Call History.RemoveNonExistentPathnames
        ' Note: This routine does not change the corresponding controls.
        '       Call ComboBoxRefresh() or the appropriate UpDateMenu() routine
        '       for the desired object(s).
        '------------------------------------------------------------------------
        Dim Index As Integer
        Dim FilenameStr As String

        Try
            Index = LocalNHistory + 1
            Do While Index > 1
                Index -= 1

                ' Entries are tested as stored, so relative names are resolved against the current
                ' directory.
                FilenameStr = History(Index)
                If Not ExistFile(FilenameStr) Then
                    Me.DeleteByIndex(Index)
                    ' After a deletion the scan restarts from the new end, as in
                    ' RemoveItemsNotFoundInFolder.
                    Index = LocalNHistory + 1
                End If
            Loop

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub UpdateMenu(ByRef mnuFileHistory() As ToolStripMenuItem, ByVal mnuDash As ToolStripSeparator, _
                   Optional ByVal OptionMask As Short = 0)
        '----------------------------------------------------------------
        ' Purpose: Updates the menu according to the FileHistory array
        ' mnuFileHistory        The menu object pointer array
        ' mnuDash               The separator bar before the history entries
        ' OptionMask            Flags
        '                       1 = Hide the separator bar
        '                       2 = No numbers added
        '                       4 = Indent the item text
        '----------------------------------------------------------------
        Dim Index As Integer
        Dim StartIndex As Integer
        Dim NewFlag As Boolean
        Dim NumberedHistoryItems As Boolean     'Add description to item text
        Dim NumberString As String
        Dim ItemText As String
        Dim LastIndex As Integer
        Dim AddNumberedHistoryItems As Boolean  'Case2-flag
        Dim AddPath As Boolean      'Case4-flag

        Try
            'Menu items are used from Index=1 up to mnuFileHistory.Length-1
            NewFlag = False     'Initially no history

            'Add each of the history entries to the File menu in order
            LastIndex = mnuFileHistory.Length - 1
            ' Element 0 of mnuFileHistory is not used. The number of items shown is min(NHistory,
            ' Length-1). Example: an array of length 5 with 6 entries shows 4 items. An empty
            ' array shows nothing.
            StartIndex = LocalNHistory
            If StartIndex > LastIndex Then
                StartIndex = LastIndex
            End If
            Select Case LocalDataType
                Case HistoryDataType.HasDescription, HistoryDataType.HasBothDescriptionAndData
                    NumberedHistoryItems = True
                Case Else
                    NumberedHistoryItems = False
            End Select

            'Default will be (numbered) file history items used
            AddNumberedHistoryItems = ((OptionMask And 2) = 0)

            AddPath = CBool(OptionMask And 4)

            For Index = 1 To StartIndex
                With mnuFileHistory(Index)
                    ItemText = Me.History(Index)
                    If NumberedHistoryItems Then
                        ' The menu puts the path first and the description in parentheses, the
                        ' reverse of GetFullText.
                        ItemText = ItemText & "  (" & Description(Index) & ")"
                    End If

                    NumberString = ""
                    If AddNumberedHistoryItems Then
                        'numbered file history items used
                        If Index <= 9 Then
                            'Add ampersand before the first 9 entries to permit
                            '    the user to use the keyboard to activate the menu item
                            NumberString = "&" & CStr(Index) & "   "
                        Else
                            ' Four spaces match the width of "&n   ", because the '&' is not
                            ' displayed. This keeps entries 10 and above aligned with the numbered
                            ' ones.
                            NumberString = Space(4)
                        End If
                    End If
                    If AddPath Then
                        ' Indenting adds six spaces in front of any number text.
                        NumberString = Space(6) & NumberString
                    End If

                    .Text = NumberString & Ampersand(ItemText)
                    .Visible = True
                    NewFlag = True  'Menu items exist, so let's show them
                End With
            Next
            'The remaining items are each made Invisible
            For Index = StartIndex + 1 To LastIndex
                ' Unused menu items are hidden rather than removed, so the array keeps its size.
                mnuFileHistory(Index).Visible = False
            Next

            'Make the Dash itemvisible if History <> "None"
            If OptionMask And 1 Then
                NewFlag = False
            End If
            ' The separator is shown only when at least one history item is visible and flag 1 is
            ' clear.
            mnuDash.Visible = NewFlag

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub ReplaceFromComboBox(ByVal ComboBox1 As ComboBox)
        '----------------------------------------------------------------------------------------
        ' Add combobox items to the history container, while ensuring that
        ' most recent items appear first, and oldest items appear last, and
        ' the preserving item order for non-duplicate items.
        '----------------------------------------------------------------------------------------
        Dim Index As Integer

        Try
            'Clear the history container
            Call Me.Clear()

            'Add combobox items, most recent first, by starting with the last item first
            With ComboBox1
                ' Adding from the last item to the first puts the first combobox item on top.
                ' Because Add merges duplicates regardless of case, the earliest combobox
                ' occurrence wins in both order and text. When the box holds more than
                ' LocalMaxHistory items, those near its end are pushed out.
                For Index = .Items.Count - 1 To 0 Step -1
                    ' Descriptions and data are reset to empty for every entry.
                    Call Me.Add(ComboBoxGetItemText(ComboBox1, Index), String.Empty, String.Empty)
                Next Index
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------
    Sub RemoveDuplicatesByItemData()
        '----------------------------------------------------------------------------------------
        ' Removes duplicate itemdatas
        ' Generally, frmUniqueData is used after the contents of
        ' a grid has been scanned, and item data values have
        ' been appended.  The duplicates must be removed because
        ' investigating types are in a search string to define
        ' a specific set of investigating types
        ' The locations are not equal, but the item data values are 
        ' inserted in a listcontainer one-by-one and no attempt is made
        ' (for simplicity) to prevent creation of duplicate itemdata
        ' values.
        '----------------------------------------------------------------------------------------
        Dim Index1 As Integer, Index2 As Integer

        Try
            Index1 = LocalNHistory + 1
            Do While Index1 > 2
                'Note: We can ignore Index1=1 because we can't get a duplicate 
                '      without having a previous value
                Index1 -= 1
                For Index2 = 1 To Index1 - 1
                    ' The later entry is deleted, so the earliest entry with a given data value,
                    ' which is the most recent one, is kept. Entries that shift down after the
                    ' deletion were already checked against every earlier slot.
                    If ItemData(Index2) = ItemData(Index1) Then
                        Call Me.DeleteByIndex(Index1)
                        Exit For
                    End If
                Next
            Loop
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
    '-----------------------------------------------------

End Class
