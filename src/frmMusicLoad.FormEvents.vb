Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    Private Sub cmdAddToQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddToQueue.Click
        MeMusicQueueAddSelected()
    End Sub

    ''' <summary>
    ''' The grid gets focus before playing, and the selection is then synced to the focused row.
    ''' </summary>
    Private Sub MePlay()

        Misc.SetFocusTo(GridControl1)
        MusicGridX.MusicGridPlay(GridControl1)
        XtraGridRout1X.XtraGridSelectByFocusedRow(GridControl1)

    End Sub

    Private Sub MeQuickAddSelected()

        Try

            Dim id() As Integer

            id = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
            MusicQuick.AddSeveralItems(Me, id)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoad.Click
        MeMusicLoad()
    End Sub

    Private Sub MeMusicLoad()

        Static Mutex As Boolean
        Dim IsModified As Boolean
        Dim id As Integer

        ' Focus moves to the grid even when the call is dropped by the guard below.
        Misc.SetFocusTo(GridControl1)

        ' Static flag so a second load request (Enter key and Load button together, or a
        ' re-entrant event) is dropped while one is running. Exit Try still reaches the reset
        ' below, and exceptions are caught, so the flag is always cleared.
        If Mutex Then Exit Sub
        Mutex = True

        Try

            id = MusicGridGetUniqueId(GridControl1, "Load", 1)
            ' Zero or negative means no usable row was selected.
            If id <= 0 Then Exit Try
            If Not MusicDatabase.UniqueIdIsValid(id) Then Exit Try

            Call MusicUpdateModifiedParameters(IsModified)

            ' Modified parameters cancel the load, so the current track is left alone.
            If IsModified Then Exit Try

            ' The window is hidden before the load starts, so it is out of the way when playback
            ' begins.
            If CheckBoxIsChecked(chkCloseWindowWhenLoaded) Then
                Me.Visible = False
            End If

            Call MusicLoadFromUniqueId(id, 128)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Mutex = False

    End Sub

    Private Sub MeQuickAddAll()

        Dim id() As Integer
        Dim ss As String
        Dim mb2 As MsgBoxResult

        Try

            ' An empty grid does nothing and shows no prompt.
            If XtraGridDataRowCount(GridControl1) <= 0 Then Exit Try

            ss = MusicQuick.FormattedDescription(2) & vbCrLf & vbCrLf & _
            "Add all grid items to Music Quick List?" & vbCrLf & vbCrLf & _
            Plural(XtraGridDataRowCount(GridControl1), "item", 1) & "."

            ' vbDefaultButton2 makes No the default, so pressing Enter does not add the whole
            ' grid.
            mb2 = MyMsgBox2Owner(Me, ss, vbYesNo Or vbQuestion Or vbDefaultButton2, "Confirm Add Grid to Quick List", MMB2.MUSIC, 514, 0, 0, "", "", "")

            If mb2 <> vbYes Then Exit Try

            id = XtraGridGetArrayUniqueId(GridControl1, 0, "ID")
            MusicQuick.AddSeveralItems(Me, id)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeRewind()
        Call MusicPlayerControl(Mpc.STOP_AND_REWIND)
        Misc.SetFocusTo(GridControl1)
    End Sub

#Region "Form Events"

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        Static Mutex As Boolean
        Dim EditDbIsActiveFlag As Boolean

        ' Static guard: work done here (such as a message box) can raise Activated again, and that
        ' nested call is ignored.
        If Mutex Then Exit Sub
        Mutex = True

        Try

            ' First activation only. ThisFormFtt is set in Me_Load and cleared only after LoadData
            ' returns without a close request, so if a close is requested the one-time setup is
            ' tried again on the next activation.
            If ThisFormFtt Then

                FormPropertiesRestoreNew(Me, Me.Name, 0)

                MousePush(Me, True)

                Call MusicUpdateNowPlaying(1, 1)

                Dim UniqueId As Integer
                UniqueId = MusicToLoadRec.UniqueId
                ' With no track chosen for loading, the last unique id saved in the registry is
                ' used. -1 means none is stored.
                If UniqueId <= 0 Then UniqueId = RegistryReadInt32(CUR_UNIQUE_ID, -1)

                Call XtraGridFilterRegistryRestore(GridControl1, REG_SAVE_FILTER)

                Call LoadData(UniqueId, 2)
                MousePop(Me)
                If UnloadMeFlag Then Exit Try

                ThisFormFtt = False

            End If

            ' True when the edit database is not active. Load, queue and the player are hidden
            ' while it is.
            EditDbIsActiveFlag = Not MusicEditDatabaseIsActiveFlag

            cmdLoad.Visible = EditDbIsActiveFlag
            cmdAddToQueue.Visible = EditDbIsActiveFlag
            MusicControl1.Visible = EditDbIsActiveFlag

            ToolbarRoutX.TbButtonSetTooltip(Toolbar1, TB(5), DanceToolTip(0) & "  (Ctrl+J)")

            Call AfterNavigate()

            Misc.SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Mutex = False

    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim filter As Integer

        Try

            ' All shortcuts are ignored while LoadData is running.
            If LoadDataIpFlag Then Exit Try

            Select Case eventArgs.KeyCode

                Case System.Windows.Forms.Keys.F1, _
                     System.Windows.Forms.Keys.F2, _
                     System.Windows.Forms.Keys.F3, _
                     System.Windows.Forms.Keys.F4, _
                     System.Windows.Forms.Keys.F5, _
                     System.Windows.Forms.Keys.F6, _
                     System.Windows.Forms.Keys.F7, _
                     System.Windows.Forms.Keys.F8, _
                     System.Windows.Forms.Keys.F9, _
                     System.Windows.Forms.Keys.F10

                    ' Keys.F1 to Keys.F10 are consecutive enum values, so F1 gives filter 1 and
                    ' F10 gives filter 10.
                    filter = eventArgs.KeyCode - System.Windows.Forms.Keys.F1 + 1
                    eventArgs.Handled = True
                    Call MeFilterButtonApply(filter)

                Case System.Windows.Forms.Keys.F12
                    eventArgs.Handled = True
                    Call MeListen()

                Case System.Windows.Forms.Keys.F

                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        XtraGridFindPanelSetFocus(GridControl1)
                    End If

                Case System.Windows.Forms.Keys.J

                    If eventArgs.Control Then
                        ' Left unhandled when the edit database or sequence view is active, so the
                        ' key passes on.
                        If Not MusicEditDatabaseIsActiveFlag And Not SeqViewLoadedFlag Then
                            eventArgs.Handled = True
                            Call DanceCallFromScreen(3)
                        End If
                    End If

                Case System.Windows.Forms.Keys.P

                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MusicControl1.KeyCodePauseOrPlay()
                    End If

                Case System.Windows.Forms.Keys.Q

                    If eventArgs.Alt Then
                        eventArgs.Handled = True
                        Call MeQuickAddSelected()
                    End If

                Case System.Windows.Forms.Keys.W

                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        Call MeRewind()
                    End If

                Case System.Windows.Forms.Keys.Enter, _
                     System.Windows.Forms.Keys.Return

                    ' Only when the grid has focus, so Enter keeps its normal action in the find
                    ' panel and other controls.
                    If Me.ActiveControl Is GridControl1 Then
                        eventArgs.Handled = True
                        Call MeMusicLoad()
                    End If

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Makes the next Activated event run the one-time setup and data load.
            ThisFormFtt = True

            FormLoadIpFlag = True

            FormSetIcon(Me, 40)

            MusicControl1.Initialize()

            ButtonSetPicture(cmdListen, 229, 0)
            ButtonSetPicture(cmdLoad, 116, 0)
            ButtonSetPicture(cmdClose, 117, 0)
            ButtonSetPicture(cmdAddToQueue, 168, 0)

            BlueOrBlackInitAll(Me, 1)

            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call FilterButtonInitializeControlArrays()

            lblCurrentItem.Text = ""
            lblCurrentLabelAndRec.Text = ""
            lblArtist.Text = ""
            lblCurrentComments.Text = ""

            NowPlayingControl1.Visible = False

            lblFilter.Visible = False
            lblFilter.Text = "All"
            lblFilter.Visible = True

            InProgressControl1.ViaFormLoad()

            panelCheckboxes.BackColor = System.Drawing.Color.Transparent

            mnuWebUploadClips.Visible = PrivateMenusVisible
            mnuToolsElsatecUpdateSql.Visible = PrivateMenusVisible
            mnuWebUploadRatingBpmDuration.Visible = PrivateMenusVisible

            ToolbarInitialize()
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(7), False)

            GridInit()

            CloseWindowWhenLoadedFlag = RegistryReadBoolean(CLOSE_WHEN_LOADED, False)
            CheckBoxSetValue(chkCloseWindowWhenLoaded, CloseWindowWhenLoadedFlag)

            MusicLoadFromDbLoadedFlag = True

            FormLoadIpFlag = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing is refused while the form or toolbar is disabled, because work is still in
            ' progress.
            If Not Me.Enabled Then
                eventArgs.Cancel = True
                Exit Sub
            End If
            If LoadDataIpFlag Then
                ' Closing during a data load is postponed. UnloadMeFlag records the request and
                ' the close is cancelled for now.
                UnloadMeFlag = True
                eventArgs.Cancel = True
                Exit Sub
            End If
            If Not Toolbar1.Enabled Then
                eventArgs.Cancel = True
                Exit Sub
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Call MeResize()
    End Sub
#End Region

    Public Sub MeResize()

        Dim width As Integer
        Dim GridHeight As Integer
        Dim top2 As Integer
        Dim y As Integer

        Try

            Call GetScaleWidthHeight(Me, MeScaleWidth, 267, MeScaleHeight, 200)
            Call ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            Call FilterButtonRefresh()

            top2 = Toolbar1.Top + Toolbar1.Height + 4
            Call MusicPanelResize(Me, top2, MeScaleWidth)

            top2 = panelCurrentItem.Top + panelCurrentItem.Height + 4
            Call PanelMove(panelFilterButton, 0, top2, MeScaleWidth)
            Call RepositionFilterLabel()

            top2 = lblFilter.Top + lblFilter.Height + 4
            ' The grid takes the height left over after the rows above, the player row and 32
            ' pixels of margin. For example, height 600, top 200 and player 60 give 600 - 200 - 60
            ' - 32 = 308.
            GridHeight = MeScaleHeight - top2 - MusicControl1.Height - 32
            ' 8 pixels of margin on each side. Width 800 gives a grid from 8 to 792, and
            ' cmdClose's right edge is aligned to 792.
            width = MeScaleWidth - 16
            GridControl1.SetBounds(8, top2, width, GridHeight)

            ' The checkbox and button row starts 8 pixels below the grid.
            top2 = top2 + GridHeight + 8
            Call PanelMove(panelCheckboxes, 8, top2, -1)

            y = top2

            Call ButtonMove(cmdClose, 8 + width - cmdClose.Width, top2, -1)
            ' Load and Add to Queue are laid out leftward from Close with 16-pixel gaps, all on
            ' the same row.
            Call ButtonMove(cmdLoad, cmdClose.Left - 16 - cmdLoad.Width, y, -1)
            Call ButtonMove(cmdAddToQueue, cmdLoad.Left - 16 - cmdAddToQueue.Width, y, -1)

            Call ButtonMove(cmdListen, 8, top2 + 20, -1)

            ' The player is centred, but never placed closer than 16 pixels to Add to Queue and
            ' never left of x = 16. For example, width 800 and player 300 give 250; with Add to
            ' Queue at 500 the limit is 500 - 16 - 300 = 184.
            width = (MeScaleWidth - MusicControl1.Width) \ 2

            Dim y15 As Integer

            y15 = cmdAddToQueue.Left - 16 - MusicControl1.Width
            If width > y15 Then
                width = y15
            End If

            If width < 16 Then
                width = 16
            End If

            ' Only the position is changed. The player keeps its own size.
            MusicControl1.SetBounds(width, y, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

            PositionNowPlaying()

            InProgressControl1.Center(MeScaleWidth, MeScaleHeight)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Class
