#Region "UsingStatements"
Option Strict Off
Option Explicit On

Imports csds2
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Printing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
#End Region

Partial Friend Class frmSnapViewRec
    Inherits System.Windows.Forms.Form

#Region "MeEditData"
    Private Sub MeEditData()
        Try

            'Re-read display preferences
            Dim SaveDisplayGridFlag As Boolean = DisplayRec.DisplayGridFlag
            ' Both values are kept from before the edit so that a changed centre triggers a full
            ' resize, while a change only to the grid setting just updates the menu check.
            Dim SaveY0 As Integer = DisplayRec.YCen

            MeEditRec()

            If DisplayRec.YCen <> SaveY0 Then
                'Force resize
                MeResize()

            ElseIf DisplayRec.DisplayGridFlag <> SaveDisplayGridFlag Then
                'Force Grid toggle
                mnuDisplayGrid.Checked = DisplayRec.DisplayGridFlag

            End If

            ' Display settings are reloaded after any edit, whether or not the centre or the grid
            ' setting changed.
            Call PRFROUT2X.DisplayRecInitialize(Me, FID.SNAP_VIEW_REC, DisplayRec, 0)

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "mnuClose_Click"
    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Close()
    End Sub
#End Region

#Region "mnuFindAll_Click"
    Private Sub mnuFindAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindAll.Click
        MeFindRec(True, False)
    End Sub
#End Region

#Region "mnuFindByMasterID_Click"
    Private Sub mnuFindByMasterID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindByMasterId.Click
        MeFindByMasterId()
    End Sub
#End Region

#Region "MeFindByMasterId"
    Private Sub MeFindByMasterId()
        Try
            ' The prompt opens with the current record's master ID and accepts only 1 to
            ' Integer.MaxValue; Cancel leaves the view unchanged.
            Dim MasterUniqueId As Integer = MeSnapRec.MasterUniqueId
            Dim FoundMasterIdFlag As Boolean
            Dim FoundRecIndex4 As Integer
            Dim OkFlag As Boolean
            AskIntNewX.AskInt32("Snapshot - Find by Master ID",
                                "Enter Master ID:",
                                MasterUniqueId,
                                OkFlag,
                                1,
                                Integer.MaxValue,
                                4,
                                AskIntNewX.Ask2IconIndex.FIND_BY_MASTER_ID)
            If Not OkFlag Then Exit Sub
            ' The abort flag is reset before each search so that an earlier abort does not stop
            ' this one.
            SnapSearchRec.AbortedFlag = False
            Call EnableAll(False)
            Call SNAPVIEWX.SnapMasterIdToFind(Me, MasterUniqueId, FoundRecIndex4, FoundMasterIdFlag)
            ' The view moves only when the ID is found; otherwise the current record stays
            ' displayed.
            If FoundMasterIdFlag Then
                MeRecIndex4 = FoundRecIndex4
                Call MeRecordRead()
            End If
            Call EnableAll(True)
        Catch ex As Exception
            Call EnableAll(True)
            ExceptionMessage(ex)
        End Try
    End Sub
#End Region

#Region "mnuFindNext_Click"
    Private Sub mnuFindNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindNext.Click
        Call MeFindNext(True, False)
    End Sub
#End Region

#Region "mnuFindPrevious_Click"
    Private Sub mnuFindPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindPrevious.Click
        Call MeFindNext(False, False)
    End Sub
#End Region

#Region "mnuFindRec_Click"
    Private Sub mnuFindRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindRec.Click
        MeFindRec(False, False)
    End Sub
#End Region

#Region "mnuFirstRec_Click"
    Private Sub mnuFirstRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFirstRec.Click
        ' The numeric codes 1 next to previous, 2 next, 3 first, 4 last sorted and 5 last must
        ' agree with the codes the toolbar handler passes for the same actions.
        MeChangeRec(3)
    End Sub
#End Region

#Region "mnuLastRec_Click"
    Private Sub mnuLastRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastRec.Click
        MeChangeRec(5)
    End Sub
#End Region

#Region "mnuLastSortedRec_Click"
    Private Sub mnuLastSortedRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastSortedRec.Click
        Call MeChangeRec(4)
    End Sub
#End Region

