Option Strict Off
Option Explicit On

Imports DSGeneralX
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Dialog that picks a source and a destination sequence database. The caller may set SourceSeqDb
''' and DestSeqDb to preselect entries, then reads them back with ReturnValue after the form closes.
''' </summary>
Friend Class frmSeqMoveAll
	Inherits System.Windows.Forms.Form

    Public SourceSeqDb As String
    Public DestSeqDb As String

	''' <summary>
	''' Stays Cancel unless every check passes and the user answers Yes; closing any other way
	''' leaves it Cancel.
	''' </summary>
	Public ReturnValue As VB.MsgBoxResult

	' Ignore the next valueChanged or KeyUp or Click event do to a .setFocus
	Private FormLoadIpFlag As Boolean = True

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub comboDatabaseSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles comboDatabaseSource.SelectedIndexChanged
        UpdateAfterComboChange()
    End Sub

	Private Sub comboDatabaseDest_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles comboDatabaseDest.SelectedIndexChanged
        UpdateAfterComboChange()
    End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles MyBase.Load
		' ReturnValue set to cancel (not return Ok to caller)

		Try

			' Initialize the return code (not OK).

			ReturnValue = MsgBoxResult.Cancel
			' Filling and preselecting the combos raises SelectedIndexChanged; the flag makes
			' UpdateAfterComboChange ignore those events until loading is done.
			FormLoadIpFlag = True
			Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboDatabaseSource)
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboDatabaseDest)

			' read database names into combo box
			Call Csds2X.SeqDatabaseList.FillComboBox(comboDatabaseSource, 1)
			Call Csds2X.SeqDatabaseList.FillComboBox(comboDatabaseDest, 1)

			Dim RtnCodeX As Boolean

			Call ComboBoxRoutX.ComboBoxSetListIndexByItem(comboDatabaseSource, SourceSeqDb, RtnCodeX, 14)
			Call ComboBoxRoutX.ComboBoxSetListIndexByItem(comboDatabaseDest, DestSeqDb, RtnCodeX, 14)
			' Cleared before the one explicit update, so that call and later user changes are
			' handled.
			FormLoadIpFlag = False
			UpdateAfterComboChange()

		Catch et As Exception
			Call ExceptionRout.ExceptionMessage(et, "")

		Finally

		End Try
	End Sub
	Private Sub UpdateAfterComboChange()

		Try
			' Returns at once while the form is still loading.
			If FormLoadIpFlag Then Exit Sub

			Dim ErrorCode As SeqIoRoutX.EnumSeqIoError

			Dim SourceSeq As String

			SourceSeq = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseSource.Text)

			' An empty name means nothing is chosen, so no first record is read for that side.
			Dim SourceSeqValidFlag As Boolean = SourceSeq.Length > 0
			Dim SourceGroupName As Integer
			Dim SourceNumSeq As Integer

			If SourceSeqValidFlag Then
				With Csds2X.SeqDatabaseList.FirstRecGet(SourceSeq, ErrorCode)
					SourceNumSeq = .StartSeqIndex
					SourceGroupName = .EndSeqIndex

				End With

			End If

			' ---

			Dim DestSeq As String
			DestSeq = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseDest.Text)

			Dim DestSeqValidFlag As Boolean = DestSeq.Length > 0
			Dim DestGroupName As Integer
			Dim DestNumSeq As Integer

			If DestSeqValidFlag Then
				With Csds2X.SeqDatabaseList.FirstRecGet(DestSeq, ErrorCode)
					DestNumSeq = .StartSeqIndex
					DestGroupName = .EndSeqIndex

				End With

			End If

		Catch et As Exception
			Call ExceptionRout.ExceptionMessage(et, "")

		Finally
		End Try
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles cmdOK.Click

		Try
			SourceSeqDb = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseSource.Text)
			DestSeqDb = ComboBoxRoutX.RemoveLeftParenAndBeyond(comboDatabaseDest.Text)

			Dim Msg As String
			Dim Response As VB.MsgBoxResult

			' Checks run in order: both names present, names differ, then each database's first
			' record reads with SUCCESS. Any failure shows a message and exits, leaving the dialog
			' open and ReturnValue at Cancel.
			If SourceSeqDb.Length <= 0 Then
				Msg = "Source database not specified."

				Call MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

				Exit Sub

			End If
			' ---

			If DestSeqDb.Length <= 0 Then
				Msg = "Destination database not specified."
				Call MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

				Exit Sub
				' ---
			End If

			If SourceSeqDb = DestSeqDb Then
				Msg = "Source and destination database can not be the same."
				Call MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
				Exit Sub
			End If

			Dim SourceFirstRec As DatabaseCsdsX.SeqFirstRecord

			Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
			SourceFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SourceSeqDb, ErrorCode)

			If ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
				Msg = "Error with source database (" & SourceSeqDb & ")"
				Call MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

				Exit Sub

			End If
			' ---

			Dim DestFirstRec As DatabaseCsdsX.SeqFirstRecord

			DestFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(DestSeqDb, ErrorCode)

			If ErrorCode <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
				Msg = "Error with destination database (" & DestSeqDb & ")"
				Call MyMsgBox2X.MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

				Exit Sub
				' ---
			End If

			Dim CompatibleFlag As Boolean
			Call SEQEDITX.SeqDbCompareSeqType(SourceFirstRec, DestFirstRec, CompatibleFlag)

			' A type or dancer-count mismatch is only a warning. No is the default button, so
			' pressing Enter does not accept it.
			If Not CompatibleFlag Then
				Msg = "Incompatible database types." & vbCrLf & vbCrLf
				Msg = Msg & "Database " & SourceSeqDb & " is type '" & SeqRout3X.SeqFirstRecGetTypeStr(SourceFirstRec) & "' and  " & SourceFirstRec.NDancer & " dancers." & vbCrLf & vbCrLf
				Msg = Msg & "Database " & DestSeqDb & " is type '" & SeqRout3X.SeqFirstRecGetTypeStr(DestFirstRec) & "' and  " & DestFirstRec.NDancer & " dancers." & vbCrLf & vbCrLf & "Do you want to continue?"
				Response = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 8194, 0, 0, "", "", "")

				If Response <> MsgBoxResult.Yes Then Exit Sub

			End If
			' ---

			Msg = "Move all sequences from  " & SourceSeqDb & "  to  " & DestSeqDb & " ?"
			' The final confirmation also defaults to No.
			Response = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm Move", MyMsgBox2X.MMB2.DOCUMENT, 8704, 0, 0, "", "", "")

			If Response <> MsgBoxResult.Yes Then Exit Sub

			' Set only after confirmation; the caller does the actual move.
			ReturnValue = MsgBoxResult.Ok

			Me.Close()

		Catch et As Exception
			Call ExceptionRout.ExceptionMessage(et, "")

		Finally
		End Try
	End Sub

End Class
