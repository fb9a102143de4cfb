Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid

Friend Class frmFreqCount

#Region " enum "
    ''' <summary>
    ''' These values index TB. dimension is the button count and must stay within TB's upper bound
    ''' of 2.
    ''' </summary>
    Private Enum IM
        DEFINITION
        GRID_CUSTOMIZE
        dimension
    End Enum
#End Region

#Region " Variables and constants "
    '-------------------------------------------------------------------------------
    '  Variables and constants local to this form
    '-------------------------------------------------------------------------------
    Const GRID_SAVE As String = "FreqCount"
    ''' <summary>
    ''' These names are the registry keys written on close. Renaming them drops the users' saved
    ''' checkbox states.
    ''' </summary>
    Const REG_SHOW_LEVEL_MISC_FLAG As String = "FreqCountShowLevelMiscFlag"
    Const REG_SHOW_ZERO_COUNTS_FLAG As String = "FreqCountShowZeroCountsFlag"
    Const FIELDNAME_HANDLE As String = "ID"
    Const FIELDNAME_COUNT As String = "Count"
    Const FIELDNAME_LEVEL As String = "Level"
    Const FIELDNAME_CALLNAME As String = "Call"
    Const FIELDNAME_CALLTYPE As String = "Type"
    Const FIELDNAME_GOT_DEFINITION As String = "Def"

    Private FormLoadIpFlag As Boolean = True
    Private LoadDataFtt, LoadDataIpFlag As Boolean
    Private ThisFormFtt As Boolean = True

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable
    Private TB(2) As Integer    'toolbar item tags
#End Region

#Region " Form property designer variables "
    '-------------------------------------------------------------------------------
    '  Form property variables
    '-------------------------------------------------------------------------------
    Public NProcessed As Integer    'set before showing the form
    Public NError As Integer        'set before showing the form
    Public SeqList As String        'set before showing the form
    Public ErrorList As String      'set before showing the form
    Public FormCaption As String    'set before showing the form
    Public VariantCount() As Integer 'number of times a variant call was found
