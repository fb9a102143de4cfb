Partial Friend Class frmMain

    ' The System part of the main window: preferences, status, data folder, portable drive,
    ' previous version, shortcut, registry tools, background picture, error log, about, MDB
    ' viewer, icons; the toolbars, the tip timer and the beeps.

    Private Tb1Menu(17) As ToolStripMenuItem
    Private Tb2Menu(17) As ToolStripMenuItem

    ''' <summary>
    ''' The toolbars are built once, when the form loads. The System menu's DropDownOpening handler
    ''' is attached in code here rather than through a Handles clause.
    ''' </summary>
    Private Sub MeSystem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' The tip timer counts whole seconds, so it need not tick more often than this.
            timerTip.Interval = 200
            MeToolbarsInit()
            ' The check mark is refreshed each time the menu opens, so it always shows the current
            ' RunFromPortableDriveFlag, whatever changed it since.
            AddHandler mnuSystem.DropDownOpening, AddressOf MeSystemMenuOpening
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSystemMenuOpening(ByVal sender As Object, ByVal e As EventArgs)
        mnuRunFromPortableDrive.Checked = RunFromPortableDriveFlag
    End Sub

#Region "toolbars"
    ' Toolbar1 (left) opens the main windows, Toolbar2 (right) the music windows; each button does
    ' what its menu item does.
    Private Sub MeToolbarsInit()
        ToolbarRoutX.TbInit(Toolbar1, imageMasterImageList, TB1)
        Dim M1() As ToolStripMenuItem = {mnuDanceView, mnuDanceEdit, mnuSeqEditGraphics, mnuSeqEdit, mnuSeqView, _
            mnuListManager, mnuDatesEdit, mnuPreferences}
        Dim C1() As String = {"CFS", "Dance", "Graphics", "Text", "View", "Lists", "Dates", "Prefs"}
        ' Every button on a toolbar gets the same image index, 9 here and 45 for Toolbar2.
        MeToolbarFill(Toolbar1, TB1, Tb1Menu, M1, C1, 9)
        ToolbarRoutX.TbInit(Toolbar2, imageMasterImageList, TB2)
        Dim M2() As ToolStripMenuItem = {mnuMusicPlayer, mnuMusicLoadFromQuickList, mnuMusicLoadFromHistoryList, mnuMusicQueue}
        Dim C2() As String = {"Player", "Quick", "History", "Queue"}
        MeToolbarFill(Toolbar2, TB2, Tb2Menu, M2, C2, 45)
    End Sub

    ''' <summary>
    ''' The button text comes from the menu item's text, with access-key ampersands and any ellipsis
    ''' removed; for example, "&amp;Preferences..." becomes "Preferences". The short caption from
    ''' Captions(I) is passed alongside it.
    ''' </summary>
    Private Sub MeToolbarFill(ByVal Tb As ToolStrip, ByVal TbIndex() As Integer, ByVal TbMenu() As ToolStripMenuItem, _
            ByVal Items() As ToolStripMenuItem, ByVal Captions() As String, ByVal ImageIndex As Integer)
        For I As Integer = 0 To Items.Length - 1
            TbMenu(I) = Items(I)
            ToolbarRoutX.TbAddWithCaption(Tb, TbIndex(I), ImageIndex, Items(I).Text.Replace("&", "").Replace("...", "").Trim, Captions(I))
        Next
        ' The width is minimised only after all buttons are added. MeResize uses Toolbar2.Width to
        ' align that toolbar against the right edge.
        ToolbarRoutX.TbMinimizeWidth(Tb)
    End Sub

    ''' <summary>
    ''' The clicked button's position in Tb.Items is looked up in TbIndex to find its slot. For
    ''' example, if the button is at position 3 and TB1(2) is 3, slot 2 is used and
    ''' mnuSeqEditGraphics is clicked.
    ''' </summary>
    Private Sub Toolbar_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked, Toolbar2.ItemClicked
        Try
            Dim Tb As ToolStrip = DirectCast(sender, ToolStrip)
            Dim Index As Integer = Tb.Items.IndexOf(e.ClickedItem)
            Dim TbIndex() As Integer = If(Tb Is Toolbar1, TB1, TB2)
            Dim TbMenu() As ToolStripMenuItem = If(Tb Is Toolbar1, Tb1Menu, Tb2Menu)
            Dim I As Integer = Array.IndexOf(TbIndex, Index)
            ' A clicked item whose position is not in TbIndex gives I = -1 and is ignored. An
            ' unfilled slot is Nothing and is also ignored.
            If Index < 0 OrElse I < 0 OrElse TbMenu(I) Is Nothing Then Exit Sub
            ' A disabled menu item leaves its button inert, so the toolbar follows the menu's
            ' enabled state. PerformClick runs the menu item's own Click handler.
            If TbMenu(I).Enabled Then TbMenu(I).PerformClick()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region "timers"
    Private Sub timerTip_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerTip.Tick
        ' TipTimer can be Nothing; in that case the 200 ms ticks do nothing.
        If TipTimer IsNot Nothing Then TipTimer.Elapse()
    End Sub

    ' Beeps as many times as SystemSettingsX.TimerBeepExecute asked.
    Private Sub TimerBeep_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerBeep.Tick
        ' Each tick beeps once and counts NBeepsLeft down. The first tick that finds the count at
        ' zero stops the timer. For example, NBeepsLeft = 3 gives three beeps, and the fourth tick
        ' stops the timer.
        If SystemSettingsX.NBeepsLeft <= 0 Then
            TimerBeep.Stop()
            Exit Sub
        End If
        SystemSettingsX.NBeepsLeft -= 1
        Beep()
    End Sub
