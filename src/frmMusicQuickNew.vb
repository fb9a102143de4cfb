Imports VB = Microsoft.VisualBasic
Friend Class frmMusicQuickNew
	Inherits System.Windows.Forms.Form
	
	'Public Members
    '   You can set these before calling ShowDialog
	Public NewFlag As Boolean
	Public QuickListName As String
    Public Description As String
    Public RemoveWhenLoadedFlag As Boolean
	Public CloseWindowWhenLoadedFlag As Boolean
	Public ReturnValue As MsgBoxResult
	'Public types
	'   None
	'Private Constant Definitions
    Private Const NO_DESCRIPTION As String = "<no description>"
	'Private Member Variables
    Dim ThisFormFtt As Boolean = True
    Dim SaveRemoveWhenLoadedFlag As Boolean
    Dim SaveCloseWindowWhenLoadedFlag As Boolean
    Dim SaveDescription As String
    Dim SaveListName As String
    '-----------------------------------------------------------------------------

	
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

	''' <summary>
	''' Copies the entered values to the public members and closes, unless a new name clashes with
	''' an existing list.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		Dim QuickListNameTemp As String
		
		Try
			
			QuickListNameTemp = (txtQuickListName.Text.Trim)
			
			If NewFlag Then
				' The existence check runs only for a new list. When editing, the name box is
				' read-only, so the name cannot change.
				If Csds2X.MusicQuick.ListExists(QuickListNameTemp) Then
					'record already exists: if the name was not changed, just update
					If StrComp(QuickListName, QuickListNameTemp, CompareMethod.Text) <> 0 Then
						'name has changed, check for new name on file
						Dim rtn As MsgBoxResult
						rtn = MyMsgBox2X.MyMsgBox2("Quick list " & QuickListNameTemp & " already exists." & vbCrLf & _
						vbCrLf & _
						"Delete it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
						If rtn = MsgBoxResult.Yes Then
							Csds2X.MusicQuick.ListDelete(QuickListNameTemp)
						End If
					End If
					' Checked again after the prompt: the list still exists if the user answered
					' No, or if the typed name matched QuickListName and no prompt was shown. In
					' that case the dialog stays open with the name highlighted.
					If Csds2X.MusicQuick.ListExists(QuickListNameTemp) Then
						Misc.SetFocusTo(txtQuickListName)
                        Misc.TextBoxHighlight(txtQuickListName)
						Exit Sub
					End If
				End If
			End If
			
			'add/update name
			QuickListName = QuickListNameTemp
			
			'add/update description
            Description = txtDescription.Text.Trim()
			
			RemoveWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkRemoveWhenLoaded)
			CloseWindowWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded)
			
			ReturnValue = MsgBoxResult.Ok
            ' A blank description goes back to the caller as the placeholder text, never as an
            ' empty string.
            If Description.Trim.Length <= 0 Then Description = NO_DESCRIPTION
			Me.Close()
			
		Catch excep As Exception
			ExceptionRout.ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
		Try
			
			txtQuickListName.Text = (SaveListName.Trim)
            txtDescription.Text = (SaveDescription.Trim)
			CheckBoxRoutX.CheckBoxSetValue(chkRemoveWhenLoaded, SaveRemoveWhenLoadedFlag)
			CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, SaveCloseWindowWhenLoadedFlag)
			
		Catch excep As Exception
			ExceptionRout.ExceptionMessage(excep, "")
			
		End Try
	End Sub
	
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try

            '---------------------------------------------
            If ThisFormFtt Then
                ' Activated fires each time the form regains focus. The snapshot for Reset is
                ' taken only once, after Load has filled the controls with the caller's values.
                ThisFormFtt = False
                
                SaveListName = txtQuickListName.Text
                SaveDescription = txtDescription.Text
                SaveRemoveWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkRemoveWhenLoaded)
                SaveCloseWindowWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded)

                If NewFlag Then
                    Misc.SetFocusTo(txtQuickListName)
                Else
                    Misc.SetFocusTo(txtDescription)
                End If
            End If
            '---------------------------------------------
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Cancel is the default result. Only the OK path sets Ok, so closing by Cancel, Escape
            ' or Ctrl+Q reports Cancel.
            ReturnValue = MsgBoxResult.Cancel
            ThisFormFtt = True

            '---------------------------------------------
            If String.IsNullOrEmpty(Description) OrElse Description.Trim.Length <= 0 Then Description = NO_DESCRIPTION

            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            SetPictureRout.FormSetIcon(Me, ImageNumber.MENU_RED_STAR)
            SetPictureRout.ButtonSetPicture(cmdReset, ImageNumber.ARROW_REVERSE_SPIN_PAGE_VIEW_RED, 0)
            CsdsX.FieldImageInit(Me.FieldImage0, ImageNumber.LINED_PAPER_ICON, Me.lblHeaderFile)
            CsdsX.FieldImageInit(Me.FieldImage1, ImageNumber.MENU_BLUE, Me.lblHeaderDescription)
            If NewFlag Then
                Me.Text = "New Music Quick List"
            Else
                Me.Text = "Edit Music Quick List - " & QuickListName

                With txtQuickListName
                    .ReadOnly = True
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .TabStop = False
                End With

            End If
            ' QuickListName must be set before ShowDialog, even to "". Trim on Nothing throws, and
            ' the rest of the setup is then skipped.
            txtQuickListName.Text = QuickListName.Trim
            txtDescription.Text = Description.Trim
            CheckBoxRoutX.CheckBoxSetValue(chkRemoveWhenLoaded, RemoveWhenLoadedFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, CloseWindowWhenLoadedFlag)

            If QuickListName.Length <= 0 Then
                lblHeader.Text = "Enter information for new quick list"
            Else
                lblHeader.Text = "Edit information for quick list"
            End If

            If QuickListName = "" And Description = NO_DESCRIPTION Then
                cmdReset.Visible = False
            End If

            '--------------------------------------------
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtDescription)
            '--------------------------------------------
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub txtDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription.TextChanged
        UpdateOK()
	End Sub

	Private Sub txtQuickListName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuickListName.Enter
        ' Highlighting applies only in new mode, because the name cannot be edited otherwise.
        If NewFlag Then Misc.TextBoxHighlight(txtQuickListName)
	End Sub

	Private Sub txtQuickListName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuickListName.TextChanged
        UpdateOK()
	End Sub

    Private Sub UpdateOK()
        ' OK is enabled only while the name has non-blank text. The name box converts input to
        ' upper case.
        cmdOK.Enabled = (txtQuickListName.Text.Trim.Length > 0)
    End Sub
End Class
