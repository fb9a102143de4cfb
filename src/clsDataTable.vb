Class clsDataTable

#Region " Put Methods "

    'The pkField must be found in the DataTable
    Public Shared Sub CellPutByUniqueId_String(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As String, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            ' When the row is missing, RowGetByUniqueId has already shown its message unless bit 1
            ' of OptionMask is set. No value is written.
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                ' EndEdit commits the change and raises the row-changed events once. A constraint
                ' violation on the new value surfaces here and is reported by the catch, not
                ' thrown.
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub AllRowsPut_String(ByRef DataTable As DataTable, ByVal FieldName As String, ByVal NewValue As String)
        Dim RowIndex As Integer
        Dim DataRow As DataRow
        Try
            With DataTable
                ' The loop stops at the first row that fails. Rows before it have already been
                ' written. The same applies to the other AllRows methods.
                For RowIndex = 0 To .Rows.Count - 1
                    DataRow = .Rows(RowIndex)
                    If DataRow.RowState = DataRowState.Deleted Then Continue For
                    With DataRow
                        .BeginEdit()
                        .Item(FieldName) = NewValue
                        .EndEdit()
                    End With
                Next
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub AllRowsPut_Integer(ByRef DataTable As DataTable, ByVal FieldName As String, ByVal NewValue As Integer)
        Dim RowIndex As Integer
        Dim DataRow As DataRow
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    DataRow = .Rows(RowIndex)
                    If DataRow.RowState = DataRowState.Deleted Then Continue For
                    With DataRow
                        .BeginEdit()
                        .Item(FieldName) = NewValue
                        .EndEdit()
                    End With
                Next
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub AllRowsPut_Boolean(ByRef DataTable As DataTable, ByVal FieldName As String, ByVal NewValue As Boolean)
        Dim RowIndex As Integer
        Dim DataRow As DataRow
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    DataRow = .Rows(RowIndex)
                    If DataRow.RowState = DataRowState.Deleted Then Continue For
                    With DataRow
                        .BeginEdit()
                        .Item(FieldName) = NewValue
                        .EndEdit()
                    End With
                Next
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub AllRowsSwap_String(ByRef DataTable As DataTable, ByVal FieldName As String, ByVal Value1 As String, ByVal Value2 As String)
        Dim RowIndex As Integer
        Dim DataRow As DataRow
        Dim DataValue As String
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    DataRow = .Rows(RowIndex)
                    If DataRow.RowState = DataRowState.Deleted Then Continue For
                    ' The cell is compared through ToString, so a non-string column is matched by
                    ' its text form.
                    DataValue = DataRow.Item(FieldName).ToString
                    ' ElseIf changes each row at most once, so the two values trade places. For
                    ' example, rows "A", "B", "C" with Value1 "A" and Value2 "B" become "B", "A",
                    ' "C". Rows holding any other value are left as they are.
                    If DataValue = Value1 Then
                        With DataRow
                            .BeginEdit()
                            .Item(FieldName) = Value2
                            .EndEdit()
                        End With
                    ElseIf DataValue = Value2 Then
                        With DataRow
                            .BeginEdit()
                            .Item(FieldName) = Value1
                            .EndEdit()
                        End With
                    End If
                Next
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub AllRowsSwap_Boolean(ByRef DataTable As DataTable, ByVal FieldName As String)
        Dim RowIndex As Integer
        Dim DataRow As DataRow
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    DataRow = .Rows(RowIndex)
                    If DataRow.RowState = DataRowState.Deleted Then Continue For
                    With DataRow
                        .BeginEdit()
                        ' Convert.ToBoolean throws on a DBNull cell. The loop then stops, and the
                        ' rows already flipped keep their new values.
                        .Item(FieldName) = Not Convert.ToBoolean(.Item(FieldName))
                        .EndEdit()
                    End With
                Next
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Integer(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As Integer, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub


    Public Shared Sub CellPutByUniqueId_DbNull(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                ' This is the only put method that can clear a cell, because the typed versions
                ' cannot pass DBNull.
                .Item(FieldName) = DBNull.Value
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub


    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Int64(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As Long, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Single(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As Single, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Double(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As Double, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Boolean(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As Boolean, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    'DataRow found by pkField value
    Public Shared Sub CellPutByUniqueId_Date(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal NewValue As DateTime, ByVal OptionMask As Short)
        Dim DataRow As DataRow
        Try
            DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Exit Sub
            With DataRow
                .BeginEdit()
                .Item(FieldName) = NewValue
                .EndEdit()
            End With
        Catch ex As Exception
            If DataRow IsNot Nothing Then DataRow.CancelEdit()
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

#End Region

#Region " DataRow Methods "

    Public Shared Sub RowRemoveByUniqueId(ByRef DataTable As DataTable, ByVal UniqueId As Integer)
        Dim DataRow As DataRow
        Try
            ' Mask 0 means a missing UniqueId raises the "not found" message box before returning.
            DataRow = RowGetByUniqueId(DataTable, UniqueId, 0)
            If DataRow Is Nothing Then Exit Sub
            DataRow.Delete()
        Catch ex As Exception
            Dim ExtraInfo As String = "UniqueId = " & UniqueId
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
    End Sub

    Public Shared Sub RowRemoveByFieldAndValueInteger(ByRef DataTable As DataTable, ByVal FieldName As String, ByVal Value As Integer)
        Dim CurrentValue As Integer
        Dim RowIndex As Integer
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    If .Rows(RowIndex).RowState = DataRowState.Deleted Then Continue For
                    CurrentValue = NetMisc.ValInt32(.Rows(RowIndex).Item(FieldName).ToString)
                    If CurrentValue = Value Then
                        ' For a row that came from the data source, Delete() only marks it
                        ' Deleted. It stays in Rows until AcceptChanges, and reading its Item
                        ' throws.
                        .Rows(RowIndex).Delete()
                        ' Only the first matching row is deleted. Leaving the loop also avoids
                        ' reading past a newly added row, because Delete() takes such a row out of
                        ' Rows at once.
                        Exit For
                    End If
                Next
            End With

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

#Region " Cell Get Methods "

    Public Shared Function CellGetByUniqueId_Integer(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal OptionMask As Short) As Integer
        '-1 indicates Dbnull value, not found as in the case of GetSomethingByName
        Try
            Dim DataRow As DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            ' A return of -1 covers four cases: no such row, a DBNull cell, a conversion error and
            ' a stored -1. Callers cannot tell these apart.
            If DataRow Is Nothing Then Return -1
            If Not IsDBNull(DataRow.Item(FieldName)) Then Return Convert.ToInt32(DataRow.Item(FieldName))
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return -1
    End Function

    Public Shared Function CellGetByUniqueId_Single(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal OptionMask As Short) As Single
        Try
            Dim DataRow As DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            ' This returns -1 for a missing row, a DBNull cell or an error, the same as the
            ' Integer version.
            If DataRow Is Nothing Then Return -1
            If Not IsDBNull(DataRow.Item(FieldName)) Then Return Convert.ToSingle(DataRow.Item(FieldName))
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return -1
    End Function


    Public Shared Function CellGetByUniqueId_String(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal OptionMask As Short) As String
        Try
            Dim DataRow As DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            If DataRow Is Nothing Then Return String.Empty 'return empty string
            If Not IsDBNull(DataRow.Item(FieldName)) Then Return DataRow.Item(FieldName).ToString
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return String.Empty
    End Function

    Public Shared Function CellGetByUniqueId_Boolean(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal FieldName As String, ByVal OptionMask As Short) As Boolean
        Try
            Dim DataRow As DataRow = RowGetByUniqueId(DataTable, UniqueId, OptionMask)
            ' False is returned both for a stored False and for a missing row, a DBNull cell or an
            ' error.
            If DataRow Is Nothing Then Return False
            If Not IsDBNull(DataRow.Item(FieldName)) Then Return Convert.ToBoolean(DataRow.Item(FieldName))
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return False
    End Function

    'Cell by row index
    Public Shared Function CellGetByRowIndex_String(ByRef DataTable As DataTable, ByVal RowIndex As Integer, ByVal FieldName As String) As String
        Try
            With DataTable
                ' A RowIndex outside 0 to Rows.Count - 1 throws here. The error is reported and
                ' the empty string is returned.
                Dim DataRow As DataRow = .Rows(RowIndex)
                If Not IsDBNull(DataRow.Item(FieldName)) Then Return DataRow.Item(FieldName).ToString
            End With
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return String.Empty
    End Function

    'Cell by row index
    Public Shared Function CellGetByRowIndex_Date(ByRef DataTable As DataTable, ByVal RowIndex As Integer, ByVal FieldName As String) As DateTime
        Try
            With DataTable
                Dim DataRow As DataRow = .Rows(RowIndex)
                If Not IsDBNull(DataRow.Item(FieldName)) Then Return Convert.ToDateTime(DataRow.Item(FieldName))
            End With
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        ' This is DateTime.MinValue. It is returned for a DBNull cell, a bad index or a conversion
        ' failure.
        Return CType(Nothing, DateTime)
    End Function

    'Cell by row index
    Public Shared Function CellGetByRowIndex_Integer(ByRef DataTable As DataTable, ByVal RowIndex As Integer, ByVal FieldName As String) As Integer
        '-1 indicates Dbnull value, not found as in the case of GetSomethingByName
        Try
            With DataTable
                Dim DataRow As DataRow = .Rows(RowIndex)
                If Not IsDBNull(DataRow.Item(FieldName)) Then Return Convert.ToInt32(DataRow.Item(FieldName))
            End With
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        ' -1 is returned for a DBNull cell, a bad index or a failed conversion, as well as for a
        ' stored -1.
        Return -1
    End Function

#End Region

#Region " Support Methods "

    Public Shared Function HasUniqueId(ByRef DataTable As DataTable, ByVal UniqueId As Integer) As Boolean
        Dim DataRow As DataRow
        Try
            ' The exceptions Find can throw, such as a missing primary key, are reported here and
            ' give False, not an error.
            DataRow = DataTable.Rows.Find(UniqueId)
            If DataRow IsNot Nothing Then Return True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function


    Public Shared Function AllRowsCountChecked(ByRef DataTable As DataTable, ByVal FieldName As String) As Integer
        Dim CountChecked As Integer = 0
        Dim RowIndex As Integer
        Try
            With DataTable
                For RowIndex = 0 To .Rows.Count - 1
                    If .Rows(RowIndex).RowState = DataRowState.Deleted Then Continue For
                    ' A DBNull cell throws here. The count of checked rows found before that row
                    ' is still returned, after the error is reported. An empty table gives 0.
                    If Convert.ToBoolean(.Rows(RowIndex).Item(FieldName)) Then CountChecked += 1
                Next
            End With
        Catch ex As Exception
            Dim ExtraInfo As String = "FieldName = " & FieldName
            ExceptionRout.ExceptionMessage(ex, ExtraInfo)
        End Try
        Return CountChecked
    End Function


    'Return DataRow via UniqueId field (field should be the datatable's primary key)
    'Shows an error message if not found, unless bit 1 of OptionMask is set
    Public Shared Function RowGetByUniqueId(ByRef DataTable As DataTable, ByVal UniqueId As Integer, ByVal OptionMask As Short) As DataRow
        'returns nothing if not found
        RowGetByUniqueId = DataTable.Rows.Find(UniqueId)
        ' Rows.Find only searches the table's primary key, so UniqueId must be a value of that
        ' key. A table with no primary key makes Find throw, and this function does not catch it,
        ' so the exception reaches the caller's handler. A mask of 1 looks up silently; a mask of
        ' 0 shows the message box.
        If RowGetByUniqueId Is Nothing AndAlso (OptionMask And 1) = 0 Then
            MsgBox("Unique ID " & UniqueId & " not found in DataTable")
        End If
    End Function

#End Region

End Class
