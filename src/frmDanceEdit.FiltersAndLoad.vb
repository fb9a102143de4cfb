Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors

Partial Friend Class frmDanceEdit
	Inherits System.Windows.Forms.Form
	
	
	Private Sub cmdDateInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDateInvert.Click
		XtraGridCheckByViewable(GridDateFilter, DateFilterGridDataTable, "Checked", EnumSelect.Invert)
		' The checked count must be refreshed after a bulk change, and the dance marked modified.
		DateGridUpdateCount()
		UpdateModified(True)
	End Sub
	
	'+v6.31
	Private Sub DoShortList(ByVal LevelStr As String)
		Dim CallListName As String = String.Empty
		Dim GetoutMaxLevelStr As String = String.Empty
        ' These locals hide the form fields of the same name. The fields change only through the
        ' level combos' change handlers.
        Dim GetoutMinLevel As String = String.Empty
        Dim GetoutMaxLevel As String = String.Empty
        Dim LevelFound As Boolean
        Dim ListCreated As Boolean

        Try
            LevelStrToMinMaxLevelStr(LevelStr, GetoutMinLevel, GetoutMaxLevel, LevelFound)

            ' The dance is left unmarked as modified if the level is unknown, the list is not
            ' created, or the list cannot be selected.
            If Not LevelFound Then
                Exit Sub
            End If

            ListCreateSightCall(LevelStr, GetoutMaxLevelStr, CallListName, ListCreated)

            If Not ListCreated Then
                Exit Sub
            End If
            ListDatabase.ListPopulateComboBox(ComboSightList, 16)

            Dim success As Boolean

            ComboBoxSetListIndexByItem(ComboSightList, CallListName, success, 4)

            If Not success Then
                Exit Sub
            End If

            ' A level missing from these combos is not treated as a failure.
            ComboBoxSetListIndexByItem(comboGetoutMinLevel, GetoutMinLevel, success, 6)

            ComboBoxSetListIndexByItem(comboGetoutMaxLevel, GetoutMaxLevel, success, 6)

            UpdateModified(True)

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub
	
	Private Sub cmdProblemClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProblemClear.Click
		ProblemModify(False)
	End Sub
	
	Private Sub cmdProblemSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProblemSet.Click
		ProblemModify(True)
	End Sub
	
	Private Sub cmdDateReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDateReset.Click
		DateGridSelectionReset()
	End Sub
	
	Private Sub DateGridSelectionReset()
        Try
            Dim selectedRow As Integer

            '+v5.25
            selectedRow = XtraGridTopRowIndexGet(GridDateFilter)
            DateGridSelectionInit()
            XtraGridTopRowIndexPut(GridDateFilter, selectedRow) '=v6.4

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub
	
	Private Sub cmdRemoveFromDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveFromDance.Click
		CallFilterDoIt("R")
	End Sub
	
	Private Sub CallFilterDoIt(ByVal RemoveOrKeep As String)
		Dim CallHandleArray(200) As Short

		Dim J As Integer
        Dim UnknownTokensStr As String = String.Empty
        Dim removed_seq_range_str As String = ""

        Dim I As Integer
        Dim KeepFlag As Boolean
        Dim success As Boolean

        Dim EndBy As Integer
        Dim J_start As Integer
        Dim J_end As Integer
        Dim parse_start As Integer
        Dim CallNum As Short
        Dim ConfirmMsg As String

        Dim DanceSeqDatabase As New clsSeqDatabase
        Dim ConfirmKeep As Boolean

        ConfirmKeep = (RemoveOrKeep = "K")

        ' Guards against re-entry, since InProgress.TryDoEvents lets clicks through while the scan
        ' runs. The counter is released after the Try, so an exception cannot leave the command
        ' locked.
        If CallFilterScanIpCount > 0 Then Exit Sub

        CallFilterScanIpCount = CallFilterScanIpCount + 1
        Dim NCallHandle As Integer

        Dim start_range As Integer
        Dim End_range As Integer
        Dim answer As Microsoft.VisualBasic.MsgBoxResult
        Dim DatabaseSphereFlag As Boolean
        Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
        Dim InProgress As clsInProgress

        Dim tentative_start_range As Integer
        Dim tentative_end_range As Integer
        Dim seq_id_str As String = String.Empty
        Dim tentative_seq_id_str As String = String.Empty
        Dim NEntry As Integer
        Dim n_items_in_list As Integer
        Dim seq_range_str As String
        Dim RestoredPrint As clsPrintList

        Dim ConfirmTitle As String

        Dim RemovedPrint As clsPrintList
        Dim SeqIdArray() As Integer
        Dim field_matches() As String

        Dim Ip As Integer
        Dim tentative_sequence_matches As Integer
        Dim this_Seq As DatabaseCsdsX.SeqRecord


        Dim total_removed As Integer = 0

        Dim addFlag As Boolean = False

        Try

            SeqIdArray = XtraGridGetSelectedArrayUniqueId(GridCallFilter, "ID")

            ' Element 0 of the selection is never read, so the chosen calls are 1 to EndBy. EndBy
            ' <= 0 means nothing is selected.
            EndBy = SeqIdArray.Length - 1

            If EndBy <= 0 Then GoTo Cleanup

            ConfirmTitle = If(ConfirmKeep, "Confirm Keep", "Confirm Remove")

            If EndBy > 1 Then
                ' Plural wording when more than one call is chosen.
                ConfirmMsg = If(ConfirmKeep, "Only keep sequences containing these calls ?" & vbCrLf, "Remove sequences containing these calls ?" & vbCrLf)
            Else
                ConfirmMsg = If(ConfirmKeep, "Only keep sequences containing this call ?" & vbCrLf, "Remove sequences containing this call ?" & vbCrLf)

            End If

            For J = 1 To EndBy
                CallNum = SeqIdArray(J)
                ConfirmMsg = ConfirmMsg & vbCrLf & ListDatabase.HandleToCallName(CallNum) & "  -  " & LevelIndToLevelStr(ListDatabase.HandleToLevelIndex(CallNum), 0)
            Next J

            answer = MyMsgBox2Owner(Me, ConfirmMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, ConfirmTitle, MMB2.MUSIC, 8706, 0, 0, "Remove from Dance", "Cancel", "")

            If answer <> MsgBoxResult.Yes Then GoTo Cleanup

            InProgress = New clsInProgress

            With InProgress
                .SetCallingForm(Me)
                .FormCaption = FormCaption
                .IpMessage = "Removing sequences..."
                .CancelButtonVisible = False
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = CallFilterNProcessed
                .MakeModal = True
                .BeginForm()
            End With

            '+v5.24
            '+v5.25
            RestoredPrint = New clsPrintList
            RemovedPrint = New clsPrintList

            Dim N_processed As Integer

            N_processed = 0

            'for each sequence definition area

            For J = 0 To 19
                seq_range_str = txtSequenceList(J).Text

                'canonicalize the range string
                SeqListValidateThenReplaceFromStr(RestoredPrint, seq_range_str, success, DanceSelectX.DanceFrameHeaderFromFrameIndex(J), TAB_OTHER_FIELDS)
                ' A frame whose range text fails validation stops the scan. Frames already
                ' processed keep their rewritten lists.
                If Not success Then
                    Exit For
                End If

                tentative_sequence_matches = 0
                RemovedPrint.Clear()

                NEntry = RestoredPrint.GetNEntry()
                For I = 1 To NEntry
                    RestoredPrint.GetEntryByIndex(I, seq_id_str, tentative_start_range, tentative_end_range)

                    ' -1 means no run is open. It is reset for every entry because each entry
                    ' reopens a database.
                    start_range = -1

                    DanceSeqDatabase.DatabaseOpen(seq_id_str, 1, SeqIoError)

                    For Ip = tentative_start_range To tentative_end_range

                        InProgress.TryDoEvents()

                        this_Seq = DanceSeqDatabase.DataRecGet(Ip, SeqIoError, 4)

                        If DatabaseSphereFlag Then
                            GoTo skip_test
                        End If
                        KeepFlag = False

                        ' Parsed records carry their call handles directly. Otherwise each text
                        ' field from index 1 on is parsed into handles.
                        If this_Seq.ParseFlag Then
                            For J_start = 1 To this_Seq.NHandl
                                CallNum = this_Seq.Handl(J_start)

                                For J_end = 1 To EndBy
                                    If CallNum = SeqIdArray(J_end) Then
                                        KeepFlag = True
                                        ' Leaves all the nested loops at the first chosen call
                                        ' found, since one match decides the sequence.
                                        GoTo JumpFromLoop
                                    End If
                                Next J_end
                            Next J_start
                        Else
                            field_matches = SeqTextArrayFromSeqRec(this_Seq, 5) ' 5 = first sequence field

                            For parse_start = 1 To field_matches.Length - 1
                                PARSROUTX.ParseTextString(field_matches(parse_start), UnknownTokensStr, NCallHandle, CallHandleArray, 0)

                                For J_start = 1 To NCallHandle
                                    CallNum = CallHandleArray(J_start)

                                    For J_end = 1 To EndBy
                                        If CallNum = SeqIdArray(J_end) Then
                                            KeepFlag = True
                                            GoTo JumpFromLoop
                                        End If
                                    Next J_end
                                Next J_start
                            Next parse_start
                        End If

