Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmDanceViewFind

#Region "Class-level declarations"

    Public CalledFromInd As DatabaseCsdsX.EnumDvfCalledFrom
    Public FindAllFlag As Boolean
    Private DoItFlag As Boolean = False
    Private SkipUpdateGlobalVarsFlag As Boolean = False
    Private HandleToLimit As Short
    Private SearchStrHistory As clsHistory

    'Toolbar buttons.
    Private Enum IM
        CLEAR
        DELETE
        dimension
    End Enum

    Private Enum JM
        CLEAR
        dimension
    End Enum

    Private TB(IM.dimension) As Integer
    Private TC(JM.dimension) As Integer

#End Region

#Region "CheckStateChanged"

    Private Sub CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles chkProblem.CheckStateChanged, chkWarning.CheckStateChanged, chkNotProof.CheckStateChanged,
        chkStar.CheckStateChanged, chkDifficulty.CheckStateChanged, chkRating.CheckStateChanged,
        chkEndsAtHome.CheckStateChanged

        Call MeUpdateButtons()
    End Sub
#End Region 'CheckStateChanged

#Region "cmdCancel_Click"

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        MeClose()
    End Sub
#End Region 'cmdCancel_Click

#Region "MeFindWhatClear"

    Private Sub MeFindWhatClear()
        comboSearchStr.Text = ""
        SetFocusTo(comboSearchStr)
    End Sub
#End Region 'MeFindWhatClear

#Region "MeHandleClear"

    Private Sub MeHandleClear()
        txtHandle.Text = ""
        SetFocusTo(txtHandle)
    End Sub
#End Region 'MeHandleClear

#Region "cmdFindNext_Click"

    Private Sub cmdFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindNext.Click
        MeFindNext()
    End Sub
#End Region 'cmdFindNext_Click

#Region "MeFindNext"

    Private Sub MeFindNext()
        ' The history entry is added and the form values are copied into the globals before the
        ' parent's FindText is called.
        Try
            HistoryListAdd()
            UpdateGlobalVars()
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    Csds2X.FormDanceView.FindText(0, 1, FindAllFlag)
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    Csds2X.FormSeqView.FindText(0, 1, FindAllFlag)
            End Select
            ' The dialog stops being topmost after a search.
            Me.TopMost = False
        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'MeFindNext

#Region "comboSearchStr_KeyDown"

    Private Sub comboSearchStr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles comboSearchStr.KeyDown
        With eventArgs
            Select Case .KeyCode
                Case Keys.Return 'Carriage return.
                    .Handled = True
                    .SuppressKeyPress = True
                    If cmdFindNext.Enabled Then
                        MeFindNext()
                    End If
            End Select
        End With
    End Sub
#End Region 'comboSearchStr_KeyDown

#Region "comboSearchStr_SelectedIndexChanged"

    Private Sub comboSearchStr_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSearchStr.SelectedIndexChanged
        MeUpdateButtons()
    End Sub
#End Region 'comboSearchStr_SelectedIndexChanged

#Region "HistoryListAdd"

    Private Sub HistoryListAdd()
        ' SearchStrHistory is set to Nothing when the form closes, so a search arriving after that
        ' is not recorded.
        If SearchStrHistory Is Nothing Then
            Exit Sub
        End If

        SearchStrHistory.Add(comboSearchStr.Text.Trim(), "", "")
    End Sub
#End Region 'HistoryListAdd

#Region "Me_Activated"

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Only the dance view refreshes the caption and returns focus to the search box on each
        ' activation. Both callers re-run the layout.
        If CalledFromInd = DatabaseCsdsX.EnumDvfCalledFrom.DanceView Then
            Call MeUpdateCaption()
            SetFocusTo(comboSearchStr)
        End If
        MeResize()
    End Sub
#End Region 'Me_Activated