#Region "mnuMirrorRec_Click"
    Private Sub mnuMirrorRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMirrorRec.Click
        MeChangeRec(MenuEnum.MIRROR_REC)
    End Sub
#End Region

#Region "mnuNextDifferentFirstHandle_Click"
    Private Sub mnuNextDifferentFirstHandle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNextDifferentFirstHandle.Click
        MeChangeRec(MenuEnum.NEXT_DIFFERENT_FIRST_HANDLE)
    End Sub
#End Region

#Region "mnuNextDifferentSecondHandle_Click"
    Private Sub mnuNextDifferentSecondHandle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNextDifferentSecondHandle.Click
        MeChangeRec(MenuEnum.NEXT_DIFFERENT_SECOND_HANDLE)
    End Sub
#End Region

#Region "mnuNextRec_Click"
    Private Sub mnuNextRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNextRec.Click
        Call MeChangeRec(2)
    End Sub
#End Region

#Region "mnuPrevDifferentFirstHandle_Click"
    Private Sub mnuPrevDifferentFirstHandle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrevDifferentFirstHandle.Click
        MeChangeRec(MenuEnum.PREV_DIFFERENT_FIRST_HANDLE)
    End Sub
#End Region

#Region "mnuPrevDifferentSecondHandle_Click"
    Private Sub mnuPrevDifferentSecondHandle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrevDifferentSecondHandle.Click
        MeChangeRec(MenuEnum.PREV_DIFFERENT_SECOND_HANDLE)
    End Sub
#End Region

#Region "mnuPrevDispRec_Click"
    Private Sub mnuPrevDispRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrevDispRec.Click
        Call MeChangeRec(MenuEnum.PREV_DISP_REC)
    End Sub
#End Region

#Region "mnuPrevRec_Click"
    Private Sub mnuPrevRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrevRec.Click
        Call MeChangeRec(1)
    End Sub
#End Region

#Region "mnuFindByRecordNumber_Click"
    Private Sub mnuFindByRecordNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindByRecordNumber.Click
        MeChangeRec(128)
    End Sub
#End Region

#Region "MeViewBitmap"
    Private Sub MeViewBitmap(ByVal BeforeOrAfter As SNAPROUTX.EnumBeforeAfter)
        Try
            Dim Before1After2 As StateDataRecord
            Dim Title As String
            Before1After2 = SNAPROUTX.SnapRecToStateData(MeSnapRec, BeforeOrAfter)
            If BeforeOrAfter = SNAPROUTX.EnumBeforeAfter.BEFORE Then
                Title = "Before Bitmap"

            Else
                Title = "After Bitmap"

            End If
            FormationViewX.FormationView(Me, Before1After2, Title)
        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "MeValidateRecordAccess"
    Private Sub MeValidateRecordAccess(ByVal DebugFlag As Boolean)
        Dim ValidFlag As Boolean
        Dim OnFlag As Boolean
        Dim RestoreOnFlag As Boolean

        ' When bit 4 is set the record's delete state is toggled for the length of the check and
        ' toggled back afterwards; with the bit clear neither toggle runs.
        ValidFlag = MeSnapRec.FlagMask And 4
        If ValidFlag Then Call SNAPROUTX.SnapshotRecordToggleDelete(MeRecIndex4, OnFlag)
        Call EnableAll(False)

        Try
            With InProgressControl1
                .IpMessage = "Validating Record Access..."
                .HourglassCursor = True
                .CancelButtonVisible = False
                .BeginControl()
            End With

            Me.Enabled = False
            Dim sMessage As String = String.Empty
            Dim sStyle As Int16
            ' Style 256 asks for the debug form of the validation report; 0 gives the normal form.
            If DebugFlag Then
                sStyle = 256
            Else
                sStyle = 0
            End If
            SnapValidateAccess.SnapValidateIsolatedSingleRecord(MeSnapRec, MeRecIndex4, SvHandl, SvNHandl, sMessage, sStyle)
            ' The report viewer opens only when validation produced text. The progress control is
            ' ended and the form re-enabled first, so the viewer is not shown over a disabled
            ' window.
            If sMessage.Length > 0 Then
                Using rtb As New Windows.Forms.RichTextBox
                With rtb
                    Call RtfRoutX.RtfSetFont(rtb, "Courier New", 10, False, False)
                    .Text = ""
                    .SelectedText = sMessage.TrimStart() & vbCrLf
                    Call SnapValidateAccess.SnapValidateRtfUpdate(rtb)
                    .Refresh()

                    With InProgressControl1
                        .EndControl()

                    End With
                    Me.Enabled = True

                    Call MYMSGBOXX.MyTextViewer(0,
                                                900,
                                                MyMsgBox2X.MMB2.ME,
                                                "Snapshot - Validate Record Access",
                                                "",
                                                .Rtf,
                                                "",
                                                16899,
                                                0,
                                                0)
                    ' The rich text box is used only to build the RTF passed to the viewer, and is
                    ' cleared once the viewer closes.
                    .Text = ""
                End With
                End Using
            Else
                With InProgressControl1
                    .EndControl()
                End With
                Me.Enabled = True

            End If

        Catch ex As Exception
            InProgressControl1.EndControl()
            Me.Enabled = True
            ExceptionMessage(ex)

        End Try

        ' This second toggle sits after the Try block, so the delete state is restored even when
        ' validation throws; it must stay paired with the toggle above.
        If ValidFlag Then Call SNAPROUTX.SnapshotRecordToggleDelete(MeRecIndex4, RestoreOnFlag)
        Call EnableAll(True)
    End Sub
