Option Strict Off
Option Explicit On
''' <summary>
''' Dialog for picking a database and sequence number. Before showing it, a caller may set SeqDbName
''' and SeqIndex to preselect a database and number. Afterwards it reads ReturnValue, SeqDbName and
''' SeqIndex.
''' </summary>
Friend Class frmSeqFindById
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to Cancel in Me_Load and to Ok only in MeOk, so any other way of closing reports Cancel.
	''' </summary>
	Public ReturnValue As Microsoft.VisualBasic.MsgBoxResult
	Public SeqDbName As String = ""
	Public SeqIndex As Integer

	Const REG_WIDTH As String = "SeqFindByIdWidth"
	Const REG_HEIGHT As String = "SeqFindByIdHeight"
	Const REG_FONT_SIZE As String = "SeqFindByIdFontSize"

	''' <summary>
	''' While True, UpdateAfterComboChange and NumericUpDown1_ValueChanged return at once, so
	''' selection changes made during Me_Load do not open databases.
	''' </summary>
	Private FormLoadIpFlag As Boolean = True 'true when form_load is in progress
	Private ThisFormFtt As Boolean = True 'true if we are running "form_activated" first time for this form instance.
	'
	Private ScaleHeight As Integer
	Private ScaleWidth As Integer
    '
    Private LocalSeqDatabase As New clsSeqDatabase
	Private SeqToRtfStyle As SEQLINE1X.SeqToRtfStyleRecord
	'
    Private TB() As Integer = New Integer(IM.dimension) {}
	''' <summary>
	''' Order of the navigation entries in TB. dimension is the entry count, not a button.
	''' </summary>
	Private Enum IM
		FIRST
		PREVIOU5
		[NEXT]
		LAST
		dimension
	End Enum

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		MeOk()
	End Sub

	Private Sub MeOk()
		Try
			' The same stripping is applied wherever the combo text is read, so the returned name
			' matches the one opened for preview.
			SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
			SeqIndex = CInt(NumericUpDown1.Value)
			ReturnValue = MsgBoxResult.Ok
			Me.Close()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

    '^ //////////////////////////////////////////////////////////////
    Private Sub comboDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabase.SelectedIndexChanged
        UpdateAfterComboChange()
    End Sub

    '^ ////////////////////////////////////////////////////////////////
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' FormMakeVisible runs only on the first activation of this instance.
        If ThisFormFtt Then
            ThisFormFtt = False
            FormSizeX.FormMakeVisible(Me, 0)
        End If
    End Sub

    '^ ///////////////////////////////////////////////////////////////
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            'PURPOSE: form Load() event procedure.
            Dim SeqDbNameX As String
            '
            FormLoadIpFlag = True
            ThisFormFtt = True
            ReturnValue = MsgBoxResult.Cancel
            '
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ToolbarInitialize()
            SetPictureRout.ButtonSetPicture(cmdOK, PictureX.Icon_Great_Check_Mark, 0)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboDatabase)
            SetPictureRout.FormSetIcon(Me, PictureX.Icon_Cross4)
            'Reset form size/position.
            Dim LocalLeltLeft As Integer
            Dim LocalLeltTop As Integer
            '
            LocalLeltLeft = RegistryX.RegistryReadInt32WithRange(REG_WIDTH, 333, 2666, 423)
            LocalLeltTop = RegistryX.RegistryReadInt32WithRange(REG_HEIGHT, 200, 2666, 296)
            '
            Me.Width = LocalLeltLeft
            Me.Height = LocalLeltTop
            '
            Const REG_FONT_SIZE_DEFAULT As Single = 8.0
            Dim tfs As Single
            tfs = RegistryX.RegistryReadSingleWithRange(REG_FONT_SIZE, 6.0, 28.0, REG_FONT_SIZE_DEFAULT)
            SeqToRtfStyle.FontName = "Microsoft Sans Serif"
            SeqToRtfStyle.FontSize = tfs
            SeqToRtfStyle.BlankLinePercent = 100
            SeqToRtfStyle.InsertFormationSize = 20
            ' Set only here; the font-size button changes FontSize but not SdFormatFontSize.
            SeqToRtfStyle.SdFormatFontSize = tfs
            SeqToRtfStyle.SelHangingIndent = 13
            '
            lblDateStr.Text = ""
            lblParse.Text = ""
            rtfSeqText.Text = ""
            lblRange.Text = ""
            Csds2X.SeqDatabaseList.FillComboBox(comboDatabase, CSDS1.EnumDbName.Existing_DB)

            'Set default selected field.
            If Not String.IsNullOrEmpty(SeqDbName) Then
                SeqDbNameX = SeqDbName
            Else
                If CSDS1.DefaultSeqDatabaseName.Length > 0 Then
                    SeqDbNameX = CSDS1.DefaultSeqDatabaseName
                Else
                    SeqDbNameX = "\\"
                End If
            End If
            Dim NotFoundFlag As Boolean
            ComboBoxRoutX.ComboBoxSetListIndexByItem(comboDatabase, SeqDbNameX, NotFoundFlag, 8)
            ' Cleared just before the explicit call, because UpdateAfterComboChange exits while
            ' the flag is set.
            FormLoadIpFlag = False
            UpdateAfterComboChange()
            ' SeqIndex is applied only when the caller supplied a database name, and only after
            ' the range has been set. A value outside Minimum..Maximum makes the Value setter
            ' throw, so the fallback is Minimum.
            If SeqDbName.Length > 0 Then
                Try
                    NumericUpDown1.Value = SeqIndex
                Catch eX As Exception
                    NumericUpDown1.Value = NumericUpDown1.Minimum
                End Try
            End If
            '
            FormSizeX.FormCenterOnScreen(Me, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '^ ////////////////////////////////////////////////////////////
    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
            Misc.GetScaleWidthHeight(Me, ScaleWidth, 333, ScaleHeight, 200)
            '
            Dim Temp0 As Integer
            'Position controls.
            Dim tnh As Integer
            Dim tnw As Integer
            Dim tt As Integer
            Dim tl As Integer
            '
            tt = ScaleHeight - 8 - cmdCancel.Height
            tl = ScaleWidth - 8 - cmdCancel.Width
            CenterRout.ButtonMove(cmdCancel, tl, tt, -1)
            tl = tl - 8 - cmdOK.Width
            CenterRout.ButtonMove(cmdOK, tl, tt, -1)
            '
            tl = 8
            tt = lblDateStr.Top + lblDateStr.Height + 2
            ' ZeroOrGreaterInt32 keeps width and height non-negative when the form is very small.
            tnw = Misc.ZeroOrGreaterInt32(ScaleWidth - 8 - tl)
            Temp0 = ScaleHeight - 8 - cmdCancel.Height - 8 - tt
            tnh = Misc.ZeroOrGreaterInt32(Temp0)
            rtfSeqText.SetBounds(tl, tt, tnw, tnh)
            '
            comboDatabase.Width = Misc.ZeroOrGreaterInt32(ScaleWidth - 8 - comboDatabase.Left)
            PositionParse()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '^ //////////////////////////////////////////////////////////////
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'PURPOSE: close the form and release resources.
        RegistryX.RegistryWriteInt32(REG_WIDTH, Me.Width)
        RegistryX.RegistryWriteInt32(REG_HEIGHT, Me.Height)
        LocalSeqDatabase.DatabaseClose()
        ' MeAfterChange creates a new instance if this reference is Nothing.
        LocalSeqDatabase = Nothing
    End Sub
    '^ /////////////////////////////////////////////////////////////
    Private Sub rtfSeqText_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSeqText.DoubleClick
        MeShowPosition()
    End Sub

    Private Sub UpdateAfterComboChange()
        Try
            If FormLoadIpFlag Then Exit Sub
            Dim ThisSeqDbName As String = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
            Dim FlagOn As Boolean = (ThisSeqDbName.Length > 0)
            Dim DbIoError As SeqIoRoutX.EnumSeqIoError
            Dim RecX As DatabaseCsdsX.SeqFirstRecord
            Dim StartIndex As Integer
            Dim LocalEndIndex As Integer
            If FlagOn Then
                ' DbIoError is not checked here; the range comes from whatever FirstRecGet
                ' returns.
                LocalSeqDatabase.DatabaseOpen(ThisSeqDbName, _
                                              GroupNumberMaxX.EnumSeq.Seq, _
                                              DbIoError)
                RecX = LocalSeqDatabase.FirstRecGet(GroupNumberMaxX.EnumSeq.Seq, _
                                                    DbIoError)
                StartIndex = RecX.StartSeqIndex
                LocalEndIndex = RecX.EndSeqIndex
                With NumericUpDown1
                    ' Setting Minimum or Maximum pulls Value into the new range, which can raise
                    ' ValueChanged and run MeAfterChange before the explicit call below.
                    .Minimum = StartIndex
                    .Maximum = LocalEndIndex
                End With
                lblRange.Text = StartIndex & " to " & LocalEndIndex
                Dim LocalSeqId As Integer
                LocalSeqId = CInt(NumericUpDown1.Value)
                If LocalSeqId < StartIndex Or LocalSeqId > LocalEndIndex Then
                    NumericUpDown1.Value = StartIndex
                End If
            End If
            ' With no database name, the spinner and toolbar are hidden, but the preview still
            ' updates.
            NumericUpDown1.Visible = FlagOn
            Toolbar1.Visible = FlagOn
            MeAfterChange()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeAfterChange()

        ' Guards against re-entry: setting NumericUpDown1.Value below raises ValueChanged, which
        ' calls this method again.
        Static REENTRANT As Boolean = False
        If REENTRANT Then Exit Sub
        REENTRANT = True
        Try
            Dim SeqDbName As String
            Dim LocalSeqId As Integer
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
            LocalSeqId = CInt(NumericUpDown1.Value)
            ' Above range, the number is pulled back to Maximum. Below range, the preview is
            ' cleared and OK disabled.
            If LocalSeqId > NumericUpDown1.Maximum Then
                LocalSeqId = CInt(NumericUpDown1.Maximum)
                NumericUpDown1.Value = LocalSeqId
            ElseIf LocalSeqId < NumericUpDown1.Minimum Then
                rtfSeqText.Text = ""
                cmdOK.Enabled = False
                lblDateStr.Text = ""
                lblParse.Text = ""
                With cmdOK
                    .Text = "OK"
                    .Width = TextWidthAndHeightX.FontGetTextWidth(.Font, .Text) + 40
                    .Left = cmdCancel.Left - 16 - .Width
                End With
                ' Skips the record read and toolbar updates but still reaches the line that resets
                ' the guard.
                GoTo Skip
            End If
            '
            With cmdOK
                ' Width is the text width plus 40, with the button placed 16 pixels left of
                ' Cancel. For example, a 150-pixel caption with Cancel at left 393 gives width 190
                ' and left 187.
                .Text = "  Find  " & SeqDbName & "-" & LocalSeqId
                .Width = TextWidthAndHeightX.FontGetTextWidth(.Font, .Text) + 40
                .Left = cmdCancel.Left - 16 - cmdOK.Width
            End With
            If LocalSeqDatabase Is Nothing Then
                LocalSeqDatabase = New clsSeqDatabase
            End If
            Dim DbIoError As SeqIoRoutX.EnumSeqIoError
            LocalSeqDatabase.DatabaseOpen(SeqDbName, GroupNumberMaxX.EnumSeq.Seq, DbIoError)
            Dim rseq As DatabaseCsdsX.SeqRecord
            rseq = LocalSeqDatabase.DataRecGet(LocalSeqId, DbIoError, 0)
            ' On a read error, the message goes into the preview box and OK is disabled, so a
            ' missing record cannot be confirmed.
            If DbIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                rtfSeqText.Text = SeqIoRoutX.SeqReadErrorText(DbIoError, SeqDbName & "-" & LocalSeqId)
                rtfSeqText.Refresh()
                cmdOK.Enabled = False
                lblDateStr.Text = ""
                lblParse.Text = ""
            Else
                SeqRout2X.RtfPopulateWithSequence(rtfSeqText, SeqDbName, LocalSeqId, rseq, _
                                     SeqToRtfStyle, GroupNumberMaxX.EnumSeqFind.SEQ_FIND)
                lblDateStr.Text = SeqViewX.SeqDateStr(rseq, 0)
                lblParse.Text = SeqRout2X.SeqRecordToParseStatus(rseq)
                PositionParse()
                ' OK is enabled only when the record has sequence text. First/Previous are enabled
                ' above Minimum and Next/Last below Maximum. On the error path above, the toolbar
                ' buttons keep their previous state.
                Dim FlagOn As Boolean = (SeqRecordRoutX.SeqRecordToSeqText(rseq).Length > 0)
                cmdOK.Enabled = FlagOn
                FlagOn = NumericUpDown1.Value > NumericUpDown1.Minimum
                ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.FIRST), FlagOn)
                ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.PREVIOU5), FlagOn)
                FlagOn = NumericUpDown1.Value < NumericUpDown1.Maximum
                ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.[NEXT]), FlagOn)
                ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.LAST), FlagOn)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Skip:
        REENTRANT = False
    End Sub
    Private Sub MeShowPosition()
        Try
            ' Positions are shown only while a record with sequence text is loaded.
            If Not cmdOK.Enabled Then Exit Sub
            Dim SeqDbName As String
            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabase.Text)
            Dim LocalSeqId As Integer
            LocalSeqId = CInt(NumericUpDown1.Value)
            SeqRout2X.SeqShowPositionAtCursor(rtfSeqText, SeqDbName, LocalSeqId, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub NumericUpDown1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyUp
        ' KeyUp covers digits typed before the control commits Value. Empty text is skipped.
        If NumericUpDown1.Text.Length > 0 Then
            MeAfterChange()
        End If
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If FormLoadIpFlag Then Exit Sub
        MeAfterChange()
    End Sub
    Private Sub PositionParse()
        Dim Temp As Integer
        Dim aLeft As Integer
        Dim aTop As Integer
        ' lblParse is AutoSize, so its width follows its text. It is moved again after its text
        ' changes to stay 8 pixels from the right edge, level with lblDateStr.
        Temp = ScaleWidth - 8 - lblParse.Width
        aLeft = Temp
        aTop = lblDateStr.Top
        CenterRout.LabelMove(lblParse, aLeft, aTop, -1)
    End Sub

    Private Sub NavigateToFirst()
        Try
            ' Each step stays within Minimum..Maximum, so the Value setter never throws.
            If NumericUpDown1.Value > NumericUpDown1.Minimum Then
                NumericUpDown1.Value = NumericUpDown1.Minimum
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub NavigateToPrev()
        Try
            If NumericUpDown1.Value > NumericUpDown1.Minimum Then
                NumericUpDown1.Value = NumericUpDown1.Value - 1
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub NavigateToNext()
        Try
            If NumericUpDown1.Value < NumericUpDown1.Maximum Then
                NumericUpDown1.Value = NumericUpDown1.Value + 1
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub NavigateToLast()
        Try
            If NumericUpDown1.Value < NumericUpDown1.Maximum Then
                NumericUpDown1.Value = NumericUpDown1.Maximum
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.FIRST), 25, "First sequence in database  (Ctrl+F11)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.PREVIOU5), 26, "Previous sequence in database  (F11)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.[NEXT]), 27, "Next sequence in database  (F12)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.LAST), 28, "Last sequence in database  (Ctrl+F12)")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'PURPOSE: F11/F12 keys navigate through the sequences in the database.
        Try
            ' KeyPreview is True, so these keys work from any control: Ctrl+F11 first, F11
            ' previous, F12 next, Ctrl+F12 last.
            Select Case e.KeyCode
                Case Windows.Forms.Keys.F11
                    If e.Control Then
                        NavigateToFirst()
                    Else
                        NavigateToPrev()
                    End If
                    e.Handled = True

                Case Windows.Forms.Keys.F12
                    If e.Control Then
                        NavigateToLast()
                    Else
                        NavigateToNext()
                    End If
                    e.Handled = True
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Ignores clicks that arrive while a previous navigation is still running.
        Static REENTRANT As Boolean = False
        If REENTRANT Then Exit Sub
        REENTRANT = True
        Try
            Dim co As Double
            ' Val turns the Tag into a number for comparison with the TB entries.
            co = Val(eventArgs.ClickedItem.Tag)
            If co = TB(IM.FIRST) Then
                NavigateToFirst()
            ElseIf co = TB(IM.PREVIOU5) Then
                NavigateToPrev()
            ElseIf co = TB(IM.[NEXT]) Then
                NavigateToNext()
            ElseIf co = TB(IM.LAST) Then
                NavigateToLast()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        REENTRANT = False
    End Sub
    Private Sub cmdFontSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFontSize.Click
        Try
            Dim newFontSize As Integer
            Dim ChangeFlag As Boolean
            ' CInt rounds half to even, so a stored 8.5 shows as 8 and 9.5 as 10, and the size
            ' written back is always whole.
            newFontSize = CInt(SeqToRtfStyle.FontSize)
            FontSizeChangeX.FontSizeChange(newFontSize, _
                                     SeqToRtfStyle.FontName, _
                                     "Change Font Size", _
                                     "Select Font Size", _
                                     ChangeFlag)
            If ChangeFlag Then
                SeqToRtfStyle.FontSize = newFontSize
                ' Saved immediately, while width and height are saved only when the form closes.
                RegistryX.RegistryWriteSingle(REG_FONT_SIZE, newFontSize)
                MeAfterChange()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
