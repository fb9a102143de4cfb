''' <summary>
''' Dialog shown after a sequence edit. The caller fills the public fields before showing it and
''' reads ReturnValue and the edited fields after it closes.
''' </summary>
Friend Class frmSeqAnother
    Inherits System.Windows.Forms.Form
    '=========================================================
    Public ReturnValue As CSDS1.EnumSeqAnother
    Public GraphicsModeFlag As Boolean  ' true->graphics; false->text
    Public HeaderStr As String
    Public SeqDbName As String
    Public SeqIndex As Integer
    Public PromptStr As String
    Public InPrintListFlag As Boolean
    Public StarFlag As Boolean
    ''' <summary>
    ''' Holds the selected item's id from ComboBoxGetSelectedItemId, kept in step by the combo
    ''' handlers.
    ''' </summary>
    Public DifficultyInd As Integer
    Public RatingInd As Integer
    Public SdFormatFlag As Boolean

    ''' <summary>
    ''' First-activation flag. Activated fires each time the dialog regains focus, so the one-time
    ''' setup below runs only on the first activation and later ones do not pull focus back to Yes.
    ''' </summary>
    Private ThisFormFtt As Boolean = True
    '=========================================================
    Private Sub chkPrintList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrintList.CheckStateChanged
        InPrintListFlag = CheckBoxIsChecked(chkPrintList)
    End Sub

    Private Sub chkStar_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStar.CheckStateChanged
        StarFlag = CheckBoxIsChecked(chkStar)
    End Sub

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        MeNo()
    End Sub

    Private Sub cmdPrior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrior.Click
        MePrior()
    End Sub

    Private Sub cmdReEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReEdit.Click
        MeReEdit()
    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        ReturnValue = CSDS1.EnumSeqAnother.VIEW
        Me.Close()
    End Sub

    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        MeYes()
    End Sub

    Private Sub comboDifficulty_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboDifficulty.SelectedIndexChanged
        DifficultyInd = ComboBoxGetSelectedItemId(comboDifficulty)
    End Sub

    Private Sub comboRating_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboRating.SelectedIndexChanged
        RatingInd = ComboBoxGetSelectedItemId(comboRating)
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                MeResize()
                UpdateDep()
                Misc.SetFocusTo(Me.cmdYes)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is set, so the form sees these letter keys before the focused control does. N, P,
    ''' R and Y act no matter which control has focus.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.N
                eventArgs.Handled = True
                MeNo()
            Case Windows.Forms.Keys.P
                eventArgs.Handled = True
                MePrior()
            Case Windows.Forms.Keys.R
                eventArgs.Handled = True
                MeReEdit()
            Case Windows.Forms.Keys.Y
                eventArgs.Handled = True
                MeYes()
        End Select
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True

            ' Default result, so closing without a button (Escape, Ctrl+Q or the title bar)
            ' reports NO.
            ReturnValue = CSDS1.EnumSeqAnother.NO

            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            BlueOrBlackInitAll(Me, CSDS1.EnumBlueOrBlack.BLUE)
            FormSetIcon(Me, 60)
            ButtonSetPicture(cmdYes, 13, 0)
            ButtonSetPicture(cmdNo, 14, 0)
            ButtonSetPicture(cmdPrior, 84, 0)
            ButtonSetPicture(cmdView, 60, 0)

            lblSdFormat.Visible = SdFormatFlag

            ' The designer's panel colour is replaced at run time so the form background shows
            ' through.
            panelButtons.BackColor = Color.Transparent

            lblHeader.Text = HeaderStr
            lblSeqId.Text = " " & Ampersand(SeqDbName) & "-" & SeqIndex & " "
            lblPrompt.Text = PromptStr

            MeUpdateMode()
            ' Centred on screen only when the form is still at 0,0.
            If Me.Left = 0 And Me.Top = 0 Then FormCenterOnScreen(Me, 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the labels and button panel centred on the current client width.
    ''' </summary>
    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Dim width As Integer
        Try
            width = Me.ClientRectangle.Width
            LabelCenterX(lblHeader, width)
            LabelCenterX(lblSeqId, width)
            LabelCenterX(lblPrompt, width)
            PanelCenterX(panelButtons, width)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateDep()
        Try
            CheckBoxSetValue(chkStar, StarFlag)
            CheckBoxSetValue(chkPrintList, InPrintListFlag)
            ' Filling the combos raises SelectedIndexChanged, which writes DifficultyInd and
            ' RatingInd back.
            SeqFillComboDifficulty(comboDifficulty, DifficultyInd)
            SeqFillComboRating(comboRating, RatingInd)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeUpdateMode()
        Dim pictureid As Integer

        Try
            If GraphicsModeFlag Then
                pictureid = 10
                optGraphics.Checked = True
            Else
                pictureid = 9
                optText.Checked = True
            End If
            ButtonSetPicture(cmdReEdit, pictureid, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub optGraphics_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGraphics.CheckedChanged
        If RadioButtonIsChecked(optGraphics) Then
            ' MeUpdateMode sets this radio button again. Leaving when the flag already matches
            ' keeps that from repeating the update, including the call made from Me_Load.
            If GraphicsModeFlag Then Exit Sub
            GraphicsModeFlag = True
            MeUpdateMode()
        End If
    End Sub

    Private Sub optText_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optText.CheckedChanged
        If RadioButtonIsChecked(optText) Then
            ' Same guard as optGraphics: leave when the flag already matches.
            If Not GraphicsModeFlag Then Exit Sub
            GraphicsModeFlag = False
            MeUpdateMode()
        End If
    End Sub

    Private Sub MeNo()
        ReturnValue = CSDS1.EnumSeqAnother.NO
        Me.Close()
    End Sub

    Private Sub MePrior()
        ReturnValue = CSDS1.EnumSeqAnother.HISTORY_LIST
        Me.Close()
    End Sub

    Private Sub MeReEdit()
        ReturnValue = CSDS1.EnumSeqAnother.RE_EDIT
        Me.Close()
    End Sub

    Private Sub MeYes()
        ReturnValue = CSDS1.EnumSeqAnother.YES
        Me.Close()
    End Sub
End Class
