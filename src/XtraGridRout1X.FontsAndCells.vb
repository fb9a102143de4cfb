Partial Module XtraGridRout1X

    '  Perform a column sort by field name
    Public Sub XtraGridSortByColumn(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                    ByVal SortFieldName As String, _
                                    ByVal SortOrder As XtraGridSort, _
                                    Optional ByVal ClearSortFlag As Boolean = True)
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Sub

            With GridView1
                ' BeginSort holds re-sorting until EndSort, so clearing and setting the order cost
                ' one sort. EndSort sits in Finally so sorting is never left suspended.
                .BeginSort()
                Try
                    ' With ClearSortFlag False, sort orders already set on other columns are left
                    ' in place.
                    If ClearSortFlag Then
                        .ClearSorting()
                    End If

                    'PT 140007
                    If SortFieldName.Length > 0 AndAlso Not (.Columns(SortFieldName) Is Nothing) Then
                        ' Any other XtraGridSort value sets no sort order on the column.
                        Select Case SortOrder

                            Case XtraGridSort.Ascending
                                .Columns(SortFieldName).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending

                            Case XtraGridSort.Descending
                                .Columns(SortFieldName).SortOrder = DevExpress.Data.ColumnSortOrder.Descending

                        End Select
                    End If
                Finally
                    .EndSort()
                End Try
            End With

        Catch ex As Exception
            ' A field name that reads back unchanged through Val, such as "3", ends here with no
            ' message. "3a" gives Val 3, which reads back as "3", so it is still reported.
            If Val(SortFieldName).ToString.Equals(SortFieldName) Then
                Return
            End If
            Dim DebugString As String = "FieldName = " & SortFieldName
            ExceptionMessage(ex, DebugString)
        End Try

    End Sub

    ' Get or Put the font size of the grid used in detail view and spreadsheet view
    Public Function XtraGridFontSizeGet(ByVal GridControl As DevExpress.XtraGrid.GridControl) As Single

        Try

            ' For a card view the size is read from FieldValue, one of the two fonts that
            ' XtraGridFontSizePut sets.
            If XtraGridIsCardView(GridControl) Then

                Dim cv As DevExpress.XtraGrid.Views.Card.CardView = XtraGridViewGetCardView(GridControl)
                If cv Is Nothing Then Exit Try

                Return cv.Appearance.FieldValue.Font.Size
            Else
                Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
                If GridView1 Is Nothing Then Exit Try

                Return GridView1.Appearance.Row.Font.Size
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' 10 points is the result when no view is found or an exception was reported.
        Return 10.0F
    End Function

    ' Get or Put the font size of the grid used in detail view and spreadsheet view
    Public Sub XtraGridFontSizePut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                   ByVal PassedFontSize As Single)
        Try

            ' The size is clamped to 7 through 36 points before any view is touched, so 40 becomes
            ' 36 and 5 becomes 7.
            If PassedFontSize < 7 Then
                PassedFontSize = 7
            ElseIf PassedFontSize > 36 Then
                PassedFontSize = 36
            End If


            If XtraGridIsCardView(GridControl) Then
                Dim cv As DevExpress.XtraGrid.Views.Card.CardView = XtraGridViewGetCardView(GridControl)
                If cv Is Nothing Then Exit Try

                With cv.Appearance.FieldValue
                    ' A Font cannot be resized in place, so a new one is built that keeps the
                    ' family and style and changes only the size.
                    .Font = New System.Drawing.Font(.Font.FontFamily, PassedFontSize, .Font.Style)
                End With

                With cv.Appearance.FieldCaption
                    .Font = New System.Drawing.Font(.Font.FontFamily, PassedFontSize, .Font.Style)
                End With
                ' Exit Try keeps a card view from falling through to the GridView branch.
                Exit Try
            End If

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try


            With GridView1.Appearance
                ' One Font object is shared by the row and footer appearances so both keep the
                ' same size.
                Dim NewFont As New System.Drawing.Font(.Row.Font.FontFamily, _
                                                   PassedFontSize, _
                                                   .Row.Font.Style)
                .Row.Font = NewFont
                'PT 127686
                .FooterPanel.Font = NewFont
            End With


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Put the font name and size into the grid row appearance font
    Public Sub XtraGridFontNameAndSizePut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                          ByVal PassedFontName As String, _
                                          ByVal PassedFontSize As Single)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1.Appearance
                ' This setter applies no 7 to 36 clamp and handles only a GridView. Name and size
                ' go to the Font constructor as given, and the current row style is kept.
                Dim NewFont As New System.Drawing.Font(PassedFontName _
                                                  , PassedFontSize _
                                                  , .Row.Font.Style)
                .Row.Font = NewFont
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Put the font into the grid row appearance font
    Public Sub XtraGridFontPut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                               ByVal PassedFont As Font)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1.Appearance
                .Row.Font = PassedFont
            End With


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ' Put the font into the grid header appearance font
    Public Sub XtraGridHeaderFontPut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                               ByVal PassedFont As Font)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            GridView1.Appearance.HeaderPanel.Font = PassedFont

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ' Put the font into the grid Preview appearance font
    Public Sub XtraGridPreviewFontPut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                       ByVal PassedFont As Font)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1
                With .Appearance.Preview
                    .Font = PassedFont
                End With
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ' Get the font into the grid Preview appearance font
    Public Function XtraGridPreviewFontGet(ByVal GridControl As DevExpress.XtraGrid.GridControl) As Font
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            Return GridView1.Appearance.Preview.Font

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Nothing is returned when no view is found or an exception was reported.
        Return Nothing
    End Function


    ' Put the font into the grid GroupRow appearance font
    Public Sub XtraGridGroupRowFontPut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                               ByVal PassedFont As Font)
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            GridView1.Appearance.GroupRow.Font = PassedFont

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Put the font size of the Header appearance font object
    Public Sub XtraGridHeaderFontSizePut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                         ByVal PassedFontSize As Single)
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            ' Same 7 to 36 point clamp as XtraGridFontSizePut.
            If PassedFontSize < 7 Then
                PassedFontSize = 7
            ElseIf PassedFontSize > 36 Then
                PassedFontSize = 36
            End If

            With GridView1.Appearance.HeaderPanel
                .Font = New System.Drawing.Font(.Font.FontFamily, PassedFontSize, .Font.Style)
            End With


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Put the font size of the GroupRow appearance font object
    Public Sub XtraGridGroupRowFontSizePut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                     ByVal PassedFontSize As Single)
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            ' Same 7 to 36 point clamp as XtraGridFontSizePut.
            If PassedFontSize < 7 Then
                PassedFontSize = 7
            ElseIf PassedFontSize > 36 Then
                PassedFontSize = 36
            End If

            With GridView1.Appearance.GroupRow
                .Font = New System.Drawing.Font(.Font.FontFamily, PassedFontSize, .Font.Style)
            End With


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Get the font size of the Header appearance font object
    Public Function XtraGridHeaderFontSizeGet(ByVal GridControl As DevExpress.XtraGrid.GridControl) As Single
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            Return GridView1.Appearance.HeaderPanel.Font.Size

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' 8.25 points is the result when no view is found or an exception was reported.
        Return 8.25F
    End Function

    ' Get the font size of the GroupRow appearance font object
    Public Function XtraGridGroupRowFontSizeGet(ByVal GridControl As DevExpress.XtraGrid.GridControl) As Single
        Try


            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            Return GridView1.Appearance.GroupRow.Font.Size

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' 8.25 points is the result when no view is found or an exception was reported.
        Return 8.25F
    End Function

    ' Put the appearance header forecolor and backcolor
    Public Sub XtraGridHeaderColorPut(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                      ByVal ForeColor As Color, _
                                      ByVal BackColor As Color)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1.Appearance.HeaderPanel
                .ForeColor = ForeColor
                .BackColor = BackColor
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Tells whether FieldName is one of the sorted columns, matched case-sensitively. With
    ''' MustBeAscendingFlag, the first matching column must sort ascending, otherwise the result is
    ''' False. A FieldName of Nothing throws, is reported and gives False.
    ''' </summary>
    Public Function XtraGridIsSortedByColumn(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                             ByVal FieldName As String, _
                                             Optional ByVal MustBeAscendingFlag As Boolean = False) As Boolean
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1
                If .SortedColumns.Count > 0 Then
                    Dim c As Integer
                    For c = 0 To .SortedColumns.Count - 1
                        If FieldName.Equals(.SortedColumns.Item(c).FieldName) Then

                            If MustBeAscendingFlag Then
                                Return .SortedColumns.Item(c).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                            End If

                            Return True

                        End If
                    Next
                End If
            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)
        End Try

        Return False

    End Function


    ' Enable or disable the column filters for this grid
    Public Sub XtraGridColumnFiltersEnable(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                           ByVal EnableFlag As Boolean)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1
                ' ActiveFilterEnabled switches whether the current filter is applied. The filter
                ' criteria themselves are not cleared here.
                .ActiveFilterEnabled = EnableFlag
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Delete any selected rows
    Public Sub XtraGridDeleteSelectedRows(ByVal GridControl As DevExpress.XtraGrid.GridControl)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            ' The top row index is saved before the deletes and put back after them so the visible
            ' part of the grid stays where it was.
            Dim RowIndex As Integer = XtraGridTopRowIndexGet(GridControl)

            With GridView1
                Dim SelectedRows As Integer = .SelectedRowsCount
                ' With no rows selected the upper bound is -1, which gives an empty array. Nothing
                ' is deleted and the top row is still put back.
                Dim RowArray(SelectedRows - 1) As System.Data.DataRow
                Dim index As Integer

                ' The data rows are gathered before any delete because deleting changes the row
                ' handles and the selection that GetSelectedRows reports.
                For index = 0 To SelectedRows - 1
                    ' GetDataRow gives Nothing for a handle with no DataRow behind it, such as a
                    ' group row. Delete on that entry throws, the rows before it stay deleted, and
                    ' the top row is not restored.
                    RowArray(index) = .GetDataRow(.GetSelectedRows()(index))
                Next

                ' The deletes run between BeginSort and EndSort so the view re-sorts once rather
                ' than once per row.
                .BeginSort()
                Try
                    For Each row As System.Data.DataRow In RowArray
                        ' DataRow.Delete marks an existing row as Deleted until changes are
                        ' accepted. A row added since then is removed at once.
                        row.Delete()
                    Next
                Finally
                    .EndSort()
                End Try

            End With

            XtraGridTopRowIndexPut(GridControl, RowIndex)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' Delete rows by the table record id key field
    Public Sub XtraGridDeleteRowByUniqueId(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                           ByVal UniqueId As Integer)
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            ' Same save and restore of the top row as in XtraGridDeleteSelectedRows.
            Dim RowIndex As Integer = XtraGridTopRowIndexGet(GridControl)

            With GridView1
                ' LocateByValue gives the handle of the first row whose ID equals UniqueId, so at
                ' most that one row is deleted. When nothing matches, the handle is invalid and
                ' nothing is deleted.
                Dim index As Integer = .LocateByValue(XtraGridRout1X.GLOBAL_FIELDNAME_ID, UniqueId)

                If .IsValidRowHandle(index) Then
                    .GetDataRow(index).Delete()
                End If

            End With

            XtraGridTopRowIndexPut(GridControl, RowIndex)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


    ' From the passed row handle, get and integer value from the field name
    Public Function XtraGridGetCellValueIntegerByRowHandle(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                           ByVal RowHandle As Integer, ByVal FieldName As String) As Integer
        Try

            ' ColumnView is the common base of GridView and CardView, so these readers do not need
            ' a GridView.
            Dim ColumnView1 As DevExpress.XtraGrid.Views.Base.ColumnView = XtraGridViewGetColumnView(GridControl)
            If ColumnView1 Is Nothing Then Exit Try

            With ColumnView1

                If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                    ' Val reads the leading number as a Double, so "12abc" gives 12 and "abc"
                    ' gives 0. Convert.ToInt32 then rounds to even, so 2.5 gives 2 and 3.5 gives
                    ' 4. A value beyond the Int32 range throws and ends as -1.
                    Return Convert.ToInt32(Val(.GetRowCellValue(RowHandle, FieldName)))
                End If

            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName & ControlChars.CrLf & _
                                        "RowHandle = " & RowHandle
            ExceptionMessage(ex, DebugString)
        End Try
        ' -1 covers a missing view, a DBNull cell and a caught exception, so a cell that really
        ' holds -1 cannot be told apart from these cases.
        Return -1
    End Function


    ' From the passed row handle, get an boolean value from the field name
    Public Function XtraGridGetCellValueBooleanByRowHandle(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                           ByVal RowHandle As Integer, ByVal FieldName As String) As Boolean
        Try

            Dim ColumnView1 As DevExpress.XtraGrid.Views.Base.ColumnView = XtraGridViewGetColumnView(GridControl)
            If ColumnView1 Is Nothing Then
                Exit Try
            End If

            With ColumnView1

                If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                    ' Convert.ToBoolean accepts "True" or "False" text and any number, where
                    ' nonzero is True. Other text such as "1" throws, and the result is False.
                    Return Convert.ToBoolean(.GetRowCellValue(RowHandle, FieldName))
                End If

            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName & ControlChars.CrLf & _
                                        "RowHandle = " & RowHandle
            ExceptionMessage(ex, DebugString)
        End Try
        Return False
    End Function

    ' From the passed row handle, get an date value from the field name
    Public Function XtraGridGetCellValueDateByRowHandle(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                           ByVal RowHandle As Integer, ByVal FieldName As String) As DateTime
        Try

            Dim ColumnView1 As DevExpress.XtraGrid.Views.Base.ColumnView = XtraGridViewGetColumnView(GridControl)
            If ColumnView1 Is Nothing Then
                Exit Try
            End If

            With ColumnView1

                If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                    Return Convert.ToDateTime(.GetRowCellValue(RowHandle, FieldName))
                End If

            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName & ControlChars.CrLf & _
                                        "RowHandle = " & RowHandle
            ExceptionMessage(ex, DebugString)
        End Try
        ' Nothing for a DateTime is DateTime.MinValue, which callers get when the view is missing,
        ' the cell is DBNull or the conversion failed.
        Return Nothing
    End Function

    ' From the passed row handle, get an string value from the field name
    Public Function XtraGridGetCellValueStringByRowHandle(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                          ByVal RowHandle As Integer, ByVal FieldName As String) As String
        Try

            Dim ColumnView1 As DevExpress.XtraGrid.Views.Base.ColumnView = XtraGridViewGetColumnView(GridControl)
            If ColumnView1 Is Nothing Then
                Exit Try
            End If

            With ColumnView1

                If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                    ' A Nothing value is skipped as well, so the result is String.Empty rather
                    ' than an exception.
                    If Not (.GetRowCellValue(RowHandle, FieldName) Is Nothing) Then
                        Return .GetRowCellValue(RowHandle, FieldName).ToString
                    End If
                End If

            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName & ControlChars.CrLf & _
                                        "RowHandle = " & RowHandle
            ExceptionMessage(ex, DebugString)
        End Try
        Return String.Empty
    End Function



    ' From the focused row, get and integer value from the field name
    Public Function XtraGridGetCellValueIntegerFromFocusedRow(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                              ByVal FieldName As String, _
                                                              Optional ByVal OptionMask As Short = 0S _
                                                             ) As Integer
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then GoTo ReturnPoint

            With GridView1
                Dim RowHandle As Integer = .FocusedRowHandle

                ' The focused handle may be invalid, as on an empty grid. Group rows and the
                ' filter row hold no record values, so only data rows are read.
                If .IsValidRowHandle(RowHandle) Then
                    If .IsGroupRow(RowHandle) Then GoTo ReturnPoint
                    If .IsFilterRow(RowHandle) Then GoTo ReturnPoint

                    If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                        Return Convert.ToInt32(Val(.GetRowCellValue(RowHandle, FieldName)))
                    End If
                End If

            End With

    ' GoTo this label leaves the Try block without an exception, so these cases get the OptionMask
    ' default and no message.
    ReturnPoint:

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)
        End Try

        ' This is reached only on failure: the view is missing, the row is invalid, a group row or
        ' the filter row, the cell is DBNull, or an exception was reported. Bit 1 of OptionMask
        ' turns the default from -1 into 0, so OptionMask 3 gives 0 and OptionMask 2 gives -1.
        If OptionMask And &H1S Then Return 0
        Return -1
    End Function


    ' From the focused row, get an boolean value from the field name
    Public Function XtraGridGetCellValueBooleanFromFocusedRow(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                            ByVal FieldName As String, _
                                                            Optional ByVal OptionMask As Short = 0S _
                                                            ) As Boolean
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then GoTo ReturnPoint

            With GridView1
                Dim RowHandle As Integer = .FocusedRowHandle

                If .IsValidRowHandle(RowHandle) Then
                    If .IsGroupRow(RowHandle) Then GoTo ReturnPoint
                    If .IsFilterRow(RowHandle) Then GoTo ReturnPoint

                    If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                        Return Convert.ToBoolean(.GetRowCellValue(RowHandle, FieldName))
                    End If
                End If

            End With
    ReturnPoint:

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)
        End Try

        ' Same failure paths as the integer reader. Bit 1 of OptionMask makes the default True
        ' instead of False.
        If OptionMask And &H1S Then Return True
        Return False
    End Function

    ' From the focused row, get an date value from the field name
    Public Function XtraGridGetCellValueDateFromFocusedRow(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                           ByVal FieldName As String) As DateTime
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then GoTo ReturnPoint

            With GridView1
                Dim RowHandle As Integer = .FocusedRowHandle

                If .IsValidRowHandle(RowHandle) Then
                    If .IsGroupRow(RowHandle) Then GoTo ReturnPoint
                    If .IsFilterRow(RowHandle) Then GoTo ReturnPoint

                    If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                        Return Convert.ToDateTime(.GetRowCellValue(RowHandle, FieldName))
                    End If
                End If

            End With
    ReturnPoint:

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)
        End Try

        ' DateTime.MinValue covers every path that does not read a value, as in the row handle
        ' reader.
        Return Nothing
    End Function

    ' From the first selected row, get a date value from the field name
    Public Function XtraGridGetCellValueDateFromFirstSelectedRow(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                                 ByVal FieldName As String) As DateTime
        Try

            Dim GridView1 As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl)
            If GridView1 Is Nothing Then Exit Try

            With GridView1
                Dim RowHandle As Integer

                ' With nothing selected the result is DateTime.MinValue. Only the first entry that
                ' GetSelectedRows gives is read.
                If .SelectedRowsCount > 0 Then
                    RowHandle = .GetSelectedRows()(0)

                    ' Only a handle that passes RowHandleIsLeafNode is read. Any other handle
                    ' gives DateTime.MinValue.
                    If RowHandleIsLeafNode(GridView1, RowHandle) Then
                        If Not IsDBNull(.GetRowCellValue(RowHandle, FieldName)) Then
                            If Not (.GetRowCellValue(RowHandle, FieldName) Is Nothing) Then
                                Return Convert.ToDateTime(.GetRowCellValue(RowHandle, FieldName))
                            End If
                        End If
                    End If

                End If

            End With

        Catch ex As Exception
            Dim DebugString As String = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)
        End Try

        Return Nothing
    End Function

End Module
