Imports csds2.Csds2X
Imports VB = Microsoft.VisualBasic

Module CsdsMisc2X

Public Sub ViewWebChoreoId(ByVal ChoreoId As Integer)
	Dim Scratch As String

	Try
		' Ids of zero or below are not records, so nothing is opened.
		If ChoreoId <= 0 Then
			Exit Sub
		End If
		If Not GotInternetConnection("ViewWebChoreoId", True) Then
			Exit Sub
		End If
		Scratch = "https://www.dance.example/choreodb/viewsingle.php?RecordId=" & ChoreoId
		ShellOpenUrl(Scratch)

	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub

Public Sub TextSearchOrReplace(ByVal SearchDatabaseType As DatabaseType, ByVal SubstitutionFlag As Boolean)
	Try
		Dim NewFrm As New frmTextSearch
		NewFrm.SearchDatabaseType = SearchDatabaseType
		NewFrm.SubstitutionFlag = SubstitutionFlag
		NewFrm.ShowDialog()
		NewFrm = Nothing
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub

Public Sub ContactVic()
	Dim Scratch As String

	Scratch = "Jane Example" & vbCrLf & vbCrLf & "    author@dance.example" & vbCrLf & "    https://www.dance.example/" & vbCrLf _
	 & "----------------------------------------------------" & vbCrLf _
	 & "    P.O. Box 100" & vbCrLf & "    Sample City, ST 00000" & vbCrLf _
	 & "----------------------------------------------------" & vbCrLf & "Cell:  555-0100"
	MyMsgBox2NoReturn(Scratch, vbOKOnly, "Contact Author", MMB2.DEFINITIONS, 0, 0, 0, "", "", "")
End Sub

' Non-breaking space characters can appear in the texts, so they are turned into ordinary spaces before trimming.

Function HighTrim(ByRef PassedTextStr As String) As String
	' The argument is not changed despite being passed ByRef.
	HighTrim = PassedTextStr.Replace(VB.Chr(160), " ").Trim()
End Function

Function DatabaseGetVersion(ByVal DatabasePathname As String) As Short
	' Reads the version word at the start of the database file directly with FileOpen/FileGet/FileClose,
	' so that no lock is written on the file.  Returns -1 if the file is missing or too short, and 0 if it
	' holds no version code.
	Dim TestVersion As Short
	Dim DbVersion As Short
	Dim FileOp As Integer
	Dim Opened As Boolean

	Try
		TestVersion = 0
		' Starting at -1 means an exception raised before ExitHere makes the function return -1.
		DbVersion = -1
		If Not ExistFile(DatabasePathname) Then
			TestVersion = -1
			GoTo ExitHere
		End If
		OpenFile(DatabasePathname, FileOp, 5, 2, Opened, 0)
		If Opened Then
			TestVersion = -2
			GoTo ExitHere
		End If
		If LOF(FileOp) >= 2 Then
			' Record position 1 reads the first two bytes of the file as one Short.
			FileGet(FileOp, TestVersion, 1)
			' The top seven bits set marks a version word, and the low nine bits hold the version
			' 0 to 511; e.g. the word &HFE05 reads as -507 and yields 5.
			If (TestVersion And -512S) = -512S Then
				TestVersion = TestVersion And 511S
			Else
				TestVersion = 0
			End If
		Else
			TestVersion = -1
		End If
		FileClose(FileOp)
ExitHere:
		DbVersion = TestVersion
	Catch ex As Exception
		ExceptionMessage(ex, "Database = " & DatabasePathname)
	End Try
	DatabaseGetVersion = DbVersion
End Function

Public Sub LevelCustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs, ByVal FIELDNAME_LEVEL As String)
	Try
		If e Is Nothing Then
			Exit Sub
		End If
		If e.Column Is Nothing Then
			Exit Sub
		End If
		Select Case e.Column.FieldName
		Case FIELDNAME_LEVEL
			If e.CellValue Is Nothing Then
				Exit Sub
			End If
			If IsDBNull(e.CellValue) Then
				Exit Sub
			End If
			' Only the shown text changes, so the cell still holds the numeric level index.
			e.DisplayText = LevelIndToLevelStr(ValInt16(e.CellValue.ToString), 1)
		End Select
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub

Public Sub LevelCustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs, ByVal FIELDNAME_LEVEL As String)
	Dim Info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo
	Dim RowHandle As Integer

	Try
		Info = CType(e.Info, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo)
		If Info Is Nothing Then
			Exit Sub
		End If
		If Info.Column Is Nothing Then
			Exit Sub
		End If
		If Info.Column.FieldName <> FIELDNAME_LEVEL Then
			Exit Sub
		End If
		With CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
			' A group row has its own handle, so the level is read from a data row inside the
			' group; every row in a level group shares that value.
			RowHandle = .GetDataRowHandleByGroupRowHandle(e.RowHandle)
			If IsDBNull(.GetRowCellValue(RowHandle, FIELDNAME_LEVEL)) Then
				Exit Sub
			End If
			Dim Level As Short = Convert.ToInt16(.GetRowCellValue(RowHandle, FIELDNAME_LEVEL))
			Info.GroupText = FIELDNAME_LEVEL & ": " & LevelIndToLevelStr(Level, 1)
		End With
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub

End Module
