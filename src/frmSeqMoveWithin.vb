Partial Friend Class frmSeqMoveWithin
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The caller sets these fields before showing the form.
	''' </summary>
	Public PassedSeqDb As String
	Public SeqIndexToMove As Integer
    Public SuccessFlag As Boolean = False
	
	Private Const REG_SOURCE_DATABASE As String = "SeqMoveWithinSeqDb"
	Private Const REG_SOURCE_INDEX As String = "SeqMoveWithinSourceIndex"
	
	Private Const SEQ_FONT_SIZE As Single = 10
	
	''' <summary>
	''' These values index TN. TN(4) gives five slots, FIRST through LAST plus dimension.
	''' </summary>
	Private Enum INN
		FIRST
		PREVIOUS
		[NEXT]
		LAST
        dimension
	End Enum
	
	''' <summary>
	''' FormLoadIpFlag stays True until Load has filled the combo and drawn the first previews.
	''' </summary>
	Private FormLoadIpFlag As Boolean = True
	Private ThisFormFtt As Boolean = True
	
	Private SourceSeqIndex As Integer
	Private DestSeqIndex As Integer
	Private SeqDbName As String = String.Empty
	
	Private SeqFirstRec As DatabaseCsdsX.SeqFirstRecord
	
	Private TN(4) As Integer
	
    Private Sub cmdMoveIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveIt.Click
        Try
            Dim s As String
            Dim SeqNum As Integer
            Dim Err As SeqIoRoutX.EnumSeqIoError
            Dim DanceCount As Integer
            Dim DateCount As Integer
            Dim MsgAnswer As MsgBoxResult
            Dim PrintListUpdatedFlag As Boolean
            Dim SeqNumStr As String
            Dim SeqRec As DatabaseCsdsX.SeqRecord

            ' Only the part of the combo text kept by RemoveLeftParenAndBeyond is used as the
            ' database name.
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseSource.Text)
            SourceSeqIndex = CInt(UpDownSourceIndex.Value)
            DestSeqIndex = CInt(UpDownDestIndex.Value)

            ' This is built before the move so the success message names the sequence by its
            ' original index.
            SeqNumStr = SeqDbName & "-" & SourceSeqIndex

            ' The first record is read again at click time, so the range check uses the database
            ' as it is now.
            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Err)
            If Err <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                s = "Error with database (" & SeqDbName & ")"
                MyMsgBox2X.MyMsgBox2NoReturn(s, MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            ' This only confirms that the source sequence can be read. A failure exits without a
            ' message.
            SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SourceSeqIndex, 1, Err)
            If Err <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                Exit Sub
            End If


            ' Only the destination is checked here. The source comes from an up-down bounded by
            ' the same range.
            If DestSeqIndex < SeqFirstRec.StartSeqIndex Or DestSeqIndex > SeqFirstRec.EndSeqIndex Then
                s = "Destination Index (" & DestSeqIndex & ")" & vbCrLf & _
                    "must be between " & SeqFirstRec.StartSeqIndex & " and " & SeqFirstRec.EndSeqIndex & _
                    " inclusive."
                MyMsgBox2X.MyMsgBox2NoReturn(s, MsgBoxStyle.Exclamation, "Sequence not moved", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                Exit Sub
            End If

            s = "Move " & SourceSeqIndex & " to " & DestSeqIndex & " ?" & vbCrLf & vbCrLf & _
                "Sequences within the above range will be shifted by one." & vbCrLf & vbCrLf & _
                "Dances, Dates, and Seq Print List will be updated accordingly."
            ' DefaultButton2 makes Cancel the default, so Enter does not move anything. Only an
            ' exact Yes goes on.
            MsgAnswer = MyMsgBox2X.MyMsgBox2(s, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Move", MyMsgBox2X.MMB2.DOCUMENT, 8706, 0, 0, "Move It", "Cancel", "")
            If MsgAnswer <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            MousePointerX.MousePush(Me, True)
            SeqRout2X.SeqMoveOneSequenceWithin(SeqDbName, SourceSeqIndex, DestSeqIndex, SuccessFlag, DanceCount, DateCount, PrintListUpdatedFlag)
            MousePointerX.MousePop(Me)
            ' SuccessFlag is public, so the caller can tell after the dialog closes whether the
            ' database changed.
            If Not SuccessFlag Then
                Exit Sub
            End If

            ' After a move, the sequences in between sit at new indices. The range and both
            ' previews are reloaded.
            UpdateAfterComboChange()
            UpdateSourceSeq()
            UpdateDestSeq()

            s = "Sequence " & SeqNumStr & " moved to " & DestSeqIndex & "." & vbCrLf & vbCrLf & _
                    PluralX.Plural(DanceCount, "dance", 513) & "updated." & vbCrLf & _
                    PluralX.Plural(DateCount, "date", 513) & "updated."
            If PrintListUpdatedFlag Then
                s = s & vbCrLf & "Print list updated."
            End If
            MyMsgBox2X.MyMsgBox2NoReturn(s, MsgBoxStyle.Information, "Success", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
            Exit Sub

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
    Private Sub comboDatabaseSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabaseSource.SelectedIndexChanged
        UpdateAfterComboChange()
        UpdateSourceSeq()
        UpdateDestSeq()
    End Sub

    Private Sub Me_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            ' This runs on the first activation only. The range check guards against the
            ' out-of-range exception that setting Value would raise.
            If SeqIndexToMove >= UpDownSourceIndex.Minimum And SeqIndexToMove <= UpDownSourceIndex.Maximum Then
                UpDownSourceIndex.Value = CDec(SeqIndexToMove)
            End If
        End If

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim ComboBoxIndex As Boolean
            FormLoadIpFlag = True
            SuccessFlag = False

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboDatabaseSource)
            SetPictureRout.FormSetIcon(Me, 240)

            SetPictureRout.ButtonSetPicture(Me.cmdMoveIt, 86, 0)
            ToolbarInitialize()

            ' The caller must set PassedSeqDb before showing the form; an empty string means none.
            ' Nothing here throws and is caught below.
            If PassedSeqDb.Length > 0 Then
                SeqDbName = PassedSeqDb
            Else
                SeqDbName = RegistryX.RegistryReadString(REG_SOURCE_DATABASE, CSDS1.DefaultSeqDatabaseName)
            End If

            ' A zero or negative index means use the index saved at the last close, or 1 if none
            ' was saved.
            If SeqIndexToMove > 0 Then
                SourceSeqIndex = SeqIndexToMove
            Else
                SourceSeqIndex = RegistryX.RegistryReadInt32(REG_SOURCE_INDEX, 1)
            End If

            Me.rtfSource.Text = ""
            Me.lblDateStrSource.Text = ""

            Me.rtfDest.Text = ""
            Me.lblDateStrDest.Text = ""

            Csds2X.SeqDatabaseList.FillComboBox(comboDatabaseSource, 1)

            ' Order matters here. While FormLoadIpFlag is still True, UpdateAfterComboChange (also
            ' reached through SelectedIndexChanged) does nothing. The ranges are set only after
            ' the flag is cleared below.
            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboDatabaseSource, SeqDbName, ComboBoxIndex, 14)
            UpdateSourceSeq()
            UpdateDestSeq()

            FormLoadIpFlag = False
            UpdateAfterComboChange()

            ' NumericUpDown throws if Value is set outside Minimum..Maximum, so a saved or passed
            ' index outside the current range is ignored.
            If SourceSeqIndex >= UpDownSourceIndex.Minimum And SourceSeqIndex <= UpDownSourceIndex.Maximum Then
                UpDownSourceIndex.Value = CDec(SourceSeqIndex)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub Me_FormClosed _
        (ByVal eventSender As System.Object, _
        ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        ' The full combo text is saved, not the stripped name. Load matches it back against the
        ' list items.
        RegistryX.RegistryWriteString(REG_SOURCE_DATABASE, Me.comboDatabaseSource.Text)
        RegistryX.RegistryWriteInt32(REG_SOURCE_INDEX, CInt(UpDownSourceIndex.Value))
    End Sub
	
	
	
	''' <summary>
	''' This sets both up-down ranges from the database's first record. With an empty name the
	''' source up-down is hidden and the destination range is left as it was.
	''' </summary>
	Private Sub UpdateAfterComboChange()
        Try
            If FormLoadIpFlag Then Exit Sub

            Dim enaF As Boolean

            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseSource.Text)
            enaF = SeqDbName.Length > 0

            If enaF Then
                Dim Err As SeqIoRoutX.EnumSeqIoError
                SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Err)
                If Err <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MyMsgBox2X.MyMsgBox2NoReturn("Error with database (" & SeqDbName & ")", MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                    Exit Try
                End If

                Dim StartSeqIndex As Integer = SeqFirstRec.StartSeqIndex
                Dim EndSeqIndex As Integer = SeqFirstRec.EndSeqIndex

                With UpDownSourceIndex
                    .Minimum = CDec(StartSeqIndex)
                    .Maximum = CDec(EndSeqIndex)
                End With

            End If

            UpDownSourceIndex.Visible = enaF

            If enaF Then
                Dim StartSeqIndex As Integer = SeqFirstRec.StartSeqIndex
                Dim EndSeqIndex As Integer = SeqFirstRec.EndSeqIndex

                With UpDownDestIndex
                    .Minimum = CDec(StartSeqIndex)
                    .Maximum = CDec(EndSeqIndex)
                End With
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub UpdateSourceSeq()

        ' The static flag blocks nested calls while a preview is being built. It is cleared after
        ' the Try, so an error or an Exit Try still resets it.
        Static UpdateSourceSeqInProgressFlag As Boolean

        If UpdateSourceSeqInProgressFlag Then Exit Sub

        UpdateSourceSeqInProgressFlag = True
        Try
            Dim err As SeqIoRoutX.EnumSeqIoError
            Dim SeqRec As DatabaseCsdsX.SeqRecord
            Dim Pset As New SEQLINE1X.SeqToRtfStyleRecord
            Dim ValidIndexFlag As Boolean

            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseSource.Text)
            SourceSeqIndex = CInt(UpDownSourceIndex.Value)

            ' Index 0 or below means no sequence, so the preview and date are hidden.
            ValidIndexFlag = SourceSeqIndex > 0
            Me.rtfSource.Visible = ValidIndexFlag
            Me.lblDateStrSource.Visible = ValidIndexFlag

            If SourceSeqIndex > 0 Then
                SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SourceSeqIndex, 0, err)
                If err <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    ' On a read error the preview box shows the error text instead of the
                    ' sequence.
                    rtfSource.Text = SeqIoRoutX.SeqReadErrorText(err, SeqDbName & "-" & SourceSeqIndex)
                    lblDateStrSource.Text = ""
                    Exit Try
                End If

                Pset.FontName = "Microsoft Sans Serif"
                Pset.FontSize = SEQ_FONT_SIZE   '10
                Pset.BlankLinePercent = 100
                Pset.InsertFormationSize = 20
                Pset.SdFormatFontSize = SEQ_FONT_SIZE
                Pset.SelHangingIndent = 13


                SeqRout2X.RtfPopulateWithSequence(rtfSource, SeqDbName, SourceSeqIndex, SeqRec, Pset, 378)
                lblDateStrSource.Text = SeqViewX.SeqDateStr(SeqRec, 0)

            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' This runs even after an error, so the toolbars and the Move button follow the current
        ' indices.
        UpdateToolbars()
        UpdateSourceSeqInProgressFlag = False
    End Sub
	
	Private Sub UpdateDestSeq()
        Static UpdateDestSeq_InProgressFlag_Static As Boolean


        If UpdateDestSeq_InProgressFlag_Static Then Exit Sub
        UpdateDestSeq_InProgressFlag_Static = True
        Try
            Dim Err As SeqIoRoutX.EnumSeqIoError
            Dim SeqRec As DatabaseCsdsX.SeqRecord
            Dim Pset As New SEQLINE1X.SeqToRtfStyleRecord
            Dim ValidIndexFlag As Boolean

            DestSeqIndex = CInt(UpDownDestIndex.Value)

            ValidIndexFlag = (DestSeqIndex > 0)
            rtfDest.Visible = ValidIndexFlag
            lblDateStrDest.Visible = ValidIndexFlag

            If DestSeqIndex <= 0 Then Exit Try

            SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, DestSeqIndex, 1, Err)
            If Err <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                rtfDest.Text = SeqIoRoutX.SeqReadErrorText(Err, SeqDbName & "-" & DestSeqIndex)
                lblDateStrDest.Text = ""
                Exit Try
            End If

            Pset.FontName = "Microsoft Sans Serif"
            Pset.FontSize = SEQ_FONT_SIZE
            Pset.BlankLinePercent = 100
            Pset.InsertFormationSize = 20
            Pset.SdFormatFontSize = SEQ_FONT_SIZE
            Pset.SelHangingIndent = 33


            SeqRout2X.RtfPopulateWithSequence(rtfDest, SeqDbName, DestSeqIndex, SeqRec, Pset, 378)
            lblDateStrDest.Text = SeqViewX.SeqDateStr(SeqRec, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        UpdateToolbars()
        UpdateDestSeq_InProgressFlag_Static = False
    End Sub
	
	
	
	Private Sub UpDownDestIndex_KeyUp _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles UpDownDestIndex.KeyUp
        ' Previews are drawn on the timer tick, not on every key or value change.
        TimerDest.Start()
    End Sub
	
	Private Sub UpDownDestIndex_ValueChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles UpDownDestIndex.ValueChanged
        TimerDest.Start()
    End Sub
	Private Sub TimerDest_Tick _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TimerDest.Tick
        ' The timer is stopped first so each Start gives a single refresh.
        TimerDest.Stop()
        Me.UpdateDestSeq()
    End Sub

    Private Sub UpDownSourceIndex_KeyUp _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles UpDownSourceIndex.KeyUp
        TimerSource.Start()
    End Sub

    Private Sub UpDownSourceIndex_ValueChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles UpDownSourceIndex.ValueChanged
        ' During Load the range and value are set in steps, and each step would start a refresh.
        ' Load draws the previews itself.
        If FormLoadIpFlag Then Exit Sub

        TimerSource.Start()
    End Sub
	
	Private Sub TimerSource_Tick _
	       (ByVal sender As Object, ByVal e As System.EventArgs) _
           Handles TimerSource.Tick
        TimerSource.Stop()
        UpdateSourceSeq()
    End Sub
	
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
	

    Private Sub ToolbarInitialize()
        Try
            Dim X As Integer
            Dim Y As Integer

            ToolbarRoutX.TbInit(Me.ToolbarSource, MainX.MasterImageList, TN)
            ToolbarRoutX.TbAdd(ToolbarSource, TN(INN.FIRST), 25, "First")
            ToolbarRoutX.TbAdd(ToolbarSource, TN(INN.PREVIOUS), 26, "Previous")
            ToolbarRoutX.TbAdd(ToolbarSource, TN(INN.NEXT), 27, "Next")
            ToolbarRoutX.TbAdd(ToolbarSource, TN(INN.LAST), 28, "Last")
            ToolbarRoutX.TbMinimizeWidth(ToolbarSource, False)

            ' With the designer sizes, X = 14 + 308 - 111 = 211 and Y = 154 - 25 - 4 = 125. That
            ' right-aligns the toolbar with the preview box, 4 pixels above it.
            X = Me.rtfSource.Left + rtfSource.Width - ToolbarSource.Width
            Y = rtfSource.Top - ToolbarSource.Height - 4
            CenterRout.ToolbarMove(ToolbarSource, X, Y, -1)

            ToolbarRoutX.TbInit(Me.ToolbarDest, MainX.MasterImageList, TN)
            ToolbarRoutX.TbAdd(ToolbarDest, TN(INN.FIRST), 25, "First")
            ToolbarRoutX.TbAdd(ToolbarDest, TN(INN.PREVIOUS), 26, "Previous")
            ToolbarRoutX.TbAdd(ToolbarDest, TN(INN.NEXT), 27, "Next")
            ToolbarRoutX.TbAdd(ToolbarDest, TN(INN.LAST), 28, "Last")
            ToolbarRoutX.TbMinimizeWidth(ToolbarDest, False)

            X = Me.rtfDest.Left + rtfDest.Width - ToolbarDest.Width
            Y = rtfDest.Top - ToolbarDest.Height - 4
            CenterRout.ToolbarMove(ToolbarDest, X, Y, -1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateToolbars()
        Try
            Dim TbEna As Boolean

            ' First and Previous are disabled at the start index, and Next and Last at the end
            ' index.
            TbEna = SourceSeqIndex > SeqFirstRec.StartSeqIndex
            ToolbarRoutX.TbButtonEnable(ToolbarSource, TN(INN.FIRST), TbEna)
            ToolbarRoutX.TbButtonEnable(ToolbarSource, TN(INN.PREVIOUS), TbEna)

            TbEna = SourceSeqIndex < SeqFirstRec.EndSeqIndex
            ToolbarRoutX.TbButtonEnable(ToolbarSource, TN(INN.NEXT), TbEna)
            ToolbarRoutX.TbButtonEnable(ToolbarSource, TN(INN.LAST), TbEna)

            TbEna = DestSeqIndex > SeqFirstRec.StartSeqIndex
            ToolbarRoutX.TbButtonEnable(ToolbarDest, TN(INN.FIRST), TbEna)
            ToolbarRoutX.TbButtonEnable(ToolbarDest, TN(INN.PREVIOUS), TbEna)

            TbEna = DestSeqIndex < SeqFirstRec.EndSeqIndex
            ToolbarRoutX.TbButtonEnable(ToolbarDest, TN(INN.NEXT), TbEna)
            ToolbarRoutX.TbButtonEnable(ToolbarDest, TN(INN.LAST), TbEna)

            ' Moving a sequence onto its own index would change nothing.
            cmdMoveIt.Enabled = SourceSeqIndex <> DestSeqIndex
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarSource_ItemClicked _
        (ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles ToolbarSource.ItemClicked
        Dim Key As Double

        ' The button's Tag holds its TN key. Val turns it into a number to compare with the TN
        ' slots.
        Key = Val(e.ClickedItem.Tag)

        If Key = TN(INN.FIRST) Then
            UpDownSourceIndex.Value = UpDownSourceIndex.Minimum
        ElseIf Key = TN(INN.PREVIOUS) Then
            ' This relies on UpdateToolbars disabling Previous at the start index. Value - 1 below
            ' Minimum would throw.
            UpDownSourceIndex.Value = UpDownSourceIndex.Value - 1
        ElseIf Key = TN(INN.NEXT) Then
            ' This relies on UpdateToolbars disabling Next at the end index. Value + 1 above
            ' Maximum would throw.
            UpDownSourceIndex.Value = UpDownSourceIndex.Value + 1
        ElseIf Key = TN(INN.LAST) Then
            UpDownSourceIndex.Value = CDec(UpDownSourceIndex.Maximum)
        End If
    End Sub

    Private Sub ToolbarDest_ItemClicked _
        (ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles ToolbarDest.ItemClicked
        Dim Key As Double

        Key = Val(e.ClickedItem.Tag)

        If Key = TN(INN.FIRST) Then
            UpDownDestIndex.Value = UpDownDestIndex.Minimum
        ElseIf Key = TN(INN.PREVIOUS) Then
            ' This relies on Previous being disabled at the start index, as for the source
            ' toolbar.
            UpDownDestIndex.Value = UpDownDestIndex.Value - 1
        ElseIf Key = TN(INN.NEXT) Then
            ' This relies on Next being disabled at the end index, as for the source toolbar.
            UpDownDestIndex.Value = UpDownDestIndex.Value + 1
        ElseIf Key = TN(INN.LAST) Then
            UpDownDestIndex.Value = CDec(UpDownDestIndex.Maximum)
        End If
    End Sub

End Class
