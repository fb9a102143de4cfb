Module ListViewRout
    ''' <summary>
    ''' Positioning codes are negative so they can never clash with a real item index, which is
    ''' always 0 or more.
    ''' </summary>
    Public Const LVI_TOP As Integer = -5
    Public Const LVI_BOTTOM As Integer = -10
    Public Const LVI_PREVIOUS As Integer = -15
    Public Const LVI_NEXT As Integer = -20
    '============================
    Private Const MINUS_STR As String = "-  "
    Private Const PLUS_STR As String = "+  "
    Private Const LEN_MP As Int16 = 3

    ''' <summary>
    ''' ItemIndex is either a real item index or one of the LVI_ codes. Bit 1 of OptionMask also
    ''' moves focus to the list. Any error, such as an empty list or an index out of range, is
    ''' swallowed and nothing is selected.
    ''' </summary>
    Public Sub ListViewSelectAndShow(ByVal ListView1 As ListView, ByVal ItemIndex As Integer, ByVal OptionMask As Int16)
        Try
            With ListView1
                Select Case ItemIndex
                    Case LVI_TOP
                        ItemIndex = 0

                    Case LVI_BOTTOM
                        ItemIndex = .Items.Count - 1

                    Case LVI_PREVIOUS
                        ' With no focused item the negative code stays in ItemIndex, so the item
                        ' lookup below throws and the call ends in the empty Catch with nothing
                        ' changed.
                        If .FocusedItem Is Nothing Then Exit Select
                        ItemIndex = .FocusedItem.Index - 1
                        ' Previous on the first item stays on the first item, and Next on the last
                        ' stays on the last.
                        If ItemIndex < 0 Then
                            ItemIndex = 0
                        End If

                    Case LVI_NEXT
                        If .FocusedItem Is Nothing Then Exit Select
                        ItemIndex = .FocusedItem.Index + 1
                        If ItemIndex > .Items.Count - 1 Then
                            ItemIndex = .Items.Count - 1
                        End If
                End Select
                ' Only a multi-select list needs clearing first; a single-select list drops its
                ' old selection when a new item is selected.
                If .MultiSelect Then
                    For i As Integer = 0 To .Items.Count - 1
                        With .Items(i)
                            If .Selected Then .Selected = False
                        End With
                    Next
                End If
                MeHighlightItem(.Items(ItemIndex))
            End With
            If (OptionMask And 1) <> 0 Then
                SetFocusTo(ListView1)
            End If
        Catch EX As Exception
        End Try
    End Sub

    Public Sub ListViewSortInit(ByVal ListView1 As ListView, ByVal DesiredKey As Integer, ByVal SortOrder As SortOrder, _
                                ByVal KeyTransBefore As Short, ByVal KeyTransAfter As Short, ByVal OptionMask As Short)
        Try
            With ListView1
                ' With no columns, neither the sort nor the header markers are touched.
                If .Columns.Count <= 0 Then Exit Sub
                .Sorting = SortOrder
                .Sort()

            End With
            MeUpdateSortIcons(ListView1, DesiredKey, KeyTransBefore, KeyTransAfter, OptionMask)
        Catch EX As Exception
            MsgBox("ListViewSortInit Error: Order = " & CInt(SortOrder))
        End Try
    End Sub

    ''' <summary>
    ''' ColumnHeaderIndex is 1-based here, since KeyId is one less. A KeyTransBefore of -1 means no
    ''' key translation.
    ''' </summary>
    Public Sub ListViewColumnClick(ByVal ListView1 As ListView, ByVal ColumnHeaderIndex As Integer, ByVal KeyTransBefore As Short, ByVal KeyTransAfter As Short, ByVal OptionMask As Short)
        Try
            Dim KeyId As Integer
            With ListView1
                KeyId = ColumnHeaderIndex - 1
                If KeyTransBefore <> -1 Then
                    If KeyId = KeyTransBefore Then
                        KeyId = KeyTransAfter
                    End If
                End If
                ' Each click flips the order, and any order other than Ascending, including None,
                ' becomes Ascending.
                If .Sorting = SortOrder.Ascending Then
                    .Sorting = SortOrder.Descending
                Else
                    .Sorting = SortOrder.Ascending
                End If
                .Sort()
            End With
            ListViewFocusedItemEnsureVisible(ListView1)
            MeUpdateSortIcons(ListView1, KeyId, KeyTransBefore, KeyTransAfter, OptionMask)
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' Bit 64 of OptionMask marks the sorted column with a "+  " or "-  " text prefix; otherwise
    ''' ImageKey is set to "0" (no icon), "1" (ascending) or "2" (descending).
    ''' </summary>
    Private Sub MeUpdateSortIcons(ByVal ListView1 As ListView, ByVal SortKeyId As Integer, ByVal KeyTransBefore As Short, ByVal KeyTransAfter As Short, ByVal OptionMask As Short)
        Try
            With ListView1
                Dim X As String
                Dim IconChar As Integer
                Dim IconStr As String

                If KeyTransBefore <> -1 Then
                    If SortKeyId = KeyTransAfter Then
                        SortKeyId = KeyTransBefore
                    End If
                End If
                For i As Integer = 0 To .Columns.Count - 1
                    If i = SortKeyId Then  'sorted key
                        If .Sorting = Windows.Forms.SortOrder.Ascending Then IconChar = 1 Else IconChar = 2
                        If .Sorting = Windows.Forms.SortOrder.Ascending Then IconStr = PLUS_STR Else IconStr = MINUS_STR
                    Else
                        IconChar = 0 'no icon
                        IconStr = ""
                    End If
                    If (OptionMask And 64) <> 0 Then
                        X = .Columns(i).Text
                        ' An existing 3-character prefix is replaced rather than stacked. For
                        ' example, "+  Name" becomes "-  Name" when the order turns descending,
                        ' and plain "Name" when the column is no longer the sorted one.
                        If X.Length > LEN_MP Then
                            Select Case X.Substring(0, LEN_MP)
                                Case PLUS_STR
                                    If IconStr <> PLUS_STR Then
                                        X = IconStr & X.Substring(3)
                                    End If
                                Case MINUS_STR
                                    If IconStr <> MINUS_STR Then
                                        X = IconStr & X.Substring(3)
                                    End If
                                Case Else
                                    X = IconStr & X
                            End Select
                        Else
                            X = IconStr & X
                        End If
                        .Columns(i).Text = X
                    Else
                        .Columns(i).ImageKey = IconChar.ToString
                    End If
                Next
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' This is decided by the focused item, not by SelectedItems. A focused but unselected item
    ''' counts as something selected, and an empty list or no focus gives True.
    ''' </summary>
    Public Function ListViewNothingSelected(ByVal ListView1 As ListView) As Boolean
        Try
            With ListView1
                If .Items.Count > 0 AndAlso Not .FocusedItem Is Nothing Then
                    Return False
                End If
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return True
    End Function

    Public Sub ListViewSelectInvert(ByVal ListView1 As ListView)
        Try
            With ListView1
                .BeginUpdate()
                For Each LVI As ListViewItem In .Items
                    With LVI
                        .Selected = Not .Selected
                    End With
                Next
                ' Gives the list input focus so the changed selection is shown highlighted.
                .Select()
                .EndUpdate()
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewSelectAll(ByVal ListView1 As ListView)
        Try
            With ListView1
                .BeginUpdate()
                For Each LVI As ListViewItem In .Items
                    LVI.Selected = True
                Next
                .Select()
                .EndUpdate()
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewSelectFirstItem(ByVal ListView1 As ListView)
        'assume there is at least 1 item in listview
        Try
            ' An empty list makes this throw, and the error is ignored.
            ListView1.Items(0).Selected = True
        Catch
        End Try
    End Sub

    Public Sub ListViewSelectNone(ByVal ListView1 As ListView)
        Try
            With ListView1
                .BeginUpdate()
                For Each LVI As ListViewItem In .Items
                    LVI.Selected = False
                Next
                .Select()
                .EndUpdate()
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewSelectOneOnly(ByVal ListView1 As ListView, ByVal Index As Integer)
        Try
            For Each LVI As ListViewItem In ListView1.Items
                ' Only the item whose index equals Index ends up selected; an Index out of range
                ' clears every selection.
                LVI.Selected = LVI.Index = Index
            Next
            ListView1.Refresh()
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Function ListViewSelectedCount(ByVal ListView1 As ListView) As Integer
        Try
            Return ListView1.SelectedItems.Count
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Clears both items and columns, so the caller must add columns again after this call.
    ''' </summary>
    Public Sub ListViewInitReportMode(ByVal ListView1 As ListView, ByVal ImageList1 As ImageList)
        Try
            With ListView1
                .SmallImageList = ImageList1
                .View = View.Details
                .LabelEdit = False
                .Items.Clear()
                .Columns.Clear()
                .BorderStyle = Windows.Forms.BorderStyle.None
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewFocusedItemEnsureVisible(ByVal ListView1 As ListView)
        Try
            ' With no focused item this throws and is ignored. The list scrolls only when the
            ' focused item is also selected.
            With ListView1.FocusedItem
                If .Selected Then .EnsureVisible()
            End With
        Catch
        End Try
    End Sub

    Public Sub ListViewFirstSelectedItemEnsureVisible(ByVal ListView1 As ListView)
        Try
            With ListView1.SelectedItems
                If .Count > 0 Then
                    .Item(0).EnsureVisible()
                End If
            End With
        Catch
        End Try
    End Sub

    Private Sub MeHighlightItem(ByVal listX As ListViewItem)
        Try
            With listX
                .Selected = True
                .EnsureVisible()
            End With
        Catch
        End Try
    End Sub

    Public Sub ListViewCheckInvert(ByVal ListView1 As ListView)
        Try
            For i As Integer = 0 To ListView1.Items.Count - 1
                With ListView1.Items(i)
                    .Checked = Not .Checked
                End With
            Next
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewCheckAll(ByVal ListView1 As ListView)
        Try
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = True
            Next
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewCheckNone(ByVal ListView1 As ListView)
        Try
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = False
            Next
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' The result is 1-based: element 0 is always 0 and the upper bound equals the selected count.
    ''' For example, selected tags "12" and "7" give {0, 12, 7}. If a tag fails to convert, the
    ''' array filled so far is returned.
    ''' </summary>
    Public Function ListViewSelectedArrayUniqueIdGet(ByVal ListView1 As ListView) As Integer()
        Dim DummyArray(0) As Integer
        Try
            ReDim DummyArray(ListView1.SelectedItems.Count)
            Dim J As Integer = 0
            For Each LVI As ListViewItem In ListView1.SelectedItems
                J += 1
                DummyArray(J) = ValInt32(LVI.Tag.ToString)
            Next
            Return DummyArray
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return DummyArray
    End Function

    ''' <summary>
    ''' With bit 1 of OptionMask, ids of selected items are stored negated, so the sign carries the
    ''' selection. An id of 0 cannot carry this flag.
    ''' </summary>
    Public Function ListViewGetArrayUniqueId(ByVal ListView1 As ListView, Optional ByVal OptionMask As Short = 0) As Integer()
        Dim DummyArray(0) As Integer
        Dim GetFlagsForSelectedItems As Boolean = (OptionMask And 1) <> 0
        Try
            ReDim DummyArray(ListView1.Items.Count)
            Dim J As Integer = 0
            For Each LVI As ListViewItem In ListView1.Items
                J += 1
                DummyArray(J) = ValInt32(LVI.Tag.ToString)
                If GetFlagsForSelectedItems AndAlso LVI.Selected Then
                    DummyArray(J) = -DummyArray(J)
                End If
            Next
            Return DummyArray
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
        Return DummyArray
    End Function


    Public Sub ListViewSortAscending(ByVal ListView1 As ListView)
        Try
            With ListView1
                .BeginUpdate()
                .Sorting = SortOrder.Ascending
                .Sort()
                .EndUpdate()
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' UniqueIdArray uses the 1-based layout of ListViewSelectedArrayUniqueIdGet, and element 0 is
    ''' not searched. A positive result from the search is taken as found.
    ''' </summary>
    Public Sub ListViewSelectedArrayUniqueIdPut(ByVal ListView1 As ListView, ByRef UniqueIdArray() As Integer)
        'before calling make sure Clear() executed for array
        Try
            Dim UniqueId As Integer
            Dim ArrayMax As Integer = UniqueIdArray.Length - 1
            With ListView1
                .BeginUpdate()
                .SelectedItems.Clear()
                For Each LVI As ListViewItem In .Items
                    UniqueId = ValInt32(LVI.Tag.ToString)
                    If IndexOfValueInInt32Array(UniqueId, UniqueIdArray, 1, ArrayMax) > 0 Then
                        LVI.Selected = True
                    End If
                Next
                .Select()
                .EndUpdate()
            End With
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    Public Sub ListViewFindTextAndSelect(ByVal ListView1 As ListView, ByVal StrToFind As String)
        ' The search starts at item 0 and includes subitems. When nothing matches, lvi is Nothing
        ' and MeHighlightItem swallows the resulting error.
        Dim lvi As ListViewItem = ListView1.FindItemWithText(StrToFind, True, 0, False)
        MeHighlightItem(lvi)
    End Sub

    ''' <summary>
    ''' Only the first item with a matching tag is removed. Exiting right after the removal keeps
    ''' the loop from running past the shrunken list.
    ''' </summary>
    Public Sub ListViewRemoveByUniqueId(ByVal ListView1 As ListView, ByVal UniqueId As Integer)
        Try
            Dim LocalUniqueId As Integer
            For i As Integer = 0 To ListView1.Items.Count - 1
                LocalUniqueId = ValInt32(ListView1.Items(i).Tag.ToString)
                If LocalUniqueId = UniqueId Then
                    ListView1.Items(i).Remove()
                    Exit Sub
                End If
            Next
        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the first item with a matching tag is changed. Passing False deselects it.
    ''' </summary>
    Public Sub ListViewSelectByTag(ByVal ListView1 As ListView, ByVal TagId As Integer, Optional ByVal IsSelectedFlag As Boolean = True)
        Try
            With ListView1
                For Each lvi As ListViewItem In .Items
                    If ValInt32(lvi.Tag.ToString) = TagId Then
                        lvi.Selected = IsSelectedFlag
                        Exit Sub
                    End If
                Next
            End With

        Catch EX As Exception
            ExceptionMessage(EX, "")
        End Try
    End Sub

End Module