JumpFromLoop:
                        ' In keep mode the test is inverted, so sequences without any chosen call
                        ' are the ones dropped.
                        If ConfirmKeep Then KeepFlag = Not KeepFlag

                        ' Despite its name, KeepFlag set here means this sequence is dropped from
                        ' the frame. Unmatched sequences are gathered into runs in RemovedPrint,
                        ' which becomes the frame's new range list. For example, with range 1-10
                        ' where 4 and 7 match, the runs are 1-3, 5-6 and 8-10.
                        If KeepFlag Then
                            If start_range <> -1 Then
                                RemovedPrint.AddRange(tentative_seq_id_str, start_range, End_range, 1)
                                start_range = -1
                            End If

                            tentative_sequence_matches += 1

                            ' The counter shows sequences dropped so far. The gauge counts every
                            ' sequence visited against CallFilterNProcessed.
                            InProgress.CounterValue = total_removed + tentative_sequence_matches
                        Else 
                            If start_range = -1 Then
                                start_range = Ip
                                tentative_seq_id_str = seq_id_str
                            End If

                            End_range = Ip

                        End If
skip_test:
                        N_processed += 1

                        InProgress.GaugeValue = N_processed

                    Next Ip

                    ' Closes the last open run at the end of each entry, so a run never spans two
                    ' range entries or databases.
                    If start_range <> -1 Then
                        RemovedPrint.AddRange(tentative_seq_id_str, start_range, End_range, 1)
                        start_range = -1
                    End If

                Next I

                ' The frame's text is rewritten only when something was dropped. Otherwise the
                ' user's range text stays exactly as typed.
                If tentative_sequence_matches > 0 Then
                    RemovedPrint.AfterMultipleChanges()
                    RemovedPrint.GetAllDataInStringFormat(seq_range_str, n_items_in_list)

                    txtSequenceList(J).Text = seq_range_str
                End If

                total_removed += tentative_sequence_matches

            Next J

            InProgress.EndForm()
            InProgress = Nothing

            removed_seq_range_str = Plural(total_removed, "sequence", 513) & "removed from dance."
            ' Set only after every frame finished without an exception, so the success notice is
            ' never shown for a partial or cancelled run.
            addFlag = True

            RestoredPrint = Nothing
            RemovedPrint = Nothing


