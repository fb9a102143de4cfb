Imports VB = Microsoft.VisualBasic

Friend Class frmParseAll
	
    Public ReturnValue As MsgBoxResult
	Public FormCaption As String
	Public OptionType As PALLSEQX.EnumParseAll
	Public UserId As Short
	Public StartLevelIndex As Integer
	Public EndLevelIndex As Integer
	Public WithinLastNYears As Integer
	Public ListName As String
	Public Title As String
	
	Private ThisFormFtt As Boolean = True
	
	Private Enum ISS
		VIEW
		[NEW]
		DELETE
		RESET_LIST
		EDIT
		dimension
	End Enum 
	''' <summary>
	''' VB array bounds are inclusive, so TS has one slot per ISS member, including dimension.
	''' </summary>
	Private TS(ISS.dimension) As Integer

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		Try
			
			ListName = ComboBoxRoutX.ComboBoxGetSelectedItemText(Me.comboListName)
			If ListName = "<none>" Then ListName = ""
			If ((Me.comboAuthor.SelectedIndex >= 0) And (Me.comboAuthor.SelectedIndex <= (Me.comboAuthor.Items.Count - 1))) Then
				UserId = ComboBoxRoutX.ComboBoxGetSelectedItemId(Me.comboAuthor)
			Else
				' -1 means no author was selected.
				UserId = -1
			End If
			If CheckBoxRoutX.CheckBoxIsChecked(Me.chkWithinLastNYears) Then
				WithinLastNYears = Csds2X.DatesDatabase.NYearsToIncludeSeq
			Else
				' -1 means no year limit.
				WithinLastNYears = -1
			End If
			
			' Ok is set only after all the outputs above are filled in.
			ReturnValue = MsgBoxResult.Ok
			Me.Close()
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub

    Private Sub comboListName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboListName.SelectedIndexChanged
		
		Try
			
			Dim IsGtZero As Boolean
			
			' Index 0 is excluded, the same test MeListView and MeListEdit use before acting.
			IsGtZero = Me.comboListName.SelectedIndex > 0
			
			ToolbarRoutX.TbButtonEnable(ToolbarList, TS(ISS.VIEW), IsGtZero)
			ToolbarRoutX.TbButtonEnable(ToolbarList, TS(ISS.DELETE), IsGtZero)
			ToolbarRoutX.TbButtonEnable(ToolbarList, TS(ISS.RESET_LIST), IsGtZero)
			ToolbarRoutX.TbButtonEnable(ToolbarList, TS(ISS.EDIT), IsGtZero)
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		
		' Activated fires each time the form regains focus, so this flag limits the setup to the
		' first activation.
		If ThisFormFtt Then
			
			ThisFormFtt = False
			
			Try
				
				' The author and level filters apply only to the all-databases option. Load hides
				' the panel first.
				Me.SSPanel1.Visible = (OptionType = PALLSEQX.EnumParseAll.ALL_DATABASES)
				
				Me.lblTitle.Text = " " & Title & " "
				With Me.lblTitle
					' The label autosizes to its text. It shrinks at most twice if wider than the
					' form less 16, moving down each time.
					If .Width > Me.Width - 16 Then
						.Font = FontRout.FontChangeSize(.Font, 12)
						.Top = .Top + 8
						If .Width > Me.Width - 16 Then
							.Font = FontRout.FontChangeSize(.Font, 10)
							.Top = .Top + 4
						End If
					End If
				End With 
				
				CenterRout.LabelCenterX(Me.lblTitle, Me.Width)
				
                Csds2X.ListDatabase.ListPopulateComboBox(Me.comboListName, 17)
				USERROUTX.UserFillComboBox(Me.comboAuthor, 99)
                ComboBoxRoutX.ComboBoxSetListIndexByItemData(Me.comboAuthor, -1, 0)
                LEVROUTX.LevelsFillComboBox(Me.comboMinLevel, -1, 1)
                LEVROUTX.LevelsFillComboBox(Me.comboMaxLevel, -1, 2)
                ' Level indices are one-based: SelectedIndex 0 gives 1, and no selection gives 0.
                StartLevelIndex = Me.comboMinLevel.SelectedIndex + 1
                EndLevelIndex = Me.comboMaxLevel.SelectedIndex + 1
				
			Catch ex As Exception
				ExceptionRout.ExceptionMessage(ex, "")
				
            End Try
            
		End If
		
	End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Try

            ThisFormFtt = True
            ' Every exit except OK leaves the result as Cancel.
            ReturnValue = MsgBoxResult.Cancel
		
			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
		
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboListName)
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboAuthor)
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboMinLevel)
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(Me.comboMaxLevel)
			BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
		
            SetPictureRout.FormSetIcon(Me, 237)
			Me.Text = Me.FormCaption
		
			ToolbarInitialize()
		
			Me.SSPanel1.Visible = False
			Me.lblTitle.Text = ""
			Me.SSPanel1.BackColor = System.Drawing.Color.Transparent
		
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub

    Private Sub comboMaxLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMaxLevel.SelectedIndexChanged
		
		' Keeps StartLevelIndex no greater than EndLevelIndex. Setting the other combo fires its
		' handler, which finds the pair equal and stops.
		EndLevelIndex = Me.comboMaxLevel.SelectedIndex + 1
		If EndLevelIndex < StartLevelIndex Then
			StartLevelIndex = EndLevelIndex
            Me.comboMinLevel.SelectedIndex = StartLevelIndex - 1
        End If
        
    End Sub

    Private Sub comboMinLevel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboMinLevel.SelectedIndexChanged
        
        StartLevelIndex = Me.comboMinLevel.SelectedIndex + 1
        If StartLevelIndex > EndLevelIndex Then
            EndLevelIndex = StartLevelIndex
            ' Any error from setting the max combo's index is ignored.
            Try
                Me.comboMaxLevel.SelectedIndex = EndLevelIndex - 1
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ToolbarInitialize()

        Try

            ToolbarRoutX.TbInit(Me.ToolbarList, MainX.MasterImageList, TS)

			'
			' *** View selected list
			'
            ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.VIEW), 124, "View list")
            ToolbarRoutX.TbSep(Me.ToolbarList)
			'
			' *** New list
			'
            ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.NEW), 70, "New list")
            ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.DELETE), 56, "Delete list")
            ToolbarRoutX.TbSep(Me.ToolbarList)
			'
			' *** Reset
			'        
            ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.RESET_LIST), 190, "Clear use counts  (i.e, Reset list)")
            ToolbarRoutX.TbSep(Me.ToolbarList)
			'
			' *** Edit
			'
            ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.EDIT), 8, "Edit list")
            ToolbarRoutX.TbMinimizeWidth(Me.ToolbarList, False)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeListNew()

        Dim IsSelected As Boolean

        Try

            Dim MyMsg, NewListName As String
            Dim UsrChoice As MsgBoxResult
		
            NewListName = LISTROUTX.ListCreate()
			If NewListName.Length > 0 Then
				'
				MyMsg = NewListName & (vbCrLf & vbCrLf & "Use the newly-created list?")
				UsrChoice = MyMsgBox2X.MyMsgBox2(MyMsg, _
									  VB.Constants.vbYesNo + VB.Constants.vbDefaultButton2, _
									  "Use new list?", _
									  MyMsgBox2X.MMB2.ME, _
									  2, 0, 0, "", "", "")
				If UsrChoice <> MsgBoxResult.Yes Then
                    ' If the user declines, the previously shown list is reselected by name after
                    ' the combo is refilled.
                    NewListName = Me.comboListName.Text
				End If
				' Refills the combo so the newly created list appears in it.
				Csds2X.ListDatabase.ListPopulateComboBox(Me.comboListName, 16)
				ComboBoxRoutX.ComboBoxSetListIndexByItem(Me.comboListName, NewListName, IsSelected, 4)
				
			End If
		
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
		' Focus returns to the list combo even after an error.
		Misc.SetFocusTo(Me.comboListName)
		
	End Sub

    Private Sub ToolbarList_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarList.ItemClicked
		
		' Blocks re-entry while a button's action runs, so a second click during that action is
		' ignored rather than nesting.
		Static ButtonBeingProcessed As Boolean = False
		
		If (ButtonBeingProcessed = True) Then Exit Sub
		
		ButtonBeingProcessed = True
		
		Dim Index As Double
		
		' The clicked item's Tag is compared with the ids stored in TS by ToolbarInitialize, and a
		' Tag that is not numeric gives 0.
		Index = Val(eventArgs.ClickedItem.Tag)
		
		Select Case Index
			
            Case TS(ISS.VIEW)
                MeListView()
			
			Case TS(ISS.NEW)
				MeListNew()
				
            Case TS(ISS.DELETE)
                MeListDelete()

            Case TS(ISS.RESET_LIST)
                MeListReset()

            Case TS(ISS.EDIT)
                MeListEdit()

        End Select
		
		ButtonBeingProcessed = False
		
	End Sub
	
    Private Sub MeListReset()
        LISTROUTX.ListUseCountsClear(Me.comboListName.Text, 1)
    End Sub

    Private Sub MeListDelete()
		
        LISTROUTX.ListDeleteWithinComboBox(Me.comboListName)
		
        Misc.SetFocusTo(Me.comboListName)
		
    End Sub

    Private Sub MeListView()

        Try

            If (Me.comboListName.SelectedIndex > 0) Then
                LISTVIEWX.ListViewList(Me.comboListName.Text)
                Misc.SetFocusTo(Me.comboListName)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeListEdit()

        Dim ListWasChanged As Boolean

        Try

            If (Me.comboListName.SelectedIndex > 0) Then

                LISTEDITX.ListEdit(Me.comboListName.Text, False, ListWasChanged)

                Misc.SetFocusTo(Me.comboListName)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

End Class
