Option Strict Off
Option Explicit On

Partial Friend Class frmMusicItemEdit
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Lets the user pick a round from the round cue sheet database. Writes its reference into the
	''' cue sheet field and fills an empty choreographer from the same record.
	''' </summary>
	Private Sub MeCueSheetByRoundDatabase()

        Dim SQL As String
		Dim RecordCount As Integer
		Dim Cnt As Integer
		Dim ErrorFlag As Boolean
		Dim DB As DAO.Database
		Dim Rs As DAO.Recordset
		Dim ResultMsgBox As MsgBoxResult
		Dim SLookupId As Integer
		Dim SLookupTitle As String = String.Empty
		Dim TStr As String
		Dim RoundTitle As String
		Dim [Type] As String
		Dim Phase As String
		Dim Choreo As String
		Dim RoundsId As Integer
		Dim Cs3 As String
		Dim Ix As Integer

		Try

            ' Without a round cue sheet database the method exits silently.
            If RoundCueRoutX.RoundCueDatabaseFound() = False Then Exit Sub

			MousePointerX.MousePush(Me, True)

            DB = DatabaseRout2X.MdbDatabaseOpen(RoundCueRoutX.RoundCueDatabasePathname, ErrorFlag)
            ' Only rounds that have cue sheet text are offered.
            SQL = "SELECT RoundsId, Title, Type, Full, Phase, Choreo FROM RoundsTable WHERE LenCueSheet > 0"
            Rs = DatabaseRout2X.RecordsetOpenSql(DB, SQL, ErrorFlag, DatabaseRout2X.DaoCursorType.DEFAULT)

			If ErrorFlag Then
                DatabaseRout2X.MdbDatabaseClose(DB)
				MousePointerX.MousePop(Me)
				Exit Sub
			End If

			RecordCount = Rs.RecordCount
			' When no round matches, no lookup is shown.
			If RecordCount <= 0 Then
                DatabaseRout2X.RecordsetClose(Rs)
                DatabaseRout2X.MdbDatabaseClose(DB)
				MousePointerX.MousePop(Me)
				Exit Sub
			End If

			Using Ctl As New frmLookup
				With Ctl
					.ViewWhat = frmLookup.Web2View.ROUNDS
					.FormCaption = "Select Round Dance Cue Sheet"
					.MilFormIcon = eSD.ilsRoundsFolder
					.MilViewIcon = eSD.ilsRoundsRecord
					' The six fields here must match the six tab-separated parts built for each
					' AddItem below, in the same order.
					.SetNFieldAndNItems(6, Rs.RecordCount)
					.SetColumn(0, FIELDNAME_INDEX, -1, 129)
					.SetColumn(1, "Title", 14, 2)
					.SetColumn(2, "Type", -1, 2)
					.SetColumn(3, "Full", -1, 2)
					.SetColumn(4, "Phase", -1, 2)
					.SetColumn(5, "Choreographer", 1, 2)

					'-- add all items from Rs recordset into dropdown listbox
					If Rs.RecordCount > 0 Then
						Rs.MoveFirst()
						Do While Not Rs.EOF
							RoundsId = DatabaseRoutX.RsGet_Int32OrNegOne(Rs, "RoundsId")
							RoundTitle = DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Title")
							[Type] = DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Type")
							Cnt = DatabaseRoutX.RsGet_Int32OrNegOne(Rs, "Full")
							' Only -1 in Full shows "Full"; any other value leaves the column
							' blank.
							If (Cnt = -1) Then
								Cs3 = "Full"
							Else
								Cs3 = ""
							End If
							Phase = PhaseRatingRhythmX.PhaseToFancyStr(DatabaseRoutX.RsGet_Int32OrZero(Rs, "Phase"), 0)
							Choreo = DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Choreo")
							' Part order must follow the SetColumn order above: id, title, type,
							' full, phase, choreographer.
							.AddItem(RoundsId & vbTab & RoundTitle & vbTab & [Type] & vbTab & Cs3 & vbTab & Phase & vbTab & Choreo)
							Rs.MoveNext()
						Loop
					End If

	                ' The recordset and database are closed before the dialog opens, so nothing is
	                ' held open while the user browses. The choreographer lookup below reopens the
	                ' database.
	                DatabaseRout2X.RecordsetClose(Rs)
	                DatabaseRout2X.MdbDatabaseClose(DB)

					.FormHeight = 400
					.FormWidth = 600

					TStr = txtCueSheet.Text.Trim()

					Ix = InStr(TStr, "RD:")
					' The id is read only when "RD:" starts the text and something follows it. For
					' "RD: 42   (Title)", Ix = 1 and Mid starts at position 4. "RD:" alone, or "x
					' RD: 5", leaves nothing selected.
					If (Ix <> 1) Or (TStr.Length <= Ix + "RD:".Length - 1) Then
						'-- no round cue sheet id in the text field
						.SelectedId = -1
					Else
						.SelectedId = NetMisc.ValInt32(Mid(TStr, Ix + "RD:".Length).Trim())
					End If

					' The busy cursor is popped before the modal dialog opens. Each exit after
					' MousePush above pops it as well.
					MousePointerX.MousePop(Me)
					.ShowDialog(Me)

					ResultMsgBox = .ReturnValue
					SLookupId = .SelectedId
					SLookupTitle = .SelectedTitle
				End With
			End Using

			Call NorleniaMisc.FormSetFocus(Me)

			' Cancel or close leaves the cue sheet field and choreographer untouched.
			If ResultMsgBox <> MsgBoxResult.Ok Then Exit Sub

			' Written as "RD: id   (title)". The parsing above and in EditCueSheet reads the id
			' right after the three-character prefix, so keep the prefix and its position in step.
			txtCueSheet.Text = "RD: " & SLookupId & "   (" & SLookupTitle & ")"

			'-- fill in choreographer from the round record if still empty
			If txtChoreographer.Text.Trim().Length <= 0 Then
				' The database was closed before the dialog, so it is opened again for this
				' lookup.
				DB = DatabaseRout2X.MdbDatabaseOpen(RoundCueRoutX.RoundCueDatabasePathname, ErrorFlag)
				SQL = "SELECT Choreo FROM RoundsTable WHERE RoundsId = " & SLookupId
				Rs = DatabaseRout2X.RecordsetOpenSql(DB, SQL, ErrorFlag, DatabaseRout2X.DaoCursorType.DEFAULT)
				If Not ErrorFlag Then
					With Rs
						If .RecordCount > 0 Then
							.MoveFirst()
							txtChoreographer.Text = DatabaseRoutX.RsGet_TextOrEmpty(Rs, "Choreo")
						End If
					End With
					DatabaseRout2X.RecordsetClose(Rs)
				End If
				DatabaseRout2X.MdbDatabaseClose(DB)
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeCueSheetBySquareDatabase()

		Dim SLookupId As Integer
		Dim SLookupTitle As String = String.Empty

		Try

			Csds2X.CueSheetDatabase.BrowseForItem(Me, SLookupId, SLookupTitle, Me.txtCueSheet.Text)
			' A non-positive id means nothing was chosen, and the field keeps its old text.
			If (SLookupId > 0) Then
				Me.txtCueSheet.Text = "SD: " & SLookupId & "   (" & SLookupTitle & ")"
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeLyricsByDatabase()
		Dim T As DatabaseCsdsX.LyricsRecord
		Dim SLookupId As Integer
		Dim SLookupTitle As String = String.Empty

		Try

            Csds2X.LyricsDatabase.BrowseForItem(Me, SLookupId, SLookupTitle, Me.txtLyrics.Text)
            If SLookupId > 0 Then
                Me.txtLyrics.Text = "LY: " & SLookupId & "   (" & SLookupTitle & ")"
                ' The original performer is taken from the lyrics record only when the field is
                ' empty, so typed text is never overwritten.
                If (Me.txtOriginalPerformer.Text.Trim.Length <= 0) Then
                    T = Csds2X.LyricsDatabase.GetRecByLyricsId(SLookupId)
                    Me.txtOriginalPerformer.Text = T.RecordedBy
                End If
            End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles PanelXXX.SelectedIndexChanged
		AfterTabChange()
	End Sub

	Private Sub AfterTabChange()
		' Tab indices are fixed here; reordering the tabs in PanelXXX means changing this mapping.
		Select Case PanelXXX.SelectedIndex
			Case 0
				Misc.SetFocusTo(txtFile)
			Case 1
				Misc.SetFocusTo(mskLoopStartTime)
			Case 2
				Misc.SetFocusTo(comboRhythm)
		End Select
	End Sub

	Private Sub txtAlbum_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAlbum.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtArtist_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtArtist.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtBpm_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtBpm.TextChanged
		Call UpdateLocalModifiedFlag(True)
		' Effective BPM is recalculated on every change of the BPM text.
		Call UpdateEffectiveBpm()
	End Sub

	Private Sub txtChoreographer_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtChoreographer.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtComments_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtComments.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtOriginalPerformer_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtOriginalPerformer.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtCueSheet_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtCueSheet.TextChanged
		Call MeCueSheetChanged()
	End Sub

	Private Sub MeCueSheetChanged()

		Dim CsExist, CsGood As Boolean

		Try

			' While FormLoadIpFlag is set, filling the field neither marks the form modified nor
			' changes the toolbar buttons.
			If FormLoadIpFlag Then Exit Sub

			Call UpdateLocalModifiedFlag(True)

			CsExist = txtCueSheet.Text.Trim.Length > 0
			CsGood = txtCueSheet.Text.Trim <> "<none>"

			' TC slots follow the TbAdd calls in ToolbarInitialize: 1 view, 2 edit, 3 none, 4
			' clear. Renumbering there means changing these lines too.
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarCueSheet, TC(4), CsExist)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarCueSheet, TC(3), CsGood)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarCueSheet, TC(1), CsExist And CsGood)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarCueSheet, TC(2), CsExist And CsGood)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub mskLoopEndTime_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskLoopEndTime.Enter
		Call Misc.MaskedTextBoxHighlight(Me.mskLoopEndTime)
	End Sub

	Private Sub mskLoopStartTime_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskLoopStartTime.Enter
		Call Misc.MaskedTextBoxHighlight(Me.mskLoopStartTime)
	End Sub

	Private Sub txtLyrics_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLyrics.TextChanged
		Call MeLyricsChanged()
	End Sub

	Private Sub MeLyricsChanged()

		Dim CsExist, CsGood As Boolean

		Try

			If FormLoadIpFlag Then Exit Sub

			Call UpdateLocalModifiedFlag(True)

			CsExist = txtLyrics.Text.Trim.Length > 0
			CsGood = txtLyrics.Text.Trim <> "<none>"

			' TL slots match ToolbarInitialize: 1 view, 2 edit, 3 none, 4 clear. The same rules
			' apply as for the cue sheet.
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarLyrics, TL(4), CsExist)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarLyrics, TL(3), CsGood)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarLyrics, TL(1), CsExist And CsGood)
			Call ToolbarRoutX.TbButtonEnable(Me.ToolbarLyrics, TL(2), CsExist And CsGood)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub txtLabelNumber_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLabelNumber.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub mskLoopEndTime_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskLoopEndTime.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub mskLoopStartTime_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mskLoopStartTime.TextChanged
		Call UpdateLocalModifiedFlag(True)
	End Sub

	Private Sub txtTitle_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTitle.TextChanged
		Call UpdateLocalModifiedFlag(True)
		Call UpdateFormCaption()
	End Sub

	Private Sub PictureLabelUpdate()
		Dim LabelId As Integer
		Dim PicPath As String

		Try

			LabelId = ComboBoxRoutX.ComboBoxGetSelectedItemId(Me.comboLabel)
			PicPath = LabelRoutX.PicturePathnameFromLabelId(LabelId)

			If NorleniaMisc.ExistFile(PicPath) Then
				With pictureLabelLogo
					.Visible = False
					' Image.FromFile keeps the picture file open for as long as the image is in
					' use. The box is hidden while the image and tooltip change, and stays hidden
					' when no logo file exists.
					Dim OldImage As System.Drawing.Image = .Image
					.Image = System.Drawing.Image.FromFile(PicPath)
					If OldImage IsNot Nothing Then OldImage.Dispose()
					Call ToolTip1.SetToolTip(pictureLabelLogo, "Label ID = " & LabelId)
					.Visible = True
				End With
			Else
				pictureLabelLogo.Visible = False
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub UpdateDateAdded()

		Try

			' Dates before 1900, including an unset Date whose year is 1, show as blank. A shown
			' date gets one leading space.
			If (DateAdded.Year() < 1900) Or (DateAdded.Day() <= 0) Then
				txtDateAdded.Text = ""
			Else
				txtDateAdded.Text = " " & Format(DateAdded, CSDS1.DateFormatGrid)
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub UpdateReleaseDate()

		Try

            If ReleaseDate.Day() <= 0 Or ReleaseDate.Year() < 1900 Then
                txtReleaseDate.Text = ""
            Else
                txtReleaseDate.Text = " " & Format(ReleaseDate, CSDS1.DateFormatGrid)
            End If

			' Unlike UpdateDateAdded, this always marks the form modified, even when the date did
			' not change.
			Call UpdateLocalModifiedFlag(True)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	''' <summary>
	''' The slot numbers set here are the ones MeCueSheetChanged and MeLyricsChanged enable by
	''' index; keep them unchanged when adding buttons.
	''' </summary>
	Private Sub ToolbarInitialize()

		Try

			'-- set up date-added toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarDateAdded, MainX.MasterImageList, TD)

			Call ToolbarRoutX.TbAdd(ToolbarDateAdded, TD(0), eBMP.iTbEditItem, "Edit Date Added")
			Call ToolbarRoutX.TbAdd(ToolbarDateAdded, TD(1), eBMP.iTbErase, "Clear Date Added")
			Call ToolbarRoutX.TbSep(ToolbarDateAdded)
			Call ToolbarRoutX.TbAdd(ToolbarDateAdded, TD(2), eBMP.iTbFileCreate, "Set Date Added to File Creation Date")
			Call ToolbarRoutX.TbAdd(ToolbarDateAdded, TD(3), eBMP.iTbCalendar, "Set Date Added to Today's Date")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarDateAdded, False)

			'-- set up last-played toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarLastPlayed, MainX.MasterImageList, TP)

			Call ToolbarRoutX.TbAdd(ToolbarLastPlayed, TP(0), eBMP.iTbEditItem, "Edit Last Played")
			Call ToolbarRoutX.TbAdd(ToolbarLastPlayed, TP(1), eBMP.iTbErase, "Clear Last Played")
			Call ToolbarRoutX.TbSep(ToolbarLastPlayed)
			Call ToolbarRoutX.TbAdd(ToolbarLastPlayed, TP(2), eBMP.iTbToday, "Set Last Played to Now")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarLastPlayed, False)

			'-- set up release-date toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarReleaseDate, MainX.MasterImageList, TR)

			Call ToolbarRoutX.TbAdd(ToolbarReleaseDate, TR(0), eBMP.iTbEditItem, "Edit Release Date")
			Call ToolbarRoutX.TbAdd(ToolbarReleaseDate, TR(1), eBMP.iTbErase, "Clear Release Date")
			Call ToolbarRoutX.TbAdd(ToolbarReleaseDate, TR(2), eBMP.iTbCalendar, "Set Release Date to Today's Date")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarReleaseDate, False)

			'-- set up marker toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarMarkers, MainX.MasterImageList, TM)

			Call ToolbarRoutX.TbAdd(ToolbarMarkers, TM(0), eBMP.iTbEditItem, "Edit Marker")
			Call ToolbarRoutX.TbAdd(ToolbarMarkers, TM(1), eBMP.iTbMarkerDelete, "Delete Marker")
			Call ToolbarRoutX.TbAdd(ToolbarMarkers, TM(2), eBMP.iTbErase, "Clear Markers")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarMarkers, False)

			'-- set up cue-sheet toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarCueSheet, MainX.MasterImageList, TC)

			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(0), eBMP.iTbCueSheet, "Browse for cue sheet...")
			Call ToolbarRoutX.TbSep(ToolbarCueSheet)
			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(1), eBMP.iTbBigViewer, "View cue sheet")
			Call ToolbarRoutX.TbSep(ToolbarCueSheet)
			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(2), eBMP.iTbEditItem, "Edit cue sheet file")
			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(3), eBMP.iTbCueSheetRemove3, "None  (do not associate cue sheet with this item)")
			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(4), eBMP.iTbErase, "Clear cue sheet")
			Call ToolbarRoutX.TbAdd(ToolbarCueSheet, TC(5), eBMP.iTbCueSheetNew, "Create new cue sheet file")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarCueSheet, False)

			'-- set up lyrics toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarLyrics, MainX.MasterImageList, TL)

			Call ToolbarRoutX.TbAdd(ToolbarLyrics, TL(0), eBMP.iTbLyrics, "Browse for lyrics...")
			Call ToolbarRoutX.TbSep(ToolbarLyrics)
			Call ToolbarRoutX.TbAdd(ToolbarLyrics, TL(1), eBMP.iTbLyrics2, "View lyrics")
			Call ToolbarRoutX.TbSep(ToolbarLyrics)
			Call ToolbarRoutX.TbAdd(ToolbarLyrics, TL(2), eBMP.iTbEditItem, "Edit lyrics file")
			Call ToolbarRoutX.TbAdd(ToolbarLyrics, TL(3), eBMP.iTbLyricsRemove3, "None  (do not associate lyrics with this item)")
			Call ToolbarRoutX.TbAdd(ToolbarLyrics, TL(4), eBMP.iTbErase, "Clear lyrics")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarLyrics, False)

			'-- set up playback toolstrip buttons
			Call ToolbarRoutX.TbInit(ToolbarLoop, MainX.MasterImageList, TZ)

			Call ToolbarRoutX.TbAdd(ToolbarLoop, TZ(0), eBMP.iTbErase, "Clear")
			Call ToolbarRoutX.TbAdd(ToolbarLoop, TZ(1), eBMP.iTbReset, "Reset")

			Call ToolbarRoutX.TbMinimizeWidth(ToolbarLoop, False)

			'-- Lookup popup menu
			Call SetPictureRout.MenuSetIcon(popmenuSquareCueSheetDatabase, eMsp.iMspCsds2)
			Call SetPictureRout.MenuSetIcon(popmenuRoundCueSheetDatabase, eMsp.iMspRdcs3)
			Call SetPictureRout.MenuSetIcon(popmenuLyricsDatabase, eMsp.iMspLds)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	''' <summary>
	''' Opens the cue sheet named in the field. A database reference becomes a disk file after a
	''' prompt and is opened through the shell; a local .TXT file is edited in place.
	''' </summary>
	Private Sub EditCueSheet()

		Dim TitleStr As String
		Dim Csx As New DatabaseCsdsX.CueSheetRecord
		Dim CsText As String = String.Empty
		Dim N As Integer
		Dim cs As String
		Dim RoundCueSheetId As Integer
		Dim CueSheetFromWhere As Integer
		Dim BoolFlag As Boolean
		Dim BoolFound As Boolean
		Dim BoolResultOfMsgBox As Boolean
		Dim ResultMsgBox As MsgBoxResult
		Dim BigEditreturn As Boolean
		Dim Prompt As String
		Dim CueSheetPathname As String = String.Empty
		Dim CreateFlag As Boolean
		Dim ErrorFlag As Boolean
		Dim NotFoundFlag As Boolean
		Dim CsPathname As String = String.Empty
		Dim DATAIN As String = String.Empty
		Dim RoundCueTitle As String = String.Empty
		Dim CueSheetIdStr As String
		Dim CsTempFolder As String = String.Empty

		Try

			cs = Me.txtCueSheet.Text.Trim()
			If cs.Length <= 0 Then Exit Sub

			' 0 = file named in the field, 1 = "SD:" record in the csds2 database, 2 = "RD:"
			' record in the round cue sheet database.
			CueSheetFromWhere = 0 '-- assume cue sheet from text file
			If cs.StartsWith("SD:") Then

				If Not MusicX.MusicFoldersSpecified(frmMusicFolders.MusicFolderFlags.CUESHEET) Then Exit Sub

				'-- instead use Cue Sheet record inside the csds2 database
				CueSheetFromWhere = 1
				' The "   (title)" suffix is stripped so only the id string is looked up.
				CueSheetIdStr = RemoveParenX.RemoveParentheses(Mid(cs, 1 + "SD:".Length).Trim(), RemoveParenX.ParenType.NORMAL).Trim()
                Csds2X.CueSheetDatabase.RecFromUniqueIdStr(Csx, CueSheetIdStr, BoolFound)
				If Not BoolFound Then
					NotFoundFlag = NorleniaMisc.FileNotFound("", cs, "Cue Sheet", 0)
					Exit Sub
				End If

				'-- create cue sheet file from record
				Dim eCueSheetType As Integer
				' CueSheetsUseRtfFlag picks between an RTF file and a plain-text file.
				If CSDS1.CueSheetsUseRtfFlag Then
					eCueSheetType = DatabaseCsdsX.CueSheetRecord.eCueSheetTypeEnum.RTF
				Else
					eCueSheetType = DatabaseCsdsX.CueSheetRecord.eCueSheetTypeEnum.TEXT
				End If
				Call CueSheetsX.CueSheetCreateFile(Csx, CreateFlag, eCueSheetType, CueSheetPathname, 0)

			ElseIf (cs.StartsWith("RD:")) Then

				If Not MusicX.MusicFoldersSpecified(frmMusicFolders.MusicFolderFlags.CUESHEET) Then Exit Sub

				'-- instead use a record from the round cue sheet database
				CueSheetFromWhere = 2
				RoundCueSheetId = NetMisc.ValInt32(Mid(cs, 1 + "RD:".Length).Trim())

				'-- get round record for this cue sheet id
                Call RoundCueRoutX.RoundCueTitleFromUniqueId(RoundCueSheetId, RoundCueTitle)

				If RoundCueTitle.Length > 0 Then

					'-- yup this cue sheet id assignment was found in round cue sheet database
                    BoolFound = True
					Call RoundCueRoutX.RoundCueGenerateCueSheetStandalone(RoundCueSheetId, BoolResultOfMsgBox, CsText, CsTempFolder, CsPathname, RoundCueTitle)

                    If BoolResultOfMsgBox = False Then Exit Sub

					CueSheetPathname = CsPathname
                    ' The output name is the temp pathname with "_temp_" removed. The temp file is
                    ' copied there only after the user confirms below.
                    Call ReplaceSubstringX.ReplaceSubstring(CueSheetPathname, "_temp_", "", 0)

				Else
					NotFoundFlag = NorleniaMisc.FileNotFound("", cs, "Cue Sheet", 0)
					Exit Sub
				End If

			End If

			If CueSheetFromWhere <> 0 Then

				Prompt = "The 'Cue Sheet' field currently references a database record." & vbCrLf _
				 & vbCrLf & "Do you want to create a disk file" _
				 & vbCrLf & vbCrLf & Space(8) _
				 & CueSheetPathname & vbCrLf & vbCrLf _
				 & "from that reference and then edit it?"

				' DefaultButton2 makes Cancel the default, so pressing Enter creates no file.
				ResultMsgBox = MyMsgBox2X.MyMsgBox2(Prompt, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
				If ResultMsgBox <> MsgBoxResult.Ok Then Exit Sub

				Select Case CueSheetFromWhere
					Case 1
						'-- DO NOT TRUNCATE
						'-- replace relative CueSheet1 PATHNAME with absolute CueSheet1 PATHNAME
						cs = CueSheetPathname
						' The field now holds the absolute file pathname instead of the database
						' reference, so later edits open the file.
						txtCueSheet.Text = cs
					Case 2
						'-- copy temp file to output pathname
						cs = CueSheetPathname
                        Call FileRoutX.FileCopyX(CsPathname, cs, ErrorFlag, 1)
                        txtCueSheet.Text = cs
				End Select

				'-- now cs is an absolute output File Pathname
                Call ShellRoutX.ShellOpenWith(cs)
				Exit Sub
			End If

			'-- cue sheet is neither 1 nor 3.....try local file

			CsPathname = MusicX.GetCueSheetPathname(cs)
			If NorleniaMisc.FileNotFound("", cs, "Cue Sheet file", 0) Then Exit Sub

            ' Only an upper-case ".TXT" result goes to the built-in editor. Any other extension is
            ' opened through the shell and not rewritten here.
            Select Case FileRoutX.GetFileExtension(cs, True)
                Case ".TXT" 'yes go on
                Case Else
                    ShellRoutX.ShellOpenWith(cs)
                    Exit Sub
            End Select

			DATAIN = FileRoutX.FileContentsReadString(CsPathname, BoolFlag)
			' txtHidden is only a buffer for BigEditTextBox; it is emptied again after the edit.
			Me.txtHidden.Text = DATAIN '-- 5/17/2005 internal newline Bug 126

			TitleStr = "Cue Sheet -- " & cs
			Call BigEditX.BigEditTextBox(TitleStr, txtHidden, BigEditX.EnumBigEditIconIndex.PENCIL, BigEditreturn, 1, "")

			If BigEditreturn Then

				' The old file is deleted and rewritten only when the editor returned True. On
				' cancel the file is left as it was.
				Call FileRoutX.FileDelete(CsPathname, 9)

				DATAIN = txtHidden.Text

				'-- 3/29/2005 Enh 48 delete OK due to space at end of line
				'-- 5/17/2005 internal newline Bug 126
				N = 0
				' The loop repeats until a pass removes nothing, because one Replace pass strips
				' only the last space before each line break. With three trailing spaces, "x   " &
				' vbCrLf needs three passes to shrink and a fourth to find the length unchanged.
				' An empty text skips the loop, and spaces after the last line break are kept.
				Do Until N = DATAIN.Length
					N = DATAIN.Length
					DATAIN = DATAIN.Replace(" " & vbCrLf, vbCrLf)
				Loop

				FileRoutX.FileContentsWriteString(CsPathname, DATAIN, BoolFlag)

			End If

			Me.txtHidden.Text = ""

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	''' <summary>
	''' Same flow as EditCueSheet, for lyrics, with "LY:" references taken from the lyrics database.
	''' </summary>
	Private Sub EditLyrics()

		Dim TitleStr As String
		Dim N As Integer
		Dim Lys As String
		Dim LyricsId As Integer
		Dim LyricsFromWhere As Integer
		Dim BoolFlag As Boolean
		Dim ResultMsgBox As MsgBoxResult
        Dim Lyr As New DatabaseCsdsX.LyricsRecord
		Dim BigEditreturn As Boolean
		Dim Prompt As String
		Dim LyricsPathname As String = String.Empty
		Dim BoolResultOfMsgBox As Boolean
		Dim LyricsFilePathname As String
		Dim DATAIN As String = String.Empty

		Try

			Lys = Me.txtLyrics.Text.Trim()
			If Lys.Length <= 0 Then Exit Sub

			LyricsFromWhere = 0 '-- assume lyrics from text file
			If Lys.StartsWith("LY:") Then

				If Not MusicX.MusicFoldersSpecified(frmMusicFolders.MusicFolderFlags.LYRICS) Then Exit Sub

				'-- instead use Lyrics record inside the csds2 database
				LyricsFromWhere = 1

				LyricsId = NetMisc.ValInt32(Mid(Lys, 1 + "LY:".Length).Trim())
				Lyr = Csds2X.LyricsDatabase.GetRecByLyricsId(LyricsId)
				' A returned record whose LyricsId differs from the one asked for is treated as
				' not found.
				If (Lyr.LyricsId <> LyricsId) Then
					Call MsgBox("Lyrics not found: " & Lys)
                    Exit Sub
                End If

                LyricsPathname = LyricsX.LyricsGetOutputPathname(Lyr, 1, CSDS1.LyricsFolder, 0)
                ' An empty output pathname means no file can be created, so the user is not
                ' prompted.
                If (LyricsPathname.Length <= 0) Then
                    Call MsgBox("NewPathname.Length = 0")
                    Exit Sub
                End If
            End If

			If LyricsFromWhere <> 0 Then

				Prompt = "The 'Lyrics' field currently references a database record." & vbCrLf _
				 & vbCrLf & "Do you want to create a disk file" _
				 & vbCrLf & vbCrLf & Space(8) _
                 & LyricsPathname & vbCrLf & vbCrLf _
				 & "from that reference and then edit it?"

				ResultMsgBox = MyMsgBox2X.MyMsgBox2(Prompt, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, Text, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
				If ResultMsgBox <> MsgBoxResult.Ok Then Exit Sub

				'-- DO NOT TRUNCATE
				Select Case LyricsFromWhere
					Case 1
                        Call LyricsX.LyricsCreateFile(Lyr, 1, CSDS1.LyricsFolder, BoolResultOfMsgBox, Lys, 0)
						' As with cue sheets, the field takes the created file's pathname in place
						' of the "LY:" reference.
						txtLyrics.Text = Lys
				End Select

				'-- now Lys is an absolute output File Pathname
				Call ShellRoutX.ShellOpenWith(Lys)
				Exit Sub
            End If

            '-- if here then lyrics are not from the database.....must be local text file

            LyricsFilePathname = MusicX.GetLyricsPathname(Lys)
            If NorleniaMisc.FileNotFound("", Lys, "Lyrics file", 0) Then Exit Sub

            Select Case FileRoutX.GetFileExtension(Lys, True)
                Case ".TXT" 'yes go on
                Case Else
                    ShellRoutX.ShellOpenWith(Lys)
                    Exit Sub
            End Select

			'-- get lyrics from text file
            DATAIN = FileRoutX.FileContentsReadString(LyricsFilePathname, BoolFlag)

			Me.txtHidden.Text = DATAIN
			TitleStr = "Lyrics -- " & Lys
			Call BigEditX.BigEditTextBox(TitleStr, txtHidden, BigEditX.EnumBigEditIconIndex.PENCIL, BigEditreturn, 1, "")

			If BigEditreturn Then

				Call FileRoutX.FileDelete(LyricsFilePathname, 9)
				DATAIN = txtHidden.Text

				'-- 3/29/2005 Enh 48 delete OK due to space at end of line
				' 5/17/2005 internal newline Bug 126
				N = 0
				' Same repeated pass as in EditCueSheet: each pass drops one trailing space per
				' line, so the loop ends only when the length stops changing.
				Do Until N = DATAIN.Length
					N = DATAIN.Length
					DATAIN = DATAIN.Replace(" " & vbCrLf, vbCrLf)
				Loop

                FileRoutX.FileContentsWriteString(LyricsFilePathname, DATAIN, BoolFlag)

			End If

			Me.txtHidden.Text = ""

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub UpdateLocalModifiedFlag(ByVal BoolVal As Boolean)

		Try

			' The caption is refreshed only when the flag actually changes, not on every keystroke
			' that sets it to True again.
			Dim LOCAL_MODIFIED_FLAG_OLD As Boolean = LocalModifiedFlag
			LocalModifiedFlag = BoolVal

			If (LOCAL_MODIFIED_FLAG_OLD <> LocalModifiedFlag) Then Call UpdateFormCaption()

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Class
