''' <summary>
''' Lists all Def2 records in an XtraGrid. The focused record is written to a temporary HTML file,
''' which is shown in the preview pane or in a separate window, and the record can also be opened on
''' the website.
''' </summary>
Friend Class frmDef2
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Registry key names. Renaming one loses the grid layout, preview size or pane setting saved
    ''' under the old name.
    ''' </summary>
    Private Const GRID_SAVE As String = "Def2"
    Private Const GRID_SAVE_PREVIEW_WIDTH As String = "Def2SavePWidth"
    Private Const GRID_SAVE_PREVIEW_HEIGHT As String = "Def2SavePHeight"
    Private Const REG_SHOW_PREVIEW As String = "Def2ShowPreview"

    ''' <summary>
    ''' Column names of GridDataTable. GridInit, LoadData and GridView1_CustomDrawCell must all use
    ''' these same strings.
    ''' </summary>
    Private Const FIELDNAME_DEF2_ID As String = "ID"
    Private Const FIELDNAME_PHP_FILENAME As String = "PhpFilename"
    Private Const FIELDNAME_CALLNAME As String = "CallName"
    Private Const FIELDNAME_AUTHOR_ID1 As String = "AuthorId1"
    Private Const FIELDNAME_AUTHOR_ID2 As String = "AuthorId2"
    Private Const FIELDNAME_AUTHOR_ID3 As String = "AuthorId3"
    Private Const FIELDNAME_YEAR_WRITTEN As String = "YearWritten"
    Private Const FIELDNAME_HANDLE_LIST As String = "HandleList"
    Private Const FIELDNAME_LEVEL_IND1 As String = "LevelInd1"
    Private Const FIELDNAME_LEVEL_IND2 As String = "LevelInd2"
    Private Const FIELDNAME_LEVEL_IND3 As String = "LevelInd3"
    Private Const FIELDNAME_JAPANESE_FLAG As String = "JapaneseFlag"
    Private Const FIELDNAME_GERMAN_FLAG As String = "GermanFlag"
    Private Const FIELDNAME_SWEDISH_FLAG As String = "SwedishFlag"
    Private Const FIELDNAME_DANISH_FLAG As String = "DanishFlag"
    Private Const FIELDNAME_CZECH_FLAG As String = "CzechFlag"
    Private Const FIELDNAME_CHINESE_FLAG As String = "ChinaFlag"
    Private Const FIELDNAME_JAPANESE_TRANSLATOR_ID As String = "JapaneseTranslatorId"
    Private Const FIELDNAME_GERMAN_TRANSLATOR_ID As String = "GermanTranslatorId"
    Private Const FIELDNAME_SWEDISH_TRANSLATOR_ID As String = "SwedishTranslatorId"
    Private Const FIELDNAME_DANISH_TRANSLATOR_ID As String = "DanishTranslatorId"
    Private Const FIELDNAME_CZECH_TRANSLATOR_ID As String = "CzechTranslatorId"
    Private Const FIELDNAME_CHINESE_TRANSLATOR_ID As String = "ChineseTranslatorId"
    Private Const FIELDNAME_ENGLISH_SUBDEF_TEXT As String = "EnglishSubDefText"
    Private Const FIELDNAME_JAPANESE_SUBDEF_TEXT As String = "JpSubDefText"
    Private Const FIELDNAME_GERMAN_SUBDEF_TEXT As String = "DeSubDefText"
    Private Const FIELDNAME_SWEDISH_SUBDEF_TEXT As String = "SeSubDefText"
    Private Const FIELDNAME_DANISH_SUBDEF_TEXT As String = "DkSubDefText"
    Private Const FIELDNAME_CZECH_SUBDEF_TEXT As String = "CzSubDefText"
    Private Const FIELDNAME_CHINESE_SUBDEF_TEXT As String = "CnSubDefText"
    Private Const FIELDNAME_ANIMATE_LINK As String = "AnimateLink"

    ''' <summary>
    ''' Indexes into TB. Toolbar1_ItemClicked compares the Tag of the clicked item with these TB
    ''' values.
    ''' </summary>
    Private Enum IM
        VIEW
        VIEW_ELLAVAN_DOT_NET
        GRID_CUSTOMIZE

        dimension
    End Enum

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable

    Private FormLoadIpFlag As Boolean = True
    Private ThisFormFtt As Boolean = True
    Private LoadDataIpFlag As Boolean
    Private UnloadFlag As Boolean = False
    Private UnloadMeFlag As Boolean = False
    Private ShowPreviewPaneFlag As Boolean

    Private CurrentRecordId As Integer
    Private CurrentTopNodeIndex As Integer
    ''' <summary>
    ''' VB array upper bounds are inclusive, so TB has one slot per IM entry plus one. New IM
    ''' entries must go before dimension.
    ''' </summary>
    Private TB(CInt(IM.dimension)) As Integer
    Private PreviewId As Integer
    Private PreviewPathname As String
    Private SkipAfterNavigateFlag As Boolean

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try

            ' Cleared before loading so that later activations neither resize nor reload.
            If ThisFormFtt Then
                ThisFormFtt = False
                MeResize()
                LoadData()
                If UnloadMeFlag Then Exit Sub
                Misc.SetFocusTo(GridControl1)
            End If

        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the form is disabled or a load is running. The load loop pumps
        ' events, so a close request can arrive in the middle of a load.
        If Not Me.Enabled Then
            eventArgs.Cancel = True
            Exit Sub
        End If
        If LoadDataIpFlag Then
            eventArgs.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True
            ' This flag stays True until the end of Load. Until then, AfterNavigate and timer
            ' ticks do nothing, and the first preview comes from LoadData on the first activation.
            FormLoadIpFlag = True
            UnloadMeFlag = False
            UnloadFlag = False
            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            lblUniqueId.Text = ""

            ' The browser starts as a hidden 1x1 control. RefreshPreview shows it only once a
            ' record with an ID above zero is focused.
            WebBrowserPreview.SetBounds(0, 0, 1, 1)
            WebBrowserPreview.Visible = False
            panelContainer.Visible = False

            Call XtraGridRout1X.XtraGridRegistryReadAdditionalSettings(GridControl1, GRID_SAVE, CurrentRecordId, CurrentTopNodeIndex)
            ShowPreviewPaneFlag = RegistryX.RegistryReadBoolean(REG_SHOW_PREVIEW, True)
            ' Each side of the saved preview size is limited to 67..2000 pixels. The default size
            ' is 321 by 233.
            Dim posx As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 67, 2000, 321)
            Dim posy As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 67, 2000, 233)
            panelContainer.SetBounds(0, 0, posx, posy)

            Dim errFlag As Boolean
            ' If the database cannot be opened, nothing else is set up and the form closes.
            Call Csds2X.DefinitionDatabase.DatabaseOpen(errFlag)
            If errFlag Then
                Close()
                Exit Sub
            End If

            GridInit()

            Call ToolbarInitialize()
            UpdatePreviewVisibility()
            AfterNavigate()

            WindowRoutX.WindowAllowResize(panelContainer.Handle)

            Call FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
            FormLoadIpFlag = False

        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Call MeResize()
    End Sub

    Private Sub MeResize()
        Try
            Dim vSingleScaleHeight, vSingleScaleWidth As Integer
            Call Misc.GetScaleWidthHeight(Me, vSingleScaleWidth, 425, vSingleScaleHeight, 211)

            Dim L, T As Integer
            Dim H, W As Integer
            Toolbar1.Left = 8
            Toolbar1.Top = MainMenu1.Top + MainMenu1.Height

            L = 8
            T = Toolbar1.Top + Toolbar1.Height
            ' The grid fills the space below the toolbar, leaving 8 pixels on the left and 16 on
            ' the right and bottom. For a scale width of 825, the grid is 825 - 8 - 16 = 801
            ' pixels wide.
            H = vSingleScaleHeight - T - 16
            W = vSingleScaleWidth - L - 16
            GridControl1.SetBounds(L, T, W, H)
            ' The ID label sits one pixel below the bottom edge of the grid.
            CenterRout.LabelMove(lblUniqueId, L, T + H + 1, -1)

            call MePreviewResize()
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        UnloadFlag = True
        ' All these steps share one Try, so a failure in an earlier step skips every setting
        ' written after it.
        Try
            Call Csds2X.DefinitionDatabase.DatabaseClose()
            ' This is the same temporary file that RefreshPreview writes.
            Call FileRoutX.FileDelete(FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, "preview_def2.html"), 0)

            Call RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
            Call RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            XtraGridRout1X.XtraGridRegistryWriteAdditionalSettings(GridControl1, GRID_SAVE)

            Call RegistryX.RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewPaneFlag)
            Call FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub

    ''' <summary>
    ''' Refills GridDataTable from all Def2 records while a progress form is shown, then restores
    ''' the focused record and the scroll position.
    ''' </summary>
    Private Sub LoadData()
        Dim r As New EllavanChestDefX.Def2Record
        Dim IP As clsInProgress = Nothing
        Dim x As clsEllavanChestDatabase = Nothing
        Dim rs As dao.Recordset = Nothing
		
        ' TryDoEvents lets events run during the load, and the backup reload also calls this
        ' method. This flag makes any second call return at once.
        If LoadDataIpFlag = True Then Exit Sub
        LoadDataIpFlag = True
        Try


            Dim SaveTopRowIndex As Integer

            ' The focused ID and the top row are read before the table is refilled, so the same
            ' record and scroll position return afterwards. When no row is focused, the ID already
            ' held in CurrentRecordId is the one reselected.
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
            Else
                CurrentRecordId = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                SaveTopRowIndex = XtraGridRout1X.XtraGridTopRowIndexGet(GridControl1)
            End If

            IP = New clsInProgress
            With IP
                .SetCallingForm(Me)
                .FormCaption = "Def2 Table"
                .IpMessage = "Loading Database..."
                .CancelButtonVisible = False
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .BeginForm()
            End With
            ' Stops the grid events raised during the refill from refreshing the preview. It is
            ' cleared before the single AfterNavigate call at the end.
            SkipAfterNavigateFlag = True

            Call XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)

            x = New clsEllavanChestDatabase
            rs = x.Def2GetAllRecords()
            If rs.RecordCount > 0 Then
                Dim counter As Integer = 0
                Dim TotalCount As Integer = rs.RecordCount
                IP.GaugeMaxValue = TotalCount
                rs.MoveFirst()
                Do While Not rs.EOF
                    If UnloadMeFlag Then Exit Do
                    IP.TryDoEvents()

                    counter += 1
                    r = x.Def2RecFromRecordset(rs)

                    With GridDataTable
                        Dim row As DataRow = .NewRow
                        Dim handlesstring As String = String.Empty

                        ' Later handles are added only when Handle1 is above zero, and each zero
                        ' handle is skipped. For example, handles 3, 0, 7 give "3,7". A zero
                        ' Handle1 gives an empty list whatever the other handles hold.
                        If r.Handle1 > 0 Then
                            handlesstring = r.Handle1.ToString
                            If r.Handle2 > 0 Then handlesstring &= "," & r.Handle2.ToString
                            If r.Handle3 > 0 Then
                                handlesstring &= "," & r.Handle3.ToString
                            End If
                            If r.Handle4 > 0 Then
                                handlesstring &= "," & r.Handle4.ToString
                            End If
                            If r.Handle5 > 0 Then
                                handlesstring &= "," & r.Handle5.ToString
                            End If
                            If r.Handle6 > 0 Then
                                handlesstring &= "," & r.Handle6.ToString
                            End If
                            If r.Handle7 > 0 Then
                                handlesstring &= "," & r.Handle7.ToString
                            End If
                        End If

                        row(FIELDNAME_DEF2_ID) = r.Def2Id
                        row(FIELDNAME_PHP_FILENAME) = r.PhpFilename
                        row(FIELDNAME_CALLNAME) = Def2Rout.Def2CleanCallName(r.CallName)
                        row(FIELDNAME_AUTHOR_ID1) = r.AuthorId1
                        row(FIELDNAME_AUTHOR_ID2) = r.AuthorId2
                        row(FIELDNAME_AUTHOR_ID3) = r.AuthorId3
                        ' A year of zero or one character is not stored, so the cell stays DBNull.
                        If r.YearWritten.Length > 1 Then
                            row(FIELDNAME_YEAR_WRITTEN) = r.YearWritten
                        End If
                        row(FIELDNAME_HANDLE_LIST) = handlesstring
                        row(FIELDNAME_LEVEL_IND1) = r.LevelInd1
                        row(FIELDNAME_LEVEL_IND2) = r.LevelInd2
                        row(FIELDNAME_LEVEL_IND3) = r.LevelInd3
                        row(FIELDNAME_JAPANESE_FLAG) = r.JapaneseFlag
                        row(FIELDNAME_GERMAN_FLAG) = r.GermanFlag
                        row(FIELDNAME_SWEDISH_FLAG) = r.SwedishFlag
                        row(FIELDNAME_DANISH_FLAG) = r.DanishFlag
                        row(FIELDNAME_CZECH_FLAG) = r.CzechFlag
                        row(FIELDNAME_CHINESE_FLAG) = r.ChineseFlag
                        row(FIELDNAME_JAPANESE_TRANSLATOR_ID) = r.JapaneseTranslatorId
                        row(FIELDNAME_GERMAN_TRANSLATOR_ID) = r.GermanTranslatorId
                        row(FIELDNAME_SWEDISH_TRANSLATOR_ID) = r.SwedishTranslatorId
                        row(FIELDNAME_DANISH_TRANSLATOR_ID) = r.DanishTranslatorId
                        row(FIELDNAME_CZECH_TRANSLATOR_ID) = r.CzechTranslatorId
                        row(FIELDNAME_CHINESE_TRANSLATOR_ID) = r.ChineseTranslatorId
                        row(FIELDNAME_ENGLISH_SUBDEF_TEXT) = r.EnglishSubDefText
                        row(FIELDNAME_JAPANESE_SUBDEF_TEXT) = r.JpSubDefText
                        row(FIELDNAME_GERMAN_SUBDEF_TEXT) = r.DeSubDefText
                        row(FIELDNAME_SWEDISH_SUBDEF_TEXT) = r.SeSubDefText
                        row(FIELDNAME_DANISH_SUBDEF_TEXT) = r.DkSubDefText
                        row(FIELDNAME_CZECH_SUBDEF_TEXT) = r.CzSubDefText
                        row(FIELDNAME_CHINESE_SUBDEF_TEXT) = r.CnSubDefText
                        row(FIELDNAME_ANIMATE_LINK) = r.AnimateLink
                        .Rows.Add(row)
                    End With
                    IP.GaugeValue = counter
                    rs.MoveNext()
                Loop

            End If

            DatabaseRout2X.RecordsetClose(rs)
            rs = Nothing

            x.MyDispose()
            x = Nothing
            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)
            XtraGridRout1X.XtraGridTopRowIndexPut(GridControl1, SaveTopRowIndex)
            XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, CurrentRecordId, 1)

            SkipAfterNavigateFlag = False
            AfterNavigate()

            IP.EndForm()
            IP = Nothing
            Call MeUpdateButtons()
        Catch excep As System.Exception
            If rs IsNot Nothing Then DatabaseRout2X.RecordsetClose(rs)
            If x IsNot Nothing Then x.MyDispose()
            If IP IsNot Nothing Then IP.EndForm()
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
        ' Cleared outside the Try so that a failed load does not block later loads or closing.
        LoadDataIpFlag = False
        SkipAfterNavigateFlag = False
        If UnloadMeFlag Then
            Close()
        End If
    End Sub

    Private Sub ToolbarInitialize()
        Try
            Call ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.VIEW), 124, "New window", mnuViewSeparate)
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.VIEW_ELLAVAN_DOT_NET), 150, "View item on web  (www.ellavan.net)", mnuViewOnWeb)
            Call ToolbarRoutX.TbSep(Toolbar1)
            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", mnuGridCustomize)
            Call ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            Call SetPictureRout.MenuSetIcon(mnuFileClose, 117)
            ' Uses the same image numbers as the matching toolbar buttons.
            Call SetPictureRout.MenuSetIcon(mnuViewSeparate2, 124)  ' right click
            Call SetPictureRout.MenuSetIcon(mnuViewOnWeb2, 150)
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub mnuViewSeparate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewSeparate.Click
        Call MeViewSeparateWindow()
    End Sub

    Private Sub mnuViewOnWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOnWeb.Click
        Call MeViewWeb()
    End Sub

    Private Sub panelContainer_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles panelContainer.Resize
        call MePreviewResize()
    End Sub

	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Ignores toolbar clicks while an earlier click is still being handled.
        Static InProcess As Boolean = False
        If InProcess Then Exit Sub
        InProcess = True
		' Val returns 0 for a Tag with no leading number.
		Dim Button As Double = Val(eventArgs.ClickedItem.Tag)
		If Button = TB(IM.VIEW) Then 
			MeViewSeparateWindow()
		ElseIf Button = TB(IM.VIEW_ELLAVAN_DOT_NET) Then 
			MeViewWeb()
		ElseIf Button = TB(IM.GRID_CUSTOMIZE) Then 
			MeGridCustomize()
		End If
        InProcess = False
	End Sub
	
	''' <summary>
	''' Runs only after Load has finished and outside a refill.
	''' </summary>
	Private Sub AfterNavigate()
		If FormLoadIpFlag Then Exit Sub
		If SkipAfterNavigateFlag Then Exit Sub
		MeUpdateButtons()
		RefreshPreview()
	End Sub
	
	''' <summary>
	''' Enables or disables the view actions and sets the ID label to match the focused row.
	''' </summary>
	Private Sub MeUpdateButtons()
		Try
			Dim RecordId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
			' An ID of zero or below means no record is focused. The toolbar, the main menu and
			' the context menu all get the same enabled state.
			Dim AnySelected As Boolean = RecordId > 0
            Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.VIEW_ELLAVAN_DOT_NET), AnySelected)
            mnuViewOnWeb.Enabled = AnySelected
            mnuViewOnWeb2.Enabled = AnySelected
            Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.VIEW), AnySelected)
            mnuViewSeparate.Enabled = AnySelected
            mnuViewSeparate2.Enabled = AnySelected
			
			If AnySelected Then 
				lblUniqueId.Text = "ID: " & RecordId
			Else
				lblUniqueId.Text = ""
			End If
		Catch excep As System.Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try

	End Sub
	
	Private Sub MeViewWeb()
		Try
			Dim RecordId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
			' Nothing opens without a focused record or without an internet connection.
			If RecordId <= 0 Then Exit Sub
			
			If Not WebMiscRout.GotInternetConnection("Def2.ViewWeb", True) Then Exit Sub
			
			Dim Caption As String = "Def2 Table at www.ellavan.net"
            Dim URL As String = "https://www.ellavan.net/def/viewsubcall.php?Def2Id=" & RecordId
            Call WebBrowserX.MyWebBrowser(MyMsgBox2X.MMB2.MSIE, URL, Caption, "Def2Web", "Def2Web", "", "", 35)
		Catch excep As System.Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
    Private Sub cmdPreviewClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
        ShowPreviewPaneFlag = False
        UpdatePreviewVisibility()
    End Sub

    Private Sub cmdPreviewOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
        ShowPreviewPaneFlag = True
        UpdatePreviewVisibility()
        RefreshPreview()
    End Sub
    Private Sub UpdatePreviewVisibility()
        Try
            mnuDisplayShowPreviewPane.Checked = ShowPreviewPaneFlag
            panelContainer.Visible = ShowPreviewPaneFlag
            cmdPreviewClose.Visible = ShowPreviewPaneFlag
            ' Exactly one of the two preview buttons is visible at a time.
            cmdPreviewOpen.Visible = Not ShowPreviewPaneFlag

            ' The pane and the buttons overlap the grid. BringToFront keeps whichever is visible
            ' above it.
            If ShowPreviewPaneFlag Then
                panelContainer.BringToFront()
                cmdPreviewClose.BringToFront()
            Else
                cmdPreviewOpen.BringToFront()
            End If
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub
    Private Sub mnuDisplayShowPreviewPane_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
        ShowPreviewPaneFlag = Not ShowPreviewPaneFlag
        UpdatePreviewVisibility()
    End Sub
    Private Sub MePreviewResize()
        Call PreviewRout.PreviewResize(GridControl1, panelContainer, WebBrowserPreview, cmdPreviewClose, cmdPreviewOpen, True)
    End Sub

    ''' <summary>
    ''' Defines the grid columns and then builds GridDataTable from them. The saved layout is
    ''' applied last, over the columns just created.
    ''' </summary>
    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_DEF2_ID, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_PHP_FILENAME, 80, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_CALLNAME, 260, -1, "", 66, "")
                .ColumnAdd(FIELDNAME_AUTHOR_ID1, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_AUTHOR_ID2, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_AUTHOR_ID3, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_YEAR_WRITTEN, 80, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_HANDLE_LIST, 80, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LEVEL_IND1, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_LEVEL_IND2, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_LEVEL_IND3, 80, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_JAPANESE_FLAG, 80, -1, "", 2, "Japanese")
                .ColumnAdd(FIELDNAME_GERMAN_FLAG, 80, -1, "", 2, "German")
                .ColumnAdd(FIELDNAME_SWEDISH_FLAG, 80, -1, "", 2, "Swedish")
                .ColumnAdd(FIELDNAME_DANISH_FLAG, 80, -1, "", 2, "Danish")
                .ColumnAdd(FIELDNAME_CZECH_FLAG, 80, -1, "", 2, "Czech")
                .ColumnAdd(FIELDNAME_CHINESE_FLAG, 80, -1, "", 2, "Chinese")
                ' Translator IDs and texts are added with width 0, unlike the 80-pixel columns
                ' above.
                .ColumnAdd(FIELDNAME_JAPANESE_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_GERMAN_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_SWEDISH_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_DANISH_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_CZECH_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_CHINESE_TRANSLATOR_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_ENGLISH_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_JAPANESE_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_GERMAN_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_SWEDISH_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_DANISH_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_CZECH_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_CHINESE_SUBDEF_TEXT, 0, -1, "", 1024, "")
                .ColumnAdd(FIELDNAME_ANIMATE_LINK, 80, -1, "", 2, "")
            End With
            Call XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 68, 3)
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo,
                                                     MainX.GifImageList, FIELDNAME_DEF2_ID)
            XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_CALLNAME,
                                                        XtraGridRout1X.XtraGridSort.Ascending)
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub
    Private Sub RefreshPreview()
        ' A hidden pane is not refreshed. cmdPreviewOpen calls this method again after it shows
        ' the pane.
        If Not ShowPreviewPaneFlag Then Exit Sub

        ' Blocks reentry while a preview file is being written or loaded.
        Static InProcess As Boolean = False
        If InProcess Then Exit Sub
        InProcess = True
        Try
            Dim RecordId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            ' PreviewId follows the focus even when no record is focused. PreviewPathname is
            ' assigned only when a record is previewed.
            PreviewId = RecordId
            If RecordId <= 0 Then
                WebBrowserPreview.Visible = False
            Else
                WebBrowserPreview.Visible = True
                PreviewPathname = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, "preview_def2.html")

                Dim PreviewError As Boolean
                DefRoutX.Def2GetHtml(RecordId, PreviewPathname, PreviewError)
                ' Navigation is skipped when the HTML could not be written, so the browser keeps
                ' the previous page.
                If Not PreviewError Then
                    WebBrowserRoutX.WebBrowserNavigate(WebBrowserPreview, PreviewPathname, PreviewError, 0)
                End If

                ' Run again so that the pane and the close button stay above the grid once the
                ' browser is shown.
                UpdatePreviewVisibility()
            End If

        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
        InProcess = False
    End Sub
    ''' <summary>
    ''' Writes the preview file for the focused row and opens it, with the record ID in the
    ''' caption.
    ''' </summary>
    Private Sub MeViewSeparateWindow()
		Try
			Dim RecordId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
			If RecordId <= 0 Then Exit Sub
			Dim Pathname As String = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, "preview_def2.html")
			Dim PreviewError As Boolean
			DefRoutX.Def2GetHtml(RecordId, Pathname, PreviewError)
			If PreviewError Then Exit Sub
			Dim Caption As String = "Def2 ID: " & RecordId

            Call WebBrowserX.MyWebBrowser(MyMsgBox2X.MMB2.NONE, Pathname, Caption, GRID_SAVE, GRID_SAVE, "", "", 43)
			
		Catch excep As System.Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub MeGridCustomize()
		Call XtraGridCustomizeX.XtraGridCustomize(GridControl1, MeGridInfo, "Def2 Table", CSDS1.OutputFolder)
	End Sub
	
	Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
		MeGridCustomize()
	End Sub
	
	Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
		' Double-clicks are ignored while a load is running.
		If LoadDataIpFlag Then Exit Sub
		If Not XtraGridRout1X.XtraGridDoubleClickOkay(GridControl1) Then Exit Sub
		MeViewSeparateWindow()
	End Sub
	
	Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
		' Starting a timer that is already running does not restart it. So focus, row count and
		' selection changes that arrive within 300 ms fold into a single tick and a single preview
		' refresh.
		TimerAfterNavigate.Start()
	End Sub
	
	Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
		TimerAfterNavigate.Start()
		
	End Sub
	
	Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
		TimerAfterNavigate.Start()
	End Sub
	
	Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
		' Stopped first so that each burst of grid events runs AfterNavigate only once.
		TimerAfterNavigate.Stop()
		AfterNavigate()
	End Sub
	
	Private Sub mnuViewSeparate2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewSeparate2.Click
		MeViewSeparateWindow()
	End Sub
	
	Private Sub mnuViewOnWeb2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewOnWeb2.Click
		MeViewWeb()
	End Sub
	
	
	Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
		Try
			Select Case e.Column.FieldName
				Case FIELDNAME_CZECH_FLAG, _
                        FIELDNAME_GERMAN_FLAG, _
                        FIELDNAME_DANISH_FLAG, _
                        FIELDNAME_SWEDISH_FLAG, _
                        FIELDNAME_JAPANESE_FLAG, _
                        FIELDNAME_CHINESE_FLAG
                    ' Only non-null flag cells are reformatted. Convert.ToBoolean throws on a
                    ' value it cannot convert, and the Catch below reports it.
                    If Not IsDBNull(e.CellValue) Then
                        e.DisplayText = Y_Or_N.BooleanToStrYesOrEmpty(Convert.ToBoolean(e.CellValue))
                    End If
			End Select
		Catch excep As System.Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub

    Private Sub mnuReplaceDataFromWebBackupFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReplaceDataFromWebBackupFiles.Click
        Try
            Dim saveFlag As Boolean
            Dim x As New clsEllavanChestDatabase
            x.ReplaceDataFromWebBackupFiles(Me, saveFlag)
            x.MyDispose()
            x = Nothing
            ' The grid reloads only when the replace reports that data was saved.
            If saveFlag Then
                LoadData()
            End If
        Catch excep As System.Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub
End Class
