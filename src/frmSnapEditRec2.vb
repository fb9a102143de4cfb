#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports CDS1_ = csds2.CSDS1
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
#End Region

Friend Class frmSnapEditRec2

    Public ParentFormSnapEditRec As frmSnapEditRec
    Public ErrorFoundFlag As Boolean
    Public ErrorStr As String
    Public ReturnValue As CDS1_.EnumSnapEditRec
    Private PopulateIpFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private GridTop As Integer
    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        MeNo()
    End Sub

    Private Sub MeNo()
        ReturnValue = CDS1_.EnumSnapEditRec.CANCEL_EDITS
        Me.Close()

    End Sub

    Private Sub cmdReEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReEdit.Click
        MeReEdit()
    End Sub

    Private Sub MeReEdit()
        Try
            ' This writes the same fields as MeYes, so the user's choices are kept when editing
            ' resumes.
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 8, CheckBoxIsChecked(chkPrivate))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 2048, CheckBoxIsChecked(chkProtected))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 4096, CheckBoxIsChecked(chkNoFuzzy))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 8192, CheckBoxIsChecked(chkNonStandard))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 16384, CheckBoxIsChecked(chkBefCircular))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 512, CheckBoxIsChecked(chkAftCircular))
            SnapEditRecX.SnapEditingRec.Priority = CByte(ComboBoxGetSelectedItemId(comboPriority))
            SnapEditRecX.SnapEditingRec.MinNBeat = CByte(ComboBoxGetSelectedItemId(comboMinNBeat))
            SnapEditRecX.SnapEditingRec.MaxNBeat = CByte(ComboBoxGetSelectedItemId(comboMaxNBeat))
            SnapEditRecX.SnapEditingRec.Tag = txtTag.Text.Trim
            ReturnValue = CDS1_.EnumSnapEditRec.RE_EDIT
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        MeYes()
    End Sub

    Private Sub MeYes()
        Try
            ' CByte throws if an item id is outside 0 to 255. The dialog then stays open with
            ' ReturnValue unchanged and the flags above already written.
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 8, CheckBoxIsChecked(chkPrivate))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 2048, CheckBoxIsChecked(chkProtected))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 4096, CheckBoxIsChecked(chkNoFuzzy))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 8192, CheckBoxIsChecked(chkNonStandard))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 16384, CheckBoxIsChecked(chkBefCircular))
            Misc.FlagUpdate(SnapEditRecX.SnapEditingRec.FlagMask, 512, CheckBoxIsChecked(chkAftCircular))
            SnapEditRecX.SnapEditingRec.Priority = CByte(ComboBoxGetSelectedItemId(comboPriority))
            SnapEditRecX.SnapEditingRec.MinNBeat = CByte(ComboBoxGetSelectedItemId(comboMinNBeat))
            SnapEditRecX.SnapEditingRec.MaxNBeat = CByte(ComboBoxGetSelectedItemId(comboMaxNBeat))
            SnapEditRecX.SnapEditingRec.Tag = txtTag.Text.Trim
            ReturnValue = CDS1_.EnumSnapEditRec.SAVE_EDITS
            Me.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires every time the dialog regains focus. Layout and loading happen only the
        ' first time, so later activations keep the user's edits.
        If ThisFormFtt Then
            ThisFormFtt = False
            Try
                ' GridTop must be set before MeResize runs, because MeResize places lblError below
                ' the grid from it.
                GridTop = 8 + Me.panelFlagsTop.Height + 16
                GridControl1.Top = GridTop

                Dim tmp As Integer
                tmp = GridTop + GridControl1.Height + 16 + Me.lblError.Height + lblPrompt.Height + 16 + PanelButton.Height + 16
                ' The stacked parts give the client height. Adding the frame and caption size,
                ' Height minus ClientRectangle.Height, gives the outer height.
                Me.Height = tmp + (Me.Height - Me.ClientRectangle.Height)
                Me.CenterToParent()
                Call SetFocusTo(Me.cmdReEdit)
                PopulateIpFlag = True
                ' These bit values must match the ones MeYes and MeReEdit write back, or a flag
                ' would load from one bit and save to another.
                CheckBoxSetValue(Me.chkPrivate, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 8))))
                CheckBoxSetValue(Me.chkProtected, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 2048))))
                CheckBoxSetValue(Me.chkNonStandard, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 8192))))
                CheckBoxSetValue(Me.chkNoFuzzy, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 4096))))
                CheckBoxSetValue(Me.chkBefCircular, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 16384))))
                CheckBoxSetValue(Me.chkAftCircular, (CBool((SnapEditRecX.SnapEditingRec.FlagMask And 512))))
                ComboBoxSetListIndexByItemData(Me.comboPriority, SnapEditRecX.SnapEditingRec.Priority, 0)
                ComboBoxSetListIndexByItemData(Me.comboMinNBeat, SnapEditRecX.SnapEditingRec.MinNBeat, 0)
                ComboBoxSetListIndexByItemData(Me.comboMaxNBeat, SnapEditRecX.SnapEditingRec.MaxNBeat, 0)
                Me.txtTag.Text = SnapEditRecX.SnapEditingRec.Tag.Trim
                PopulateIpFlag = False
                MeResize()
                SetFocusTo(Me.cmdReEdit)

            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview sends keys to the form first. Skipping the tag box lets the user type Y, N or
        ' R there without triggering a button.
        If Me.ActiveControl Is txtTag Then
        Else
            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.Y
                    eventArgs.Handled = True
                    If cmdYes.Enabled Then MeYes()
                Case System.Windows.Forms.Keys.N
                    eventArgs.Handled = True
                    MeNo()
                Case System.Windows.Forms.Keys.R
                    eventArgs.Handled = True
                    MeReEdit()
            End Select
        End If
    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Escape is character 27. It cancels only while the No button is enabled.
        If KeyAscii = 27 Then
            If cmdNo.Enabled Then
                eventArgs.Handled = True
                MeNo()
            End If
        End If
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try

            Me.ThisFormFtt = True
            ' This default makes closing through the window frame count as a cancel.
            ReturnValue = CDS1_.EnumSnapEditRec.CANCEL_EDITS
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)

            CsdsX.UseMainIcon(Me)
            ButtonSetPicture(cmdYes, 13, 0)
            ButtonSetPicture(cmdNo, 14, 0)
            ButtonSetPicture(cmdReEdit, 8, 0)
            panelFlagsTop.BackColor = Color.Transparent
            ButtonSetPicture(cmdFlagsTopHelp, 232, 0)
            ButtonSetPicture(cmdHelpFields, 232, 0)
            panelFields.BackColor = Color.Transparent
            PanelButton.BackColor = Color.Transparent
            With lblError
                .Text = " " & ErrorStr & " "
                .Visible = ErrorFoundFlag
            End With
            ' A record with a reported error can be re-edited or cancelled but not saved with the
            ' Yes button.
            Me.cmdYes.Enabled = Not ErrorFoundFlag
            SnapDisplayTableGridInfoInit(GridControl1, MeGridInfo, GridDataTable)


            SnapPriorityListInitialize(comboPriority)
            SnapNBeatListInitialize(comboMinNBeat, comboMaxNBeat, txtTag)
            SelectAllOnEnterTextBox(txtTag)

            ParentFormSnapEditRec.DispTabl(GridControl1, GridDataTable)
            ' The grid's left margin plus one frame width is reserved on each side. With Left 8
            ' and a frame of 4: (8 + 4) * 2 + 401 + 8 = 433.
            Me.Width = (GridControl1.Left + SystemMetricsX.SystemMetric(SystemMetricsX.SM.YSIZEFRAME)) * 2 +
                GridControl1.Width + 8

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            ' This keeps the flags group right-aligned, 16 pixels in from the client edge, at any
            ' width.
            panelFlagsTop.Left = Me.ClientRectangle.Width - 16 - Me.panelFlagsTop.Width
            lblError.Top = GridTop + GridControl1.Height + 16
            lblPrompt.Top = lblError.Top + lblError.Height
            LabelCenterX(lblPrompt, Me.Width)
            ' Center
            Dim tmp As Integer = Me.Height - 48 - PanelButton.Height
            With PanelButton
                .SetBounds(((Me.Width - .Width) \ 2), tmp, Nothing, Nothing, System.Windows.Forms.BoundsSpecified.Location)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdFlagsTopHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFlagsTopHelp.Click
        HelpDatabase.ShowUniqueId(65, 0)
    End Sub

    Private Sub cmdHelpFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpFields.Click
        HelpDatabase.ShowUniqueId(65, 0)
    End Sub

    Private Sub comboMaxNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxNBeat.SelectedIndexChanged
        UpdateBeats()
    End Sub

    Private Sub comboMinNBeat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinNBeat.SelectedIndexChanged
        UpdateBeats()
    End Sub

    ''' <summary>
    ''' The two beat combos keep one rule: both are 0, or both are nonzero with min &lt;= max. The
    ''' combo the user is on wins. With min 0 and max set to 5, min becomes 1. With max 0 and min
    ''' set to 3, max becomes 3. Setting either combo to 0 clears the other.
    ''' </summary>
    Private Sub UpdateBeats()
        ' While Me_Activated loads the stored values, the combos must not correct each other, or a
        ' stored range would be changed before the user touches it.
        If PopulateIpFlag Then Exit Sub
        ' Setting a combo index below fires SelectedIndexChanged again. This flag stops that
        ' nested call from starting a second correction pass.
        Static SkipEventFlag As Boolean = False
        If SkipEventFlag Then Exit Sub
        SkipEventFlag = True
        Try
            Dim Beat0 As Integer = ComboBoxGetSelectedItemId(comboMinNBeat)
            Dim Beat1 As Integer = ComboBoxGetSelectedItemId(comboMaxNBeat)
            Dim NeedToUpdateMinBeat As Boolean = False
            Dim NeedToUpdateMaxBeat As Boolean = False
            If Beat0 > Beat1 Then
                If Me.ActiveControl Is comboMinNBeat Then
                    Beat1 = Beat0
                    NeedToUpdateMaxBeat = True
                Else
                    Beat0 = Beat1
                    NeedToUpdateMinBeat = True
                End If
            End If
            If (Beat0 = 0) And (Beat1 <> 0) Then
                If Me.ActiveControl Is comboMinNBeat Then
                    Beat1 = 0
                    NeedToUpdateMaxBeat = True
                Else
                    Beat0 = 1
                    NeedToUpdateMinBeat = True
                End If
            End If
            If (Beat1 = 0) And (Beat0 <> 0) Then
                If Me.ActiveControl Is comboMinNBeat Then
                    Beat0 = 0
                    NeedToUpdateMinBeat = True
                Else
                    Beat1 = Beat0
                    NeedToUpdateMaxBeat = True
                End If
            End If

            If NeedToUpdateMinBeat Then ComboBoxSetListIndexByItemData(comboMinNBeat, Beat0, 0)
            If NeedToUpdateMaxBeat Then ComboBoxSetListIndexByItemData(comboMaxNBeat, Beat1, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' This runs after the Catch, so a failed pass still lets later changes through.
        SkipEventFlag = False
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            ' The Couple value of each row chooses the cell's fill and text colour.
            Dim coupl As Integer = XtraGridGetCellValueIntegerByRowHandle(GridControl1, e.RowHandle, "Couple")
            With e.Appearance
                .BackColor = PrinterDrawIconX.PdfFillColor(coupl)
                .ForeColor = PrinterDrawIconX.PdfTextColor(coupl)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
