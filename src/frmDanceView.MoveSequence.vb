Option Strict Off
Option Explicit On

Imports csds2
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing.Color
Imports System.IO
Imports RegExtensionMethods
Imports VbHelpers.GraphicsX
Imports csds2.CSDS1
Imports VbHelpers.RichTextBoxX
Imports System.Diagnostics.CodeAnalysis
Imports DevExpress.XtraEditors

Partial Public Class frmDanceView
	Inherits System.Windows.Forms.Form
	
	<SuppressMessage("Microsoft.Globalization", "CA1303")> _
	Private Sub UpdateAfterPreferenceChange()
		
		Try

            mnuDisplayOptionHighlightRow.Checked = DanceViewX.DanceViewSettings.HighlightRowFlag
            mnuDisplayOptionShowFormation.Checked = DanceViewX.DanceViewSettings.ShowFormationWindowFlag
            mnuDisplayOptionsAutoPositionFormationWindow.Checked = DanceViewX.DanceViewSettings.AutoPositionFormationWindowFlag

			Call UpdateDragDrop()
			
			' Frames 20 and 21 are the used and held frames, and their backgrounds follow the
			' preference colours.
			RichTextBox1(20).BackColor = DanceViewX.DanceViewSettings.UsedBackgroundColor
			RichTextBox1(21).BackColor = DanceViewX.DanceViewSettings.HeldBackgroundColor
			
			Call UpdateAllFrames(0)
			
			UpdateResetCountdown()
			
			If (DanceViewDisplay.ShowDates) Then
				GiveFocus(1)
			End If
			
			' -1 means there is no active frame, so there is no row to highlight or selection to
			' clear.
			If (DvActiveFrameIndex <> -1) Then
				If (DanceViewX.DanceViewSettings.HighlightRowFlag) Then
					Call LineHighlight(HighlightedLine)
				Else
					With RichTextBox1(DvActiveFrameIndex)
						.SelectionLength = 0
						.HideSelection = True
					End With
				End If
			End If
			
			Call UpdateMenuCueSheet()
			
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

		' Outside the Try, so focus is set even after an error.
		GiveFocus(2)
	End Sub
	
	Private Sub mnuPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrev.Click
		Call NavigateToPrev()
	End Sub
	
	
	Private Sub mnuProblemIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProblemIt.Click
		Call MeSeqProblem()
	End Sub
	
	Private Sub MeSeqProblem()
		Dim SeqDbName As String = String.Empty
		Dim SeqIndex As Integer
		Dim IsEdited As Boolean
		
		Try
			
			Call SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
			
			' A negative index means the active frame holds no sequence.
			If (SeqIndex <= -1) Then
				Exit Sub
			End If
			
			Call SeqProblemsEditSingleItem(SeqDbName, SeqIndex, IsEdited)
			' The frame is reloaded and redrawn only when the problem list changed.
			If (IsEdited) Then
                Call FrameGetSeqInfo(DvActiveFrameIndex)
                Call RefreshDisplay(0)
            End If

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub mnuProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofread.Click
		Call MeProofread()
	End Sub
	
	Private Sub MeProofread()
		Dim ErrorMessage As String = String.Empty
		Dim TheResults As String = String.Empty
		Dim SeqDbName As String = String.Empty
		Dim SeqIndex As Integer
		Dim ProofFlags As ProofSequencesX.StructProofFlags
		
		Try
		
			Call SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
            If (SeqIndex <= -1) Then
                Exit Sub
            End If

            ProofFlags.Initialize()

            Call ProofreadSingleSequence(SeqDbName, SeqIndex, ProofFlags, ErrorMessage, TheResults)

            ' The frame is reread and redrawn before the results dialog opens, so it shows the
            ' sequence as it stands after proofreading.
            FrameGetSeqInfo(DvActiveFrameIndex)

            UpdateMainFrame(DvActiveFrameIndex)

            Call ProofreadResults(CType(Me, System.Windows.Forms.Form), ErrorMessage, SeqDbName, SeqIndex)

            ' Give the textbox focus so that things can be executed on it
            ' for example, Home Page Screenshots have the textbox full screen
            ' Proofread is not done so should bring the dance view form up from behind
            GiveFocus(1)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
	End Sub
	
	
	Private Sub mnuDocumentRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocumentRemove.Click
		Call MeDocumentRemove()
	End Sub
	
	Private Sub mnuRemoveIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemoveIt.Click
		Call RemoveCurrentSequence()
	End Sub
	
	Private Sub MoveSequenceFromActiveFrame(ByVal DestFrameIndex As Integer, ByVal MoveToInd As Integer, ByRef WasMovedFlag As Boolean)
		
		Dim DestHasZeroSeqsFlag As Boolean
		Dim IncrementAmount As Short
		Dim FirstPointer As Integer
		Dim OldBptr As Integer
		Dim OldFptr As Integer
		Dim Seqi As Integer
		Dim DvRedoFormFlag As Boolean = False
		Dim MemoryDanceFrameRec As DanceInfoRout.DanceFrameRecord
        Dim MyDanceData As clsDanceData
		Dim SearchDmfrt As Integer
		Dim SeqStr As String = String.Empty
		Dim WasFound As Boolean
		Dim DestIsVia As Boolean
		Dim DestIsNone As Boolean
		Dim RemovedSeqFlag As Boolean
        Dim FrameTabCaption As String = String.Empty

        Dim FrameTitle As String = String.Empty

        WasMovedFlag = False

        ' Static, so the flag is shared by every call on this form. A move started while another
        ' is running returns at once with WasMovedFlag False. Every exit after this point must go
        ' through ExitSub so the flag is cleared.
        Static Busy As Boolean = False

        If (Busy) Then Exit Sub
        Busy = True

        Try

			' IncrementAmount only marks how far the move got. It is reported as ErrorSpot when an
			' exception is caught. Some steps borrow constants whose values equal the step number
			' (10, 50, 120).
			IncrementAmount = SIGHT_MAX_NROW
			
			' DestFrameIndex sentinels: -1 takes the sequence out of every frame, -3 restores the
			' last removed sequence to its old frame, and -4 places the sequence chosen by id into
			' ViaSeqIdFrameIndex.
			DestHasZeroSeqsFlag = (DestFrameIndex = -1)
			DestIsNone = (DestFrameIndex = -3)
			DestIsVia = (DestFrameIndex = -4)
			
			If (DestIsNone = True) Then
				DestFrameIndex = RemovedSeqFrameIndex
				' A restored sequence goes back above the current sequence of the frame it was
				' removed from.
				MoveToInd = 2
			ElseIf (DestIsVia = True) Then 
				DestFrameIndex = ViaSeqIdFrameIndex
			End If
			
            Select Case DestFrameIndex
                Case 0 To 19
                    IncrementAmount = 20
                    If (FrameInfoRec(DestFrameIndex).VisibleFlag = False) Then
                        ' MoveToInd must be 1 when the destination frame is not visible
                        ' Note this is a workaround because the actual problem is MoveToInd is passed incorrectly but
                        ' correcting that would change too many routines so this kludge is the solution
                        MoveToInd = 1
                        ' A hidden destination is treated as empty, so its stale count and head
                        ' pointer are dropped before the insert at the top.
                        FrameInfoRec(DestFrameIndex).NSeqInFrame = 0
                        DvDanceInfoRec.Frame(DestFrameIndex).FirstPtr = -1
                    End If

                Case 20, 21
                    ' Cannot move a sequence into the literature or origin frame
                    ' SO set move to as 1 to put it into the top of the main frame
                    MoveToInd = 1

                Case -1
                    ' Do nothing. DestFrameIndex is already set

                Case Else
                    MsgBox("MoveSeqFromActiveFrame: DestFrameIndex=" & DestFrameIndex)
                    GoTo ExitSub
            End Select

            IncrementAmount = 30
			'Open the dance file for processing
			
			MyDanceData = New clsDanceData
			Call MyDanceData.DatabaseOpen(CSDS1.DvDanceName, True, WasFound)
			' A True WasFound from DatabaseOpen is handled as a failure here, and the move stops
			' with nothing written.
			If (WasFound) Then
				MsgBox("DANCE OPEN ERROR B")
				GoTo ExitSub
			End If
			
			If (DestIsNone Or DestIsVia) Then
				
                IncrementAmount = 40

                ' Moving to the destination frame, an unused sequence frame or via

                NDanceFrameRec = NDanceFrameRec + 1
                Seqi = NDanceFrameRec
                ReDim Preserve DanceFrameRecArray(NDanceFrameRec)

                With DanceFrameRecArray(Seqi)
                    .Bptr = -1
                    .Fptr = -1
                    If (DestIsNone = True) Then
                        ' set the sequence description so we can undo a "delete"
                        .SeqDb = RemovedSeqSeqDbName
                        .SeqIndex = RemovedSeqSeqIndex
                    ElseIf (DestIsVia = True) Then
                        ' set values to the values selected (user entered) in Enter Seq Id dialog
 		                .SeqDb = ViaSeqIdSeqDbName
                        .SeqIndex = ViaSeqIdSexIndex
                    Else
                        MsgBox("MoveSequenceFromActiveFrame - EEEEK")
                    End If
                    .IsUsedFlag = False
                    .IsHeldFlag = False
                End With

			Else
				
                IncrementAmount = SIGHT_MAX_N_DISP

                ' Not moving to the none frame or via
                ' Not moving to the destination frame, an unused sequence frame nor via

                Seqi = FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex
                ' The record on disk must name the same database and index as the in-memory copy.
                ' If it does not, the database is closed and nothing is changed.
                MemoryDanceFrameRec = MyDanceData.FrameRecordRead(Seqi)

                With MemoryDanceFrameRec
                    WasFound = True
                    If (DanceFrameRecArray(Seqi).SeqDb <> .SeqDb) Then
                        WasFound = False
                    ElseIf (DanceFrameRecArray(Seqi).SeqIndex <> .SeqIndex) Then
                        WasFound = False
                    End If
                End With

                If (WasFound = False) Then
                    MyDanceData.DatabaseClose()
                    MyDanceData = Nothing
                    MsgBox("MoveSequenceFromActiveFrame: This error should not occur")
                    GoTo ExitSub
                End If
            End If

            IncrementAmount = 60

            ' A restore or via move takes no record out of the active frame, so that frame's
            ' count is not decremented.
            If Not (DestIsNone Or DestIsVia) Then
                With FrameInfoRec(DvActiveFrameIndex)
                    .NSeqInFrame = .NSeqInFrame - 1
                End With
            End If

            ' Remove from prev place in database maybe set as deleted (moving to none frame)
            If (DestHasZeroSeqsFlag) Then

                IncrementAmount = 80

                ' FrameIndex -1 keeps the record in the file but in no frame. Its old neighbours
                ' are still relinked below.
                DanceFrameRecArray(Seqi).FrameIndex = -1
                Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)

            Else

                ' Remove from prev place in database and insert in new place in database

                IncrementAmount = 70

                With FrameInfoRec(DestFrameIndex)
                    .NSeqInFrame = .NSeqInFrame + 1
                End With

                ' Frame 20 holds used sequences and frame 21 held ones. Entering either one sets
                ' its flag and clears the other.
                Select Case DestFrameIndex
                    Case 20 ' NOTE THIS IS DECIDED IN CALLING ROUTINE!!!

                        IncrementAmount = 90

                        With DanceFrameRecArray(Seqi)
                            .IsHeldFlag = False
                            .IsUsedFlag = True
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)

                    Case 21

                        IncrementAmount = 90

                        With DanceFrameRecArray(Seqi)
                            .IsUsedFlag = False
                            .IsHeldFlag = True
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                End Select
            End If

            If Not DestIsNone Then
                ' Leaving frame 20 or 21 clears that frame's flag. This runs after the destination
                ' flags are set, and both steps write the record.
                Select Case DvActiveFrameIndex
                    Case 20
                        IncrementAmount = 100
                        DanceFrameRecArray(Seqi).IsUsedFlag = False
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                    Case 21
                        IncrementAmount = 100
                        DanceFrameRecArray(Seqi).IsHeldFlag = False
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                End Select
            End If

            IncrementAmount = 110

            ' The old links are saved before relinking overwrites them. They also decide which
            ' sequence the source frame shows next.
            OldBptr = DanceFrameRecArray(Seqi).Bptr
            OldFptr = DanceFrameRecArray(Seqi).Fptr

            If (DestIsNone = False) AndAlso (DestIsVia = False) Then
                IncrementAmount = DVCP_DANCER_SIZE_MAX

                ' Frames are doubly linked lists through Bptr/Fptr, with -1 as the end marker.
                ' With no predecessor, the frame head moves to the old successor.
                If (OldBptr = -1) Then
                    Call FirstPointerSetValue(DvActiveFrameIndex, OldFptr)
                Else
                    DanceFrameRecArray(OldBptr).Fptr = OldFptr
                    Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(OldBptr), OldBptr)
                End If

                If (OldFptr <> -1) Then
                    DanceFrameRecArray(OldFptr).Bptr = OldBptr
                    Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(OldFptr), OldFptr)
                End If
            End If

            If Not DestHasZeroSeqsFlag Then

                IncrementAmount = 130

                FirstPointer = FirstPointerGet(DestFrameIndex)

                ' MoveToInd: 1 inserts at the top, 2 above the frame's current sequence, 3 below
                ' it, 4 at the end. Any other value, or an empty destination, means top.
                Select Case MoveToInd
                    Case 1 To 4
                    Case Else
                        MoveToInd = 1
                End Select

                If (FirstPointer = -1) Then
                    MoveToInd = 1
                End If

                Select Case MoveToInd

                    Case 1

                        IncrementAmount = 140

                        ' INSERT AT TOP
                        With DanceFrameRecArray(Seqi)
                            .Bptr = -1
                            .Fptr = FirstPointer
                            .FrameIndex = DestFrameIndex
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                        If (FirstPointer <> -1) Then
                            DanceFrameRecArray(FirstPointer).Bptr = Seqi
                            Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(FirstPointer), FirstPointer)
                        End If
                        Call FirstPointerSetValue(DestFrameIndex, Seqi)

                    Case 2

                        IncrementAmount = 150

                        ' INSERT ABOVE
                        SearchDmfrt = FirstPointer
                        ' Walks from the head to the frame's current record. If that record is not
                        ' in the list, the walk stops at the last record and the new record goes
                        ' next to it.
                        Do While (DanceFrameRecArray(SearchDmfrt).Fptr <> -1)
                            If (SearchDmfrt = FrameInfoRec(DestFrameIndex).DanceFrameRecIndex) Then
                                Exit Do
                            End If
                            SearchDmfrt = DanceFrameRecArray(SearchDmfrt).Fptr
                        Loop
                        With DanceFrameRecArray(Seqi)
                            .Bptr = DanceFrameRecArray(SearchDmfrt).Bptr
                            .Fptr = SearchDmfrt
                            .FrameIndex = DestFrameIndex
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                        DanceFrameRecArray(SearchDmfrt).Bptr = Seqi
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(SearchDmfrt), SearchDmfrt)
                        ' With no predecessor, the new record becomes the frame head.
                        If (DanceFrameRecArray(Seqi).Bptr = -1) Then
                            Call FirstPointerSetValue(DestFrameIndex, Seqi)
                        Else
                            SearchDmfrt = DanceFrameRecArray(Seqi).Bptr
                            DanceFrameRecArray(SearchDmfrt).Fptr = Seqi
                            Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(SearchDmfrt), SearchDmfrt)
                        End If

                    Case 3

                        IncrementAmount = 160

                        ' INSERT BELOW
                        SearchDmfrt = FirstPointer
                        Do While (DanceFrameRecArray(SearchDmfrt).Fptr <> -1)
                            If (SearchDmfrt = FrameInfoRec(DestFrameIndex).DanceFrameRecIndex) Then
                                Exit Do
                            End If
                            SearchDmfrt = DanceFrameRecArray(SearchDmfrt).Fptr
                        Loop
                        With DanceFrameRecArray(Seqi)
                            .Bptr = SearchDmfrt
                            .Fptr = DanceFrameRecArray(SearchDmfrt).Fptr
                            .FrameIndex = DestFrameIndex
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                        DanceFrameRecArray(SearchDmfrt).Fptr = Seqi
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(SearchDmfrt), SearchDmfrt)
                        If (DanceFrameRecArray(Seqi).Fptr <> -1) Then
                            SearchDmfrt = DanceFrameRecArray(Seqi).Fptr
                            DanceFrameRecArray(SearchDmfrt).Bptr = Seqi
                            Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(SearchDmfrt), SearchDmfrt)
                        End If

                    Case 4

                        IncrementAmount = 170

                        ' INSERT AT END
                        SearchDmfrt = FirstPointer
                        ' The destination is not empty here (FirstPointer is not -1), so the head
                        ' pointer does not change.
                        Do While (DanceFrameRecArray(SearchDmfrt).Fptr <> -1)
                            SearchDmfrt = DanceFrameRecArray(SearchDmfrt).Fptr
                        Loop
                        With DanceFrameRecArray(Seqi)
                            .Bptr = SearchDmfrt
                            .Fptr = DanceFrameRecArray(SearchDmfrt).Fptr
                            .FrameIndex = DestFrameIndex
                        End With
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(Seqi), Seqi)
                        DanceFrameRecArray(SearchDmfrt).Fptr = Seqi
                        Call MyDanceData.FrameRecordWrite(DanceFrameRecArray(SearchDmfrt), SearchDmfrt)

                End Select
            End If

            IncrementAmount = 180

            'Close the dance file (on disk)
            Call MyDanceData.DatabaseClose()
            MyDanceData = Nothing

            ' For restore and via, the destination becomes the active frame. Otherwise the source
            ' frame shows the following sequence, or the preceding one if the moved sequence was
            ' last.
            If (DestIsNone Or DestIsVia) Then
                DvActiveFrameIndex = DestFrameIndex
            ElseIf (OldFptr <> -1) Then
                IncrementAmount = 190
                Call ChangeSeqByFrameAndPointer(DvActiveFrameIndex, OldFptr)
            ElseIf (OldBptr <> -1) Then
                IncrementAmount = 200
                Call ChangeSeqByFrameAndPointer(DvActiveFrameIndex, OldBptr)
            Else
                ' No more sequences in the frame (since there are no more Fptr or Bptr)

                IncrementAmount = 210

                Call FrameGetTitleInfo(DvActiveFrameIndex, FrameTabCaption, FrameTitle, 1)

                If (DvDanceInfoRec.DvShowEmptySeqFramesFlag = True) Then
                    MeMessagePanelShow("Frame '" & FrameTabCaption & FrameTitle.Trim & "' is now empty.")
                Else
                    MeMessagePanelShow("Empty frame '" & FrameTabCaption & FrameTitle.Trim & "' removed.")
                End If

                With FrameInfoRec(DvActiveFrameIndex)
                    ' RemovedSeqFlag is never assigned in this method and stays False, so the
                    ' emptied frame is always hidden here and its current index is cleared.
                    .VisibleFlag = RemovedSeqFlag
                    .DanceFrameRecIndex = -1
                End With

                IncrementAmount = 220

                DvRedoFormFlag = True


                If (DvDanceInfoRec.DvShowEmptySeqFramesFlag = True) Then
                    SetCaption(DvActiveFrameIndex)
                Else
                    ' Returning an invalid DvActiveFrameIndex causes an error
                    ' RichTextBox1_Enter is trying to access DvActiveFrameIndex
                    Call GetValidDvActiveFrameIndex()
                End If

            End If

            If Not DestHasZeroSeqsFlag Then

                ' FirstPointer -1 means the destination was empty. It is made visible with the
                ' moved sequence as current, and the whole form is redrawn.
                If (FirstPointer = -1) Then

                    IncrementAmount = 230

                    With FrameInfoRec(DestFrameIndex)
                        .VisibleFlag = True
                        .DanceFrameRecIndex = Seqi
                    End With

                    DvRedoFormFlag = True

                    FrameGetTitleInfo(DestFrameIndex, SeqStr, FrameTitle, 0)
                    UpdateTabCaption(DestFrameIndex)

                    FrameGetSeqInfo(DestFrameIndex)
                Else

                    IncrementAmount = 240

                    Call ChangeSeqByFrameAndPointer(DestFrameIndex, Seqi)

                    FrameGetSeqInfo(DestFrameIndex)

                    ' In screen mode 2 the left and right frames keep their full text, and only
                    ' other frames get the small form.
                    If (DvDanceInfoRec.DvScreenMode = 2) AndAlso (DestFrameIndex = RightFrameIndex Or DestFrameIndex = LeftFrameIndex) Then
                        ' do nothing
                    Else
                        Call UseSmallRtfStr(DestFrameIndex)
                    End If
                End If
            End If

            ' Screen mode 2 always forces a full redraw.
            If (DvDanceInfoRec.DvScreenMode = 2) Then
                DvRedoFormFlag = True
            End If

            If (DvRedoFormFlag) Then
                Call UpdateAllFrames(0)
            End If

            IncrementAmount = 250
            SetCaption(DestFrameIndex)

            If (DanceViewX.DanceViewSettings.HighlightRowFlag) Then
                IncrementAmount = 270
                Call LineHighlight(0)
            End If

            IncrementAmount = 280

            ' Reached only on success, so every early exit leaves WasMovedFlag False.
            WasMovedFlag = True

        Catch ex As Exception
            If (MyDanceData IsNot Nothing) Then
                Call MyDanceData.DatabaseClose()
                MyDanceData = Nothing
            End If
            Call ExceptionMessage(ex, "ErrorSpot = " & IncrementAmount)
        End Try

