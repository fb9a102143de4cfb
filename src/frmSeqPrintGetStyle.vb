Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmSeqPrintGetStyle
	Inherits System.Windows.Forms.Form
	
	' Form for getting the Print Style.
	
	Public SeqDatabaseName As String
	Public SeqIndex As Integer
	
	Public ReturnValue As MsgBoxResult
	Public PrintStyle As Short
	Public PromptForFileFlag As Boolean
	
	Const REG_PROMPT_FOR_FILE As String = "SeqPrintPromptForFile"
	Const REG_STYLE As String = "SeqPrintStyle"
	
	Dim ThisFormFtt As Boolean = True

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
		MePreview()
	End Sub

    Private Sub MePreview()

        Try

            If optNormal.Checked Then

                Dim bad_flag As Boolean
                Dim long_flag As Boolean
                Dim lines_flag As Boolean
                Dim longest As Integer
                SEQPRINTX.SeqPrintStyleNormal(SeqDatabaseName, SeqIndex, bad_flag, long_flag, lines_flag, longest, 10)

                If (bad_flag = True) Or (long_flag = True) Then
                    Dim msg As String
                    If bad_flag = True Then
                        ' The reported maximum is one less than the count returned in longest.
                        msg = SeqDatabaseName & "-" & SeqIndex & " contains too many lines." & vbCrLf & vbCrLf & "Maximum number of lines for this print option is " & (longest - 1) & vbCrLf & vbCrLf & "Reduce the number of lines in the sequence, modify the font and spacing characteristics, or use a different print option."
                    Else
                        Dim io_error As SeqIoRoutX.EnumSeqIoError
                        Dim rec As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDatabaseName, SeqIndex, 1, io_error)
                        Dim line_array() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(rec, 0)
                        ' Here longest is the number of the line that is too long, and it also
                        ' indexes the text array of the sequence.
                        msg = SeqDatabaseName & "-" & SeqIndex & " line # " & longest & " is too long." & vbCrLf & vbCrLf & line_array(longest) & vbCrLf & vbCrLf & "Shorten the line or split up into more than one line."
                    End If
                    MyMsgBox2X.MyMsgBoxExclamation(msg)
                    Exit Sub
                End If

            ElseIf optRtfPrinter.Checked Then

                SeqRout2X.SeqPrintStyleRtfToPrinter(SeqDatabaseName, SeqIndex, 2)

            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' The checkbox is read here rather than kept in step by an event, so PromptForFileFlag
            ' holds the loaded value until OK.
            PromptForFileFlag = CheckBoxRoutX.CheckBoxIsChecked(chkPromptForFilename)
            RegistryX.RegistryWriteBoolean(REG_PROMPT_FOR_FILE, PromptForFileFlag)
            ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub
	
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' The flag makes the focus move to OK only on the first activation, not each time the
        ' dialog regains focus.
        If (ThisFormFtt) Then
            ThisFormFtt = False
            Misc.SetFocusTo(cmdOK)
        End If
    End Sub

	Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Runs on every close, including Cancel and Escape, so the chosen style is remembered even
		' when nothing is printed. The prompt flag is saved only by OK.
		RegistryX.RegistryWriteInt16(REG_STYLE, PrintStyle)
	End Sub


	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		ThisFormFtt = True

        Try

            ' Stays Cancel unless OK is pressed, so closing by any other way reports Cancel to the
            ' caller.
            ReturnValue = MsgBoxResult.Cancel

            SetPictureRout.FormSetIcon(Me, 20)

            Me.Text = "Print " & SeqDatabaseName & "-" & SeqIndex

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)

            PrintStyle = RegistryX.RegistryReadInt16(REG_STYLE, 4)
            PromptForFileFlag = RegistryX.RegistryReadBoolean(REG_PROMPT_FOR_FILE, False)

            SetPictureRout.ButtonSetPicture(cmdPreview, 21, 0)

            If PromptForFileFlag Then CheckBoxRoutX.CheckBoxSetValue(chkPromptForFilename, True)

            ' Style codes are 4 Normal, 1 ASCII to file, 32 RTF to printer and 64 RTF to file; any
            ' other stored value falls back to Normal. Checking a button here raises its
            ' CheckedChanged handler, which sets PrintStyle again and runs UpdateDisplay for the
            ' first time.
            Select Case PrintStyle
                Case 4 : optNormal.Checked = True
                Case 1 : optAsciiFile.Checked = True
                Case 32 : optRtfPrinter.Checked = True
                Case 64 : optRtfFile.Checked = True
                Case Else : optNormal.Checked = True
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

	End Sub

	Private Sub optAsciiFile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAsciiFile.CheckedChanged
		If (optAsciiFile.Checked) Then
			PrintStyle = 1
			UpdateDisplay()
		End If
	End Sub

	Private Sub optNormal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNormal.CheckedChanged
		If (optNormal.Checked) Then
			PrintStyle = 4
			UpdateDisplay()
		End If
	End Sub

	Private Sub optRtfFile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRtfFile.CheckedChanged
		If (optRtfFile.Checked) Then
			PrintStyle = 64
			UpdateDisplay()
		End If
	End Sub

	Private Sub optRtfPrinter_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRtfPrinter.CheckedChanged
		If (optRtfPrinter.Checked) Then
			PrintStyle = 32
			UpdateDisplay()
		End If
	End Sub

	Private Sub UpdateDisplay()

        Try

            Dim promptForFilename_EnabledFALSE As Boolean
            Dim top_image As Integer
            Dim bmpIndex As Integer
            If optNormal.Checked Then
                top_image = 32
                bmpIndex = 20
                promptForFilename_EnabledFALSE = False
            ElseIf optRtfPrinter.Checked Then
                top_image = 56
                bmpIndex = 20
                promptForFilename_EnabledFALSE = False
            ElseIf optRtfFile.Checked Then
                top_image = 112
                bmpIndex = 17
                promptForFilename_EnabledFALSE = True
            ElseIf optAsciiFile.Checked Then
                top_image = 136
                bmpIndex = 17
                promptForFilename_EnabledFALSE = True
            End If

            ' Only X and Y are applied, so the zero width and height leave the icon's size
            ' unchanged.
            Image1.SetBounds(8, top_image, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
            Image1.Image = MainX.MasterImageList.Images(bmpIndex)
            SetPictureRout.ButtonSetPicture(cmdOK, bmpIndex, 0)

            ' The prompt checkbox is enabled only for the two file options.
            chkPromptForFilename.Enabled = promptForFilename_EnabledFALSE

            ' Preview exists only for the printer styles. The file styles have no preview path in
            ' MePreview.
            cmdPreview.Enabled = optNormal.Checked Or optRtfPrinter.Checked

            If optNormal.Checked Or optRtfPrinter.Checked Then
                cmdOK.Text = " Print"
            Else
                cmdOK.Text = " Save"
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint


        ' Separator 7 pixels below the option, e.g. 69 + 21 + 7 = 97 at design scale. It is drawn
        ' across the full form width.
        Dim y As Integer = optRtfPrinter.Top + optRtfPrinter.Height + 7
        e.Graphics.DrawLine(Pens.Black, New Point(0, y), New Point(Me.Width, y))

        y = optAsciiFile.Top + (optAsciiFile.Height) + 7
        e.Graphics.DrawLine(Pens.Black, New Point(0, y), New Point(Me.Width, y))

    End Sub

End Class
