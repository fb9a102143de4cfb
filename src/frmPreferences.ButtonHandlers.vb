Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.IO
Imports System.ComponentModel

Partial Friend Class frmPreferences
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents chkDanceViewLoadOnlyOnDemand As System.Windows.Forms.CheckBox
	Public WithEvents chkMusicPromptIfInQuickList As System.Windows.Forms.CheckBox
	Public WithEvents ComboMusicPlayerSize As System.Windows.Forms.ComboBox
	Public WithEvents lblMusicPlayerSize As System.Windows.Forms.Label
	Public WithEvents chkSdIgnoreParseErrors As System.Windows.Forms.CheckBox
	Public WithEvents chkSeqEditGraphicsConfirmRemoveFromList As System.Windows.Forms.CheckBox
	Public WithEvents chkMusicConfirmIfAlreadyPlaying As System.Windows.Forms.CheckBox
	Public WithEvents txtDocumentFolder As System.Windows.Forms.TextBox
	Public WithEvents lblTempAbout5 As System.Windows.Forms.Label
	Public WithEvents lblDocumentFolder As System.Windows.Forms.Label
	Public WithEvents lblCfsHeldSeqsBackground As System.Windows.Forms.Label
	Public WithEvents chkDanceViewConfirmHold As System.Windows.Forms.CheckBox
	Public WithEvents chkDanceViewUseListToSelect As System.Windows.Forms.CheckBox
	Public WithEvents PanelMusic4 As System.Windows.Forms.Panel
    Public WithEvents chkPdfColorCodeCorners As System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' Refreshes the tip and break timer music rows. Slot 0 of LocalTipTimerRec is the tip timer
    ''' and slot 1 is the break timer. Each title label and Browse button follows its own check box.
    ''' </summary>
    Private Sub UpdateMusicTimer()
        Try
            lblTipTimerMusicTitle.Visible = CheckBoxIsChecked(chkTipTimerPlayFile)
            cmdTimerTipBrowse.Enabled = CheckBoxIsChecked(chkTipTimerPlayFile)
            Dim music As DatabaseCsdsX.MusicRecord
            Dim Found As Boolean
            Dim ID As Integer = LocalTipTimerRec(0).UniqueId
            ' Found reports whether the stored unique id matched a music record. When it did not,
            ' the label shows a placeholder instead of a title.
            music = Csds2X.MusicDatabase.RecordReadByUniqueId(ID, Found, 64)
            Dim Text As String
            If (Found = True) Then
                Text = music.Title
            Else
                Text = "< no file selected >"
            End If
            lblTipTimerMusicTitle.Text = Text
            ' Test is enabled only when playing a file is switched on and a record was actually
            ' found, so it never tries to play a missing selection.
            cmdTimerTipFileTest.Enabled = CheckBoxIsChecked(chkTipTimerPlayFile) And Found

            lblBreakTimerMusicTitle.Visible = CheckBoxIsChecked(chkBreakTimerPlayFile)
            cmdTimerBreakBrowse.Enabled = CheckBoxIsChecked(chkBreakTimerPlayFile)
            ID = LocalTipTimerRec(1).UniqueId
            music = Csds2X.MusicDatabase.RecordReadByUniqueId(ID, Found, 64)
            If (Found = True) Then
                Text = music.Title
            Else
                Text = "< no file selected >"
            End If
            lblBreakTimerMusicTitle.Text = Text
            cmdTimerBreakFileTest.Enabled = CheckBoxIsChecked(chkBreakTimerPlayFile) And Found
        Catch exp As System.Exception
            ExceptionMessage(exp, "")
        End Try
    End Sub

    Private Sub chkBreakTimerPlayFile_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBreakTimerPlayFile.CheckStateChanged
        UpdateMusicTimer()
    End Sub

    Private Sub chkPdfInvertNose_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPdfInvertNose.CheckStateChanged
        ' The flag is stored before the redraw, so the picture shows the new nose setting.
        PdfInvertNoseFlag = CheckBoxIsChecked(chkPdfInvertNose)
        UpdateDancerSize(3)
        UpdatePicture()
    End Sub

    Private Sub chkPdfDoubleWidth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPdfDoubleWidth.CheckStateChanged
        PdfDoubleWidthFlag = CheckBoxIsChecked(chkPdfDoubleWidth)
        UpdateDancerSize(3)
        UpdatePicture()
    End Sub


    Private Sub chkTipTimerPlayFile_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTipTimerPlayFile.CheckStateChanged
        UpdateMusicTimer()
    End Sub

   Private Sub chkMusicDelayAndPlay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMusicDelayAndPlay.CheckStateChanged
        Dim Color As System.Drawing.Color

        ' The delay labels are drawn in the selected colour only while delay-and-play is on, so
        ' they look inactive otherwise.
        If CheckBoxIsChecked(chkMusicDelayAndPlay) = True Then
            Color = BlueOrBlackColorSelectedForeGet()
        Else
            Color = System.Drawing.SystemColors.WindowText
        End If
        lblNSecDelay.ForeColor = Color
        lblNSecBefore.ForeColor = Color

    End Sub

	Private Sub cmdBrowseMainWindowBackground_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseMainWindowBackground.Click
		Try

			Dim Found As Boolean
			' The current path is trimmed and upper-cased before it is passed to the browser. The
			' text box is replaced only when a file is chosen, so cancelling leaves the typed text
			' unchanged.
			Dim FileName As String = txtMainWindowBackground.Text.Trim().ToUpper

			BrowseForImageFile(FileName, Found, 1)
			If Found Then txtMainWindowBackground.Text = FileName
		Catch exp As System.Exception
			ExceptionMessage(exp, "")
		End Try

	End Sub
	Private Sub MeColorValuesUpdate()
		Try
			cmdColorValue0.BackColor = ColorTextHighlight
			cmdColorValue2.BackColor = ColorPlaylistMode
			cmdColorValue5.BackColor = ColorHtmlListBack
			cmdColorValue6.BackColor = DanceViewSettings.UsedBackgroundColor
			cmdColorValue7.BackColor = DanceViewSettings.HeldBackgroundColor

			' The sample button is checked so the highlight colour can be previewed on it.
			With optSampleRadioButton
				.Checked = True
				.ForeColor = ColorTextHighlight
			End With

		Catch exp As System.Exception
			ExceptionMessage(exp, "")
		End Try
	End Sub
	Private Sub cmdDancerColorReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDancerColorReset.Click
		Dim Index As Integer

		Try
			' Dancer colour arrays are indexed 1 to 8, and slot 0 is left untouched. Both fill and
			' text colours go back to the values held in the Orig arrays.
			For Index = 1 To 8
				PdfFillColor(Index) = OrigPdfFillColor(Index)
				PdfTextColor(Index) = OrigPdfTextColor(Index)
			Next Index

			UpdatePicture()
			UpdateDancerSize(3)
		Catch exp As System.Exception
			ExceptionMessage(exp, "")
		End Try

	End Sub

	Private Sub cmdDancerSizeDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDancerSizeDefault.Click
		' The default sizes must lie within each track bar's Minimum and Maximum, or setting Value
		' throws. This handler has no Try block to catch that.
		TrackBarNormal.Value = DEFAULT_SIZE_DANCER_LARGE
		TrackBarSmall.Value = DEFAULT_SIZE_DANCER_SMALL
		UpdateDancerSize(3)
	End Sub


	Private Sub cmdFontCueSheets_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFontCueSheets.Click

		Try

			' The folder text is stored into CueSheetFolder before the check, so the style sheet
			' edit uses the folder as currently typed, even if it has not been saved.
			CueSheetFolder = txtCueSheetFolder.Text.Trim()
			' Without a cue sheet folder there is no style sheet to edit, so the user is sent to
			' the Folders tab instead.
			If CueSheetFolder.Length <= 0 Then
                Const NewLine As String = vbNewLine
				MyMsgBoxExclamation("The 'Cue Sheet files' folder is not set." & NewLine & NewLine & "Go to the 'Folders' tab and set" & NewLine & "'Cue Sheet files' to the folder that" & NewLine & "contains your HTML cue sheets.")
				Exit Sub
			End If

			CssEditStyleSheet()

		Catch exp As System.Exception
			ExceptionMessage(exp, "")
		End Try

	End Sub

	Private Sub cmdFontLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFontLyrics.Click
		LyricsEditStyleSheet()
	End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

	Private Sub MeNumericColor(ByVal Index As Integer)
		' Index is zero based while the colour arrays start at 1, so Index 0 edits dancer 1.
		ColorDialogX.ColorDialog(PdfTextColor(Index + 1), True)
		UpdatePicture()
		UpdateDancerSize(3)
	End Sub

	Private Sub cmdOutputFolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutputFolderBrowse.Click
        TextBoxGetFolder(txtOutputFolder, "Output Files")
    End Sub

	Private Sub MePictureColor(ByVal Index As Integer)
		' CurrentDancerNumber is set before the dialog opens, using the same one-based number as
		' the fill colour being edited.
		CurrentDancerNumber = Index + 1
		ColorDialogX.ColorDialog(PdfFillColor(Index + 1), True)

		UpdatePicture()
		UpdateDancerSize(3)

	End Sub

	Private Sub MeSetPictureScheme(ByVal Index As Short)
		PdfSetDefaultColors(Index)
		UpdatePicture()
		UpdateDancerSize(3)
	End Sub
	
	Private Sub cmdRatings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRatings.Click
		Dim f As frmRatings

		Try
			' The ratings form is modal, so this handler waits until it is closed.
			f = New frmRatings
			f.ShowDialog()
			f.Dispose()
			f = Nothing

		Catch exp As System.Exception
			ExceptionMessage(exp, "")
		End Try
	End Sub
	
	Private Sub cmdSeqColorsAndFonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSeqColorsAndFonts.Click
		SeqColorsAndFonts()
	End Sub

	Private Sub cmdTempFolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempFolderBrowse.Click
        TextBoxGetFolder(txtTempFolder, "Temporary Files")
	End Sub

	Private Sub cmdMp3FolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMp3FolderBrowse.Click
        TextBoxGetFolder(txtMp3Folder, "Music Files")
	End Sub

	Private Sub cmdCueSheetFolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCueSheetFolderBrowse.Click
        TextBoxGetFolder(txtCueSheetFolder, "Cue Sheet Files")
	End Sub
	
	Private Sub cmdLyricsFolderBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLyricsFolderBrowse.Click
        TextBoxGetFolder(txtLyricsFolder, "Lyrics Files")
	End Sub

End Class
