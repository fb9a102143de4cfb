''' <summary>
''' Dialog that edits one frame's sequence filter mask. OK stores the settings in
''' FrameSeqFilterMask, while Apply Now filters SeqRangeStr at once and reports how many sequences
''' were removed.
''' </summary>
Friend Class frmDanceEditFrameFilter
	Inherits System.Windows.Forms.Form

	Public FormCaption As String
	Public ReturnValue As MsgBoxResult
	Public FrameSeqFilterMask As Short
	Public FrameIndex As Integer
	Public SeqRangeStr As String
	Public SeqModifiedFlag As Boolean

	''' <summary>
	''' Activated fires each time the form regains focus. This flag limits the control setup from
	''' FrameSeqFilterMask to the first activation, so later activations do not undo the user's
	''' edits.
	''' </summary>
	Private ThisFormFtt As Boolean = True

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub cmdApplyNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyNow.Click

		Dim SeqDbStartIdx As Integer
		Dim SeqDbStopIdx As Integer
		Dim SeqDbNTotalEntries As Integer
		Dim Status As SeqIoRoutX.EnumSeqIoError
		Dim TempFilterMask As Short
		Dim ValidFlag As Boolean

		Dim TempSeqRecord As DatabaseCsdsX.SeqRecord
        Dim DateIdArray() As Integer

		Dim j As Integer
		Dim NUses As Integer
		Dim NEntries As Integer
		Dim SeqDbName_ As String = ""
        Dim SeqIdx As Integer

		Dim PassedFlag As Boolean

        Dim TempPrintList As clsPrintList
        Dim PrintList1 As clsPrintList

        Dim TempSeqDb As New clsSeqDatabase
        Dim TempInProgress As clsInProgress = Nothing

        Try

            Dim FilterByUseOrder, FilterByDifficulty As Boolean

            Dim MsgBoxResult As MsgBoxResult

            Dim MsgStr As String = "Apply filter to Frame F"
            ' FrameIndex is zero-based, so index 0 is shown as Frame F1.
            MsgStr &= CStr(FrameIndex + 1) & "?"
            MsgBoxResult = MyMsgBox2X.MyMsgBox2Owner(Me, _
                MsgStr, _
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                "Confirm Apply Now", _
                MyMsgBox2X.MMB2.ME, 0, 0, 0, _
                "", "", _
                "")
			' DefaultButton2 makes Cancel the default, so pressing Enter does not start the
			' filter.
			If MsgBoxResult <> MsgBoxResult.Ok Then Exit Try

			' Apply Now works from a temporary mask, so FrameSeqFilterMask changes only when OK is
			' pressed.
			GetFrameSeqFilterMask(TempFilterMask)

			FilterByUseOrder = ((TempFilterMask And &H3S) <> 0)
			' Difficulty filtering is skipped when all five bits of &H7C are set.
			' GetFrameSeqFilterMask also sets all five when no box is checked. For example, mask
			' 69 (1 Or 4 Or 64) keeps only never-used Easy or Hard sequences.
			FilterByDifficulty = ((TempFilterMask And &H7CS) <> &H7CS)

			'Init filter print list

			TempPrintList = New clsPrintList

			' The range string is parsed into a sorted list without duplicates. An invalid string
			' ends the apply before any database is opened.
			SeqListX.SeqListValidateThenReplaceFromStr(TempPrintList, _
                SeqRangeStr, ValidFlag, "Frame F" & CStr(FrameIndex + 1), _
                SeqListX.SRework.SR_SORT_NO_DUPLICATES)
            If Not ValidFlag Then

                ApplyCleanUp()
                Exit Try
            End If
            With TempPrintList

                'Get the range string (different from the initialized range string since
                '  it resets the printlist to sort order)
                '  and the total entries to be processed
                .GetAllDataInStringFormat(SeqRangeStr, SeqDbNTotalEntries)
                ' NEntries counts the database ranges in the list, while SeqDbNTotalEntries counts
                ' the sequences across them and becomes the gauge maximum.
                NEntries = .GetNEntry

            End With

            'Init output print list
            PrintList1 = New clsPrintList

            'Init counters
            Dim NSequencesKept As Integer = 0
            Dim NSequencesRemoved As Integer = 0

            Dim TotalChecked As Integer = 0

            ' GroupBoxApplyingNow sits at the same position as GroupBoxUsed, so the editing
            ' controls are hidden to let it show in their place. ApplyCleanUp brings them back.
            GroupBoxUsed.Visible = False
            GroupBoxDifficulty.Visible = False
            panelButton.Visible = False

            Dim TmpStr As String = "All sequences"
            If (TempFilterMask And &H1S) <> 0 Then
                TmpStr = "New sequences only"
            ElseIf (TempFilterMask And &H2S) <> 0 Then
                TmpStr = "Used sequences only"
            End If
            lblNowApplying0.Text = TmpStr

            If FilterByDifficulty Then

                TmpStr = ""

                If (TempFilterMask And 4) <> 0 Then
                    If TmpStr.Length > 0 Then TmpStr &= "  <or>  "
                    TmpStr &= "Easy"
                End If
                If (TempFilterMask And 8) <> 0 Then
                    If TmpStr.Length > 0 Then TmpStr &= "  <or>  "
                    TmpStr &= "Medium Easy"
                End If
                If (TempFilterMask And 16) <> 0 Then
                    If TmpStr.Length > 0 Then TmpStr &= "  <or>  "
                    TmpStr &= "Medium"
                End If
                If (TempFilterMask And 32) <> 0 Then
                    If TmpStr.Length > 0 Then TmpStr &= "  <or>  "
                    TmpStr &= "Medium Hard"
                End If
                If (TempFilterMask And 64) <> 0 Then
                    If TmpStr.Length > 0 Then TmpStr &= "  <or>  "
                    TmpStr &= "Hard"
                End If
            Else
                TmpStr = "Any difficulty"
            End If

            lblNowApplying1.Text = TmpStr

            GroupBoxApplyingNow.Visible = True

            TempInProgress = New clsInProgress
            With TempInProgress

                .SetCallingForm(Me)
                .FormCaption = Me.FormCaption
                .IpMessage = "Applying filter..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .CancelMsgboxCaption = Text
                .CancelPrompt = "Abort applying filter?"
                .CounterValue = 0
                ' The gauge tracks sequences checked against the total, while the counter shows
                ' how many have been kept so far.
                .GaugeMaxValue = SeqDbNTotalEntries
                .GaugeVisible = True
                .MakeModal = True
                .BeginForm()

            End With

            'Scan through user's sequence database (normally, via range of numbers,
            '  but could be via a special sort order)
            '
            ' When scan finishes or if cancelled by user, abort loop

            j = 0
            ' j is incremented before use, so entries are read with indexes 1 through NEntries.
            Do While j < NEntries AndAlso Not TempInProgress.IsCancelled

                j += 1

                'Get the next sequence database to print
                TempPrintList.GetEntryByIndex(j, SeqDbName_, SeqDbStartIdx, SeqDbStopIdx)

                'Open user-selected sequence database
                TempSeqDb.DatabaseOpen(SeqDbName_, 0, Status)
                ' If any database cannot be opened, the whole apply stops and nothing from any
                ' range is written back.
                If Status <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then

                    TempInProgress.EndForm()
                    TempInProgress = Nothing
                    ApplyCleanUp()
                    Exit Try
                End If

                'Scan chosen database in order of the entries and get requested data fields

                SeqIdx = SeqDbStartIdx - 1
                Do While SeqIdx < SeqDbStopIdx AndAlso Not TempInProgress.IsCancelled

                    ' Processing messages for each sequence keeps the progress window responsive,
                    ' so a cancel is seen by the loop tests.
                    TempInProgress.TryDoEvents()

                    SeqIdx += 1
                    TempInProgress.LowerText = SeqDbName_ & "-" & CStr(SeqIdx)

                    'Read the increasing sequence indexes in SeqDbName (in increasing sequence order)
                    TempSeqRecord = TempSeqDb.DataRecGet(SeqIdx, Status, 1)

                    ' A record that cannot be read is never added to the output list and is
                    ' counted as removed.
                    PassedFlag = (Status = SeqIoRoutX.EnumSeqIoError.SUCCESS)

                    If PassedFlag Then
                        If FilterByUseOrder Then

                            DateIdArray = Csds2X.DatesDatabase.GetDateIdArrayForSeqDbAndSeqIndex(SeqDbName_, SeqIdx, 2)
                            ' The use count is taken as the array length minus one. A one-element
                            ' array counts as no uses and an empty one as -1, so both pass "new
                            ' only" and fail "used only".
                            NUses = DateIdArray.Length - 1

                            If PassedFlag Then
                                ' Bit 1 is tested before bit 2, so if both were set the never-used
                                ' rule wins. The label text and Me_Activated use the same
                                ' precedence.
                                If (TempFilterMask And &H1S) <> 0 Then
                                    'Never used sequences cases
                                    '
                                    If NUses > 0 Then PassedFlag = False
                                ElseIf (TempFilterMask And &H2S) <> 0 Then
                                    'Used sequences cases
                                    If NUses <= 0 Then PassedFlag = False
                                End If

                            End If

                        End If
                    End If

                    If PassedFlag Then
                        If FilterByDifficulty Then

                            ' Difficulty values 1, 15, 2, 25 and 3 map to mask bits 4, 8, 16, 32
                            ' and 64, in the same order as the checkbox labels set in Me_Load. A
                            ' difficulty outside these five falls to Case Else and leaves
                            ' PassedFlag set, so that sequence is kept whatever boxes are checked.
                            Select Case TempSeqRecord.Difficulty
                                Case 1

                                    If (TempFilterMask And 4) <> 0 Then
                                        'Allowed
                                    Else
                                        PassedFlag = False
                                    End If

                                Case 15

                                    If (TempFilterMask And 8) <> 0 Then
                                        'Allowed
                                    Else
                                        PassedFlag = False
                                    End If

                                Case 2

                                    If (TempFilterMask And 16) <> 0 Then
                                        'Allowed
                                    Else
                                        PassedFlag = False
                                    End If

                                Case 25

                                    If (TempFilterMask And 32) <> 0 Then
                                        'Allowed
                                    Else
                                        PassedFlag = False
                                    End If

                                Case 3

                                    If (TempFilterMask And 64) <> 0 Then
                                        'Allowed
                                    Else
                                        PassedFlag = False
                                    End If

                                Case Else

                                    'Reserved for future expansion
                                    '
                                    'Difficulty undefined in this case

                            End Select

                        End If
                    End If

                    If PassedFlag Then

                        PrintList1.AddItem(SeqDbName_, SeqIdx, 1)
                        NSequencesKept += 1
                        TempInProgress.CounterValue = NSequencesKept

                    Else

                        NSequencesRemoved += 1

                    End If

                    TotalChecked += 1
                    TempInProgress.GaugeValue = TotalChecked

                Loop

                ' On cancel the partial output list is dropped and no result message is shown.
                If TempInProgress.IsCancelled Then
                    ApplyCleanUp()
                    Exit Try
                End If

            Loop

            GroupBoxApplyingNow.Visible = False
            ' The output list is written back only here, after a full scan, because cancel and
            ' open failures exit earlier. This call also replaces SeqDbNTotalEntries with the
            ' number kept, which the result message reports as the frame's new size.
            PrintList1.GetAllDataInStringFormat(SeqRangeStr, SeqDbNTotalEntries)

            ApplyCleanUp()

            'If was cancelled earlier...would have exited already
            TempInProgress.EndForm()

            TempInProgress = Nothing

            ' Apply Now leaves ReturnValue as it was, so this flag is what marks that SeqRangeStr
            ' was rewritten with fewer sequences, even if the dialog is later cancelled.
            If NSequencesRemoved > 0 Then SeqModifiedFlag = True
            TmpStr = PluralX.Plural(NSequencesRemoved, "sequence", PluralX.PW.PAD_SPACE) & "removed." & vbCrLf & vbCrLf & _
                PluralX.Plural(SeqDbNTotalEntries, "sequence", PluralX.PW.PAD_SPACE) & _
                "in Frame F" & CStr(FrameIndex + 1) & "."


            MyMsgBox2X.MyMsgBox2OwnerNoReturn(Me, _
                TmpStr, _
                MsgBoxStyle.OkOnly, _
                "Filter Results", _
                MyMsgBox2X.MMB2.ME, 0, 0, 0, _
                "", "", _
                "")

        Catch ex As Exception
            If TempInProgress IsNot Nothing Then TempInProgress.EndForm()
            TempInProgress = Nothing
            ExceptionRout.ExceptionMessage(ex, "")
		End Try

        ' These lines run after every path out of the Try, including Exit Try on cancel or failure
        ' and after an exception.
        TempSeqDb.DatabaseClose()
        TempSeqDb = Nothing
        GroupBoxApplyingNow.Visible = False
        TempPrintList = Nothing
        PrintList1 = Nothing

	End Sub

	Private Sub ApplyCleanUp()
        Try

            GroupBoxUsed.Visible = True
            GroupBoxDifficulty.Visible = True
            panelButton.Visible = True


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally

        End Try
    End Sub


	'************************************************************************************************
	'CancelButton_Click
	'************************************************************************************************
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		
		Try

            CheckBoxRoutX.CheckBoxSetValue(chkDifficulty0, True)


            CheckBoxRoutX.CheckBoxSetValue(chkDifficulty1, True)


            CheckBoxRoutX.CheckBoxSetValue(chkDifficulty2, True)


            CheckBoxRoutX.CheckBoxSetValue(chkDifficulty3, True)


            CheckBoxRoutX.CheckBoxSetValue(chkDifficulty4, True)

            optAllSequences.Checked = True
            UpdateButtons()


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally

        End Try
    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		' Only OK copies the dialog settings into FrameSeqFilterMask and sets ReturnValue to Ok.
		GetFrameSeqFilterMask(FrameSeqFilterMask)
		
		ReturnValue = MsgBoxResult.Ok
        Me.Close()
    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            Try
                NetMisc.DoEvents()

                If (FrameSeqFilterMask And 1) <> 0 Then

                    optNeverUsedSequences.Checked = True

                ElseIf (FrameSeqFilterMask And 2) <> 0 Then

                    optUsedSequencesOnly.Checked = True

                Else

                    optAllSequences.Checked = True

                End If

                ' An incoming mask with no difficulty bits leaves all boxes unchecked, which
                ' GetFrameSeqFilterMask reads back as all difficulties.
                CheckBoxRoutX.CheckBoxSetValue(chkDifficulty0, ((FrameSeqFilterMask And 4) <> 0))
                CheckBoxRoutX.CheckBoxSetValue(chkDifficulty1, ((FrameSeqFilterMask And 8) <> 0))
                CheckBoxRoutX.CheckBoxSetValue(chkDifficulty2, ((FrameSeqFilterMask And 16) <> 0))
                CheckBoxRoutX.CheckBoxSetValue(chkDifficulty3, ((FrameSeqFilterMask And 32) <> 0))
                CheckBoxRoutX.CheckBoxSetValue(chkDifficulty4, ((FrameSeqFilterMask And &H40S) <> 0))
                UpdateButtons()

                Misc.SetFocusTo(cmdCancel)


            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            Finally

            End Try
        End If
    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
            ThisFormFtt = True

            ' Any close other than through cmdOK leaves Cancel as the result.
            ReturnValue = MsgBoxResult.Cancel

            Text = FormCaption

            GroupBoxApplyingNow.Visible = False

            SeqModifiedFlag = False

            'Assign icon for this window
            SetPictureRout.FormSetIcon(Me, SetIconX_Directory.SIXD_SEQLIST)


            SetPictureRout.ButtonSetPicture(cmdClear, 32, 0)

            SetPictureRout.ButtonSetPicture(cmdApplyNow, 107, 0)


            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)

            panelButton.BackColor = Color.Transparent

            ToolTip1.SetToolTip(cmdApplyNow, "Apply filter to Frame F" & CStr(FrameIndex + 1))

            ' These values must match the Case values in cmdApplyNow_Click, where each checkbox's
            ' bit is tested against the record's difficulty.
            chkDifficulty0.Text = SeqRout3X.SeqDifficultyValueToStr(1)

            chkDifficulty1.Text = SeqRout3X.SeqDifficultyValueToStr(15)

            chkDifficulty2.Text = SeqRout3X.SeqDifficultyValueToStr(2)

            chkDifficulty3.Text = SeqRout3X.SeqDifficultyValueToStr(25)

            chkDifficulty4.Text = SeqRout3X.SeqDifficultyValueToStr(3)


            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally

        End Try
    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub optAllSequences_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAllSequences.CheckedChanged

        ' CheckedChanged fires for both the button being cleared and the one being set, so only
        ' the newly checked one refreshes the buttons.
        If optAllSequences.Checked Then
            UpdateButtons()
        End If


    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub optNeverUsedSequences_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNeverUsedSequences.CheckedChanged

        If optNeverUsedSequences.Checked Then
            UpdateButtons()
        End If


    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub optUsedSequencesOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUsedSequencesOnly.CheckedChanged

        If optUsedSequencesOnly.Checked Then
            UpdateButtons()
        End If


    End Sub

	'************************************************************************************************
	'
	'************************************************************************************************
    Private Sub UpdateButtons()
        ' Clear and Apply Now are enabled only when the settings differ from the default of all
        ' sequences with all five difficulties checked. That default is the state cmdClear
        ' restores.
        Try

            Dim ClearApplyEnabled As Boolean

            Dim TmpInt As Integer

            ClearApplyEnabled = False

            If optNeverUsedSequences.Checked Then
                ClearApplyEnabled = True
            End If

            If optUsedSequencesOnly.Checked Then
                ClearApplyEnabled = True
            End If


            TmpInt = 0
            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty0) Then
                TmpInt += 1
            End If


            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty1) Then
                TmpInt += 1
            End If


            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty2) Then
                TmpInt += 1
            End If


            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty3) Then
                TmpInt += 1
            End If


            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty4) Then
                TmpInt += 1
            End If

            If TmpInt <> 5 Then ClearApplyEnabled = True


            If ClearApplyEnabled Then

                cmdClear.Enabled = True
                cmdApplyNow.Enabled = True


            Else

                cmdClear.Enabled = False
                cmdApplyNow.Enabled = False


            End If


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally
        End Try
    End Sub

	'************************************************************************************************
	'GetFrameSeqFilterMask
	'************************************************************************************************
    Private Sub GetFrameSeqFilterMask(ByRef PassedFrameSeqFilterMask As Short)

        Try
            If optNeverUsedSequences.Checked Then
                PassedFrameSeqFilterMask = 1S

            ElseIf optUsedSequencesOnly.Checked Then
                PassedFrameSeqFilterMask = 2S

            Else
                PassedFrameSeqFilterMask = 0S
            End If

            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty0) Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or 4)
            End If

            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty1) Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or 8)
            End If

            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty2) Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or 16)
            End If

            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty3) Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or 32)
            End If

            If CheckBoxRoutX.CheckBoxIsChecked(chkDifficulty4) Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or 64)
            End If

            'If ends up zero (nothing checked), then all filters checked
            If (PassedFrameSeqFilterMask And &H7CS) = 0 Then
                PassedFrameSeqFilterMask = CShort(PassedFrameSeqFilterMask Or &H7CS)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally
        End Try
    End Sub

    Private Sub chkDifficulty1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifficulty1.CheckedChanged
        UpdateButtons()
    End Sub
   Private Sub chkDifficulty2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifficulty2.CheckedChanged
        UpdateButtons()
    End Sub

    Private Sub chkDifficulty0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifficulty0.CheckedChanged
        UpdateButtons()
    End Sub

    Private Sub chkDifficulty3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifficulty3.CheckedChanged
        UpdateButtons()
    End Sub
    Private Sub chkDifficulty4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifficulty4.CheckedChanged
        UpdateButtons()
    End Sub

End Class
