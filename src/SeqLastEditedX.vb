Module SeqLastEditedX

	Const REG_SEQ_LAST_EDITED_DBNAME As String = "SeqLastEditedDatabaseName"
	Const REG_SEQ_LAST_EDITED_INDEX As String = "SeqLastEditedSeqIndex"

	''' <summary>
	''' Index 0 means no last-edited sequence and hides both re-edit menu items.
	''' </summary>
	Dim SeqLastEditedDatabaseName As String
	Dim SeqLastEditedSeqIndex As Integer

	'** Set initial values
	Public Sub SeqLastEditedInit()
		Dim SeqErr As SeqIoRoutX.EnumSeqIoError
		Try
			SeqLastEditedDatabaseName = RegistryReadString(REG_SEQ_LAST_EDITED_DBNAME, "")
			' A missing key reads as 0, so a first run shows no re-edit items.
			SeqLastEditedSeqIndex = RegistryReadInt32(REG_SEQ_LAST_EDITED_INDEX, 0)
			'** Verify that sequence exists in database
			If SeqLastEditedSeqIndex <> 0 Then
				Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord = _
				  SeqDatabaseList.FirstRecGet(SeqLastEditedDatabaseName, SeqErr)
				' A read error clears the index only in memory; the registry keeps the old value,
				' so it is checked again at the next start.
				If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
					SeqLastEditedSeqIndex = 0
				ElseIf SeqLastEditedSeqIndex < SeqFirstRec.StartSeqIndex Or
					   SeqLastEditedSeqIndex > SeqFirstRec.EndSeqIndex Then
					SeqLastEditedSeqIndex = 0
				End If
			End If
			SeqLastEditedRefreshMenus()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Public Sub SeqLastEditedPut(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal OptionMask As Short)
		Try
			SeqLastEditedDatabaseName = SeqDbName
			SeqLastEditedSeqIndex = SeqIndex
			RegistryWriteString(REG_SEQ_LAST_EDITED_DBNAME, SeqLastEditedDatabaseName)
			RegistryWriteInt32(REG_SEQ_LAST_EDITED_INDEX, SeqLastEditedSeqIndex)
			' Only bit &H1 of OptionMask refreshes the menus; without it the new name and index
			' are stored, but the menu text and visibility stay as before.
			If (OptionMask And &H1) Then SeqLastEditedRefreshMenus()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	'****************************************************************
	'** Enable main menu items to re-edit graphics or text
	'****************************************************************
	Private Sub SeqLastEditedRefreshMenus()

		Try
			Dim Visible As Boolean

			'** Determine if menu items are visible
			If SeqLastEditedSeqIndex = 0 Then
				Visible = False     '**   first time cannot display
			Else
				Visible = True
			End If

			Dim SeqDisplayName As String = Ampersand(SeqLastEditedDatabaseName) & "-" & SeqLastEditedSeqIndex

			With frmMain
				'*** Re-edit last saved sequence (Graphics)
				.mnuSeqReEditGraphics.Text = "     " & SeqDisplayName
				.mnuSeqReEditGraphics.Visible = Visible
				'*** Re-edit last saved sequence (Text)
				.mnuSeqReEditText.Text = "     " & SeqDisplayName
				.mnuSeqReEditText.Visible = Visible
			End With

		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	'****************************************************************
	'** Read settings
	'****************************************************************
	Public Sub SeqLastEditedGet(ByRef SeqDbName As String, ByRef SeqIndex As Integer)
		SeqDbName = SeqLastEditedDatabaseName
		SeqIndex = SeqLastEditedSeqIndex
	End Sub

End Module
