Partial Friend Class frmSnapViewRec
    Inherits System.Windows.Forms.Form

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The flag starts false so that filling the priority and beat lists below does not
            ' reach MeUpdateFields or MeUpdateFlags and write to a record. Both methods exit until
            ' the flag is set after the first record is shown.
            FormLoadedFlag = False
            CsdsX.UseMainIcon(Me)
            InitializeControlArrays()
            ToolbarInitialize()
            SnapDisplayTableX.SnapDisplayTableGridInfoInit(GridControl1, MeGridInfo, GridDataTable)
            PRFROUT2X.DisplayRecInitialize(Me, FID.SNAP_VIEW_REC, DisplayRec, 0)
            SNAPROUTX.SnapPriorityListInitialize(comboPriority)
            SNAPROUTX.SnapNBeatListInitialize(comboMinNBeat, comboMaxNBeat, txtTag)
            ' Each display choice is read from the registry with a default. The grid flag defaults
            ' to whatever DisplayRecInitialize has just put into DisplayRec.
            ShowFlagsFlag = RegistryReadBoolean(REG_SHOW_FLAGS_FLAG, True)
            ShowTableFlag = RegistryReadBoolean(REG_SHOW_TABLE_FLAG, False)
            DisplayRec.DisplayGridFlag = RegistryReadBoolean(REG_DISPLAY_GRID_FLAG, DisplayRec.DisplayGridFlag)
            mnuDispFlags.Checked = ShowFlagsFlag
            mnuDispTable.Checked = ShowTableFlag
            mnuDisplayGrid.Checked = DisplayRec.DisplayGridFlag
            ' The start record is the one last processed in this session, else the saved registry
            ' index (default 1), then capped at the record count. For example, a saved 500 with
            ' 320 records gives 320. A value below 1 is not raised here; MeRecordRead clamps it
            ' later.
            PrevDisplayedRec4 = RegistryReadInt32(REG_PREVIOUS_RECINDEX, 0)
            MeRecIndex4 = SnapLastRecProcessed4
            If MeRecIndex4 <= 0 Then MeRecIndex4 = RegistryReadInt32(REG_CURRENT_RECINDEX, 1)
            If MeRecIndex4 > SnapshotDatabaseNRec4 Then MeRecIndex4 = SnapshotDatabaseNRec4
            ' These handlers are attached once in Load rather than through Handles clauses.
            ' Running this block a second time on the same form would make each handler fire
            ' twice.
            AddHandler chkGetoutGenerated.CheckedChanged, AddressOf chkGetoutGenerated_CheckedChanged
            AddHandler chkMirrorSame.CheckedChanged, AddressOf chkMirrorSame_CheckedChanged
            AddHandler chkSexDependent.CheckedChanged, AddressOf chkSexDependent_CheckedChanged
            AddHandler cmdHexAdjust.Click, AddressOf cmdHexAdjust_Click
            AddHandler lblMasterId.Click, AddressOf lblMasterId_Click
            AddHandler mnuHelp.Click, AddressOf mnuHelp_Click
            AddHandler mnuHelp.MouseDown, AddressOf mnuHelp_MouseDown
            AddHandler mnuGlobalReplaceHandles.Click, AddressOf mnuGlobalReplaceHandles_Click
            AddHandler mnuToolsValidateHandleList.Click, AddressOf mnuToolsValidateHandleList_Click
            AddHandler mnuToolsValidateRecordAccess.Click, AddressOf mnuToolsValidateRecordAccess_Click
            AddHandler mnuToolsValidateRecordAccessWithDebug.Click, AddressOf mnuToolsValidateRecordAccessWithDebug_Click
            AddHandler mnuValidateHandleList2.Click, AddressOf mnuValidateHandleList2_Click
            AddHandler mnuValidateRecordAccess2.Click, AddressOf mnuValidateRecordAccess2_Click
            AddHandler mnuValidateRecordAccessDebug2.Click, AddressOf mnuValidateRecordAccessDebug2_Click
            AddHandler mnuPopupHelpView.Click, AddressOf mnuPopupHelpView_Click
            AddHandler mnuPopupHelpFields.Click, AddressOf mnuPopupHelpFields_Click
            AddHandler BeforeFormationDataToolStripMenuItem.Click, AddressOf BeforeFormationDataToolStripMenuItem_Click
            AddHandler AfterFormationDataToolStripMenuItem.Click, AddressOf AfterFormationDataToolStripMenuItem_Click
            ' Window placement is restored last. An exception earlier in Load skips it and is only
            ' reported through ExceptionMessage.
            FormPropertiesRestoreNew(Me, Me.Name, 4)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Activated repeats every time the form regains focus and Shown also fires, so ThisFormFtt
    ''' acts as a one-shot gate and the first record is read only once.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        ' With no records, MeRecordRead would clamp the index to 0 and show nothing, so the form
        ' tells the user and closes instead.
        If SnapshotDatabaseNRec4 <= 0 Then
            MyMsgBoxExclamation("The snapshot database has no records.")
            Close()
            Exit Sub
        End If
        ' FormLoadedFlag is raised only after the first display. Setting the combos and check
        ' boxes for that display therefore never writes back to the file.
        MeRecordRead()
        FormLoadedFlag = True
        ' InvokeFindAllFlag asks for a search over the whole database as soon as the form first
        ' appears.
        If InvokeFindAllFlag Then MeFindRec(True, False)
    End Sub

    ''' <summary>
    ''' Saves the current and previous record indexes, the display choices and the window placement.
    ''' SnapLastRecProcessed4 is set so that a later Load in the same session starts on this record
    ''' before falling back to the registry.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            RegistryWriteInt32(REG_CURRENT_RECINDEX, MeRecIndex4)
            RegistryWriteInt32(REG_PREVIOUS_RECINDEX, PrevDisplayedRec4)
            RegistryWriteBoolean(REG_SHOW_FLAGS_FLAG, ShowFlagsFlag)
            RegistryWriteBoolean(REG_SHOW_TABLE_FLAG, ShowTableFlag)
            RegistryWriteBoolean(REG_DISPLAY_GRID_FLAG, DisplayRec.DisplayGridFlag)
            SnapLastRecProcessed4 = MeRecIndex4
            FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' PageDown and PageUp step one record. F3 repeats the last search only once one has been
        ' run: forward, or backward when Ctrl is held. Ctrl with E, N, D or F edits data, edits
        ' the call name, toggles delete or opens the find. In these single-line Ifs every
        ' statement after Then is conditional.
        Select Case e.KeyCode
            Case Keys.PageDown : e.Handled = True : MeChangeRec(MenuEnum.NEXT_REC)
            Case Keys.PageUp : e.Handled = True : MeChangeRec(MenuEnum.PREV_REC)
            Case Keys.F3
                If SnapSearchRec.OccurredFlag Then e.Handled = True : MeFindNext(Not e.Control, False)
            Case Keys.E : If e.Control Then e.Handled = True : MeEditData()
            Case Keys.N : If e.Control Then e.Handled = True : MeEditCallName()
            Case Keys.D : If e.Control Then e.Handled = True : MeToggleDelete()
            Case Keys.F : If e.Control Then e.Handled = True : MeFindRec(False, False)
        End Select
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            ' Layout is skipped while minimized; the Resize raised when the window is restored
            ' lays it out again.
            If WindowState = FormWindowState.Minimized Then Exit Sub
            ' DisplayRec is rebuilt for the new client size before the pictures are repositioned.
            PRFROUT2X.DisplayRecInitialize(Me, FID.SNAP_VIEW_REC, DisplayRec, 0)
            GroupBoxFlagsTop.Visible = ShowFlagsFlag
            GroupBoxFlagsBottom.Visible = ShowFlagsFlag
            GridControl1.Visible = ShowTableFlag
            ' The table takes a 160-pixel strip 8 pixels from the left, right and bottom edges. A
            ' client area of 800 by 600 gives bounds 8, 432, 784, 160.
            If ShowTableFlag Then GridControl1.SetBounds(8, ClientSize.Height - 168, ClientSize.Width - 16, 160)
            RepositionPicture()
            Invalidate()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Reads record MeRecIndex4 and shows it.</summary>
    Private Sub MeRecordRead()
        Try
            ' The index is clamped into 1..N. The third test catches N = 0: an index of 0 is
            ' raised to 1, lowered back to 0 by the cap, then the method exits without reading.
            If MeRecIndex4 < 1 Then MeRecIndex4 = 1
            If MeRecIndex4 > SnapshotDatabaseNRec4 Then MeRecIndex4 = SnapshotDatabaseNRec4
            If MeRecIndex4 < 1 Then Exit Sub
            ' The history moves only when a different record is shown. Rereading the same record
            ' after an edit or delete therefore keeps PrevDisplayedRec4 pointing at the record
            ' seen before it.
            If CurDisplayedRec4 <> MeRecIndex4 Then
                PrevDisplayedRec4 = CurDisplayedRec4
                CurDisplayedRec4 = MeRecIndex4
            End If
            MeSnapRec = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, MeRecIndex4)
            SnapLastRecProcessed4 = MeRecIndex4
            ' SvHandl and SvNHandl hold the shown record's handle list. The call-name labels, the
            ' definition buttons and their click handlers all index into them.
            XYZTOXYZX.SnapRecExtractHandleList(MeSnapRec, SvNHandl, SvHandl)
            MeDisplayRecord()
            UpdateToolbar()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Shows MeSnapRec: call name, fields, flags, both formations and the table.</summary>
    Private Sub MeDisplayRecord()
        Try
            ' DoNotUpdateFlag stops the programmatic changes to the tag, combos and check boxes
            ' below from flowing back through the update methods and rewriting the record. It is
            ' cleared after the Try, so an exception still resets it.
            DoNotUpdateFlag = True
            With MeSnapRec
                Text = "Snapshot record # " & MeRecIndex4 & " of " & SnapshotDatabaseNRec4
                SNAPVIEWX.DisplayCallNamesFromHandleList(lblHandleName, cmdDefinition, ToolTip1, SvHandl, SvNHandl)
                lblResolvedName.Text = Ampersand(PARSROUTX.HandleListToCallName(SvHandl, SvNHandl))
                lblLevel.Text = LEVROUTX.LevelIndToLevelStr(PARSROUTX.HandleListToLevelIndex(SvHandl, SvNHandl), 1)
                ' A master id of zero or less leaves the label empty.
                lblMasterId.Text = If(.MasterUniqueId > 0, "Master ID " & .MasterUniqueId, "")
                lblAuthor.Text = Ampersand(UserNameFromUserId(.UserId, 1))
                txtTag.Text = If(.Tag, "").Trim
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboPriority, .Priority, Nothing, 1)
                ' The selected index is the stored beat count, capped at the last item. A MinNBeat
                ' of 40 with 33 items selects index 32. An empty list gives -1, which clears the
                ' selection.
                comboMinNBeat.SelectedIndex = Math.Min(CInt(.MinNBeat), comboMinNBeat.Items.Count - 1)
                comboMaxNBeat.SelectedIndex = Math.Min(CInt(.MaxNBeat), comboMaxNBeat.Items.Count - 1)
                ' Seven check boxes mirror one FlagMask bit each and can be edited. The deleted,
                ' hex, asymmetric and resolve bits are only shown as indicators; the asymmetric
                ' label appears when either of its two bits is set.
                CheckBoxSetValue(chkPrivate, (.FlagMask And SNAP_BIT_PRIVATE) <> 0)
                CheckBoxSetValue(chkProtected, (.FlagMask And SNAP_BIT_PROTECTED) <> 0)
                CheckBoxSetValue(chkNoFuzzy, (.FlagMask And SNAP_BIT_NO_FUZZY) <> 0)
                CheckBoxSetValue(chkNonStandard, (.FlagMask And SNAP_BIT_NON_STANDARD) <> 0)
                CheckBoxSetValue(chkGetoutGenerated, (.FlagMask And SNAP_BIT_GETOUTGEN) <> 0)
                CheckBoxSetValue(chkSexDependent, (.FlagMask And SNAP_BIT_SEXDEP) <> 0)
                CheckBoxSetValue(chkMirrorSame, (.FlagMask And SNAP_BIT_MIRROR_SAME) <> 0)
                panelDeleted.Visible = (.FlagMask And SNAP_BIT_DELETED) <> 0
                lblHex.Visible = (.FlagMask And SNAP_BIT_HEX) <> 0
                cmdHexAdjust.Visible = lblHex.Visible
                lblAsymmetric.Visible = (.FlagMask And (2 Or 256)) <> 0
                lblResolve.Visible = (.FlagMask And 64) <> 0
            End With
            ' The before and after formations are both derived from the same record. The before
            ' picture uses the small dancer size and the after picture the large one.
            Dim Bef As StateDataRecord = SNAPROUTX.SnapRecToStateData(MeSnapRec, SNAPROUTX.EnumBeforeAfter.BEFORE)
            Dim Aft As StateDataRecord = SNAPROUTX.SnapRecToStateData(MeSnapRec, SNAPROUTX.EnumBeforeAfter.AFTER)
            chkBefCircular.Checked = Bef.CircularFlag
            chkAftCircular.Checked = Aft.CircularFlag
            PictureDrawFormation(PictureBefore, Bef, DisplayRec.SmallDancerSize, 0.0F, 16, 2)
            PictureDrawFormation(PictureAfter, Aft, DisplayRec.LargeDancerSize, 0.0F, 16 Or If(DisplayRec.DisplayGridFlag, 0, 0), 2)
            RepositionPicture()
            ' The table is filled only while it is visible, so turning it on must be followed by a
            ' redisplay.
            If ShowTableFlag Then SnapDisplayTableX.SnapDisplayTable(GridControl1, XYZTOXYZX.SnapRecToSnapData(MeSnapRec), GridDataTable)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        DoNotUpdateFlag = False
    End Sub

    ''' <summary>
    ''' Moves to another record (MenuEnum: previous, next, first, last sorted, last, previously
    ''' shown, the next or previous one with a different first or second handle, the mirror, or a
    ''' record number asked for).
    ''' </summary>
    Private Sub MeChangeRec(ByVal How As Integer)
        Try
            ' Every case only computes a candidate index, and one range test follows. On the last
            ' record, NEXT_REC gives N + 1, which beeps and keeps the current record.
            Dim NewIndex As Integer = MeRecIndex4
            Select Case How
                Case MenuEnum.PREV_REC : NewIndex -= 1
                Case MenuEnum.NEXT_REC : NewIndex += 1
                Case MenuEnum.FIRST_REC : NewIndex = 1
                Case MenuEnum.LAST_REC : NewIndex = SnapshotDatabaseNRec4
                Case MenuEnum.LAST_SORTED_REC
                    ' The sorted part ends before the first record whose first handle is lower
                    ' than the one before it.
                    NewIndex = SnapshotDatabaseNRec4
                    ' Each comparison reads two records from the file, so the scan costs up to 2(N
                    ' - 1) reads. With first handles 3, 5, 9, 2 the scan stops at I = 4 (2 < 9)
                    ' and picks record 3. If the handles never decrease it stays at N.
                    For I As Integer = 2 To SnapshotDatabaseNRec4
                        If SnapRecFirstHandles(I, 1) < SnapRecFirstHandles(I - 1, 1) Then NewIndex = I - 1 : Exit For
                    Next I
                Case MenuEnum.PREV_DISP_REC
                    ' With no previous record the index is unchanged, so the current record is
                    ' simply reread.
                    If PrevDisplayedRec4 > 0 Then NewIndex = PrevDisplayedRec4
                Case MenuEnum.NEXT_DIFFERENT_FIRST_HANDLE, MenuEnum.PREV_DIFFERENT_FIRST_HANDLE,
                     MenuEnum.NEXT_DIFFERENT_SECOND_HANDLE, MenuEnum.PREV_DIFFERENT_SECOND_HANDLE
                    ' NKey 1 compares only the first handle and NKey 2 the first two together;
                    ' StepBy sets the direction. If records 10 to 14 share a first handle and
                    ' record 11 is shown, the next-different move lands on 15. A run reaching
                    ' either end of the file leaves the range and beeps.
                    Dim NKey As Integer = If(How = MenuEnum.NEXT_DIFFERENT_FIRST_HANDLE OrElse How = MenuEnum.PREV_DIFFERENT_FIRST_HANDLE, 1, 2)
                    Dim StepBy As Integer = If(How = MenuEnum.NEXT_DIFFERENT_FIRST_HANDLE OrElse How = MenuEnum.NEXT_DIFFERENT_SECOND_HANDLE, 1, -1)
                    Dim Key As Long = SnapRecFirstHandles(MeRecIndex4, NKey)
                    NewIndex = MeRecIndex4 + StepBy
                    While NewIndex >= 1 AndAlso NewIndex <= SnapshotDatabaseNRec4 AndAlso SnapRecFirstHandles(NewIndex, NKey) = Key
                        NewIndex += StepBy
                    End While
                Case MenuEnum.MIRROR_REC
                    Dim MirrorIndex As Integer
                    ADDREC2X.SnapFindMirrorRec(MeRecIndex4, MirrorIndex)
                    ' If no mirror index above zero comes back, the current record is kept and
                    ' reread.
                    If MirrorIndex > 0 Then NewIndex = MirrorIndex
                Case MenuEnum.FIND_BY_RECORD_NUMBER
                    Dim OkFlag As Boolean
                    Dim Answer As Integer = MeRecIndex4
                    ' The answer is limited to 1..N, and cancelling leaves the shown record
                    ' untouched.
                    AskIntNewX.AskInt32("Snapshot - Find by record number", "Enter Snapshot record index:", Answer, OkFlag, 1, SnapshotDatabaseNRec4, 6, AskIntNewX.Ask2IconIndex.NONE)
                    If Not OkFlag Then Exit Sub
                    NewIndex = Answer
            End Select
            If NewIndex < 1 OrElse NewIndex > SnapshotDatabaseNRec4 Then Beep() : Exit Sub
            MeRecIndex4 = NewIndex
            MeRecordRead()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>The first NKey handles of record IRec4 as one number, for comparing neighbours.</summary>
    Private Function SnapRecFirstHandles(ByVal IRec4 As Integer, ByVal NKey As Integer) As Long
        ' Reads the record from the file on each call. Each of the first NKey handles is masked to
        ' 16 bits and shifted in, and positions past NHandl count as 0. Handles 3 and 7 give 3 ×
        ' 65536 + 7 = 196615, while a record holding only handle 3 gives 196608. The mask makes a
        ' negative Short compare by its unsigned value, and a Long holds two such parts without
        ' overflow.
        Dim Rec As DatabaseCsdsX.SnapshotRecord = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4)
        Dim Key As Long = 0
        For I As Integer = 1 To NKey
            Key = Key * 65536 + If(I <= Rec.NHandl, CLng(Rec.HandleArray(I)) And &HFFFF, 0)
        Next I
        Return Key
    End Function

    ''' <summary>
    ''' Finds the next (ForwardFlag) or previous record matching SnapSearchRec, from the current
    ''' one; FindAllFlag starts at record 1 and counts every match, showing the first.
    ''' </summary>
    Private Sub MeFindNext(ByVal ForwardFlag As Boolean, ByVal FindAllFlag As Boolean)
        Dim InProgressForm As New clsInProgress
        Try
            Dim StepBy As Integer = If(ForwardFlag, 1, -1)
            ' A find-all starts at record 1. Otherwise the search starts one step from the shown
            ' record, so that record itself is never rematched.
            Dim I As Integer = If(FindAllFlag, 1, MeRecIndex4 + StepBy)
            Dim FirstFound As Integer = 0
            Dim NFound As Integer = 0
            SnapSearchRec.AbortedFlag = False
            With InProgressForm
                .SetCallingForm(Me)
                .IpMessage = "Searching snapshot database..."
                .CancelButtonVisible = True
                .GaugeMaxValue = SnapshotDatabaseNRec4
                .GaugeVisible = True
                .BeginForm()
            End With
            While I >= 1 AndAlso I <= SnapshotDatabaseNRec4
                ' Progress and cancellation are checked every 200 records. A cancel sets
                ' AbortedFlag, which suppresses the "no more records" message.
                If I Mod 200 = 0 Then
                    InProgressForm.CounterValue = I
                    If InProgressForm.IsCancelled Then SnapSearchRec.AbortedFlag = True : Exit While
                End If
                If SnapRecMatchesSearch(I, SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)) Then
                    NFound += 1
                    If FirstFound = 0 Then FirstFound = I
                    If Not FindAllFlag Then Exit While
                End If
                I += StepBy
            End While
            InProgressForm.EndForm()
            ' A cancelled find-all still shows its first match and the count reached so far.
            If FirstFound > 0 Then
                MeRecIndex4 = FirstFound
                MeRecordRead()
                If FindAllFlag Then MyMsgBox2OwnerNoReturn(Me, NFound & " record(s) found.", vbOKOnly, Text, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            ElseIf Not SnapSearchRec.AbortedFlag Then
                MyMsgBox2OwnerNoReturn(Me, "No more records found.", vbOKOnly, Text, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Whether record IRec4 meets every criterion switched on in SnapSearchRec.</summary>
    Private Function SnapRecMatchesSearch(ByVal IRec4 As Integer, ByRef Rec As DatabaseCsdsX.SnapshotRecord) As Boolean
        ' Each switched-on criterion can only reject, so with no criteria switched on every record
        ' matches.
        With SnapSearchRec
            ' When a sorted range was found for the exact call and the record lies inside it, the
            ' handle comparison is skipped and the record passes this test.
            If .SearchOnExactCallFlag AndAlso (FindExactHandleStart4 <= 0 OrElse IRec4 < FindExactHandleStart4 OrElse IRec4 > FindExactHandleEnd4) Then
                ' Outside the sorted range found for the call, the handle list must equal it.
                If Rec.NHandl <> FindExactNHandle Then Return False
                For K As Integer = 1 To FindExactNHandle
                    If Rec.HandleArray(K) <> FindExactHandleList(K) Then Return False
                Next K
            End If
            If .SearchOnPartialCallFlagTxt AndAlso .FindStr IsNot Nothing AndAlso .FindStr.Length > 0 Then
                Dim NH As Integer
                ' H is filled by the extraction, and the resolved call name is searched for the
                ' trimmed text, ignoring case.
                Dim H(20) As Short
                XYZTOXYZX.SnapRecExtractHandleList(Rec, NH, H)
                If PARSROUTX.HandleListToCallName(H, NH).IndexOf(.FindStr.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            End If
            If .SearchOnPartialCallFlagHdl AndAlso .NFindHandle > 0 Then
                For K As Integer = 1 To .NFindHandle
                    ' Every search handle must occur somewhere in HandleArray positions 1 through
                    ' NHandl, in any order. Math.Max keeps the count from going negative.
                    If Array.IndexOf(Rec.HandleArray, .FindHandle(K), 1, Math.Max(0, CInt(Rec.NHandl))) < 0 Then Return False
                Next K
            End If
            ' AuthorEqualFlag true keeps records by that user; false keeps records by anyone else.
            ' PriorityEqualFlag below works the same way.
            If .SearchOnAuthorFlag AndAlso ((Rec.UserId = .UserId) <> .AuthorEqualFlag) Then Return False
            If .SearchOnNDanFlag AndAlso (Rec.NPosition < .MinNDan OrElse Rec.NPosition > .MaxNDan) Then Return False
            ' The record's beat range must overlap the searched range. A record at 4..8 passes a
            ' search for 6..10, while 2..4 fails a search for 5..9.
            If .SearchOnNBeatFlag AndAlso (Rec.MaxNBeat < .MinNBeat OrElse Rec.MinNBeat > .MaxNBeat) Then Return False
            If .SearchOnPriorityFlag AndAlso ((Rec.Priority = .Priority) <> .PriorityEqualFlag) Then Return False
            If .SearchOnTagFlag AndAlso If(Rec.Tag, "").IndexOf(If(.FindTagStr, "").Trim, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            If .SearchOnTlmFlag Then
                Dim Tlm As Date
                ' An empty or unparsable TLM rejects the record whenever the time search is on.
                ' TryParse uses the current culture.
                If Not Date.TryParse(If(Rec.TLM, ""), Tlm) OrElse Tlm < .MinTlm OrElse Tlm > .MaxTlm Then Return False
            End If
            ' Each flag test compares whether the bit is present with the wanted value, so both
            ' set and clear can be searched for.
            If .SearchOnPrivateFlag AndAlso ((Rec.FlagMask And SNAP_BIT_PRIVATE) <> 0) <> .PrivateValueFlag Then Return False
            If .SearchOnProtectedFlag AndAlso ((Rec.FlagMask And SNAP_BIT_PROTECTED) <> 0) <> .ProtectedValueFlag Then Return False
            If .SearchOnNoFuzzyFlag AndAlso ((Rec.FlagMask And SNAP_BIT_NO_FUZZY) <> 0) <> .NoFuzzyValueFlag Then Return False
            If .SearchOnNonStandardFlag AndAlso ((Rec.FlagMask And SNAP_BIT_NON_STANDARD) <> 0) <> .NonStandardValueFlag Then Return False
            If .SearchOnDeletedFlag AndAlso ((Rec.FlagMask And SNAP_BIT_DELETED) <> 0) <> .DeletedValueFlag Then Return False
            If .SearchOnGetoutGenFlag AndAlso ((Rec.FlagMask And SNAP_BIT_GETOUTGEN) <> 0) <> .GetoutGenValueFlag Then Return False
            If .SearchOnHexFlag AndAlso ((Rec.FlagMask And SNAP_BIT_HEX) <> 0) <> .HexValueFlag Then Return False
            If .SearchOnMirrorSameFlag AndAlso ((Rec.FlagMask And SNAP_BIT_MIRROR_SAME) <> 0) <> .MirrorSameValueFlag Then Return False
            If .SearchOnResolveFlag AndAlso ((Rec.FlagMask And 64) <> 0) <> .ResolveValueFlag Then Return False
            If .SearchOnSexDepFlag AndAlso ((Rec.FlagMask And SNAP_BIT_SEXDEP) <> 0) <> .SexDepValueFlag Then Return False
            If .SearchOnAsymmetricFlag AndAlso ((Rec.FlagMask And (2 Or 256)) <> 0) <> .AsymmetricValueFlag Then Return False
            If .SearchOnMasterIdFlag AndAlso (Rec.MasterUniqueId > 0) <> .MasterIdValueFlag Then Return False
            If .SearchOnBefCircularFlag AndAlso SNAPROUTX.SnapRecToStateData(Rec, SNAPROUTX.EnumBeforeAfter.BEFORE).CircularFlag <> .BefCircularValueFlag Then Return False
            If .SearchOnAftCircularFlag AndAlso SNAPROUTX.SnapRecToStateData(Rec, SNAPROUTX.EnumBeforeAfter.AFTER).CircularFlag <> .AftCircularValueFlag Then Return False
            If .SearchOnLevelFlag Then
                ' The record's level is the highest level of its calls.
                Dim Lev As Integer = 0
                ' Lev starts at 0, so a record without handles has level 0. A bound of zero or
                ' less is not applied.
                For K As Integer = 1 To Rec.NHandl
                    Lev = Math.Max(Lev, Csds2X.ListDatabase.HandleToLevelIndex(Rec.HandleArray(K)))
                Next K
                If (.MinLevelIndex > 0 AndAlso Lev < .MinLevelIndex) OrElse (.MaxLevelIndex > 0 AndAlso Lev > .MaxLevelIndex) Then Return False
            End If
            If .AllActiveAtEndFlag Then
                ' Every position must have a nonzero AftAct entry.
                For K As Integer = 1 To Rec.NPosition
                    If Rec.AftAct(K) = 0 Then Return False
                Next K
            End If
        End With
        Return True
    End Function

    Private Sub MeToggleDelete()
        Try
            Dim OnFlag As Boolean
            SNAPROUTX.SnapshotRecordToggleDelete(MeRecIndex4, OnFlag)
            ' The record is reread so that the deleted panel shows the new state.
            MeRecordRead()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Edits the record's formations in the snapshot editor and stores it when changed.</summary>
    Private Sub MeEditRec()
        Try
            Dim ModifiedFlag As Boolean
            Dim Rec As DatabaseCsdsX.SnapshotRecord = MeSnapRec
            ' Edits go into Rec. Only when the editor reports a change are the dependent fields
            ' recomputed and the record written, then reread so that MeSnapRec and the display
            ' match the file.
            SnapEditRecX.SnapEditRec(Rec, ModifiedFlag, MeRecIndex4)
            If ModifiedFlag Then
                SNAPROUTX.SnapRecUpdateDependentFields(Rec)
                SnapDbRout.SnapshotRecordWrite(MeRecIndex4, Rec, 0)
                MeRecordRead()
            End If
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Writes a field changed on the form (tag, priority, beats) back to the record.</summary>
    Private Sub MeUpdateFields()
        ' Writes are skipped during a display, before the first record is shown, and while another
        ' write is in progress. UpdateIpFlag is cleared after the Try, so an error does not block
        ' later updates.
        If DoNotUpdateFlag OrElse UpdateIpFlag OrElse Not FormLoadedFlag Then Exit Sub
        UpdateIpFlag = True
        Try
            MeSnapRec.Tag = txtTag.Text.Trim
            ' Priority comes from the item id and the beats from the selected index, mirroring how
            ' MeDisplayRecord selects them. A combo with no selection leaves its field unchanged,
            ' and a value above 255 fails in CByte and is reported.
            If comboPriority.SelectedIndex >= 0 Then MeSnapRec.Priority = CByte(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboPriority))
            If comboMinNBeat.SelectedIndex >= 0 Then MeSnapRec.MinNBeat = CByte(comboMinNBeat.SelectedIndex)
            If comboMaxNBeat.SelectedIndex >= 0 Then MeSnapRec.MaxNBeat = CByte(comboMaxNBeat.SelectedIndex)
            ' The whole record is rewritten on each field change.
            SnapDbRout.SnapshotRecordWrite(MeRecIndex4, MeSnapRec, 0)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        UpdateIpFlag = False
    End Sub

    Private Sub UpdateTag()
        MeUpdateFields()
    End Sub

    ''' <summary>Writes the flag check boxes back to the record.</summary>
    Private Sub MeUpdateFlags()
        If DoNotUpdateFlag OrElse UpdateIpFlag OrElse Not FormLoadedFlag Then Exit Sub
        UpdateIpFlag = True
        Try
            ' Only the seven editable bits are set here; the indicator bits keep whatever value
            ' was read.
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_PRIVATE, CheckBoxIsChecked(chkPrivate))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_PROTECTED, CheckBoxIsChecked(chkProtected))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_NO_FUZZY, CheckBoxIsChecked(chkNoFuzzy))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_NON_STANDARD, CheckBoxIsChecked(chkNonStandard))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_GETOUTGEN, CheckBoxIsChecked(chkGetoutGenerated))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_SEXDEP, CheckBoxIsChecked(chkSexDependent))
            FlagUpdate(MeSnapRec.FlagMask, SNAP_BIT_MIRROR_SAME, CheckBoxIsChecked(chkMirrorSame))
            SnapDbRout.SnapshotRecordWrite(MeRecIndex4, MeSnapRec, 0)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        UpdateIpFlag = False
    End Sub

    ''' <summary>
    ''' Only four boxes come through this Handles clause. The getout, sex-dependent and mirror boxes
    ''' are attached in Load to their own handlers.
    ''' </summary>
    Private Sub chkFlags_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrivate.CheckStateChanged, chkProtected.CheckStateChanged, chkNoFuzzy.CheckStateChanged, chkNonStandard.CheckStateChanged
        MeUpdateFlags()
    End Sub

    Private Sub comboFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboPriority.SelectedIndexChanged, comboMinNBeat.SelectedIndexChanged, comboMaxNBeat.SelectedIndexChanged
        MeUpdateFields()
    End Sub

    Private Sub lblHandleNameDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Controls whose index is outside 1..SvNHandl do nothing.
        Dim Index As Integer = ControlArrayIndex(sender, PREFIX_LBL_HANDLENAME)
        If Index >= 1 AndAlso Index <= SvNHandl Then DefRoutX.DefShowDefinition(SvHandl(Index), 1)
    End Sub

    Private Sub cmdDefinitionClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Integer = ControlArrayIndex(sender, PREFIX_BUTTON_DEFINITION)
        If Index >= 1 AndAlso Index <= SvNHandl Then DefRoutX.DefShowDefinition(SvHandl(Index), 1)
    End Sub

    Private Sub mnuClone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClone.Click
        MeClone()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        MeToggleDelete()
    End Sub

    Private Sub mnuEditData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditData.Click
        MeEditData()
    End Sub

    Private Sub mnuEditName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditName.Click
        MeEditCallName()
    End Sub

    Private Sub mnuDispFlags_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDispFlags.Click
        ' Showing or hiding the flag groups only needs a new layout.
        ShowFlagsFlag = Not ShowFlagsFlag
        mnuDispFlags.Checked = ShowFlagsFlag
        MeResize()
    End Sub

    Private Sub mnuDispTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDispTable.Click
        ShowTableFlag = Not ShowTableFlag
        mnuDispTable.Checked = ShowTableFlag
        MeResize()
        ' The redisplay fills the table, which MeDisplayRecord does only while the table is
        ' visible.
        MeDisplayRecord()
    End Sub

    Private Sub mnuDisplayDancers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDisplayDancers.Click
        MeDancerSettings()
    End Sub

    Private Sub mnuDisplayGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDisplayGrid.Click
        MeGridToggle()
    End Sub
End Class
