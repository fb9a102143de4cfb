Module DefinitionDatabaseCsdsX

	Public Sub DefinitionDatabaseShow()
		Try
			' A new form is built only while the loaded flag is clear, so an open window is not
			' replaced.
			If Not (Csds2X.DefinitionDatabaseLoadedFlag) Then
				Csds2X.FormDefinitionDatabase = New frmDefinitionDatabase()
			End If
			FormEnsureVisible(DefinitionDatabaseLoadedFlag, FormDefinitionDatabase)
		Catch Ex As Exception
			ExceptionMessage(Ex, "")
		End Try
	End Sub

	Public Enum EnumDefSource
		''' <summary>
		''' ELLAVAN_CHEST sits apart at -2; the others count up from ELLAVAN = 0, so BURLESONS is 1.
		''' </summary>
		ELLAVAN_CHEST = -2
		ELLAVAN = 0
		BURLESONS
		JAY_KING
		SCVSDA
		SIO
		CALLERLAB
		JACK_LASRY
		CHOREO_BREAKDOWN
		NEWS_N_NOTES
		MIKESIDE_MANAGEMENT
		NOTES_FOR_EUROPEAN
	End Enum

	Public Structure DefinitionRecord
		Dim DefinitionId As Integer
		Dim CleanCallName As String
		Dim HtmlCallName As String
		Dim Text As String
		Dim MoreText As String
		Dim EllavanChestPage As String
		Dim Handle As Int16
		Dim Source As Integer
		Dim OldCallFlag As Boolean
		Dim ItemNumber As Integer
		Dim YearWritten As String
		Dim AuthorId1 As Integer
		Dim AuthorId2 As Integer
		Dim AuthorId3 As Integer
		Dim LastModified As Date
	End Structure

End Module