#End Region

#Region "mnuViewAfterBitmap_Click"
    Private Sub mnuViewAfterBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAfterBitmap.Click
        MeViewBitmap(SNAPROUTX.EnumBeforeAfter.AFTER)
    End Sub
#End Region

#Region "mnuViewBeforeBitmap_Click"
    Private Sub mnuViewBeforeBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBeforeBitmap.Click
        MeViewBitmap(SNAPROUTX.EnumBeforeAfter.BEFORE)
    End Sub
#End Region

#Region "ToolbarInitialize"
    'Initialize toolbar
    Private Sub ToolbarInitialize()
        Try
            Call TbInit(Toolbar1, MainX.MasterImageList, TB)

            Call TbAddWithMenu(Toolbar1, TB(0), 135, "Edit Data  (Ctrl+E)", mnuEditData)
            Call TbAddWithMenu(Toolbar1, TB(1), 137, "Edit Call Name  (Ctrl+N)", mnuEditName)
            Call TbSep(Toolbar1)

            Call ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(10), 108, "Clone this record", mnuClone)
            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(11), 56, "Toggle Delete  (Ctrl+D)", mnuDelete)
            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(2), 2, "Find a Record  (Ctrl+F)", mnuFindRec)

            Call TbAddWithMenu(Toolbar1, TB(4), 5, "Find Previous  (Ctrl+F3)", mnuFindPrevious)

            Call TbAddWithMenu(Toolbar1, TB(3), 4, "Find Next  (F3)", mnuFindNext)

            Call TbAddWithMenu(Toolbar1, TB(5), 191, "Find All", mnuFindAll)
            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(6), 66, "Dancer Preferences...", mnuDisplayDancers)
            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(7), 77, "Grid On/Off", mnuDisplayGrid)
            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(8), 82, "Before Bitmap  (Ctrl+B)", mnuViewBeforeBitmap)
            Call TbAddWithMenu(Toolbar1, TB(9), 83, "After Bitmap  (Ctrl+A)", mnuViewAfterBitmap)

            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(13), 261, "Find by Master ID  (Ctrl+M)", mnuFindByMasterId)

            Call TbAddWithMenu(Toolbar1, TB(12), 238, "Find by record #  (Ctrl+R)", mnuFindByRecordNumber)

            Call TbAddWithMenu(Toolbar1, TB(14), 68, "Previous record with different first handle  (F1)", mnuPrevDifferentFirstHandle)

            Call TbAddWithMenu(Toolbar1, TB(15), 67, "Next record with different first handle  (F2)", mnuNextDifferentFirstHandle)

            Call TbAddWithMenu(Toolbar1, TB(16), 185, "Mirror record  (Ctrl+M)", mnuMirrorRec)

            Call TbSep(Toolbar1)

            Call TbAddWithMenu(Toolbar1, TB(17), 25, "First Record in Database  (Home or Ctrl+F11)", mnuFirstRec)

            Call TbAddWithMenu(Toolbar1, TB(18), 26, "Previous Record  (F11)", mnuPrevRec)

            Call TbAddWithMenu(Toolbar1, TB(19), 27, "Next Record  (F12)", mnuNextRec)

            Call TbAddWithMenu(Toolbar1, TB(20), 28, "Last Record in Database  (End or Ctrl+F12)", mnuLastRec)
            Call TbSep(Toolbar1)

            Call TbAdd(Toolbar1, TB(21), 232, "Help")
            Call TbButtonStyle(Toolbar1, TB(21), "Help", 65)
            Call TbMinimizeWidth(Toolbar1, False)

            'Close
            Call MenuSetIcon(mnuClose, 117)

            'Help menu
            Call MenuSetIcon(mnuPopupHelpView, 232)
            Call MenuSetIcon(mnuPopupHelpFields, 232)

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "Toolbar1_ItemClicked"
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked

        ' Static keeps the flag across calls. A click that arrives while a command is still
        ' running, such as during a modal dialog, is dropped rather than nested.
        Static CommandToolbarReentrancyFlag As Boolean = False

        If CommandToolbarReentrancyFlag Then Exit Sub
        CommandToolbarReentrancyFlag = True

        ' Buttons are identified by the number in their Tag, not by their position, so the TB
        ' indexes do not have to follow toolbar order.
        Dim Button As Double = Val(eventArgs.ClickedItem.Tag)

        If Button = TB(0) Then
            Call MeEditData()

        ElseIf Button = TB(1) Then
            Call MeEditCallName()

        ElseIf Button = TB(11) Then
            Call MeToggleDelete()

        ElseIf Button = TB(10) Then
            Call MeClone()

        ElseIf Button = TB(2) Then
            Call MeFindRec(False, False)

        ElseIf Button = TB(4) Then
            Call MeFindNext(False, False)

        ElseIf Button = TB(3) Then
            Call MeFindNext(True, False)

        ElseIf Button = TB(5) Then
            Call MeFindRec(True, False)

        ElseIf Button = TB(6) Then
            Call MeDancerSettings()

        ElseIf Button = TB(7) Then
            Call MeGridToggle()

        ElseIf Button = TB(8) Then
            Call MeViewBitmap(SNAPROUTX.EnumBeforeAfter.BEFORE)

        ElseIf Button = TB(9) Then
            Call MeViewBitmap(SNAPROUTX.EnumBeforeAfter.AFTER)

        ElseIf Button = TB(12) Then
            Call MeChangeRec(MenuEnum.FIND_BY_RECORD_NUMBER)

        ElseIf Button = TB(13) Then
            MeFindByMasterId()

        ElseIf Button = TB(14) Then
            Call MeChangeRec(MenuEnum.PREV_DIFFERENT_FIRST_HANDLE)

        ElseIf Button = TB(15) Then
            Call MeChangeRec(MenuEnum.NEXT_DIFFERENT_FIRST_HANDLE)

        ElseIf Button = TB(16) Then
            Call MeChangeRec(MenuEnum.MIRROR_REC)

        ElseIf Button = TB(17) Then
            Call MeChangeRec(3)

        ElseIf Button = TB(18) Then
            Call MeChangeRec(1)

        ElseIf Button = TB(19) Then
            Call MeChangeRec(2)

        ElseIf Button = TB(20) Then
            Call MeChangeRec(5)

        ElseIf Button = TB(21) Then
            Call ContextMenuHelp.Show(Me, PopupLocation)

        End If

        ' The flag is cleared only on this path, so every branch above has to return normally for
        ' the toolbar to keep responding.
        CommandToolbarReentrancyFlag = False

    End Sub
