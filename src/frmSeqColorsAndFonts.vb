#Region "Imports statements"
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports DatabaseCsdsX
#End Region

''' <summary>
''' Dialog that edits the shared SEQLINE1X color and percent tables in place and previews them. It
''' saves slots 1 to 17 on load and writes them back on close unless Save Changes was clicked.
''' </summary>
Friend Class frmSeqColorsAndFonts
	Inherits System.Windows.Forms.Form

	'Change log:
	'2011 July 3: Modifications to resolve VB.Net compliance problems.
	'2011 Aug 10: Remove the choice of font name and size
	'2011 Sep 6: Notice which style has the focus, so that if the user
	'    presses Control-W to close the form the focused style will be
	'    remembered for next time.
	'2012 June 28: Increase ProblemType array from 32 to 64.
	'            Increase SeqText from 64 to 96.

	Private Const CF_NORMAL_TEXT As Integer = 0
	Private Const CF_HIGHLIGHTED As Integer = 1
	Private Const CF_COMMENTS As Integer = 2
	Private Const CF_WARNING As Integer = 3
	Private Const CF_PROBLEMS As Integer = 4
	Private Const CF_PROM_HOME As Integer = 5
	Private Const CF_MOVE_ON As Integer = 6
	Private Const CF_CALLS_AT_LEVEL As Integer = 7
	Private Const CF_LAST_INDEX As Integer = 7

	Private ChangedFlag As Boolean = False
	Private ChangeIsOkayFlag As Boolean = False
	Private ThisFormFtt As Boolean = True
	Private UpdateIpFlag As Boolean = False

	Private Trans(7) As Short
	''' <summary>
	''' Index 0 is unused. Slots 1 to 17 are all saved and restored, including slots with no row in
	''' this dialog.
	''' </summary>
	Private OrigColor(17) As System.Drawing.Color
	Private OrigPercent(17) As Integer
	Private SeqRec As DatabaseCsdsX.SeqRecord = Nothing

	Private Const PREFIX_LBL_TYPE As String = "lblType"
	Private lblType() As System.Windows.Forms.Label

	Private Const PREFIX_COMBO_RELATIVE_SIZE As String = "comboRelativeSize"
	Private comboRelativeSize() As System.Windows.Forms.ComboBox

	Private Const PREFIX_CMD_COLOR As String = "cmdColor"
	Private cmdColor() As System.Windows.Forms.Button


	'UPGRADE_WARNING: Event cmdCancel.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub

	'UPGRADE_WARNING: Event cmdDefault.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  cmdDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefault.Click

		Dim myMatch As Boolean
		Dim myIndex As Integer
		Dim myCaller As Integer
		Try

			' While this is set, combo selection events still store their percent but skip
			' Redisplay and UpdateChanged, so the preview is redrawn once after the loop.
			UpdateIpFlag = True
			For myCaller = 0 To 7
				myIndex = Trans(myCaller)
				SEQLINE1X.SetRtfColorSetDefault(myIndex)
				' Row 0 (Normal Text) has no size combo, so only its default is applied.
				If myCaller > 0 Then
					Call ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRelativeSize(myCaller), SEQLINE1X.SeqRtfPercent(myIndex), myMatch, 2)
				End If
			Next myCaller

			UpdateIpFlag = False

			Call Redisplay()

			UpdateChanged(True)

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	'UPGRADE_WARNING: Event cmdOK.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

		ChangeIsOkayFlag = True
		Close()

	End Sub

	'UPGRADE_WARNING: Event cmdReset.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click

		MeResetData()

	End Sub

	Private Sub comboRelativeSizeSelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim myIndex As Integer

		Try

			myIndex = NetMisc.ControlArrayIndex(eventSender, PREFIX_COMBO_RELATIVE_SIZE)
			SEQLINE1X.SeqRtfPercent(Trans(myIndex)) = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRelativeSize(myIndex))
			' The percent is stored before this test so that combo changes made in code still
			' update the table.
			If UpdateIpFlag Then Exit Sub
			Call Redisplay()
			UpdateChanged(True)
			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	'UPGRADE_WARNING: Event Me.Activated may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown

		' Activated fires each time the form regains focus. The flag limits this setup to the
		' first activation.
		If ThisFormFtt Then
			ThisFormFtt = False
			cmdReset.Enabled = ChangedFlag
			Call Misc.SetFocusTo(cmdCancel)
		End If
	End Sub

	'UPGRADE_WARNING: Event Me.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim myPercent As Integer
		Dim myMatch As Boolean
		Dim myCaller As Integer

		Try

			ThisFormFtt = True
			ChangeIsOkayFlag = False
			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
			SetPictureRout.FormSetIcon((Me), 61)
			SetPictureRout.ButtonSetPicture((cmdReset), 34, Nothing)

			' This must run before the combos are filled, because they read OrigPercent to pick
			' their starting item.
			SaveData()
			InitializeControlArrays()

			lblType(0).Text = "Normal Text"
			lblType(1).Text = "Highlighted"
			lblType(2).Text = "Comments"
			lblType(3).Text = "Warnings"
			lblType(4).Text = "Problems"
			lblType(5).Text = "Home Distance"
			lblType(6).Text = "<Move On>"
			lblType(7).Text = "Calls at Level"

			' Trans maps each dialog row (0 to 7) to its slot in the SEQLINE1X color and percent
			' tables. Every handler indexes those tables through Trans, so a row and its slot must
			' stay paired here.
			Trans(0) = 1
			Trans(1) = 2
			Trans(2) = 11
			Trans(3) = 6
			Trans(4) = 5
			Trans(5) = 16
			Trans(6) = 17
			Trans(7) = 15

			Call ToolTip1.SetToolTip(lblType(1), "Text enclosed within percent signs (%) or dollar signs ($)")
			Call ToolTip1.SetToolTip(lblType(2), "Text enclosed within matching parentheses: ( and )")

			' Starts at 1 because comboRelativeSize(0) is never created.
			For myCaller = 1 To CF_LAST_INDEX
				Call ComboBoxRoutX.ComboBoxPopulateBegin(comboRelativeSize(myCaller))
				' Sixteen choices, 50 % to 200 % in steps of 10, with the percent itself as the
				' item data.
				For myPercent = 50 To 200 Step 10
					Call ComboBoxRoutX.ComboBoxAddItem(comboRelativeSize(myCaller), CStr(myPercent) & " %", myPercent)
				Next myPercent
				Call ComboBoxRoutX.ComboBoxPopulateEnd((comboRelativeSize(myCaller)))
				Call ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRelativeSize(myCaller), OrigPercent(Trans(myCaller)), myMatch, 2)
				' A saved percent that is not one of the listed steps, such as 75, shows as 100 %.
				If Not myMatch Then
					Call ComboBoxRoutX.ComboBoxSetListIndexByItemData(comboRelativeSize(myCaller), 100, myMatch, 2)
				End If
			Next myCaller

			' Selecting combo items above fires comboRelativeSizeSelectedIndexChanged, which
			' writes percents and sets ChangedFlag. This call puts back the values saved by
			' SaveData and clears the flag.
			MeResetData()

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub Redisplay()

		Try

			Dim myText As String
			Dim myNh, myCaller, myNumPairs, myNMax, myNStar, myP As Integer
			Dim myHandl(20) As Short
			Dim myProblemType(95) As Short
			Dim myProblemTypeString As String = ""
			Dim myArray() As String
			Dim myRec As SEQLINE1X.SeqToRtfStyleRecord

			myText = "%Heads% Pass Thru" & vbCrLf _
				 & "   (in the middle) Chase Right," & vbCrLf _
				 & "%Sides% Separate And $Left$ %Touch 1/4%," & vbCrLf _
				 & "%Those Facing% Pass Thru," & vbCrLf _
				 & "All {Partner Tag; face in, pass thru; PL}," & vbCrLf _
				 & "<Move On>," & vbCrLf _
				 & "%Belles% Run," & vbCrLf _
				 & "L.A." & vbCrLf

			Call SeqRec.Initialize()
			SeqRec.Text = myText
			SeqRec.LenText = CShort(Len(myText))
			SeqRec.Difficulty = 3
			SeqRec.Rating = 4
			myArray = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 5)

			myNStar = myArray.Length - 1
			myNMax = 0
			myNh = 0

			' Element 0 of myArray is never parsed, because myNh is incremented before use. An
			' empty array gives myNStar = -1 and no passes.
			Do While myNh < myNStar
				myNh = myNh + 1

				Call PARSROUTX.ParseTextString( myArray(myNh),  myProblemTypeString,  myNumPairs,  myHandl, 1)
				For myP = 1 To myNumPairs
					' At most 95 entries are kept, so myProblemType and Handl are filled only in
					' slots 1 to 95. Any further pairs are dropped.
					If myNMax < 95 Then
						myNMax = myNMax + 1
						myProblemType(myNMax) = myHandl(myP)
					End If
				Next myP

			Loop

			SeqRec.ParseFlag = True
			SeqRec.NHandl = CShort(myNMax)
			For myCaller = 1 To myNMax
				SeqRec.Handl(myCaller) = myProblemType(myCaller)
			Next myCaller
			' Clears the slots past the new count so entries from an earlier call are not left
			' behind.
			For myCaller = myNMax + 1 To 95
				SeqRec.Handl(myCaller) = 0
			Next myCaller

			SeqRec.FlagMask = 5
			SeqRec.ProblemTypeMask = 16
			SeqRec.PromHomeDistance = 1

			myRec = Nothing
			myRec.FontName = "Microsoft Sans Serif"
			myRec.FontSize = 10
			myRec.BlankLinePercent = 100

			RichTextBox1.Rtf = SEQLINE1X.SeqToRtf("<SPECIAL>",  -1, SeqRec, myRec, 4350)

			For myCaller = 0 To 7
				With lblType(myCaller)
					.ForeColor = SEQLINE1X.SeqRtfColor(Trans(myCaller))
					' The size passed is one tenth of the percent. For example, 120 % gives 12 and
					' 100 % gives 10.
					.Font = FontRout.FontChangeSize(.Font, CSng(0.1 * SEQLINE1X.SeqRtfPercent(Trans(myCaller))))
				End With
			Next myCaller

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	'UPGRADE_WARNING: Event Me.FormClosed may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		' This runs on every close, including Cancel, Escape and Control-Q. Only cmdOK sets
		' ChangeIsOkayFlag, so every other route puts the tables back.
		If ChangedFlag AndAlso Not ChangeIsOkayFlag Then
			Call RestoreData()
		End If

	End Sub

	'UPGRADE_WARNING: Event cmdViewText.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub  cmdViewText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewText.Click
		' Only the first LenText characters of the stored text are shown.
		Call MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.DOCUMENT, "Sample sequence text", "", Mid(SeqRec.Text, 1, SeqRec.LenText), "", 512, Nothing, 0)
	End Sub

	''' <summary>
	''' The Reset button is touched only when the flag actually changes value.
	''' </summary>
	Private Sub UpdateChanged( ByRef BoolVal As Boolean)
		If BoolVal <> ChangedFlag Then
			ChangedFlag = BoolVal
			cmdReset.Enabled = ChangedFlag
		End If
	End Sub

	''' <summary>
	''' Reset returns to the values the dialog opened with, not to the defaults.
	''' </summary>
	Private Sub MeResetData()

		RestoreData()
		Redisplay()
		UpdateChanged(False)

	End Sub

	Private Sub SaveData()

		Dim myCaller As Integer

		Try

			For myCaller = 1 To 17
				OrigColor(myCaller) = SEQLINE1X.SeqRtfColor(myCaller)
				OrigPercent(myCaller) = SEQLINE1X.SeqRtfPercent(myCaller)
			Next myCaller

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub RestoreData()

		Dim myCaller As Integer

		Try

			For myCaller = 1 To 17
				SEQLINE1X.SeqRtfColor(myCaller) = OrigColor(myCaller)
				SEQLINE1X.SeqRtfPercent(myCaller) = OrigPercent(myCaller)
			Next myCaller

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub InitializeControlArrays()

		Dim myTop, myLeft, myCaller As Integer

		Try

			Me.SuspendLayout()

			ReDim lblType(7)
			ReDim comboRelativeSize(7)
			ReDim cmdColor(7)

			myLeft = 8
			For myCaller = 0 To 7
				' Rows are 32 pixels apart. The color buttons start at 7 and the labels and combos
				' at 8, so the button sits one pixel higher.
				myTop = 8 + 32 * myCaller

				lblType(myCaller) = New System.Windows.Forms.Label
				With lblType(myCaller)
					.AutoSize = True
					.BackColor = System.Drawing.Color.Transparent
					.Cursor = System.Windows.Forms.Cursors.Default
					.ForeColor = System.Drawing.Color.Black
					.Name = PREFIX_LBL_TYPE & CStr(myCaller)
					.RightToLeft = System.Windows.Forms.RightToLeft.No
					.Size = New System.Drawing.Size(241, 32)
					.Text = "lbl"
				End With
				panelFont.Controls.Add(lblType(myCaller))
				With lblType(myCaller)
					.Location = New System.Drawing.Point(myLeft, myTop)
					.BringToFront()
					.Visible = True
				End With

			Next myCaller

			myLeft = 132
			For myCaller = 0 To 7
				myTop = 7 + 32 * myCaller

				cmdColor(myCaller) = New System.Windows.Forms.Button
				With cmdColor(myCaller)
					.Font = New System.Drawing.Font("Microsoft Sans Serif", CSng(8.25), System.Drawing.FontStyle.Regular)
					.Name = PREFIX_CMD_COLOR & CStr(myCaller)
					.Size = New System.Drawing.Size(54, 23)
					.Text = "Color..."
					.UseVisualStyleBackColor = True
					.BackColor = System.Drawing.SystemColors.Control
					.ForeColor = System.Drawing.SystemColors.ControlText
					AddHandler .MouseUp, AddressOf Me.cmdColorMouseUp
					.Location = New System.Drawing.Point(myLeft, myTop)
					.BringToFront()
					.Visible = True
				End With
				panelFont.Controls.Add(cmdColor(myCaller))
			Next myCaller
			
			myLeft = 192
			For myCaller = 1 To 7
				myTop = 8 + 32 * myCaller

				comboRelativeSize(myCaller) = New System.Windows.Forms.ComboBox
				With comboRelativeSize(myCaller)
					.Name = PREFIX_COMBO_RELATIVE_SIZE & CStr(myCaller)
					.BackColor = System.Drawing.SystemColors.Window
					.Cursor = System.Windows.Forms.Cursors.Default
					.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
					.ForeColor = System.Drawing.SystemColors.WindowText
					.Location = New System.Drawing.Point(192, 40)
					.RightToLeft = System.Windows.Forms.RightToLeft.No
					.Size = New System.Drawing.Size(57, 21)
					AddHandler .SelectedIndexChanged, AddressOf Me.comboRelativeSizeSelectedIndexChanged
					.Location = New System.Drawing.Point(myLeft, myTop)
					.BringToFront()
					.Visible = True
				End With
				panelFont.Controls.Add(comboRelativeSize(myCaller))
			Next myCaller

			Me.ResumeLayout()

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub
	Private Sub cmdColorMouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim myIndex As Integer

		Try

			myIndex = NetMisc.ControlArrayIndex(eventSender, PREFIX_CMD_COLOR)

			' The color dialog opens only when the sender's name yields a non-negative row index.
			If myIndex >= 0 Then
				Call ColorDialogX.ColorDialog(SEQLINE1X.SeqRtfColor(Trans(myIndex)), True)
				Call Redisplay()
				UpdateChanged(True)
			End If

			Exit Sub

		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Class
