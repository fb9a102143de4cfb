Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmSqdbSelectDb
	Inherits System.Windows.Forms.Form
	
	Public OptionMask As Short
	Public ReturnValue As MsgBoxResult
	
	''' <summary>
	''' Set by the caller to preselect a list item; after OK it holds the chosen name.
	''' </summary>
	Public SelectedDbName As String
	Public ProcessAllFlag As Boolean
	Public SelectedStartRecIndex4 As Integer
	Public SelectedEndRecIndex4 As Integer
	
	Const REG_PROCESS_ALL_FLAG As String = "SqdbSelectProcessAllFlag"
	Const REG_REC_INDEX As String = "SqdbSelectRecIndex"
	
	Private OkayToProcessAllFlag As Boolean
	Private ThisFormFtt As Boolean = True
	
	Private Enum IM
		NAV_FIRST
		NAV_PREVIOUS
		NAV_NEXT
		NAV_LAST
		dimension
	End Enum

	Private CurRecIndex4 As Integer
	Private MinRecordIndex4 As Integer
	Private MaxRecordIndex4 As Integer
	
	''' <summary>
	''' Toolbar ids indexed by IM; ItemClicked compares each clicked item's Tag against these
	''' entries.
	''' </summary>
	Private TB(IM.dimension) As Integer
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        MeOk()
	End Sub

	Private Sub MeOk()

        Try

            Dim StartIndex4 As Integer
            Dim EndIndex4 As Integer
            Dim RecIndex4 As Integer
            Dim msg As String

            ' Only one of the two index modes is visible at a time; the single index path skips
            ' the range checks.
            If (Not txtIndex.Visible) Then
                GoTo AllIndexesCheck
            End If

            If (txtIndex.Text.Length <= 0) Then
                msg = "Index value not specified"
                MyMsgBoxExclamation(msg)
                Exit Sub
            End If

            RecIndex4 = ValInt32(txtIndex.Text)
            If (RecIndex4 < MinRecordIndex4 Or RecIndex4 > MaxRecordIndex4) Then
                msg = "Index value of " & RecIndex4 & " is out of range."
                MyMsgBoxExclamation(msg)
                TextBoxHighlight(txtIndex)
                Exit Sub
            End If

            SelectedStartRecIndex4 = RecIndex4
            SelectedEndRecIndex4 = RecIndex4
            ' Only the single index is remembered; the range is rebuilt from the database each
            ' time.
            RegistryWriteInt32(REG_REC_INDEX, RecIndex4)

            GoTo isOK

AllIndexesCheck:

            ' Neither box is visible: only the database name is returned and both indexes keep the
            ' -1 set in Me_Load.
            If (Not txtStartIndex.Visible) Then
                GoTo isOK
            End If

            If (txtStartIndex.Text.Length <= 0) Then
                msg = "Start index value not specified"
                MyMsgBoxExclamation(msg)
                Exit Sub
            End If

            If (txtEndIndex.Text.Length <= 0) Then
                msg = "End index value not specified"
                MyMsgBoxExclamation(msg)
                Exit Sub
            End If

            StartIndex4 = ValInt32(txtStartIndex.Text)
            EndIndex4 = ValInt32(txtEndIndex.Text)

            If (StartIndex4 < MinRecordIndex4 Or StartIndex4 > MaxRecordIndex4) Then
                msg = "Start index value of " & StartIndex4 & " is out of range."
                MyMsgBoxExclamation(msg)
                TextBoxHighlight(txtStartIndex)
                Exit Sub
            End If

            If (EndIndex4 < MinRecordIndex4 Or EndIndex4 > MaxRecordIndex4) Then
                msg = "End index value of " & EndIndex4 & " is out of range."
                MyMsgBoxExclamation(msg)
                TextBoxHighlight(txtEndIndex)
                Exit Sub
            End If

            If (StartIndex4 > EndIndex4) Then
                msg = "Start index value is greater than End index."
                MyMsgBoxExclamation(msg)
                TextBoxHighlight(txtStartIndex)
                TextBoxHighlight(txtEndIndex)
                Exit Sub
            End If

            SelectedStartRecIndex4 = StartIndex4
            SelectedEndRecIndex4 = EndIndex4
isOK:
            SelectedDbName = List1.Text

            If (OkayToProcessAllFlag) Then
                ProcessAllFlag = CheckBoxIsChecked(chkProcessAll)
                RegistryWriteBoolean(REG_PROCESS_ALL_FLAG, ProcessAllFlag)
            End If

            ReturnValue = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

	End Sub

    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Runs only on the first activation after Me_Load, so later reactivations keep the user's
        ' edits.
        If (Not ThisFormFtt) Then Exit Sub
        ThisFormFtt = False

        Try

            Dim UseFlag As Boolean
            Dim OnlyLabelMainFlag As Boolean
            Dim OnlyLabelAllFlag As Boolean
            Dim DBName As String
            Dim i As Integer
            Dim msg As String
            Dim DestFlag As String
            Dim WW As Integer
            Dim ST As Integer

            ' OptionMask bits: 8 adds "Destination" to the title, 512 hides the single index, 1024
            ' together with 512 shows the start/end range, 1 limits the list to GETIN and GETOUT,
            ' 64 or 128 add "to rename" or "to delete", 256 hides None, and 2048 allows the
            ' process-all check box.
            If ((OptionMask And 8) <> 0) Then
                DestFlag = " Destination"
            Else
                DestFlag = ""
            End If

            msg = "Select" & DestFlag & " Getin/Getout Database"

            ' With 512 set and 1024 clear, no index box is shown and both returned indexes stay
            ' -1.
            If ((OptionMask And 512) <> 0) Then
                OnlyLabelMainFlag = False
                If ((OptionMask And 1024) <> 0) Then
                    OnlyLabelAllFlag = True
                    msg = msg & " And Index Range"
                Else
                    OnlyLabelAllFlag = False
                End If
            Else
                OnlyLabelMainFlag = True
                OnlyLabelAllFlag = False
                msg = msg & " And Index"
            End If

            txtIndex.Visible = OnlyLabelMainFlag
            lblIndex.Visible = OnlyLabelMainFlag
            Toolbar1.Visible = OnlyLabelMainFlag
            txtStartIndex.Visible = OnlyLabelAllFlag
            lblStartIndex.Visible = OnlyLabelAllFlag
            txtEndIndex.Visible = OnlyLabelAllFlag
            lblEndIndex.Visible = OnlyLabelAllFlag
            chkProcessAll.Visible = OkayToProcessAllFlag

            SqdbGetDatabaseList()
            ListBoxClear(List1)

            For i = 1 To (GlobSqdbNDatabase)
                DBName = GlobSqdbDatabaseName(i)
                UseFlag = True

                If ((OptionMask And 1) <> 0) Then
                    UseFlag = False
                    ' The comparison ignores case, so "getin" also passes.
                    If (StrComp(DBName, "GETOUT", CompareMethod.Text) = 0) Then
                        UseFlag = True
                    ElseIf (StrComp(DBName, "GETIN", CompareMethod.Text) = 0) Then
                        UseFlag = True
                    End If
                End If

                If (UseFlag) Then
                    ListBoxAddItem(List1, DBName, i, False)
                End If
            Next i

            If ((OptionMask And 64) <> 0) Then
                msg = msg & " to rename"
            ElseIf ((OptionMask And 128) <> 0) Then
                msg = msg & " to delete"
            End If

            Me.Text = msg
            ListBoxSetListIndexByItem(List1, SelectedDbName)

            If ((OptionMask And 256) <> 0) Then
                cmdNone.Visible = False
                ' Centres OK and Cancel with a 16 pixel gap, e.g. a client width of 565 gives WW
                ' 282, so OK ends at 274 and Cancel starts at 290.
                WW = Me.ClientRectangle.Width \ 2
                cmdOK.Left = (WW - 8) - cmdOK.Width
                cmdCancel.Left = WW + 8
            Else
                cmdNone.Visible = True
                cmdOK.Left = 72
                cmdCancel.Left = 280
            End If

            If (OkayToProcessAllFlag) Then
                ' Defaults to checked when nothing has been stored yet.
                CheckBoxSetValue(chkProcessAll, RegistryReadBoolean(REG_PROCESS_ALL_FLAG, True))
            End If

            If (txtIndex.Visible) Then
                ' Defaults to 1 when no index has been stored; MeListUpdate then clamps it into
                ' range.
                ST = RegistryReadInt32(REG_REC_INDEX, 1)
                txtIndex.Text = ST.ToString
            End If

            SetFocusTo(List1)
            MeListUpdate()


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

	End Sub

	Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F11/F12 navigation applies only in single index mode.
        If (Not txtIndex.Visible) Then Return

        Select Case e.KeyCode
            Case Keys.F11
                e.Handled = True
                If (e.Control) Then
                    NavFirst()
                Else
                    NavPrevious()
                End If
            Case Keys.F12
                e.Handled = True
                If (e.Control) Then
                    NavLast()
                Else
                    NavNext()
                End If
        End Select

	End Sub

	Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim KeyAscii As Integer

        KeyAscii = VB.Asc(eventArgs.KeyChar)

        If (KeyAscii < 48) Then Exit Sub
        If (KeyAscii > 57) Then Exit Sub

        If (Not txtIndex.Visible) Then
            Exit Sub
        End If

        ' A digit typed anywhere on the form jumps into txtIndex and starts a new value with that
        ' digit. KeyPreview is turned off so the following keys go only to the text box;
        ' txtIndex_Leave turns it back on.
        eventArgs.Handled = True
        SetFocusTo(txtIndex)
        KeyPreview = False
        ' Lets the focus change finish before the text is replaced.
        DoEvents()
        txtIndex.Text = VB.Chr(KeyAscii)
        txtIndex.SelectionStart = txtIndex.Text.Length

	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ThisFormFtt = True

            ' Cancel, None and closing the window all leave these defaults; only MeOk sets Ok.
            ReturnValue = MsgBoxResult.Cancel
            ProcessAllFlag = False
            SelectedStartRecIndex4 = -1
            SelectedEndRecIndex4 = -1

            UseMainIcon(Me)
            BlueOrBlackInitAll(Me, 1)

            lblSqdbDatabase.Text = ""
            lblIndexRange.Text = ""
            txtIndex.Visible = False
            lblIndex.Visible = False
            txtStartIndex.Visible = False
            lblStartIndex.Visible = False
            txtEndIndex.Visible = False
            lblEndIndex.Visible = False
            chkProcessAll.Visible = False

            ' OptionMask is read here and in Me_Activated, so the caller must set it before
            ' showing the form.
            OkayToProcessAllFlag = ((OptionMask And 2048) <> 0)

            SelectAllOnEnterTextBox(txtStartIndex)
            SelectAllOnEnterTextBox(txtEndIndex)

            ToolbarInitialize()

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

	Private Sub List1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles List1.KeyDown

        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            MeOk()
        End If

    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles List1.SelectedIndexChanged
        MeListUpdate()
    End Sub

    ''' <summary>
    ''' Reads the record count of the selected database and shows it as the valid index range. An
    ''' empty database gives Min 1 and Max 0, so the label reads "empty" and MeOk rejects every
    ''' index.
    ''' </summary>
    Private Sub MeListUpdate()

        Try

            Dim DBName As String
            Dim OpenFlag As Boolean
            Dim TextValue As String

            DBName = ListBoxGetItemText(List1, List1.SelectedIndex).Trim

            SqdbDatabaseOpen(DBName, 0, OpenFlag)
            ' When OpenFlag comes back True, the range and labels from the previous selection stay
            ' as they were.
            If (OpenFlag) Then Exit Sub

            MinRecordIndex4 = 1
            MaxRecordIndex4 = SqdbDatabaseNRec4
            SqdbDatabaseClose()

            If (MinRecordIndex4 > MaxRecordIndex4) Then
                TextValue = "empty"
            ElseIf (MinRecordIndex4 = MaxRecordIndex4) Then
                TextValue = MinRecordIndex4.ToString
            Else
                TextValue = MinRecordIndex4 & " to " & MaxRecordIndex4
            End If
            lblIndexRange.Text = " " & TextValue & " "
            lblSqdbDatabase.Text = " " & DBName & " "

            If (txtIndex.Visible) Then
                With txtIndex
                    Dim Index As Integer = ValInt32(.Text)
                    ' Clamps the index into the new range, e.g. "250" with 120 records becomes
                    ' "120". Because the checks are ElseIf, an empty database (Max 0) leaves "1".
                    If (Index < MinRecordIndex4) Then
                        Index = MinRecordIndex4
                    ElseIf (Index > MaxRecordIndex4) Then
                        Index = MaxRecordIndex4
                    End If
                    .Text = Index.ToString
                    .SelectAll()
                    .Refresh()
                End With
                UpdateToolbar()
            ElseIf (txtStartIndex.Visible) Then
                ' Range mode resets to the whole database whenever the selection changes, so any
                ' range typed for the previous database is replaced.
                txtStartIndex.Text = MinRecordIndex4.ToString
                txtEndIndex.Text = MaxRecordIndex4.ToString
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

	Private Sub List1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.DoubleClick
        MeOk()
    End Sub

    Private Sub txtIndex_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIndex.KeyDown

        If (eventArgs.KeyCode = Keys.Enter) Then
            eventArgs.Handled = True
            MeOk()
        End If

    End Sub

    Private Sub txtIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIndex.KeyPress
        KeyPressForceNumericValue(e, 64)
	End Sub

	Private Sub txtIndex_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtIndex.Leave
        KeyPreview = True
	End Sub
	
    Private Sub txtEndIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndIndex.KeyPress
        KeyPressForceNumericValue(e, 0)
	End Sub

    Private Sub txtStartIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartIndex.KeyPress
        KeyPressForceNumericValue(e, 0)
    End Sub

    Private Sub ToolbarInitialize()

        Try

            TbInit(Toolbar1, MasterImageList, TB)

            TbAdd(Toolbar1, TB(IM.NAV_FIRST), ImgV.Arrow_Left_Top, "First  (Ctrl+F11)")
            TbAdd(Toolbar1, TB(IM.NAV_PREVIOUS), ImgV.Arrow_Left, "Previous  (F11)")
            TbAdd(Toolbar1, TB(IM.NAV_NEXT), ImgV.Arrow_Right, "Next  (F12)")
            TbAdd(Toolbar1, TB(IM.NAV_LAST), ImgV.Arrow_Right_Top, "Last  (Ctrl+F12)")
            TbMinimizeWidth(Toolbar1, False)

            ' Centres the toolbar under txtIndex; with txtIndex at 245 and 96 wide and a 102 wide
            ' toolbar, it lands at 242.
            Toolbar1.Left = txtIndex.Left + ((txtIndex.Width - Toolbar1.Width) \ 2)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked

        ' Stops a second click from being handled while a navigation is still running.
        Static InThisProc As Boolean

        If (InThisProc) Then Exit Sub
        InThisProc = True

        Dim TagV As Double = Val(eventArgs.ClickedItem.Tag)

        If (TagV = TB(IM.NAV_FIRST)) Then
            NavFirst()
        ElseIf (TagV = TB(IM.NAV_PREVIOUS)) Then
            NavPrevious()
        ElseIf (TagV = TB(IM.NAV_NEXT)) Then
            NavNext()
        ElseIf (TagV = TB(IM.NAV_LAST)) Then
            NavLast()
        End If

        InThisProc = False

    End Sub

    Private Sub NavFirst()
        If (CurRecIndex4 = MinRecordIndex4) Then Exit Sub
        ChangeRecordIndex(MinRecordIndex4)
    End Sub

    Private Sub NavPrevious()
        ' Uses <= so an index typed below the range can't step further down.
        If (CurRecIndex4 <= MinRecordIndex4) Then Exit Sub
        ChangeRecordIndex((CurRecIndex4 - 1))
    End Sub

    Private Sub NavNext()
        If (CurRecIndex4 >= MaxRecordIndex4) Then Exit Sub
        ChangeRecordIndex((CurRecIndex4 + 1))
    End Sub

    Private Sub NavLast()
        If (CurRecIndex4 = MaxRecordIndex4) Then Exit Sub
        ChangeRecordIndex(MaxRecordIndex4)
    End Sub

    Private Sub ChangeRecordIndex(ByVal NewRecIndex As Integer)

        Try

            ' Setting the text fires txtIndex_TextChanged, which updates CurRecIndex4 and the
            ' toolbar; CurRecIndex4 is not set anywhere else.
            If (NewRecIndex = CurRecIndex4) Then Exit Sub

            txtIndex.Text = NewRecIndex.ToString

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub UpdateToolbar()

        Try

            Dim e As Boolean

            ' First and Previous share one enabled state, and Next and Last share the other.
            e = (CurRecIndex4 > MinRecordIndex4)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_FIRST), e)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_PREVIOUS), e)
            e = (CurRecIndex4 < MaxRecordIndex4)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_NEXT), e)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.NAV_LAST), e)


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtIndex_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIndex.TextChanged
        CurRecIndex4 = ValInt32(txtIndex.Text)
        UpdateToolbar()
    End Sub

End Class