#End Region

#Region "MeDancerSettings"
    Private Sub MeDancerSettings()

        Try
            Call ShowPreferences(1024)
            ' Preferences are reloaded and the record re-read so that new dancer settings take
            ' effect at once.
            Call PRFROUT2X.DisplayRecInitialize(Me, FID.SNAP_VIEW_REC, DisplayRec, 0)
            Call MeRecordRead()

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

    Private Sub MeGridToggle()
        ' UpdateAxes syncs the menu check and invalidates the form; MeDisplayRecord then redraws
        ' the record using the new setting.
        DisplayRec.DisplayGridFlag = Not DisplayRec.DisplayGridFlag
        Call UpdateAxes()
        Call MeDisplayRecord()
    End Sub

    Private Sub RedrawGrid()
        Call Invalidate()
    End Sub

#Region "UpdateAxes"
    Private Sub UpdateAxes()

        Try
            'Set checks
            mnuDisplayGrid.Checked = DisplayRec.DisplayGridFlag

            'Redraw
            Call RedrawGrid()

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

    Private Sub UpdateToolbar()
        Dim State As Boolean
        Dim MirrorRecordIndex4 As Int32
        Try

            'Enable/disable menu
            State = SnapSearchRec.OccurredFlag
            mnuFindNext.Enabled = State
            mnuFindPrevious.Enabled = State
            Call TbButtonEnable(Toolbar1, TB(3), State)
            Call TbButtonEnable(Toolbar1, TB(4), State)

            ' Record indexes are 1-based: first and previous are enabled only past record 1, and
            ' next and last only before the final record.
            State = (MeRecIndex4 > 1)
            mnuFirstRec.Enabled = State
            mnuPrevRec.Enabled = State
            Call TbButtonEnable(Toolbar1, TB(17), State)
            Call TbButtonEnable(Toolbar1, TB(18), State)

            State = (MeRecIndex4 < SnapshotDatabaseNRec4)
            mnuLastRec.Enabled = State
            mnuNextRec.Enabled = State
            Call TbButtonEnable(Toolbar1, TB(19), State)
            Call TbButtonEnable(Toolbar1, TB(20), State)

            ' The mirror button is enabled only when a mirror record index greater than zero is
            ' found for the current record.
            Call ADDREC2X.SnapFindMirrorRec(MeRecIndex4, MirrorRecordIndex4)
            State = (MirrorRecordIndex4 > 0)
            Call TbButtonEnable(Toolbar1, TB(16), State)
            mnuMirrorRec.Enabled = State

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub

