''' <summary>
''' Adjusts the columns of a DevExpress grid from the field table held in a clsGridDataInformation,
''' through three entry points: a modal column dialog, a reset to stored defaults, and a show-all.
''' The reset and show-all routines walk field ids from MinFieldId to MaxFieldId and look up each
''' field's record and position through GetValuesFromFieldId. They then act on the grid column that
''' has the field's name. Both set a busy cursor on the parent form before this work and restore it
''' after the Try block. Errors go to ExceptionRout.ExceptionMessage and are not rethrown.
''' </summary>
Module XtraGridColumnsX

    ''' <summary>
    ''' Passes the field table, grid and name to the dialog and shows it modally, owned by
    ''' ParentForm; this routine applies no column changes itself.
    ''' </summary>
    Sub XtraGridColumnsModify(ByVal ParentForm As System.Windows.Forms.Form, _
                              ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                              ByRef GridInfo As clsGridDataInformation, _
                              ByVal GridName As String)
        Try
            Dim Cols As New frmXtraGridColumns
            Cols.GridInfo = GridInfo
            Cols.PassedGridControl = GridControl
            Cols.GridName = GridName
            Cols.ShowDialog(ParentForm)
            ' If ShowDialog throws, control jumps to the Catch and this Dispose is skipped.
            Cols.Dispose()
            Cols = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every field's column name, band and width into parallel arrays and hands them to
    ''' one restore call.
    ''' </summary>
    Sub XtraGridColumnsDefaultAll(ByVal ParentForm As System.Windows.Forms.Form, _
                                  ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                  ByRef GridInfo As clsGridDataInformation)
        Dim Field As Integer
        Dim I As Integer
        Dim IFieldInfo As GridDataRecord

        ' The pop sits after End Try, so the cursor is restored even when an error is reported.
        MousePointerX.MousePush(ParentForm, True)
        Try
            IFieldInfo = Nothing

            Dim GridInfoX As clsGridDataInformation = GridInfo
            Dim NGridInfo As Integer = GridInfoX.NItem
            ' VB array bounds make each array NItem+1 long. Each array is filled at I-1, so
            ' positions from GetValuesFromFieldId are treated as 1-based: NItem 3 gives slots 0 to
            ' 3, and positions 1 to 3 fill slots 0 to 2.
            Dim Bands(NGridInfo) As XtraGridRout1X.EnumXtragridBand
            Dim FieldIdArray(NGridInfo) As Integer
            Dim GridInfoIndexArray(NGridInfo) As Integer
            Dim ColumnName(NGridInfo) As String
            For Field = GridInfoX.MinFieldId To GridInfoX.MaxFieldId
                Call GridInfoX.GetValuesFromFieldId(Field, IFieldInfo, I)
                Dim FieldBand As XtraGridRout1X.EnumXtragridBand
                ' Fields flagged FixedLeft go back to the left-pinned band, and every other field
                ' goes to the normal band.
                If IFieldInfo.FixedLeftFlag Then
                    FieldBand = XtraGridRout1X.EnumXtragridBand.FixedLeft
                Else
                    FieldBand = XtraGridRout1X.EnumXtragridBand.Normal
                End If
                ColumnName(I - 1) = IFieldInfo.FieldName
                Bands(I - 1) = FieldBand
                FieldIdArray(I - 1) = Field
                ' This array carries each field's default width, not an index, so the restore
                ' applies the default widths.
                GridInfoIndexArray(I - 1) = IFieldInfo.DefaultWidth
            Next

            ' The four arrays are matched by index, so one field's name, band, id and width share
            ' a slot.
            XtraGridRout1X.XtraGridColumnsRestore2(GridControl, ColumnName, Bands, FieldIdArray, GridInfoIndexArray, 0)

            GridInfoX = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "FieldId=" & CStr(Field) & ", GridInfoIndex=" & CStr(I))
        End Try
        MousePointerX.MousePop(ParentForm)
    End Sub
    ''' <summary>
    ''' Makes every listed field's column visible and gives it at least a minimum width.
    ''' </summary>
    Sub XtraGridColumnsShowAll(ByVal ParentForm As System.Windows.Forms.Form, _
                               ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                               ByRef GridInfo As clsGridDataInformation)
        Dim Field As Integer
        Dim I As Integer
        Dim IFieldInfo As GridDataRecord
        Dim WidthColumn As Integer

        MousePointerX.MousePush(ParentForm, True)
        Try
            IFieldInfo = Nothing

            With GridInfo
                For Field = .MinFieldId To .MaxFieldId
                    Call .GetValuesFromFieldId(Field, IFieldInfo, I)

                    ' Visibility is written only for hidden columns, so columns that are already
                    ' shown are left untouched.
                    If Not XtraGridRout1X.XtraGridColumnIsVisible(GridControl, IFieldInfo.FieldName) Then
                        Call XtraGridRout1X.XtraGridColumnVisiblePut(GridControl, IFieldInfo.FieldName, True)
                    End If
                    WidthColumn = XtraGridRout1X.XtraGridColumnWidthGet(GridControl, IFieldInfo.FieldName)
                    ' A column narrower than 16 is widened to 16 so that it stays usable once
                    ' shown. Wider columns keep their width.
                    If WidthColumn < 16 Then
                        Call XtraGridRout1X.XtraGridColumnWidthPut(GridControl, IFieldInfo.FieldName, 16)
                    End If
                Next

            End With

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "FieldId=" & CStr(Field) & ", GridInfoIndex=" & CStr(I))
        End Try
        MousePointerX.MousePop(ParentForm)
    End Sub

End Module
