Option Strict Off
Option Explicit On
Friend Class frmProofReductionType
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bit flags set by the caller before showing the form: 1 shows the range box, 2 lists sequence
    ''' databases, 4 switches the wording to records and hides the skip-empty option. Either 2 or 4
    ''' shows the database list.
    ''' </summary>
    Public GetProofReductionMask As Short
    Public FormCaption As String
    Public RangeStr As String
    Public ProofFlags As ProofSequencesX.StructProofFlags
    Public SelectedDatabaseName As String
    Public ReturnValue As MsgBoxResult
	
    Const REG_PROCESS_ALL_FLAG As String = "PrReductionTypeProcessAllFlag"
    Const REG_SKIP_EMPTY_FLAG As String = "PrReductionTypeSkipEmptyFlag"
    Const REG_SKIP_GRATUITOUS_FLAG As String = "PrReductionTypeSkipGratuitousFlag"
    Const REG_OPEN_EDITOR_IF_BAD_FLAG As String = "PrReductionTypeOpenEditorIfBadFlag"
    Const REG_SHOW_IDS_OF_PROOFREAD_ITEMS_FLAG As String = "PrReductionTypeShowIdsOfProofreadItemsFlag"
	
    ''' <summary>
    ''' First-time flag, so the work in Me_Activated runs once per showing. Activated fires every
    ''' time the form regains focus. Me_Load sets it back to True.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True
    Dim MinVal4 As Integer
    Dim MaxVal4 As Integer

    ''' <summary>
    ''' Sets MinVal4 and MaxVal4 for the selected database. MeOk checks the typed range against
    ''' these bounds.
    ''' </summary>
    Private Sub UpdateRange()
        Dim dbName As String
        Dim firstRec As DatabaseCsdsX.SeqFirstRecord
        Dim retval As SeqIoRoutX.EnumSeqIoError
        Dim fixed2 As Boolean

        Try
            dbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(ComboBoxRoutX.ComboBoxGetSelectedItemText(Me.comboDatabaseName))

            ' A sequence database takes its bounds from its first record. Any other database is
            ' opened only long enough to read its record count, giving 1 to that count.
            If GetProofReductionMask And 2 Then
                firstRec = Csds2X.SeqDatabaseList.FirstRecGet(dbName, retval)
                MinVal4 = firstRec.StartSeqIndex
                MaxVal4 = firstRec.EndSeqIndex
            Else
                SQDBRT2X.SqdbDatabaseOpen(dbName, 1, fixed2)

                MinVal4 = 1
                MaxVal4 = SQDBRT2X.SqdbDatabaseNRec4

                SQDBRT2X.SqdbDatabaseClose()
            End If

            lblRange.Text = "(" & CStr(MinVal4) & " to " & CStr(MaxVal4) & ")"
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub MeOk()
        Dim msg As String
        Dim RangeTokenStr As String
        Dim InvalidTokenReason As Short

        Try
            ' The flags are copied before the range is checked, so a rejected range still leaves
            ' ProofFlags changed. The registry is written only after the range passes.
            ProofFlags.ProcessAllFlag = CheckBoxRoutX.CheckBoxIsChecked(Me.chkProcessAll)
            ProofFlags.SkipEmptyFlag = CheckBoxRoutX.CheckBoxIsChecked(Me.chkSkipEmpty)
            ProofFlags.SkipPossibleGratuitousFlag = CheckBoxRoutX.CheckBoxIsChecked(Me.chkSkipGratuitous)
            ProofFlags.OpenEditorIfBadFlag = CheckBoxRoutX.CheckBoxIsChecked(Me.chkOpenSeqEdit)
            ProofFlags.ShowIdsOfProofreadItemsFlag = CheckBoxRoutX.CheckBoxIsChecked(Me.chkShowIdsOfProofreadItems)

            ' The range is only checked when bit 1 of the mask made the box visible. Otherwise
            ' RangeStr keeps whatever the caller set.
            If Me.txtRangeStr.Visible Then
                RangeStr = Me.txtRangeStr.Text.Trim()
                If RangeStr.Length <= 0 Then
                    msg = "'Records to proofread' not specified"
                    MyMsgBox2X.MyMsgBoxExclamation(msg)
                    Misc.SetFocusTo(Me.txtRangeStr)
                    Exit Sub
                End If

                RangeTokenStr = String.Empty
                ' A reason of 0 means the range is valid. On failure RangeTokenStr holds the
                ' offending token. Reasons other than 1 to 5 show the token without any detail
                ' line.
                ValidateRangeStrX.ValidateRangeString4(RangeStr, MinVal4, MaxVal4, RangeTokenStr, InvalidTokenReason)
                If InvalidTokenReason <> 0 Then
                    msg = "'Records to proofread' contains an invalid token." & vbCrLf & vbCrLf & _
                    "Token is '" & RangeTokenStr & "'"
                    Select Case InvalidTokenReason
                        Case 1
                            msg = msg & vbCrLf & vbCrLf & "More than one dash."
                        Case 2
                            msg = msg & vbCrLf & vbCrLf & "Invalid characters."
                        Case 3
                            msg = msg & vbCrLf & vbCrLf & "First number out of range."
                        Case 4
                            msg = msg & vbCrLf & vbCrLf & "Second number out of range."
                        Case 5
                            msg = msg & vbCrLf & vbCrLf & "First number must be less than second number."
                    End Select
                    MyMsgBox2X.MyMsgBoxExclamation(msg)
                    Misc.SetFocusTo(Me.txtRangeStr)
                    Exit Sub
                End If

            End If

            SelectedDatabaseName = ComboBoxRoutX.RemoveLeftParenAndBeyond(Me.comboDatabaseName.Text)

            RegistryX.RegistryWriteBoolean(REG_PROCESS_ALL_FLAG, ProofFlags.ProcessAllFlag)
            RegistryX.RegistryWriteBoolean(REG_SKIP_EMPTY_FLAG, ProofFlags.SkipEmptyFlag)
            RegistryX.RegistryWriteBoolean(REG_SKIP_GRATUITOUS_FLAG, ProofFlags.SkipPossibleGratuitousFlag)
            RegistryX.RegistryWriteBoolean(REG_OPEN_EDITOR_IF_BAD_FLAG, ProofFlags.OpenEditorIfBadFlag)
            RegistryX.RegistryWriteBoolean(REG_SHOW_IDS_OF_PROOFREAD_ITEMS_FLAG, ProofFlags.ShowIdsOfProofreadItemsFlag)

            ' This is the only place ReturnValue becomes Ok. Every other way out leaves the Cancel
            ' set in Me_Load.
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub comboDatabaseName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDatabaseName.SelectedIndexChanged
		UpdateRange()
    End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                ' Centering is done here rather than in Load, with the title width taken from the
                ' loaded form.
                CenterRout.LabelCenterX(Me.lblTitle, Me.Width)

                If Me.txtRangeStr.Visible Then
                    Misc.SetFocusTo(Me.txtRangeStr)
                Else
                    Misc.SetFocusTo(Me.cmdOK)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees F1 to F5 before the focused control does. Setting Handled
    ''' keeps that control from acting on the key as well.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case eventArgs.KeyCode
            Case Keys.F1 'Toggle process all flag
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(Me.chkProcessAll)
            Case Keys.F2 'Toggle skip possible gratuitous flag
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(Me.chkSkipGratuitous)
            Case Keys.F3 'Toggle skip empty flag
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(Me.chkSkipEmpty)
            Case Keys.F4 'Toggle open editor flag
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(Me.chkOpenSeqEdit)
            Case Keys.F5 'Toggle display ids of proofread items
                eventArgs.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(Me.chkShowIdsOfProofreadItems)
        End Select
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim UseRangeFlag As Boolean
        Dim DefaultDatabaseName As String
        Dim ErrMsg As String
        Dim UseErrString As String
        Dim NotUsed9 As Boolean

        Try
            ThisFormFtt = True
            CsdsX.UseMainIcon(Me)
            ' Closing by Escape, Ctrl+Q, Cancel, or because no databases were found all report
            ' Cancel to the caller.
            Me.ReturnValue = MsgBoxResult.Cancel
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboDatabaseName)

            ' Every flag defaults to False when nothing has been saved yet.
            Me.ProofFlags.ProcessAllFlag = RegistryX.RegistryReadBoolean(REG_PROCESS_ALL_FLAG, False)
            Me.ProofFlags.SkipEmptyFlag = RegistryX.RegistryReadBoolean(REG_SKIP_EMPTY_FLAG, False)
            Me.ProofFlags.SkipPossibleGratuitousFlag = RegistryX.RegistryReadBoolean(REG_SKIP_GRATUITOUS_FLAG, False)
            Me.ProofFlags.OpenEditorIfBadFlag = RegistryX.RegistryReadBoolean(REG_OPEN_EDITOR_IF_BAD_FLAG, False)
            Me.ProofFlags.ShowIdsOfProofreadItemsFlag = RegistryX.RegistryReadBoolean(REG_SHOW_IDS_OF_PROOFREAD_ITEMS_FLAG, False)

            lblTitle.Text = " " & AmpersandX.Ampersand(Me.FormCaption) & " "

            If GetProofReductionMask And 4 Then
                UseErrString = "record"
                Me.lblF3.Visible = False
                Me.chkSkipEmpty.Visible = False
                Me.chkOpenSeqEdit.Text = "If not proofread, open an editor"
            Else
                UseErrString = "sequence"
            End If
            Me.chkProcessAll.Text = "Process previously proofread " & UseErrString & "s"

            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            txtRangeStr.Text = "-"

            If GetProofReductionMask And 1 Then
                UseRangeFlag = True
                ' When a database list is shown, UpdateRange below replaces this label and the
                ' bounds.
                Me.lblRange.Text = "(" & CStr(MinVal4) & " to " & CStr(MaxVal4) & ")"
            Else
                UseRangeFlag = False
                Me.lblRange.Text = ""
            End If
            lblRangeStr.Visible = UseRangeFlag
            txtRangeStr.Visible = UseRangeFlag
            lblRange.Visible = UseRangeFlag


            ' Bits 2 and 4 show the database list in place of the title.
            UseRangeFlag = Not ((GetProofReductionMask And 6) = 0)
            Me.lblTitle.Visible = Not UseRangeFlag
            Me.lblDatabase.Visible = UseRangeFlag
            Me.comboDatabaseName.Visible = UseRangeFlag

            CheckBoxRoutX.CheckBoxSetValue(Me.chkProcessAll, Me.ProofFlags.ProcessAllFlag)
            CheckBoxRoutX.CheckBoxSetValue(Me.chkSkipEmpty, Me.ProofFlags.SkipEmptyFlag)
            CheckBoxRoutX.CheckBoxSetValue(Me.chkSkipGratuitous, Me.ProofFlags.SkipPossibleGratuitousFlag)
            CheckBoxRoutX.CheckBoxSetValue(Me.chkOpenSeqEdit, Me.ProofFlags.OpenEditorIfBadFlag)
            CheckBoxRoutX.CheckBoxSetValue(Me.chkShowIdsOfProofreadItems, Me.ProofFlags.ShowIdsOfProofreadItemsFlag)

            SelectAllOnEnterRout.SelectAllOnEnterTextBox(Me.txtRangeStr)

            If (GetProofReductionMask And 6) <> 0 Then

                If GetProofReductionMask And 2 Then
                    Me.comboDatabaseName.Width = txtRangeStr.Width
                    Me.lblDatabase.Text = "&Sequence database"
                    Csds2X.SeqDatabaseList.FillComboBox(Me.comboDatabaseName, 1)
                    DefaultDatabaseName = CSDS1.DefaultSeqDatabaseName
                Else
                    Me.lblDatabase.Text = "&Getin/Getout database"
                    SQDBRT3X.SqdbFillComboBoxWithDbNames(Me.comboDatabaseName)
                    DefaultDatabaseName = CSDS1.DefaultSqdbDatabaseName
                End If

                ' An empty list closes the form at once, and the caller gets Cancel.
                If Me.comboDatabaseName.Items.Count <= 0 Then
                    ErrMsg = "No "
                    If GetProofReductionMask And 2 Then
                        ErrMsg = ErrMsg & "sequence"
                    Else
                        ErrMsg = ErrMsg & "getin/getout"
                    End If
                    ErrMsg = ErrMsg & " databases found."
                    MyMsgBox2X.MyMsgBoxExclamation(ErrMsg)
                    Me.Close()
                    Exit Sub
                End If

                ComboBoxRoutX.ComboBoxSetListIndexByItem(Me.comboDatabaseName, DefaultDatabaseName, NotUsed9, 8)
                ' This is called directly so the bounds are filled even when the default selection
                ' raises no SelectedIndexChanged.
                UpdateRange()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtRangeStr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRangeStr.KeyDown
        ' Enter in the range box submits the dialog the same way OK does.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            MeOk()
        End If
    End Sub

	Private Sub txtRangeStr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRangeStr.KeyPress
        KeyPressX.KeyPressForceNumericValue(e, 2050)
    End Sub

End Class