#Region "RepositionPicture"
    Private Sub RepositionPicture()
        Dim x0 As Integer
        Dim y0 As Integer
        Dim AfterX0 As Integer
        Dim AfterY0 As Integer
        Dim Width As Integer
        Dim Height As Integer
        Try
            'Before bitmap
            x0 = 16

            ' The before picture is placed 16 pixels in from the left and 16 pixels below the
            ' fields group.
            y0 = GroupBoxFields.Top + GroupBoxFields.Height + 16

            Call CenterRout.PictureBoxMove(PictureBefore, x0, y0)

            'After bitmap
            With PictureAfter
                Width = .Width
                Height = .Height

            End With

            ' The after picture is centred on the display centre with integer division. For
            ' example, XCen 400 and width 200 give a left edge of 300.
            AfterX0 = DisplayRec.XCen - Width \ 2
            AfterY0 = DisplayRec.YCen - Height \ 2

            Call CenterRout.PictureBoxMove(PictureAfter, AfterX0, AfterY0)

            'Little header
            With lblSmallHeader
                x0 = PictureBefore.Left + (PictureBefore.Width - .Width) \ 2
                ' Half a grid spot is a Double; with Option Strict Off it is rounded to an Integer
                ' when assigned to y0.
                y0 = PictureBefore.Top + PictureBefore.Height + (0.5 * DisplayRec.LittleYGridSpot)
            End With

            Call CenterRout.LabelMove(lblSmallHeader, x0, y0, -1)

            'Big header
            With lblBigHeader
                x0 = AfterX0 + (Width - .Width) \ 2
                y0 = AfterY0 + Height + (0.5 * DisplayRec.YGridSpot)
            End With

            Call CenterRout.LabelMove(lblBigHeader, x0, y0, -1)

            'Hex adjust button
            x0 = AfterX0 + (Width - cmdHexAdjust.Width) \ 2
            ' y0 still holds the big header's top, so the button sits 8 pixels below that header.
            y0 = y0 + lblBigHeader.Height + 8

            Call CenterRout.ButtonMove(cmdHexAdjust, x0, y0, -1)

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "txtTag_TextChanged"
    Private Sub txtTag_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTag.TextChanged
        Call UpdateTag()
    End Sub
#End Region

