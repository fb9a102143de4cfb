Option Explicit On

''' <summary>
''' This browser window is driven by public fields set before it is shown: Url (an address, or HTML
''' text under bit 512), FormCaption, the registry headers and OptionMask4. Loading waits for the
''' first Activated so those fields are in place.
''' </summary>
Friend Class frmMyWebBrowser 
    Inherits System.Windows.Forms.Form

    Public FormCaption As String = ""
    Public Url As String = ""

    Public CaptionIconId As MyMsgBox2X.MMB2 = MyMsgBox2X.MMB2.NONE

    Public RegistrySizeHeader As String = "" ' If set, the registry key used to save and restore the size
    Public RegistryLocationHeader As String = "" ' If set, the registry key used to save and restore the location

    Public PassedCssFilename As String = ""
    Public PassedStyleSheet As String = ""
    Public OptionMask4 As Int32 = 0 ' /mystartpagenewform OptionMask4 definitions

    ''' <summary>
    ''' This value name has no header in front, so every form using bit 32 shares one toolbar
    ''' setting.
    ''' </summary>
    Private Const REG_TOOLBAR_VISIBLE As String = "MyWebBrowserToolbarVisible"
    ''' <summary>
    ''' These suffixes are added to RegistrySizeHeader or RegistryLocationHeader. A header of
    ''' "Viewer" gives "ViewerWidth", "ViewerLeft" and so on.
    ''' </summary>
    Private Const REG_STATE As String = "State"
    Private Const REG_WIDTH As String = "Width"
    Private Const REG_HEIGHT As String = "Height"
    Private Const REG_LEFT As String = "Left"
    Private Const REG_TOP As String = "Top"

    ''' <summary>
    ''' This file is written into the application folder by Activated.
    ''' </summary>
    Private Const BLANK_FILENAME As String = "webbrowser_blank.html"

    Private CatchKeystrokesFlag As Boolean = false ' /webcatchkeystrokes


    Private CssFoundFlag As Boolean = false ' This document was made by the WebBrowse command, with a CSS file behind it.
    ''' <summary>
    ''' This is set from bit 512 in Load; when it is True, Url holds HTML text, not an address.
    ''' </summary>
    Private UrlIsReallyHtmlContentFlag As Boolean = false
    ''' <summary>
    ''' This stays True until the first Activated has run its one-time setup.
    ''' </summary>
    Private ThisFormFtt As Boolean           = true
    Private ToolbarVisibleFlag As Boolean   = false
    Private UrlLoadedFlag As Boolean        = false

    Private ZoomPercent As Int32         = 100

    Private ClassCss As clsCss = New clsCss()

    ''' <summary>
    ''' There is one slot per IM value, 0 through 14 (IM.dimension), each holding a toolbar button's
    ''' id.
    ''' </summary>
    Private TB(14) As Int32

    Private Enum IM As Integer
        BACK = 0
        FORWARD = 1
        FIND = 2
        SAVE_AS = 3
        PRINT = 4
        TEXT_LARGER = 5
        TEXT_SMALLER = 6
        ZOOM_100 = 7
        SCROLL_TOP = 8
        SCROLL_BOTTOM = 9
        EDIT_SOURCE = 10
        OPEN_WITH = 11
        REFRESH = 12
        PROPERTIES = 13
        dimension = 14
    End Enum

    ''' <summary>
    ''' These are indexes into LocalImageList. The order must match the images added in the
    ''' designer, from EditHtml at 0 through SelectNone at 18.
    ''' </summary>
    Private Enum LIL As Integer
        EDIT_HTML = 0
        OPEN_WITH = 1
        ARROW_LEFT = 2
        ARROW_RIGHT = 3
        REFRESH = 4
        FIND = 5
        SAVE_AS = 6
        PRINT = 7
        PROPERTIES = 8
        ZOOM_IN = 9
        ZOOM_OUT = 10
        ZOOM_100 = 11
        SCROLL_TOP = 12
        SCROLL_BOTTOM = 13
        CLOSE = 14
        COPY = 15
        SELECT_ALL = 16
        VIEW_HTML = 17
        SELECT_NONE = 18
    End Enum


    Private Sub cmdGo_Click(sender As Object, e As System.EventArgs) Handles cmdGo.Click
        MeJumpToUrl()
    End Sub

    ''' <summary>
    ''' All one-time setup that needs the public fields runs here on the first activation: the page
    ''' or HTML is loaded, the browser is sized and focused, and the menus and toolbar are brought
    ''' up to date.
    ''' </summary>
    Private Sub Me_Activated(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Activated, MyBase.Shown
        Dim Cancel As Boolean
        Try

            ' I would use the Form's Shown event, except it loads before the fields are set by the /webbrowse command.

            If ThisFormFtt
                ' This is cleared first so that a later activation, such as switching back from
                ' another window, never loads the page again.
                ThisFormFtt = False

                MousePointerX.MousePush(Me, True)

                FormSizeX.FormMakeVisible(Me, 0)

                If UrlIsReallyHtmlContentFlag Then
                    If CBool(OptionMask4 And 512) Then
                        WebBrowserRoutX.WebBrowserDocumentPut(WebBrowser1, Me.Url)
                    Else
                        Dim BlankFilename As String = FolderAndFilename(My.Application.Info.DirectoryPath, BLANK_FILENAME)
                        HtmlCreateBlankFile(BlankFilename, "")
                        WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, BlankFilename, Cancel, 1)
                        WebBrowserRoutX.WebBrowserInnerHtmlSet(WebBrowser1, Me.Url)
                    End If
                Else

                    ' When WebBrowserNavigate sets Cancel, the form closes at once and never shows
                    ' the browser.
                    WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, Url, Cancel, 3)
                    If Cancel Then
                        ' Every exit after MousePush must reach a MousePop, so the cancelled path
                        ' pops before closing.
                        MousePointerX.MousePop(Me)
                        Close()
                        Exit Sub
                    End If
                End If
                ' MeResize and UpdateWebButtons both return at once while this flag is False. It
                ' must be set before the calls below, or the page stays at the 1x1 size Load gave
                ' it.
                UrlLoadedFlag = True

                lblLoading.Text = ""

                MeResize()

                ' Set focus and make sure keystrokes go to our form
                WebBrowserRoutX.WebBrowserSetFocus(WebBrowser1)

                ' CssFoundFlag is handed to ClassCss.Initialize before UpdateCssMenu reads it, so
                ' these two calls must keep this order.
                ClassCss.Initialize(Url, PassedCssFilename, CssFoundFlag)
                UpdateCssMenu()
                UpdateWebButtons()
                UpdateToolbarVisibility()

                MousePointerX.MousePop(Me)
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    ''' <summary>
    ''' The page is refreshed so the new size shows. The menu is updated because a step can reach a
    ''' size limit.
    ''' </summary>
    Private Sub MeCssSizeChange(DeltaPercent As Int32)
        ClassCss.SizeChange(DeltaPercent)
        WebBrowserRoutX.WebBrowserRefresh(WebBrowser1)
        UpdateCssMenu()
    End Sub

    Private Sub Me_KeyDown(eventSender As Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Try

            ' While the browser has focus, its keys are handled in WebBrowser1_PreviewKeyDown. The
            ' form has KeyPreview on, so leaving here keeps one key press from acting twice.
            If ActiveControl Is WebBrowser1 Then Exit Sub

            Dim Handled As Boolean = false

            Select Case eventArgs.KeyCode
                Case Keys.OemMinus, Keys.Subtract
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeTextSmaller()
                        Handled = True
                    End If
                Case Keys.Add, Keys.Oemplus
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeTextLarger()
                        Handled = True
                    End If
                ' Ctrl with 0, numpad 0 or Insert all reset the zoom.
                Case Keys.D0, Keys.NumPad0, Keys.Insert
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeText100()
                        Handled = True
                    End If
            End Select

          ' A key goes to the host only when it was not a zoom key and the focused page element
          ' does not take text. Typing into a field on the page is therefore never forwarded.
          If Not Handled AndAlso CatchKeystrokesFlag Then
                If Not WebBrowserRoutX.WebBrowserActiveElementAcceptsTextInput(WebBrowser1) Then
                    MyKeyDown(eventArgs)
                End If
            End If

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub Me_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        ThisFormFtt = true
        UrlLoadedFlag = false

        Try

            UrlIsReallyHtmlContentFlag = CBool(OptionMask4 And 512)

            Me.Tag = Url

            PanelBorder.BackColor = SystemColors.Control

            If UrlIsReallyHtmlContentFlag Then
                lblLoading.Text = "Loading..."
            Else
                lblLoading.Text = "Loading...  " & Ampersand(Url)
            End If

            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenEditSource, Me.LocalImageList, CInt(LIL.EDIT_HTML), 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenOpenWith, Me.LocalImageList, LIL.OPEN_WITH, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenFind, Me.LocalImageList, LIL.FIND, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenPrint, Me.LocalImageList, LIL.PRINT, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenReload, Me.LocalImageList, LIL.REFRESH, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuHiddenProperties, Me.LocalImageList, CInt(LIL.PROPERTIES), 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuSelectAll, Me.LocalImageList, LIL.SELECT_ALL, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuSelectNone, Me.LocalImageList, LIL.SELECT_NONE, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuViewSource, Me.LocalImageList, CInt(LIL.VIEW_HTML), 0)

            CenterRout.LabelMove(Me.lblLoading, 16, 64, -1)


            ' Make the sub window invisible to start with. We show it once we've loaded the FILE URL
            Me.PanelBorder.SetBounds(0, 0, 1, 1)
            Me.WebBrowser1.SetBounds(0, 0, 1, 1)

            WebBrowserRoutX.WebBrowserNavigateBlank(WebBrowser1)

            WebBrowserRoutX.WebBrowerContextMenuInitialize(Me.WebBrowser1, Me.ContextMenuStrip1)

            ' With bit 32 the registry decides and bit 16 is ignored; an unset value counts as
            ' visible.
            If CBool(OptionMask4 And 32) Then
                ToolbarVisibleFlag = RegistryX.RegistryReadBoolean(REG_TOOLBAR_VISIBLE, True)
            Else
                ToolbarVisibleFlag = CBool(OptionMask4 And 16)
            End If

            ToolbarInitialize()

            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            CatchKeystrokesFlag = CBool(OptionMask4 And 32768)   ' /webcatchkeystrokes


            mnuGoBack.ShortcutKeys = Keys.Alt Or Keys.Left
            mnuGoForward.ShortcutKeys = Keys.Alt Or Keys.Right

            ImageListForMsgBoxInitialize()
            SetPictureRout.FormSetIconFromImageList(Me, MyMsgBox2X.ImageListForMsgBox, CaptionIconId, 1)
            txtUrl.Text = ""

            Me.Text = FormCaption

            ' These stay disabled until UpdateWebButtons runs after the first load and knows
            ' whether the page is a file.
            Const DISABLED As Boolean = False
            mnuEditSource.Enabled = DISABLED
            mnuOpenWith.Enabled = DISABLED
            TbButtonEnable(Toolbar1, TB(IM.EDIT_SOURCE), DISABLED)
            TbButtonEnable(Toolbar1, TB(IM.OPEN_WITH), DISABLED)

            mnuHiddenEditSource.Enabled = DISABLED
            mnuHiddenOpenWith.Enabled = DISABLED

            ' Under bit 64 these buttons are never added to the toolbar; see ToolbarInitialize.
            If Not CBool(OptionMask4 And 64) Then
                Call TbButtonEnable(Toolbar1, TB(IM.BACK), False)
                Call TbButtonEnable(Toolbar1, TB(IM.FORWARD), False)
            End If


            If CBool(OptionMask4 And 1024) Then MainMenu1.Visible = False

            UpdateToolbarVisibility()

            ' An empty RegistrySizeHeader skips all saved size and position,
            ' RegistryLocationHeader included. Only bit 4 then applies.
            If RegistrySizeHeader.Length Then

                Dim WindowStateDefault As FormWindowState
                If CBool(OptionMask4 And 4) Then
                    WindowStateDefault = FormWindowState.Maximized
                Else
                    WindowStateDefault = FormWindowState.Normal
                End If
                ' A saved state overrides bit 4; bit 4 only picks the default.
                Dim WindowState As FormWindowState = RegistryReadWindowState(RegistrySizeHeader & REG_STATE, WindowStateDefault)

                If WindowState = FormWindowState.Maximized Then

                    Me.WindowState = FormWindowState.Maximized

                Else

                    Dim DefLeft As Int32 = Me.Left
                    Dim DefHeight As Int32 = Me.Height
                    Dim DefTop As Int32 = Me.Top
                    Dim DefWidth As Int32 = Me.Width

                    Dim Move As Boolean = False


                    ' The width is read with the range 200..20000 and the height with 266..20000,
                    ' each defaulting to the current size, then capped to the screen. A saved
                    ' width of 2500 on a 1920-wide screen becomes 1920.
                    Dim SavedWidth As Int32 = RegistryReadInt32WithRange(RegistrySizeHeader & REG_WIDTH, 200, 20000, DefWidth)

                    Dim SavedHeight As Int32 = RegistryReadInt32WithRange(RegistrySizeHeader & REG_HEIGHT, 266, 20000 _
                                                                    , DefHeight)

                    Dim ScreenHeight As Int32
                    Dim ScreenWidth As Int32
                    Dim ScreenTop As Int32
                    Dim ScreenLeft As Int32
                    ScreenGetDimensions(ScreenLeft, ScreenTop, ScreenWidth, ScreenHeight, 0)

                    If SavedWidth > ScreenWidth Then SavedWidth = ScreenWidth
                    If SavedHeight > ScreenHeight Then SavedHeight = ScreenHeight

                    If SavedWidth > 0 Then
                        Move = True
                        DefWidth = SavedWidth
                    End If
                    If SavedHeight > 0 Then
                        Move = True
                        DefHeight = SavedHeight
                    End If

                    If RegistryLocationHeader.Length Then


                        Dim SavedLeft As Int32 = RegistryReadInt32(RegistryLocationHeader & REG_LEFT, DefLeft)
                        Dim SavedTop As Int32 = RegistryReadInt32(RegistryLocationHeader & REG_TOP, DefTop)
                        ' A saved position is kept when it starts left of the screen or its right
                        ' edge falls short of the screen's right edge. On a screen from 0 to 1920
                        ' with a width of 800, any left below 1120 is kept.
                        If SavedLeft < ScreenLeft OrElse SavedLeft + SavedWidth < ScreenLeft + ScreenWidth Then
                            Move = True
                            DefLeft = SavedLeft
                        End If

                        If SavedTop < ScreenTop OrElse SavedTop + SavedHeight < ScreenTop + ScreenHeight Then
                            Move = True
                            DefTop = SavedTop
                        End If

                    End If

                    If Move Then Me.SetBounds(DefLeft, DefTop, DefWidth, DefHeight)

                End If

            Else

                If CBool(OptionMask4 And 4) Then
                    Me.WindowState = FormWindowState.Maximized
                End If

            End If

            ' Nothing is loaded yet, so ResizeUrl hides the URL box and Go button again after
            ' UpdateToolbarVisibility showed them.
            ResizeUrl()

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub Me_FormClosing(eventSender As Object, eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' A page that is still loading is replaced by a blank page before the form goes away.
        If WebBrowser1.IsBusy Then
            WebBrowserRoutX.WebBrowserNavigateBlank(WebBrowser1)
        End If

    End Sub


    Private Sub Me_Resize(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()

        ' Load shrinks the browser to 1x1 to hide it. Resizing before the first page is in would
        ' show an empty browser early.
        If Not UrlLoadedFlag Then Exit Sub

        Dim Height As Int32
        Dim Width As Int32

        Try


            Dim MyHeight As Int32
            Dim MyWidth As Int32

            GetScaleWidthHeight(Me, MyWidth, 33, MyHeight, 33)

            Dim Top As Int32
            If Me.MainMenu1.Visible Then
                Top = MainMenu1.Top + MainMenu1.Height
            Else
                Top = 0
            End If

            Toolbar1.Top = Top

            If Toolbar1.Visible Then Top += Toolbar1.Height

            ' Bit 8 fills the client area edge to edge. Otherwise an 8-pixel margin is kept: with
            ' a 534-wide client, the panel is 518 wide at x=8. In this branch, width and height
            ' never drop below 8.
            If CBool(OptionMask4 And 8) Then
                Width = MyWidth
                Height = MyHeight - Top
                PanelBorder.SetBounds(0, Top, Width, Height)
            Else
                Top += 8
                Height = MyHeight - 8 - Top
                If Height <= 0 Then Height = 8
                Width = MyWidth - 16
                If Width <= 0 Then Width = 8

                PanelBorder.SetBounds(8, Top, Width, Height)
            End If

            ' The panel has a 3D border, so the browser is made smaller by two edge widths, one
            ' per side, to fit inside it.
            Dim BorderEdge As Int32 = SystemMetric(SM.XEDGE) * 2
            WebBrowser1.SetBounds(0, 0, Width - BorderEdge, Height - BorderEdge)

            ResizeUrl()

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub ResizeUrl()

        Try
            ' The URL box starts 16 pixels right of the toolbar and ends 8 pixels before the Go
            ' button. The Go button's right side lines up with WebBrowser1.Left plus Width. The
            ' box width is never below zero.
            Dim UrlLeft As Int32 = Toolbar1.Left + Toolbar1.Width + 16
            Dim UrlTop As Int32 = Toolbar1.Top + (Toolbar1.Height - txtUrl.Height) \ 2
            Dim UrlWidth As Int32 = ZeroOrGreaterInt32(WebBrowser1.Left + WebBrowser1.Width - UrlLeft - cmdGo.Width - 8)
            ' Before the first load, and always under bit 64, the URL box and Go button stay
            ' hidden.
            If Not UrlLoadedFlag OrElse CBool(OptionMask4 And 64) Then
                txtUrl.Visible = False
                cmdGo.Visible = False
            Else

                CenterRout.TextBoxMove(txtUrl, UrlLeft, UrlTop, UrlWidth)
                txtUrl.Visible = ToolbarVisibleFlag

                CenterRout.ButtonMove(cmdGo, UrlLeft + UrlWidth + 8, UrlTop - 2, -1)
                cmdGo.Visible = ToolbarVisibleFlag
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub


    Private Sub Me_FormClosed(eventSender As Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            ClassCss = Nothing

            If CBool(OptionMask4 And 256) AndAlso Url.StartsWith("file://") Then
                Dim HtmlFilename As String = Url.Substring("file://".Length)
                FileDelete(HtmlFilename, 0)
            End If

            ' This is written only under bit 32, the same bit under which Load reads it.
            If CBool(OptionMask4 And 32) Then
                RegistryWriteBoolean(REG_TOOLBAR_VISIBLE, Me.Toolbar1.Visible)
            End If

            If RegistrySizeHeader.Length Then

                RegistryWriteWindowState(RegistrySizeHeader & REG_STATE, Me.WindowState)

                ' Size is written only in the Normal state, so closing while maximized keeps the
                ' last restored size. The state itself is always written.
                If WindowState = FormWindowState.Normal Then
                    RegistryWriteInt32(RegistrySizeHeader & REG_WIDTH, Me.Width)
                    RegistryWriteInt32(RegistrySizeHeader & REG_HEIGHT, Me.Height)
                End If

            End If

            If RegistryLocationHeader.Length AndAlso Me.WindowState = FormWindowState.Normal Then
                RegistryWriteInt32(RegistryLocationHeader & REG_LEFT, Me.Left)
                RegistryWriteInt32(RegistryLocationHeader & REG_TOP, Me.Top)
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try


    End Sub

    Private Sub mnuClose_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuCopy_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCopy.Click
        ' Copy and Select All act on the URL box when it has focus, and on the page otherwise.
        If ActiveControl Is txtUrl Then
            ClipboardTextSet(txtUrl.SelectedText, 0)
        Else
            WebBrowserRoutX.WebBrowserCopyToClipboard(WebBrowser1)
        End If
    End Sub

    Private Sub mnuEditSource_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEditSource.Click
        MeEditSource()
    End Sub

    Private Sub MeEditSource()
        Dim Changed As Boolean
        Try

            Call BigEditFile(Me.FormCaption, MeGetPathname(), True, Changed, 1, "")
            ' The page is reloaded only when the editor reports a change.
            If Changed Then
                MeRefresh()
            End If

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub mnuFind_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuFind.Click
        MeFind()
    End Sub

    Private Sub mnuGoBack_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuGoBack.Click
        MeBack()
    End Sub

    Private Sub mnuGoForward_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuGoForward.Click
        MeForward()
    End Sub

    Private Sub mnuHiddenEditSource_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenEditSource.Click
        MeEditSource()
    End Sub

    Private Sub mnuHiddenFind_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenFind.Click
        MeFind()
    End Sub

    Private Sub mnuHiddenOpenWith_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenOpenWith.Click
        MeOpenWith()
    End Sub

    Private Sub mnuHiddenPrint_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenPrint.Click
        MePrint()
    End Sub

    Private Sub mnuHiddenProperties_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuHiddenReload_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenReload.Click
        MeRefresh()
    End Sub

    Private Sub mnuOpenWith_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuOpenWith.Click
        MeOpenWith()
    End Sub

    Private Sub MeOpenWith()
        ShellOpenWith(MeGetPathname())
    End Sub

    ' Convert Url to a normal pathname and strip out %20
    Private Function MeGetPathname() As String

        Dim Filename As String

        If Url.StartsWith("file://") Then
            Filename = Url.Substring("file://".Length)
        Else
            Filename = Url
        End If

        Return Filename.Replace("%20", " ")

    End Function

    Private Sub mnuPrint_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuPrint.Click
        MePrint()
    End Sub

    Private Sub mnuProperties_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuRefresh_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuRefresh.Click
        MeRefresh()
    End Sub

    Private Sub mnuSaveAs_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuSaveAs.Click
        MeSaveAs()
    End Sub

    Private Sub mnuSelectAll_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuSelectAll.Click
        If ActiveControl Is txtUrl Then
            TextBoxHighlight(txtUrl)
        Else
            WebBrowserRoutX.WebBrowserSelectAll(WebBrowser1)
        End If
    End Sub

    Private Sub mnuSelectNone_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuSelectNone.Click
        WebBrowserRoutX.WebBrowserSelectNone(WebBrowser1)
    End Sub

    Private Sub UpdateCssMenu()
        Try
            mnuTextSmaller.Visible = Not CssFoundFlag
            mnuTextLarger.Visible = Not CssFoundFlag

            TbButtonSetVisible(Toolbar1, TB(IM.TEXT_LARGER), Not CssFoundFlag)
            TbButtonSetVisible(Toolbar1, TB(IM.TEXT_SMALLER), Not CssFoundFlag)
            TbButtonSetVisible(Toolbar1, TB(IM.TEXT_SMALLER) + 1, Not CssFoundFlag)

            mnuSizeDecrease.Visible = CssFoundFlag
            mnuSizeIncrease.Visible = CssFoundFlag
            ' Size limits come from ClassCss and are only read when a CSS file is in use.
            If CssFoundFlag Then
                mnuSizeDecrease.Enabled = ClassCss.FontAllowDecrease
                mnuSizeIncrease.Enabled = ClassCss.FontAllowIncrease
            End If
        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    ''' <summary>
    ''' The new setting is saved only at close, and only under bit 32.
    ''' </summary>
    Private Sub mnuShowToolbar_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuShowToolbar.Click
        ToolbarVisibleFlag = Not ToolbarVisibleFlag
        UpdateToolbarVisibility()
    End Sub

    Private Sub mnuSizeDecrease_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuSizeDecrease.Click
        MeCssSizeChange(-10)
    End Sub

    Private Sub mnuSizeIncrease_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuSizeIncrease.Click
        MeCssSizeChange(10)
    End Sub
 

    Private Sub ToolbarInitialize()

        Try

            Call TbInit(Toolbar1, Me.LocalImageList, TB)


            If Not CBool(OptionMask4 And 64) Then
                Call TbAddWithMenu(Toolbar1, TB(IM.BACK), LIL.ARROW_LEFT, "Go back one page  (Alt+Left Arrow)", mnuGoBack)
                Call TbAddWithMenu(Toolbar1, TB(IM.FORWARD), LIL.ARROW_RIGHT, "Go forward one page  (Alt+Right Arrow)", mnuGoForward)
            Else
                Me.mnuGo.Visible = False
            End If

            Call TbAddWithMenu(Toolbar1, TB(IM.FIND), LIL.FIND, "Find on This Page  (Ctrl+F)", mnuFind)
            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.SAVE_AS), LIL.SAVE_AS, "Save As...", mnuSaveAs)
            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.PRINT), LIL.PRINT, "Print...", mnuPrint)

            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.SCROLL_TOP), LIL.SCROLL_TOP, "Scroll to Top", mnuScrollTop)
            Call TbAddWithMenu(Toolbar1, TB(IM.SCROLL_BOTTOM), LIL.SCROLL_BOTTOM, "Scroll to Bottom", mnuScrollBottom)

            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.TEXT_LARGER), LIL.ZOOM_IN, "Zoom In  (Ctrl++)", mnuTextLarger)
            Call TbAddWithMenu(Toolbar1, TB(IM.TEXT_SMALLER), LIL.ZOOM_OUT, "Zoom Out  (Ctrl+-)", mnuTextSmaller)
            Call TbAddWithMenu(Toolbar1, TB(IM.ZOOM_100), LIL.ZOOM_100, "Zoom 100%  (Ctrl+0)", mnuZoom100)

            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.EDIT_SOURCE), LIL.EDIT_HTML, "Edit source", mnuEditSource)
            Call TbAddWithMenu(Toolbar1, TB(IM.OPEN_WITH), LIL.OPEN_WITH, "Open With...", mnuOpenWith)
            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.REFRESH), LIL.REFRESH, "Reload page  (F5)", mnuRefresh)
            Call TbSep(Toolbar1)
            Call TbAddWithMenu(Toolbar1, TB(IM.PROPERTIES), LIL.PROPERTIES, "Properties", mnuProperties)

            Call TbMinimizeWidth(Toolbar1, False)

            SetPictureRout.MenuSetIconFromImageList(Me.mnuClose, Me.LocalImageList, LIL.CLOSE, 0)
            SetPictureRout.MenuSetIconFromImageList(Me.mnuCopy, Me.LocalImageList, LIL.COPY, 0)

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    ''' <summary>
    ''' This Static guard is shared by every call on this form. A toolbar click that arrives while
    ''' an earlier action is still running, for example from a dialog it opened, is ignored.
    ''' </summary>
    Private Sub Toolbar1_ItemClicked(eventSender As Object, eventArgs As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
    Static agt as Boolean

        If agt Then Exit Sub

        agt = True

        ' The clicked item's Tag, read with Val, is matched against the ids stored in TB. Val
        ' gives 0 for an empty or non-numeric tag.
        Select Case Val(eventArgs.ClickedItem.Tag)
            Case Is = TB(IM.BACK)
                MeBack()
            Case Is = TB(IM.FORWARD)
                MeForward()
            Case Is = TB(IM.OPEN_WITH)
                MeOpenWith()
            Case Is = TB(IM.SAVE_AS)
                MeSaveAs()
            Case Is = TB(IM.PRINT)
                MePrint()
            Case Is = TB(IM.TEXT_SMALLER)
                MeTextSmaller()
            Case Is = TB(IM.TEXT_LARGER)
                MeTextLarger()
            Case Is = TB(IM.ZOOM_100)
                MeZoom100()
            Case Is = TB(IM.SCROLL_TOP)
                MeScrollTop()
            Case Is = TB(IM.SCROLL_BOTTOM)
                MeScrollBottom()
            Case Is = TB(IM.FIND)
                MeFind()
            Case Is = TB(IM.EDIT_SOURCE)
                MeEditSource()
            Case Is = TB(IM.REFRESH)
                MeRefresh()
            Case Is = TB(IM.PROPERTIES)
                MeProperties()
        End Select

        agt = False

    End Sub

    Private Sub MeBack()
        WebBrowserRoutX.WebBrowserGoBack(WebBrowser1)
    End Sub

    Private Sub MeForward()
        WebBrowserRoutX.WebBrowserGoForward(WebBrowser1)
    End Sub

    Private Sub MeRefresh()
        If Not UrlIsReallyHtmlContentFlag Then
            ' The DOC_STREAM option seems to not be refreshable, since it's in temp files which have already been recycled.
            WebBrowserRoutX.WebBrowserRefresh(WebBrowser1)
        End If
    End Sub

    Private Sub MeFind()
        WebBrowserRoutX.WebBrowserFindOnPage(WebBrowser1)
    End Sub

    Private Sub MeSaveAs()
        WebBrowserRoutX.WebBrowserSaveAs(WebBrowser1)
    End Sub

    Private Sub MePrint()
        WebBrowserRoutX.WebBrowserPrintPreview(WebBrowser1)
    End Sub

    Private Sub MeProperties()
        WebBrowserRoutX.WebBrowserProperties(WebBrowser1)
    End Sub

    Private Sub txtUrl_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUrl.KeyPress
        ' Setting Handled stops Enter from reaching the box, which accepts returns.
        If Asc(eventArgs.KeyChar) = Keys.Enter Then
            eventArgs.Handled = True
            MeJumpToUrl()
        End If
    End Sub


    Private Sub UpdateWebButtons()

        ' Special case when the form loads.
        Try
            ' Back/forward changes can be raised before the first page is in. Returning here
            ' leaves the buttons as Load set them.
            If Not UrlLoadedFlag Then Exit Sub

            If Not CBool(OptionMask4 And 64) Then
                Dim flag As Boolean = WebBrowser1.CanGoBack
                Call TbButtonEnable(Toolbar1, TB(IM.BACK), flag)
                mnuGoBack.Enabled = flag

                flag = WebBrowser1.CanGoForward
                Call TbButtonEnable(Toolbar1, TB(IM.FORWARD), flag)
                mnuGoForward.Enabled = flag
            End If

            Dim ok As Boolean = WebBrowserRoutX.WebBrowserGetUrl(WebBrowser1).StartsWith("file://") And Not UrlIsReallyHtmlContentFlag

            mnuEditSource.Enabled = ok
            mnuOpenWith.Enabled = ok
            mnuSaveAs.Enabled = ok

            Call TbButtonEnable(Toolbar1, TB(IM.EDIT_SOURCE), ok)
            Call TbButtonEnable(Toolbar1, TB(IM.OPEN_WITH), ok)
            Call TbButtonEnable(Toolbar1, TB(IM.SAVE_AS), ok)

            mnuHiddenEditSource.Enabled = ok
            mnuHiddenOpenWith.Enabled = ok

            ok = Not UrlIsReallyHtmlContentFlag
            mnuProperties.Enabled = ok
            mnuHiddenProperties.Enabled = ok
            Call TbButtonEnable(Toolbar1, TB(IM.PROPERTIES), ok)

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub


    Private Sub WebBrowser1_CanGoBackChanged(sender As Object, e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        UpdateWebButtons()
    End Sub

    Private Sub WebBrowser1_CanGoForwardChanged(sender As Object, e As System.EventArgs) Handles WebBrowser1.CanGoForwardChanged
        UpdateWebButtons()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As System.Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim Cancel As Boolean
        Try
            ' DocumentCompleted can fire once per frame, so the work below waits for the whole
            ' document.
            If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then

                If Not UrlIsReallyHtmlContentFlag Then
                    ' When caption is set, never leaves it blank
                    If ToolbarVisibleFlag Then
                        If String.IsNullOrEmpty(Me.FormCaption) Then
                            Me.Text = WebBrowser1.DocumentTitle
                        Else
                            If String.IsNullOrEmpty(WebBrowser1.DocumentTitle) Then
                                Me.Text = Me.FormCaption
                            Else
                                Me.Text = Me.FormCaption & " - " & WebBrowser1.DocumentTitle
                            End If
                        End If
                    Else
                        If String.IsNullOrEmpty(Me.FormCaption) Then
                            Me.Text = WebBrowser1.DocumentTitle
                        Else
                            Me.Text = Me.FormCaption
                        End If
                    End If

                End If

                ' The leading space is only for display; MeJumpToUrl trims it before navigating.
                txtUrl.Text = " " & WebBrowserRoutX.WebBrowserGetUrl(WebBrowser1)

                ' A doubly encoded space (%2520) is decoded once and the page reloaded
                Dim TUrl As String = WebBrowserRoutX.WebBrowserGetUrl(WebBrowser1)
                ' Each pass turns %25 back into %, so %2520 becomes %20. The new navigation raises
                ' DocumentCompleted again and peels off one more level each time. For example,
                ' %252520 takes two reloads to reach %20.
                If TUrl.Contains("%2520") Then
                    TUrl = TUrl.Replace("%25", "%")
                    WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, TUrl, Cancel, 1)
                End If

                ' Each navigation brings a new document, so the passed style sheet is added again
                ' after every completed load.
                If PassedStyleSheet.Length Then WebBrowserRoutX.WebBrowserStyleSheetAdd(WebBrowser1, PassedStyleSheet)

            End If

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub UpdateToolbarVisibility()
        mnuShowToolbar.Checked = ToolbarVisibleFlag
        Toolbar1.Visible = ToolbarVisibleFlag
        txtUrl.Visible = ToolbarVisibleFlag
        cmdGo.Visible = ToolbarVisibleFlag

        ' MeResize ends in ResizeUrl, which hides the URL box and Go button again under bit 64 or
        ' before the first load. That is why it runs after the lines above.
        MeResize()

    End Sub

    Private Sub MeJumpToUrl()
        Dim Cancel As Boolean
        Try

            Dim TextUrl As String = txtUrl.Text.Trim()
            If TextUrl.Length Then
                If InStr(TextUrl, "www.", CompareMethod.Text) = 1 Then TextUrl = "http://" & TextUrl
                WebBrowserRoutX.WebBrowserNavigate(WebBrowser1, TextUrl, Cancel, 1)
            End If

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub mnuTextSmaller_Click(sender As System.Object, e As System.EventArgs) Handles mnuTextSmaller.Click
        MeTextSmaller()
    End Sub

    Private Sub mnuTextLarger_Click(sender As System.Object, e As System.EventArgs) Handles mnuTextLarger.Click
        MeTextLarger()
    End Sub

    Private Sub MeTextSmaller()

        ' In CSS mode a step is taken only while its menu item is enabled, so the keyboard and the
        ' menu share the same limit.
        If CssFoundFlag Then
            If mnuSizeDecrease.Enabled Then MeCssSizeChange(-10)
        Else
            WebBrowserRoutX.WebBrowserZoomOut(WebBrowser1, ZoomPercent)
        End If

    End Sub

    Private Sub MeTextLarger()

        If CssFoundFlag Then
            If mnuSizeIncrease.Enabled Then MeCssSizeChange(10)
        Else
            WebBrowserRoutX.WebBrowserZoomIn(WebBrowser1, ZoomPercent)
        End If

    End Sub

    Private Sub MeText100()
        ZoomPercent = 100
        WebBrowserRoutX.WebBrowserZoom100(WebBrowser1, ZoomPercent)
    End Sub


    ' Forms don't recognize all keystrokes the WebBrowser1 control recognizes.
    Private Sub WebBrowser1_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WebBrowser1.PreviewKeyDown
        Try

          Select Case e.KeyCode
                Case Keys.Q ' Ctrl+Q closes this browser
                    If e.Control Then
                        e.IsInputKey = true
                        Me.Close()
                        Exit Sub
                    End If
                Case Keys.Escape    ' Esc closes this browser
                    e.IsInputKey = true
                    Me.Close()
                    Exit Sub
                Case Keys.OemMinus, Keys.Subtract
                    If e.Control Then
                        e.IsInputKey = true
                        MeTextSmaller()
                        Exit Sub
                    End If
                Case Keys.Add, Keys.Oemplus
                    If e.Control Then
                        e.IsInputKey = true
                        MeTextLarger()
                        Exit Sub
                    End If
                Case Keys.D0, Keys.NumPad0, Keys.Insert
                    If e.Control Then
                        e.IsInputKey = True
                        MeText100()
                        Exit Sub
                    End If
            End Select

            ' This is the same rule as the form's KeyDown. Only Ctrl and Alt are folded into the
            ' forwarded key code; Shift is not.
            If CatchKeystrokesFlag AndAlso Not WebBrowserRoutX.WebBrowserActiveElementAcceptsTextInput(WebBrowser1) Then

                Dim KeyCode As System.Windows.Forms.Keys = Nothing

                KeyCode = e.KeyCode
                If e.Control Then KeyCode = KeyCode Or Keys.Control
                If e.Alt Then KeyCode = KeyCode Or Keys.Alt
                Dim ev As New KeyEventArgs(KeyCode)
                MyKeyDown(ev)
                If ev.Handled Then e.IsInputKey = True
            End If

        Catch excep As Exception
            ExceptionMessage(excep, "")
        End Try

    End Sub

    Private Sub mnuScrollTop_Click(sender As System.Object, e As System.EventArgs) Handles mnuScrollTop.Click
        MeScrollTop()
    End Sub

    Private Sub MeScrollTop()
        WebBrowserRoutX.WebBrowserScrollToTop(WebBrowser1)
    End Sub

    Private Sub mnuScrollBottom_Click(sender As System.Object, e As System.EventArgs) Handles mnuScrollBottom.Click
        MeScrollBottom()
    End Sub

    Private Sub MeScrollBottom()
        WebBrowserRoutX.WebBrowserScrollToBottom(WebBrowser1)
    End Sub

    Private Sub mnuViewSource_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewSource.Click
        MeViewHtmlSource()
    End Sub

    Private Sub MeViewHtmlSource()

        MyTextViewer(-1, -1, MyMsgBox2X.MMB2.VIEW_HTML, "HTML - " & txtUrl.Text, "", WebBrowserRoutX.WebBrowserAllHtmlGet(WebBrowser1), "", 4611, 64, 0)

    End Sub

    Private Sub mnuZoom100_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoom100.Click
        MeZoom100()
    End Sub

    Private Sub MeZoom100()
        ' In CSS mode this goes through MeText100, which resets the browser zoom rather than the
        ' CSS size.
        If CssFoundFlag Then
            MeText100()
        Else
            WebBrowserRoutX.WebBrowserZoom100(WebBrowser1, ZoomPercent)
        End If
    End Sub

    Private Sub mnuHiddenViewSource_Click(sender As System.Object, e As System.EventArgs) Handles mnuHiddenViewSource.Click
        MeViewHtmlSource()
    End Sub
End Class
