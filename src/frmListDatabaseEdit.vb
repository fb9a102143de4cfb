Option Strict Off
Option Explicit On

Imports csds2
Imports DevExpress.XtraGrid.Views.Grid

Friend Class frmListDatabaseEdit
	Inherits System.Windows.Forms.Form

	' This form is used to edit the List Database.
	
	Private Enum IM
		''' <summary>
		''' Indexes into TB. New entries must go before dimension, which sizes the array.
		''' </summary>
		ADD
		EDIT
		DELETE
		VIEW_DEFINITION
		XREF
        GLOSSARY
        GRID_CUSTOMIZE
		dimension
	End Enum
	
	' constants
	Const GRID_SAVE As String = "ListEditDb"

	' form Private variables
    Private ThisFormFtt As Boolean = True
    ''' <summary>
    ''' Next-handle counters for admin and user records, seeded from the list database in MeInit.
    ''' </summary>
    Private MeLastNorleniaHandle As Short
    Private MeLastUserHandle As Short
	Private MsgTitle As String ' Used by MyMsgBox (My).
	Private EditInProgressFlag As Boolean ' When (True), currently in the middle of editing and record.
	Private NewRecordFlag As Boolean ' When (True), adding new record.
	Private EditIRec As Integer ' Pointer of SELECTED record to edit (or 0 if new record).
	Private EditSaveTextStr As String ' prior string, will be compared to (potentially) modified string.
	Private EditListDbRec As ListDbRecord ' editing work area.
    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable ' This is the GRID

    ' The following constants must match the grid column names
    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_CALL_TYPE As String = "Type"
    Private Const FIELDNAME_NUM_PARTS As String = "Parts"
    Private Const FIELDNAME_NUM_DANCERS As String = "Dancers"
    Private Const FIELDNAME_FLAGS As String = "Flags"
    Private Const FIELDNAME_LEVEL As String = "Level"
    Private Const FIELDNAME_HANDLE As String = "Handle"
    Private Const FIELDNAME_IREC As String = "ID"
    Private Const FIELDNAME_ORDINAL As String = "Ordinal"
    Private Const FIELDNAME_COOP_WEEK As String = "CoopWeek"
    Private Const FIELDNAME_COOP_MODULE As String = "CoopModule"

	''' <summary>
	''' Toolbar button identifiers, filled by TbInit and compared against the clicked item's Tag.
	''' </summary>
	Private TB(IM.dimension) As Integer
	
	''' <summary>
	''' Enables or disables the record commands: Edit menu, Close, the add/edit/delete buttons and
	''' the context-menu edit/delete.
	''' </summary>
	Private Sub MeEnableMenu(ByVal BoolVal As Boolean)
		
		Try
			Dim V As Boolean
			
			' Menus and toolbar buttons stay disabled during an edit, whatever the caller passes.
			V = BoolVal And (EditInProgressFlag = False)
			
			mnuEditMenu.Enabled = V ' parent menu is grayed
			mnuClose.Enabled = V
			
			ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.ADD), V)
			ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.EDIT), V)
			ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.DELETE), V)

			mnuEdit2.Enabled = V
			mnuDelete2.Enabled = V

		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	''' <summary>
	''' Opens the edit box for a new record or for the focused grid row, and loads the record into
	''' the controls. Fields are locked by access rights.
	''' </summary>
	Private Sub MeEditRecord(ByVal NewFlag As Boolean)
		Dim AccessFlag As Boolean
		Dim HSec As Integer
		Dim Text As String
		
		Try
			NewRecordFlag = NewFlag
			
			If NewRecordFlag = True Then
				' add a new record
				If USERROUTX.UserIsAdmin() Then
					' The next handle is claimed as soon as the edit box opens. MeCancelEdits
					' gives it back; admin and non-admin records draw on separate counters.
					MeLastNorleniaHandle = MeLastNorleniaHandle + 1
					EditListDbRec.Handle = MeLastNorleniaHandle
				Else
					MeLastUserHandle = MeLastUserHandle + 1
					EditListDbRec.Handle = MeLastUserHandle
				End If
				
				EditListDbRec.Text = ""
				EditListDbRec.CallType = "N"
				EditListDbRec.NPart = 0
				EditListDbRec.NDancer = 8
				EditListDbRec.FlagMask = 0
				EditListDbRec.UserId = USERROUTX.CurrentUserId
	            EditListDbRec.LevelStr = LEVROUTX.LevelIndToLevelStr(1, 0)
	            EditListDbRec.CoopModule = 0
	            EditListDbRec.CoopWeek = 0
	            EditListDbRec.Ordinal = 0

			Else
				EditIRec = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
				' Zero or less means no focused row. The method exits before any edit state
				' changes.
				If EditIRec <= 0 Then Exit Sub
				EditListDbRec = MASTERX.EditListDbMasterRec(EditIRec)
			End If
			
			' Only trailing blanks are trimmed here, but save trims both ends. Stored text with
			' leading blanks therefore counts as changed and gets relinked on save.
			Text = EditListDbRec.Text.TrimEnd()
			
			EditSaveTextStr = Text
			If NewRecordFlag = True Then
				AccessFlag = True
			ElseIf USERROUTX.UserIsAdmin() Then 
				AccessFlag = True
			Else
				' Non-admin users get full access only to records with handles of 20000 or more.
				' Below that, type, text, part and dancer counts and most flags are disabled.
				' Level, ordinal, coop fields and the Garbage, Asymmetric and Skip flashcard boxes
				' stay editable.
				If EditListDbRec.Handle < 20000 Then
					AccessFlag = False
				Else
					AccessFlag = True
				End If
			End If
			optD.Enabled = AccessFlag
			optF.Enabled = AccessFlag
			optI.Enabled = AccessFlag
			optN.Enabled = AccessFlag
			optP.Enabled = AccessFlag
			optY.Enabled = AccessFlag
			optM.Enabled = AccessFlag
			optZ.Enabled = AccessFlag
			txtEditText.Enabled = AccessFlag
			comboNDan.Enabled = AccessFlag
			comboNPart.Enabled = AccessFlag
			chkFirstPart.Enabled = AccessFlag
			chkLastPart.Enabled = AccessFlag
			chkMirrorSame.Enabled = AccessFlag
			chkSexDependent.Enabled = AccessFlag
			chkNoDivide.Enabled = AccessFlag
			chkSpaceInvader.Enabled = AccessFlag
			chkRequiresFlow.Enabled = AccessFlag
			chkPseudoTwoDancer.Enabled = AccessFlag
			
			' The notice is shown only when fields are locked.
			lblNoAccess.Visible = AccessFlag = False
			
			MeEnableMenu(False)
			EditInProgressFlag = True
			If NewRecordFlag = True Then
				GroupBoxEdit.Text = "Enter new record"
			Else
				GroupBoxEdit.Text = "Edit record"
			End If
			
			cmdSaveEdits.Visible = True
			cmdCancelEdits.Visible = True
			
			txtEditText.Text = Text
			
			Select Case EditListDbRec.CallType
	            Case "D"
	                optD.Checked = True
	            Case "F"
	                optF.Checked = True
	            Case "I"
	                optI.Checked = True
	            Case "N"
	                optN.Checked = True
	            Case "P"
	                optP.Checked = True
	            Case "Y"
	                optY.Checked = True
	            Case "M"
	                optM.Checked = True
	            Case "Z"
	                optZ.Checked = True
			End Select
			
			ComboBoxRoutX.ComboBoxSetListIndexByItem(comboNPart, EditListDbRec.NPart.ToString)
			ComboBoxRoutX.ComboBoxSetListIndexByItem(comboNDan, EditListDbRec.NDancer.ToString)
	        ' These bit values must match the ones OR-ed in cmdSaveEdits_Click. For example, mask
	        ' 1033 (1+8+1024) checks Garbage, First part and Asymmetric.
	        CheckBoxRoutX.CheckBoxSetValue(chkGarbage, (EditListDbRec.FlagMask And 1) <> 0)
	        CheckBoxRoutX.CheckBoxSetValue(chkAsymmetric, (EditListDbRec.FlagMask And 1024) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkSexDependent, (EditListDbRec.FlagMask And 2) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkFirstPart, (EditListDbRec.FlagMask And 8) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkLastPart, (EditListDbRec.FlagMask And 16) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkMirrorSame, (EditListDbRec.FlagMask And 64) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkNoDivide, (EditListDbRec.FlagMask And 128) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkSpaceInvader, (EditListDbRec.FlagMask And 256) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkRequiresFlow, (EditListDbRec.FlagMask And 512) <> 0)
			CheckBoxRoutX.CheckBoxSetValue(chkPseudoTwoDancer, (EditListDbRec.FlagMask And 2048) <> 0)
			' can turn on and off to disable.
			CheckBoxRoutX.CheckBoxSetValue(chkSkipFlashcard, (EditListDbRec.FlagMask And 4096) <> 0)
			ComboBoxRoutX.ComboBoxSetListIndexByItem(comboLevel, EditListDbRec.LevelStr)
			
	        txtOrdinal.Text = EditListDbRec.Ordinal.ToString

	        HSec = EditListDbRec.CoopWeek
	        If HSec <= 0 Then
	            txtCoopWeek.Text = ""
	        Else
	            txtCoopWeek.Text = HSec.ToString
	        End If

	        HSec = EditListDbRec.CoopModule
	        If HSec <= 0 Then
	            txtCoopModule.Text = ""
	        Else
	            txtCoopModule.Text = HSec.ToString
	        End If

			lblHandle3.Text = CStr(EditListDbRec.Handle) & "  "
			
			GroupBoxEdit.Visible = True
			MeResize()

			' Focus goes to the text box when it is editable, otherwise to Level, which is never
			' locked.
			If (txtEditText.Enabled = True) Then
				Call SetFocusTo(txtEditText)
			Else
				Call SetFocusTo(comboLevel)
			End If

	        Call XtraGridRout1X.XtraGridFocusedRowMakeVisible(GridControl1)

			Refresh()
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	Private Sub MeTerm(ByVal SaveEditsFlag As Boolean)
		' Static flag: a second call while one is still running returns at once.
		Static AvoidReEntrantFlag As Boolean = False
		
		If AvoidReEntrantFlag = True Then Exit Sub
		AvoidReEntrantFlag = True
		
		Try
			If SaveEditsFlag = True Then
				MeEnableMenu(False)
				
				With lblInProgress
					.Text = " Updating list database... "
					.Visible = True
				End With
	            Csds2X.ListDatabase.UpdateFromEdit()
				With lblInProgress
					.Text = ""
					.Visible = False
				End With
				MeEnableMenu(True)
			End If
			
			' The working copy is released on every exit, whether or not it was saved.
			MASTERX.MasterDeallocateSpace()
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
		AvoidReEntrantFlag = False
	End Sub
	
	Private Sub MeInit()
		Dim Ir, I As Integer
		
		Try
			MousePointerX.MousePush(Me, True)
			
			' disable menu items until read db is complete
			MeEnableMenu(False)
			
			With lblInProgress
				.Text = " Reading list database... "
				.Visible = True
			End With
			
			Me.Refresh()
			
			' The form is disabled until the database read below is complete.
			Me.Enabled = False 'prevent control until list database read is complete
			
			MsgTitle = "Edit List Database"
			
			EditInProgressFlag = False
			
			MeLastNorleniaHandle = Csds2X.ListDatabase.LastNorleniaHandle
			MeLastUserHandle = Csds2X.ListDatabase.LastUserHandle
			
			' The edit buffer is sized to the record count, and records are copied starting at
			' index 1.
			MASTERX.MasterInit(Csds2X.ListDatabase.NRec, MASTERX.EnumMasterWhoInd.LIST)

			' copy records into db so we can modify database.
			' first record is dummy.
			For Ir = 1 To MASTERX.MasterNList
				EditListDbMasterRec(Ir) = MasterListData(Ir)
	        Next Ir
			
			LoadData()
			
			
			' Parts range from 0 to 9. Dancers run from 0 to 8 plus 16, which includes the default
			' of 8 for new records.
			ComboBoxRoutX.ComboBoxAddItemIntegerRange(comboNPart, 0, 9, 0)
			
	        ComboBoxRoutX.ComboBoxPopulateBegin(comboNDan)
	        For I = 0 To 8
	            ComboBoxRoutX.ComboBoxAddItem(comboNDan, I.ToString, I)
	        Next I
	        ComboBoxRoutX.ComboBoxAddItem(comboNDan, 16.ToString, 16)
	        ComboBoxRoutX.ComboBoxPopulateEnd(comboNDan)

			LEVROUTX.LevelsFillComboBox(comboLevel, -1, 0)
			
			Me.Enabled = True

	        NorleniaMisc.FormSetFocus(Me)
			
			MousePointerX.MousePop(Me)
			
			With lblInProgress
				.Text = ""
				.Visible = False
			End With
			
			MeEnableMenu(True)
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
    Private Sub ExitRoutine(ByRef OkayToExitFlag As Boolean)

        Try
            Dim SaveEditsFlag As Boolean
            Dim Ans As MsgBoxResult

            ' This stays False unless the end of the Try is reached. Cancel, or an exception,
            ' therefore makes FormClosing cancel the close.
            OkayToExitFlag = False

            If MASTERX.MasterModifiedFlag = True Then
                ' Yes saves and No discards. In both cases MeTerm runs and frees the working copy.
                Ans = MyMsgBox2X.MyMsgBox2("Save changes to list database?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, MsgTitle, MyMsgBox2X.MMB2.[ME], 16640, 0, 0, "", "", "")
                If Ans = MsgBoxResult.Cancel Then Exit Sub
                SaveEditsFlag = (Ans = MsgBoxResult.Yes)
            Else
                SaveEditsFlag = False
            End If
            ' The form stays disabled while the list database is written, so no edits can start
            ' mid-write.
            Me.Enabled = False 'prevent control until list database write is complete
            MousePointerX.MousePush((Me), True) 'allow for hourglass
            MeTerm(SaveEditsFlag)
            MousePointerX.MousePop((Me))
            Me.Enabled = True
            OkayToExitFlag = True

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
	
	Private Sub cmdCancelEdits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelEdits.Click
        MeCancelEdits()
    End Sub

    Private Sub MeCancelEdits()

        Try
            GroupBoxEdit.Visible = False

            ' This undoes the increment from MeEditRecord. It relies on UserIsAdmin returning the
            ' same answer as when the edit began.
            If NewRecordFlag = True Then
                ' decrement nrec back to original value (we had incremented)
                If USERROUTX.UserIsAdmin() Then
                    MeLastNorleniaHandle = MeLastNorleniaHandle - 1
                Else
                    MeLastUserHandle = MeLastUserHandle - 1
                End If
            End If

            EditInProgressFlag = False
            MeEnableMenu(True)
            MeResize()

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
	
	Private Sub cmdSaveEdits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveEdits.Click
		Dim CheckboxUpdate As Short
		Dim TopRowIndex As Integer
		Dim Text As String
		Dim CallTypeStr As String

        Try
			GroupBoxEdit.Visible = False
			
			Text = txtEditText.Text.Trim
			' Save is disabled for empty text, but whitespace-only text still arrives here, trims
			' to empty, and stores nothing. The edit box closes either way.
			If Text.Length > 0 Then
				
				' keep track of the grid's top row.
	            TopRowIndex = XtraGridRout1X.XtraGridTopRowIndexGet(GridControl1)
				
				If NewRecordFlag = True Then
	                ' A slot is taken only when a new record is actually saved, so a cancelled add
	                ' uses no slot.
	                EditIRec = MASTERX.MasterGetNewPointer
				End If
				
				' Stays empty if no type option is checked.
				CallTypeStr = String.Empty
				If optD.Checked = True Then
					CallTypeStr = "D"
				ElseIf optF.Checked = True Then 
					CallTypeStr = "F"
				ElseIf optI.Checked = True Then 
					CallTypeStr = "I"
				ElseIf optN.Checked = True Then 
					CallTypeStr = "N"
				ElseIf optP.Checked = True Then 
					CallTypeStr = "P"
				ElseIf optY.Checked = True Then 
					CallTypeStr = "Y"
				ElseIf optM.Checked = True Then 
					CallTypeStr = "M"
				ElseIf optZ.Checked = True Then 
					CallTypeStr = "Z"
				End If
				
				' The mask is rebuilt only from these checkboxes. Bits 4 and 32, and any bit above
				' 4096 in the stored mask, are dropped on save. Short holds every case: all boxes
				' checked gives 1+2+8+16+64+128+256+512+1024+2048+4096 = 8155.
				CheckboxUpdate = 0
				If (CheckBoxRoutX.CheckBoxIsChecked(chkGarbage) = True) Then CheckboxUpdate = CheckboxUpdate Or 1
	            If (CheckBoxRoutX.CheckBoxIsChecked(chkAsymmetric) = True) Then CheckboxUpdate = CheckboxUpdate Or 1024
				If (CheckBoxRoutX.CheckBoxIsChecked(chkSexDependent) = True) Then CheckboxUpdate = CheckboxUpdate Or 2
				If (CheckBoxRoutX.CheckBoxIsChecked(chkFirstPart) = True) Then CheckboxUpdate = CheckboxUpdate Or 8
				If (CheckBoxRoutX.CheckBoxIsChecked(chkLastPart) = True) Then CheckboxUpdate = CheckboxUpdate Or 16
				If (CheckBoxRoutX.CheckBoxIsChecked(chkMirrorSame) = True) Then CheckboxUpdate = CheckboxUpdate Or 64
				If (CheckBoxRoutX.CheckBoxIsChecked(chkNoDivide) = True) Then CheckboxUpdate = CheckboxUpdate Or 128
				If (CheckBoxRoutX.CheckBoxIsChecked(chkSpaceInvader) = True) Then CheckboxUpdate = CheckboxUpdate Or 256
				If (CheckBoxRoutX.CheckBoxIsChecked(chkRequiresFlow) = True) Then CheckboxUpdate = CheckboxUpdate Or 512
				If (CheckBoxRoutX.CheckBoxIsChecked(chkPseudoTwoDancer) = True) Then CheckboxUpdate = CheckboxUpdate Or 2048
				If (CheckBoxRoutX.CheckBoxIsChecked(chkSkipFlashcard) = True) Then CheckboxUpdate = CheckboxUpdate Or 4096
				
				EditListDbRec.Text = Text
				EditListDbRec.UserId = USERROUTX.CurrentUserId
				' Combo values are at most 16, so the Byte conversion cannot overflow.
				EditListDbRec.NPart = CType(Val(comboNPart.Text), Byte)
	            EditListDbRec.NDancer = CType(Val(comboNDan.Text.ToString), Byte)
				EditListDbRec.LevelStr = comboLevel.Text
				EditListDbRec.CallType = CallTypeStr
				EditListDbRec.FlagMask = CheckboxUpdate
	            EditListDbRec.Ordinal = NetMisc.ValInt32(txtOrdinal.Text)

	            Dim TempStr As String

	            TempStr = Trim(txtCoopWeek.Text)
	            If TempStr.Length <= 0 Then
	                EditListDbRec.CoopWeek = 0
	            Else
	                EditListDbRec.CoopWeek = NetMisc.ValInt32(TempStr)
	            End If

	            TempStr = Trim(txtCoopModule.Text)
	            If TempStr.Length <= 0 Then
	                EditListDbRec.CoopModule = 0
	            Else
	                EditListDbRec.CoopModule = NetMisc.ValInt32(TempStr)
	            End If

	            ' The working copy is stored in its slot before the relink below, which works on
	            ' that same slot.
	            EditListDbMasterRec(EditIRec) = EditListDbRec
	            MASTERX.MasterModifiedFlag = True
				
				' The record is unlinked and relinked only when its text changed; new records are
				' always linked. If the text is unchanged, the write above updates the existing
				' slot in place and its place in the MasterFptr chain stays the same.
				If Text <> EditSaveTextStr Then
					If NewRecordFlag <> True Then
	                    MASTERX.MasterDelete(EditIRec)
					End If
	                MASTERX.MasterInsert(EditIRec)
				End If
				
				LoadData()

	            ' After the rebuild, the scroll position is restored and the saved record is
	            ' selected again by its slot index.
	            XtraGridRout1X.XtraGridTopRowIndexPut(GridControl1, TopRowIndex)
	            XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, EditIRec, 0)

			End If
			
			EditInProgressFlag = False
			MeEnableMenu(True)
			MeResize()
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub LoadData()

        Try
            Dim Ir As Integer
            Dim NewRow As DataRow
            Dim TempStr As String
            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)


            Ir = 0
            ' This walks the forward-pointer chain from the dummy slot 0 until a zero pointer.
            ' Rows are added in chain order, and the ID column keeps the slot index used for focus
            ' and reselect.
            Do While MASTERX.MasterFptr(Ir) > 0
                Ir = MASTERX.MasterFptr(Ir)

                With GridDataTable

                    NewRow = .NewRow()

                    With MASTERX.EditListDbMasterRec(Ir)
                        NewRow(FIELDNAME_TEXT) = .Text.Trim
                        NewRow(FIELDNAME_CALL_TYPE) = .CallType
                        NewRow(FIELDNAME_NUM_PARTS) = .NPart
                        NewRow(FIELDNAME_NUM_DANCERS) = .NDancer

                        TempStr = LISTROUTX.ListFlagValToFlagStr(.FlagMask)
                        NewRow(FIELDNAME_FLAGS) = TempStr

                        NewRow(FIELDNAME_LEVEL) = LEVROUTX.LevelIndexFromLevelStr((.LevelStr))

                        NewRow(FIELDNAME_HANDLE) = .Handle
                        NewRow(FIELDNAME_ORDINAL) = .Ordinal
                        ' A week or module of zero is left as DBNull so the grid shows a blank.
                        ' This matches the edit box, which shows blank for values of zero or less
                        ' and stores 0 for blank.
                        If .CoopWeek > 0 Then
                            NewRow(FIELDNAME_COOP_WEEK) = .CoopWeek
                        End If
                        If .CoopModule > 0 Then
                            NewRow(FIELDNAME_COOP_MODULE) = .CoopModule
                        End If

                    End With

                    NewRow(FIELDNAME_IREC) = Ir

                    .Rows.Add(NewRow)

                End With
            Loop

            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)

            ' Rebuilding the table can change the focused row, so the definition buttons are
            ' refreshed here.
            AfterNavigate()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown

        ' Activated fires on every activation. The flag makes MeInit run only on the first one,
        ' after Load has set it.
        If Me.ThisFormFtt Then
            Me.ThisFormFtt = False
            MeInit()
            Call SetFocusTo(GridControl1)
        End If

    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            ' With no edit open, Escape closes the form. It asks for confirmation only when
            ' nothing is modified; if something is modified, FormClosing asks whether to save.
            ' During an edit, Escape cancels it instead.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then

                If mnuClose.Enabled = True Then
                    eventArgs.Handled = True
                    If MASTERX.MasterModifiedFlag = False Then
                        Dim Msg As String = "Close 'Edit List Database' window?"

                        Dim Ans As MsgBoxResult = MyMsgBox2X.MyMsgBox2(Msg, _
                            MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm Close", MyMsgBox2X.MMB2.[ME], 0, 0, 0, "", "", "")
                        If Ans <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                    Me.Close()
                ElseIf GroupBoxEdit.Visible = True Then
                    eventArgs.Handled = True
                    MeCancelEdits()
                End If
            End If

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Const RESOURCE_NUMBER As Integer = 183

        Try
            ThisFormFtt = True

            Call SetPictureRout.FormSetIcon(Me, RESOURCE_NUMBER)

            Call SetPictureRout.ButtonSetPicture(cmdSaveEdits, IL.CHECKMARK_16, 0)
            Call SetPictureRout.ButtonSetPicture(cmdCancelEdits, IL.CANCEL_16, 0)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboLevel)

            Call BlueOrBlackX.BlueOrBlackInitAll(Me, IL.BLACK_RIGHT_16)

            txtEditText.Text = ""
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtEditText)

            ' These replace the colors set in the designer at run time.
            GroupBoxEdit.BackColor = System.Drawing.SystemColors.Control
            GroupBoxType.BackColor = System.Drawing.Color.Transparent
            GroupBoxFlags.BackColor = System.Drawing.Color.Transparent


            Call GridInit()
            Call ToolbarInitialize()

            Call FormPropertiesNewX.FormPropertiesRestoreNew(Me, Name, 0)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridInit()


        Const COLUMN_WIDTH_TEXT As Integer = 357
        Try

            ' build a description of the columns being placed in the spreadsheet
            MeGridInfo = New clsGridDataInformation

            With MeGridInfo
                .ColumnAdd(FIELDNAME_TEXT, COLUMN_WIDTH_TEXT, -1, "", GridRoutX.WIRTYP.CHAR, "")
                .ColumnAdd(FIELDNAME_CALL_TYPE, 72, -1, "", GridRoutX.WIRTYP.ALIGN_CENTER, "")
                .ColumnAdd(FIELDNAME_NUM_PARTS, 96, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                .ColumnAdd(FIELDNAME_NUM_DANCERS, 112, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                .ColumnAdd(FIELDNAME_FLAGS, 112, -1, "", GridRoutX.WIRTYP.CHAR, "")
                .ColumnAdd(FIELDNAME_LEVEL, 80, -1, "", GridRoutX.WIRTYP.LEVEL_NAME, "")
                .ColumnAdd(FIELDNAME_HANDLE, 96, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                ' Width 0 hides the ID column. It is passed as the unique-id column when the grid
                ' is created.
                .ColumnAdd(FIELDNAME_IREC, 0, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                .ColumnAdd(FIELDNAME_ORDINAL, 80, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                .ColumnAdd(FIELDNAME_COOP_WEEK, 80, -1, "", GridRoutX.WIRTYP.NUMERIC, "Coop Week")
                .ColumnAdd(FIELDNAME_COOP_MODULE, 80, -1, "", GridRoutX.WIRTYP.NUMERIC, "Coop Module")
            End With

            XtraGridRout1X.XtraGridInitGridView(GridControl1, _
                                                GRID_SAVE, _
                                                69, _
                                                XtraGridRout1X.FocusRectStyle.ROW_FOCUS)


            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, _
                                                                      MeGridInfo, _
                                                                      GifImageList, _
                                                                      FIELDNAME_IREC)

            XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_TEXT, XtraGridRout1X.XtraGridSort.Ascending)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            Dim Msg As String
            Dim OkayToExitFlag As Boolean

            ' Closing is refused while a record is open in the edit box. The user must press Save
            ' or Cancel first.
            If (GroupBoxEdit.Visible = True) Then
                Msg = "Please finish editing the current record before closing the window" + vbCrLf + vbCrLf + _
                      "(press the 'Save' or 'Cancel' button)"
                Call MyMsgBox2X.MyMsgBoxOk(Msg)
                eventArgs.Cancel = True
            Else
                ExitRoutine(OkayToExitFlag)
                If (Not OkayToExitFlag) Then
                    eventArgs.Cancel = True
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()

        Dim GridBottomSide As Integer
        Dim ScaleHeight As Integer
        Dim ScaleWidth As Integer
        Dim Wid As Integer

        Try
            Call Misc.GetScaleWidthHeight(Me, ScaleWidth, 581, ScaleHeight, 421)
            Call CenterRout.ToolbarMove((Toolbar1), 8, (MainMenu1).Top + (MainMenu1).Height, -1)

            ' The edit box and progress label are anchored to the bottom. The grid fills from
            ' below the toolbar to whichever of them is in use.
            GroupBoxEdit.Top = ScaleHeight - GroupBoxEdit.Height - 8

            lblInProgress.Top = ScaleHeight - lblInProgress.Height - 8

            If GroupBoxEdit.Visible = True Then
                GridBottomSide = GroupBoxEdit.Top
            Else
                GridBottomSide = lblInProgress.Top
            End If

            With GridControl1
                Dim X As Integer = 8
                Dim Y As Integer = Toolbar1.Top + Toolbar1.Height + 4
                Dim H As Integer = GridBottomSide - Y - 8
                Wid = (ScaleWidth - X - 16)
                Call .SetBounds(X, Y, Wid, H)

            End With

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            ' Saves the grid layout and form placement, which are read back by GridInit and
            ' Me_Load.
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            Call FormPropertiesNewX.FormPropertiesSaveNew(Me, Name)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdd.Click
        ' add a new record
        MeEditRecord(True)
    End Sub

    Private Sub mnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Click
        MeDelete()
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            Select Case eventArgs.KeyCode

                ' This works because KeyPreview is set, so the form sees Delete first. It acts
                ' only when the grid has focus and no edit box is open.
                Case Keys.Delete
                    ' allow DELETE key
                    If (Me.ActiveControl Is GridControl1) Then
                        If (GroupBoxEdit.Visible = False) Then
                            MeDelete()
                        End If
                    End If

            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeDelete()

        Try
            Dim Ir As Integer
            Dim TopRowIndex As Integer
            Dim Msg As String

            Ir = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            If Ir <= 0 Then
                Exit Sub
            End If

            With MASTERX.EditListDbMasterRec(Ir)
                ' Non-admin users may delete only records whose handles are at or above
                ' EnumHandleSepEtc.USER.
                If Not (USERROUTX.UserIsAdmin() = True) AndAlso .Handle < MASTERX.EnumHandleSepEtc.USER Then
                    Msg = .Text.Trim & vbCrLf & vbCrLf & _
                          "You do not have privileges to delete this record." & vbCrLf & vbCrLf & _
                          "You can only delete records with Handles >= " & CStr(MASTERX.EnumHandleSepEtc.USER) & "."
                    Call MyMsgBox2X.MyMsgBoxExclamation(Msg)
                    Exit Sub
                End If

                Msg = .Text.TrimEnd & vbCrLf & vbCrLf & _
                      "Handle = " & CStr(.Handle) & vbCrLf & vbCrLf & _
                      "Delete this record?"

            End With


            If Not MyMsgBox2X.ConfirmDeleteOwner(Me, Msg, MyMsgBox2X.MMB2.[ME], 522, "Record", 0, "") Then Exit Sub

            Dim TmpIRec As Integer
            TopRowIndex = XtraGridRout1X.XtraGridTopRowIndexGet(GridControl1)
            ' The row to focus after deleting is worked out while the doomed row is still in the
            ' grid.
            TmpIRec = XtraGridRout1X.XtraGridUniqueIdAfterDelete(GridControl1)
            MASTERX.MasterDelete(Ir)
            LoadData()
            XtraGridRout1X.XtraGridTopRowIndexPut(GridControl1, TopRowIndex)
            XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, TmpIRec, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEdit.Click
        EditCurrent()
    End Sub

    Private Sub EditCurrent()
        MeEditRecord(False)
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuXRef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXRef.Click
        MeXRef()
    End Sub

    Private Sub MeXRef()

        Try
            Dim I As Integer
            I = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            If I <= 0 Then Exit Sub
            LISTROUTX.ListCrossReference((EditListDbMasterRec(I).Handle))

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtEditText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEditText.TextChanged
        ' Save is disabled while the text box is empty.
        cmdSaveEdits.Enabled = (txtEditText.Text.Length > 0)
    End Sub

    Private Sub ToolbarInitialize()

        Try
            Call ToolbarRoutX.TbInit(Toolbar1, MasterImageList, TB)

            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.ADD), IL.NEW_24, "New record  (Ctrl+N)", "New", mnuAdd)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.EDIT), IL.EDIT_24, "Edit selected record  (Ctrl+E)", "Edit", mnuEdit)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.DELETE), IL.DELETE_24, "Delete selected record  (Ctrl+D)", "Delete", mnuDelete)
            Call ToolbarRoutX.TbSep(Toolbar1)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.VIEW_DEFINITION), IL.DEFINITION_24, "View definition", "Definition", mnuViewDefinition)
            Call ToolbarRoutX.TbSep(Toolbar1)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.XREF), IL.XREF_24, "Parse database cross reference", "XRef", mnuXRef)
            Call ToolbarRoutX.TbSep(Toolbar1)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.GLOSSARY), IL.GLOSSARY_24, "Glossary", "Glossary", mnuGlossary)
            Call ToolbarRoutX.TbSep(Toolbar1)
            Call ToolbarRoutX.TbAddWithCaptionAndMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), IL.GRID_CUSTOMIZE_24, "Customize grid", "Grid", mnuGridCustomize)

            Call ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            Call SetPictureRout.MenuSetIcon(mnuClose, IL.CLOSE_16)
            Call SetPictureRout.MenuSetIcon(mnuViewDefinition, IL.DEFINITION_16)
            Call SetPictureRout.MenuSetIcon(mnuEdit2, IL.EDIT_16)
            Call SetPictureRout.MenuSetIcon(mnuDelete2, IL.DELETE_16)
            Call SetPictureRout.MenuSetIcon(mnuViewDefinition2, IL.DEFINITION_16)
            Call SetPictureRout.MenuSetIcon(mnuXRef2, IL.XREF_16)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Clicks that arrive while an earlier toolbar action is still running are ignored.
        Static LockFlag As Boolean = False

        If LockFlag Then
            Exit Sub
        End If
        LockFlag = True

        ' The Tag holds the identifier assigned by TbInit, matching one of the TB entries.
        Select Case CDbl(Val(eventArgs.ClickedItem.Tag))
            Case TB(IM.ADD)
                MeEditRecord(True)
            Case TB(IM.EDIT)
                EditCurrent()
            Case TB(IM.DELETE)
                MeDelete()
            Case TB(IM.VIEW_DEFINITION)
                MeViewDefinition()
            Case TB(IM.XREF)
                MeXRef()
            Case TB(IM.GLOSSARY)
                Call LISTPRT2X.ListDatabaseShowGlossary(Me)
            Case TB(IM.GRID_CUSTOMIZE)
                MeGridCustomize()
        End Select

        LockFlag = False
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub

    Private Sub MeGridCustomize()

        Call XtraGridCustomizeX.XtraGridCustomize(GridControl1, MeGridInfo, "List Edit Database", OutputFolder)

    End Sub

    Private Sub GridControl1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GridControl1.DoubleClick

        If XtraGridRout1X.XtraGridDoubleClickOkay(GridControl1) Then
            ' Double-clicks are ignored while an edit is in progress.
            If EditInProgressFlag = False Then
                MeEditRecord(False)
            End If
        End If

    End Sub

    Private Sub txtOrdinal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOrdinal.KeyPress
        KeyPressX.KeyPressForceNumericValue(eventArgs, 64)
    End Sub

    Private Sub mnuGlossary_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGlossary.Click
        Call LISTPRT2X.ListDatabaseShowGlossary(Me)
    End Sub

    Private Sub mnuEdit2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEdit2.Click
        EditCurrent()
    End Sub

    Private Sub mnuDelete2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete2.Click
        MeDelete()
    End Sub

    Private Sub mnuXRef2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXRef2.Click
        MeXRef()
    End Sub

    Private Sub txtCoopWeek_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCoopWeek.KeyPress
        KeyPressX.KeyPressForceNumericValue(eventArgs, 66)
    End Sub

    Private Sub txtCoopModule_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCoopModule.KeyPress
        KeyPressX.KeyPressForceNumericValue(eventArgs, 66)
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CsdsMisc2X.LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        CsdsMisc2X.LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub

    Private Sub AfterNavigate()
        Const NO_DEFINITION As Short = -1
        ' Remembers the last handle, so the definition lookup is skipped while focus stays on a
        ' row with the same handle.
        Static LastDefinitionHandle As Short = NO_DEFINITION
        Dim DefinitionHandle As Short

        Try
            DefinitionHandle = XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_HANDLE, 0)
            If (DefinitionHandle = LastDefinitionHandle) Then Exit Sub
            LastDefinitionHandle = DefinitionHandle

            Dim GotDefinition As Boolean = False

            ' A handle of zero or less, such as no focused row, disables View definition.
            If (DefinitionHandle > 0) Then
                GotDefinition = DefRoutX.DefGotDefinition(DefinitionHandle)
            End If
            Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.VIEW_DEFINITION), GotDefinition)
            mnuViewDefinition.Enabled = GotDefinition
            mnuViewDefinition2.Enabled = GotDefinition

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuViewDefinition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewDefinition.Click
        MeViewDefinition()
    End Sub

    Private Sub MeViewDefinition()

        Try
            Dim DefinitionHandle As Short = XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_HANDLE, 0)
            Call DefRoutX.DefShowDefinition(DefinitionHandle, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuViewDefinition2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewDefinition2.Click
        MeViewDefinition()
    End Sub
End Class
