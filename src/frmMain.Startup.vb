Partial Friend Class frmMain

    ' Start-up, exit, user and layout of the main window. The start runs from timerLoad once the
    ' window has shown (CSDSINITX.CsdsInit); closing the window runs CSDSTERMX.CsdsTerm.

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            lblRevision.Text = Misc.ProgramVersion(1S Or 2S)
            lblCurrentUserName.Text = ""
            lblPortableDrive.Visible = False
            lblInProgress.Text = "Loading..."
            lblCurrentlyProcessing.Text = ""
            InProgressControl1.Visible = False
            GridHiddenToLoadFtt.Visible = False
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' The start waits for the window to show (Shown; Activated where a window manager gives focus), so the window is on the screen while it runs.
        If ThisFormFtt Then
            ThisFormFtt = False
            TimerLoadWaitedTime = 0
            timerLoad.Start()
        End If
    End Sub

    Private Sub timerLoad_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerLoad.Tick
        ' A few ticks (and at most 2 seconds) let the window paint before the start takes over.
        TimerLoadWaitedTime += Math.Max(timerLoad.Interval, 15)
        If TimerLoadWaitedTime < 100 OrElse (Not Me.Visible AndAlso TimerLoadWaitedTime < 2000) Then Exit Sub
        timerLoad.Stop()
        Try
            Me.Refresh()
            Dim OkayFlag As Boolean
            CSDSINITX.CsdsInit(OkayFlag)
            If Not OkayFlag Then
                ' No data folder, or the user key dialogs were cancelled: the program ends.
                MainAbortProgramFlag = True
                CSDSTERMX.CsdsAbort()
                Application.Exit()
                Exit Sub
            End If
            MeBackgroundLoad()
            UpdateCurrentUserName()
            DanceHistoryUpdateMenu()
            lblInProgress.Visible = False
            lblCurrentlyProcessing.Visible = False
            FormLoadedFlag = True
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' The background picture (Preferences) and its size mode, kept under REG_SIZEMODE.
    Private Sub MeBackgroundLoad()
        Try
            Dim SizeMode As Integer = RegistryX.RegistryReadInt32(REG_SIZEMODE, CInt(PictureBoxSizeMode.Zoom))
            If [Enum].IsDefined(GetType(PictureBoxSizeMode), SizeMode) Then imageBackground.SizeMode = CType(SizeMode, PictureBoxSizeMode)
            imageBackground.Image = Nothing
            If NorleniaMisc.ExistFile(MainWindowBackgroundPathname) Then
                Using Fs As New System.IO.FileStream(MainWindowBackgroundPathname, IO.FileMode.Open, IO.FileAccess.Read)
                    imageBackground.Image = New Bitmap(Image.FromStream(Fs))
                End Using
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, MainWindowBackgroundPathname)
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Before the start has finished (or after an abort) there is nothing to save.
            If Not FormLoadedFlag OrElse CsdsAbortIpFlag OrElse CsdsExitIpFlag Then Exit Sub
            If eventArgs.CloseReason = CloseReason.UserClosing AndAlso PromptForExitProgramFlag Then
                If MyMsgBox2X.MyMsgBox2Owner(Me, "Exit " & Me.Text & "?", _
                        MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Exit Program", MyMsgBox2X.MMB2.ME, 0S, 0S, 0S, "", "", "") <> MsgBoxResult.Yes Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            CsdsExitIpFlag = True
            CSDSTERMX.CsdsTerm()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        CsdsX.MyKeyDown(eventArgs)
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    ' Toolbars under the menu, the background picture filling the rest, the music controls at the
    ' bottom centre, the version bottom left, the user bottom right and the start-up messages in
    ' the middle.
    Private Sub MeResize()
        Try
            ' Resize also fires while InitializeComponent sizes the form, before the window exists.
            If Not Me.IsHandleCreated OrElse Me.WindowState = FormWindowState.Minimized Then Exit Sub
            Dim W As Integer = Me.ClientSize.Width
            Dim H As Integer = Me.ClientSize.Height
            Dim Top As Integer = MainMenu1.Top + MainMenu1.Height
            CenterRout.ToolbarMove(Toolbar1, 8, Top, -1)
            CenterRout.ToolbarMove(Toolbar2, Math.Max(8, W - Toolbar2.Width - 8), Top, -1)
            Top += Math.Max(Toolbar1.Height, Toolbar2.Height)
            imageBackground.SetBounds(0, Top, W, Math.Max(0, H - Top))
            imageBackground.SendToBack()

            CenterRout.PanelMove(PanelRevision, 8, H - PanelRevision.Height - 8, -1)
            CenterRout.PanelMove(panelCurrentUserName, W - panelCurrentUserName.Width - 8, H - panelCurrentUserName.Height - 8, -1)
            CenterRout.LabelMove(lblPortableDrive, W - lblPortableDrive.Width - 8, Top + 8, -1)
            chkWinampDebug.Top = Top + 8

            MusicControl1.SetBounds((W - MusicControl1.Width) \ 2, H - MusicControl1.Height - 8, 0, 0, BoundsSpecified.Location)
            PositionNowPlaying()

            CenterRout.LabelMove(lblInProgress, (W - lblInProgress.Width) \ 2, H \ 2 - lblInProgress.Height - 4, -1)
            CenterRout.LabelMove(lblCurrentlyProcessing, (W - lblCurrentlyProcessing.Width) \ 2, H \ 2 + 4, -1)
            InProgressControl1.Center(W, H)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' What is playing, centred above the music controls (MusicX updates it as the music changes).
    Public Sub PositionNowPlaying()
        Try
            NowPlayingControl1.SetBounds(Math.Max(8, (Me.ClientSize.Width - NowPlayingControl1.Width) \ 2), _
                MusicControl1.Top - NowPlayingControl1.Height - 8, 0, 0, BoundsSpecified.Location)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' The current user (bottom right). The private menu items, shown as <...>, are for the
    ' administrator only.
    Public Sub UpdateCurrentUserName()
        Try
            lblCurrentUserName.Text = USERROUTX.CurrentUserName
            PrivateMenusVisible = USERROUTX.UserIsAdmin()
            For Each Item As ToolStripItem In MainMenu1.Items
                MeShowPrivateItems(Item)
            Next
            chkWinampDebug.Visible = PrivateMenusVisible
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeShowPrivateItems(ByVal Item As ToolStripItem)
        If Item.Text IsNot Nothing AndAlso Item.Text.StartsWith("<") Then Item.Visible = PrivateMenusVisible
        Dim DropDown As ToolStripDropDownItem = TryCast(Item, ToolStripDropDownItem)
        If DropDown Is Nothing Then Exit Sub
        For Each SubItem As ToolStripItem In DropDown.DropDownItems
            MeShowPrivateItems(SubItem)
        Next
    End Sub

    ' <WinAmp Debug>, shown to the administrator only.
    Private Sub chkWinampDebug_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWinampDebug.CheckedChanged
        WinampDebugFlag = chkWinampDebug.Checked
    End Sub

    ' The recent dances at the end of the Dance menu; the first call makes their menu items
    ' where the designer keeps their place.
    Public Sub DanceHistoryUpdateMenu()
        Try
            If Csds2X.DanceHistory Is Nothing Then Exit Sub
            If mnuDanceHistory Is Nothing Then
                ReDim mnuDanceHistory(Csds2X.DanceHistory.MaxNDanceHistory())
                History2X.HistoryMenuCreate(mnuDance, mnuDanceHistoryPlaceHolder, mnuDanceHistory, New System.EventHandler(AddressOf mnuDanceHistory_Click))
            End If
            Csds2X.DanceHistory.UpdateMenu(mnuDanceHistory, mnuDashDanceHistory)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' A recent dance opens as Dance | View opens the current dance.
    Private Sub mnuDanceHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim Index As Integer = History2X.HistoryMenuIndex(eventSender)
            If Index <= 0 Then Exit Sub
            DefaultDanceName = Csds2X.DanceHistory.DanceNameFromIndex(Index)
            mnuDanceView.PerformClick()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuChangeUserID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeUserID.Click
        USERROUTX.UserChangeId()
        UpdateCurrentUserName()
        CsdsX.HelpUpdateUserDependent()
    End Sub

    Private Sub mnuEnterUserKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEnterUserKey.Click, mnuPopupEnterUserKey.Click
        USERROUTX.UserPromptForKey(USERROUTX.LM_CSDS, 0S)
        UpdateCurrentUserName()
        CsdsX.HelpUpdateUserDependent()
    End Sub
End Class