#Region "Me_KeyDown"

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        With eventArgs
            Select Case .KeyCode
                Case Keys.F1
                    .Handled = True
                    Call CheckBoxToggleValue(chkNotProof)

                Case Keys.F2
                    .Handled = True
                    Call CheckBoxToggleValue(chkWarning)

                Case Keys.F3
                    .Handled = True
                    Call CheckBoxToggleValue(chkProblem)

                Case Keys.F4
                    .Handled = True
                    Call CheckBoxToggleValue(chkDifficulty)

                Case Keys.F5
                    .Handled = True
                    Call CheckBoxToggleValue(chkRating)

                Case Keys.F6
                    .Handled = True
                    Call CheckBoxToggleValue(chkStar)

                Case Keys.F7
                    .Handled = True
                    Call CheckBoxToggleValue(chkEndsAtHome)

                Case Keys.F8
                    .Handled = True
                    optMainFrame.Checked = True

                Case Keys.F9
                    .Handled = True
                    optAllFrames.Checked = True

                Case Keys.F10
                    .Handled = True
                    If optUsedFrame.Enabled Then optUsedFrame.Checked = True

                Case Keys.F11
                    .Handled = True
                    If optHeldFrame.Enabled Then optHeldFrame.Checked = True

                ' The key is not marked handled here. Me_KeyPress sees DoItFlag, swallows the
                ' control character Ctrl+N produces, and runs the search, so that character never
                ' reaches the focused box.
                Case Keys.N
                    If .Control Then
                        DoItFlag = True
                    End If

                Case Keys.Q
                    If .Control Then
                        .Handled = True
                        ' The close is deferred to the timer tick instead of closing inside the
                        ' key handler. Escape behaves the same way.
                        Call TimerClose.Start()
                    End If

                Case Keys.Escape
                    .Handled = True
                    Call TimerClose.Start()
            End Select
        End With
    End Sub
#End Region 'Me_KeyDown

#Region "Me_KeyPress"

    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The flag is cleared first, so one Ctrl+N runs at most one search. The search is skipped
        ' while Find Next is disabled.
        If DoItFlag Then
            DoItFlag = False
            eventArgs.Handled = True
            If cmdFindNext.Enabled Then
                MeFindNext()
            End If
        End If
    End Sub
#End Region 'Me_KeyPress