' Reached on cancel or empty selection as well. The database close and counter release below still
' run.
Cleanup:

        Catch ex As Exception
            If InProgress IsNot Nothing Then InProgress.EndForm()
            ExceptionMessage(ex, "")

        End Try

        DanceSeqDatabase.DatabaseClose()
        DanceSeqDatabase = Nothing

        CallFilterScanIpCount = CallFilterScanIpCount - 1

        '+v5.24

        If total_removed > 0 Then
            ' The call list is rescanned only when sequences were actually dropped.
            CallFilterStartScan(removed_seq_range_str)
        End If

        If addFlag Then
            NotificationRout.Notification(Me, "Success", removed_seq_range_str, 12, TAB_OTHER_FIELDS, 3)
        End If

    End Sub
	
	'+v4.05
	Private Sub cmdSaveAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAsDefault.Click
        Try
            Dim NewMask As Short
            Dim ProblemMask As Short
            Dim I As Integer

            ' Builds the same bit layout MeLoadDance reads from ExcludeMask, so saved defaults
            ' round-trip into new dances.
            NewMask = 0

            FlagUpdate(NewMask, SeqFilter_Mask.Empty, CheckBoxRoutX.CheckBoxIsChecked(chkExcludeEmpty))
            FlagUpdate(NewMask, SeqFilter_Mask.NotProof, CheckBoxRoutX.CheckBoxIsChecked(chkExcludeNotProof))
            FlagUpdate(NewMask, SeqFilter_Mask.Level, CheckBoxRoutX.CheckBoxIsChecked(chkExcludeByLevel)) '=v6.29

            FlagUpdate(NewMask, SeqFilter_Mask.rating0, CheckBoxRoutX.CheckBoxIsChecked(chkRating0))
            FlagUpdate(NewMask, SeqFilter_Mask.rating1, CheckBoxRoutX.CheckBoxIsChecked(chkRating1))
            FlagUpdate(NewMask, SeqFilter_Mask.rating2, CheckBoxRoutX.CheckBoxIsChecked(chkRating2))
            FlagUpdate(NewMask, SeqFilter_Mask.rating3, CheckBoxRoutX.CheckBoxIsChecked(chkRating3))
            FlagUpdate(NewMask, SeqFilter_Mask.rating4, CheckBoxRoutX.CheckBoxIsChecked(chkRating4))
            FlagUpdate(NewMask, SeqFilter_Mask.rating5, CheckBoxRoutX.CheckBoxIsChecked(chkRating5))

            ProblemMask = 0

            ' Same 15-entry mapping onto FlagArray that MeLoadDance uses for
            ' DeSeqProblemFilterMask.
            For I = 0 To 14
                If CheckBoxRoutX.CheckBoxIsChecked(chkProblem(I)) Then
                    ProblemMask = ProblemMask Or FlagArray(I)
                End If
            Next

            DanceRegistryUpdateNewDanceDefaults(NewMask, ProblemMask)

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub
	
	Private Sub cmdDateSetAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDateSetAll.Click
		XtraGridCheckByViewable(GridDateFilter, DateFilterGridDataTable, "Checked", EnumSelect.All)
		DateGridUpdateCount()
		UpdateModified(True)
	End Sub
	
	Private Sub cmdSeqFilterClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_CMD_SEQ_FILTER)
		MeSeqFilter(Index)
	End Sub
	
	Public Sub MeSeqFilter(ByVal Index As Integer)
		Dim answer As Microsoft.VisualBasic.MsgBoxResult
		
		Try
			Dim F As New frmDanceEditFrameFilter

			F.SeqRangeStr = txtSequenceList(Index).Text.Trim.ToUpper
			F.FrameIndex = Index
			F.FormCaption = "Filter - " & DanceSelectX.DanceFrameHeaderFromFrameIndex(Index) & " -- " & txtFrameTitle(Index).Text.Trim
			F.FrameSeqFilterMask = DanceInfoRec.Frame(Index).SeqFilterMask
			F.ShowDialog()
			answer = F.ReturnValue

			If answer = MsgBoxResult.Ok Then
				DanceInfoRec.Frame(Index).SeqFilterMask = F.FrameSeqFilterMask
			End If

			' The range text is copied back whenever the dialog reports a change, whatever the
			' dialog result. The filter mask is taken only on OK.
			If F.SeqModifiedFlag Then
				txtSequenceList(Index).Text = F.SeqRangeStr
			End If

			F = Nothing

			If answer = MsgBoxResult.Ok Then
				UpdateModified(True)
				UpdateSeqFilter(Index)
			End If

		Catch ex As Exception
			ExceptionMessage(ex, "")

		End Try

	End Sub
	
	Private Sub SightListEdit()
		Dim ModifiedFlag As Boolean
		ListEdit(SightListName, False, ModifiedFlag)
	End Sub
	
	Private Sub cmdSightCallHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSightCallHelp.Click
		HelpDatabase.ShowUniqueId(77, 0)
	End Sub
	
	Private Sub cmdSkipCheckDup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkipCheckDup.Click
		SaveEditsSkipCheckDupFlag = True
		' Hidden so the skip can be requested only once.
		cmdSkipCheckDup.Visible = False
		NetMisc.DoEvents()
	End Sub
	
	Private Sub cmdSkipDateFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkipDateFilter.Click
		SaveEditsSkipDateFilterFlag = True
		cmdSkipDateFilter.Visible = False
		NetMisc.DoEvents()
	End Sub
	
	Private Sub comboQuickList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboQuickList.SelectedIndexChanged
        Try
            With comboQuickList
                Dim FoundPos As Integer
                Dim ListName As String

                ' Item id 0 means no quick list.
                If ComboBoxGetSelectedItemId(comboQuickList) = 0 Then
                    QuickListName = ""
                Else
                    ' Items of the form "Songs  (Main)" yield "Main": text starts after "  (",
                    ' then the trailing ")" is dropped.
                    ListName = .Text
                    FoundPos = InStr(ListName, "  (")
                    If FoundPos > 0 Then
                        ListName = Mid(ListName, FoundPos + 1 + 2)
                        ListName = Mid(ListName, 1, ListName.Length - 1)
                    End If
                    QuickListName = ListName
                End If
            End With

            UpdateQuickList()

            UpdateModified(True)

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub
	
	Private Sub comboSightGetout_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSightGetout.SelectedIndexChanged
        Try

            '+v5.23
            Dim StateData As DatabaseCsdsX.StateDataRecord
            Dim NotGotFlag As Boolean
            Dim Perm As Integer

            UpdateModified(True)

            GetoutType = ComboBoxGetSelectedItemId(comboSightGetout)

            Perm = SightGetoutIndexToPermNumber(GetoutType)

            ' -1 means this getout has no formation to draw, so the picture is hidden.
            If Perm = -1 Then
                PictureGetout.Visible = False
                Exit Sub

            End If

            StateData = PermNumberToStateData(Perm, NotGotFlag)

            If NotGotFlag Then
                PictureGetout.Visible = False
                Exit Sub
            End If

            PictureDrawFormation(PictureGetout,
                                StateData, 32, 0, 16, 0, 0, 0)

            CenterRout.PictureBoxMove(PictureGetout, 253, 20)
            PictureGetout.Visible = True

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub
	
	Private Sub comboGetoutMaxLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboGetoutMaxLevel.SelectedIndexChanged
		
		UpdateModified(True)
		GetoutMaxLevel = comboGetoutMaxLevel.Text.Trim
		' The argument tells GetoutLevelFix which end changed: 1 for the maximum, -1 for the
		' minimum.
		GetoutLevelFix(1)
		
	End Sub
	
	Private Sub comboGetoutMinLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboGetoutMinLevel.SelectedIndexChanged
		
		UpdateModified(True)
		GetoutMinLevel = comboGetoutMinLevel.Text.Trim
		GetoutLevelFix(-1)
		
	End Sub
	
	Private Sub ComboSightList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboSightList.SelectedIndexChanged
		UpdateModified(True)
		ComboSightListAfterSelected()
	End Sub


    Private Sub ComboSightListAfterSelected()
        Try
            SightListName = ComboSightList.Text.Trim
            If SightListName = "<none>" Then SightListName = String.Empty
            Dim EnableFlag As Boolean = SightListName.Length > 0

            TbButtonEnable(ToolbarSightCall, TS(0), EnableFlag)
            TbButtonEnable(ToolbarSightCall, TS(1), EnableFlag)
            TbButtonEnable(ToolbarSightCall, TS(3), EnableFlag)
            TbButtonEnable(ToolbarSightCall, TS(4), EnableFlag)
            TbButtonEnable(ToolbarSightCall, TS(5), EnableFlag)

        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try

    End Sub
	
    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires every time the form regains focus. ThisFormFtt limits loading to the
        ' first activation.
        If ThisFormFtt Then
            ThisFormFtt = False
            MeResize()
            MeLoadDance()
            AfterActivatedFlag = True
            ' Resizes again now that AfterActivatedFlag is set.
            MeResize()

        End If

    End Sub
	
	Private Sub MeLoadDance()
		Dim Index As Integer
        Dim downloaded_successfully As Boolean
        Dim success As Boolean
		Dim I, N As Integer
		Dim LevelStr As String
        Dim t_minutes As Integer
        Dim t_seconds As Integer
        Dim InProgress As clsInProgress

        Try

            InProgress = New clsInProgress

            With InProgress
                .SetCallingForm(Me)
                .FormCaption = ""
                .IpMessage = "Reading dance..."
                .CancelButtonVisible = False
                .GaugeVisible = False
                .ParentHourglassCursor = True
                .MakeModal = True
                .BeginForm()
            End With

            lblDanceFile.Text = " " & DanceEditDanceName & " "

            Me.Refresh()

            ' The form stays disabled while loading. It is re-enabled at Cleanup, outside the Try,
            ' so an exception does not leave it disabled.
            Me.Enabled = False

            SSTab1.SelectedIndex = 0

            DanceInfoRecRead(DanceEditDanceName, DanceInfoRec, downloaded_successfully)

            If Not downloaded_successfully Then
                ' Cleared before Close so the failed load is not treated as unsaved edits.
                ModifiedFlag = False
                InProgress.EndForm()
                Me.Close()
                GoTo Cleanup
            End If

            txtDanceDescription.Text = DanceInfoRec.DanceDescription.Trim
            FormCaption = DanceInfoRec.DanceDescription.Trim & " -- Edit dance"
            Me.Text = FormCaption

            DanceDate = DanceInfoRec.DanceDate

            '+v1.57
            Dim loc As String = DanceInfoRec.Location.Trim
            ' Adds the stored value to the list so it can be selected even if it was removed from
            ' the list earlier.
            LocationList.Add(loc, True) 'just in case it was previously not there.
            LocationList.ComboBoxRefresh(comboLocation, True)
            ComboBoxSetListIndexByItem(comboLocation, loc, success, 6)

            Dim grp_name As String = DanceInfoRec.GroupName.Trim
            GroupList.Add(grp_name, True) 'just in case it was previously not there.
            GroupList.ComboBoxRefresh(comboGroup, True)
            ComboBoxSetListIndexByItem(comboGroup, grp_name, success, 6)

            QuickListName = DanceInfoRec.QuickListName.Trim

            ' Splits stored seconds into minutes and seconds, e.g. 150 -> 2 min 30 s.
            t_minutes = DanceInfoRec.TipSeconds \ 60
            t_seconds = DanceInfoRec.TipSeconds - (t_minutes * 60)
            LocalTipTimerRec(0).Minutes = t_minutes
            LocalTipTimerRec(0).Seconds = t_seconds

            t_minutes = DanceInfoRec.BreakSeconds \ 60
            t_seconds = DanceInfoRec.BreakSeconds - (t_minutes * 60)

            LocalTipTimerRec(1).Minutes = t_minutes
            LocalTipTimerRec(1).Seconds = t_seconds
            SightListName = DanceInfoRec.SightListName.Trim

            GetoutMaxLevel = DanceInfoRec.GetoutMaxLevel.Trim

            GetoutMinLevel = DanceInfoRec.GetoutMinLevel.Trim

            GetoutType = DanceInfoRec.GetoutType

            For Index = 0 To 19
                FrameBackgroundColor(Index) = DanceInfoRec.Frame(Index).BackgroundColor
            Next Index

            SeqSel2MinLevelIndex = DanceInfoRec.SeqSel2MinLevelIndex
            SeqSel2MaxLevelIndex = DanceInfoRec.SeqSel2MaxLevelIndex
            SeqSel2SeqDb = DanceInfoRec.SeqSel2SeqDb

            ComboBoxSetListIndexByItemData(comboLevel, LevelIndexFromLevelStr(DanceInfoRec.DanceLevel), success, 1)

            txtOtherExpenses.Text = DanceInfoRec.OtherExpensesStr
            txtSharedProgramWith.Text = DanceInfoRec.SharedProgramWith
            txtNotes.Text = DanceInfoRec.NotesStr
            ' -1 marks a value that was never entered. It shows as an empty field.
            If DanceInfoRec.NumberOfSquares = -1 Then
                txtNumberOfSquares.Text = ""
            Else
                txtNumberOfSquares.Text = DanceInfoRec.NumberOfSquares.ToString
            End If

            If DanceInfoRec.Income = -1.0# Then
                txtIncome.Text = ""
            Else
                txtIncome.Text = VB.Format(DanceInfoRec.Income, "#########0.00")
            End If

            If DanceInfoRec.PlaneFare = -1.0# Then
                txtPlaneFare.Text = ""
            Else
                txtPlaneFare.Text = VB.Format(DanceInfoRec.PlaneFare, "#########0.00")
            End If

            If DanceInfoRec.LodgingCost = -1.0# Then
                txtLodgingCost.Text = ""
            Else
                txtLodgingCost.Text = VB.Format(DanceInfoRec.LodgingCost, "#########0.00")
            End If

            If DanceInfoRec.Mileage = -1 Then
                txtMileage.Text = ""
            Else
                txtMileage.Text = DanceInfoRec.Mileage.ToString
            End If

            ' Zero or negative per-diem days show as empty.
            If DanceInfoRec.PerDiemDays <= 0.0# Then
                txtPerDiemDays.Text = ""
            Else
                txtPerDiemDays.Text = DanceInfoRec.PerDiemDays.ToString
            End If

            txtPerDiemLocation.Text = DanceInfoRec.PerDiemLocation
            CheckBoxSetValue(chkWithSpouse, DanceInfoRec.WithSpouseFlag)

            DanceDocumentsRead(DanceEditDanceName, DocPathname, DocTitle)
            DocumentsPopulate(-1)

            UpdateDate()
            SetUpDown()
            RefreshBackgroundColors()

            With Csds2X.MusicQuick
                .ComboBoxFill(comboQuickList, QuickListName)
            End With

            UpdateQuickList()

            ComboBoxSetListIndexByItem(ComboSightList, SightListName, success, 4)

            ComboBoxSetListIndexByItem(comboGetoutMaxLevel, GetoutMaxLevel, success, 6)

            ComboBoxSetListIndexByItem(comboGetoutMinLevel, GetoutMinLevel, success, 6)

            ComboBoxSetListIndexByItemData(comboSightGetout, GetoutType, 0)

            For Index = 0 To 19
                FrameVisible(Index) = False
            Next Index

            optScreenFormatNormal.Checked = (DanceInfoRec.DvScreenMode = 1)
            optScreenFormatSplit.Checked = (DanceInfoRec.DvScreenMode = 2)
            optScreenFormatFull.Checked = (DanceInfoRec.DvScreenMode = 3)
            CheckBoxSetValue(chkDisplayFlagShowEmptyFrames, DanceInfoRec.DvShowEmptySeqFramesFlag)

            FrameRecArray = DanceFrmRead(DanceEditDanceName)

            NFrameRec = FrameRecArray.Length - 1

            ' Element 0 is skipped. A frame becomes visible only if its record is neither used nor
            ' held. Frame indexes outside 0-19 are ignored.
            For N = 1 To NFrameRec
                If Not FrameRecArray(N).IsUsedFlag Then
                    If Not FrameRecArray(N).IsHeldFlag Then
                        Index = FrameRecArray(N).FrameIndex
                        If Index >= 0 And Index <= 19 Then
                            FrameVisible(Index) = True

                        End If
                    End If
                End If
            Next N

            ActiveFrameIndex = DanceInfoRec.DeActiveFrameIndex

            ' A stored active frame that is out of range or not visible is discarded.
            If ActiveFrameIndex < 0 Or ActiveFrameIndex > 19 Then
                ActiveFrameIndex = -1
            ElseIf Not FrameVisible(ActiveFrameIndex) Then
                ActiveFrameIndex = -1

            End If

            ' Falls back to the first visible frame, or frame 0 if none is visible.
            If ActiveFrameIndex = -1 Then
                success = False

                Do While Not success
                    ActiveFrameIndex = ActiveFrameIndex + 1

                    If ActiveFrameIndex > 19 Then
                        success = True
                        ActiveFrameIndex = 0
                    ElseIf FrameVisible(ActiveFrameIndex) Then
                        success = True

                    End If

                Loop

            End If

            InitializeMe()

            DatesDatabase.PopulateDateSelGrid(GridDateFilter, DateFilterGridDataTable, 4)
            DateGridSelectionInit()

            ' Each checkbox mirrors one bit of ExcludeMask. cmdSaveAsDefault builds the same bits
            ' back from these boxes.
            CheckBoxSetValue(chkExcludeEmpty, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.Empty) <> 0)
            CheckBoxSetValue(chkExcludeNotProof, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.NotProof) <> 0)
            CheckBoxSetValue(chkExcludeByLevel, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.Level) <> 0) '=v6.29

            CheckBoxSetValue(chkRating0, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating0) <> 0)
            CheckBoxSetValue(chkRating1, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating1) <> 0)
            CheckBoxSetValue(chkRating2, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating2) <> 0)
            CheckBoxSetValue(chkRating3, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating3) <> 0)
            CheckBoxSetValue(chkRating4, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating4) <> 0)
            CheckBoxSetValue(chkRating5, (DanceInfoRec.ExcludeMask And SeqFilter_Mask.rating5) <> 0)

            ' The 15 problem checkboxes map one-to-one onto FlagArray(0..14).
            For I = 0 To 14
                CheckBoxSetValue(chkProblem(I), (DanceInfoRec.DeSeqProblemFilterMask And FlagArray(I)) <> 0)
            Next

            UpDownSetvalue(UpDownMinutesTip, LocalTipTimerRec(0).Minutes)
            UpDownSetvalue(UpDownSecondsTip, LocalTipTimerRec(0).Seconds)

            UpDownSetvalue(UpDownMinutesBreak, LocalTipTimerRec(1).Minutes)
            UpDownSetvalue(UpDownSecondsBreak, LocalTipTimerRec(1).Seconds)

            ' Filling the combos above fires their change handlers, which mark the dance modified.
            ' Clearing the flag here makes a freshly loaded dance start unmodified.
            UpdateModified(False)

            InProgress.EndForm()
            InProgress = Nothing

            ShowMost()

            ActiveFrameIndex = 0

            If DanceInfoRec.NewDanceOptionMask <> 0 Then

                LevelStr = DanceInfoRec.DanceLevel.Trim

                ' Order matters: short list, then level shortcut, then template import.
                If DanceInfoRec.NewDanceOptionMask And NewDanceOptionMask_Mask.ShortList Then
                    DoShortList(LevelStr)
                End If

                If DanceInfoRec.NewDanceOptionMask And NewDanceOptionMask_Mask.LevelShortCut Then
                    MeLevelShortCut(LevelStr)
                End If

                If DanceInfoRec.NewDanceOptionMask And NewDanceOptionMask_Mask.Template Then
                    MeTemplateImport2(DanceInfoRec.NewDanceTemplate)
                End If

                ' The new-dance options run once. Clearing the mask and writing the record back
                ' keeps them from repeating on the next open. They run after
                ' UpdateModified(False), so their changes leave the dance marked modified.
                DanceInfoRec.NewDanceOptionMask = 0

                DanceInfoRecWrite(DanceEditDanceName, DanceInfoRec, downloaded_successfully)

            End If

        Catch ex As Exception
            If InProgress IsNot Nothing Then InProgress.EndForm()
            ExceptionMessage(ex, "")

        End Try

Cleanup:
        Me.Enabled = True
        SetFocusTo(SSTab1)
    End Sub

End Class
