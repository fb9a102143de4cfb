Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmSnapExport
    Inherits System.Windows.Forms.Form
    '
    '
    '  PURPOSE:  Export records in the Snapshot file, allowing user
    '            to specify a subset of the records (specified by
    '            sort order) as well as a subset of the fields. Record numbering
    '            (for defining the range) is 1-based.
    '




    Public ReturnValue As MsgBoxResult

    Public EndRec4 As Integer
    Public StartRec4 As Integer

    Public ExportPathname As String

    Private Sub cmdBrowse_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        GetPathX.TxtBrowseOutputPathname("Output file", txtOutputFile)
        Call Misc.SetFocusTo(txtOutputFile)
    End Sub

    ''' <summary>
    ''' Each search-on flag is written to SnapExportRec as soon as its box changes, not on OK, so
    ''' the change is kept even if the dialog is then cancelled.
    ''' </summary>
    Private Sub chkSearchOnAuthor_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnAuthor.CheckStateChanged
        SnapExportRec.SearchOnAuthorFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnAuthor)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnDeleted_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnDeleted.CheckStateChanged
        SnapExportRec.SearchOnDeletedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnDeleted)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnGetoutGen_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnGetoutGen.CheckStateChanged
        SnapExportRec.SearchOnGetoutGenFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnGetoutGen)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnTlm_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnTlm.CheckStateChanged
        SnapExportRec.SearchOnTlmFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnTlm)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnHex_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnHex.CheckStateChanged
        SnapExportRec.SearchOnHexFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnHex)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnMirrorSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnMirrorSame.CheckStateChanged
        SnapExportRec.SearchOnMirrorSameFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnMirrorSame)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnNoFuzzy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnNoFuzzy.CheckStateChanged
        SnapExportRec.SearchOnNoFuzzyFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnNoFuzzy)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnNonStandard_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnNonStandard.CheckStateChanged
        SnapExportRec.SearchOnNonStandardFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnNonStandard)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnPrivate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnPrivate.CheckStateChanged
        SnapExportRec.SearchOnPrivateFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnPrivate)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnProtected_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnProtected.CheckStateChanged
        SnapExportRec.SearchOnProtectedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnProtected)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnResolve_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnResolve.CheckStateChanged
        SnapExportRec.SearchOnResolveFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnResolve)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnSexDep_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnSexDep.CheckStateChanged
        SnapExportRec.SearchOnSexDepFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnSexDep)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnMasterId_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnMasterId.CheckStateChanged
        SnapExportRec.SearchOnMasterIdFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnMasterId)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub chkSearchOnAsymmetric_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSearchOnAsymmetric.CheckStateChanged
        SnapExportRec.SearchOnAsymmetricFlag = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnAsymmetric)
        Call UpdateFlagVisibility()
    End Sub

    Private Sub cmdCancel_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows each Yes/No pair only while its search box is ticked. The Yes/No values are still
    ''' saved on OK when hidden, so a hidden pair keeps its last setting.
    ''' </summary>
    Private Sub UpdateFlagVisibility()
        Try
            Dim OnFlg As Boolean

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnPrivate)
            optPrivateYes.Visible = OnFlg
            optPrivateNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnProtected)
            optProtectedYes.Visible = OnFlg
            optProtectedNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnNoFuzzy)
            optNoFuzzyYes.Visible = OnFlg
            optNoFuzzyNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnNonStandard)
            optNonStandardYes.Visible = OnFlg
            optNonStandardNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnAsymmetric)
            optAsymmetricYes.Visible = OnFlg
            optAsymmetricNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnDeleted)
            optDeletedYes.Visible = OnFlg
            optDeletedNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnGetoutGen)
            optGetoutGenYes.Visible = OnFlg
            optGetoutGenNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnHex)
            optHexYes.Visible = OnFlg
            optHexNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnMirrorSame)
            optMirrorSameYes.Visible = OnFlg
            optMirrorSameNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnResolve)
            optResolveYes.Visible = OnFlg
            optResolveNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnSexDep)
            optSexDepYes.Visible = OnFlg
            optSexDepNo.Visible = OnFlg

            OnFlg = CheckBoxRoutX.CheckBoxIsChecked(chkSearchOnMasterId)
            optMasterIdYes.Visible = OnFlg
            optMasterIdNo.Visible = OnFlg

            ' These two panels follow the SnapExportRec fields rather than the check boxes. That
            ' works only because each handler stores the field before calling this routine.
            panelAuthor.Visible = SnapExportRec.SearchOnAuthorFlag
            panelTLM.Visible = SnapExportRec.SearchOnTlmFlag

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdMin_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMin.Click
        txtStartRec.Text = "1"
    End Sub

    Private Sub cmdLastSorted_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLastSorted.Click
        txtStartRec.Text = CStr(SnapLastRecSorted4 + 1)
    End Sub

    Private Sub cmdMax_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMax.Click
        txtEndRec.Text = CStr(SnapshotDatabaseNRec4)
    End Sub

    Private Sub cmdOK_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim msg As String
        Dim StartRec As Integer, EndRec As Integer

        Try
            ' The start index is checked first so that the end-index message below can quote a
            ' valid start. Indexes are 1-based and inclusive at both ends.
            StartRec = ValInt32(txtStartRec.Text)
            If (StartRec < 1 Or StartRec > SnapshotDatabaseNRec4) Then
                msg = "Start record index (" & StartRec & ") must be between" & vbCrLf & "1 and " & CStr(SnapshotDatabaseNRec4) & " inclusive."
                Call MyMsgBox2NoReturn(msg, MsgBoxStyle.Exclamation, Me.Text, MMB2.ME, 0, 0, 0, "", "", "")
                Call SetFocusTo(txtStartRec)
                Exit Sub
            End If

            EndRec = ValInt32(txtEndRec.Text)
            ' EndRec equal to StartRec is allowed and exports exactly one record.
            If (EndRec < StartRec Or EndRec > SnapshotDatabaseNRec4) Then
                msg = "End record index (" & EndRec & ") must be between" & vbCrLf & "start record index (" & StartRec & ") and " & CStr(SnapshotDatabaseNRec4) & " inclusive."
                Call MyMsgBox2NoReturn(msg, MsgBoxStyle.Exclamation, Me.Text, MMB2.ME, 0, 0, 0, "", "", "")
                Call SetFocusTo(txtEndRec)
                Exit Sub
            End If
            If (Not ValidOutputPathname("Output", txtOutputFile.Text.Trim())) Then
                Call SetFocusTo(txtOutputFile)
                Exit Sub
            End If


            ' These results are assigned before the date-range check below, so a rejected date
            ' range still leaves them set. Callers should read them only when ReturnValue is Ok.
            StartRec4 = ValInt32(txtStartRec.Text)
            EndRec4 = ValInt32(txtEndRec.Text)
            ExportPathname = txtOutputFile.Text.Trim()

            If (SnapExportRec.SearchOnAuthorFlag = True) Then
                ' Convert.ToInt16 throws OverflowException for an id outside -32768..32767. The
                ' catch below reports it and the dialog stays open.
                SnapExportRec.UserId = Convert.ToInt16(ComboBoxGetSelectedItemId(comboAuthor))
                SnapExportRec.AuthorEqualFlag = optAuthorEqual.Checked
            End If


            If (SnapExportRec.SearchOnTlmFlag = True) Then

                ' MinTlm and MaxTlm are stored before the order check, so a rejected range is
                ' still kept in SnapExportRec. An equal begin and end passes the check.
                SnapExportRec.MinTlm = dtDateBegin.Value
                SnapExportRec.MaxTlm = dtDateEnd.Value

                If (dtDateEnd.Value < dtDateBegin.Value) Then
                    msg = "Bad range for 'Last modified'"
                    Call MyMsgBoxOk(msg)
                    ' Leaving here keeps ReturnValue at Cancel while the dialog stays open.
                    Exit Sub
                End If

            End If

            ' The Yes/No values are copied whether or not their search box is ticked. The matching
            ' search-on flag decides whether each value is used.
            SnapExportRec.PrivateValueFlag = optPrivateYes.Checked
            SnapExportRec.ProtectedValueFlag = optProtectedYes.Checked
            SnapExportRec.NoFuzzyValueFlag = optNoFuzzyYes.Checked
            SnapExportRec.NonStandardValueFlag = optNonStandardYes.Checked
            SnapExportRec.AsymmetricValueFlag = optAsymmetricYes.Checked
            SnapExportRec.DeletedValueFlag = optDeletedYes.Checked
            SnapExportRec.GetoutGenValueFlag = optGetoutGenYes.Checked
            SnapExportRec.HexValueFlag = optHexYes.Checked
            SnapExportRec.MirrorSameValueFlag = optMirrorSameYes.Checked
            SnapExportRec.ResolveValueFlag = optResolveYes.Checked
            SnapExportRec.SexDepValueFlag = optSexDepYes.Checked
            SnapExportRec.MasterIdValueFlag = optMasterIdYes.Checked

            ' This is the only place ReturnValue becomes Ok. Every other way of closing leaves the
            ' Cancel set in Me_Load.
            ReturnValue = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The count is recomputed on every activation, since SnapshotDatabaseNRec4 is read afresh
        ' each time rather than cached.
        Call UpdateNRecInRange()
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim nch As Integer
        Dim AbsDbPathname As String

        Try
            ' Set first so that closing by Cancel, Escape or the window frame reports Cancel.
            ReturnValue = MsgBoxResult.Cancel

            Call UseMainIcon(Me)

            Call ButtonSetPicture(cmdBrowse, 2, 0)

            lblNRecInRange.Text = ""

            Call DateTimePickerSetCustomFormat(dtDateBegin, DateFormatGrid)
            Call DateTimePickerSetCustomFormat(dtDateEnd, DateFormatGrid)

            Call BlueOrBlackInitAll(Me, 1)

            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call ComboBoxAutoIncrementEnable(comboAuthor)

            GroupBoxFlags.BackColor = System.Drawing.Color.Transparent
            GroupBoxOtherFields.BackColor = System.Drawing.Color.Transparent

            ' Limits typing to the digit count of the record total. For example, 12345 records
            ' allows 5 characters, so no index wider than the largest one can be typed.
            nch = SnapshotDatabaseNRec4.ToString.Length
            txtStartRec.MaxLength = nch
            txtEndRec.MaxLength = nch

            cmdMax.Text = "max=" & CStr(SnapshotDatabaseNRec4)
            cmdMin.Text = "min=1"
            cmdLastSorted.Text = "first unsorted=" & CStr(SnapLastRecSorted4 + 1)
            ' The button is shown only while some records are unsorted. For example, with 100 of
            ' 120 sorted it reads "first unsorted=101".
            cmdLastSorted.Visible = (SnapLastRecSorted4 < SnapshotDatabaseNRec4)

            ' The start defaults to the first unsorted record, or to 1 when every record is
            ' already sorted.
            If (SnapLastRecSorted4 >= SnapshotDatabaseNRec4) Then
                txtStartRec.Text = "1"
            Else
                txtStartRec.Text = CStr(SnapLastRecSorted4 + 1)
            End If

            txtEndRec.Text = CStr(SnapshotDatabaseNRec4)

            AbsDbPathname = ""
            Call InitOutputPathname(AbsDbPathname, "SnapshotExport.dat") 'gets pathname
            txtOutputFile.Text = AbsDbPathname

            'Initianize controls
            Call CheckBoxSetValue(chkSearchOnAuthor, SnapExportRec.SearchOnAuthorFlag)

            ' Both buttons are set explicitly so that exactly one of each Yes/No pair starts
            ' checked.
            optAuthorEqual.Checked = SnapExportRec.AuthorEqualFlag
            optAuthorNotEqual.Checked = Not SnapExportRec.AuthorEqualFlag

            Call CheckBoxSetValue(chkSearchOnTlm, SnapExportRec.SearchOnTlmFlag)

            dtDateBegin.Value = SnapExportRec.MinTlm
            dtDateEnd.Value = SnapExportRec.MaxTlm

            Call CheckBoxSetValue(chkSearchOnPrivate, SnapExportRec.SearchOnPrivateFlag)

            optPrivateYes.Checked = SnapExportRec.PrivateValueFlag
            optPrivateNo.Checked = Not SnapExportRec.PrivateValueFlag

            Call CheckBoxSetValue(chkSearchOnProtected, SnapExportRec.SearchOnProtectedFlag)

            optProtectedYes.Checked = SnapExportRec.ProtectedValueFlag
            optProtectedNo.Checked = Not SnapExportRec.ProtectedValueFlag

            Call CheckBoxSetValue(chkSearchOnNoFuzzy, SnapExportRec.SearchOnNoFuzzyFlag)

            optNoFuzzyYes.Checked = SnapExportRec.NoFuzzyValueFlag
            optNoFuzzyNo.Checked = Not SnapExportRec.NoFuzzyValueFlag

            Call CheckBoxSetValue(chkSearchOnNonStandard, SnapExportRec.SearchOnNonStandardFlag)

            optNonStandardYes.Checked = SnapExportRec.NonStandardValueFlag
            optNonStandardNo.Checked = Not SnapExportRec.NonStandardValueFlag


            Call CheckBoxSetValue(chkSearchOnAsymmetric, SnapExportRec.SearchOnAsymmetricFlag)

            optAsymmetricYes.Checked = SnapExportRec.AsymmetricValueFlag
            optAsymmetricNo.Checked = Not SnapExportRec.AsymmetricValueFlag

            Call CheckBoxSetValue(chkSearchOnDeleted, SnapExportRec.SearchOnDeletedFlag)

            optDeletedYes.Checked = SnapExportRec.DeletedValueFlag
            optDeletedNo.Checked = Not SnapExportRec.DeletedValueFlag

            Call CheckBoxSetValue(chkSearchOnGetoutGen, SnapExportRec.SearchOnGetoutGenFlag)

            optGetoutGenYes.Checked = SnapExportRec.GetoutGenValueFlag
            optGetoutGenNo.Checked = Not SnapExportRec.GetoutGenValueFlag

            Call CheckBoxSetValue(chkSearchOnHex, SnapExportRec.SearchOnHexFlag)

            optHexYes.Checked = SnapExportRec.HexValueFlag
            optHexNo.Checked = Not SnapExportRec.HexValueFlag

            Call CheckBoxSetValue(chkSearchOnMirrorSame, SnapExportRec.SearchOnMirrorSameFlag)

            optMirrorSameYes.Checked = SnapExportRec.MirrorSameValueFlag
            optMirrorSameNo.Checked = Not SnapExportRec.MirrorSameValueFlag

            Call CheckBoxSetValue(chkSearchOnResolve, SnapExportRec.SearchOnResolveFlag)

            optResolveYes.Checked = SnapExportRec.ResolveValueFlag
            optResolveNo.Checked = Not SnapExportRec.ResolveValueFlag

            Call CheckBoxSetValue(chkSearchOnSexDep, SnapExportRec.SearchOnSexDepFlag)

            optSexDepYes.Checked = SnapExportRec.SexDepValueFlag
            optSexDepNo.Checked = Not SnapExportRec.SexDepValueFlag

            Call CheckBoxSetValue(chkSearchOnMasterId, SnapExportRec.SearchOnMasterIdFlag)

            optMasterIdYes.Checked = SnapExportRec.MasterIdValueFlag
            optMasterIdNo.Checked = Not SnapExportRec.MasterIdValueFlag

            ' The list must be filled before selecting by the stored UserId, because the selection
            ' looks up the loaded items.
            Call UserFillComboBox(comboAuthor, 450)
            Call ComboBoxSetListIndexByItemData(comboAuthor, SnapExportRec.UserId, 0)


            PanelFlagAsymmetric.BackColor = Color.Transparent
            PanelFlagDeleted.BackColor = Color.Transparent
            PanelFlagGetoutGenerated.BackColor = Color.Transparent
            PanelFlagHex.BackColor = Color.Transparent
            PanelFlagMirrorSame.BackColor = Color.Transparent
            PanelFlagResolve.BackColor = Color.Transparent
            PanelFlagSexDependent.BackColor = Color.Transparent
            PanelFlagPrivate.BackColor = Color.Transparent
            PanelFlagProtected.BackColor = Color.Transparent
            PanelFlagNoFuzzy.BackColor = Color.Transparent
            PanelFlagNonStandard.BackColor = Color.Transparent
            PanelFlagHasMasterId.BackColor = Color.Transparent
            panelAuthor.BackColor = Color.Transparent
            panelTLM.BackColor = Color.Transparent

            ' This runs last, after every check box and radio button holds its stored value.
            Call UpdateFlagVisibility()

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtEndRec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndRec.TextChanged
        Call UpdateNRecInRange()
        ' Max is greyed out while the field already holds the highest index.
        cmdMax.Enabled = (ValInt32(txtEndRec.Text) <> SnapshotDatabaseNRec4)
    End Sub

    Private Sub txtEndRec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndRec.Leave
        ' Moves the caret back to the start so a long entry shows its beginning.
        txtEndRec.SelectionStart = 0
        Call UpdateNRecInRange()
    End Sub

    Private Sub txtOutputFile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutputFile.Leave
        txtOutputFile.SelectionStart = 0
    End Sub

    Private Sub txtStartRec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartRec.TextChanged
        Call UpdateNRecInRange()
        ' Each shortcut button is greyed out while the field already holds the value that button
        ' would set.
        cmdMin.Enabled = (ValInt32(txtStartRec.Text) <> 1)
        cmdLastSorted.Enabled = (ValInt32(txtStartRec.Text) <> (SnapLastRecSorted4 + 1))
    End Sub

    Private Sub txtStartRec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartRec.Leave
        txtStartRec.SelectionStart = 0
        Call UpdateNRecInRange()
    End Sub

    Private Sub UpdateNRecInRange()
        Dim msg As String

        ' This stays the message whenever the range check fails or parsing throws.
        msg = "Invalid record range"
        Try
            Dim EndRec As Integer
            Dim StartRec As Integer

            StartRec = ValInt32(txtStartRec.Text)
            EndRec = ValInt32(txtEndRec.Text)
            If (StartRec < 1 Or StartRec > EndRec Or EndRec > SnapshotDatabaseNRec4) Then Exit Try
            ' The range is inclusive. For example, start 5 and end 12 gives 12 - 5 + 1 = 8
            ' records.
            msg = Plural(EndRec - StartRec + 1, "record", 512) & "in range"
        Catch
        End Try
        lblNRecInRange.Text = msg
    End Sub

    Private Sub txtEndRec_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndRec.KeyPress
        Call KeyPressForceNumericValue(e, 64)
    End Sub
    Private Sub txtStartRec_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartRec.KeyPress
        Call KeyPressForceNumericValue(e, 64)
    End Sub

    Private Sub lblViewStart_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblViewStart.LinkClicked
        ' Opens the record at the typed index without validating it first.
        Call SnapshotDatabaseView(ValInt32(txtStartRec.Text), 0)
    End Sub

    Private Sub lblViewEnd_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblViewEnd.LinkClicked
        Call SnapshotDatabaseView(ValInt32(txtEndRec.Text), 0)
    End Sub

End Class
