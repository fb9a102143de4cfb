Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The rest of the chest definitions view: start and close, the level and call lists, the history,
''' links between definitions, searching, and the update of the definitions from the web site.
''' </summary>
Partial Friend Class frmEllavanChestDefinitions

    ''' <summary>The levels of comboLevel, their codes in the level database and in the web's index files.</summary>
    Private Shared ReadOnly LEVEL_NAMES() As String = {"Mainstream", "Plus", "A1", "A2", "C1", "C2", "C3A", "C3B", "C4"}
    ''' <summary>
    ''' Each entry lines up by position with LEVEL_NAMES. Me_Load and UpdateCallList pass it to
    ''' LEVROUTX.LevelIndexFromLevelStr, and UpdateSingleLevelFromWeb maps a level index back to a
    ''' position by finding the upper-cased level string in this array.
    ''' </summary>
    Private Shared ReadOnly LEVEL_STRS() As String = {"MS", "PL", "A1", "A2", "C1", "C2", "C3A", "C3B", "C4"}
    ''' <summary>
    ''' Builds the index page file name "index_" &amp; code &amp; ".php". For example, position 1
    ''' gives "index_plus.php", which is both the web page fetched and the PhpFilename key looked up
    ''' in the database.
    ''' </summary>
    Private Shared ReadOnly LEVEL_CODES() As String = {"ms", "plus", "a1", "a2", "c1", "c2", "c3a", "c3b", "c4"}
    ''' <summary>
    ''' Sets the number of usable history slots. HistoryList is sized one larger so that indexes 1
    ''' to this value can hold entries, while slot 0 is never filled by HistoryAdd.
    ''' </summary>
    Private Const DEFAULT_MAX_N_HISTORY As Integer = 50
    ''' <summary>
    ''' While True, HistoryAdd records nothing. HistoryMove, MeRefresh and cmdLang_Click raise it
    ''' around a redisplay, so revisiting or reloading a page does not push a new entry or drop the
    ''' forward entries.
    ''' </summary>
    Private HistoryMoveIpFlag As Boolean = False