#Region "Me_Load"

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim X As Integer
        Dim Y As Integer
        Dim FoundFlag As Boolean
        Dim Excep As Exception

        'window size is fixed.
        'set window location.
        'cbBlueOrBlack.
        'initialize toolbar.
        'initialize combos and option buttons.

        Try
            Dim OriginForm As frmDanceView
            Dim OriginFormS As frmSeqView
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    OriginForm = Csds2X.FormDanceView
                    ' This centres the dialog on the calling form using integer division. For
                    ' example, Left 100, Width 800 and a dialog Width 600 give X = 100 + (200 \ 2)
                    ' = 200.
                    X = OriginForm.Left + ((OriginForm.Width - Me.Width) \ 2)
                    Y = OriginForm.Top + ((OriginForm.Height - Me.Height) \ 2)
                    OriginForm = Nothing
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    OriginFormS = Csds2X.FormSeqView
                    X = OriginFormS.Left + (OriginFormS.Width - Me.Width) \ 2
                    Y = OriginFormS.Top + (OriginFormS.Height - Me.Height) \ 2
                    OriginFormS = Nothing
            End Select
            ' Only X and Y are specified, so the zero width and height are ignored and the fixed
            ' size is kept.
            Call Me.SetBounds(X, Y, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

            Call ToolbarInitialize()

            Call BlueOrBlackInitAll(Me, 1)

            Call SelectAllOnEnterTextBox(txtHandle)

            'search string history.
            SearchStrHistory = New clsHistory
            With SearchStrHistory
                ' The history keeps up to ten search texts, read from and written to the registry
                ' under this key.
                .MaxHistory = 10
                .RegistryKey = "DvSearchStr"
                Call .RegistryRead("")
                Call .ComboBoxRefresh(comboSearchStr, 0)
            End With

            Call SeqFillComboDifficulty(comboDifficulty, 2)
            Call SeqFillComboRating(comboRating, 0)

            'set up radio buttons for appropriate use.
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    optMainFrame.Text = "Main frame only"
                    optAllFrames.Text = "All frames (except Used and Held)"
                    optUsedFrame.Text = "Used sequences only"
                    optHeldFrame.Text = "Held sequences only"
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    optMainFrame.Text = "Current database only"
                    optAllFrames.Text = "All databases"
                    With optUsedFrame
                        .Enabled = False
                        .Visible = False
                    End With
                    lblKey10.Visible = False
                    With optHeldFrame
                        .Enabled = False
                        .Visible = False
                    End With
                    lblKey11.Visible = False
            End Select

            '### these calls update flags dependencies and turn flags off.
            SkipUpdateGlobalVarsFlag = False
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    comboSearchStr.Text = CSDS1.DanceViewFind.Text
                    Select Case CSDS1.DanceViewFind.SearchRegion
                        ' Setting Checked raises CheckedChanged, which writes the same region
                        ' value back. Any code other than those listed leaves no button checked.
                        Case 0 : optMainFrame.Checked = True
                        Case 1 : optAllFrames.Checked = True
                        Case 2 : optUsedFrame.Checked = True
                        Case 3 : optHeldFrame.Checked = True
                    End Select
                    Call CheckBoxSetValue(chkProblem, CSDS1.DanceViewFind.ProblemFlag)
                    Call CheckBoxSetValue(chkWarning, CSDS1.DanceViewFind.WarningFlag)
                    Call CheckBoxSetValue(chkNotProof, CSDS1.DanceViewFind.NotProofFlag)
                    Call CheckBoxSetValue(chkStar, CSDS1.DanceViewFind.StarFlag)
                    Call CheckBoxSetValue(chkEndsAtHome, CSDS1.DanceViewFind.EndsAtHomeFlag)
                    Call CheckBoxSetValue(chkDifficulty, CSDS1.DanceViewFind.DifficultyFlag)
                    Call ComboBoxSetListIndexByItemData(comboDifficulty, CSDS1.DanceViewFind.DifficultyValue, FoundFlag, 1)
                    Call CheckBoxSetValue(chkRating, CSDS1.DanceViewFind.RatingFlag)
                    Call ComboBoxSetListIndexByItemData(comboRating, CSDS1.DanceViewFind.RatingValue, FoundFlag, 1)
                    HandleToLimit = CSDS1.DanceViewFind.HandleToLimit

                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    comboSearchStr.Text = CSDS1.SeqViewFind.Text
                    ' Sequence view only offers regions 0 and 1. The Used and Held buttons are
                    ' hidden and disabled below.
                    Select Case CSDS1.SeqViewFind.SearchRegion
                        Case 0 : optMainFrame.Checked = True
                        Case 1 : optAllFrames.Checked = True
                    End Select
                    Call CheckBoxSetValue(chkProblem, CSDS1.SeqViewFind.ProblemFlag)
                    Call CheckBoxSetValue(chkWarning, CSDS1.SeqViewFind.WarningFlag)
                    Call CheckBoxSetValue(chkNotProof, CSDS1.SeqViewFind.NotProofFlag)
                    Call CheckBoxSetValue(chkStar, CSDS1.SeqViewFind.StarFlag)
                    Call CheckBoxSetValue(chkEndsAtHome, CSDS1.SeqViewFind.EndsAtHomeFlag)
                    Call CheckBoxSetValue(chkDifficulty, CSDS1.SeqViewFind.DifficultyFlag)
                    Call ComboBoxSetListIndexByItemData(comboDifficulty, CSDS1.SeqViewFind.DifficultyValue, FoundFlag, 1)
                    Call CheckBoxSetValue(chkRating, CSDS1.SeqViewFind.RatingFlag)
                    Call ComboBoxSetListIndexByItemData(comboRating, CSDS1.SeqViewFind.RatingValue, FoundFlag, 1)
                    HandleToLimit = CSDS1.SeqViewFind.HandleToLimit
            End Select
            If HandleToLimit <= 0 Then
                txtHandle.Text = String.Empty
            Else
                ' The stored limit is shown in the same "CallName (n)" form that ValidateHandle
                ' writes.
                txtHandle.Text = Csds2X.ListDatabase.HandleToCallName(HandleToLimit) & " (" & CStr(HandleToLimit) & ")"
            End If
            Call MeUpdateButtons()

            'update caption.
            Call MeUpdateCaption()
        Catch Excep
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'Me_Load

#Region "Me_FormClosing"

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only closes started by the user go through MeClose. Other close reasons go straight to
        ' Me_FormClosed with SkipUpdateGlobalVarsFlag still False.
        If eventArgs.CloseReason = CloseReason.UserClosing Then
            Call MeClose()
        End If
    End Sub
#End Region 'Me_FormClosing

#Region "Me_FormClosed"

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If SkipUpdateGlobalVarsFlag Then
            Else
                UpdateGlobalVars()
            End If
            ' The history is saved to the registry on every close, whether or not the globals were
            ' updated. Errors here are swallowed so closing always completes.
            SearchStrHistory.RegistryWrite()
            SearchStrHistory = Nothing
            CsdsFormResetFocus()
        Catch Excep As Exception
            'dummy
        End Try
    End Sub
#End Region 'Me_FormClosed

#Region "optAllFrames_CheckedChanged"

    Private Sub optAllFrames_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAllFrames.CheckedChanged
        ' The search region is written straight into the globals when a button is checked, because
        ' UpdateGlobalVars does not copy it. Region codes are 0 main, 1 all, 2 used and 3 held.
        If optAllFrames.Checked Then
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    CSDS1.DanceViewFind.SearchRegion = 1
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    CSDS1.SeqViewFind.SearchRegion = 1
            End Select
        End If
    End Sub
#End Region 'optAllFrames_CheckedChanged

#Region "optMainFrame_CheckedChanged"

    Private Sub optMainFrame_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMainFrame.CheckedChanged
        If optMainFrame.Checked Then
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    CSDS1.DanceViewFind.SearchRegion = 0
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    CSDS1.SeqViewFind.SearchRegion = 0
            End Select
        End If
    End Sub
#End Region 'optMainFrame_CheckedChanged

#Region "comboSearchStr_TextChanged"

    Private Sub comboSearchStr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSearchStr.TextChanged
        MeUpdateButtons()
    End Sub
#End Region 'comboSearchStr_TextChanged

#Region "comboSearchStr_Enter"

    Private Sub comboSearchStr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSearchStr.Enter
        ComboBoxHighlight(comboSearchStr)
    End Sub
#End Region 'comboSearchStr_Enter

#Region "MeUpdateButtons"

    Private Sub MeUpdateButtons()
        Dim ComboEnabled As Boolean
        Dim ComboVisible As Boolean
        Dim HandleEmptyFlag As Boolean

        Try
            'enable/disable buttons and combo that require non-empty ListBox.
            ComboEnabled = (comboSearchStr.Text.Trim().Length > 0) Or
                CheckBoxIsChecked(chkProblem) Or
                CheckBoxIsChecked(chkWarning) Or
                CheckBoxIsChecked(chkNotProof) Or
                CheckBoxIsChecked(chkStar) Or
                CheckBoxIsChecked(chkDifficulty) Or
                CheckBoxIsChecked(chkRating) Or
                CheckBoxIsChecked(chkEndsAtHome) Or
                CheckBoxIsChecked(chkStar) Or
                (txtHandle.Text.Trim().Length > 0)

            cmdFindNext.Enabled = FindAllFlag Or ComboEnabled

            ' The difficulty and rating lists are shown only while their boxes are checked. Their
            ' selected values are still saved by UpdateGlobalVars.
            ComboVisible = CheckBoxIsChecked(chkDifficulty)
            comboDifficulty.Visible = ComboVisible
            ComboVisible = CheckBoxIsChecked(chkRating)
            comboRating.Visible = ComboVisible

            'enable/disable FindWhat toolbar.
            HandleEmptyFlag = comboSearchStr.Text.Trim().Length > 0
            Call TbButtonEnable(ToolbarFindWhat, TB(IM.CLEAR), HandleEmptyFlag)

            'enable/disable Handle toolbar
            HandleEmptyFlag = txtHandle.Text.Trim().Length > 0
            Call TbButtonEnable(ToolbarHandle, TC(JM.CLEAR), HandleEmptyFlag)
        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'MeUpdateButtons

#Region "UpdateGlobalVars"

    Private Sub UpdateGlobalVars()
        'copy values from form into global variables.

        Try
            ' HandleToLimit is only brought up to date here, from the current text in txtHandle.
            ' It must run before the limit is copied below.
            ValidateHandle2() 'ensure HandleToLimit is up to date.

            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    CSDS1.DanceViewFind.Text = comboSearchStr.Text
                    CSDS1.DanceViewFind.ProblemFlag = CheckBoxIsChecked(chkProblem)
                    CSDS1.DanceViewFind.WarningFlag = CheckBoxIsChecked(chkWarning)
                    CSDS1.DanceViewFind.NotProofFlag = CheckBoxIsChecked(chkNotProof)
                    CSDS1.DanceViewFind.StarFlag = CheckBoxIsChecked(chkStar)
                    CSDS1.DanceViewFind.EndsAtHomeFlag = CheckBoxIsChecked(chkEndsAtHome)
                    CSDS1.DanceViewFind.DifficultyFlag = CheckBoxIsChecked(chkDifficulty)
                    ' Convert.ToInt16 throws on an id outside -32768..32767. The catch reports it,
                    ' and the fields after it are not stored.
                    CSDS1.DanceViewFind.DifficultyValue = Convert.ToInt16(ComboBoxGetSelectedItemId(comboDifficulty))
                    CSDS1.DanceViewFind.RatingFlag = CheckBoxIsChecked(chkRating)
                    CSDS1.DanceViewFind.RatingValue = Convert.ToInt16(ComboBoxGetSelectedItemId(comboRating))
                    CSDS1.DanceViewFind.HandleToLimit = HandleToLimit

                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    CSDS1.SeqViewFind.Text = comboSearchStr.Text
                    CSDS1.SeqViewFind.ProblemFlag = CheckBoxIsChecked(chkProblem)
                    CSDS1.SeqViewFind.WarningFlag = CheckBoxIsChecked(chkWarning)
                    CSDS1.SeqViewFind.NotProofFlag = CheckBoxIsChecked(chkNotProof)
                    CSDS1.SeqViewFind.StarFlag = CheckBoxIsChecked(chkStar)
                    CSDS1.SeqViewFind.EndsAtHomeFlag = CheckBoxIsChecked(chkEndsAtHome)
                    CSDS1.SeqViewFind.DifficultyFlag = CheckBoxIsChecked(chkDifficulty)
                    CSDS1.SeqViewFind.DifficultyValue = Convert.ToInt16(ComboBoxGetSelectedItemId(comboDifficulty))
                    CSDS1.SeqViewFind.RatingFlag = CheckBoxIsChecked(chkRating)
                    CSDS1.SeqViewFind.RatingValue = Convert.ToInt16(ComboBoxGetSelectedItemId(comboRating))
                    CSDS1.SeqViewFind.HandleToLimit = HandleToLimit
            End Select

        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'UpdateGlobalVars

#Region "MeClose"

    Private Sub MeClose()
        'calls parent's UpdateFindNext subroutine.

        Static Locked As Boolean = False

        If Locked Then Exit Sub
        Locked = True

        Try
            Try
                Select Case CalledFromInd
                    Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                        Csds2X.FormDanceView.UpdateFind()
                    Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                        Csds2X.FormSeqView.UpdateFindNext()
                End Select
            Catch Excep As Exception
                ' Error 91 is the Visual Basic "object variable not set" error. A missing parent
                ' form is ignored here, and the dialog still closes.
                If Err.Number = 91 Then
                    'dummy
                Else
                    ExceptionRout.ExceptionMessage(Excep, "")
                End If
            End Try
            ' This is set before Close so that Me_FormClosed skips UpdateGlobalVars. Form values
            ' reach the globals at close only when the form is closed without going through
            ' MeClose.
            SkipUpdateGlobalVarsFlag = True
            Me.Close()
        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
        Locked = False
    End Sub
#End Region 'MeClose

#Region "optUsedFrame_CheckedChanged"

    Private Sub optUsedFrame_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUsedFrame.CheckedChanged
        If optUsedFrame.Checked Then
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    CSDS1.DanceViewFind.SearchRegion = 2
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    ' The Used and Held buttons are hidden and disabled for sequence view, so
                    ' these branches are normally not reached.
                    Call MsgBox("N/A")
            End Select
        End If
    End Sub
#End Region 'optUsedFrame_CheckedChanged

#Region "MeUpdateCaption"

    Private Sub MeUpdateCaption()
        Try
            ' Find All mode changes the title, icon and button text. Ctrl+N still works in that
            ' mode through Me_KeyDown.
            If FindAllFlag Then
                Text = "Find Text - All"
                FormSetIcon(Me, IconX.ENUM_ICON.FIND_ALL)
                cmdFindNext.Text = "Find &All"
                ButtonSetPicture(cmdFindNext, SetPictureRout.PICTUREX.BOOK32, 0)
            Else
                Text = "Find Text"
                FormSetIcon(Me, IconX.ENUM_ICON.MATCH)
                cmdFindNext.Text = "Find &Next" & vbCrLf & "Ctrl+N"
                ButtonSetPicture(cmdFindNext, SetPictureRout.PICTUREX.BOOK16, 0)
            End If
            ButtonSetPicture(cmdCancel, SetPictureRout.PICTUREX.DOORWAY_DOT, 0)

        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'MeUpdateCaption

#Region "TimerClose_Tick"

    Private Sub TimerClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClose.Tick
        ' The timer is stopped before closing so it fires only once.
        TimerClose.Stop()
        Call MeClose()
    End Sub
#End Region 'TimerClose_Tick

#Region "MeFindWhatDelete"

    'remove current entry in HISTORY from search string history.
    Private Sub MeFindWhatDelete()
        Dim Excep As Exception

        Try
            With SearchStrHistory
                ' Only the history entry matching the current text is removed. The list is then
                ' rebuilt from the history.
                Call .DeleteByItemText(comboSearchStr.Text, True)
                Call .ComboBoxRefresh(comboSearchStr, 0)
            End With
            SetFocusTo(comboSearchStr)

        Catch Excep
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'MeFindWhatDelete

#Region "ToolbarInitialize"

    Private Sub ToolbarInitialize()
        Try
            Call TbInit(ToolbarFindWhat, MainX.MasterImageList, TB)
            Call TbAdd(ToolbarFindWhat, TB(IM.CLEAR), SetPictureRout.PICTUREX.ERASER, "Clear text from 'Find what' box")
            Call TbAdd(ToolbarFindWhat, TB(IM.DELETE), SetPictureRout.PICTUREX.ERASER_CROSS, "Delete text from dropdown list")
            Call TbMinimizeWidth(ToolbarFindWhat, False)

            Call TbInit(ToolbarHandle, MainX.MasterImageList, TC)
            Call TbAdd(ToolbarHandle, TC(JM.CLEAR), SetPictureRout.PICTUREX.ERASER, "Clear text from 'Call/Handle' box")
            Call TbMinimizeWidth(ToolbarHandle, False)

        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'ToolbarInitialize

#Region "ToolbarFindWhat_ItemClicked"

    Private Sub ToolbarFindWhat_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarFindWhat.ItemClicked
        Dim Index As Double

        ' A clicked button is identified by its numeric Tag, which is compared with the ids stored
        ' in TB.
        Index = Val(e.ClickedItem.Tag)
        If Index = TB(IM.CLEAR) Then
            MeFindWhatClear()

        ElseIf Index = TB(IM.DELETE) Then
            MeFindWhatDelete()
        End If
    End Sub
#End Region 'ToolbarFindWhat_ItemClicked

#Region "ToolbarHandle_ItemClicked"

    Private Sub ToolbarHandle_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarHandle.ItemClicked
        Dim Index As Double

        ' A clicked button is identified by its numeric Tag, which is compared with the id stored
        ' in TC.
        Index = Val(e.ClickedItem.Tag)
        If Index = TC(JM.CLEAR) Then
            MeHandleClear()
        End If
    End Sub
#End Region 'ToolbarHandle_ItemClicked

#Region "Me_Resize"

    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub
#End Region 'Me_Resize

#Region "MeResize"

    Private Sub MeResize()
        Dim ToolbarLeft As Integer
        Dim ToolbarTop As Integer
        Dim ClientRight As Integer
        Dim Excep As Exception

        Try
            'adjust Toolbar() and combobox or textbox positions.
            'allow size adjustments.

            ClientRight = Me.ClientRectangle.Width

            'adjust Toolbar().
            ToolbarLeft = ClientRight - 8 - ToolbarFindWhat.Width
            ToolbarTop = comboSearchStr.Top + (comboSearchStr.Height - ToolbarFindWhat.Height) \ 2
            Call ToolbarMove(ToolbarFindWhat, ToolbarLeft, ToolbarTop, -1)

            'adjust combobox.
            comboSearchStr.Width = ToolbarLeft - 8 - comboSearchStr.Left

            'adjust Toolbar().
            ToolbarLeft = ClientRight - 8 - ToolbarHandle.Width
            ToolbarTop = txtHandle.Top + (txtHandle.Height - ToolbarHandle.Height) \ 2
            Call ToolbarMove(ToolbarHandle, ToolbarLeft, ToolbarTop, -1)

            'adjust textbox.
            txtHandle.Width = ToolbarLeft - 8 - txtHandle.Left

        Catch Excep
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'MeResize

#Region "txtHandle_KeyDown"

    Private Sub txtHandle_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHandle.KeyDown
        If e.KeyCode = Keys.Return Then
            Call ValidateHandle()
        End If
    End Sub
#End Region 'txtHandle_KeyDown

#Region "txtHandle_Leave"

    Private Sub txtHandle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHandle.Leave
        Call ValidateHandle()
    End Sub

#End Region 'txtHandle_Leave

#Region "ValidateHandle"

    Private Sub ValidateHandle()
        Try
            Dim HandleInd As Short
            Dim Handle As String = txtHandle.Text.Trim()
            ' Abbreviations are expanded before the text is parsed. A recognised handle is
            ' rewritten as "CallName (n)", and unrecognised text is left as typed.
            Call Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(Handle, 0, 1)
            HandleInd = FirstHandleFromString(Handle)
            If HandleInd <= 0 Then
                'dummy.
            Else
                txtHandle.Text = Csds2X.ListDatabase.HandleToCallName(HandleInd) & " (" & CStr(HandleInd) & ")"
                Call TextBoxHighlight(txtHandle)
            End If

        Catch Excep As Exception
            ExceptionRout.ExceptionMessage(Excep, "")
        End Try
    End Sub
#End Region 'ValidateHandle

#Region "ValidateHandle2"

    Private Sub ValidateHandle2()
        'update HandleToLimit based on the status of the Handle textbox.
        Dim Handle As String
        Dim HandleInd As Short
        Dim MsgStr As String

        Handle = txtHandle.Text.Trim
        If Handle.Length > 0 Then
            HandleInd = EXTHANX.FirstHandleFromString(Handle)
            ' When the text names no call, the limit becomes -1 and a message is shown. The caller
            ' goes on, so the search still runs, with no call limit.
            If HandleInd <= 0 Then
                HandleToLimit = -1
                MsgStr = "Invalid call or handle: " & Handle
                Call MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Exclamation, "", MyMsgBox2X.MMB2.ME, 1, 0, 0, "", "", "")
                SetFocusTo(txtHandle)
            Else
                HandleToLimit = HandleInd
            End If
        Else
            ' An empty box also means no limit. Any value of 0 or less is treated as "no limit"
            ' when the form loads.
            HandleToLimit = -1
        End If

    End Sub
