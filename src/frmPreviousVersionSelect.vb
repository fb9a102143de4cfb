Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Friend Class frmPreviousVersionSelect

    ''' <summary>
    ''' Holds the chosen file's base name as listed, not joined with ExeFolder. It stays empty
    ''' unless MeOk succeeds, so Cancel and Escape leave it empty.
    ''' </summary>
    Public SelectedItem As String = String.Empty

    Private Const GIF_NONE As Integer = -1

    Private Const REG_FONT_SIZE As String = "CollectionSelectionFontSize"

    Private Const MIN_HEIGHT As Integer = 300
    Private Const MIN_WIDTH As Integer = 300
    Private Const DEFAULT_HEIGHT As Integer = 550
    Private Const DEFAULT_WIDTH As Integer = 400

    Private Const FIELDNAME_ID As String = "ID"
    Private Const FIELDNAME_FILE As String = "File"
    Private Const FIELDNAME_DATE As String = "Date"

    ''' <summary>
    ''' IM values index TB, which holds the toolbar button ids; the last member, dimension, only
    ''' sizes the array.
    ''' </summary>
    Private Enum IM
        FONT
        EXPORT
        DELETE
        dimension
    End Enum

    ''' <summary>
    ''' LIL values are image indexes into ImageList1, so their order must match the key order set in
    ''' the designer: FONT 0, EXPORT 1, CLOSE 2, DELETE 3.
    ''' </summary>
    Private Enum LIL
        FONT
        EXPORT
        CLOSE
        DELETE
    End Enum

    ''' <summary>
    ''' True while LoadData fills the grid, so the focus, selection and row count events fired by
    ''' the fill do not run AfterNavigate once per row.
    ''' </summary>
    Private LoadDataIpFlag As Boolean = False

    ''' <summary>
    ''' First-time flag: layout and focus run on the first Activated only, not each time the form is
    ''' reactivated.
    ''' </summary>
    Private ThisFormFtt As Boolean = True

    Private MeGridInfo As New clsGridDataInformation

    Private GridDataTable As DataTable

    Private ExeFolder As String

    Private PreviousVersion() As String
    Private N As Integer
    Private TB(IM.dimension) As Integer

    ''' <summary>
    ''' The version arrays are 1-based: slots 1 to N are read and slot 0 is ignored, so
    ''' PassedPreviousVersion needs at least N + 1 elements. N = 0 gives an empty list.
    ''' </summary>
    Public Sub Init(ByVal PassedExeFolder As String, ByRef PassedPreviousVersion() As String, ByVal PassedN As Integer)

        Try

            ExeFolder = PassedExeFolder
            N = PassedN

            ' The form keeps its own array, so later changes to the caller's array slots do not
            ' reach the list.
            ReDim PreviousVersion(N)
            For K As Integer = 1 To N
                PreviousVersion(K) = PassedPreviousVersion(K)
            Next K

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated, Me.Shown

        Try

            If ThisFormFtt Then
                ThisFormFtt = False
                MeResize()
                Misc.SetFocusTo(GridControl1)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Load

        ThisFormFtt = True

        Try

            Text = "Select CSDS version to run"

            MeGridInit()

            XtraGridRout1X.XtraGridFindPanelSetDelay(GridControl1, 100)

            ToolbarInitialize()

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            MyMsgBox2X.ImageListForMsgBoxInitialize()
            SetPictureRout.FormSetIconFromImageList(Me, MyMsgBox2X.ImageListForMsgBox, 0, 1)

            LoadData()

            ' Cleared after LoadData so the result is empty until a row is confirmed.
            SelectedItem = String.Empty

            DialogSize.DialogSizeRestore(Me, MIN_HEIGHT, DEFAULT_WIDTH, MIN_WIDTH, DEFAULT_HEIGHT)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed

        DialogSize.DialogSizeSave(Me)

    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown

        Select Case eventArgs.KeyCode
            Case Keys.Enter
                eventArgs.Handled = True
                MeOk()
        End Select

    End Sub

    Private Sub MeOk()

        Try

            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
                MyMsgBox2X.MyMsgBox2NoReturn("Nothing selected.", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            SelectedItem = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_FILE)

            Close()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize

        MeResize()

    End Sub

    Private Sub MeResize()

        Try

            Dim W As Integer
            Dim H As Integer
            Misc.GetScaleWidthHeight(Me, W, MIN_WIDTH, H, MIN_HEIGHT)
            CenterRout.ToolbarMove(Toolbar1, 8, 0, -1)
            Dim GridTop As Integer = Toolbar1.Top + Toolbar1.Height + 4
            Dim GridLeft As Integer = 8
            Dim GridWidth As Integer = W - (2 * 8)
            ' Keeps an 8-pixel margin at the sides and under the buttons. With H = 525, a toolbar
            ' ending at y = 25 and a 31-pixel button: GridTop = 29, GridHeight = 525 - 29 - 31 -
            ' 16 = 449, and ButtonTop = 486.
            Dim GridHeight As Integer = H - GridTop - cmdCancel.Height - (2 * 8)
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)

            Dim ButtonTop As Integer = GridTop + GridHeight + 8
            cmdOK.Top = ButtonTop
            cmdCancel.Top = ButtonTop

            CenterRout.ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 8, cmdOK, cmdCancel, Nothing, Nothing)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ToolbarInitialize()

        Try

            ToolbarRoutX.TbInit(Toolbar1, ImageList1, TB)

            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.FONT), LIL.FONT, "Font size")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.EXPORT), LIL.EXPORT, "Export")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.DELETE), LIL.DELETE, "Delete selected file(s)")

            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeFont()

        XtraGridFontsizeX.XtraGridFontsizeSelect(Me, GridControl1)
        RegistryX.RegistryWriteSingle(REG_FONT_SIZE, XtraGridRout1X.XtraGridFontSizeGet(GridControl1))

    End Sub

    Private Sub MeExport()

        XtraGridExportX.XtraGridExport2(GridControl1, "Grid Data", "")

    End Sub

    Private Sub MeDelete()

        Try

            Const ID_Fir As Integer = 1

            ' Read as 1-based: slot 0 is skipped, so D is the number of selected ids. Three
            ' selected rows give Length 4 and D = 3.
            Dim Record() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_ID)
            Dim D As Integer = Record.Length - 1
            If D <= 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn("Nothing selected.", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            Dim Str As String
            If D = 1 Then
                Dim BaseName As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_FILE)
                Str = BaseName & vbCrLf & vbCrLf & "Delete this file?"
            Else
                Str = CStr(D) & " files selected." & vbCrLf & vbCrLf & "Delete these files?"
            End If
            If Not MyMsgBox2X.ConfirmDelete(Str, MyMsgBox2X.MMB2.ME, 4098, FIELDNAME_FILE, 0, "") Then
                Exit Sub
            End If

            NorleniaMisc.ApplicationSetFocus("")

            ' Rows are found by their ID rather than by position, because removing a row shifts
            ' the positions of the rows after it.
            For K As Integer = ID_Fir To D
                Dim BaseName As String = XtraGridRout1X.XtraGridGetCellValueStringByUniqueId(GridControl1, Record(K), FIELDNAME_FILE)
                Dim ID As Integer = XtraGridRout1X.XtraGridGetCellValueIntegerByUniqueId(GridControl1, Record(K), FIELDNAME_ID)
                Dim FileAndFolder As String = FileRoutX.FolderAndFilename(ExeFolder, BaseName)
                FileRoutX.FileDelete(FileAndFolder, 1)
                ' A row is removed only when its file is really gone, so a failed delete leaves
                ' the row in the grid.
                If Not NorleniaMisc.ExistFile(FileAndFolder) Then
                    clsDataTable.RowRemoveByFieldAndValueInteger(GridDataTable, FIELDNAME_ID, ID)
                End If
            Next

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeGridInit()

        Try

            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_FILE, 60, -1, "", 66, "")
                .ColumnAdd(FIELDNAME_DATE, 100, -1, CSDS1.DateFormatGrid, 4, "")
            End With

            XtraGridRout1X.XtraGridInitGridView(GridControl1, "", 3, 2)
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_FILE)
            XtraGridRout1X.XtraGridSortByColumn(GridControl1, FIELDNAME_FILE, XtraGridRout1X.XtraGridSort.Ascending, True)
            ' The current grid font size is the default, so until a size is saved the designer
            ' size is kept.
            XtraGridRout1X.XtraGridFontSizePut(GridControl1, RegistryX.RegistryReadSingle(REG_FONT_SIZE, XtraGridRout1X.XtraGridFontSizeGet(GridControl1)))

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub LoadData()

        MousePointerX.MousePush(Me, True)

        Try

            LoadDataIpFlag = True
            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)

            With GridControl1
                For K As Integer = 1 To N
                    Dim Row As DataRow = GridDataTable.NewRow
                    ' K gives each row a unique ID from 1 to N, which MeDelete uses to find and
                    ' remove rows.
                    Row(FIELDNAME_ID) = K
                    Row(FIELDNAME_FILE) = PreviousVersion(K)
                    ' The Date column is the file's last write time, read when the list loads.
                    Row(FIELDNAME_DATE) = FileDateTime(FileRoutX.FolderAndFilename(ExeFolder, PreviousVersion(K)))
                    GridDataTable.Rows.Add(Row)
                Next
            End With

            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)

            XtraGridRout1X.XtraGridApplyBestFitAllColumns(GridControl1)
            XtraGridRout1X.XtraGridSelectByFieldAndValue(GridControl1, FIELDNAME_FILE, SelectedItem, 3)
            XtraGridRout1X.XtraGridSelectedRowMakeVisible(GridControl1)
            LoadDataIpFlag = False

            ' Runs once the flag is cleared, setting the buttons for the loaded selection.
            AfterNavigate()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Kept outside the Try so the pointer is restored even when loading fails, since the Catch
        ' swallows the exception.
        MousePointerX.MousePop(Me)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click

        MeOk()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click

        Close()

    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked

        ' Guards against re-entry while a font, export or delete action is still running.
        Static IpFlag As Boolean = False

        If IpFlag Then
            Exit Sub
        End If
        IpFlag = True

        ' The clicked item's Tag is matched against the ids that ToolbarInitialize stored in TB.
        Select Case Val(e.ClickedItem.Tag)
            Case TB(IM.FONT)
                MeFont()
            Case TB(IM.EXPORT)
                MeExport()
            Case TB(IM.DELETE)
                MeDelete()
        End Select

        IpFlag = False

    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.DoubleClick

        If Not XtraGridRout1X.XtraGridDoubleClickOkay(GridControl1) Then
            Exit Sub
        End If

        ' This local N hides the field N. A double-click runs a version only when exactly one row
        ' is selected.
        Dim N As Integer = XtraGridRout1X.XtraGridSelectedCount(GridControl1)
        If N = 1 Then
            MeOk()
        End If

    End Sub

    Private Sub GridView1_ColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ColumnFilterChanged

        Dim Str As String = XtraGridRout1X.XtraGridFindPanelTextGet(GridControl1)
        XtraGridRout1X.XtraGridSelectByFieldAndValue(GridControl1, FIELDNAME_FILE, Str, 2)

    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged

        AfterNavigate()

    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged

        AfterNavigate()

    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles GridView1.SelectionChanged

        AfterNavigate()

    End Sub

    Private Sub AfterNavigate()

        If LoadDataIpFlag Then
            Exit Sub
        End If

        Try
            Dim Count As Integer = XtraGridRout1X.XtraGridSelectedCount(GridControl1)
            ' Delete works on any number of selected rows, but running needs exactly one.
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.DELETE), Count > 0)
            cmdOK.Enabled = (Count = 1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

End Class