#Region "Start and close"

    ''' <summary>
    ''' The database must exist before the call list is built, and the list must be built before
    ''' ShowDef, because ShowDef displays CurEllavanChestId, which is chosen here from DesiredHandle
    ''' or the registry.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            SetPictureRout.FormSetIcon(Me, 181)
            EllavanChestDatabase = New clsEllavanChestDatabase
            MaxNHistory = DEFAULT_MAX_N_HISTORY
            ' ReDim gives indexes 0 to MaxNHistory. Every slot is marked empty and HistoryPtr 0
            ' means "no current entry", so Back and Forward start disabled.
            ReDim HistoryList(MaxNHistory)
            For I As Integer = 0 To MaxNHistory
                HistoryList(I).CcId = HISTORY_ID_NONE
            Next I
            HistoryPtr = 0

            ' Generated pages (search results, all items) navigate to this blank file first and
            ' then replace its inner HTML, so the file has to exist in the temp folder.
            BlankPathname = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, BLANK_FILENAME)
            HtmlCreateBlankFile(BlankPathname, "")
            CssPathname = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, "webdef.css")
            ' The style sheet is written only when it is missing, so an existing file in the temp
            ' folder is kept as it is.
            If Not ExistFile(CssPathname) Then
                Dim Dummy As Boolean
                FileRoutX.FileContentsWriteString(CssPathname, "body { font-family: Arial, sans-serif; font-size: 11pt; }", Dummy)
            End If

            ' The same flag also decides whether ToolbarInitialize adds the update and delete
            ' buttons.
            Dim PrivateFlag As Boolean = Csds2X.PrivateMenusVisible
            mnuTools.Visible = PrivateFlag
            mnuViewInnerHtmlSource.Visible = PrivateFlag
            mnuViewEllavanChestDbEnglishText.Visible = PrivateFlag
            ToolbarInitialize()

            ' Reads the stored language and clamps it to 1..7, defaulting to 1.
            ' UpdateLanguageMenus then checks the matching menu item.
            DesiredLanguageInd = RegistryReadInt32WithRange(REG_LANGUAGE_IND, 1, 7, 1)
            UpdateLanguageMenus()
            ' Stays True while comboLevel is filled and selected and the call list is built.
            ' UpdateCallList saves the value it finds and restores it, so only the following
            ' assignment clears it.
            SkipUpdateFlag = True
            comboLevel.Items.Clear()
            comboLevel.Items.AddRange(LEVEL_NAMES)
            ' The saved level is clamped to 0..8, the range of LEVEL_NAMES, defaulting to 1
            ' (Plus).
            comboLevel.SelectedIndex = RegistryReadInt32WithRange(REG_LEVEL_INDEX, 0, LEVEL_NAMES.Length - 1, 1)
            UpdateCallList()
            SkipUpdateFlag = False

            CurEllavanChestId = -1
            ' A handle passed in takes priority. When it is absent or maps to no definition, the
            ' id saved at the last close is used, and -1 if none was saved.
            If DesiredHandle > 0 Then CurEllavanChestId = EllavanChestDatabase.EllavanChestIdFromHandle(DesiredHandle)
            If CurEllavanChestId <= 0 Then CurEllavanChestId = RegistryReadInt32(REG_CCID, -1)

            ' The saved size and position are restored before MeResize, so that the layout is
            ' computed for the restored client area.
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Name, 0)
            MeResize()
            ShowDef()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' SelectedIndex -1 (nothing selected) is not written, so the previously stored level
            ' survives.
            If comboLevel.SelectedIndex >= 0 Then RegistryWriteInt32(REG_LEVEL_INDEX, comboLevel.SelectedIndex)
            If CurEllavanChestId > 0 Then RegistryWriteInt32(REG_CCID, CurEllavanChestId)
            RegistryWriteInt32(REG_LANGUAGE_IND, DesiredLanguageInd)
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Runs outside the Try, so the database is released even if saving the settings throws.
        If EllavanChestDatabase IsNot Nothing Then EllavanChestDatabase.MyDispose()
        EllavanChestDatabase = Nothing
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Skipped while minimized, when the client area has no usable size for the browser.
        If WindowState <> FormWindowState.Minimized Then MeResize()
    End Sub

    ''' <summary>Toolbar under the menu, the filter panel under it, the browser in the rest.</summary>
    Private Sub MeResize()
        ' Stacks the toolbar under the menu, the filter panel 2 pixels below it and the browser 2
        ' pixels below that. The browser height is clamped at 0 so a very short window does not
        ' give a negative size.
        Try
            ScaleWidth = ClientRectangle.Width
            Toolbar1.Location = New Point(0, MainMenu1.Bottom)
            panelFilter.SetBounds(0, Toolbar1.Bottom + 2, ScaleWidth, panelFilter.Height)
            Dim Top As Integer = panelFilter.Bottom + 2
            WebBrowser1.SetBounds(0, Top, ScaleWidth, Math.Max(0, ClientRectangle.Height - Top))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each button is tied to a menu item through TbAddWithMenu, except Delete, which is added with
    ''' TbAdd. Toolbar1_ItemClicked dispatches on the numeric Tag, comparing it with these TB(IM...)
    ''' values.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.WEB_HOME), 129, "Home", mnuHome)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.BACK), 53, "Back  (Alt+Left Arrow)", mnuBack)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FORWARD), 54, "Forward  (Alt+Right Arrow)", mnuForward)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FIRST), 25, "First definition in list", mnuFirst)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PREVIOUS), 26, "Previous definition in list", mnuPrevious)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.NEXT), 27, "Next definition in list", mnuNext)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LAST), 28, "Last definition in list", mnuLast)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FIND_GLOBAL), 191, "Search all definitions", mnuSearchAll)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FIND_ON_PAGE), 2, "Find on this page  (Ctrl+F)", mnuFindOnThisPage)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PRINT), 20, "Print", mnuPrint)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.REFRESH), 216, "Refresh  (F5)", mnuRefresh)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.VIEW_ELLAVAN_DOT_NET), 150, "View item on web", mnuViewItemOnWeb)
            If Csds2X.PrivateMenusVisible Then
                ToolbarRoutX.TbSep(Toolbar1)
                ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.UPDATE_ITEM_FROM_WEB), 97, "Update this item from web", mnuUpdateCurrentItemFromWeb)
                ToolbarRoutX.TbAdd(Toolbar1, TB(IM.DELETE), 56, "Delete this definition")
            End If
            ' Runs after all buttons, including the optional ones, are added.
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Items with no Tag, such as separators, do nothing.
        If e.ClickedItem.Tag Is Nothing Then Exit Sub
        Select Case Val(e.ClickedItem.Tag)
            Case TB(IM.WEB_HOME) : MeHome()
            Case TB(IM.BACK) : HistoryMove(-1)
            Case TB(IM.FORWARD) : HistoryMove(1)
            Case TB(IM.FIRST) : MeMoveInList(0)
            ' With nothing selected, SelectedIndex is -1, so Previous asks for -2 and MeMoveInList
            ' ignores it, while Next asks for 0 and selects the first item.
            Case TB(IM.PREVIOUS) : MeMoveInList(comboCallConcept.SelectedIndex - 1)
            Case TB(IM.NEXT) : MeMoveInList(comboCallConcept.SelectedIndex + 1)
            Case TB(IM.LAST) : MeMoveInList(comboCallConcept.Items.Count - 1)
            Case TB(IM.FIND_GLOBAL) : MeSearchAll()
            Case TB(IM.FIND_ON_PAGE) : WebBrowserRoutX.WebBrowserFindOnPage(WebBrowser1)
            Case TB(IM.PRINT) : WebBrowserRoutX.WebBrowserPrintPreview(WebBrowser1)
            Case TB(IM.REFRESH) : MeRefresh()
            Case TB(IM.VIEW_ELLAVAN_DOT_NET) : MeViewItemOnWeb()
            Case TB(IM.UPDATE_ITEM_FROM_WEB) : MeUpdateCurrentItemFromWeb()
            Case TB(IM.DELETE) : MeDelete()
        End Select
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyData
            Case Keys.Alt Or Keys.Left : HistoryMove(-1)
            Case Keys.Alt Or Keys.Right : HistoryMove(1)
            Case Keys.F5 : MeRefresh()
            Case Keys.Control Or Keys.F : WebBrowserRoutX.WebBrowserFindOnPage(WebBrowser1)
            ' Only the four listed keys set Handled; every other key passes on untouched.
            Case Else : Exit Sub
        End Select
        e.Handled = True
    End Sub

#End Region

#Region "Lists and navigation"

    ''' <summary>The web address of a level's index page; "plus" gives .../index_plus.php.</summary>
    Private Function IndexPathname(ByVal LevelCode As String) As String
        Return HTTP_DEF & "index_" & LevelCode & ".php"
    End Function

    ''' <summary>
    ''' Fills comboCallConcept with the level's index page (LevelIndexIRec) and then, by name, the
    ''' definitions with a handle at the level of comboLevel.
    ''' </summary>
    Private Sub UpdateCallList()
        ' The flag is saved and restored rather than cleared, so a call made from Me_Load, which
        ' has already set it True, leaves it True for Me_Load to clear.
        Dim SaveSkip As Boolean = SkipUpdateFlag
        Try
            Dim L As Integer = comboLevel.SelectedIndex
            ' Exit Try still reaches the flag restore and UpdateNavButtons below.
            If L < 0 OrElse EllavanChestDatabase Is Nothing Then Exit Try
            SkipUpdateFlag = True
            Dim LevelIndex As Integer = LEVROUTX.LevelIndexFromLevelStr(LEVEL_STRS(L))
            LevelIndexIRec = EllavanChestDatabase.EllavanChestIdFromPhpFilename("index_" & LEVEL_CODES(L) & ".php")
            comboCallConcept.BeginUpdate()
            ComboBoxRoutX.ComboBoxClear(comboCallConcept)
            ' The level's index page goes first, and only when the database holds it (id > 0).
            If LevelIndexIRec > 0 Then ComboBoxRoutX.ComboBoxAddItem(comboCallConcept, LEVEL_NAMES(L) & " Index", LevelIndexIRec)
            Dim Rs As DAO.Recordset = EllavanChestDatabase.GetAllRecords()
            If Rs IsNot Nothing Then
                Do Until Rs.EOF
                    Dim Rec As EllavanChestDefX.EllavanChestRecord = EllavanChestDatabase.EllavanChestRecFromRecordset(Rs)
                    ' Index pages are left out of the by-name part, since the current level's
                    ' index is already at the top.
                    If Not Rec.PhpFilename.StartsWith("index_") Then
                        ' Checks handle slots 1 to 10. A definition is added once, at its first
                        ' handle whose level matches; Exit For stops a second match from adding it
                        ' again.
                        For P As Integer = 1 To 10
                            If Rec.HandleArray(P) > 0 AndAlso Csds2X.ListDatabase.HandleToLevelIndex(Rec.HandleArray(P)) = LevelIndex Then
                                ComboBoxRoutX.ComboBoxAddItem(comboCallConcept, MeCleanName(Rec.CallName), Rec.EllavanChestId)
                                Exit For
                            End If
                        Next P
                    End If
                    Rs.MoveNext()
                Loop
                RecordsetClose(Rs)
            End If
            comboCallConcept.EndUpdate()
            ' Reselects the shown definition if it is in the new list.
            ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboCallConcept, CurEllavanChestId, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Runs after the Catch as well, so a failure while filling the list still restores the
        ' flag and refreshes the buttons.
        SkipUpdateFlag = SaveSkip
        UpdateNavButtons()
    End Sub

    ''' <summary>A call name as plain text: tags and escapes removed.</summary>
    Private Shared Function MeCleanName(ByVal CallName As String) As String
        ' Tags are removed first, then \" becomes " and &amp; becomes &. For example,
        ' "<B>Swing</B> \"Thru\" &amp; Back" gives "Swing "Thru" & Back". Other entities are left
        ' as they are.
        Return Regex.Replace(CallName, "<[^>]*>", "").Replace("\""", """").Replace("&amp;", "&").Trim
    End Function

    Private Sub UpdateNavButtons()
        Try
            ' Counts the filled slots ahead of the pointer. For example, with HistoryPtr 3, slots
            ' 4 and 5 filled and slot 6 empty, NHistory ends at 5 and Forward is enabled.
            Dim NHistory As Integer = HistoryPtr
            Do While NHistory < MaxNHistory AndAlso HistoryList(NHistory + 1).CcId <> HISTORY_ID_NONE
                NHistory += 1
            Loop
            Dim Ind As Integer = comboCallConcept.SelectedIndex
            Dim N As Integer = comboCallConcept.Items.Count
            ' Slot 1 is the oldest entry, so Back needs at least slot 2 to be current.
            mnuBack.Enabled = HistoryPtr > 1
            mnuForward.Enabled = HistoryPtr < NHistory
            ' With items present but none selected (Ind = -1), First, Next and Last are enabled
            ' and Previous is not. With no items (N = 0), Ind -1 < -1 is False, so Next stays
            ' disabled.
            mnuFirst.Enabled = N > 0 AndAlso Ind <> 0
            mnuPrevious.Enabled = Ind > 0
            mnuNext.Enabled = Ind < N - 1
            mnuLast.Enabled = N > 0 AndAlso Ind <> N - 1
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.BACK), mnuBack.Enabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.FORWARD), mnuForward.Enabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.FIRST), mnuFirst.Enabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.PREVIOUS), mnuPrevious.Enabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NEXT), mnuNext.Enabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.LAST), mnuLast.Enabled)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeMoveInList(ByVal NewIndex As Integer)
        ' Indexes outside the list are ignored, which is how First, Previous, Next and Last behave
        ' at the ends.
        If NewIndex >= 0 AndAlso NewIndex < comboCallConcept.Items.Count Then comboCallConcept.SelectedIndex = NewIndex
    End Sub

    Private Sub MeHome()
        ' Clears the current id so that ShowDef has no definition to show.
        CurEllavanChestId = -1
        ShowDef()
    End Sub

    ''' <summary>
    ''' LevelIndexIRec is the value last set by UpdateCallList. When it is not positive, the
    ''' displayed page does not change.
    ''' </summary>
    Private Sub MeShowLevelIndex(ByVal L As Integer)
        comboLevel.SelectedIndex = L
        If LevelIndexIRec > 0 Then
            CurEllavanChestId = LevelIndexIRec
            ShowDef()
        End If
    End Sub

    Private Sub MeRefresh()
        UpdateCallList()
        ' Redisplays the current definition without adding a history entry.
        HistoryMoveIpFlag = True
        ShowDef()
        HistoryMoveIpFlag = False
    End Sub

    ''' <summary>
    ''' Adds the definition (or, with id 0, the search) shown after the current entry and drops the
    ''' entries ahead of it; nothing is added while moving through the history.
    ''' </summary>
    Private Sub HistoryAdd(ByVal CcId As Integer, ByVal SearchStr As String)
        Try
            If Not HistoryMoveIpFlag Then
                ' A repeat of the current entry (same id and same search text) adds nothing. This
                ' check only applies once at least one entry exists.
                If HistoryPtr > 0 AndAlso HistoryList(HistoryPtr).CcId = CcId AndAlso HistoryList(HistoryPtr).SearchStr = SearchStr Then Exit Try
                ' When the last slot is in use, slots 2..Max move down to 1..Max-1, dropping the
                ' oldest. For example, with Max 50 and HistoryPtr 50, 49 entries shift, HistoryPtr
                ' becomes 49 and the increment below writes the new entry to slot 50.
                If HistoryPtr >= MaxNHistory Then
                    Array.Copy(HistoryList, 2, HistoryList, 1, MaxNHistory - 1)
                    HistoryPtr = MaxNHistory - 1
                End If
                HistoryPtr += 1
                HistoryList(HistoryPtr).CcId = CcId
                HistoryList(HistoryPtr).ScrollTop = 0
                HistoryList(HistoryPtr).SearchStr = SearchStr
                ' Marks every slot ahead of the new entry as empty, which discards the forward
                ' history, as in a browser.
                For I As Integer = HistoryPtr + 1 To MaxNHistory
                    HistoryList(I).CcId = HISTORY_ID_NONE
                Next I
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Runs even while HistoryMoveIpFlag is set, so the buttons always reflect the current
        ' pointer.
        UpdateNavButtons()
    End Sub

    Private Sub HistoryMove(ByVal Delta As Integer)
        Try
            Dim NewPtr As Integer = HistoryPtr + Delta
            ' Targets below 1, past the array, or at an empty slot are refused before any state
            ' changes.
            If NewPtr < 1 OrElse NewPtr > MaxNHistory OrElse HistoryList(NewPtr).CcId = HISTORY_ID_NONE Then Exit Sub
            ' Saves the scroll position of the page being left, so that coming back to it restores
            ' the same position.
            HistoryList(HistoryPtr).ScrollTop = WebBrowserRoutX.WebBrowserTopLineGet(WebBrowser1)
            HistoryPtr = NewPtr
            HistoryMoveIpFlag = True
            ' Id 0 marks a search entry, which is replayed from its stored text. Any other id is
            ' shown as a definition.
            If HistoryList(HistoryPtr).CcId = 0 Then
                MeSearchAll2(HistoryList(HistoryPtr).SearchStr)
            Else
                CurEllavanChestId = HistoryList(HistoryPtr).CcId
                ShowDef()
            End If
            ' Scrolling is applied after the page is rebuilt. A stored 0 (new entries start at 0)
            ' leaves the page at the top.
            If HistoryList(HistoryPtr).ScrollTop > 0 Then WebBrowserRoutX.WebBrowserTopLineSet(WebBrowser1, HistoryList(HistoryPtr).ScrollTop)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Cleared outside the Try, so an exception cannot leave history recording switched off.
        HistoryMoveIpFlag = False
        UpdateNavButtons()
    End Sub

    ''' <summary>
    ''' Links to a definition page of the web site (or a relative .php link) show that definition
    ''' from the database; other web links open in the system's browser.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            Dim Url As String = e.Url.ToString
            ' about: URLs, such as the blank page set up for generated content, load normally.
            If Url.StartsWith("about:") Then Exit Sub
            ' Takes the last path segment and maps .php4 to .php. For example, ".../swing.php4"
            ' gives "swing.php", which is then looked up as a PhpFilename.
            Dim Filename As String = e.Url.Segments(e.Url.Segments.Length - 1).Replace(".php4", ".php")
            ' The search and all-items pages link to HTTP_DEF & PhpFilename, so clicking one of
            ' those links arrives here and is served from the database.
            If Filename.EndsWith(".php", StringComparison.OrdinalIgnoreCase) Then
                Dim Id As Integer = EllavanChestDatabase.EllavanChestIdFromPhpFilename(Filename)
                If Id > 0 Then
                    e.Cancel = True
                    CurEllavanChestId = Id
                    ShowDef()
                    Exit Sub
                End If
            End If
            ' Local files not matched above, such as the blank page, load in place. Any other web
            ' address is cancelled and handed to the system's browser.
            If e.Url.IsFile Then Exit Sub
            e.Cancel = True
            ShellOpenUrl(Url)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Relative image sources of a definition are taken from the web site.</summary>
    Private Sub ReplaceImages(ByRef CallText As String)
        ' Matches only double-quoted SRC values, in any case. Sources starting with http:, https:,
        ' file: or data: are left alone, and a leading "./" is dropped. For example,
        ' SRC="./img/a.gif" becomes SRC=" & HTTP_DEF & "img/a.gif".
        CallText = Regex.Replace(CallText, "(SRC\s*=\s*"")(?!https?:|file:|data:)(?:\./)?([^""]+"")", "$1" & HTTP_DEF & "$2", RegexOptions.IgnoreCase)
    End Sub

    Private Sub MeViewItemOnWeb()
        ' With no current definition, the site's root address is opened.
        If CurPhpFilename.Length > 0 Then ShellOpenUrl(HTTP_DEF & CurPhpFilename) Else ShellOpenUrl(HTTP_DEF)
    End Sub

