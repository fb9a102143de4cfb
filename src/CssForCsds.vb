Imports System.Windows.Forms.Form
Imports VB = Microsoft.VisualBasic

Module CssForCsds

Public Sub CssEditStyleSheet()
	Try
		' The style sheet file is created before the editor opens it.
		CueSheetCssFileCreate()
		Dim NewFrm As New frmCueSheetCssEdit
		NewFrm.ShowDialog()
		NewFrm = Nothing
		' Open views are refreshed so the edited style shows at once.
		If SquareCueDatabaseLoadedFlag = True Then
			FormSquareCueDatabase.RefreshPreview(1)
		End If
		If DanceViewLoadedFlag = True Then
			FormDanceView.RefreshCueSheet()
		End If
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub

Public Sub LyricsEditStyleSheet()
	Dim NewFrm As New frmLyricsCssEdit
	NewFrm.ShowDialog()
	NewFrm = Nothing
	If LyricsDatabaseLoadedFlag = True Then
		FormLyricsDatabase.RefreshPreview()
	End If
	If DanceViewLoadedFlag = True Then
		FormDanceView.RefreshLyrics()
	End If
End Sub

End Module