#End Region

    Private Sub AfterNavigate()
        Dim TooltipText As String = String.Empty
        Try
            Dim GotDefinitionFlag As Boolean = False
            Dim Handle As Short = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' LoadData only adds handles of 1 and up, so a value of 0 or less leaves the
            ' definition button disabled.
            If Handle > 0 Then
                If DefGotDefinition(Handle) Then
                    GotDefinitionFlag = True
                    TooltipText = "Definition of " & ListDatabase.HandleToCallName(Handle)
                End If
            End If
            If GotDefinitionFlag = False Then TooltipText = "Definition of selected item"
            ToolbarRoutX.TbButtonSetTooltip(Toolbar1, TB(IM.DEFINITION), TooltipText)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.DEFINITION), GotDefinitionFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#Region " Form opening and closing "
    '############################################################################
    'Purpose:         To refresh the grid just before the form is shown. At this
    '                 point the form is loaded, so we know that the form is big
    '                 enough to display everything.
    '>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires each time the form regains focus, so only the first activation loads
        ' data. The flag is cleared before the work starts, so a failure is not retried on the
        ' next activation.
        If Not ThisFormFtt Then Exit Sub
        Try
            ThisFormFtt = False
            ' This makes the first LoadData go to the first row instead of trying to restore a
            ' focused handle that does not exist yet.
            LoadDataFtt = True
            MeResize()
            LoadData()
            If SSTab1.SelectedIndex = 0 Then
                panelFlags.Visible = True
                panelFlags.BringToFront()
            End If
            SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '############################################################################
    'Purpose:         Initialize form. 
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True
            ' While this flag is set, the checkbox handlers do nothing. The saved states restored
            ' below would otherwise call LoadData before GridInit has created GridDataTable.
            FormLoadIpFlag = True

            Me.Text = FormCaption
            BlueOrBlackInitAll(Me, 25)
            lblNError.Text = Plural(NError, "error", 0) & " "
            lblNSeq.Text = Plural(NProcessed, "sequence", 0) & " "
            With rtfSeqList
                .Text = ""
                ' The indents apply to the empty selection, so text inserted through SelectedText
                ' takes them. Setting Text instead would lose them.
                .SelectionHangingIndent = 9
                .SelectionIndent = 2
                .SelectedText = SeqList
            End With
            With rtfErrorList
                .Text = ""
                .SelectionIndent = 2
                .SelectedText = ErrorList
            End With
            ' This overrides the designer's selected index of 2, so the window always opens on the
            ' frequency counts tab.
            SSTab1.SelectedIndex = 0
            ' Transparent backgrounds here replace the designer colours at run time.
            panelFreqCount.BackColor = Color.Transparent
            panelSequences.BackColor = Color.Transparent
            panelErrors.BackColor = Color.Transparent
            panelFlags.BackColor = Color.Transparent
            CheckBoxSetValue(chkShowLevelMisc, RegistryReadBoolean(REG_SHOW_LEVEL_MISC_FLAG, False))
            CheckBoxSetValue(chkShowZeroCounts, RegistryReadBoolean(REG_SHOW_ZERO_COUNTS_FLAG, False))

            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            FormSetIcon(Me, 165)
            GridInit()
            ToolbarInitialize()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
            FormLoadIpFlag = False 'done loading
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            Dim YBoundary, YButton, XBoundary, XButton, Y, X, Width, Height As Integer
            'set our width
            GetScaleWidthHeight(Me, Width, 347, Height, 211)
            ' This leaves an 8 pixel margin on every side of the tab control.
            SSTab1.SetBounds(8, 8, Width - 16, Height - 16)

            X = 8
            Y = 0
            ' The panels are inset 8 pixels left and right and 8 at the bottom of the tab page.
            Width = SSTab1.TabPages(0).Width - 16
            Height = SSTab1.TabPages(0).Height - Y - 8
            panelFreqCount.SetBounds(X, Y, Width, Height)
            panelSequences.SetBounds(X, Y, Width, Height)
            panelErrors.SetBounds(X, Y, Width, Height)

            ToolbarMove(Toolbar1, 0, 0, -1)

            XButton = 8
            YButton = Toolbar1.Top + Toolbar1.Height + 4
            ' The grid height is the panel height minus the toolbar strip and panelFlags. For
            ' example, with Height 500, a toolbar at top 0 and 25 high gives YButton 29. With
            ' panelFlags 57 high, the grid is 414 high and the flags start at 29 + 414 = 443 below
            ' panelFreqCount's top.
            YBoundary = Height - YButton - panelFlags.Height
            XBoundary = Width
            GridControl1.SetBounds(XButton, YButton, XBoundary, YBoundary)
            ' panelFlags is a sibling of the grid on TabPage0, not a child of panelFreqCount, so
            ' its top is offset by panelFreqCount.Top.
            PanelMove(panelFlags, X, panelFreqCount.Top + YButton + YBoundary, Width)

            With rtfSeqList
                XButton = .Left
                YButton = lblHeaderSeqList.Top + lblHeaderSeqList.Height + 4
                YBoundary = Height - YButton
                XBoundary = Width - XButton
                .SetBounds(XButton, YButton, XBoundary, YBoundary)
            End With

            With rtfErrorList
                XButton = .Left
                YButton = lblHeaderErrors.Top + lblHeaderErrors.Height + 4
                YBoundary = Height - YButton
                XBoundary = Width - XButton
                .SetBounds(XButton, YButton, XBoundary, YBoundary)
            End With

            ' Each count label is right-aligned with its text box and placed 4 pixels above it.
            LabelMove(lblNSeq, rtfSeqList.Left + rtfSeqList.Width - lblNSeq.Width, rtfSeqList.Top - 4 - lblNSeq.Height, -1)
            LabelMove(lblNError, rtfErrorList.Left + rtfErrorList.Width - lblNError.Width, rtfErrorList.Top - 4 - lblNError.Height, -1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' The grid layout is saved under the same GRID_SAVE key that GridInit reads back.
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            RegistryWriteBoolean(REG_SHOW_LEVEL_MISC_FLAG, CheckBoxIsChecked(chkShowLevelMisc))
            RegistryWriteBoolean(REG_SHOW_ZERO_COUNTS_FLAG, CheckBoxIsChecked(chkShowZeroCounts))
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region " Data "
    Private Sub LoadData()
        ' Reentrancy guard: a checkbox change that arrives while the grid is being filled is
        ' ignored rather than starting a nested reload. The flag is cleared after the Try block,
        ' so an exception does not leave it stuck.
        If LoadDataIpFlag Then Exit Sub
        LoadDataIpFlag = True
        MousePush(Me, True)
        Try
            Dim DataRow As DataRow
            Dim OK As Boolean
            Dim MiscLevel As Integer
            Dim X As Short
            Dim HandleCurrent As Short
            Dim ShowLevelMisc As Boolean
            Dim ShowZeroCounts As Boolean

            Refresh()
            ShowLevelMisc = CheckBoxIsChecked(chkShowLevelMisc)
            ShowZeroCounts = CheckBoxIsChecked(chkShowZeroCounts)
            MiscLevel = LevelIndexFromLevelStr("MISC")
            ' The focused handle is captured before the table is refilled, so a reload caused by a
            ' checkbox lands back on the same call when it is still listed.
            HandleCurrent = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)

            ' Handles run from 1 to LastUserHandle. VariantCount must therefore be indexed by
            ' handle with an upper bound of at least LastUserHandle, and its element 0 is never
            ' read.
            For X = 1 To ListDatabase.LastUserHandle 'fill the datagrid with data from the datafile
                OK = True
                'check if handle is still valid
                If OK AndAlso ListDatabase.HandleToListDbRecIndex(X) = -1 Then OK = False
                'check if level MISC can be shown
                If OK AndAlso ShowLevelMisc = False AndAlso _
                ListDatabase.HandleToLevelIndex(X) = MiscLevel Then OK = False
                'check if we need to check for zero counts
                If OK AndAlso ShowZeroCounts = False AndAlso VariantCount(X) <= 0 Then OK = False
                If OK Then
                    With GridDataTable
                        DataRow = .NewRow
                        DataRow(FIELDNAME_COUNT) = VariantCount(X)
                        DataRow(FIELDNAME_LEVEL) = ListDatabase.HandleToLevelIndex(X) 'only works after list has been loaded
                        DataRow(FIELDNAME_CALLNAME) = ListDatabase.HandleToCallName(X)
                        ' The handle is the grid's unique id. Focus restore and AfterNavigate read
                        ' it back from the focused row.
                        DataRow(FIELDNAME_HANDLE) = X
                        DataRow(FIELDNAME_CALLTYPE) = CallTypeStr(ListDatabase.HandleToCallType(X))
                        DataRow(FIELDNAME_GOT_DEFINITION) = BooleanToStrYesOrEmpty(DefGotDefinition(X))
                        .Rows.Add(DataRow)
                    End With
                End If
            Next X
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            If LoadDataFtt Then
                LoadDataFtt = False
                XtraGridNavigateTo(GridControl1, EnumXtraGridNavigate.FIRST, 0)
            Else
                XtraGridSelectByUniqueId(GridControl1, HandleCurrent, 1)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            MousePop(Me)
        End Try
        LoadDataIpFlag = False
    End Sub
