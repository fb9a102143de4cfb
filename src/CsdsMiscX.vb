Imports System.Windows.Forms.Form
Imports VB = Microsoft.VisualBasic

Module CsdsMiscX

Function IsValidCoopWeek(ByVal CoopWeek As Integer) As Boolean
	If CoopWeek >= 0 Then
		Return True
	Else
		Return False
	End If
End Function

Function IsValidCoopModule(ByVal CoopModule As Integer) As Boolean
	If CoopModule >= 0 Then
		Return True
	Else
		Return False
	End If
End Function

''' <summary>
''' Facings 0 to 3 and 64 to 67 each turn to the value two 45-degree steps away in their own group;
''' any other value is returned unchanged.
''' </summary>
Function FacingGetOpposite(ByVal Facing As Short) As Short
	Select Case Facing
	Case 1
		FacingGetOpposite = 3
	Case 0
		FacingGetOpposite = 2
	Case 3
		FacingGetOpposite = 1
	Case 2
		FacingGetOpposite = 0
	Case 64
		FacingGetOpposite = 66
	Case 65
		FacingGetOpposite = 67
	Case 66
		FacingGetOpposite = 64
	Case 67
		FacingGetOpposite = 65
	Case Else
		FacingGetOpposite = Facing
	End Select
End Function

	''' <summary>
	''' Each unit of RotationValue is one 45-degree step; positive values walk 0, 64, 1, 65, 2, 66,
	''' 3, 67 and back to 0, negative values walk the other way. E.g. (0, 2) goes 0 to 64 to 1, the
	''' same as FacingRotateBy90Ccw(0). Values not listed stay as they are.
	''' </summary>
	Function FacingRotateBy45 _
	 (ByVal OldFacing As Short, _
	  ByVal RotationValue As Short) _
	  As Short
		Dim Facing As Short
		Dim Count As Integer

		Facing = OldFacing
		Count = RotationValue
		Do While Count < 0
			Count = Count + 1
			Select Case Facing
			Case 1
				Facing = 64
			Case 64
				Facing = 0
			Case 0
				Facing = 67
			Case 67
				Facing = 3
			Case 3
				Facing = 66
			Case 66
				Facing = 2
			Case 2
				Facing = 65
			Case 65
				Facing = 1
			Case 255
				Facing = 252
			Case 252
				Facing = 255
			Case 254
				Facing = 251
			Case 251
				Facing = 253
			Case 253
				Facing = 250
			Case 250
				Facing = 254
			Case 130
				Facing = 248
			Case 131
				Facing = 249
			Case 249
				Facing = 130
			Case 248
				Facing = 131
			End Select
		Loop
		Do While Count > 0
			Count = Count - 1
			Select Case Facing
			Case 64
				Facing = 1
			Case 1
				Facing = 65
			Case 65
				Facing = 2
			Case 2
				Facing = 66
			Case 66
				Facing = 3
			Case 3
				Facing = 67
			Case 67
				Facing = 0
			Case 0
				Facing = 64
			' 252 and 255 swap on every step; 250, 251, 253 and 254 form a ring of four, as do
			' 130, 131, 248 and 249, each walked opposite to the negative loop.
			Case 252
				Facing = 255
			Case 255
				Facing = 252
			Case 251
				Facing = 254
			Case 253
				Facing = 251
			Case 250
				Facing = 253
			Case 254
				Facing = 250
			Case 130
				Facing = 249
			Case 131
				Facing = 248
			Case 249
				Facing = 131
			Case 248
				Facing = 130
			End Select
		Loop
		FacingRotateBy45 = Facing
	End Function

	''' <summary>
	''' 254 and 253 swap, as do 130 and 131; values not listed are returned unchanged.
	''' </summary>
	Function FacingRotateBy90Ccw(ByVal Facing As Short) As Short
		Select Case Facing
		Case 0
			FacingRotateBy90Ccw = 1
		Case 1
			FacingRotateBy90Ccw = 2
		Case 2
			FacingRotateBy90Ccw = 3
		Case 3
			FacingRotateBy90Ccw = 0
		Case 64
			FacingRotateBy90Ccw = 65
		Case 65
			FacingRotateBy90Ccw = 66
		Case 66
			FacingRotateBy90Ccw = 67
		Case 67
			FacingRotateBy90Ccw = 64
		Case 254
			FacingRotateBy90Ccw = 253
		Case 253
			FacingRotateBy90Ccw = 254
		Case 130
			FacingRotateBy90Ccw = 131
		Case 131
			FacingRotateBy90Ccw = 130
		Case Else
			FacingRotateBy90Ccw = Facing
		End Select
	End Function

	Public Sub CsdsRtfChangeTextLine(ByRef RichTextBox1 As System.Windows.Forms.RichTextBox, ByVal KeyCode As Integer, ByVal MaxLevelIndex As Integer, ByVal SdFormatFlag As Boolean)
		Dim AfterStr As String
		Dim BeforeStr As String
		Dim SkipAdjustFlag As Boolean
		Dim LineStr As String
		Dim LineStart As Integer
		Dim LineEnd As Integer
		Dim Searching As Boolean
		Dim CursorPos As Integer
		Dim OldLineStr As String
		Dim AllText As String
		Dim SelStartPos As Integer

		Try
			With RichTextBox1
				AllText = .Text
				SelStartPos = .SelectionStart
			End With
			If AllText.Length = 0 Then
				Exit Sub
			End If
			' SelectionStart counts from 0 but Mid counts from 1, and the position is kept within
			' 1 to the text length.
			CursorPos = SelStartPos
			' Left and Right move the position one place against the key's direction to find the
			' line; the shift is reversed below.
			Select Case KeyCode
			Case Keys.Left
				CursorPos = CursorPos + 1
			Case Keys.Right
				CursorPos = CursorPos - 1
			End Select
			If CursorPos < 1 Then
				CursorPos = 1
			End If
			If CursorPos > AllText.Length Then
				CursorPos = AllText.Length
			End If

			' Find the start of the current line
			LineStart = CursorPos
			Searching = True
			Do While Searching
				If LineStart <= 1 Then
					Searching = False
				Else
					Select Case Asc(Mid(AllText, LineStart - 1, 1))
					Case 10, 13
						Searching = False
					Case Else
						LineStart = LineStart - 1
					End Select
				End If
			Loop

			' Find the end of the current line
			LineEnd = CursorPos
			' On LineFeed the line ends at the caret, so only the part before it is reformatted.
			If KeyCode <> Keys.LineFeed Then
				Searching = True
				Do While Searching
					If LineEnd >= AllText.Length Then
						Searching = False
					Else
						Select Case Asc(Mid(AllText, LineEnd + 1, 1))
						Case 10, 13
							Searching = False
						Case Else
							LineEnd = LineEnd + 1
						End Select
					End If
				Loop
			End If
			If Not SdFormatFlag Then
				LineStr = Mid(AllText, LineStart, LineEnd - LineStart + 1)
				OldLineStr = LineStr
				AbbreviationDatabase.CapFormatLine(LineStr, MaxLevelIndex, 3)
				If LineStr <> OldLineStr Then
					If LineStart <= 1 Then
						BeforeStr = ""
					Else
						BeforeStr = Mid(AllText, 1, LineStart - 1)
					End If
					If LineEnd >= AllText.Length Then
						AfterStr = ""
					Else
						AfterStr = Mid(AllText, LineEnd + 1)
					End If
					Select Case KeyCode
					Case Keys.Right
						CursorPos = CursorPos + 1
					Case Keys.Left
						CursorPos = CursorPos - 1
					Case Keys.LineFeed
						CursorPos = CursorPos + 1
					End Select
					If Not SkipAdjustFlag AndAlso KeyCode <> Keys.Up AndAlso KeyCode <> Keys.Down AndAlso CursorPos >= LineStart Then
						' The caret moves by the change in line length, e.g. a 10-character line
						' becoming 12 moves it 2 places right.
						CursorPos = CursorPos + LineStr.Length - OldLineStr.Length
					End If
					Try
						With RichTextBox1
							' Assigning Text replaces the whole box contents, so rich formatting
							' is not kept.
							.Text = BeforeStr & LineStr & AfterStr
							.SelectionStart = CursorPos
						End With
					Catch ex As Exception
						' Ignore a failure to update the text box
					End Try
				End If
			End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

End Module
