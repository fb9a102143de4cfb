Option Strict On
Option Explicit On

''' <summary>
''' Entries are kept in slots 1 to NGridInfo, so slot 0 of GridInfo is never read or written.
''' </summary>
Friend Class clsGridDataInformation
	' contains information on the columns of a grid

	Private Const MIN_FIELD_ID As Integer = 0
	Private GridInfo() As GridDataRecord
	Private NGridInfo As Integer
	Private MaxNGridInfo As Integer = DEFAULT_MAX_N_GRID_INFO
	Private LastFieldId As Integer = -1
	Private Const DEFAULT_MAX_N_GRID_INFO As Integer = 5

	Public Sub New()
		MyBase.New()
		NGridInfo = 0
		Call ChangeSizeOfList()
	End Sub

	''' <summary>
	''' The array runs 0 to MaxNGridInfo, which leaves room for MaxNGridInfo entries once slot 0 is
	''' skipped.
	''' </summary>
	Private Sub ChangeSizeOfList()
		'  changes the size of the talbe and updates MaxNGridInfo
		'  it does not change it's contents
		ReDim Preserve GridInfo(MaxNGridInfo)
		' When MaxNItem is lowered below the count, the entries past the new limit are dropped.
		If NGridInfo > MaxNGridInfo Then
			NGridInfo = MaxNGridInfo
		End If
	End Sub

	Public Property MaxNItem() As Integer
		Get
			MaxNItem = MaxNGridInfo
		End Get
		Set(ByVal Value As Integer)
			If Value >= 0 Then
				MaxNGridInfo = Value
				Call ChangeSizeOfList()
			End If
		End Set
	End Property

	Public ReadOnly Property NItem() As Integer
		Get
			NItem = NGridInfo
		End Get
	End Property

	Public ReadOnly Property MaxFieldId() As Integer
		Get
			Dim I As Integer
			MaxFieldId = 0
			' This returns 0 both when the list is empty and when the only column has FieldId 0.
			For I = 1 To NGridInfo
				If GridInfo(I).FieldId > MaxFieldId Then
					MaxFieldId = GridInfo(I).FieldId
				End If
			Next
		End Get
	End Property

	Public ReadOnly Property MinFieldId() As Integer
		Get
			MinFieldId = MIN_FIELD_ID
		End Get
	End Property

	Default Public ReadOnly Property DefaultWidthFromFieldId(ByVal FieldId As Integer) As Integer
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldId = GridInfo(I).FieldId Then
					DefaultWidthFromFieldId = GridInfo(I).DefaultWidth
					Exit Property
				End If
			Next
			' A FieldId that is not found gives -1 instead of raising an error.
			DefaultWidthFromFieldId = -1
		End Get
	End Property

	Public ReadOnly Property FieldNameFromFieldId(ByVal FieldId As Integer) As String
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldId = GridInfo(I).FieldId Then
					FieldNameFromFieldId = GridInfo(I).FieldName
					Exit Property
				End If
			Next
			' A miss gives a marker string that names this property and the id, so it can be
			' spotted on screen.
			FieldNameFromFieldId = "?FieldNameFromFieldId," & CStr(FieldId) & "?"
		End Get
	End Property

	Public ReadOnly Property FieldIdFromFieldName(ByVal FieldName As String) As Integer
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldName.Equals(GridInfo(I).FieldName) Then
					FieldIdFromFieldName = GridInfo(I).FieldId
					Exit Property
				End If
			Next
			FieldIdFromFieldName = -1
		End Get
	End Property

	Public ReadOnly Property ColumnCaptionFromFieldId(ByVal FieldId As Integer) As String
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldId = GridInfo(I).FieldId Then
					ColumnCaptionFromFieldId = GridInfo(I).ColumnCaption
					Exit Property
				End If
			Next
			ColumnCaptionFromFieldId = "?ColumnCaptionFromFieldId," & FieldId & "?"
		End Get
	End Property

	Public ReadOnly Property ColumnCaptionFromFieldName(ByVal FieldName As String) As String
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldName.Equals(GridInfo(I).FieldName) Then
					ColumnCaptionFromFieldName = GridInfo(I).ColumnCaption
					Exit Property
				End If
			Next
			ColumnCaptionFromFieldName = "?ColumnCaptionFromFieldName," & FieldName & "?"
		End Get
	End Property

	Public ReadOnly Property AlignmentFromFieldId(ByVal FieldId As Integer) As System.Windows.Forms.HorizontalAlignment
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldId = GridInfo(I).FieldId Then
					AlignmentFromFieldId = GridInfo(I).Alignment
					Exit Property
				End If
			Next
			'  we should never get here!
			AlignmentFromFieldId = System.Windows.Forms.HorizontalAlignment.Left
		End Get
	End Property

	Public ReadOnly Property GifIndexFromFieldName(ByVal FieldName As String) As Integer
		Get
			Dim I As Integer
			For I = 1 To NGridInfo
				If FieldName = GridInfo(I).FieldName Then
					GifIndexFromFieldName = GridInfo(I).GifIndex
					Exit Property
				End If
			Next
			'  we should never get here!
			GifIndexFromFieldName = -1
		End Get
	End Property

	''' <summary>
	''' There is no Exit For, so every entry with this name gets the new index, not just the first.
	''' </summary>
	Public Sub SetGifIndexByFieldName(ByVal FieldName As String, ByVal GifIndex As Integer)
		Dim I As Integer
		For I = 1 To NGridInfo
			If FieldName = GridInfo(I).FieldName Then
				GridInfo(I).GifIndex = GifIndex
			End If
		Next
	End Sub

	''' <summary>
	''' Only the count and the id counter are reset, so old slot contents stay until ColumnAdd
	''' overwrites them and FieldIds start again at 0.
	''' </summary>
	Public Sub Clear()
		NGridInfo = 0
		LastFieldId = -1
	End Sub

	Public Sub ColumnAdd(ByVal FieldName As String, ByVal DefaultWidth As Integer, _
	  ByVal GifIndex As Integer, ByVal DisplayFormat As String, ByVal OptionMask As Short, _
	  Optional ByVal ColumnCaption As String = "")
		Dim ErrMsg As String

		Try

			' The count goes up before the slot is filled, so the column stays counted even if
			' filling it fails.
			NGridInfo = NGridInfo + 1
			If NGridInfo > MaxNGridInfo Then
				' The list grows in steps of 5: adding the sixth column raises the limit from 5 to
				' 10.
				MaxNGridInfo = MaxNGridInfo + DEFAULT_MAX_N_GRID_INFO
				Call ChangeSizeOfList()
			End If
			' FieldIds are handed out in the order columns are added, starting at 0.
			LastFieldId = LastFieldId + 1
			With GridInfo(NGridInfo)
				.FieldId = LastFieldId
				.DefaultWidth = DefaultWidth
				.FieldName = FieldName
				If String.IsNullOrEmpty(ColumnCaption) Then
					Select Case FieldName
						Case "ID"
							.ColumnCaption = FieldName
						Case Else
							.ColumnCaption = CamelCaseRout.ConvertFromCamelCase(FieldName)
					End Select
				Else
					.ColumnCaption = ColumnCaption
				End If
				' If both bit 128 and bit 256 are set, right alignment wins over center.
				If (OptionMask And 128) <> 0 Then
					.Alignment = System.Windows.Forms.HorizontalAlignment.Right
				ElseIf (OptionMask And 256) <> 0 Then
					.Alignment = System.Windows.Forms.HorizontalAlignment.Center
				Else
					.Alignment = System.Windows.Forms.HorizontalAlignment.Left
				End If
				.GifIndex = GifIndex
				.DisplayFormat = DisplayFormat

				' Bit 64 pins the column to the left.
				.FixedLeftFlag = Not (OptionMask And 64) = 0

				' Type bits are tested in this order and the first one set wins, so 1 together
				' with 4 gives Int32; bits 8 and 32 also give String.
				If (OptionMask And 1) <> 0 Then
					.xftType = XftTypeEnum.xftInt32
				ElseIf (OptionMask And 2) <> 0 Then
					.xftType = XftTypeEnum.xftString
				ElseIf (OptionMask And 4) <> 0 Then
					.xftType = XftTypeEnum.xftDate
				ElseIf (OptionMask And 8) <> 0 Then
					.xftType = XftTypeEnum.xftString
				ElseIf (OptionMask And 32) <> 0 Then
					.xftType = XftTypeEnum.xftString
				ElseIf (OptionMask And 512) <> 0 Then
					.xftType = XftTypeEnum.xftBoolean
				ElseIf (OptionMask And 1024) <> 0 Then
					.xftType = XftTypeEnum.xftMemo
				ElseIf (OptionMask And 2048) <> 0 Then
					.xftType = XftTypeEnum.xftDouble
				ElseIf (OptionMask And 4096) <> 0 Then
					.xftType = XftTypeEnum.xftUInt32
				ElseIf (OptionMask And 8192) <> 0 Then
					.xftType = XftTypeEnum.xftInt64
				Else
					' With no type bit set, xftType keeps whatever the slot already held, and the
					' column is still added.
					ErrMsg = "clsGridDataInformation.ColumnAdd, unexpected xftType" & vbCrLf & _
					  "FieldName = " & FieldName & vbCrLf & _
					  "OptionMask = " & Oct(OptionMask)
					Call MyMsgBox2NoReturn(ErrMsg, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
				End If

			End With
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub

	Public Sub GetValuesFromFieldId(ByVal FieldId As Integer, ByRef GridDataRec As GridDataRecord, ByRef GridInfoIndex As Integer)
		'  get all the values of a specific field in this grir
		Dim I As Integer
		Try

			' Defaults are filled in first so that a miss returns these placeholders with
			' GridInfoIndex set to -1.
			With GridDataRec
				.FieldId = -1
				.FieldName = "?GetValuesFromFieldIdOne," & FieldId & "?"
				.ColumnCaption = "?GetValuesFromFieldIdTwo," & FieldId & "?"
				.DefaultWidth = -1
				.Alignment = System.Windows.Forms.HorizontalAlignment.Left
				.GifIndex = -1
				.DisplayFormat = String.Empty
				.FixedLeftFlag = False
				.xftType = XftTypeEnum.xftString
			End With
			GridInfoIndex = -1
			For I = 1 To NGridInfo
				If FieldId = GridInfo(I).FieldId Then
					GridInfoIndex = I
					With GridInfo(I)
						GridDataRec.FieldId = .FieldId
						GridDataRec.FieldName = .FieldName
						GridDataRec.ColumnCaption = .ColumnCaption
						GridDataRec.DefaultWidth = .DefaultWidth
						GridDataRec.Alignment = .Alignment
						GridDataRec.GifIndex = .GifIndex
						GridDataRec.DisplayFormat = .DisplayFormat
						GridDataRec.FixedLeftFlag = .FixedLeftFlag
						GridDataRec.xftType = .xftType
					End With
					Exit For
				End If
			Next
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub

End Class