#End Region

#Region "Search"

    Private Sub MeSearchAll()
        ' The text box has priority. The FindWhat dialog is used only when the box is empty, and
        ' its text is copied back into the box for the next search.
        Dim SearchStr As String = txtFind.Text.Trim
        If SearchStr.Length = 0 Then
            Dim MatchCaseFlag As Boolean
            Dim FindResult As EnumFindWhatResult
            FindWhat(Me, SearchStr, "Search All Definitions", "EllavanChestSearchStr", 20, FindResult, MatchCaseFlag, 4)
            ' The search goes ahead only when the dialog returns NEXT with non-empty text.
            If FindResult <> EnumFindWhatResult.NEXT OrElse SearchStr.Trim.Length = 0 Then Exit Sub
            txtFind.Text = SearchStr
        End If
        MeSearchAll2(SearchStr)
    End Sub

    ''' <summary>A page of links to the definitions whose name or English text holds the text.</summary>
    Private Sub MeSearchAll2(ByVal SearchStr As String)
        ' IndexOf with an empty string returns 0, so an empty SearchStr would list every
        ' definition.
        Try
            Dim S As New StringBuilder
            Dim N As Integer = 0
            Dim Rs As DAO.Recordset = EllavanChestDatabase.GetAllRecords()
            ' Without a recordset nothing is shown and no history entry is added.
            If Rs Is Nothing Then Exit Sub
            Do Until Rs.EOF
                Dim Rec As EllavanChestDefX.EllavanChestRecord = EllavanChestDatabase.EllavanChestRecFromRecordset(Rs)
                Dim Name As String = MeCleanName(Rec.CallName)
                ' A case-insensitive substring test on the cleaned name, or on the English text
                ' with tags turned into spaces, so that words separated only by a tag do not run
                ' together.
                If Name.IndexOf(SearchStr, StringComparison.OrdinalIgnoreCase) >= 0 OrElse Regex.Replace(Rec.EnglishText, "<[^>]*>", " ").IndexOf(SearchStr, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    S.AppendLine("<LI><A HREF=""" & HTTP_DEF & Rec.PhpFilename & """>" & Name & "</A></LI>")
                    N += 1
                End If
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            Dim Html As String = "<H3>" & Plural(N, "definition", 1) & " found for '" & System.Net.WebUtility.HtmlEncode(SearchStr) & "'</H3><UL>" & S.ToString & "</UL>"
            Dim Dummy As Boolean
            ' Loads the blank file first, then replaces its inner HTML. SaveInnerHtml keeps a copy
            ' for the HTML source viewer.
            WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, BlankPathname, Dummy, 1)
            WebBrowserRoutX.WebBrowserInnerHtmlSet(WebBrowser1, Html)
            SaveInnerHtml = Html
            Text = "Ellavan Chest Definitions  -  Search: " & SearchStr
            ' Id 0 stores the search text, so HistoryMove can rebuild this page by calling this
            ' method again.
            HistoryAdd(0, SearchStr)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>A page of links to every definition, by name.</summary>
    Private Sub MeAllItems()
        ' Builds the same kind of link page as the search, but for every record. It does not
        ' change the form caption or add a history entry.
        Try
            Dim S As New StringBuilder("<H3>All Definitions</H3><UL>")
            Dim Rs As DAO.Recordset = EllavanChestDatabase.GetAllRecords()
            If Rs Is Nothing Then Exit Sub
            Do Until Rs.EOF
                Dim Rec As EllavanChestDefX.EllavanChestRecord = EllavanChestDatabase.EllavanChestRecFromRecordset(Rs)
                S.AppendLine("<LI><A HREF=""" & HTTP_DEF & Rec.PhpFilename & """>" & MeCleanName(Rec.CallName) & "</A></LI>")
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
            S.Append("</UL>")
            Dim Dummy As Boolean
            WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, BlankPathname, Dummy, 1)
            SaveInnerHtml = S.ToString
            WebBrowserRoutX.WebBrowserInnerHtmlSet(WebBrowser1, SaveInnerHtml)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

#Region "Update from web"

    ''' <summary>
    ''' Reads the level's index page from the web site and each definition page it links to, and
    ''' writes them to the database: a new page as a new definition (its handles are those of the
    ''' list database with the same call name), a known one with its English text replaced.
    ''' NUpdate counts the definitions added or changed; Message collects the pages that failed.
    ''' OptionMask bit 1: the index page only; bit 2: only pages not yet in the database.
    ''' </summary>
    Private Sub UpdateSingleLevelFromWeb(ByVal LevelIndex As Integer, ByRef NUpdate As Integer, ByRef Message As String, Optional ByVal OptionMask As Short = 0)
        ' NUpdate is reset for each call, but Message is only appended to, so MeUpdateLevels
        ' collects the failures of all levels in one text.
        NUpdate = 0
        MousePush(Me, True)
        Try
            ' The level string is upper-cased before the lookup. For example, a returned "Pl"
            ' becomes "PL", which is position 1 and therefore code "plus".
            Dim L As Integer = Array.IndexOf(LEVEL_STRS, LEVROUTX.LevelIndToLevelStr(LevelIndex, 1).ToUpper)
            If L < 0 Then
                Message &= "Unknown level index " & LevelIndex & vbCrLf
                Exit Try
            End If
            Dim IndexFile As String = "index_" & LEVEL_CODES(L) & ".php"
            Dim IndexHtml As String = ""
            ' The index page is read first (without a handle lookup) and its HTML comes back
            ' through IndexHtml. If reading or writing fails, no definition pages are tried.
            If MeUpdateOneFromWeb(IndexFile, "- " & LEVEL_NAMES(L) & " Index", NUpdate, Message, IndexHtml, False) <= 0 Then Exit Try
            If (OptionMask And 1) <> 0 Then Exit Try

            Dim Done As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            ' Matches only relative links (no slash or colon) ending in .php or .php4, capturing
            ' the link text as the call name. Singleline lets that text span lines. For example,
            ' HREF="swing.php4">Swing</A> gives file "swing.php" and name "Swing".
            For Each M As Match In Regex.Matches(IndexHtml, "HREF\s*=\s*""([^""/:]+\.php4?)""[^>]*>(.*?)</A>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Dim File As String = M.Groups(1).Value.Replace(".php4", ".php")
                ' Index pages are skipped. HashSet.Add returns False for a file already seen in
                ' this index, compared without case, so each page is fetched once.
                If File.StartsWith("index_", StringComparison.OrdinalIgnoreCase) OrElse Not Done.Add(File) Then Continue For
                ' With bit 2 set, pages already in the database are skipped, so only new
                ' definitions are fetched.
                If (OptionMask And 2) <> 0 AndAlso EllavanChestDatabase.EllavanChestIdFromPhpFilename(File) > 0 Then Continue For
                MeUpdateOneFromWeb(File, M.Groups(2).Value.Trim, NUpdate, Message, "", True)
                ' Lets the window repaint between page downloads.
                NetMisc.DoEvents()
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        MousePop(Me)
    End Sub

    ''' <summary>Reads one page of the web site into its definition; returns the id, -1 on failure.</summary>
    Private Function MeUpdateOneFromWeb(ByVal PhpFilename As String, ByVal CallName As String, ByRef NUpdate As Integer, ByRef Message As String, ByRef Html As String, ByVal FindHandlesFlag As Boolean) As Integer
        Dim Fail As Boolean
        Html = GetUrlContentsText(HTTP_DEF & PhpFilename, Fail, 0, 100, "", "")
        ' A failed or empty download is reported in Message and returns -1 without touching the
        ' database.
        If Fail OrElse String.IsNullOrEmpty(Html) Then
            Message &= "Not read: " & HTTP_DEF & PhpFilename & vbCrLf
            Return -1
        End If
        Dim Rec As EllavanChestDefX.EllavanChestRecord = EllavanChestDatabase.ReadRecById(EllavanChestDatabase.EllavanChestIdFromPhpFilename(PhpFilename))
        ' When the stored text equals the download, the record is neither written nor counted.
        If Rec.EllavanChestId > 0 AndAlso Rec.EnglishText = Html Then Return Rec.EllavanChestId
        ' A record whose id is not positive is treated as new. It gets the file name, the raw call
        ' name and, when FindHandlesFlag is set, handles matched by cleaned name. A known record
        ' keeps its name and handles, and only its text is replaced.
        If Rec.EllavanChestId <= 0 Then
            Rec.Initialize()
            Rec.EllavanChestId = -1
            Rec.PhpFilename = PhpFilename
            Rec.CallName = CallName
            If FindHandlesFlag Then MeHandlesFromCallName(MeCleanName(CallName), Rec.HandleArray)
        End If
        Rec.EnglishText = Html
        Dim Id As Integer = EllavanChestDatabase.WriteRec(Rec)
        ' Counts the write only when WriteRec returns a positive id.
        If Id > 0 Then NUpdate += 1
        Return Id
    End Function

    ''' <summary>Up to ten handles (slots 1 to 10) of the list database whose call name is CallName.</summary>
    Private Sub MeHandlesFromCallName(ByVal CallName As String, ByRef HandleArray() As Short)
        ' Walks every handle from 1 to LastNorleniaHandle, comparing trimmed names without case,
        ' and fills slots 1, 2, … in handle order, stopping at ten matches. Slots after the last
        ' match are not written.
        Dim N As Integer = 0
        For H As Integer = 1 To Csds2X.ListDatabase.LastNorleniaHandle
            If String.Equals(Csds2X.ListDatabase.HandleToCallName(H).Trim, CallName, StringComparison.OrdinalIgnoreCase) Then
                N += 1
                HandleArray(N) = CShort(H)
                If N >= 10 Then Exit For
            End If
        Next H
    End Sub

    Private Sub MeUpdateLevels(ByVal OptionMask As Short)
        Dim Total, N As Integer
        Dim Message As String = ""
        ' Runs every level in LEVEL_STRS with the same OptionMask: 1 from the index-files menu, 2
        ' from the missing-files menu.
        For L As Integer = 0 To LEVEL_STRS.Length - 1
            UpdateSingleLevelFromWeb(LEVROUTX.LevelIndexFromLevelStr(LEVEL_STRS(L)), N, Message, OptionMask)
            Total += N
        Next L
        MsgBox(Total & " updated" & If(Message.Length > 0, vbCrLf & vbCrLf & Message, ""))
        ' Rebuilds the list and page so that new or changed definitions appear.
        MeRefresh()
    End Sub

    Private Sub MeUpdateCurrentItemFromWeb()
        If CurPhpFilename.Length = 0 Then Exit Sub
        Dim N As Integer
        Dim Message As String = ""
        ' Handles are not looked up here, and the current name is used only if the record turns
        ' out to be new. N ends at 0 or 1.
        MeUpdateOneFromWeb(CurPhpFilename, CurCallName, N, Message, "", False)
        MsgBox(N & " updated" & If(Message.Length > 0, vbCrLf & vbCrLf & Message, ""))
        MeRefresh()
    End Sub

#End Region

#Region "Languages"

    Private Sub UpdateLanguageMenus()
        ' Exactly one item is checked when DesiredLanguageInd equals one of these constants.
        mnuLanguageEnglish.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_ENGLISH)
        mnuLanguageJapanese.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_JAPANESE)
        mnuLanguageGerman.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_GERMAN)
        mnuLanguageSwedish.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_SWEDISH)
        mnuLanguageDanish.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_DANISH)
        mnuLanguageCzech.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_CZECH)
        mnuLanguageChinese.Checked = (DesiredLanguageInd = EllavanChestDefX.CC_LANGUAGE_CHINESE)
    End Sub

    ''' <summary>The language menu sets the language of every definition shown.</summary>
    Private Sub mnuLanguage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLanguageEnglish.Click, mnuLanguageJapanese.Click, mnuLanguageGerman.Click, mnuLanguageSwedish.Click, mnuLanguageDanish.Click, mnuLanguageCzech.Click, mnuLanguageChinese.Click
        ' Changes the stored language, which Me_FormClosed saves, and redisplays the page.
        DesiredLanguageInd = MeLanguageOf(sender)
        UpdateLanguageMenus()
        ShowDef()
    End Sub

    ''' <summary>A language button shows this definition in that language.</summary>
    Private Sub cmdLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLangEnglish.Click, cmdLangJapanese.Click, cmdLangGerman.Click, cmdLangSwedish.Click, cmdLangDanish.Click, cmdLangCzech.Click, cmdLangChinese.Click
        ' Shows one language once, without changing DesiredLanguageInd and without a new history
        ' entry.
        HistoryMoveIpFlag = True
        ShowDef(MeLanguageOf(sender))
        HistoryMoveIpFlag = False
    End Sub

    Private Function MeLanguageOf(ByVal Sender As Object) As Integer
        If Sender Is mnuLanguageJapanese OrElse Sender Is cmdLangJapanese Then Return EllavanChestDefX.CC_LANGUAGE_JAPANESE
        If Sender Is mnuLanguageGerman OrElse Sender Is cmdLangGerman Then Return EllavanChestDefX.CC_LANGUAGE_GERMAN
        If Sender Is mnuLanguageSwedish OrElse Sender Is cmdLangSwedish Then Return EllavanChestDefX.CC_LANGUAGE_SWEDISH
        If Sender Is mnuLanguageDanish OrElse Sender Is cmdLangDanish Then Return EllavanChestDefX.CC_LANGUAGE_DANISH
        If Sender Is mnuLanguageCzech OrElse Sender Is cmdLangCzech Then Return EllavanChestDefX.CC_LANGUAGE_CZECH
        If Sender Is mnuLanguageChinese OrElse Sender Is cmdLangChinese Then Return EllavanChestDefX.CC_LANGUAGE_CHINESE
        ' Any sender not matched above, including the English menu item and button, gives English.
        Return EllavanChestDefX.CC_LANGUAGE_ENGLISH
    End Function