#Region "EnableAll"
    ''' <summary>
    ''' Used to lock the toolbar, menus and field groups while a long operation runs; every disable
    ''' has to be followed by a matching enable.
    ''' </summary>
    Private Sub EnableAll(ByVal BoolVal As Boolean)
        GroupBoxFields.Enabled = BoolVal
        GroupBoxFlagsTop.Enabled = BoolVal
        Toolbar1.Enabled = BoolVal
        mnuChangeRec.Enabled = BoolVal
        mnuFind.Enabled = BoolVal
        mnuDelete.Enabled = BoolVal
        mnuEdit.Enabled = BoolVal
        mnuClose.Enabled = BoolVal
        mnuDisplay.Enabled = BoolVal
        mnuView.Enabled = BoolVal
    End Sub
#End Region

#Region "MeFindRec"
    Private Sub MeFindRec(ByVal FindAllFlag As Boolean, ByVal SkipPromptFlag As Boolean)
        Dim Result As MsgBoxResult
        Dim FixUpFlag As Boolean
        Dim ParseMessage As String
        Dim NLoc As Integer
        Dim ParseFlag As Boolean
        Dim ParseIndex As Integer
        Dim ParseErrorFlag As Boolean
        Try
            If Not SkipPromptFlag Then
                With New frmSnapFindRec
                    .FindAllFlag = FindAllFlag
                    .ShowDialog()
                    Result = .ReturnValue
                End With
                ' Any result other than OK leaves the previous search settings and the current
                ' record unchanged.
                If Result <> MsgBoxResult.Ok Then Exit Sub
            End If

            If SnapSearchRec.SearchOnExactCallFlag Then
                ParseMessage = String.Empty
                ' For an exact-call search the find text is parsed into a handle list and turned
                ' into a record range once, before searching, instead of on every record.
                Call PARSCNAMX.ParseCallName(SnapSearchRec.FindStr, FindExactNHandle, FindExactHandleList, ParseIndex, ParseFlag, ParseMessage, ParseErrorFlag, 1)
                Call HandleListFixUpX.HandleListFixUp(FindExactHandleList, FindExactNHandle, FixUpFlag, 0)
                NLoc = 0
                Call SNAPLOCX.SnapLocRange(FindExactHandleStart4, FindExactHandleEnd4, FindExactHandleList, FindExactNHandle, NLoc)
                ' A start of zero or less means no record range matches the parsed call; both
                ' bounds become -1 to mark that.
                If FindExactHandleStart4 <= 0 Then
                    FindExactHandleStart4 = -1
                    FindExactHandleEnd4 = -1
                End If
            End If

            ' This is set before UpdateToolbar so that Find Next and Find Previous become enabled
            ' for the new search.
            SnapSearchRec.OccurredFlag = True
            Call UpdateToolbar()
            ' The search always runs forward from the current record; with FindAllFlag it collects
            ' all matches.
            Call MeFindNext(True, FindAllFlag)

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "MeClone"
    Private Sub MeClone()
        Dim NewFlagMask As Short
        Dim NewHandleList(20) As Short
        Dim i As Integer
        Dim MaxNBeat As Short
        Dim MinNBeat As Short
        Dim MirrorHandleList(20) As Short
        Dim MirrorNHandle As Integer
        Dim MirrorFlag As Boolean
        Dim SelfMirrorFlag As Boolean
        Dim NewNHandle As Integer
        Dim Bit4096Flag As Boolean
        Dim Bit8192Flag As Boolean
        Dim Priority As Short
        Dim Bit8Flag As Boolean
        Dim Bit2048Flag As Boolean
        Dim Result As MsgBoxResult
        Dim SameCallFlag As Boolean
        Dim HasMirrorFlag As Boolean
        Dim NewTag As String
        Dim NewSnapRec As SnapshotRecord
        Dim NewSnapData As SnapDataRecord
        Dim MirrorSnapData As SnapDataRecord
        Try
            Bit8Flag = MeSnapRec.FlagMask And 8
            ' Bit 2048 is always cleared on a clone whatever the current record holds; bits 8,
            ' 4096 and 8192 are carried over.
            Bit2048Flag = False
            Bit4096Flag = MeSnapRec.FlagMask And 4096
            Bit8192Flag = MeSnapRec.FlagMask And 8192
            Priority = MeSnapRec.Priority
            MinNBeat = MeSnapRec.MinNBeat
            MaxNBeat = MeSnapRec.MaxNBeat
            NewTag = MeSnapRec.Tag
            MirrorFlag = True

            NewNHandle = SvNHandl
            ' Handle lists are 1-based with at most 20 entries; element 0 of these arrays is never
            ' used.
            For i = 1 To NewNHandle
                NewHandleList(i) = SvHandl(i)
            Next i

            Call ADDREC2X.SnapEditCallName(NewHandleList, NewNHandle, -1, -1, MirrorHandleList, MirrorNHandle, -1, Bit8Flag, Bit2048Flag, Bit4096Flag, Bit8192Flag, Priority, MinNBeat, MaxNBeat, NewTag, Result, MirrorFlag, 4)
            If Result <> MsgBoxResult.Ok Then Exit Sub

            'Call name must differ from the current record
            SameCallFlag = (SvNHandl = NewNHandle)
            If SameCallFlag Then
                For i = 1 To NewNHandle
                    If SvHandl(i) <> NewHandleList(i) Then SameCallFlag = False
                Next i
            End If
            If SameCallFlag Then
                MsgBox("Call name must be different from current record", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' The clone mirrors itself when its handle list equals its mirror list in count and
            ' order; this sets bit 128 of the new flag mask.
            SelfMirrorFlag = (NewNHandle = MirrorNHandle)
            If SelfMirrorFlag Then
                For i = 1 To NewNHandle
                    If NewHandleList(i) <> MirrorHandleList(i) Then SelfMirrorFlag = False
                Next i
            End If

            ' A zero mirror count means the edited call has no mirror, so only one record is
            ' saved.
            HasMirrorFlag = (MirrorNHandle > 0)

            NewSnapRec = MeSnapRec
            ' The new record starts from the current one and keeps its formation, but ownership
            ' passes to the current user and master ID, beat range, tag and the text fields are
            ' reset.
            With NewSnapRec
                .FlagMask = 0
                .UserId = USERROUTX.CurrentUserId
                .MasterUniqueId = 0
                .MinNBeat = 0
                .MaxNBeat = 0
                .Tag = ""
                .UnusedOne = ""
                .TLM = ""
            End With

            NewSnapData = XYZTOXYZX.SnapRecToSnapData(NewSnapRec)
            Call XYZTOXYZX.SnapRecInsertHandleList(NewSnapRec, NewNHandle, NewHandleList)
            Call SNAPROUTX.SnapRecUpdateDependentFields(NewSnapRec)

            NewFlagMask = 0
            Call Misc.FlagUpdate(NewFlagMask, 8, Bit8Flag)
            Call Misc.FlagUpdate(NewFlagMask, 2048, Bit2048Flag)
            Call Misc.FlagUpdate(NewFlagMask, 4096, Bit4096Flag)
            Call Misc.FlagUpdate(NewFlagMask, 8192, Bit8192Flag)
            Call Misc.FlagUpdate(NewFlagMask, 128, SelfMirrorFlag)
            ' FlagMask was cleared above, so bits 2 and 256 here can only come from
            ' SnapRecUpdateDependentFields; bit 2 takes precedence and 256 is kept only when 2 is
            ' clear.
            If (NewSnapRec.FlagMask And 2) <> 0 Then
                Call Misc.FlagUpdate(NewFlagMask, 2, True)
            ElseIf (NewSnapRec.FlagMask And 256) <> 0 Then
                Call Misc.FlagUpdate(NewFlagMask, 256, True)
            End If

            Call ADDREC2X.SnapSaveNewRecord(NewNHandle, NewHandleList, HasMirrorFlag, MirrorNHandle, MirrorHandleList, NewFlagMask, Priority, MinNBeat, MaxNBeat, NewTag, NewSnapData)
            ' The index is set before the mirror is saved, so the view opens the clone itself and
            ' not its mirror; this relies on the record just saved being the last in the database.
            MeRecIndex4 = SnapshotDatabaseNRec4

            'Save the mirror record as well
            If HasMirrorFlag Then
                ' MirrorFlag is reused here; the call overwrites the value that was passed to
                ' SnapEditCallName.
                Call ADDREC2X.SnapSeeIfMirrorRecordCanExist(NewSnapRec, MirrorFlag)
                If MirrorFlag Then
                    ' The conversion works on a copy so that NewSnapData, already saved for the
                    ' clone, is not turned into mirror data.
                    MirrorSnapData = DatabaseCsdsX.CopyOfSnapDataRecord(NewSnapData)
                    Call SnapDataConvertX.SnapDataConvertToMirror(MirrorSnapData)
                    ' The mirror is saved with the roles swapped: its own handles as the call and
                    ' the clone's handles as its mirror, with the same flag mask, priority and
                    ' beat range.
                    Call ADDREC2X.SnapSaveNewRecord(MirrorNHandle, MirrorHandleList, HasMirrorFlag, NewNHandle, NewHandleList, NewFlagMask, Priority, MinNBeat, MaxNBeat, NewTag, MirrorSnapData)
                End If
            End If

            Call MeRecordRead()

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "InitializeControlArrays"
    Private Sub InitializeControlArrays()
        Dim i As Integer
        Try
            ' Layout is suspended while the forty controls are added and resumed once at the end.
            Me.SuspendLayout()

            ' Both arrays hold elements 0 to 20, but only 1 to 20 are created; element 0 stays
            ' Nothing.
            ReDim lblHandleName(20)
            ReDim cmdDefinition(20)

            'Handle name labels
            For i = 1 To 20
                lblHandleName(i) = New System.Windows.Forms.Label
                With lblHandleName(i)
                    .Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular)
                    .AutoSize = True
                    .BackColor = System.Drawing.SystemColors.ActiveCaption
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ActiveCaptionText
                    .Location = New System.Drawing.Point(511, 56)
                    ' Each label's Name is the prefix followed by its index, and all twenty labels
                    ' share one double-click handler.
                    .Name = PREFIX_LBL_HANDLENAME & CStr(i)
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(79, 13)
                    .Text = ""
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                    AddHandler .DoubleClick, AddressOf lblHandleNameDoubleClick
                End With
                Me.Controls.Add(lblHandleName(i))
            Next i

            'Definition buttons
            For i = 1 To 20
                cmdDefinition(i) = New System.Windows.Forms.Button
                With cmdDefinition(i)
                    .Location = New System.Drawing.Point(488, 56)
                    ' Each button's Name is the prefix followed by its index, and all twenty
                    ' buttons share one click handler.
                    .Name = PREFIX_BUTTON_DEFINITION & CStr(i)
                    .Size = New System.Drawing.Size(25, 25)
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                    .UseVisualStyleBackColor = True
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    AddHandler .Click, AddressOf cmdDefinitionClickEvent
                End With
                Me.Controls.Add(cmdDefinition(i))
            Next i

            Me.ResumeLayout()

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

