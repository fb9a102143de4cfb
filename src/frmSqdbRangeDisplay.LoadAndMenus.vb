Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Partial Friend Class frmSqdbRangeDisplay
	Inherits System.Windows.Forms.Form
	
	'22222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222
	'2222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222
	'222  SQUAREDB RANGE DISPLAY
	'22222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222
	'2222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222
	
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			ThisFormFtt = True
			UnloadFlag = False
			UnloadIpFlag = False
			
			FindVia = -1
			
			
			ExtraAftStateData.Initialize()
			AfterStateData.Initialize()
			
			
			CsdsX.UseMainIcon(Me)
			
			SetPictureRout.ButtonSetPicture(cmdTryACall, 162, 0)
			SetPictureRout.ButtonSetPicture(cmdClearCall, 32, 0)
			SetPictureRout.ButtonSetPicture(cmdClose, 117, 0)
			SetPictureRout.ButtonSetPicture(cmdUseAndInsert, 126, 0)
			SetPictureRout.ButtonSetPicture(cmdNoGrouping, 216, 0)
			
			SetPictureRout.ButtonSetPicture(cmdFindViaSnapshot, 7, 0)
			SetPictureRout.ButtonSetPicture(cmdFindViaCallWithPrefix, 6, 1)

			BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
			
			
			PictureBefore.BackColor = System.Drawing.SystemColors.Info
			lblAfter.ForeColor = System.Drawing.SystemColors.InfoText
			lblAfter.BackColor = System.Drawing.SystemColors.Info
			PictureAfter.BackColor = System.Drawing.SystemColors.Info
			
			ShowAfterFlag = True

			With PictureBefore
				.Width = 0
				.Height = 0
			End With
			PictureAfter.Visible = False
			cmdAfterClose.Visible = False
			cmdShowProgression.Visible = False
			lblAfter.Visible = False
			cmdAfterOpen.Visible = False
			
			' A database of select type 1 is treated as a getout database. That choice decides the
			' saved-layout key here and the group-by key on close.
			GetoutDatabaseFlag = (SqdbDatabaseSelectType(SqdbDatabaseName) = 1)
			If GetoutDatabaseFlag Then
				GridSaveStr = GRID_GETOUT_SAVE
			Else
				GridSaveStr = GRID_GETIN_SAVE
			End If
			
			
			GroupBoxCurrentRecord.Visible = False
			txtPermNumber.Text = ""
			RichTextBox1.Text = ""
			lblRecordNumber.Text = ""
			lblMasterID.Text = ""
			panelDeleted.Visible = False
			lblUseCount.Text = ""
			lblQuickieValue.Text = ""
			lblLevelValue.Text = ""
			lblProofValue.Text = ""
			lblLastLevelValue.Text = ""
			lblDateValue.Text = ""
			lblAuthorValue.Text = ""
			
			With rtfPreviousCall
				lblPreviousCallHeader.Visible = False
				lblPreviousCall.Visible = False
				.Text = ""
				.Visible = False
			End With
			
			ErrorFont = New System.Drawing.Font("Comic Sans MS", 8)
			lblHiddenError.Font = ErrorFont
			
			lblRecordNumber2.Text = ""
			lblRecordNumber2.Visible = False
			RichTextBox1.Visible = False
			
			GroupBoxCurrentRecord.BackColor = System.Drawing.Color.Transparent
			
			With panelGrouping
				.Visible = AltDisplayFlag
				.BackColor = System.Drawing.Color.Transparent
			End With
			Dim CurrentVisible As Boolean
			' The try-call and resolve panels need both a getout database and the alternate
			' display.
			CurrentVisible = GetoutDatabaseFlag And AltDisplayFlag
			With panelTryCall
				.Visible = CurrentVisible
				.BackColor = System.Drawing.Color.Transparent
			End With
			With panelResolve
				.Visible = CurrentVisible
				.BackColor = System.Drawing.Color.Transparent
			End With
			
			With panelLevel
				.Visible = AltDisplayFlag
				.BackColor = System.Drawing.Color.Transparent
			End With
			panelLowerButtons.BackColor = System.Drawing.Color.Transparent

			panelFindVia.BackColor = Color.Transparent
			
			panelNSelected.BackColor = System.Drawing.Color.Transparent
			lblNSelected.Text = ""
			panelNSelected.Visible = False
			
			CurrentVisible = (FromWhere = EnumSqdbFindType.FromSqdbFindRecords)
			mnuUse.Visible = CurrentVisible
			If CurrentVisible Then
				mnuUseNormal.Text = mnuUseNormal.Text
			End If
			mnuProofread.Enabled = CurrentVisible
			mnuHiddenProofread.Enabled = CurrentVisible
			mnuEditSnippetGraphics.Enabled = CurrentVisible
			mnuEditSnippetGraphics2.Enabled = CurrentVisible
			
			' The use-and-insert controls exist only when the window was opened to pick a record
			' for the sequence editor or a getin.
			CurrentVisible = (FromWhere = EnumSqdbFindType.FromSeqEditGraphics Or FromWhere = EnumSqdbFindType.FindGetin)
			mnuUseAndInsert.Visible = CurrentVisible
			mnuDashBefUseAndInsert.Visible = CurrentVisible
			cmdUseAndInsert.Visible = CurrentVisible
			mnuHiddenUse2.Visible = CurrentVisible
			mnuHiddenDash1.Visible = CurrentVisible
			
			panelFindVia.Visible = CurrentVisible And GetoutDatabaseFlag

			Select Case FromWhere
				Case EnumSqdbFindType.FromSeqEditGraphics
					Me.Text = SqdbDatabaseName & "s for current position"
				Case EnumSqdbFindType.FindGetin
					Me.Text = "Select a " & SqdbDatabaseName
				Case Else
					Me.Text = SqdbDatabaseName & " record(s) matching search criteria"
			End Select
			
			DeletedCount = 0
			ProofreadCount = 0
			
			' Each panel's width is the sum of its buttons plus a 4-pixel gap after each one.
			' Example: two 60-wide buttons give a width of 128.
			Dim XSep As Integer
			Dim X As Integer
			XSep = 4
			X = 0
			CenterRout.ButtonMove(cmdNoGrouping, 0, 0, -1)
			X = X + (cmdNoGrouping.Width + XSep)
			panelGrouping.Width = X
			X = 0
			CenterRout.ButtonMove(cmdHome, X, 0, -1)
			X = X + (cmdHome.Width + XSep)
			CenterRout.ButtonMove(cmdLA, X, 0, -1)
			X = X + (cmdLA.Width + XSep)
			CenterRout.ButtonMove(cmdProm, X, 0, -1)
			X = X + (cmdProm.Width + XSep)
			CenterRout.ButtonMove(cmdRLG, X, 0, -1)
			X = X + (cmdRLG.Width + XSep)
			panelResolve.Width = X
			X = 0
			CenterRout.ButtonMove(cmdMainstream, X, 0, -1)
			X = X + (cmdMainstream.Width + XSep)
			CenterRout.ButtonMove(cmdPlus, X, 0, -1)
			X = X + (cmdPlus.Width + XSep)
			CenterRout.ButtonMove(cmdA1, X, 0, -1)
			X = X + (cmdA1.Width + XSep)
			CenterRout.ButtonMove(cmdA2, X, 0, -1)
			X = X + (cmdA2.Width + XSep)
			CenterRout.ButtonMove(cmdC1, X, 0, -1)
			X = X + (cmdC1.Width + XSep)
			CenterRout.ButtonMove(cmdC2, X, 0, -1)
			X = X + (cmdC2.Width + XSep)
			CenterRout.ButtonMove(cmdC3A, X, 0, -1)
			X = X + (cmdC3A.Width + XSep)
			CenterRout.ButtonMove(cmdC3B, X, 0, -1)
			X = X + (cmdC3B.Width + XSep)
			panelLevel.Width = X
			
			ToolbarInitialize()
			
			GridInit()
			
			If FromWhere = EnumSqdbFindType.FromSeqEditGraphics Or FromWhere = EnumSqdbFindType.FindGetin Then
				ToolbarRoutX.TbButtonSetTooltip(Toolbar1, TB(1), "Use " & SqdbDatabaseName & "  (Ctrl+U)")
				cmdUseAndInsert.Text = "&Use " & SqdbDatabaseName
				ToolTip1.SetToolTip(CType(cmdUseAndInsert, System.Windows.Forms.Control), "Use " & SqdbDatabaseName & "  (Ctrl+U)")
				mnuUseAndInsert.Text = "Use " & SqdbDatabaseName
			End If
			
			' AltDisplayMaxY becomes the largest dancer Y, starting from its current value, plus
			' one. MeResize uses it to push the lower controls down.
			If AltDisplayFlag Then
				With AltDisplayStateData
					Dim Danc As Integer
					For Danc = 1 To .NDancer
						If .Y(Danc) > AltDisplayMaxY Then
							AltDisplayMaxY = .Y(Danc)
						End If
					Next Danc
				End With
				AltDisplayMaxY = AltDisplayMaxY + 1
			End If
			
			FormPropertiesRestoreNew(Me, Me.Name, 4)

            Csds2X.SqdbRangeDisplayLoadedFlag = True
			
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	''' <summary>
	''' OptionMask bit 2 hides the grid and record display while the search runs and shows the grid
	''' again afterwards. Bit 1 keeps the window open when SqdbFindNextRec reports FirstCall.
	''' Without bit 1 the window closes in that case.
	''' </summary>
	Private Sub MePerformSearch(ByVal OptionMask As Short)
		' The form stays disabled during the search so no menu or grid action can run against a
		' half-loaded list.
		Me.Enabled = False
		MeEnable(False)
		Try
			If (OptionMask And 2) Then
				GridControl1.Visible = False
				GroupBoxCurrentRecord.Visible = False
				PictureAfter.Visible = False
				cmdAfterClose.Visible = False
				cmdShowProgression.Visible = False
				lblAfter.Visible = False
				lblRecordNumber.Visible = False
				lblMasterID.Visible = False
				RichTextBox1.Visible = False
				txtPermNumber.Visible = False
				PictureBefore.Visible = False
			End If
			DeletedCount = 0
			ProofreadCount = 0
			Dim OldN As Integer
			Dim FirstCall As Boolean
			Dim LimitExceededFlag As Boolean
			OldN = SQDBRT2X.SqdbDatabaseNRec4
			SqdbFindNextRec(Me, 6, "Search " & SqdbDatabaseName & " Database", True, OldN, LimitExceededFlag, FirstCall)
			If Not FirstCall Then
				LoadData(-1)
				Me.Enabled = True
				MeEnable(True)
				FormSetFocus(Me)
			Else
				' With FirstCall set, the found list is emptied and the after picture cleared
				' before the window may close.
				NFoundIndices4 = 0
				PictureAfterClear()
                ' Return skips AfterNavigate because the form is already closing.
                If (OptionMask And 1) = 0 Then
                    Me.Close()
                    Return
                End If
			End If
			If (OptionMask And 2) Then
				GridControl1.Visible = True
			End If
			AfterNavigate()
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
			Me.Enabled = True
			MeEnable(True)
		End Try
	End Sub
	
	''' <summary>
	''' Closing is refused while LoadData is in progress so the grid is not torn down mid-load.
	''' </summary>
	Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If LoadDataIpFlag Then
			eventArgs.Cancel = True
		End If
    End Sub

	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		MeResize()
	End Sub
	Private Sub MeResize()
		Try
			Dim X, Y As Integer
			Dim hh, ww As Integer
			Dim NewWidth, NewHeight As Integer
			
			GetScaleWidthHeight(Me, NewWidth, 580, NewHeight, 420)
			
			hh = MainMenu1.Top + MainMenu1.Height
			txtPermNumber.Top = hh
			
			CenterRout.LabelMove(lblRecordNumber2, txtPermNumber.Left, txtPermNumber.Top + txtPermNumber.Height + 8, -1)
			
			' The before-picture area takes 168 pixels below the menu.
			Y = hh + (20 * 8) + 8
			If AltDisplayFlag Then
				' The alternate display adds two grid spots per row beyond three. Example:
				' AltDisplayMaxY 6 adds 6 * YGridSpot.
				Y = Y + (2 * DisplayRec.YGridSpot * (AltDisplayMaxY - 3))
			End If
			X = 16
			CenterRout.LabelMove(lblPreviousCallHeader, X, Y + 2, -1)
			X = X + lblPreviousCallHeader.Width
			If panelTryCall.Visible Then
				X = X + 4
				CenterRout.PanelMove(panelTryCall, X, Y - 3, -1)
				X = X + panelTryCall.Width + 4
			End If
			' Only X and Y are set, so the control keeps its designed size.
			rtfPreviousCall.SetBounds(X, Y - 3, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
			Y = Y + rtfPreviousCall.Height + 4
			
			CenterRout.PanelMove(panelDeleted, 16, txtPermNumber.Top + txtPermNumber.Height + 16, -1)
			
			GridLeft = 0
			GridTop = Y + Toolbar1.Height + 12
			
			' The grid fills the height left above the lower button panel, with an 8-pixel margin
			' on each side of that panel.
			GridHeight = NewHeight - GridTop - 8 - panelLowerButtons.Height - 8
			GridWidth = NewWidth - 2 * GridLeft
			
			CenterRout.LabelMove(lblHelpBold, GridLeft + 4, GridTop + GridHeight, -1)
			
			CenterRout.LabelMove(lblHelpRed, lblHelpBold.Left + lblHelpBold.Width + 16, GridTop + GridHeight, -1)
			CenterRout.LabelMove(lblHelpItalic, lblHelpRed.Left + lblHelpRed.Width + 16, GridTop + GridHeight, -1)
			
			GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
			
			ww = (NewWidth - GridLeft)
			hh = hh + 4
			
			CenterRout.LabelMove(lblRecordNumber, ww - RichTextBox1.Width - 8, hh, -1)
			hh = hh + lblRecordNumber.Height + 4
			RichTextBox1.SetBounds(ww - RichTextBox1.Width - 8, hh, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
			
			CenterRout.LabelMove(lblMasterID, RichTextBox1.Left + RichTextBox1.Width - lblMasterID.Width, lblRecordNumber.Top, -1)
			
			CenterRout.PanelMove(panelNSelected, RichTextBox1.Left, hh, -1)
			
			CenterRout.GroupBoxMove(GroupBoxCurrentRecord, ww - GroupBoxCurrentRecord.Width - 8, RichTextBox1.Top + RichTextBox1.Height + 2, -1)
			
			DisplayRecInitialize(Me, FID.SQDB_RANGE_DISPLAY, DisplayRec, 16)
			
			X = 8
			hh = Y + 8
			CenterRout.ToolbarMove(Toolbar1, X, hh + 2, -1)
			X = X + Toolbar1.Width + 8
			If panelGrouping.Visible Then
				CenterRout.PanelMove(panelGrouping, X, hh + 3, -1)
				X = X + panelGrouping.Width
			End If
			If panelResolve.Visible Then
				CenterRout.PanelMove(panelResolve, X, hh + 3, -1)
				X = X + panelResolve.Width
			End If
			If panelLevel.Visible Then
				CenterRout.PanelMove(panelLevel, X, hh + 3, -1)
				X = X + panelLevel.Width
			End If

            CenterRout.CheckBoxMove(chkLimitOnLevel, 8, GridTop + GridHeight + 16)
			
			' The after-open button sits 28 pixels in from the grid's bottom-right corner. The
			' after picture is repositioned after the button has moved.
			X = GridLeft + GridWidth - cmdAfterOpen.Width - 4 - 24
			Y = GridTop + GridHeight - cmdAfterOpen.Height - 4 - 24
			CenterRout.ButtonMove(cmdAfterOpen, X, Y, -1)
			UpdatePositionPictureAfter()
			
			X = (NewWidth - panelLowerButtons.Width) - GridLeft - 8
			Y = GridTop + GridHeight + 8
			CenterRout.PanelMove(panelLowerButtons, X, Y, -1)
			' The find-via panel sits 16 pixels to the left of the lower buttons.
			X = X - 16 - panelFindVia.Width
			CenterRout.PanelMove(panelFindVia, X, Y, -1)
			
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	''' <summary>
	''' UnloadFlag is set and the form disabled first so handlers that fire during teardown can see
	''' that the window is going away.
	''' </summary>
	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		UnloadFlag = True
		Me.Enabled = False
		Try
			SqdbFindRecordsEnd()
	        Csds2X.SqdbRangeDisplayLoadedFlag = False
			
			' Grouping is remembered only for the two picking modes, separately for getout and
			' getin databases. An ungrouped grid stores an empty string, which clears any earlier
			' grouping.
			If FromWhere = EnumSqdbFindType.FromSeqEditGraphics Or FromWhere = EnumSqdbFindType.FindGetin Then
				Dim GroupByStr As String = String.Empty
				If XtraGridIsGrouped(GridControl1) Then
					Dim GroupIndex As Integer = -1
					XtraGridGroupGet(GridControl1, GroupIndex, GroupByStr)
				End If
				If GetoutDatabaseFlag Then
					RegistryWriteString(REG_GETOUT_GROUP_BY, GroupByStr)
				Else
					RegistryWriteString(REG_GETIN_GROUP_BY, GroupByStr)
				End If
			End If
			
			' Settings are saved under the key chosen at load from the database type, so getout
			' and getin grids keep separate layouts.
			XtraGridRegistryWriteSettings(GridControl1, GridSaveStr)
			FormPropertiesSaveNew(Me, Me.Name)
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub mnuLimitOnLevel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLimitOnLevel.Click
		CheckBoxToggleValue(chkLimitOnLevel)
	End Sub
	
	Private Sub mnuRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRefresh.Click
		MeRefresh()
	End Sub
	
	Private Sub mnuUseAndInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUseAndInsert.Click
		MeUseRecord(2)
	End Sub
	
	Private Sub mnuViewBitmapAfter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBitmapAfter.Click
		MeBitmapAfter()
	End Sub
	
	Private Sub mnuViewBitmapBefore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBitmapBefore.Click
		MeBitmapBefore()
	End Sub
	
	Private Sub mnuViewProgression_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProgression.Click
		MeProgression()
	End Sub
	
	Private Sub RichTextBox1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RichTextBox1.DoubleClick
		MeEdit()
	End Sub
	
	''' <summary>
	''' Recomputes what can be used from the grid selection. Actions that change selected records
	''' need at least one selected row, and actions on a single record need exactly one.
	''' </summary>
	Private Sub AfterNavigate()
		Try
			Dim NSel As Integer
			Dim ContentsEnabled As Boolean
			Dim OneContentSelected As Boolean
			Dim RecOnDisplay As Boolean
			NSel = XtraGridSelectedCount(GridControl1)
			ContentsEnabled = (Not XtraGridNothingIsSelected(GridControl1))
			
			OneContentSelected = (NSel = 1)
			
			mnuRemoveRecFromList.Enabled = ContentsEnabled
			mnuRemoveRecFromList2.Enabled = ContentsEnabled
			mnuDelete.Enabled = ContentsEnabled
			mnuDelete2.Enabled = ContentsEnabled
			mnuParse.Enabled = OneContentSelected
			mnuParse2.Enabled = OneContentSelected
			mnuProofread.Enabled = OneContentSelected
			mnuProofread2.Enabled = OneContentSelected
			mnuEditSnippetGraphics.Enabled = OneContentSelected
			mnuEditSnippetGraphics2.Enabled = OneContentSelected
			mnuUse.Enabled = OneContentSelected
			cmdUseAndInsert.Enabled = OneContentSelected
			mnuUseAndInsert.Enabled = OneContentSelected
			mnuViewProgression.Enabled = OneContentSelected
			mnuViewProgression2.Enabled = OneContentSelected
			
			mnuViewRecord.Enabled = OneContentSelected
			mnuViewRecord2.Enabled = OneContentSelected
			mnuViewBitmapBefore.Enabled = OneContentSelected
			mnuViewBitmapBefore2.Enabled = OneContentSelected
			mnuViewBitmapAfter.Enabled = OneContentSelected
			mnuViewBitmapAfter2.Enabled = OneContentSelected
			mnuCopyTextToClipboard.Enabled = OneContentSelected
			mnuCopyTextToClipboard2.Enabled = OneContentSelected
			
			mnuHiddenUse2.Enabled = OneContentSelected
			mnuHiddenEdit.Enabled = OneContentSelected
			mnuHiddenParse.Enabled = OneContentSelected
			
			panelNSelected.Visible = ContentsEnabled And (Not OneContentSelected)
			lblNSelected.Text = CStr(NSel) & " items selected"
			
			RecOnDisplay = OneContentSelected
			If RecOnDisplay Then
				' A single selected row whose unique id is not positive is not shown as a record.
				If XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1) <= 0 Then
					RecOnDisplay = False
				End If
			End If
			lblRecordNumber.Visible = RecOnDisplay
			lblMasterID.Visible = RecOnDisplay
			RichTextBox1.Visible = RecOnDisplay
			GroupBoxCurrentRecord.Visible = RecOnDisplay
			
			txtPermNumber.Visible = True

			PictureBefore.Visible = True
			
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(6), ContentsEnabled)
			
			' In the picking modes this overrides the earlier enabling of use-and-insert with the
			' same one-row rule, and it also sets the toolbar Use button.
			If FromWhere = EnumSqdbFindType.FromSeqEditGraphics Or FromWhere = EnumSqdbFindType.FindGetin Then
				Dim Enab As Boolean
                Enab = ContentsEnabled And OneContentSelected
                ToolbarRoutX.TbButtonEnable(Toolbar1, TB(1), Enab)
				cmdUseAndInsert.Enabled = Enab
				mnuUseAndInsert.Enabled = Enab
			End If
			
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(7), ContentsEnabled)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(0), ContentsEnabled)

            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(4), ContentsEnabled)
			
			UpdateCurrentDisplay()
			If ContentsEnabled Then
				PictureAfter.Visible = ShowAfterFlag And NSel = 1
				cmdAfterClose.Visible = ShowAfterFlag And NSel = 1
				cmdShowProgression.Visible = ShowAfterFlag And NSel = 1
				lblAfter.Visible = ShowAfterFlag And NSel = 1
				cmdAfterOpen.Visible = Not ShowAfterFlag And NSel = 1
				UpdateAfterPicture()
			Else
				PictureAfter.Visible = False
				cmdAfterClose.Visible = False
				cmdShowProgression.Visible = False
				lblAfter.Visible = False
				cmdAfterOpen.Visible = False

                ' Without a selection there is no after state to view.
                mnuViewBitmapAfter.Enabled = False

            End If
			
			' Editing is refused while the current record is marked deleted.
			mnuEditRecord.Enabled = ContentsEnabled And OneContentSelected And Not DeletedFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(3), ContentsEnabled And OneContentSelected And Not DeletedFlag)

            mnuEditRecord2.Enabled = ContentsEnabled And OneContentSelected And Not DeletedFlag
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub mnuAddRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddRec.Click
		MeAdd()
	End Sub
	
	Private Sub mnuChangeDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeDb.Click
		Dim Dummy1, Dummy2 As Integer
		Dim Dummy3, CancelFlag As Boolean
		Try
			Dim PrevSqdbDatabaseName As String
			PrevSqdbDatabaseName = SqdbDatabaseName
			' If the prompt is cancelled, the current database is reopened so the window keeps
			' working on it.
			SqdbDatabasePromptForThenOpen(768, 65, Dummy3, Dummy1, Dummy2, CancelFlag)
			If CancelFlag Then
				SqdbDatabaseOpen(SqdbDatabaseName, 1, CancelFlag)
	            Exit Sub
			End If
			If SqdbDatabaseName <> PrevSqdbDatabaseName Then
				' A search by perm number is re-initialized with the same perm so it runs against
				' the newly opened database.
				If SqdbSearchRec.SearchType = 1 Then
					SqdbFindInitFindByPerm(SqdbSearchRec.FindPerm4)
				End If
				' Option 0 lets the window close if the new database gives the FirstCall result.
				MePerformSearch(0)
			End If
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub mnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Click
		MeDeleteToggle()
	End Sub
	
	''' <summary>
	''' Toggles the deleted bit on every selected record. The static Busy flag drops a second
	''' request that arrives while one is still running, and it is cleared after the Try so an
	''' exception does not leave it stuck.
	''' </summary>
	Private Sub MeDeleteToggle()
		If XtraGridNothingIsSelected(GridControl1) Then
			Exit Sub
		End If
		Static Busy As Boolean = False
		If Busy Then
			Exit Sub
		End If
		
		Busy = True
		Try
			Dim SRec As SquaredbRecord
			Dim UniqueId() As Integer
			Dim Danc, Ndanc, RecIndex As Integer
			UniqueId = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_RECINDEX)
			' The selected-id array is read from index 1, so element 0 is not a record. Example:
			' three selected rows give Length 4, so Ndanc is 3.
			Ndanc = UniqueId.Length - 1
			For Danc = 1 To Ndanc
				RecIndex = UniqueId(Danc)
				SRec = SqdbRecordReadByRecIndex(RecIndex)
				' DeletedCount is adjusted before the toggle. A record that has bit 1 set becomes
				' undeleted, so the count goes down by one.
				If SRec.FlagMask And 1 Then
					DeletedCount = DeletedCount - 1
				Else
					DeletedCount = DeletedCount + 1
				End If
				FlagToggle(SRec.FlagMask, 1)
				SqdbRecordWriteByRecIndex(RecIndex, SRec)
			Next Danc
			' Zero or one selected record refreshes only the current node. Larger selections
			' refresh each listed id.
			If Ndanc <= 1 Then
				UpdateCurrentNode()
			Else
				UpdateManyNodes(UniqueId)
			End If
			
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
        Busy = False
		
	End Sub
	
	''' <summary>
	''' Sets every found record to deleted or undeleted. Only records whose state differs are
	''' rewritten and counted, so DeletedCount stays in step when some already match.
	''' </summary>
	Private Sub MeDeleteAll(ByVal DeleteAllFlag As Boolean)
		Try
			Dim SRec As SquaredbRecord
			Dim DeletedFlag_Renamed As Boolean
			Dim Ans As MsgBoxResult
			Dim szStr, PromptMesg As String
            Dim FoundIdx, N As Integer
			If DeleteAllFlag Then
				PromptMesg = "deleted"
			Else
				PromptMesg = "UN-deleted"
			End If
            szStr = "Mark all records as " & PromptMesg & "?"
            ' DefaultButton2 makes No the default, so pressing Enter does not mark everything.
            Ans = MyMsgBox2(szStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "", MMB2.ME, 0, 0, 0, "", "", "")
            If Not Ans = MsgBoxResult.Yes Then
                Exit Sub
            End If
			MousePush(Me, True)
			For FoundIdx = 1 To NFoundIndices4
				N = FoundIndices4(FoundIdx)
				SRec = SqdbRecordReadByRecIndex(N)
				DeletedFlag_Renamed = SqdbRecordIsDeleted(SRec)
				If Not DeletedFlag_Renamed = DeleteAllFlag Then
					FlagUpdate(SRec.FlagMask, 1, DeleteAllFlag)
					SqdbRecordWriteByRecIndex(N, SRec)
					If DeleteAllFlag Then
						DeletedCount = DeletedCount + 1
					Else
						DeletedCount = DeletedCount - 1
					End If
				End If
			Next FoundIdx
			' The whole grid is reloaded because many rows may have changed.
			LoadData(-1)
			MousePop(Me)
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub mnuDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteAll.Click
		MeDeleteAll(True)
	End Sub
	
	Private Sub mnuEditRecord_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRecord.Click
		MeEdit()
	End Sub
	
	Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
		Me.Close()
	End Sub
	
	Private Sub mnuFindNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindNext.Click
		SqdbFindRecPlusMinus(1)
		MePerformSearch(2)
	End Sub
	
	Private Sub mnuFindPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindPrev.Click
		SqdbFindRecPlusMinus(-1)
		MePerformSearch(2)
	End Sub
	
	Private Sub mnuHiddenDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenDelete.Click
		MeDeleteToggle()
	End Sub
	
	Private Sub mnuHiddenEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenEdit.Click
		MeEdit()
	End Sub
	
	Private Sub mnuHiddenParse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenParse.Click
		MeParse()
	End Sub
	
	Private Sub mnuHiddenProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenProofread.Click
		MeProof()
	End Sub
	
	Private Sub mnuHiddenUse2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenUse2.Click
		' The use is started from TimerUse rather than called here, so it runs after this menu
		' handler has returned.
		TimerUse.Start()
	End Sub
	
	Private Sub mnuParse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParse.Click
		MeParse()
	End Sub
	
	Private Sub mnuProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofread.Click
		MeProof()
	End Sub
	
	Private Sub mnuRedoFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRedoFind.Click
		Dim Ans As MsgBoxResult
		SqdbFindRecGetParam(Ans)
		' The search is repeated only when the parameter dialog returns Ok.
		If Ans = MsgBoxResult.Ok Then
			MePerformSearch(2)
		End If
	End Sub
	
	Private Sub mnuRemoveRecFromList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemoveRecFromList.Click
		MeRemove()
	End Sub
	
	Private Sub mnuUnDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUnDeleteAll.Click
		MeDeleteAll(False)
	End Sub
	
	Private Sub mnuUseNormal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUseNormal.Click
		MeUseRecord(0)
	End Sub
	
	Private Sub mnuUseQuickie_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUseQuickie.Click
		MeUseRecord(1)
	End Sub
	
	Private Sub MeBitmapBefore()
		Try
			Dim X As StateDataRecord
			Dim BadPermFlag As Boolean
			Dim N As Integer
			' With the alternate display, the before bitmap comes from the alternate state data
			' instead of the selected record.
			If AltDisplayFlag Then
				X = CopyOfStateDataRecord(AltDisplayStateData)
			Else
                N = GetSingleRecordIndex("Bitmap")
				If N <= 0 Then
					Exit Sub
				End If
				X = PermNumberToStateData(SqdbRecordReadByRecIndex(N).Perm, BadPermFlag)
				' A perm number that cannot be converted to state data shows no bitmap.
				If BadPermFlag Then
					Exit Sub
				End If
			End If
			FormationView(Me, X, "Before Bitmap")
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Private Sub MeBitmapAfter()
		FormationView(Me, AfterStateData, "After Bitmap")
	End Sub
End Class
