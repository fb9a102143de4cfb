Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Lets the user edit the look of seven cue sheet fields (title, label, artist, header, text, call,
''' lyrics) on sample labels lblFont0 to lblFont6, then writes them as CSS rules to cuesheet2.css in
''' the cue sheet folder. On load the sheet is created if needed and read into the labels by
''' MeResetData. The font and colour buttons, the two presets and the plus/minus buttons then change
''' the labels directly. CurFontSize and TotalPercent together hold the size scaling, and
''' ChangedFlag drives the Reset button. OK turns each label's font and colours into one rule, adds
''' fixed layout rules, saves the title, label and artist colours through MusicX, and closes the
''' form.
''' </summary>
Friend Class frmCueSheetCssEdit
	Inherits System.Windows.Forms.Form
	'Reset button
	'--now correctly restores font/color settings
	''(use original saved values--don't just reset to font selected in Tools|Options)
	'
	'Sets up its own numbers for field indexes
	Private Const DO_BACKCOLOR As Integer = 1
	''' <summary>
	''' The field numbers 0 to 6 match the lblFontN suffixes, the CurFontSize slots and the order of
	''' the rules written in cmdOK_Click.
	''' </summary>
	Private Const DO_FORECOLOR As Integer = 2
	''' <summary>
	''' ChangeColor compares its Short Index against these Integer constants, and the colour
	''' handlers pass the literals 0 to 6, which equal them.
	''' </summary>
	Private Const FLD_TITLE As Integer = 0
	Private Const FLD_LABEL As Integer = 1
	Private Const FLD_ARTIST As Integer = 2
	Private Const FLD_HDR As Integer = 3
	Private Const FLD_TEXT As Integer = 4
	Private Const FLD_CALL As Integer = 5
	Private Const FLD_LYRICS As Integer = 6
	''' <summary>
	''' Tracks unsaved edits. cmdReset is enabled only while this is True.
	''' </summary>
	Private ChangedFlag As Boolean
	''' <summary>
	''' True until the first Activated event has been handled.
	''' </summary>
	Private ThisFormFtt As Boolean = True
	''' <summary>
	''' The current scale as a percent of the CurFontSize baseline. It is 100 after load, reset or a
	''' preset.
	''' </summary>
	Private TotalPercent As Integer
    ''' <summary>
    ''' COLOR_BACKGROUND, COLOR_PURPLE, COLOR_GREEN and COLOR_BROWN supply the CSDS preset colours
    ''' in cmdCsdsDefault_Click; the SqView preset builds its colours inline with Color.FromArgb.
    ''' </summary>
    Private COLOR_BACKGROUND As System.Drawing.Color = System.Drawing.Color.FromArgb(CType(252, Byte), CType(201, Byte), CType(195, Byte))
    Private COLOR_BLUE As System.Drawing.Color = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(255, Byte))
    Private COLOR_BROWN As System.Drawing.Color = System.Drawing.Color.FromArgb(CType(165, Byte), CType(42, Byte), CType(42, Byte))
    Private COLOR_GREEN As System.Drawing.Color = System.Drawing.Color.FromArgb(CType(0, Byte), CType(127, Byte), CType(0, Byte))
    Private COLOR_PURPLE As System.Drawing.Color = System.Drawing.Color.FromArgb(CType(160, Byte), CType(32, Byte), CType(240, Byte))
	''' <summary>
	''' Seven slots, 0 to 6, each holding the 100% size of one field. MeSize multiplies these by
	''' TotalPercent.
	''' </summary>
	Private CurFontSize() As Single = New Single(6) {}
	''' <summary>
	''' Set once in Me_Load from CSDS1.CueSheetFolder and the fixed name cuesheet2.css; cmdOK_Click
	''' writes to it and shows it in the confirmation message.
	''' </summary>
	Private CssPathname As String
	
	
	''' <summary>
	''' Closes the form without writing the style sheet, so all edits are lost.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	
	''' <summary>
	''' Applies the CSDS preset to all seven fields and makes it the new 100% size baseline.
	''' </summary>
	Private Sub cmdCsdsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCsdsDefault.Click
		Dim FontFace As String = String.Empty
		Dim I As Integer
		'
		Try
			'
			For I = 1 To 4
				' Each pass hands the next face name to FontRout.FontChangeName for all seven
				' labels; the labels keep whatever the fourth pass returns, and the With blocks
				' below read that .Font.Name back.
				Select Case I
					Case 1 : FontFace = "Microsoft Sans Serif"
					Case 2 : FontFace = "Helvetica"
					Case 3 : FontFace = "Arial"
					Case 4 : FontFace = "Tahoma"
				End Select
				'
				lblFont0.Font = FontRout.FontChangeName(lblFont0.Font, FontFace)
				lblFont1.Font = FontRout.FontChangeName(lblFont1.Font, FontFace)
				lblFont2.Font = FontRout.FontChangeName(lblFont2.Font, FontFace)
				lblFont3.Font = FontRout.FontChangeName(lblFont3.Font, FontFace)
				lblFont4.Font = FontRout.FontChangeName(lblFont4.Font, FontFace)
				lblFont5.Font = FontRout.FontChangeName(lblFont5.Font, FontFace)
				lblFont6.Font = FontRout.FontChangeName(lblFont6.Font, FontFace)
				'
			Next I
			'
			With lblFont0
				' Sizes and styles are fixed per field here: title 18pt bold, label and artist
				' 10pt, header 12pt bold, text 12pt, call 14pt bold, lyrics 14pt.
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 18, True, False)
				.ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont1
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 10, False, False)
				.ForeColor = COLOR_PURPLE
				.BackColor = Color.White
			End With
			'
			With lblFont2
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 10, False, False)
				.ForeColor = COLOR_GREEN
				.BackColor = Color.White
			End With
			'
			With lblFont3
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 12, True, False)
				.ForeColor = COLOR_BROWN
				.BackColor = Color.White
			End With
			'
			With lblFont4
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 12, False, False)
				.ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont5
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 14, True, False)
				.ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont6
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 14, False, False)
				.ForeColor = Color.Black
				.BackColor = COLOR_BACKGROUND
			End With
			'
			CurFontSize(0) = lblFont0.Font.SizeInPoints
			CurFontSize(1) = lblFont1.Font.SizeInPoints
			CurFontSize(2) = lblFont2.Font.SizeInPoints
			CurFontSize(3) = lblFont3.Font.SizeInPoints
			CurFontSize(4) = lblFont4.Font.SizeInPoints
			CurFontSize(5) = lblFont5.Font.SizeInPoints
			CurFontSize(6) = lblFont6.Font.SizeInPoints
			'
			TotalPercent = 100
			'
			UpdateChanged(True)
			'
		Catch ex As Exception
			' An exception part-way leaves the labels as far as the preset got, and UpdateChanged
			' is not reached, so Reset may stay disabled.
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	
	
	''' <summary>
	''' Shows the font dialog for one field and replaces that label's font. An Index outside 0 to 6,
	''' or leaving the dialog without choosing, makes no change.
	''' </summary>
	Private Sub MeFontClick(ByVal Index As Integer)
		' After the dialog call, the code reads the chosen face, size, style and FontClick from
		' these locals.
		Dim FontClick As Boolean
		Dim FontFace As String
		Dim FontSize As Single
		Dim FontBold As Boolean
		Dim FontItalic As Boolean
		Dim MyFont As System.Drawing.Font
		'
		Try
			'
			Select Case Index
				' Case Else leaves before any dialog opens, so the second Select below needs no
				' Else.
				Case FLD_TITLE : MyFont = lblFont0.Font
				Case FLD_LABEL : MyFont = lblFont1.Font
				Case FLD_ARTIST : MyFont = lblFont2.Font
				Case FLD_HDR : MyFont = lblFont3.Font
				Case FLD_TEXT : MyFont = lblFont4.Font
				Case FLD_CALL : MyFont = lblFont5.Font
				Case FLD_LYRICS : MyFont = lblFont6.Font
				Case Else : Exit Sub
			End Select
			'
			With MyFont
				' The dialog starts from SizeInPoints, the current scaled size. The size chosen
				' there is not copied into CurFontSize, so a later plus or minus rescales from the
				' old baseline. Example: with a 12pt baseline, choosing 20pt and then clicking
				' plus at 100% gives 13.2pt.
				FontFace = .Name
				FontSize = .SizeInPoints
				FontBold = .Bold
				FontItalic = .Italic
			End With
			'
			FontDialogX.FontDialogWithBoldAndItalic(FontFace, FontSize, FontBold, FontItalic, FontClick, 0)
			' Leaving the dialog without a choice returns before UpdateChanged, so the form's
			' changed state stays as it was.
			If Not FontClick Then
				Exit Sub
			End If
			'
			MyFont = FontRout.FontNameSizeBoldItalic(FontFace, FontSize, FontBold, FontItalic)
			'
			Select Case Index
				Case FLD_TITLE : lblFont0.Font = MyFont
				Case FLD_LABEL : lblFont1.Font = MyFont
				Case FLD_ARTIST : lblFont2.Font = MyFont
				Case FLD_HDR : lblFont3.Font = MyFont
				Case FLD_TEXT : lblFont4.Font = MyFont
				Case FLD_CALL : lblFont5.Font = MyFont
				Case FLD_LYRICS : lblFont6.Font = MyFont
			End Select
			'
			UpdateChanged(True)
			'
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	
	''' <summary>
	''' Each click asks MeSize for 10 percent less; MeSize refuses once the total has reached its
	''' floor.
	''' </summary>
	Private Sub cmdMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinus.Click
		MeSize(-10)
	End Sub
	
	''' <summary>
	''' Writes one rule per field to CssPathname, then the fixed rules, and closes the form. If the
	''' file cannot be opened, it exits and the dialog stays open.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		Dim MyFont As System.Drawing.Font
        Dim BackColor As System.Drawing.Color
        Dim TitleColor, LabelColor, ArtistColor As System.Drawing.Color
        Dim ForeColor As System.Drawing.Color
		Dim FontStrBold As String
		Dim FontStrItalic As String
		Dim I As Integer
        Dim Selector, ColorsStr As String
		Dim errorFlag As Boolean
        Dim OutFile As System.IO.TextWriter
		'
		Try
			'
			OutFile = TextWriterRout.TextWriterOpen(CssPathname, errorFlag, 0)
			If errorFlag Then
				Exit Sub
			End If
			'
			For I = 0 To 6
				'
				Select Case I
					' The Select maps each pass of the loop to one field, so the rules come out in
					' field order, .title first and .lyrics last.
					Case FLD_TITLE
						Selector = ".title"
						MyFont = lblFont0.Font
						BackColor = lblFont0.BackColor
                        ForeColor = lblFont0.ForeColor
					Case FLD_LABEL
						Selector = ".label"
						MyFont = lblFont1.Font
						BackColor = lblFont1.BackColor
                        ForeColor = lblFont1.ForeColor
					Case FLD_ARTIST
						Selector = ".artist"
						MyFont = lblFont2.Font
						BackColor = lblFont2.BackColor
                        ForeColor = lblFont2.ForeColor
					Case FLD_HDR
						Selector = ".hdr"
						MyFont = lblFont3.Font
						BackColor = lblFont3.BackColor
                        ForeColor = lblFont3.ForeColor
					Case FLD_TEXT
						Selector = ".text"
						MyFont = lblFont4.Font
						BackColor = lblFont4.BackColor
                        ForeColor = lblFont4.ForeColor
					Case FLD_CALL
						Selector = ".call"
						MyFont = lblFont5.Font
						BackColor = lblFont5.BackColor
                        ForeColor = lblFont5.ForeColor
					Case FLD_LYRICS
						Selector = ".lyrics"
						MyFont = lblFont6.Font
						BackColor = lblFont6.BackColor
                        ForeColor = lblFont6.ForeColor
					Case Else : Exit Sub
				End Select
				'
				With MyFont
					'
					If .Bold Then
						' Bold and italic become the CSS keywords bold/normal and italic/normal.
						' The rule string below writes the size with InvariantCulture, so 15.6
						' stays "15.6pt" under a comma-decimal locale. The two colours are
						' converted by HtmlRoutX.HtmlColorStrFromColor.
						FontStrBold = "bold"
					Else
						FontStrBold = "normal"
					End If
					'
					If .Italic Then
						FontStrItalic = "italic"
					Else
						FontStrItalic = "normal"
					End If
					'
					ColorsStr = "font-family: " & .Name & "; " & "font-size: " & .SizeInPoints.ToString(System.Globalization.CultureInfo.InvariantCulture) & "pt; " & "font-weight: " & FontStrBold & "; " & "font-style: " & FontStrItalic & "; " & "color: " & HtmlRoutX.HtmlColorStrFromColor(ForeColor) & "; " & "background-color: " & HtmlRoutX.HtmlColorStrFromColor(BackColor) & "; "
					'
					If (I = 5) Then
						' Only the call rule (I = 5) and the lyrics rule (I = 6) can get
						' text-transform. These are the fields whose records, 6 and 7, MeResetData
						' reads the checkbox states from.
						If (CheckBoxRoutX.CheckBoxIsChecked(Me.chkCallsInUppercase)) Then
							ColorsStr = ColorsStr & "text-transform:uppercase; "
						End If
					ElseIf (I = 6) Then
						If (CheckBoxRoutX.CheckBoxIsChecked(Me.chkLyricsInUppercase)) Then
							ColorsStr = ColorsStr & "text-transform:uppercase; "
						End If
					End If
					'
					OutFile.WriteLine(Selector & " { " & ColorsStr & "}")
					'
					Select Case I
						' The foreground colours of the first three fields are kept for the MusicX
						' call after the loop; the other fields' colours exist only in the written
						' sheet.
						Case FLD_TITLE
                            TitleColor = ForeColor
						Case FLD_LABEL
                            LabelColor = ForeColor
						Case FLD_ARTIST
                            ArtistColor = ForeColor
					End Select
				End With
				'
			Next I
			'
            MusicX.MusicPropertiesSaveColors(TitleColor, LabelColor, ArtistColor)
			'
			OutFile.WriteLine(".text {line-height:140%;}")
			' These fixed rules follow the per-field rules. A browser merges a second rule for the
			' same class, so .text, .hdr, .lyrics and .call also get these spacing properties.
			OutFile.WriteLine(".hdr {margin-left:25px;}")
            OutFile.WriteLine(".lyrics {line-height:120%;}")
			OutFile.WriteLine(".call {line-height:120%;}")
			'
			OutFile.WriteLine("font {font-family:Tahoma,Arial,Helvetica,sans-serif;}")
			OutFile.WriteLine("body, p, font {font-family:Arial,Helvetica,Verdana,sans-serif; font-size:10pt;}")
			OutFile.WriteLine("body {background:#FFFFFF; color:#000000;}")
			OutFile.WriteLine("dd {margin-left:50px;}")
			'
			TextWriterRout.TextWriterClose(OutFile)
			'
			cmdCsdsDefault.Visible = False
			cmdOK.Visible = False
			cmdCancel.Visible = False
			'
			Dim msg As String = "HTML Style Sheet updated." & vbNewLine & vbNewLine & CssPathname & vbNewLine & vbNewLine & "If any browser windows are currently displaying cue sheets," & vbNewLine & "you may need to 'Refresh' (F5 in Internet Explorer) to see the changes."
			MyMsgBox2X.MyMsgBox2NoReturn(msg, MsgBoxStyle.Information, "HTML Style Sheet", MyMsgBox2X.MMB2.SQUARE_SHEET, 2, 0, 0, "", "", "")
			'
			Me.Close()
			'
		Catch ex As Exception
			' An exception anywhere after opening is reported, Me.Close is skipped and the dialog
			' stays open.
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	
	
	Private Sub cmdPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlus.Click
		' Each click asks MeSize for 10 percent more, up to its ceiling.
		Me.MeSize(10)
	End Sub
	
	Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
		' Reset reloads from the file on disk, not from either preset, so it undoes edits made
		' since the last load or reset.
		MeResetData()
	End Sub
	
	
	''' <summary>
	''' Runs only on the first activation. UpdateChanged changes cmdReset only when the flag flips,
	''' so the button's starting state is set here.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		' The handler is wired to both Activated and Shown; the flag makes the body run once, for
		' whichever event arrives first.
		If ThisFormFtt Then
			ThisFormFtt = False
			' After a normal load MeResetData has left ChangedFlag False, so Reset starts
			' disabled.
			cmdReset.Enabled = ChangedFlag
			' Focus starts on Cancel, so a stray Enter does not write the sheet.
			Misc.SetFocusTo(cmdCancel)
		End If
	End Sub
	
    ''' <summary>
    ''' This only fires because the designer sets KeyPreview, so Escape closes the form from any
    ''' control.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape works like Cancel: the form closes and nothing is written. Handled stops the key
        ' from also reaching the focused control.
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub
	
	''' <summary>
	''' CueSheetCssFileCreate runs before MeResetData reads the sheet from the cue sheet folder.
	''' </summary>
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Setting the flag here makes the next Activated or Shown event after this load run the
		' one-time setup.
		ThisFormFtt = True
		'
		Try
			'
			CueSheetsX.CueSheetCssFileCreate()
			'
			CssPathname = FileRoutX.FolderAndFilename(CSDS1.CueSheetFolder, "cuesheet2.css")
			'
			TotalPercent = 100
			'
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
			'
			SetPictureRout.FormSetIcon(Me, 38)
			'
			SetPictureRout.ButtonSetPicture(cmdReset, 34, 0)
			'
			lblHeader0.Text = "Title"
			' These are the captions for the seven rows, in field order 0 to 6.
			lblHeader1.Text = "Label"
			lblHeader2.Text = "Artist"
			lblHeader3.Text = "Header"
			lblHeader4.Text = "Text"
			lblHeader5.Text = "Call"
			lblHeader6.Text = "Lyrics"
			'
			lblFont0.Text = lblHeader0.Text
			' Each sample label shows its own field name, so a font or colour change shows up on
			' text the user can recognise.
			lblFont1.Text = lblHeader1.Text
			lblFont2.Text = lblHeader2.Text
			lblFont3.Text = lblHeader3.Text
			lblFont4.Text = lblHeader4.Text
			lblFont5.Text = lblHeader5.Text
			lblFont6.Text = lblHeader6.Text
			'
            SetPictureRout.ButtonSetPicture(cmdFont0, 33, 0)
            ' All seven font buttons get one picture, and all seven foreground-colour buttons get
            ' another.
            SetPictureRout.ButtonSetPicture(cmdFont1, 33, 0)
            SetPictureRout.ButtonSetPicture(cmdFont2, 33, 0)
            SetPictureRout.ButtonSetPicture(cmdFont3, 33, 0)
            SetPictureRout.ButtonSetPicture(cmdFont4, 33, 0)
            SetPictureRout.ButtonSetPicture(cmdFont5, 33, 0)
            SetPictureRout.ButtonSetPicture(cmdFont6, 33, 0)
			'
            SetPictureRout.ButtonSetPicture(cmdForeColor0, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor1, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor2, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor3, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor4, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor5, 63, 0)
            SetPictureRout.ButtonSetPicture(cmdForeColor6, 63, 0)
			'
			Call MeResetData()
			'
			CurFontSize(0) = lblFont0.Font.SizeInPoints
			' These repeat what MeResetData has just set, so the size baseline is the sizes read
			' from the file, slot n matching lblFontn.
			CurFontSize(1) = lblFont1.Font.SizeInPoints
			CurFontSize(2) = lblFont2.Font.SizeInPoints
			CurFontSize(3) = lblFont3.Font.SizeInPoints
			CurFontSize(4) = lblFont4.Font.SizeInPoints
			CurFontSize(5) = lblFont5.Font.SizeInPoints
			CurFontSize(6) = lblFont6.Font.SizeInPoints
			'
			TotalPercent = 100
			'
		Catch ex As Exception
			' A load error is reported and the form still opens, with whatever labels and paths
			' had already been set.
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	'
	Private Sub ChangeColor(ByVal Index As Short, ByVal ColorType As Short)
		' This is both the starting colour handed to the dialog and the result read back from it.
		Dim OriginalColor As System.Drawing.Color
		'
		Try
			'
			Select Case ColorType
				' DO_BACKCOLOR (1) and DO_FORECOLOR (2) choose which label property is read here
				' and written below; both Selects must stay in step.
				Case DO_BACKCOLOR
					Select Case Index
						Case FLD_TITLE : OriginalColor = lblFont0.BackColor
						Case FLD_LABEL : OriginalColor = lblFont1.BackColor
						Case FLD_ARTIST : OriginalColor = lblFont2.BackColor
						Case FLD_HDR : OriginalColor = lblFont3.BackColor
						Case FLD_TEXT : OriginalColor = lblFont4.BackColor
						Case FLD_CALL : OriginalColor = lblFont5.BackColor
						Case FLD_LYRICS : OriginalColor = lblFont6.BackColor
					End Select
				Case DO_FORECOLOR
					Select Case Index
						Case FLD_TITLE : OriginalColor = lblFont0.ForeColor
						Case FLD_LABEL : OriginalColor = lblFont1.ForeColor
						Case FLD_ARTIST : OriginalColor = lblFont2.ForeColor
						Case FLD_HDR : OriginalColor = lblFont3.ForeColor
						Case FLD_TEXT : OriginalColor = lblFont4.ForeColor
						Case FLD_CALL : OriginalColor = lblFont5.ForeColor
						Case FLD_LYRICS : OriginalColor = lblFont6.ForeColor
					End Select
			End Select
			'
			ColorDialogX.ColorDialog(OriginalColor, True)
			'
			Select Case ColorType
				' The same Index and ColorType as above pick the label property that receives the
				' dialog's result.
				Case DO_BACKCOLOR
					Select Case Index
						Case FLD_TITLE : lblFont0.BackColor = OriginalColor
						Case FLD_LABEL : lblFont1.BackColor = OriginalColor
						Case FLD_ARTIST : lblFont2.BackColor = OriginalColor
						Case FLD_HDR : lblFont3.BackColor = OriginalColor
						Case FLD_TEXT : lblFont4.BackColor = OriginalColor
						Case FLD_CALL : lblFont5.BackColor = OriginalColor
						Case FLD_LYRICS : lblFont6.BackColor = OriginalColor
					End Select
				Case DO_FORECOLOR
					Select Case Index
						Case FLD_TITLE : lblFont0.ForeColor = OriginalColor
						Case FLD_LABEL : lblFont1.ForeColor = OriginalColor
						Case FLD_ARTIST : lblFont2.ForeColor = OriginalColor
						Case FLD_HDR : lblFont3.ForeColor = OriginalColor
						Case FLD_TEXT : lblFont4.ForeColor = OriginalColor
						Case FLD_CALL : lblFont5.ForeColor = OriginalColor
						Case FLD_LYRICS : lblFont6.ForeColor = OriginalColor
					End Select
			End Select
			'
			UpdateChanged(True)
			'
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	''' <summary>
	''' Reloads every label from the style sheet on disk and marks the form unchanged. StyleRecord
	''' is read 1-based: records 1 to 7 feed lblFont0 to lblFont6, index 0 is never used and record
	''' 8 is ignored.
	''' </summary>
	Private Sub MeResetData()
		' Bounds 0 to 8, large enough for the 1-based records 1 to 8 that the read fills.
		Dim StyleRecord(8) As CueSheetsX.CueSheetStyleRecord
		Dim I As Integer
		'
		Try
			'
			CueSheetsX.CueSheetCssFileRead(StyleRecord)
			'
			For I = 1 To 8
				With StyleRecord(I)
					Select Case I
						Case 1
							' The label font is rebuilt from the record's face, size, bold and
							' italic values, and both colours are copied as read.
							lblFont0.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont0.ForeColor = .ForeColor
							lblFont0.BackColor = .BackColor
						Case 2
							lblFont1.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont1.ForeColor = .ForeColor
							lblFont1.BackColor = .BackColor
						Case 3
							lblFont2.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont2.ForeColor = .ForeColor
							lblFont2.BackColor = .BackColor
						Case 4
							lblFont3.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont3.ForeColor = .ForeColor
							lblFont3.BackColor = .BackColor
						Case 5
							lblFont4.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont4.ForeColor = .ForeColor
							lblFont4.BackColor = .BackColor
						Case 6
							lblFont5.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont5.ForeColor = .ForeColor
							lblFont5.BackColor = .BackColor
						Case 7
							lblFont6.Font = FontRout.FontNameSizeBoldItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag)
							lblFont6.ForeColor = .ForeColor
							lblFont6.BackColor = .BackColor
						' Record 8 is read by the loop but changes no label.
						Case 8
							'Nothing
					End Select
				End With
			Next I
			'
			UpdateChanged(False)
			'
			CurFontSize(0) = lblFont0.Font.SizeInPoints
			CurFontSize(1) = lblFont1.Font.SizeInPoints
			CurFontSize(2) = lblFont2.Font.SizeInPoints
			CurFontSize(3) = lblFont3.Font.SizeInPoints
			CurFontSize(4) = lblFont4.Font.SizeInPoints
			CurFontSize(5) = lblFont5.Font.SizeInPoints
			CurFontSize(6) = lblFont6.Font.SizeInPoints
			'
			TotalPercent = 100
			'
			CheckBoxRoutX.CheckBoxSetValue(Me.chkCallsInUppercase, StyleRecord(6).UppercaseFlag)
			CheckBoxRoutX.CheckBoxSetValue(Me.chkLyricsInUppercase, StyleRecord(7).UppercaseFlag)
			'
		Catch ex As Exception
			' If the read or a font build fails, the error is reported. Labels already set keep
			' their new values and the rest keep their old ones.
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
	''' <summary>
	''' Only a real change of the flag touches cmdReset, so repeated calls with the same value do
	''' nothing.
	''' </summary>
	Private Sub UpdateChanged(ByVal BoolVal As Boolean)
		' Every edit path calls this with True, and MeResetData calls it with False, so the flag
		' is the single source for cmdReset.Enabled after activation.
		If BoolVal <> ChangedFlag Then
			ChangedFlag = BoolVal
			cmdReset.Enabled = ChangedFlag
		End If
	End Sub
	
	''' <summary>
	''' Scales all seven fonts by TotalPercent, always from the CurFontSize baseline rather than the
	''' current font. Repeated steps therefore don't compound rounding. Example: a 12pt baseline at
	''' 130% gives 15.6pt.
	''' </summary>
	Private Sub MeSize(ByVal DeltaPercent As Integer)
		'
		Try
			'
			If DeltaPercent < 0 Then
                ' Steps are always 10 and every baseline sets 100, so TotalPercent stays a
                ' multiple of 10. Minus stops at 30 (seven clicks down from 100), and plus stops
                ' at 180 (eight clicks up).
                If (TotalPercent <= 30) Then
                    Exit Sub
                End If
            ElseIf (DeltaPercent > 0) Then
                If (TotalPercent >= 180) Then
                    Exit Sub
                End If
			End If
			'
			TotalPercent = TotalPercent + DeltaPercent
			' Example: at 130 the multiplier is 1.3, so a 10pt label baseline becomes 13pt.
			Dim dblMultiplier As Double = TotalPercent * 0.01
			'
			lblFont0.Font = FontRout.FontChangeSize(lblFont0.Font, Convert.ToSingle(CurFontSize(0) * (dblMultiplier)))
			lblFont1.Font = FontRout.FontChangeSize(lblFont1.Font, Convert.ToSingle(CurFontSize(1) * (dblMultiplier)))
			lblFont2.Font = FontRout.FontChangeSize(lblFont2.Font, Convert.ToSingle(CurFontSize(2) * (dblMultiplier)))
			lblFont3.Font = FontRout.FontChangeSize(lblFont3.Font, Convert.ToSingle(CurFontSize(3) * (dblMultiplier)))
			lblFont4.Font = FontRout.FontChangeSize(lblFont4.Font, Convert.ToSingle(CurFontSize(4) * (dblMultiplier)))
			lblFont5.Font = FontRout.FontChangeSize(lblFont5.Font, Convert.ToSingle(CurFontSize(5) * (dblMultiplier)))
			lblFont6.Font = FontRout.FontChangeSize(lblFont6.Font, Convert.ToSingle(CurFontSize(6) * (dblMultiplier)))
			'
			UpdateChanged(True)
			'
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
	
    ''' <summary>
    ''' The back-colour handlers pass 0 to 6 directly; these equal the FLD_ constants used inside
    ''' ChangeColor.
    ''' </summary>
    Private Sub cmdBackColor0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor0.Click
		ChangeColor(0, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor1.Click
		ChangeColor(1, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor2.Click
		ChangeColor(2, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor3.Click
		ChangeColor(3, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor4.Click
		ChangeColor(4, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor5.Click
		ChangeColor(5, DO_BACKCOLOR)
	End Sub
	
    Private Sub cmdBackColor6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor6.Click
		ChangeColor(6, DO_BACKCOLOR)
	End Sub
	
    ''' <summary>
    ''' The foreground handlers follow the same numbering, so button n always edits lblFontn.
    ''' </summary>
    Private Sub cmdForeColor0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor0.Click
		ChangeColor(0, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor1.Click
		ChangeColor(1, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor2.Click
		ChangeColor(2, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor3.Click
		ChangeColor(3, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor4.Click
		ChangeColor(4, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor5.Click
		ChangeColor(5, DO_FORECOLOR)
	End Sub
	
    Private Sub cmdForeColor6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor6.Click
		ChangeColor(6, DO_FORECOLOR)
	End Sub
	
    ''' <summary>
    ''' The font handlers pass the named field constants, which MeFontClick maps to lblFont0 to
    ''' lblFont6.
    ''' </summary>
    Private Sub cmdFont0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont0.Click
		MeFontClick(FLD_TITLE)
	End Sub
	
    Private Sub cmdFont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont1.Click
		MeFontClick(FLD_LABEL)
	End Sub
	
    Private Sub cmdFont2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont2.Click
		MeFontClick(FLD_ARTIST)
	End Sub
	
    Private Sub cmdFont3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont3.Click
		MeFontClick(FLD_HDR)
	End Sub
	
    Private Sub cmdFont4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont4.Click
		MeFontClick(FLD_TEXT)
	End Sub
	
    Private Sub cmdFont5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont5.Click
		MeFontClick(FLD_CALL)
	End Sub
	
    Private Sub cmdFont6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont6.Click
		MeFontClick(FLD_LYRICS)
	End Sub
	
	''' <summary>
	''' Applies the SqView preset, the same way as cmdCsdsDefault_Click. It tries one more face in
	''' the loop and uses its own sizes and colours.
	''' </summary>
	Private Sub cmdSqViewDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSqViewDefault.Click
		Dim FontFace As String = String.Empty
		Dim I As Integer
        'View Sq2 font guesses
        'on screen
        'Default
        '  Microsoft Sans Serif, Regular, 13

        'Title: Bold, 24
        'Black 
        'Label: 10
        'Blue 
        'Artist: 10
        'Blue 
        'Header Text: 18-20
        'Red 
        'Header Text(bold): 18-20
        'Black 
        'Music File Name: 18-20, italic
        'Black 
        'Lyrics: uppercase: 18
        'Black 
        'Pink background highlight 

		Try
			'
			For I = 1 To 5
				' The loop has five passes here instead of four, so the labels keep whatever
				' FontChangeName returns for the fifth name.
				Select Case I
					Case 1 : FontFace = "Microsoft Sans Serif"
					Case 2 : FontFace = "Helvetica"
					Case 3 : FontFace = "Arial"
					Case 4 : FontFace = "Tahoma"
					Case 5 : FontFace = "Comic Sans MS"
				End Select
				'
				lblFont0.Font = FontRout.FontChangeName(lblFont0.Font, FontFace)
				lblFont1.Font = FontRout.FontChangeName(lblFont1.Font, FontFace)
				lblFont2.Font = FontRout.FontChangeName(lblFont2.Font, FontFace)
				lblFont3.Font = FontRout.FontChangeName(lblFont3.Font, FontFace)
				lblFont4.Font = FontRout.FontChangeName(lblFont4.Font, FontFace)
				lblFont5.Font = FontRout.FontChangeName(lblFont5.Font, FontFace)
				lblFont6.Font = FontRout.FontChangeName(lblFont6.Font, FontFace)
				'
			Next I
			'
			With lblFont0
				' SqView sizes are larger than CSDS: title 24pt bold, label and artist 10pt, and
				' 18pt for the last four, with only the call field bold.
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 24, True, False)
                .ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont1
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 10, False, False)
                ' Label and artist are pure blue and the header is pure red, each built inline
                ' rather than from the COLOR_ fields.
                .ForeColor = Color.FromArgb(0, 0, 255)
				.BackColor = Color.White
			End With
			'
			With lblFont2
				.Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 10, False, False)
                .ForeColor = Color.FromArgb(0, 0, 255)
				.BackColor = Color.White
			End With
			'
			With lblFont3
                .Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 18, False, False)
                .ForeColor = Color.FromArgb(255, 0, 0)
				.BackColor = Color.White
			End With
			'
			With lblFont4
                .Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 18, False, False)
				.ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont5
                .Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 18, True, False)
				.ForeColor = Color.Black
				.BackColor = Color.White
			End With
			'
			With lblFont6
                .Font = FontRout.FontNameSizeBoldItalic(.Font.Name, 18, False, False)
				.ForeColor = Color.Black
				.BackColor = Color.FromArgb(CInt(255), CInt(192), CInt(203))
			End With
			'
			CurFontSize(0) = lblFont0.Font.SizeInPoints
			CurFontSize(1) = lblFont1.Font.SizeInPoints
			CurFontSize(2) = lblFont2.Font.SizeInPoints
			CurFontSize(3) = lblFont3.Font.SizeInPoints
			CurFontSize(4) = lblFont4.Font.SizeInPoints
			CurFontSize(5) = lblFont5.Font.SizeInPoints
			CurFontSize(6) = lblFont6.Font.SizeInPoints
			'
			TotalPercent = 100
			' The preset always marks the form changed, which enables Reset so the user can return
			' to the file's settings.
			UpdateChanged(True)
			'
		Catch ex As Exception
			' A failure part-way leaves some labels on the preset and the rest on their earlier
			' look, without enabling Reset.
			ExceptionRout.ExceptionMessage(ex, "")
			'
		End Try
	End Sub
End Class