#Region "GridView1_CustomDrawCell"
    Private Sub GridView1_CustomDrawCell(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs)
        Dim Couple As Integer
        Try
            Couple = XtraGridRout1X.XtraGridGetCellValueIntegerByRowHandle(GridControl1, e.RowHandle, "Couple")
            With e.Appearance
                ' Fill and text colours come from the row's Couple value, so each couple is
                ' coloured the same in every row.
                .BackColor = PrinterDrawIconX.PdfFillColor(Couple)
                .ForeColor = PrinterDrawIconX.PdfTextColor(Couple)
            End With

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region

    Private Sub Me_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The grid is drawn on every paint, so invalidating the form is enough to show a grid
        ' toggle.
        Call DrawGrid(Me, e.Graphics, DisplayRec)
    End Sub

#Region "MeEditCallName"
    Private Sub MeEditCallName()
        Dim ChangedFlag As Boolean
        Try
            ' Returns early if the form has not finished loading, so the call name is never edited
            ' before the record is shown.
            If Not FormLoadedFlag Then Exit Sub

            Call SNAPVIEWX.SnapshotEditCallName(MeRecIndex4, ChangedFlag)
            ' The record is re-read from the database file only when the name actually changed.
            If ChangedFlag Then
                MeSnapRec = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, MeRecIndex4)
                Call MeRecordRead()
            End If

        Catch ex As Exception
            ExceptionMessage(ex)

        End Try
    End Sub
#End Region
End Class