#End Region

#Region "Menus"

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrint.Click
        WebBrowserRoutX.WebBrowserPrintPreview(WebBrowser1)
    End Sub

    Private Sub mnuDatabaseProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDatabaseProperties.Click
        ' Counts the definitions by walking the full recordset.
        Dim N As Integer = 0
        Dim Rs As DAO.Recordset = EllavanChestDatabase.GetAllRecords()
        If Rs IsNot Nothing Then
            Do Until Rs.EOF
                N += 1
                Rs.MoveNext()
            Loop
            RecordsetClose(Rs)
        End If
        MyMsgBox2OwnerNoReturn(Me, "Database = " & EllavanChestDatabase.Pathname & vbCrLf & vbCrLf & Plural(N, "definition", 1), MsgBoxStyle.OkOnly, "Database Properties", MMB2.DEFINITIONS, 0, 0, 0, "", "", "")
    End Sub

    Private Sub mnuIndex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIndexMainstream.Click, mnuIndexPlus.Click, mnuIndexA1.Click, mnuIndexA2.Click, mnuIndexC1.Click, mnuIndexC2.Click, mnuIndexC3A.Click, mnuIndexC3B.Click, mnuIndexC4.Click
        ' The order matches LEVEL_NAMES, so the position found is also the comboLevel index.
        Dim Items() As ToolStripMenuItem = {mnuIndexMainstream, mnuIndexPlus, mnuIndexA1, mnuIndexA2, mnuIndexC1, mnuIndexC2, mnuIndexC3A, mnuIndexC3B, mnuIndexC4}
        MeShowLevelIndex(Array.IndexOf(Items, sender))
    End Sub

    Private Sub mnuSearchAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSearchAll.Click, cmdFindGo.Click
        MeSearchAll()
    End Sub

    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode <> Keys.Return Then Exit Sub
        ' SuppressKeyPress keeps Enter from reaching the text box once the search has been
        ' started.
        e.Handled = True
        e.SuppressKeyPress = True
        MeSearchAll()
    End Sub

    Private Sub mnuFindOnThisPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindOnThisPage.Click
        WebBrowserRoutX.WebBrowserFindOnPage(WebBrowser1)
    End Sub

    Private Sub mnuHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHome.Click
        MeHome()
    End Sub

    Private Sub mnuBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBack.Click
        HistoryMove(-1)
    End Sub

    Private Sub mnuForward_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuForward.Click
        HistoryMove(1)
    End Sub

    Private Sub mnuFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFirst.Click
        MeMoveInList(0)
    End Sub

    Private Sub mnuPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrevious.Click
        MeMoveInList(comboCallConcept.SelectedIndex - 1)
    End Sub

    Private Sub mnuNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNext.Click
        MeMoveInList(comboCallConcept.SelectedIndex + 1)
    End Sub

    Private Sub mnuLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLast.Click
        MeMoveInList(comboCallConcept.Items.Count - 1)
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRefresh.Click
        MeRefresh()
    End Sub

    Private Sub mnuViewInnerHtmlSource_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewInnerHtmlSource.Click
        MyTextViewerOwner(Me, -1, -1, MMB2.DEFINITIONS, "Html Source - " & SaveInnerTitle, "", SaveInnerHtml, "", 0, 0, 0)
    End Sub

    Private Sub mnuViewEllavanChestDbEnglishText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewEllavanChestDbEnglishText.Click
        MyTextViewerOwner(Me, -1, -1, MMB2.DEFINITIONS, "Database Text - " & SaveInnerTitle, "", txtHidden.Text, "", 0, 0, 0)
    End Sub

    ''' <summary>The Callerlab definition of the first handle of the definition that has one.</summary>
    Private Sub mnuViewSingleDefinition_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewSingleDefinition.Click, cmdCallerlabDef.Click
        ' Uses the first of handle slots 1 to 10 that has a Callerlab definition. If none has one,
        ' nothing happens.
        For P As Integer = 1 To 10
            If CurHandle(P) > 0 AndAlso Csds2X.DefinitionDatabase.CallerlabDefExistsForHandle(CurHandle(P)) Then
                DefRoutX.DefShowDefinition(CurHandle(P), 0)
                Exit Sub
            End If
        Next P
    End Sub

    Private Sub mnuViewItemOnWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewItemOnWeb.Click
        MeViewItemOnWeb()
    End Sub

    Private Sub mnuGridOfAllItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGridOfAllItems.Click
        MeAllItems()
    End Sub

    Private Sub mnuZoomIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoomIn.Click
        WebBrowserRoutX.WebBrowserZoomIn(WebBrowser1, ZoomPercent)
    End Sub

    Private Sub mnuZoomOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoomOut.Click
        WebBrowserRoutX.WebBrowserZoomOut(WebBrowser1, ZoomPercent)
    End Sub

    Private Sub mnuZoom100_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom100.Click
        WebBrowserRoutX.WebBrowserZoom100(WebBrowser1, ZoomPercent)
    End Sub

    Private Sub mnuToolsUpdateIndexFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsUpdateIndexFiles.Click
        ' Bit 1: only the index page of each level is read.
        MeUpdateLevels(1)
    End Sub

    Private Sub UpdateALLLEVELSFromWebToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateALLLEVELSFromWebToolStripMenuItem.Click
        UpdateAllLevelsFromWeb()
        MeRefresh()
    End Sub

    Private Sub UpdateAllFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateAllFromWeb.Click
        ' Updates only the selected level, with every definition page it links to (OptionMask 0).
        If comboLevel.SelectedIndex < 0 Then Exit Sub
        Dim N As Integer
        Dim Message As String = ""
        UpdateSingleLevelFromWeb(LEVROUTX.LevelIndexFromLevelStr(LEVEL_STRS(comboLevel.SelectedIndex)), N, Message)
        MsgBox(N & " updated" & If(Message.Length > 0, vbCrLf & vbCrLf & Message, ""))
        MeRefresh()
    End Sub

    Private Sub mnuUpdateCurrentItemFromWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUpdateCurrentItemFromWeb.Click
        MeUpdateCurrentItemFromWeb()
    End Sub

    Private Sub mnuAddMissingPhpFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddMissingPhpFiles.Click
        ' Bit 2: every level's index page is read, and only definition pages not yet in the
        ' database are fetched.
        MeUpdateLevels(2)
    End Sub

#End Region

End Class
