Option Strict On

Imports DevExpress.XtraGrid

''' <summary>
''' Shows one snapshot record as a grid with one row per dancer and the before and after values side
''' by side.
''' </summary>
Module SnapDisplayTableX

    'Created 1/6/06 to display "table" version of a snap record

    Const FIELDNAME_ROW As String = "ID"
    Const FIELDNAME_IDSTR As String = "Dancer"
    Const FIELDNAME_BEF_X As String = "BefX"
    Const FIELDNAME_BEF_Y As String = "BefY"
    Const FIELDNAME_BEF_FACING As String = "BefFacing"
    Const FIELDNAME_BEF_ROLL As String = "BefRoll"
    Const FIELDNAME_BEF_HEX_ROT As String = "BefHexRot"
    Const FIELDNAME_AFT_X As String = "AftX"
    Const FIELDNAME_AFT_Y As String = "AftY"
    Const FIELDNAME_AFT_FACING As String = "AftFacing"
    Const FIELDNAME_AFT_ROLL As String = "AftRoll"
    Const FIELDNAME_AFT_HEX_ROT As String = "AftHexRot"
    Const FIELDNAME_AFT_ACTIVE As String = "AftActive"
    Const FIELDNAME_COUPLE As String = "Couple"

    Public Sub SnapDisplayTable(ByRef GridControl1 As GridControl, _
                            ByRef SnapData As DatabaseCsdsX.SnapDataRecord, _
                             ByRef GridDatatable As DataTable)

        Try

            Dim I As Integer

            ' Index 0 is not used by the sort key. It is the head of the order list filled in
            ' below.
            Dim SortIndex(16) As Int16
            Dim LinkIndex(16) As Int32
            Dim IndexArray(16) As Int32
            For I = 1 To SnapData.NPosition
                ' The key sorts by couple, then by sex. For example, couple 3 with sex 1 gives
                ' 301. Convert.ToInt16 throws if the key exceeds 32767.
                SortIndex(I) = Convert.ToInt16(SnapData.Couple(I) * 100 + SnapData.Sex(I))
            Next I

            If SnapData.NPosition = 1 Then
                ' With one dancer there is nothing to sort, so the order list is just the head
                ' pointing at dancer 1.
                IndexArray(0) = 1
            Else
                QISort(SortIndex, SnapData.NPosition, IndexArray, LinkIndex)
            End If

            XtraGridFontSizePut(GridControl1, 8.25F)

            '----- Center control

            With GridControl1
                ' Keep the bottom edge fixed while resizing: 55 pixels plus 17 per row. For
                ' example, 8 dancers gives a height of 191.
                Dim GridTop As Int32 = .Top + .Height
                .Height = 55 + 17 * SnapData.NPosition
                .Top = GridTop - .Height
            End With

            ' IndexArray works as a linked list. Entry 0 is the first dancer, and each entry names
            ' the dancer after it.
            Dim CurrentIA As Int32 = IndexArray(0)

            XtraGridPopulateBefore(GridControl1, GridDatatable)

            For I = 1 To SnapData.NPosition
                Dim CoupleId As Int16 = SnapData.Couple(CurrentIA)

                Dim AftActiveStr As String
                If SnapData.AftActive(CurrentIA) Then
                    AftActiveStr = "YES"
                Else
                    AftActiveStr = "no"
                End If

                With GridDatatable
                    Dim DRowStandard As DataRow
                    DRowStandard = .NewRow
                    ' The ID column holds the display position, not the dancer index.
                    DRowStandard.Item(FIELDNAME_ROW) = I
                    DRowStandard.Item(FIELDNAME_IDSTR) = GetDancerIdStr(CoupleId, SnapData.Sex(CurrentIA), 0)
                    DRowStandard.Item(FIELDNAME_BEF_X) = SnapData.BefX(CurrentIA)
                    DRowStandard.Item(FIELDNAME_BEF_Y) = SnapData.BefY(CurrentIA)
                    DRowStandard.Item(FIELDNAME_BEF_FACING) = FacingDirToFacingStrFive(SnapData.BefFacing(CurrentIA))
                    DRowStandard.Item(FIELDNAME_BEF_ROLL) = RollToRollStr(SnapData.BefRoll(CurrentIA), 3)
                    DRowStandard.Item(FIELDNAME_BEF_HEX_ROT) = SnapData.BefHexCcwRot(CurrentIA)
                    DRowStandard.Item(FIELDNAME_AFT_X) = SnapData.AftX(CurrentIA)
                    DRowStandard.Item(FIELDNAME_AFT_Y) = SnapData.AftY(CurrentIA)
                    DRowStandard.Item(FIELDNAME_AFT_FACING) = FacingDirToFacingStrFive(SnapData.AftFacing(CurrentIA))
                    DRowStandard.Item(FIELDNAME_AFT_ROLL) = RollToRollStr(SnapData.AftRoll(CurrentIA), 3)
                    DRowStandard.Item(FIELDNAME_AFT_HEX_ROT) = SnapData.AftHexCcwRot(CurrentIA)
                    DRowStandard.Item(FIELDNAME_AFT_ACTIVE) = AftActiveStr
                    DRowStandard.Item(FIELDNAME_COUPLE) = CoupleId
                    .Rows.Add(DRowStandard)
                End With

                CurrentIA = IndexArray(CurrentIA)
            Next I

            XtraGridPopulateAfter(GridControl1, GridDatatable)

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

    Public Sub SnapDisplayTableGridInfoInit(ByRef GridControl1 As GridControl, _
                                        ByRef GridInfo As clsGridDataInformation, _
                                        ByRef GridDataTable As DataTable)

        Try
            With GridControl1
                .Font = FontNameSizeBoldItalic("Microsoft Sans Serif", 8, False, False)
                ' The 12 visible 50-pixel columns take 600 of the 640 pixels. ID and Couple have
                ' width 0.
                .Width = 640
            End With

            GridInfo = New clsGridDataInformation
            With GridInfo
                .ColumnAdd(FIELDNAME_ROW, 0, -1, "", 257, "")
                .ColumnAdd(FIELDNAME_IDSTR, 50, -1, "", 258, "")
                .ColumnAdd(FIELDNAME_BEF_X, 50, -1, "", 257, "X")
                .ColumnAdd(FIELDNAME_BEF_Y, 50, -1, "", 257, "Y")
                .ColumnAdd(FIELDNAME_BEF_FACING, 50, -1, "", 258, "Facing")
                .ColumnAdd(FIELDNAME_BEF_ROLL, 50, -1, "", 258, "Roll")
                .ColumnAdd(FIELDNAME_BEF_HEX_ROT, 50, -1, "", 257, "HexRot")
                .ColumnAdd(FIELDNAME_AFT_X, 50, -1, "", 257, "X")
                .ColumnAdd(FIELDNAME_AFT_Y, 50, -1, "", 257, "Y")
                .ColumnAdd(FIELDNAME_AFT_FACING, 50, -1, "", 258, "Facing")
                .ColumnAdd(FIELDNAME_AFT_ROLL, 50, -1, "", 258, "Roll")
                .ColumnAdd(FIELDNAME_AFT_HEX_ROT, 50, -1, "", 257, "HexRot")
                .ColumnAdd(FIELDNAME_AFT_ACTIVE, 50, -1, "", 258, "Active")
                .ColumnAdd(FIELDNAME_COUPLE, 0, -1, "", 1, "")
            End With

            XtraGridInitGridView(GridControl1, "", 3584, 4)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, GridInfo, GifImageList, FIELDNAME_ROW)
            XtraGridColumnHeadersCenterAll(GridControl1)
            XtraGridRowSelectionVisiblePut(GridControl1, False)

            ' The padding places "Before" and "After" over their column groups. Change it if the
            ' column widths change.
            XtraGridCaption(GridControl1, Space(17) & "Before" & Space(72) & "After", 17, 0)

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

End Module
