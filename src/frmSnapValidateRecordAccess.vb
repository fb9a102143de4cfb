Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSnapValidateRecordAccess
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load sets this to Cancel, and only a fully valid OK sets Ok. Cancel, Escape or Ctrl+Q leave
    ''' Cancel, so callers must check it before reading the other fields.
    ''' </summary>
    Public ReturnValue As MsgBoxResult
	
    Public EndRec4 As Int32
    Public StartRec4 As Int32
	''' <summary>
	''' On return, -1 means no limit and a positive value is the chosen handle. On entry, a positive
	''' value ticks the limit box, and a negative one is shown as 0.
	''' </summary>
	Public HandleToLimit As Short
    Public SkipPrivateFlag As Boolean
	Public DeleteDuplicatesFlag As Boolean 'IN AND OUT!
    Public DeleteSuperfluousFlag As Boolean 'IN AND OUT!
    Public TimeLimitFlag As Boolean 'IN AND OUT!
    Public ShowWhyNotFlag As Boolean
    Public SearchOnAuthorFlag As Boolean
    Public AuthorEqualFlag As Boolean
    Public AuthorUserId As Short
	
    Private Sub chkLimitOnHandle_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimitOnHandle.CheckStateChanged
		lblHandle.Visible = CheckBoxIsChecked(chkLimitOnHandle)
        txtHandle.Visible = CheckBoxIsChecked(chkLimitOnHandle)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
	
	Private Sub cmdMax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMax.Click
        txtEndRec.Text = SnapshotDatabaseNRec4.ToString()
        SetFocusTo(txtEndRec)
	End Sub
	
	Private Sub cmdSameAsStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSameAsStart.Click
		MeSameStartAs()
	End Sub
	
	Private Sub MeSameStartAs()
		
        txtEndRec.Text = txtStartRec.Text
        SetFocusTo(txtEndRec)
    End Sub
	
	Private Sub txtEndRec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndRec.TextChanged
		UpdateNRecInRange()
	End Sub
	
	Private Sub txtEndRec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndRec.Leave
        txtEndRec.SelectionStart = 0
        UpdateNRecInRange()
	End Sub
	
    Private Sub txtStartRec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartRec.TextChanged
        UpdateNRecInRange()
    End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try

            Dim Msg As String
            Dim TmpHandle As Short
            Dim CallName As String

            StartRec4 = NetMisc.ValInt32(txtStartRec.Text)
            ' Start is checked first because the end check depends on StartRec4. Failed checks
            ' still leave the parsed values in StartRec4 and EndRec4.
            If StartRec4 < 1 Or StartRec4 > SnapshotDatabaseNRec4 Then
                Msg = "Start record index (" & StartRec4 & ") must be between 1 and " & SnapshotDatabaseNRec4 & " inclusive."
                MyMsgBoxExclamation(Msg)
                SetFocusTo(txtStartRec)
                Exit Sub
            End If
            EndRec4 = NetMisc.ValInt32(txtEndRec.Text)
            ' Start equal to end is allowed and selects one record.
            If EndRec4 < StartRec4 Or EndRec4 > SnapshotDatabaseNRec4 Then
                Msg = "End record index (" & EndRec4 & ") must be between start record index (" & StartRec4 & ") and " & SnapshotDatabaseNRec4 & " inclusive."
                MyMsgBoxExclamation(Msg)
                SetFocusTo(txtEndRec)
                Exit Sub
            End If
            SkipPrivateFlag = CheckBoxIsChecked(chkSkipPrivate)
            DeleteDuplicatesFlag = CheckBoxIsChecked(chkDeleteDuplicates)
            DeleteSuperfluousFlag = CheckBoxIsChecked(chkDeleteSuperfluous)
            TimeLimitFlag = CheckBoxIsChecked(chkTimeLimit)
            ShowWhyNotFlag = CheckBoxIsChecked(chkShowWhyNot)

            If CheckBoxIsChecked(chkLimitOnHandle) Then
                CallName = txtHandle.Text.Trim()
                TmpHandle = FirstHandleFromString(CallName)
                ' Zero or a negative result means the text gave no usable handle, so the dialog
                ' stays open.
                If TmpHandle <= 0 Then
                    Msg = ("Invalid call or handle: " & CallName)
                    MyMsgBoxExclamation(Msg)
                    SetFocusTo(txtHandle)
                    Exit Sub
                End If
                HandleToLimit = TmpHandle
            Else
                HandleToLimit = -1
            End If
            ' SearchOnAuthorFlag is kept in step by the author checkbox handler. When it is off,
            ' AuthorUserId and AuthorEqualFlag keep the values the caller passed in.
            If Me.SearchOnAuthorFlag Then
                AuthorUserId = ComboBoxGetSelectedItemId(comboAuthor)
                AuthorEqualFlag = optAuthorEqual.Checked
            End If
            ReturnValue = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        UpdateNRecInRange()
    End Sub

    Private Sub txtHandle_Leave( _
    ByVal eventSender As System.Object, _
    ByVal eventArgs As System.EventArgs) _
    Handles txtHandle.Leave
        Try
            Dim Call0 As String
            Dim Handle0 As Short

            Call0 = txtHandle.Text.Trim()
            ' Abbreviations are expanded only here, not in OK. OK parses whatever text this
            ' handler leaves.
            Call AbbreviationDatabase.AbbreviationsExpandInsideString(Call0, 0, 1)
            Handle0 = FirstHandleFromString(Call0)

            ' When a handle is found, the box is rewritten as "name (handle)". Otherwise the typed
            ' text stays as it is.
            If Handle0 > 0 Then
                'If greater than 0, then it is a real handle...

                txtHandle.Text = (ListDatabase.HandleToCallName(Handle0) & " (" & Handle0 & ")")
                TextBoxHighlight(txtHandle)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtStartRec_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartRec.Leave
        txtStartRec.SelectionStart = 0
        UpdateNRecInRange()
    End Sub

    Private Sub UpdateNRecInRange()
        Try
            Dim EndRec5 As Int32
            Dim StartRec5 As Int32

            StartRec5 = NetMisc.ValInt32(txtStartRec.Text)
            EndRec5 = NetMisc.ValInt32(txtEndRec.Text)
            If StartRec5 < 1 Or StartRec5 > EndRec5 Or EndRec5 > SnapshotDatabaseNRec4 Then
                Me.lblNRecInRange.Text = "Record range is invalid"
            Else
                ' The range is inclusive at both ends. Start 3 and end 7 gives 5 records.
                lblNRecInRange.Text = (Plural(EndRec5 - StartRec5 + 1, "record", 512) & "in range")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.ReturnValue = MsgBoxResult.Cancel
        Try

            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            UseMainIcon(Me)

            BlueOrBlackInitAll(Me, 1)

            lblNRecInRange.Text = ""

            Dim MaxLen As Integer
            ' The boxes accept no more digits than the record count has. With 12345 records the
            ' limit is 5.
            MaxLen = SnapshotDatabaseNRec4.ToString().Length
            txtStartRec.MaxLength = MaxLen
            txtEndRec.MaxLength = MaxLen
            cmdMax.Text = "max=" & SnapshotDatabaseNRec4
            txtStartRec.Text = (1).ToString()
            txtEndRec.Text = SnapshotDatabaseNRec4.ToString()

            ' This turns the -1 "no limit" value into 0 before looking up a name for the box.
            If Me.HandleToLimit < 0 Then
                Me.HandleToLimit = 0
            End If
            txtHandle.Text = ListDatabase.HandleToCallName(Me.HandleToLimit) & " (" & Me.HandleToLimit & ")"
            TextBoxHighlight(txtHandle)
            CheckBoxSetValue(chkSkipPrivate, SkipPrivateFlag)
            CheckBoxSetValue(chkDeleteDuplicates, DeleteDuplicatesFlag)
            CheckBoxSetValue(chkDeleteSuperfluous, DeleteSuperfluousFlag)
            CheckBoxSetValue(chkTimeLimit, TimeLimitFlag)
            CheckBoxSetValue(chkShowWhyNot, ShowWhyNotFlag)

            'Setting checkbox value causes the CheckStateChanged event to execute
            'which makes the handle textbox visible if the checkbox is checked...

            Dim NewVisible As Boolean
            ' CheckStateChanged fires only on a change. When the box stays unchecked the handler
            ' does not run, so visibility is set here directly.
            NewVisible = (HandleToLimit > 0)
            CheckBoxSetValue(chkLimitOnHandle, NewVisible)

            lblHandle.Visible = NewVisible
            txtHandle.Visible = NewVisible

            ' A change here runs the author handler, which rereads SearchOnAuthorFlag from the
            ' box. The later UpdateFlagVisibility covers the case where nothing changed.
            CheckBoxSetValue(chkSearchOnAuthor, SearchOnAuthorFlag)

            ' Both buttons are set so exactly one is checked whatever AuthorEqualFlag holds.
            optAuthorEqual.Checked = AuthorEqualFlag
            optAuthorNotEqual.Checked = Not AuthorEqualFlag

            ComboBoxAutoIncrementEnable(comboAuthor)
            UserFillComboBox(comboAuthor, 450)
            ' The author list must be filled before the stored AuthorUserId can be selected in it.
            ComboBoxSetListIndexByItemData(comboAuthor, AuthorUserId, 0)

            UpdateFlagVisibility()
            Me.panelAuthor.BackColor = Color.Transparent

            SelectAllOnEnterTextBox(txtStartRec)
            SelectAllOnEnterTextBox(txtEndRec)
            SelectAllOnEnterTextBox(txtHandle)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtEndRec_KeyPress( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtEndRec.KeyPress

        KeyPressForceNumericValue(e, 64)
    End Sub


    Private Sub txtStartRec_KeyPress( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtStartRec.KeyPress
        KeyPressForceNumericValue(e, 64)
    End Sub

    Private Sub chkSearchOnAuthor_CheckStateChanged( _
    ByVal eventSender As System.Object, _
    ByVal eventArgs As System.EventArgs) _
    Handles chkSearchOnAuthor.CheckStateChanged
        Try
            Me.SearchOnAuthorFlag = CheckBoxIsChecked(chkSearchOnAuthor)
            UpdateFlagVisibility()
            If Me.SearchOnAuthorFlag Then
                SetFocusTo(comboAuthor)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateFlagVisibility()
        Try
            panelAuthor.Visible = SearchOnAuthorFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