#End Region

#Region " Toolbar related routines "
    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.DEFINITION), 88, "Definition of XXX")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region " Tab control "
    '-------------------------------------------------------------------------------
    '  Tab control
    '-------------------------------------------------------------------------------
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        Try
            Refresh()
            ' Indices 0 to 2 follow TabPage0 to TabPage2. Adding a tab needs this array, the loop
            ' and the Select Case extended together.
            Dim ThisTabShowing(2) As Boolean
            Dim I As Integer
            For I = 0 To 2
                ThisTabShowing(I) = SSTab1.SelectedIndex = I
            Next I
            panelFreqCount.Visible = ThisTabShowing(0)
            panelFlags.Visible = ThisTabShowing(0)
            ' panelFlags shares TabPage0 with the grid and panelFreqCount, so it is raised to stay
            ' on top of them.
            If ThisTabShowing(0) = True Then panelFlags.BringToFront()
            panelSequences.Visible = ThisTabShowing(1)
            panelErrors.Visible = ThisTabShowing(2)
            'set the focus
            Select Case SSTab1.SelectedIndex
                Case 0
                    SetFocusTo(GridControl1)
                Case 1
                    SetFocusTo(rtfSeqList)
                Case 2
                    SetFocusTo(rtfErrorList)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region " toolbar "
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Static is kept per form instance. A second click while a definition or customize dialog
        ' is running is ignored.
        Static hx As Boolean = False    'toolbar reentrancy avoider
        If hx Then Exit Sub
        hx = True
        Dim Button As Double = Val(eventArgs.ClickedItem.Tag)
        If Button = TB(IM.DEFINITION) Then
            MeDefinition()
        ElseIf Button = TB(IM.GRID_CUSTOMIZE) Then
            MeGridCustomize()
        End If
        hx = False
    End Sub
#End Region

#Region " check boxes "
    Private Sub chkShowLevelMisc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowLevelMisc.CheckStateChanged
        If FormLoadIpFlag Then Exit Sub
        LoadData()
    End Sub

    Private Sub chkShowZeroCounts_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowZeroCounts.CheckStateChanged
        If FormLoadIpFlag Then Exit Sub
        LoadData()
    End Sub
#End Region

#Region " Parameters and definitions "
    Private Sub MeDefinition()
        Try
            Dim Handle As Short = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' The toolbar button is disabled by AfterNavigate when no row with a definition is
            ' focused.
            DefShowDefinition(Handle, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region " Grid "
    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                ' A width of 0 keeps the handle column out of view while it still serves as the
                ' unique id.
                .ColumnAdd(FIELDNAME_HANDLE, 0, -1, "", 129, "Handle")
                .ColumnAdd(FIELDNAME_COUNT, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_LEVEL, 80, -1, "", 65, "")
                .ColumnAdd(FIELDNAME_CALLNAME, 233, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_CALLTYPE, 100, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_GOT_DEFINITION, 67, 26, "", 2, "")
            End With
            XtraGridInitGridView(GridControl1, GRID_SAVE, 69, 2)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, GifImageList, FIELDNAME_HANDLE)
            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_COUNT, XtraGridRout1X.XtraGridSort.Ascending)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Freq Count", CSDS1.OutputFolder)
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' This also runs when a reload changes the row count, so the button state follows an emptied
    ''' or refilled grid.
    ''' </summary>
    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub
#End Region

End Class