ExitSub:
        Busy = False

    End Sub

    Private Sub mnuSeqPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqPrint.Click
        Call MeSeqPrint()
    End Sub

    Private Sub MeSeqPrint()
        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer

        Call SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)

        If (SeqIndex <= -1) Then
            Exit Sub
        End If

        Call SeqPrintAnySequence(SeqDbName, SeqIndex)
    End Sub

    Private Sub mnuShuffleSeqAllFrames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShuffleSeqAllFrames.Click
        Call MeShuffleOrSortAll(1)
    End Sub

    Private Sub MeShuffleOrSortAll(ByVal PassedActionInd As Integer)


        Dim FrameIndex As Integer

        Try

            ' -1 only opens the sort menu. DesiredSortAllFlag records that the chosen item applies
            ' to all frames, and the action itself runs later with a real code.
            If (PassedActionInd = -1) Then
                DesiredSortAllFlag = True
                Call ContextMenuSort.Show(CType(Me, System.Windows.Forms.Control), PopupLocation)
            Else
                Call MousePointerX.MousePush(Me, True)

                ' Only visible sequence frames 0 to 19 are touched, and frames with 2 or fewer
                ' sequences are skipped.
                For FrameIndex = 0 To 19

                    If (FrameInfoRec(FrameIndex).VisibleFlag) Then
                        If (FrameInfoRec(FrameIndex).NSeqInFrame > 2) Then
                            Call SortOneFrame(FrameIndex, PassedActionInd)
                            If (DanceViewX.DanceViewSettings.AfterShuffleSetIndexToOneFlag) Then
                                ' When the setting is on, the current sequence becomes the frame
                                ' head after reordering.
                                FrameInfoRec(FrameIndex).DanceFrameRecIndex = DvDanceInfoRec.Frame(FrameIndex).FirstPtr
                            End If
                            Call UpdateFrameData(FrameIndex)
                        End If
                    End If

                Next FrameIndex

                ' Saved once after all frames are done, not once per frame.
                Call DanceSaveData()

                Call MousePointerX.MousePop(Me)
                Call RefreshDisplay(0)
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuShuffleSeqMainFrame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShuffleSeqMainFrame.Click
        Call MeShuffleOrSortMain(1)
    End Sub

    Private Sub MeShuffleOrSortMain(ByVal PassedActionInd As Integer)
        Dim ErrorMessage As String
        Dim StatusString As String = String.Empty
        Dim ActionString As String = String.Empty
        Dim WorkingFrameName As String
		Dim WorkingFrameTitle As String
		Dim MaxSeqCount As Integer
		
        Try

            If (PassedActionInd = -1) Then
                DesiredSortAllFlag = False
                Call ContextMenuSort.Show(CType(Me, System.Windows.Forms.Control), PopupLocation)
            Else

                ' Code 1 shuffles, and codes 2 to 6 and 12 to 16 sort. Any other code leaves the
                ' message words empty.
                Select Case PassedActionInd
                    Case 1
                        ActionString = "Shuffle"
                        StatusString = "shuffled"
                    Case 2, 3, 4, 5, 6, 12, 13, 14, 15, 16
                        ActionString = "Sort"
                        StatusString = "sorted"
                End Select

                WorkingFrameTitle = String.Empty
                WorkingFrameName = String.Empty

                Call FrameGetTitleInfo(DvActiveFrameIndex, WorkingFrameName, WorkingFrameTitle, 0)

                ' Only unused sequence frames can be reordered. Any other frame gets a warning and
                ' is left alone.
                If (IsUnusedSequenceFrame(DvActiveFrameIndex)) Then
                Else
                    ErrorMessage = WorkingFrameName & " " & WorkingFrameTitle & vbCrLf & vbCrLf & "This frame can not be " & StatusString
                    Call MyMsgBox2NoReturn(ErrorMessage, MsgBoxStyle.Exclamation, ActionString & " sequences", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                    Exit Sub
                End If

                MaxSeqCount = FrameInfoRec(DvActiveFrameIndex).NSeqInFrame
                ' Checked before the busy pointer is pushed, so this early exit needs no pop.
                If (MaxSeqCount <= 2) Then
                    Exit Sub
                End If

                Call MousePointerX.MousePush(Me, True)

                Call SortOneFrame(DvActiveFrameIndex, PassedActionInd)

                If (DanceViewX.DanceViewSettings.AfterShuffleSetIndexToOneFlag) Then
                    FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex = DvDanceInfoRec.Frame(DvActiveFrameIndex).FirstPtr
                End If
                Call UpdateFrameData(DvActiveFrameIndex)

                Call DanceSaveData()

                Call MousePointerX.MousePop(Me)

                Call RefreshDisplay(0)

                Call FrameGetSeqInfo(DvActiveFrameIndex)

            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSortSeqAllFrames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSortSeqAllFrames.Click
        ' The menu position is in form client coordinates.
        PopupLocation.X = 150
        PopupLocation.Y = 150
        Call MeShuffleOrSortAll(-1)
    End Sub

    Private Sub mnuSortSeqMainFrame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSortSeqMainFrame.Click
        PopupLocation.X = 150
        PopupLocation.Y = 150
        Call MeShuffleOrSortMain(-1)
    End Sub

    Private Sub mnuSwapHeadsSides_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSwapHeadsSides.Click
        Call MeSwapHeadsSides()
    End Sub

    Private Sub mnuTimerBreakStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTimerBreakStart.Click
        Call Csds2X.TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Break)
    End Sub

    Private Sub mnuTimerSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTimerSettings.Click
        Call MeShowPreferences(32)
    End Sub

    Private Sub mnuTimerStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTimerStop.Click
        Call Csds2X.TipTimer.StopTimer()
    End Sub

    Private Sub mnuTimerTipStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTimerTipStart.Click
        Call Csds2X.TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Tip)
    End Sub

    Private Sub mnuToggleFullHeightMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToggleFullHeightMode.Click
        Call ToggleFullHeightMode()
    End Sub

    Private Sub mnuUndoLastRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndoLastRemove.Click
        Call MeUndoLastRemove()
    End Sub

    Private Sub MeUndoLastRemove()
        Dim FrameStr As String = String.Empty
        Dim MsgStr As String
        Dim Response As MsgBoxResult
        Dim ShowLines As Integer
        Dim ShowLine As Integer
        Dim TotLine As Integer
        Dim FrameTabCaption As String = String.Empty

        Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
        Dim SeqRec As DatabaseCsdsX.SeqRecord
        Dim SeqTextArray() As String

		Dim tempRefParam As Boolean

        Try

            Call FrameGetTitleInfo(RemovedSeqFrameIndex, FrameTabCaption, FrameStr, 0)

            MsgStr = RemovedSeqSeqDbName & "-" & RemovedSeqSeqIndex & vbCrLf & vbCrLf

            LocalSeqDatabase.DatabaseOpen(RemovedSeqSeqDbName, 0, ErrorCode)

            ' If the removed sequence cannot be read, no prompt is shown and the undo stays
            ' available.
            SeqRec = LocalSeqDatabase.DataRecGet(RemovedSeqSeqIndex, ErrorCode, 1)
            If (ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
                Exit Sub
            End If

            SeqTextArray = SeqTextArrayFromSeqRec(SeqRec, 4)
            TotLine = SeqTextArray.Length - 1

            ShowLines = 5

            If (ShowLines > TotLine) Then
                ShowLines = TotLine
            End If

            For ShowLine = 1 To ShowLines
                ' SIGHT_MAX_NROW (10) serves as the indent width of the preview lines.
                MsgStr = MsgStr & Space(SIGHT_MAX_NROW) & SeqTextArray(ShowLine) & vbCrLf
            Next ShowLine

            If (ShowLines < TotLine) Then
                MsgStr = MsgStr & Space(SIGHT_MAX_NROW) & "..." & vbCrLf
            End If

            ' Frames are shown to the user numbered from 1.
            MsgStr = MsgStr & vbCrLf & "Restore this sequence to frame F" & RemovedSeqFrameIndex + 1 & " (" & FrameStr & ") ?"

            Response = MyMsgBox2(MsgStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Undo last remove", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")

            If (Response = MsgBoxResult.Yes) Then
                Call MoveSequenceFromActiveFrame(-3, 2, tempRefParam)
                ' Only one remove is remembered. Clearing the index disables the menu, so the same
                ' sequence cannot be restored twice.
                If (tempRefParam) Then
                    RemovedSeqSeqIndex = -1 ' prevent repeats
                    mnuUndoLastRemove.Enabled = Not (RemovedSeqSeqIndex = -1)
                End If
                Call RefreshDisplay(0)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuUseIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUseIt.Click
        Call SequenceUse()
    End Sub

    Private Sub mnuWebDocumentChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebDocumentChange.Click
        Call MeDocumentEdit(False)
    End Sub

    Private Sub mnuWebEditSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebDocumentEditSource.Click
        Call EditSource(PopupWebBrowserFrameIndex)
    End Sub

    Private Sub EditSource(ByVal PassedFrameIndex As Integer)
        Dim TitleStr As String = String.Empty
        Dim NavigateFlag As Boolean
        Dim MusicChangedFlag As Boolean
        Dim DisplayWasCanceled As Boolean
        Dim UseSecondPlayerFlag As Short
        Dim LocalPathName As String

        Try

            MusicChangedFlag = False

            LocalPathName = CurPathnameFromFrameIndex(PassedFrameIndex)

            ' An empty path ends the edit with a message and nothing is opened.
            If LocalPathName.Length <= 0 Then
                MsgBox("Empty pathname for frame " & PassedFrameIndex)
                Exit Sub
            End If

            ' Frame 22 is the cue sheet, 23 the lyrics, and 24 to 35 are documents.
            Select Case PassedFrameIndex
                Case 22
                    TitleStr = "Cue Sheet"

                    ' Check if this cue sheet is one of the special multi Csd versions
                    ' For track listings shared across several different pelsaza in one Mp3 or CD
                    If FilenameFromPathname(LocalPathName).StartsWith("_temp_") Then
                        MusicChangedFlag = True
                        UseSecondPlayerFlag = 1

                    End If

                Case 23
                    TitleStr = "Lyrics"

                    ' Check if this lyrics is one of the special multi Csd versions
                    ' For track listings shared across several different pelsaza in one Mp3
                    If FilenameFromPathname(LocalPathName).StartsWith("_temp_") Then
                        MusicChangedFlag = True
                        UseSecondPlayerFlag = 2
                    End If
                Case 24 To 35
                    TitleStr = "Document #" & DocIndexFromFrameIndex(PassedFrameIndex)
            End Select

            ' A cue sheet or lyrics file named _temp_ is edited through the music record rather
            ' than as a file. UseSecondPlayerFlag is 1 for a cue sheet and 2 for lyrics.
            If MusicChangedFlag Then
                Call MusicEditItemByUniqueId(CSDS1.MusicToLoadRec.UniqueId, DisplayWasCanceled, UseSecondPlayerFlag)
                If DisplayWasCanceled Then
                    MusicPlayerUpdateNonEssentials()
                    Exit Sub
                End If
            Else
                ' Let the Big Editor handle it - different extensions This code could be merged with the code in BigEditX

                Call BigEditFile(TitleStr, LocalPathName, True, DisplayWasCanceled, 1, "")


                ' When the display was cancelled the frame is not refreshed, so the file is loaded
                ' into it directly here.
                If DisplayWasCanceled Then
                    Dim Extension As String
                    Extension = GetFileExtension(LocalPathName, True)

                    ' Make sure to update the affected window even if the screen is not refreshed (so it isn't a WebBrowser
                    If Extension = ".TXT" OrElse Extension = ".OUT" Then
                        RichTextBox1(PassedFrameIndex).LoadFile(LocalPathName, RichTextBoxStreamType.PlainText)
                    ElseIf Extension = ".RTF" Then
                        RichTextBox1(PassedFrameIndex).LoadFile(LocalPathName, RichTextBoxStreamType.RichText)
                    Else
                        Call WebBrowserNavigate(WebBrowser1(PassedFrameIndex), LocalPathName, NavigateFlag, 1)
                    End If
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuWebOpenWith_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebOpenWith.Click
        Call ShellOpenWith(CurPathnameFromFrameIndex(PopupWebBrowserFrameIndex))
    End Sub

    Private Sub mnuWebRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebRefresh.Click
        Call MeWebBrowserRefresh(DvActiveFrameIndex)
    End Sub

End Class