#End Region 'ValidateHandle2

#Region "txtHandle_TextChanged"

    Private Sub txtHandle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHandle.TextChanged
        Call MeUpdateButtons()
    End Sub
#End Region 'txtHandle_TextChanged

#Region "comboSearchStr_KeyPress"

    Private Sub comboSearchStr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboSearchStr.KeyPress
        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)
        ' Enter and Escape are marked handled here so the box does not beep. Enter also starts a
        ' search.
        If KeyAscii = 13 Then
            e.Handled = True 'stops beep.
            Call MeFindNext()

        ElseIf KeyAscii = 27 Then
            e.Handled = True 'stops beep.
            'dummy.
        End If
    End Sub
#End Region 'comboSearchStr_KeyPress

#Region "txtHandle_KeyPress"

    Private Sub txtHandle_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHandle.KeyPress
        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)
        ' Enter and Escape are marked handled here so the box does not beep. Enter also starts a
        ' search while Find Next is enabled.
        If KeyAscii = 13 Then
            e.Handled = True 'stops beep.
            If cmdFindNext.Enabled Then Call MeFindNext()

        ElseIf KeyAscii = 27 Then
            e.Handled = True 'stops beep.
            'dummy.
        End If
    End Sub
#End Region 'txtHandle_KeyPress

#Region "optHeldFrame_CheckedChanged"

    Private Sub optHeldFrame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHeldFrame.CheckedChanged
        If optHeldFrame.Checked Then
            Select Case CalledFromInd
                Case DatabaseCsdsX.EnumDvfCalledFrom.DanceView
                    CSDS1.DanceViewFind.SearchRegion = 3
                Case DatabaseCsdsX.EnumDvfCalledFrom.SeqView
                    Call MsgBox("N/A")
            End Select
        End If
    End Sub
#End Region 'optHeldFrame_CheckedChanged

End Class
