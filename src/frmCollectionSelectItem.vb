Option Strict Off
Option Explicit On

Friend Class frmCollectionSelectItem
    Inherits System.Windows.Forms.Form
'=========================================================================
' Code for form "frmCollectionSelectItem"
' 17 Oct 06
'=========================================================================
    Public FormCaption As String = String.Empty
    '===================
    ' Public variables

    ' OptionMask:
    '    1: ID:TEXT format
    '    2: keeps view option 1 off
    '    4: Cancel button reads Close
    '    8: more than two columns allowed
    '   16: best fit all columns
    '   32: Select All button
    '   64: Don't show ID
    '  128: Allow multi-select
    '  256: put SelectedItem into the find panel
    '  512: Sort by ID (default is text)
    ' 1024: Only CLOSE, no OK
    ' 4096: OK reads Delete
    ' 8192: OK reads Download
    '16384: OK reads Update

    ' OptionMask2:
    '1: show customization toolbar button
    '2: clears grid option 1
    '4: "<colon>" in a token becomes ":"
    '8: OK returns the IDs only

    Public OptionMask As Short = 0
    Public OptionMask2 As Short = 0
    Public SelectedItem As String = String.Empty
    Public SelectedFlag As Boolean = False
    Public ColumnTitle As String = String.Empty
    Public CaptionIconId As MyMsgBox2X.MMB2 = MyMsgBox2X.MMB2.NONE
    Public CustomImageList As ImageList
    Public CustomIconId As Integer = GIF_NONE
    Public OkCaption As String = ""
    Public OkWidth As Integer = -1
    '===================
    ' Private constants
    Private Const GIF_NONE As Integer = -1
    Private Const REG_FONT_SIZE As String = "CollectionSelectionFontSize"
    Private Const MIN_HEIGHT As Integer = 200
    Private Const MIN_WIDTH As Integer = 300
    Private Const DEFAULT_HEIGHT As Integer = 400
    Private Const DEFAULT_WIDTH As Integer = 350
    Private Const FIELDNAME_ID As String = "ID"
    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_EXTRA As String = "Extra"
    Private FormatIsIdAndTextFlag As Boolean = False
    Private LoadDataIpFlag As Boolean = False
    Private MoreThanTwoColumnsFlag As Boolean = False
    Private MultiSelectFlag As Boolean = False
    '===================
    ' Private variables
    Private ThisFormFtt As Boolean = True
    Private NCol As Integer = 1
    Private ColumnCaption() As String
    Private IntegerColumnFlag() As Boolean
    Private MeGridInfo As clsGridDataInformation = New clsGridDataInformation
    Private GridDataTable As DataTable
    Private LocalCollection As Collection
    Private NItemsInCollection As Integer

    Public Sub Init(ByRef PassedCollection As Collection)
        LocalCollection = PassedCollection
    End Sub
    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                MeResize()
                SetFocusTo(GridControl1)
                If (OptionMask And 256) <> 0 Then _
                XtraGridFindPanelTextPut(GridControl1, SelectedItem)
                FormEnsureVisible(True, Me)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Const LIL_CANCEL As Integer = LIL.CLOSE
        Const LIL_DELETE As Integer = LIL.DELETE
        Const LIL_DOWNLOAD As Integer = LIL.DOWNLOAD
        Const LIL_SELECT_ALL As Integer = LIL.SELECT_ALL

        SelectedFlag = False
        ThisFormFtt = True
        Try
            ' The flags are set before MeGridInit, which reads them to build the columns. LoadData
            ' must run after MeGridInit because it fills the table created there.
            Text = FormCaption
            lblNSelected.Text = ""
            If String.IsNullOrEmpty(ColumnTitle) Then ColumnTitle = FIELDNAME_TEXT
            FormatIsIdAndTextFlag = (OptionMask And 1) <> 0
            MoreThanTwoColumnsFlag = (OptionMask And 8) <> 0
            MultiSelectFlag = (OptionMask And 128) <> 0
            ' The grid must exist before the find-panel delay, the saved font size and the data
            ' load are applied.
            MeGridInit()

            XtraGridFindPanelSetDelay(GridControl1, 100)
            ToolbarInitialize()

            If (OptionMask And 1024) <> 0 Then
                cmdOK.Visible = False
                cmdCancel.Text = "Close"
                ButtonSetPictureFromImageList(cmdCancel, ImageList1, LIL_CANCEL, 0, 0)
            End If
            ' Bit 4 also relabels Cancel as Close, but unlike bit 1024 it leaves OK visible.
            If (OptionMask And 4) <> 0 Then
                cmdCancel.Text = "Close"
                ButtonSetPictureFromImageList(cmdCancel, ImageList1, LIL_CANCEL, 0, 0)
            End If
            If (OptionMask And 4096) <> 0 Then
                cmdOK.Text = "Delete"
                ButtonSetPictureFromImageList(cmdOK, ImageList1, LIL_DELETE, 0, 0)
            End If
            ' Download and Update cannot both apply: when bits 8192 and 16384 are both set,
            ' Download wins. Both use the download image.
            If (OptionMask And 8192) <> 0 Then
                cmdOK.Text = "Download"
                cmdOK.Width += 20
                cmdOK.Font = FontChangeBold(cmdOK.Font, True)
                ButtonSetPictureFromImageList(cmdOK, ImageList1, LIL_DOWNLOAD, 0, 0)
            ElseIf (OptionMask And 16384) <> 0 Then
                cmdOK.Text = "Update"
                cmdOK.Width += 20
                cmdOK.Font = FontChangeBold(cmdOK.Font, True)
                ButtonSetPictureFromImageList(cmdOK, ImageList1, LIL_DOWNLOAD, 0, 0)
            End If
            cmdSelectAll.Visible = (OptionMask And 32) <> 0
            ButtonSetPictureFromImageList(cmdSelectAll, ImageList1, LIL_SELECT_ALL, 0, 0)

            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            If CaptionIconId = MyMsgBox2X.MMB2.CUSTOM Then
                FormSetIconFromImageList(Me, CustomImageList, CustomIconId, 1)
            Else
                ImageListForMsgBoxInitialize()
                FormSetIconFromImageList(Me, ImageListForMsgBox, CaptionIconId, 1)
            End If

            ' OkCaption overrides any label set by the option bits. The width is the text width
            ' plus 32, so an 80-pixel caption gives a 112-pixel button. A positive OkWidth then
            ' overrides that width.
            If OkCaption.Length > 0 Then
                cmdOK.Text = OkCaption
                cmdOK.Width = FontGetTextWidth(cmdOK.Font, OkCaption) + 32
            End If

            If OkWidth > 0 Then cmdOK.Width = OkWidth

            ' This push/pop pair wraps LoadData, which pushes and pops again itself, so the pairs
            ' must stay balanced.
            MousePush(Me, True)
            LoadData()
            MousePop(Me)

            DialogSizeRestore(Me, MIN_WIDTH, DEFAULT_WIDTH, MIN_HEIGHT, DEFAULT_HEIGHT)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        DialogSizeSave(Me)
        ' Drops the reference to the caller's collection.
        LocalCollection = Nothing
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        Select Case eventArgs.KeyCode
            Case Keys.Return
                ' Enter in the find panel is left to the panel. Elsewhere it acts as OK, which
                ' works because KeyPreview lets the form see keys first.
                If XtraGridFindPanelHasFocus(Me, GridControl1) Then Exit Sub
                eventArgs.Handled = True
                MeOk()
        End Select
    End Sub

    Private Sub MeOk()
        Try
            If XtraGridNothingIsSelected(GridControl1) Then
                MyMsgBox2NoReturn("Nothing selected.", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            Dim SB As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Result formats: with OptionMask2 bit 8, IDs joined by commas, such as "3,7,9".
            ' Otherwise entries joined by tabs, each "ID:Text" in ID:TEXT format or just the text.
            Dim IdOnlyFlag As Boolean = (OptionMask2 And &H8) <> 0
            If MultiSelectFlag Then
                Dim T() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_ID)
                Dim N As Integer = T.Length - 1
                For I As Integer = 0 To N - 1
                    If IdOnlyFlag Then
                        If I > 0 Then SB.Append(",")
                        SB.Append(XtraGridGetCellValueIntegerFromNthSelectedRow(GridControl1, I, FIELDNAME_ID))
                    Else
                        If I > 0 Then SB.Append(vbTab)
                        If FormatIsIdAndTextFlag Then SB.Append(XtraGridGetCellValueIntegerFromNthSelectedRow(GridControl1, I, FIELDNAME_ID) & ":")
                        SB.Append(XtraGridGetCellValueStringFromNthSelectedRow(GridControl1, I, FIELDNAME_TEXT))
                    End If

                Next I
            Else
                If IdOnlyFlag Then
                    SB.Append(XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_ID, 0))
                Else
                    If FormatIsIdAndTextFlag Then SB.Append(XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_ID, 0) & ":")
                    SB.Append(XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_TEXT))
                End If
            End If
            ' SelectedFlag becomes True only here. Load resets it to False, so closing or
            ' cancelling leaves it False.
            SelectedItem = SB.ToString
            SelectedFlag = True
            Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub
    
    Private Sub MeResize()
        Try
            Dim LabelLeft As Integer
            Dim ButtonTop As Integer
            Dim CHeight As Integer
            Dim CLeft As Integer
            Dim CTop As Integer
            Dim CWidth As Integer
            Dim ClientHt As Integer
            Dim ClientWid As Integer
            ' Client size is read with MIN_WIDTH and MIN_HEIGHT as floors.
            GetScaleWidthHeight(Me, ClientWid, MIN_WIDTH, ClientHt, MIN_HEIGHT)
            ToolbarMove(Toolbar1, 8, 0, -1)
            CTop = Toolbar1.Top + Toolbar1.Height + 4
            CLeft = 8
            CWidth = ClientWid - 16
            ' The grid fills the space between the toolbar and the button row. With the toolbar at
            ' top 0 and height 25, CTop is 29. A 495-pixel client then gives 495 - 29 - 31 - 16 =
            ' 419.
            CHeight = ClientHt - CTop - cmdCancel.Height - 16
            GridControl1.SetBounds(CLeft, CTop, CWidth, CHeight)

            ButtonTop = CTop + CHeight + 8
            cmdOK.Top = ButtonTop
            cmdCancel.Top = ButtonTop
            cmdSelectAll.Top = ButtonTop
            ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 8, cmdSelectAll, cmdOK, cmdCancel, Nothing)

            With lblNRec
                LabelLeft = CLeft + CWidth - .Width - 8
                ' ButtonTop is reused here as the top of lblNRec, which sits just above the grid's
                ' right edge.
                ButtonTop = CTop - .Height - 4
            End With
            LabelMove(lblNRec, LabelLeft, ButtonTop, -1)
            LabelMove(lblNSelected, CLeft, CTop + CHeight + 4, -1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Enum IM
        FONT = 0
        EXPORT = 1
        CUSTOMIZE = 2
        dimension = 3
    End Enum
    Private Enum LIL
        FONT = 0
        EXPORT = 1
        CLOSE = 2
        DELETE = 3
        DOWNLOAD = 4
        SELECT_ALL = 5
        CUSTOMIZE = 6
    End Enum
    ''' <summary>
    ''' Holds the tag assigned to each toolbar button, indexed by IM. ItemClicked matches the
    ''' clicked item's Tag against these values.
    ''' </summary>
    Private TB(IM.dimension) As Integer

    Private Sub ToolbarInitialize()
        Try
            TbInit(Toolbar1, ImageList1, TB)

            TbAdd(Toolbar1, TB(IM.FONT), LIL.FONT, "Font size")
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.EXPORT), LIL.EXPORT, "Export")
            If (OptionMask2 And 1) <> 0 Then
                TbSep(Toolbar1)
                TbAdd(Toolbar1, TB(IM.CUSTOMIZE), LIL.CUSTOMIZE, "Grid Customize")
            End If
            TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeFont()
        XtraGridFontsizeSelect(Me, GridControl1)
        RegistryWriteSingle(REG_FONT_SIZE, XtraGridFontSizeGet(GridControl1))
    End Sub
    Private Sub MeExport()
        XtraGridExport2(GridControl1, "Grid Data", "")
    End Sub

    Private Sub MeGridInit()
        Try
            NCol = 2

            ReDim ColumnCaption(NCol)
            ReDim IntegerColumnFlag(NCol)
            Dim RightAlign(NCol) As Boolean

            ColumnCaption(0) = FIELDNAME_ID
            IntegerColumnFlag(0) = True
            RightAlign(0) = True

            ColumnCaption(1) = ColumnTitle
            IntegerColumnFlag(1) = False
            RightAlign(1) = False

            Dim ASize As Integer
            If Not FormatIsIdAndTextFlag Then
                ASize = 0
            Else
                If (OptionMask And 64) <> 0 Then
                    ASize = 0
                Else
                    ASize = 36
                End If

                ' Presently the ID and the text column can't exceed 2; but the other
                ' columns can - FormatIsIdAndTextFlag must be True however
                Dim NColon As Integer = 0
                ' Each colon in ColumnTitle adds a column. "ID:Name:<R>Qty" gives NCol 3, with
                ' captions ID, Name and Qty, and Qty right-aligned. This applies only in ID:TEXT
                ' format.
                For I As Integer = 0 To ColumnTitle.Length - 1
                    If ColumnTitle.Chars(I) = ":" Then NColon += 1
                Next I
                If NColon >= 1 Then
                    If NColon > 1 AndAlso Not MoreThanTwoColumnsFlag Then _
                    MyMsgBox2NoReturn("CollectionSelectItem.MeGridInit, &O10 not set!", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    NCol = NColon + 1
                    ReDim ColumnCaption(NCol)
                    ReDim IntegerColumnFlag(NCol)
                    ReDim RightAlign(NCol)
                    Dim TokenList() As String = ColumnTitle.Split(":")
                    If TokenList.Length <> NCol Then _
                    MyMsgBox2NoReturn("CollectionSelectItem.MeGridInit, token count mismatch", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    For I As Integer = 0 To NCol - 1
                        ColumnCaption(I) = TokenList(I)
                        ' ReDim without Preserve has cleared the earlier values, so index 0 flags
                        ' are False here. The ID column ignores them because it is added with a
                        ' fixed attribute.
                        If I > 0 Then IntegerColumnFlag(I) = False
                        If ColumnCaption(I).StartsWith("<R>") Then
                            ColumnCaption(I) = ColumnCaption(I).Substring(3)
                            RightAlign(I) = True
                        End If
                    Next I
                End If
            End If
         
            ' If formatting the ID, all columns must be integer
            If FormatIsIdAndTextFlag Then
                ' Every data column starts as an integer candidate. Any entry whose token is not
                ' decimal numeric demotes that column to text.
                For I As Integer = 1 To NCol - 1
                    IntegerColumnFlag(I) = True
                Next I
                For J As Integer = 1 To LocalCollection.Count
                    Dim S As String = LocalCollection.Item(J).ToString
                    Dim I As Integer = InStr(S, ":")
                    ' An entry with no colon, or with a colon first, is tested whole against
                    ' column 1 only.
                    If I <= 1 Then
                        If IntegerColumnFlag(1) Then
                            If Not StrIsDecimalNumeric(S, 0) Then _
                            IntegerColumnFlag(1) = False
                        End If
                    Else
                        Dim Token() As String = S.Split(":")
                        Dim Ntok As Integer = Token.Length - 1
                        ' Tokens beyond NCol are ignored so the index stays inside the flag array.
                        If Ntok > NCol Then Ntok = NCol
                        For K As Integer = 1 To Ntok
                            If IntegerColumnFlag(K) Then
                                S = Token(K)
                                If Not StrIsDecimalNumeric(S, 0) Then _
                                IntegerColumnFlag(K) = False
                            End If
                        Next K
                    End If

                Next J
            End If

            With MeGridInfo
                ' Width ASize of 0 hides the ID column. It shows at 36 only in ID:TEXT format with
                ' OptionMask bit 64 off.
                .ColumnAdd(FIELDNAME_ID, ASize, -1, "", 129, ColumnCaption(0))
                .ColumnAdd(FIELDNAME_TEXT, MIN_HEIGHT, -1, "", 2, ColumnCaption(1))
                Dim ColumnAttribute As Short
                For I As Integer = 2 To NCol - 1
                    If IntegerColumnFlag(I) Then
                        ColumnAttribute = 129
                    Else
                        ColumnAttribute = 2
                    End If
                    ' 128 is the right-align bit, the same one carried in the 129 used for integer
                    ' columns.
                    If RightAlign(I) Then ColumnAttribute = ColumnAttribute Or 128

                    .ColumnAdd(FIELDNAME_EXTRA & I, MIN_HEIGHT, -1, "", ColumnAttribute, ColumnCaption(I))
                Next I
            End With

            Dim OptXG As Short = 1601
            Dim OptXGV As Short = 2
            ' Multi-select adds bit 2, otherwise bit 4096. OptionMask bit 2 keeps view option 1
            ' off, and OptionMask2 bit 2 clears grid option 1.
            If MultiSelectFlag Then OptXG = OptXG Or 2 Else OptXG = OptXG Or 4096
            If (OptionMask And 2) = 0 Then OptXGV = OptXGV Or 1
            If (OptionMask2 And 2) <> 0 Then OptXG = OptXG And Not 1
            XtraGridInitGridView(GridControl1, "", OptXG, OptXGV)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, EmptyImageList, FIELDNAME_ID)
            If (OptionMask And 512) <> 0 Then
                XtraGridSortByColumn(GridControl1, FIELDNAME_ID, XtraGridSort.Ascending, True)
            Else
                XtraGridSortByColumn(GridControl1, FIELDNAME_TEXT, XtraGridSort.Ascending, True)
            End If
            ' The font size saved by MeFont is restored, with the grid's current size as the
            ' default.
            XtraGridFontSizePut(GridControl1, RegistryReadSingle(REG_FONT_SIZE, XtraGridFontSizeGet(GridControl1)))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub LoadData()
        Dim CurText As String = String.Empty
        Dim Token(NCol) As String

        MousePush(Me, True)

        Try
            ' While this flag is True, AfterNavigate ignores the grid events raised by adding
            ' rows. After the flag is cleared, AfterNavigate is called once so the buttons reflect
            ' the final state.
            LoadDataIpFlag = True
            Dim NoReplaceColonWithSpaceFlag As Boolean = (OptionMask2 And 4) <> 0
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            Dim SelectedRowNId As Integer = -1
            With GridControl1
                For I As Integer = 1 To LocalCollection.Count
                    Dim NId As Integer
                    If Not FormatIsIdAndTextFlag Then
                        NId = I
                        Token(1) = LocalCollection.Item(I).ToString
                    Else
                        CurText = LocalCollection.Item(I).ToString
                        Dim Icolon As Integer = InStr(CurText, ":")
                        If Icolon <= 1 Then
                            ' An entry without a usable ID prefix gets the negative of its
                            ' collection position, so the third such item "abc" gets ID -3.
                            NId = -I
                            Token(1) = CurText
                        Else
                            Dim Toks() As String = CurText.Split(":")
                            ' The ID is the text before the first colon. "42:Apple:7" gives NId
                            ' 42, Token(1) = "Apple" and Token(2) = "7".
                            NId = ValInt32(CurText.Substring(0, Icolon - 1))
                            Dim NTok As Integer = Toks.Length - 1
                            If NTok > NCol Then
                                If InIDE() Then MyMsgBox2NoReturn("NTok (" & NTok & ") exceeds NCol (" _
                                & NCol & ")" & vbCrLf & vbCrLf & "CurText  =  '" & CurText & "'",
                                MsgBoxStyle.Exclamation,
                                "frmCollectionSelectItem.LoadData", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                                NTok = NCol
                            End If
                            For J As Integer = 1 To NTok
                                ' With OptionMask2 bit 4, a literal "<colon>" in a token becomes
                                ' ":". This lets a column value contain a colon even though colon
                                ' separates the fields.
                                If NoReplaceColonWithSpaceFlag Then
                                    Token(J) = Toks(J).Replace("<colon>", ":")
                                Else
                                    Token(J) = Toks(J)
                                End If

                            Next J
                            ' Token is reused across entries, so columns this entry does not
                            ' supply are blanked. Otherwise values from the previous row would
                            ' carry over. With NCol 4 and "5:a", Token(2) and Token(3) are
                            ' cleared.
                            For J As Integer = Toks.Length To NCol - 1
                                Token(J) = ""
                            Next J
                        End If
                    End If
                    With GridDataTable
                        Dim NewRow As DataRow = .NewRow
                        NewRow.Item(FIELDNAME_ID) = NId
                        If IntegerColumnFlag(1) Then
                            NewRow.Item(FIELDNAME_TEXT) = ValInt32(Token(1))
                        Else
                            NewRow.Item(FIELDNAME_TEXT) = Token(1)
                        End If
                        If NCol > 2 Then
                            For J As Integer = 2 To NCol - 1
                                If IntegerColumnFlag(J) Then
                                    NewRow.Item(FIELDNAME_EXTRA & J) = ValInt32(Token(J))
                                Else
                                    NewRow.Item(FIELDNAME_EXTRA & J) = Token(J)
                                End If

                            Next J
                        End If
                        .Rows.Add(NewRow)
                        ' Preselection matches either the whole entry or its first text column.
                        ' When several rows match, the last one wins.
                        If SelectedItem.Equals(LocalCollection.Item(I).ToString) Then
                            SelectedRowNId = NId
                        ElseIf SelectedItem.Equals(Token(1)) Then
                            SelectedRowNId = NId
                        End If
                    End With
                Next I
            End With

            XtraGridPopulateAfter(GridControl1, GridDataTable)

            If (OptionMask And 16) <> 0 Then XtraGridApplyBestFitAllColumns(GridControl1)

            If Not MultiSelectFlag Then
                XtraGridSelectByUniqueId(GridControl1, SelectedRowNId, 3)
            Else
                ' In multi-select mode SelectedItem holds tab-separated entries, the same format
                ' MeOk returns.
                Dim Toks() As String = Split(SelectedItem, vbTab)
                ' Tbn is filled from index 1, and slot 0 is never written. An entry without an ID
                ' prefix gets the negative of its position in SelectedItem.
                Dim Tbn(Toks.Length) As Integer
                Try
                    For I As Integer = 0 To Toks.Length - 1
                        Dim S As String = Toks(I)
                        Dim Icolon As Integer = InStr(S, ":")
                        If Icolon > 1 Then
                            S = S.Substring(0, Icolon - 1)
                            Tbn(I + 1) = System.Convert.ToInt32(S)
                        Else
                            Tbn(I + 1) = -(I + 1)
                        End If

                    Next I
                Catch ex As Exception
                End Try

                XtraGridSelectByArrayUniqueId(GridControl1, Tbn, 1, 1, -1)
            End If
            XtraGridSelectedRowMakeVisible(GridControl1)

            NItemsInCollection = LocalCollection.Count
            UpdateNRec()
            LoadDataIpFlag = False
            AfterNavigate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        MousePop(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' This guard ignores a second toolbar click while the font dialog, export or customisation
        ' is still running.
        Static InProgress As Boolean = False
        If InProgress Then Exit Sub
        InProgress = True
        Select Case Val(e.ClickedItem.Tag)
            Case TB(IM.FONT)
                MeFont()
            Case TB(IM.EXPORT)
                MeExport()
            Case TB(IM.CUSTOMIZE)
                MeCustomize()
            Case Else
        End Select
        InProgress = False
    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.DoubleClick
        If XtraGridDoubleClickOkay(GridControl1) Then MeOk()
    End Sub

    Private Sub GridView1_ColumnFilterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ColumnFilterChanged
        Dim FilterText As String = XtraGridFindPanelTextGet(GridControl1)
        ' When the filter changes, the row whose Text matches the find-panel text is selected and
        ' the row count is refreshed.
        XtraGridSelectByFieldAndValue(GridControl1, FIELDNAME_TEXT, FilterText, 2)
        UpdateNRec()
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
        Dim N As Integer = XtraGridSelectedCount(GridControl1)
        If N <= 0 Or Not MultiSelectFlag Then
            lblNSelected.Text = ""
        Else
            lblNSelected.Text = " " & Plural(N, "item", 0) & " selected"
        End If
    End Sub
    Private Sub AfterNavigate()
        If LoadDataIpFlag Then Exit Sub
        Try
            Dim FoundOneFlag As Boolean = XtraGridSelectedCount(GridControl1) > 0
            cmdOK.Enabled = FoundOneFlag
            ' Select All stays enabled only while some visible row is unselected.
            cmdSelectAll.Enabled = XtraGridDataRowCount(GridControl1) <> XtraGridSelectedCount(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    
    Private Sub UpdateNRec()
        Try
            Dim N As Integer = XtraGridDataRowCount(GridControl1)
            ' When a filter hides rows, the label shows "N out of M rows".
            If N = NItemsInCollection Then
                lblNRec.Text = Plural(NItemsInCollection, "row", 513)
            Else
                lblNRec.Text = N.ToString & " out of " & Plural(NItemsInCollection, "row", 513)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        XtraGridSelectAll(GridControl1)
    End Sub

    Private Sub MeCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, Text, "")
    End Sub

End Class
