Imports VB = Microsoft.VisualBasic


Friend Class frmSeqMoveBetween
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Caller input. When OldSeqDb is non-empty and OldSeqIndex is above 0, the dialog starts on
	''' that sequence; the default of -1 leaves it in free mode.
	''' </summary>
	Public OldSeqDb As String = "" '(input/output) Pre and post selection
	Public OldSeqIndex As Integer = -1
	''' <summary>
	''' Output. Set to the input sequence on load and overwritten only after a successful move in
	''' pre-specified mode. Since a move to the same slot is refused, an unchanged value means
	''' nothing moved.
	''' </summary>
	Public NewSeqDb As String '(input/output) Pre and post selection
	Public NewSeqIndex As Integer
	Private Const REG_SOURCE_DATABASE As String = "SeqMoveSourceDb"
	Private Const REG_SOURCE_INDEX As String = "SeqMoveSourceIndex"
	Private Const REG_DEST_DATABASE As String = "SeqMoveDestDb"
    Private Const REG_SEQ_MOVE_BETWEEN_FONT_NAME As String = "SeqMoveBetweenFontName"
    Private Const REG_SEQ_MOVE_BETWEEN_FONT_SIZE As String = "SeqMoveBetweenFontSize"
    Private SeqMoveBetweenFontName As String
    Private SeqMoveBetweenFontSize As Single
	''' <summary>
	''' True while Me_Load runs. It makes UpdateAfterComboChange, MeSourceNavigate and the source
	''' ValueChanged handler do nothing, so selections made during load cannot change ranges or
	''' queue timed refreshes.
	''' </summary>
	Private FormLoadIpFlag As Boolean = True
	Private PreSpecifiedFlag As Boolean
	Private SeqToRtfStyle As SEQLINE1X.SeqToRtfStyleRecord
	Private SourceSeqIndex As Integer
	Private SourceSeqDbName As String = ""
	Private DestSeqIndex As Integer
	Private DestSeqDbName As String = ""
	''' <summary>
	''' Each array is sized by the last member of its enum. VB arrays run from 0 to the bound, so
	''' each has one slot beyond the named ones.
	''' </summary>
	Private TS(ISS.dimension) As Integer
	''' <summary>
	''' Indexed by ISS in ToolbarInit and by 0..3 in UpdateDestSeq.
	''' </summary>
	Private TD(4) As Integer
	Private TC(ICC.dimension) As Integer
	Private TZ(IZZ.dimension) As Integer
    '
	Private Enum EnumNav
		''' <summary>
		''' These values are only compared in MeSourceNavigate; they are never used as offsets.
		''' </summary>
		FIRST = -100
		PREVIOUS = -1
		[NEXT] = 1
		LAST = 100
	End Enum
    '
    Private Enum ICC
        EDIT_TEXT
        PROGRESSION
        FONT
        dimension
    End Enum
    '
    Private Enum ISS
        FIRST
        PREVIOUS
        [NEXT]
        LAST
        dimension
    End Enum
    '
    Private Enum IZZ
        CLEAR
        EDIT_TEXT
        PROGRESSION
        dimension
    End Enum
	'
    Private Sub DestEdit()
        Try
            ' Both previews are refreshed after editing, because the edited sequence can also be
            ' the one shown on the source side.
            DestSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            DestSeqIndex = CInt(Me.UpDownDestIndex.Value)
            SEQEDITX.SeqEditTextMode(DestSeqDbName, DestSeqIndex, 0)
            UpdateAfterComboChange()
            UpdateDestSeq()
            UpdateSourceSeq()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub cmdMoveIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveIt.Click
        Try
            Dim NewIndex As Integer
            Dim SeqStr As String
            Dim response As MsgBoxResult
            Dim SeqCopied As Boolean
            Dim OldSeqStr As String
            Dim UpdatePrintList As Boolean
            Dim NumberDatesUpdated As Integer
            Dim NumberPositionsUpdated As Integer
            Dim OldSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseSource.Text)
            Dim OldIndex = CInt(Me.UpDownSourceIndex.Value)
            Dim OldSeqStr2 = OldSeqDbName & "-" & CStr(OldIndex)
            Dim NewSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            Dim OptionNewRecordAtEnd = Me.optMoveToEnd.Checked
            ' Moving within one database is allowed. Only the exact same slot is refused, and only
            ' in index mode, because an appended record lies past every existing index.
            If OldSeqDbName = NewSeqDbName Then
                If Not OptionNewRecordAtEnd Then
                    NewIndex = CInt(Me.UpDownDestIndex.Value)
                    If NewIndex = OldIndex Then 'Can not move sequence to itself
                        OldSeqStr = "Sequence can not be moved to itself."
                        MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                        Exit Sub
                    End If
                End If
            End If
            Dim SourceDbRecord As DatabaseCsdsX.SeqFirstRecord
            Dim ReadStatus As SeqIoRoutX.EnumSeqIoError
            SourceDbRecord = Csds2X.SeqDatabaseList.FirstRecGet(OldSeqDbName, ReadStatus)
            If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                OldSeqStr = "Error with source database (" & OldSeqDbName & ")"
                MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                Exit Sub
            End If
            ' An empty destination name is refused before any lookup of the destination database.
            If NewSeqDbName.Length <= 0 Then
                OldSeqStr = "Destination database not specified."
                MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                Exit Sub
            End If
            Dim DestDbRecord As DatabaseCsdsX.SeqFirstRecord
            DestDbRecord = Csds2X.SeqDatabaseList.FirstRecGet(NewSeqDbName, ReadStatus)
            If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                OldSeqStr = "Error with destination database (" & NewSeqDbName & ")"
                MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                Exit Sub
            End If
            Dim Compatible As Boolean
            ' Incompatibility is a warning, not a stop. The user can still proceed, and the
            ' message shows the type and dancer count of both sides.
            SEQEDITX.SeqDbCompareSeqType(SourceDbRecord, DestDbRecord, Compatible)
            If Not Compatible Then
                OldSeqStr = "Incompatible database types." & VB.vbCrLf & vbCrLf
                OldSeqStr = OldSeqStr & Space(8) & OldSeqDbName & " is '" & SeqRout3X.SeqFirstRecGetTypeStr(SourceDbRecord) & "' and  " & SourceDbRecord.NDancer & " dancers." & VB.vbCrLf
                OldSeqStr = OldSeqStr & Space(8) & NewSeqDbName & " is '" & SeqRout3X.SeqFirstRecGetTypeStr(DestDbRecord) & "' and  " & DestDbRecord.NDancer & " dancers." & VB.vbCrLf & vbCrLf
                OldSeqStr = OldSeqStr & "Do you still want to move the sequence?"
                response = MyMsgBox2X.MyMsgBox2(OldSeqStr, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "Move It Anyway", "Cancel", "")
                If response <> MsgBoxResult.Yes Then Exit Sub
            End If
            ' The source record is read before the move and kept in sr2. The picture update
            ' afterwards needs its picture data as it was at the old location.
            Dim sr2 = SeqIoRoutX.SeqDbDataRecGet(OldSeqDbName, OldIndex, 1, ReadStatus)
            If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            If OptionNewRecordAtEnd Then
                ' A new record goes one past the current end. For example, an EndSeqIndex of 250
                ' gives 251. No range or emptiness check applies in this mode.
                NewIndex = DestDbRecord.EndSeqIndex + 1
                SeqStr = NewSeqDbName & "-" & CStr(NewIndex)
            Else
                NewIndex = CInt(Me.UpDownDestIndex.Value)
                ' The chosen slot must lie inside StartSeqIndex..EndSeqIndex inclusive. For
                ' example, with 1 and 250, both 1 and 250 are accepted.
                If NewIndex < DestDbRecord.StartSeqIndex Or NewIndex > DestDbRecord.EndSeqIndex Then
                    OldSeqStr = "Destination Sequence Index (" & CStr(NewIndex) & ")" & vbCrLf & "must be between " & CStr(DestDbRecord.StartSeqIndex) & " and " & CStr(DestDbRecord.EndSeqIndex) & " inclusive."
                    MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, "Sequence not moved", MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                    Exit Sub
                End If
                Dim sr As DatabaseCsdsX.SeqRecord
                sr = SeqIoRoutX.SeqDbDataRecGet(NewSeqDbName, NewIndex, 1, ReadStatus)
                If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
                SeqStr = NewSeqDbName & "-" & CStr(NewIndex)
                ' The slot must be empty after trimming, so a slot holding only whitespace counts
                ' as empty. A filled slot is never overwritten; the user is sent to Clear instead.
                If SeqRecordRoutX.SeqRecordToSeqText(sr).Trim.Length > 0 Then
                    OldSeqStr = "Destination Sequence " & SeqStr & " is not empty." & VB.vbCrLf & vbCrLf & "Please clear the contents of the destination sequence, and try again."
                    MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Exclamation, "Sequence not moved", MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")
                    Exit Sub
                End If
            End If
            ' This is the last confirmation, and nothing is written before Yes.
            OldSeqStr = "Move sequence  " & OldSeqStr2 & "  to  " & SeqStr & " ?"
            response = MyMsgBox2X.MyMsgBox2(OldSeqStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirm Move", MyMsgBox2X.MMB2.DOCUMENT, 512 + 8192, 0, 0, "Move It", "Cancel", "")
            If response <> MsgBoxResult.Yes Then Exit Sub
            MousePointerX.MousePush(Me, True)
            SeqRout2X.SeqMoveOneSequenceBetween(OldSeqDbName, OldIndex, NewSeqDbName, NewIndex, SeqCopied, NumberPositionsUpdated, NumberDatesUpdated, UpdatePrintList)
            MousePointerX.MousePop(Me)
            ' If the move reports no copy, the handler ends silently and the previews are not
            ' refreshed.
            If Not SeqCopied Then Exit Sub
            ' Pictures are relocated only after SeqCopied is confirmed, and only when the sequence
            ' has any.
            If sr2.NPicture > 0 Then
                SeqPictRout.SeqPictUpdateAfterSeqMoveBetween(sr2, OldSeqDbName, OldIndex, NewSeqDbName, NewIndex)
            End If
            ' Ranges are re-read from the databases before the previews, so the index controls
            ' admit the slot just filled, including one appended past the old end.
            UpdateAfterComboChange()
            UpdateSourceSeq()
            UpdateDestSeq()
            OldSeqStr = "Sequence " & OldSeqStr2 & " moved to " & SeqStr & "." & VB.vbCrLf & vbCrLf & PluralX.Plural(NumberDatesUpdated, "date", 513) & "updated." & VB.vbCrLf & PluralX.Plural(NumberPositionsUpdated, "dance", 513) & "updated."
            If UpdatePrintList Then OldSeqStr = OldSeqStr & VB.vbCrLf & "Print list updated."
            MyMsgBox2X.MyMsgBox2NoReturn(OldSeqStr, MsgBoxStyle.Information, "Success", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
            ' When the caller passed a sequence in, the new location is handed back in NewSeqDb
            ' and NewSeqIndex and the dialog closes after one move. Otherwise it stays open for
            ' further moves.
            If PreSpecifiedFlag Then
                NewSeqDb = NewSeqDbName
                NewSeqIndex = NewIndex
                Me.Close()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	'
    Private Sub comboDatabaseSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabaseSource.SelectedIndexChanged
        UpdateAfterComboChange()
        UpdateSourceSeq()
    End Sub
	'
    Private Sub comboDatabaseDest_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabaseDest.SelectedIndexChanged
        UpdateAfterComboChange()
        UpdateDestSeq()
    End Sub
	'
    Private Sub Me_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                ' KeyPreview is set on the form, so F11 and F12 reach this handler even when a
                ' child control has focus. They step only the source side, and e.Handled is set
                ' only when a step is possible.
                Case System.Windows.Forms.Keys.F11
                    Dim SeqIndex = CInt(Me.UpDownSourceIndex.Value)
                    If SeqIndex > Me.UpDownSourceIndex.Minimum Then
                        e.Handled = True
                        If e.Control Then
                            Me.MeSourceNavigate(EnumNav.FIRST)
                        Else
                            Me.MeSourceNavigate(EnumNav.PREVIOUS)
                        End If
                    End If
                Case System.Windows.Forms.Keys.F12
                    Dim SeqIndex = CInt(Me.UpDownSourceIndex.Value)
                    If SeqIndex < Me.UpDownSourceIndex.Maximum Then
                        e.Handled = True
                        If e.Control Then
                            Me.MeSourceNavigate(EnumNav.LAST)
                        Else
                            Me.MeSourceNavigate(EnumNav.NEXT)
                        End If
                    End If
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            Dim DestDbName As String
            Dim SetOk As Boolean
            Dim SourceDbName As String
            Dim ReadSourceIndex As Integer
            FormLoadIpFlag = True
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            BlueOrBlackX.BlueOrBlackInitAll(Me, 24)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboDatabaseSource)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboDatabaseDest)
            SetPictureRout.FormSetIcon(Me, 240)
            SetPictureRout.ButtonSetPicture(cmdMoveIt, 85, 0)
            SeqMoveBetweenFontName = RegistryX.RegistryReadString(REG_SEQ_MOVE_BETWEEN_FONT_NAME, "Microsoft Sans Serif")
            SeqMoveBetweenFontSize = RegistryX.RegistryReadFontsize(REG_SEQ_MOVE_BETWEEN_FONT_SIZE, 10)
            MeUpdateStyle()
            SourceDbName = RegistryX.RegistryReadString(REG_SOURCE_DATABASE, CSDS1.DefaultSeqDatabaseName)
            ReadSourceIndex = RegistryX.RegistryReadInt32(REG_SOURCE_INDEX, 1)
            DestDbName = RegistryX.RegistryReadString(REG_DEST_DATABASE, "")
            ' An index of 0 or below, or an empty name, means no pre-specified sequence.
            PreSpecifiedFlag = OldSeqDb.Length > 0 And OldSeqIndex > 0
            If PreSpecifiedFlag Then
                NewSeqDb = OldSeqDb
                NewSeqIndex = OldSeqIndex
                SourceDbName = OldSeqDb
                ReadSourceIndex = OldSeqIndex
            End If
            ' The toolbars must exist before any Update routine runs, because those routines
            ' enable buttons by the ids held in TS, TC and TD.
            ToolbarInit()
            'Clear date and parse strings
            Me.lblDateStr.Text = ""
            Me.lblParse.Text = ""
            Me.rtfSource.Text = ""
            Me.rtfDest.Text = ""
            'Fill database combo with sequence databases (index 1)
            Csds2X.SeqDatabaseList.FillComboBox(Me.comboDatabaseSource, 1)
            Csds2X.SeqDatabaseList.FillComboBox(Me.comboDatabaseDest, 1)
            ' Selecting the saved items raises SelectedIndexChanged. With FormLoadIpFlag still
            ' set, only the preview parts of those handlers do any work.
            ComboBoxRoutX.ComboBoxSetListIndexByItem(Me.comboDatabaseSource, SourceDbName, SetOk, 14)
            ComboBoxRoutX.ComboBoxSetListIndexByItem(Me.comboDatabaseDest, DestDbName, SetOk, 14)
            ' Every load starts in append mode. This also fires optMoveToEnd_CheckedChanged, which
            ' hides the destination index controls.
            Me.optMoveToEnd.Checked = True
            UpdateAfterComboChange()
            UpdateSourceSeq()
            UpdateDestSeq()
            FormLoadIpFlag = False
            UpdateAfterComboChange() 'Update range display before setting index value
            UpdateControls()
            ' NumericUpDown throws if Value is set outside Minimum..Maximum, so a saved index
            ' outside the current range is ignored. The flag is already cleared here, so setting
            ' Value starts TimerSource and the preview loads on its tick.
            If ReadSourceIndex >= Me.UpDownSourceIndex.Minimum And ReadSourceIndex <= Me.UpDownSourceIndex.Maximum Then
                Me.UpDownSourceIndex.Value = ReadSourceIndex
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	'
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The combo text is saved whole, in the same form that is passed to
        ' ComboBoxSetListIndexByItem on load. Whatever is shown at close becomes the saved source,
        ' including a pre-specified one.
        RegistryX.RegistryWriteString(REG_SOURCE_DATABASE, Me.comboDatabaseSource.Text)
        RegistryX.RegistryWriteInt32(REG_SOURCE_INDEX, CInt(Me.UpDownSourceIndex.Value))
        RegistryX.RegistryWriteString(REG_DEST_DATABASE, Me.comboDatabaseDest.Text)
    End Sub
	'
    Private Sub optMoveToIndex_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMoveToIndex.CheckedChanged
        ' Both radio buttons raise CheckedChanged on a switch, so acting only on the newly checked
        ' one runs UpdateControls once.
        If Me.optMoveToIndex.Checked Then
            Me.UpdateControls()
        End If
    End Sub
	'
    Private Sub optMoveToEnd_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMoveToEnd.CheckedChanged
        If Me.optMoveToEnd.Checked Then
            Me.UpdateControls()
        End If
    End Sub
	'
    Private Sub UpdateControls()
        Try
            Dim EnableFlag As Boolean
            'Destination sequence controls
            EnableFlag = Me.optMoveToIndex.Checked
            Me.UpDownDestIndex.Visible = EnableFlag
            Me.lblRangeDest.Visible = EnableFlag
            Me.ToolbarDestNavigate.Visible = EnableFlag
            Me.ToolbarDest.Visible = EnableFlag
            Me.lblDateStr2.Visible = EnableFlag
            Me.lblParse2.Visible = EnableFlag
            Me.lblDateStr2.Text = ""
            Me.lblParse2.Text = ""
            Me.rtfDest.Visible = EnableFlag
            ' The destination preview is loaded only in index mode and only when a database is
            ' chosen.
            EnableFlag = Me.optMoveToIndex.Checked And Me.comboDatabaseDest.Text.Length > 0
            If EnableFlag Then
                UpdateDestSeq()
            Else
                Me.rtfDest.Text = ""
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	'
    Private Sub UpdateAfterComboChange()
        Try
            'Update sequence ranges
            Dim EnableFlag As Boolean
            Dim SeqDbName As String
            Dim Status As SeqIoRoutX.EnumSeqIoError
            Dim StartIndex As Integer
            Dim EndIndex As Integer
            ' Skipped during load because setting Minimum and Maximum can move the index Value and
            ' raise ValueChanged before the form is ready.
            If Me.FormLoadIpFlag Then Exit Sub
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseSource.Text)
            EnableFlag = SeqDbName.Length > 0
            If EnableFlag Then
                Dim SeqDbRecord As DatabaseCsdsX.SeqFirstRecord
                SeqDbRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Status)
                If Status <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MyMsgBox2X.MyMsgBox2NoReturn("Error with database (" & SeqDbName & ")", MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                    Exit Try
                End If
                StartIndex = SeqDbRecord.StartSeqIndex
                EndIndex = SeqDbRecord.EndSeqIndex
                With Me.UpDownSourceIndex
                    ' If the new Minimum or Maximum passes the current Value, NumericUpDown pulls
                    ' Value into range. That raises ValueChanged and queues a timed preview
                    ' refresh.
                    .Minimum = StartIndex
                    .Maximum = EndIndex
                End With
            End If
            Me.UpDownSourceIndex.Visible = EnableFlag
            Me.lblRangeSource.Visible = EnableFlag
            ' With no source database the label reads "0  to  0", but it is hidden.
            Me.lblRangeSource.Text = CStr(StartIndex) & "  to  " & CStr(EndIndex)
            'Destination sequence controls
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            EnableFlag = SeqDbName.Length > 0
            If EnableFlag Then
                Dim SeqDbRecord As DatabaseCsdsX.SeqFirstRecord
                SeqDbRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Status)
                If Status <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MyMsgBox2X.MyMsgBox2NoReturn("Error with database (" & SeqDbName & ")", MsgBoxStyle.Exclamation, Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                    Exit Try
                End If
                StartIndex = SeqDbRecord.StartSeqIndex
                EndIndex = SeqDbRecord.EndSeqIndex
                With Me.UpDownDestIndex
                    .Minimum = StartIndex
                    .Maximum = EndIndex
                End With
                ' The destination range label keeps its old text while no destination database is
                ' selected.
                Me.lblRangeDest.Text = CStr(StartIndex) & "  to  " & CStr(EndIndex)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	'
    Private Sub UpdateSourceSeq()
        ' Busy is kept per form instance across calls. A call made while another is running
        ' returns without refreshing. MyExit lies outside the Try, so an error also releases Busy.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Dim Active As Boolean
        Try
            SourceSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseSource.Text)
            SourceSeqIndex = CInt(Me.UpDownSourceIndex.Value)
            Dim sr As DatabaseCsdsX.SeqRecord
            Dim ReadStatus As SeqIoRoutX.EnumSeqIoError
            ' Above the range the index is pulled back to Maximum. Below it, the preview is
            ' blanked and Move is disabled rather than clamped, unlike in UpdateDestSeq.
            If SourceSeqIndex > CInt(Me.UpDownSourceIndex.Maximum) Then
                SourceSeqIndex = CInt(Me.UpDownSourceIndex.Maximum)
                Me.UpDownSourceIndex.Value = SourceSeqIndex
            ElseIf SourceSeqIndex < Me.UpDownSourceIndex.Minimum Then
                Me.rtfSource.Text = ""
                Me.cmdMoveIt.Enabled = False
                ToolbarRoutX.TbButtonEnable(Me.ToolbarSource, TC(ICC.EDIT_TEXT), False)
                Me.lblDateStr.Text = ""
                Me.lblParse.Text = ""
                GoTo MyExit
            End If
            ' These buttons mirror the same bounds that MeSourceNavigate checks before stepping.
            Active = SourceSeqIndex > Me.UpDownSourceIndex.Minimum
            ToolbarRoutX.TbButtonEnable(ToolbarSourceNavigate, TS(ISS.FIRST), Active)
            ToolbarRoutX.TbButtonEnable(ToolbarSourceNavigate, TS(ISS.PREVIOUS), Active)
            Active = SourceSeqIndex < Me.UpDownSourceIndex.Maximum
            ToolbarRoutX.TbButtonEnable(ToolbarSourceNavigate, TS(ISS.NEXT), Active)
            ToolbarRoutX.TbButtonEnable(ToolbarSourceNavigate, TS(ISS.LAST), Active)
            sr = SeqIoRoutX.SeqDbDataRecGet(SourceSeqDbName, SourceSeqIndex, 0, ReadStatus)
            If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                Me.rtfSource.Text = SeqIoRoutX.SeqReadErrorText(ReadStatus, SourceSeqDbName & "-" & CStr(SourceSeqIndex))
                Me.cmdMoveIt.Enabled = False
                ToolbarRoutX.TbButtonEnable(Me.ToolbarSource, TC(ICC.EDIT_TEXT), False)
                Me.lblDateStr.Text = ""
                Me.lblParse.Text = ""
                GoTo MyExit
            End If
            SeqRout2X.RtfPopulateWithSequence(Me.rtfSource, SourceSeqDbName, SourceSeqIndex, sr, SeqToRtfStyle, 378)
            Me.lblDateStr.Text = SeqViewX.SeqDateStr(sr, 0)
            Me.lblParse.Text = SeqRout2X.SeqRecordToParseStatus(sr)
            ' Move is enabled only when the source has some text. A read error or an index below
            ' the range leaves it disabled.
            Active = SeqRecordRoutX.SeqRecordToSeqText(sr).Length > 0
            Me.cmdMoveIt.Enabled = Active
            ToolbarRoutX.TbButtonEnable(Me.ToolbarSource, TC(ICC.EDIT_TEXT), True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
MyExit:
        Busy = False
    End Sub
	'
    Private Sub UpdateDestSeq()
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Dim Active As Boolean
        Try
            ' In append mode there is no destination slot to show, so only the text is cleared.
            If Me.optMoveToEnd.Checked Then
                Me.rtfDest.Text = ""
                GoTo MyExit
            End If
            DestSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            DestSeqIndex = CInt(Me.UpDownDestIndex.Value)
            ' Both directions are clamped here, so the read below always uses an index inside
            ' Minimum..Maximum.
            If DestSeqIndex > Me.UpDownDestIndex.Maximum Then
                DestSeqIndex = CInt(Me.UpDownDestIndex.Maximum)
                Me.UpDownDestIndex.Value = DestSeqIndex
            ElseIf DestSeqIndex < Me.UpDownDestIndex.Minimum Then
                DestSeqIndex = CInt(Me.UpDownDestIndex.Minimum)
                Me.UpDownDestIndex.Value = DestSeqIndex
            End If
            Active = DestSeqIndex > Me.UpDownDestIndex.Minimum
            ' TD(0) to TD(3) are First, Previous, Next and Last, in the order ToolbarInit adds
            ' them.
            ToolbarRoutX.TbButtonEnable(ToolbarDestNavigate, TD(0), Active)
            ToolbarRoutX.TbButtonEnable(ToolbarDestNavigate, TD(1), Active)
            Active = DestSeqIndex < Me.UpDownDestIndex.Maximum
            ToolbarRoutX.TbButtonEnable(ToolbarDestNavigate, TD(2), Active)
            ToolbarRoutX.TbButtonEnable(ToolbarDestNavigate, TD(3), Active)
            Dim ReadStatus As SeqIoRoutX.EnumSeqIoError
            Dim sr As DatabaseCsdsX.SeqRecord
            sr = SeqIoRoutX.SeqDbDataRecGet(DestSeqDbName, DestSeqIndex, 0, ReadStatus)
            If ReadStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                Me.rtfDest.Text = SeqIoRoutX.SeqReadErrorText(ReadStatus, DestSeqDbName & "-" & CStr(DestSeqIndex))
                Me.lblDateStr2.Text = ""
                Me.lblParse2.Text = ""
                GoTo MyExit

            End If
            ' This local shadows the form-level SeqToRtfStyle. It is rebuilt on every call from
            ' the current font fields, so a font change applies here without MeUpdateStyle.
            Dim SeqToRtfStyle As SEQLINE1X.SeqToRtfStyleRecord
            SeqToRtfStyle = Nothing
            SeqToRtfStyle.FontName = SeqMoveBetweenFontName
            SeqToRtfStyle.FontSize = SeqMoveBetweenFontSize
            SeqToRtfStyle.BlankLinePercent = 100
            SeqToRtfStyle.InsertFormationSize = 20
            SeqToRtfStyle.SdFormatFontSize = 8
            SeqToRtfStyle.SelHangingIndent = 33

            SeqRout2X.RtfPopulateWithSequence(Me.rtfDest, DestSeqDbName, DestSeqIndex, sr, SeqToRtfStyle, 378)
            Me.lblDateStr2.Text = SeqViewX.SeqDateStr(sr, 0)
            Me.lblParse2.Text = SeqRout2X.SeqRecordToParseStatus(sr)
            Me.lblDateStr2.Visible = True
            Me.lblParse2.Visible = True
            Me.rtfDest.Visible = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
MyExit:
        Busy = False
    End Sub
    '
    Private Sub UpDownDestIndex_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UpDownDestIndex.KeyUp
        TimerDest.Start()
    End Sub
	'
    Private Sub UpDownDestIndex_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDownDestIndex.ValueChanged
        ' Each change starts the 400 ms timer, and the preview loads on its tick. It loads once,
        ' because Tick stops the timer.
        TimerDest.Start()
    End Sub
	'
    Private Sub TimerDest_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDest.Tick
        TimerDest.Stop()
        UpdateDestSeq()
    End Sub
	'
    Private Sub UpDownSourceIndex_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UpDownSourceIndex.KeyUp
        TimerSource.Start()
    End Sub
	'
    Private Sub UpDownSourceIndex_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDownSourceIndex.ValueChanged
        ' Ignored during load. The saved index set at the end of Me_Load comes after the flag is
        ' cleared, so it still starts the timer.
        If FormLoadIpFlag Then Exit Sub
        TimerSource.Start()
    End Sub
	'
    Private Sub TimerSource_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSource.Tick
        TimerSource.Stop()
        UpdateSourceSeq()
    End Sub
	'
    Private Sub rtfSource_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSource.DoubleClick
        SeqRout2X.SeqShowPositionAtCursor(Me.rtfSource, SourceSeqDbName, SourceSeqIndex, False)
    End Sub
	'
    Private Sub rtfDest_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfDest.DoubleClick
        SeqRout2X.SeqShowPositionAtCursor(Me.rtfDest, DestSeqDbName, DestSeqIndex, False)
    End Sub
	'
    Private Sub DestClear()
        Try
            Dim Message As String
            Dim Response As MsgBoxResult
            Dim ReadStatus As SeqIoRoutX.EnumSeqIoError
            DestSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            DestSeqIndex = CInt(Me.UpDownDestIndex.Value)
            Dim SeqStr = DestSeqDbName & "-" & CStr(DestSeqIndex)
            Message = "Clear contents of sequence " & SeqStr & " ?"
            Response = MyMsgBox2X.MyMsgBox2(Message, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.DOCUMENT, 18, 8192, 0, "", "", "Clear contents of Sequence")
            If Response = MsgBoxResult.Ok Then
                ' The sequence is removed from the print list and from all dates before its record
                ' is cleared, so neither keeps pointing at the emptied slot.
                Csds2X.SeqPrintList.RemoveItem(DestSeqDbName, DestSeqIndex, 0)
                Dim NumberPositionsUpdated As Integer
                Csds2X.DatesDatabase.RemoveSeqFromAllDates(DestSeqDbName, DestSeqIndex, NumberPositionsUpdated)
                Dim sdrandlast As DatabaseCsdsX.SeqFirstRecord
                sdrandlast = Csds2X.SeqDatabaseList.FirstRecGet(DestSeqDbName, ReadStatus)
                If ReadStatus = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    Dim sr As DatabaseCsdsX.SeqRecord
                    sr = SeqIoRoutX.SeqDbDataRecGet(DestSeqDbName, DestSeqIndex, 1, ReadStatus)
                    SeqRecordRoutX.SeqRecordClear(sr, sdrandlast)
                    SeqIoRoutX.SeqDbDataRecPut(DestSeqDbName, DestSeqIndex, sr)
                    Dim LastSeqCleared As Boolean
                    ' Worked out before SeqDbRemoveEmptySeqsAtEnd, from the first record read
                    ' earlier, because removing empty trailing records can lower the end index.
                    LastSeqCleared = DestSeqIndex = sdrandlast.EndSeqIndex
                    SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(DestSeqDbName, DestSeqIndex)
                    Me.rtfDest.Text = ""
                    ' Only clearing the last record changes the range, so only then are the range
                    ' and the preview re-read.
                    If LastSeqCleared Then
                        UpdateAfterComboChange()
                        UpdateDestSeq()
                        Message = "The sequence just cleared was the last sequence in the database." & VB.vbCrLf & VB.vbCrLf & "The number of records in the database has been reduced." & VB.vbCrLf & "You are now viewing the last sequence in the database."
                        MyMsgBox2X.MyMsgBox2NoReturn(Message, MsgBoxStyle.Information, "Clear Sequence", MyMsgBox2X.MMB2.DOCUMENT, 8192, 0, 0, "", "", "")
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	'
    Private Sub ToolbarInit()
        Try
            ToolbarRoutX.TbInit(Me.ToolbarSourceNavigate, MainX.MasterImageList, TS)
            ToolbarRoutX.TbAdd(ToolbarSourceNavigate, TS(ISS.FIRST), 25, "First  (Ctrl+F11)")
            ToolbarRoutX.TbAdd(ToolbarSourceNavigate, TS(ISS.PREVIOUS), 26, "Previous  (F11)")
            ToolbarRoutX.TbAdd(ToolbarSourceNavigate, TS(ISS.NEXT), 27, "Next  (F12)")
            ToolbarRoutX.TbAdd(ToolbarSourceNavigate, TS(ISS.LAST), 28, "Last  (Ctrl+F12)")
            ToolbarRoutX.TbMinimizeWidth(ToolbarSourceNavigate, False)
            ToolbarRoutX.TbInit(Me.ToolbarSource, MainX.MasterImageList, TC)
            ToolbarRoutX.TbAdd(Me.ToolbarSource, TC(ICC.EDIT_TEXT), 9, "Edit [Text]")
            ToolbarRoutX.TbSep(ToolbarSource)
            ToolbarRoutX.TbAdd(Me.ToolbarSource, TC(ICC.PROGRESSION), 205, "Show progression")
            ToolbarRoutX.TbSep(ToolbarSource)
            ToolbarRoutX.TbAdd(Me.ToolbarSource, TC(ICC.FONT), 33, "Font")
            ToolbarRoutX.TbMinimizeWidth(ToolbarSource, False)
            ' Right-aligns the toolbar with the combo. For example, 117 + 427 − 35 = 509.
            ToolbarSource.Left = comboDatabaseSource.Left + comboDatabaseSource.Width - ToolbarSource.Width
            ToolbarRoutX.TbInit(Me.ToolbarDestNavigate, MainX.MasterImageList, TD)
            ' TD is indexed with ISS like TS, which gives the same First, Previous, Next, Last
            ' order.
            ToolbarRoutX.TbAdd(ToolbarDestNavigate, TD(ISS.FIRST), 25, "First  (Ctrl+F11)")
            ToolbarRoutX.TbAdd(ToolbarDestNavigate, TD(ISS.PREVIOUS), 26, "Previous  (F11)")
            ToolbarRoutX.TbAdd(ToolbarDestNavigate, TD(ISS.NEXT), 27, "Next  (F12)")
            ToolbarRoutX.TbAdd(ToolbarDestNavigate, TD(ISS.LAST), 28, "Last  (Ctrl+F12)")
            ToolbarRoutX.TbMinimizeWidth(ToolbarDestNavigate, False)
            ToolbarRoutX.TbInit(Me.ToolbarDest, MainX.MasterImageList, TZ)
            ToolbarRoutX.TbAdd(Me.ToolbarDest, TZ(IZZ.CLEAR), 32, "Clear")
            ToolbarRoutX.TbSep(ToolbarDest)
            ToolbarRoutX.TbAdd(Me.ToolbarDest, TZ(IZZ.EDIT_TEXT), 9, "Edit [Text]")
            ToolbarRoutX.TbSep(ToolbarDest)
            ToolbarRoutX.TbAdd(Me.ToolbarDest, TZ(IZZ.PROGRESSION), 205, "Show progression")
            ToolbarRoutX.TbMinimizeWidth(ToolbarDest, False)
            ' Same alignment as the source toolbar, using the destination combo's right edge.
            ToolbarDest.Left = comboDatabaseDest.Left + comboDatabaseDest.Width - ToolbarDest.Width
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub MeSourceNavigate(ByVal Direction As EnumNav)
        ' Returns during load. The bounds checks below keep Value inside the range.
        If Me.FormLoadIpFlag Then Exit Sub
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Try
            Dim SeqIndex = CInt(Me.UpDownSourceIndex.Value)
            With Me.UpDownSourceIndex
                Select Case Direction
                    Case EnumNav.FIRST
                        If SeqIndex > .Minimum Then .Value = .Minimum
                    Case EnumNav.PREVIOUS
                        If SeqIndex > .Minimum Then .Value = SeqIndex - 1
                    Case EnumNav.NEXT
                        If SeqIndex < .Maximum Then .Value = SeqIndex + 1
                    Case EnumNav.LAST
                        If SeqIndex < .Maximum Then .Value = .Maximum
                End Select
            End With
            TimerSource.Start()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Busy = False
    End Sub
	'
    Private Sub ToolbarSourceNavigate_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSourceNavigate.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TS(ISS.FIRST)
                Me.MeSourceNavigate(EnumNav.FIRST)
            Case TS(ISS.PREVIOUS)
                Me.MeSourceNavigate(EnumNav.PREVIOUS)
            Case TS(ISS.NEXT)
                Me.MeSourceNavigate(EnumNav.NEXT)
            Case TS(ISS.LAST)
                Me.MeSourceNavigate(EnumNav.LAST)
        End Select
    End Sub
    Private Sub ToolbarSource_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSource.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TC(ICC.EDIT_TEXT)
                Me.MeSourceEdit()
            Case TC(ICC.PROGRESSION)
                MeSourceProgression()
            Case TC(ICC.FONT)
                Me.MeChangeFont()
        End Select

    End Sub
    Private Sub MeSourceEdit()
        Try
            ' Both previews are refreshed, because the edited sequence can also be the one shown
            ' on the other side.
            SourceSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseSource.Text)
            SourceSeqIndex = CInt(Me.UpDownSourceIndex.Value)
            SEQEDITX.SeqEditTextMode(SourceSeqDbName, SourceSeqIndex, 0)
            UpdateAfterComboChange()
            UpdateSourceSeq()
            UpdateDestSeq()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	Private Sub MeSourceProgression()
		'Source
		Try
			SourceSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseSource.Text)
			SourceSeqIndex = CInt(Me.UpDownSourceIndex.Value)
			ShowProgressionX.SeqShowProgression(Me, SourceSeqDbName, SourceSeqIndex, 0)
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
    Private Sub MeDestProgression()
        'Dest
        Try
            DestSeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseDest.Text)
            DestSeqIndex = CInt(Me.UpDownDestIndex.Value)
            ShowProgressionX.SeqShowProgression(Me, DestSeqDbName, DestSeqIndex, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeChangeFont()
        Try
            Dim FontApplied As Boolean
            FontDialogX.FontDialogBasic(SeqMoveBetweenFontName, SeqMoveBetweenFontSize, FontApplied, 0)
            ' Only an applied choice is saved to the registry and redrawn in both panes.
            If FontApplied Then
                RegistryX.RegistryWriteString(REG_SEQ_MOVE_BETWEEN_FONT_NAME, SeqMoveBetweenFontName)
                RegistryX.RegistryWriteSingle(REG_SEQ_MOVE_BETWEEN_FONT_SIZE, SeqMoveBetweenFontSize)
                MeUpdateStyle()
                UpdateSourceSeq()
                UpdateDestSeq()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the source preview uses this form-level style. UpdateDestSeq builds its own local copy
    ''' with a hanging indent of 33 instead of 13, so edits here reach the destination pane only
    ''' through the shared font name and size fields.
    ''' </summary>
    Private Sub MeUpdateStyle()
        SeqToRtfStyle.FontName = SeqMoveBetweenFontName
        SeqToRtfStyle.FontSize = SeqMoveBetweenFontSize
        SeqToRtfStyle.BlankLinePercent = 100
        SeqToRtfStyle.InsertFormationSize = 20
        SeqToRtfStyle.SdFormatFontSize = 8
        SeqToRtfStyle.SelHangingIndent = 13
    End Sub
	Private Sub ToolbarDestNavigate_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDestNavigate.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TD(ISS.FIRST)
                Me.UpDownDestIndex.Value = Me.UpDownDestIndex.Minimum
            Case TD(ISS.PREVIOUS)
                ' Previous and Next step only while inside the range, because NumericUpDown
                ' throws for a Value outside its range.
                If Me.UpDownDestIndex.Value > Me.UpDownDestIndex.Minimum Then Me.UpDownDestIndex.Value = Me.UpDownDestIndex.Value - 1
            Case TD(ISS.NEXT)
                If Me.UpDownDestIndex.Value < Me.UpDownDestIndex.Maximum Then Me.UpDownDestIndex.Value = Me.UpDownDestIndex.Value + 1
            Case TD(ISS.LAST)
                Me.UpDownDestIndex.Value = Me.UpDownDestIndex.Maximum
        End Select
    End Sub
    Private Sub ToolbarDest_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDest.ItemClicked
        Select Case Val(e.ClickedItem.Tag)
            Case TZ(IZZ.CLEAR)
                Me.DestClear()
            Case TZ(IZZ.EDIT_TEXT)
                Me.DestEdit()
            Case TZ(IZZ.PROGRESSION)
                Me.MeDestProgression()
        End Select
    End Sub

End Class