#End Region

#Region "system menu"
    Private Sub mnuPreferences_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreferences.Click
        ' Here -1 is passed where mnuMusicPreferences passes PreferencesX.PrefMusic.
        PreferencesX.ShowPreferences(-1)
    End Sub

    Private Sub mnuMusicPreferences_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicPreferences.Click
        PreferencesX.ShowPreferences(PreferencesX.PrefMusic)
    End Sub

    Private Sub mnuSystemStatus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSystemStatus.Click
        SystemStatusX.SystemStatus()
    End Sub

    ' The new folder is used from the next start; the program exits (settings are saved).
    Private Sub ChangeApplicationDataFolderToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChangeApplicationDataFolderToolStripMenuItem.Click
        Try
            ' The old folder is captured first, because GetAppDataFolder replaces
            ' AppDataFolderX.AppDataFolder.
            Dim OldFolder As String = AppDataFolderX.AppDataFolder
            Dim OkayFlag As Boolean
            AppDataFolderX.GetAppDataFolder(Me, CSDS1.PROGRAM_NAME, "", OkayFlag, 1S)
            ' The method returns without exiting if the dialog was cancelled or if the folder is
            ' unchanged. The comparison ignores a trailing backslash and letter case, so
            ' "C:\Data\" and "c:\data" count as the same folder.
            If Not OkayFlag OrElse String.Equals(OldFolder.TrimEnd("\"c), AppDataFolderX.AppDataFolder.TrimEnd("\"c), StringComparison.OrdinalIgnoreCase) Then Exit Sub
            MyMsgBox2X.MyMsgBox2NoReturn("Program will now exit." & vbCrLf & vbCrLf & "Please restart program now that application data folder has changed.", _
                MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            ' NoSaveFlag is False, so the settings are written on exit, and there is no restart.
            MeExit(False, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Exits at once (no exit prompt). NoSaveFlag: the registry is not written (after it was
    ' cleared or imported). RestartFlag: the program is started again first.
    Private Sub MeExit(ByVal NoSaveFlag As Boolean, ByVal RestartFlag As Boolean)
        ' The new instance is launched before CsdsTerm runs for this one.
        If RestartFlag Then ShellProgram(Application.ExecutablePath, "", 0)
        ' The flag is set before CsdsTerm is called, so it is already in place when termination
        ' runs.
        If NoSaveFlag Then MainAbortProgramFlag = True
        ' CsdsExitIpFlag is set before Application.Exit closes the window. As a result,
        ' Me_FormClosing returns at once rather than prompting and running CsdsTerm a second time.
        CsdsExitIpFlag = True
        CSDSTERMX.CsdsTerm()
        Application.Exit()
    End Sub

    Private Sub mnuRunFromPortableDrive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRunFromPortableDrive.Click
        ' Only the registry value is inverted here. PortableDriveInit is then called, and the
        ' check mark is set from RunFromPortableDriveFlag afterwards. MeResize repositions
        ' lblPortableDrive, whose width may have changed.
        RegistryX.RegistryWriteBoolean("RunFromPortableDriveFlag", Not RunFromPortableDriveFlag)
        CSDSINITX.PortableDriveInit()
        mnuRunFromPortableDrive.Checked = RunFromPortableDriveFlag
        MeResize()
    End Sub

    Private Sub mnuRunPreviousVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRunPreviousVersion.Click
        PreviousVersionRout.PreviousVersionRun(Me)
    End Sub

    Private Sub mnuCreateShortcut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateShortcut.Click
        Shortcut.ShortcutPromptAndCreate(Me)
    End Sub

    Private Sub mnuRegistryExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistryExport.Click
        ' The export file is named from RegistryX.RegistryAppName() followed by "Registry.TXT",
        ' and it is placed in OutputFolder.
        RegistryExtrasX.RegistryExtrasExport(FileRoutX.FolderAndFilename(OutputFolder, RegistryX.RegistryAppName() & "Registry.TXT"))
    End Sub

    Private Sub mnuRegistryImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistryImport.Click
        Dim ImportedFlag, RestartFlag As Boolean
        RegistryExtrasX.RegistryExtrasImport(ImportedFlag, RestartFlag)
        ' When a restart is needed, the program exits without saving, so the imported values are
        ' not overwritten, and it starts again.
        If RestartFlag Then MeExit(True, True)
    End Sub

    ' The user key and the data folder are kept, so the program starts again as before.
    Private Sub mnuRegistryClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistryClear.Click
        Dim ClearedFlag As Boolean
        ' These keys are passed so that RegistryExtrasClear leaves them in place.
        Dim KeysToKeep() As String = {USERROUTX.REG_USERKEY, AppDataFolderX.REG_APP_DATA_FOLDER}
        RegistryExtrasX.RegistryExtrasClear(CSDS1.PROGRAM_NAME, ClearedFlag, MyMsgBox2X.MMB2.ME, KeysToKeep)
        ' The program exits without saving, so the cleared registry is not refilled. No restart
        ' follows.
        If ClearedFlag Then MeExit(True, False)
    End Sub

    Private Sub mnuRegistryViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegistryViewer.Click
        SystemToolsX.RegistryViewer(Me)
    End Sub
#End Region

#Region "background picture"
    ' Called by Preferences when the picture changed there.
    Public Sub BackgroundPictureUpdate()
        ' The picture file and the REG_SIZEMODE value are both read again.
        MeBackgroundLoad()
    End Sub

    Private Sub mnuBackgroundPicture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBackgroundPicture.Click, popupSetBackgroundPicture.Click
        Dim Pathname As String = MainWindowBackgroundPathname
        Dim Found As Boolean
        ' Pathname is seeded with the current picture and comes back holding the chosen file when
        ' Found is True.
        BrowseForImageFileX.BrowseForImageFile(Pathname, Found, 1S)
        If Not Found Then Exit Sub
        MainWindowBackgroundPathname = Pathname
        ' The choice is written to the registry at once, not only on exit.
        RegistryX.RegistryWriteString(IniFileX.REG_MAIN_WINDOW_BACKGROUND, MainWindowBackgroundPathname)
        MeBackgroundLoad()
    End Sub

    Private Sub mnuClearBackgroundPicture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearBackgroundPicture.Click, popupClearBackgroundPicture.Click
        MainWindowBackgroundPathname = ""
        ' Clearing the picture also clears the stored setting, so the picture stays cleared at the
        ' next start.
        RegistryX.RegistryWriteString(IniFileX.REG_MAIN_WINDOW_BACKGROUND, "")
        MeBackgroundLoad()
    End Sub

    Private Sub popupSizeMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles popupSizeModeStretchImage.Click, popupSizeModeZoom.Click
        ' Any sender other than popupSizeModeZoom gives StretchImage. The mode is stored under
        ' REG_SIZEMODE, which MeBackgroundLoad reads.
        imageBackground.SizeMode = If(eventSender Is popupSizeModeZoom, PictureBoxSizeMode.Zoom, PictureBoxSizeMode.StretchImage)
        RegistryX.RegistryWriteInt32(REG_SIZEMODE, CInt(imageBackground.SizeMode))
    End Sub

    ' The right button opens the background picture menu.
    Private Sub Me_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As MouseEventArgs) Handles Me.MouseDown, imageBackground.MouseDown
        ' The handler covers both the form and imageBackground, because the picture fills most of
        ' the client area. No menu is shown until start-up has finished.
        If eventArgs.Button <> MouseButtons.Right OrElse Not FormLoadedFlag Then Exit Sub
        popupSizeModeStretchImage.Checked = (imageBackground.SizeMode = PictureBoxSizeMode.StretchImage)
        popupSizeModeZoom.Checked = (imageBackground.SizeMode = PictureBoxSizeMode.Zoom)
        ' Clear is enabled only when a picture pathname is set.
        popupClearBackgroundPicture.Enabled = (MainWindowBackgroundPathname.Length > 0)
        ' eventArgs.Location is relative to the control that was clicked, so the menu is shown
        ' against that same control.
        ContextMenuStrip1.Show(DirectCast(eventSender, Control), eventArgs.Location)
    End Sub
#End Region

#Region "help and tools"
    Private Sub mnuErrorLogViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuErrorLogViewer.Click
        SystemToolsX.ErrorLogView(Me)
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        ' The Using block disposes the About window after its modal dialog closes.
        Using F As New frmAbout
            F.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuMdbViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMdbViewer.Click
        MdbViewerX.MdbViewer(Me, OutputFolder, 0S)
    End Sub

    Private Sub mnuGenerateIcons_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenerateIcons.Click
        SystemToolsX.GenerateIcons()
    End Sub
#End Region
End Class
