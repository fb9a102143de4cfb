Imports System.Windows.Forms.Application

Module CSDSTERMX

Public Sub CsdsTerm()
	' The static flag blocks re-entry and is cleared at the end, so a later call runs again.
	Static CsdsTermInProgressFlag As Boolean = False

	If CsdsTermInProgressFlag Then

		' A second termination request while the first is still being processed is ignored.
		Exit Sub
	End If
	CsdsTermInProgressFlag = True
	Try

		' First close all the windows, so that each form can save its data.
		CloseAllOpenWindowsX.CloseAllFormsExcept(frmMain, 0)
		MainX.MainCurrentlyProcessing("Closing databases", False)
		MusicQuick.DataWrite()
		ListDatabase.DatabaseClose()
		ParseDatabaseClose()
		SnapDatabaseClose()
		HelpDatabase.DatabaseClose()
		HelpDatabase = Nothing
		FaqDatabase.DatabaseClose()
		FaqDatabase = Nothing
		SeqGridDataWrite()
		MainX.MainCurrentlyProcessing("Updating registry", False)
		' After an abort, the registry, history and print list are not written, but the objects
		' are still released.
		If Not MainAbortProgramFlag Then
			CsdsRegistryWrite()
		End If
		MainX.MainCurrentlyProcessing("Closing recent sequence list", False)
		If Not MainAbortProgramFlag Then

			' Save away the most recent SEQUENCE HISTORY for future startups
			SeqHistory.RegistryWrite()
		End If
		SeqHistory = Nothing
		MainX.MainCurrentlyProcessing("Closing sequence print list", False)
		If Not MainAbortProgramFlag Then
			SeqPrintList.CloseIt()
		End If
		SeqPrintList = Nothing

		' Music stuff
		MusicQueue.MyDispose()
		MusicQueue = Nothing
		MusicSpecialEvents.MyDispose()
		MusicSpecialEvents = Nothing
		MusicFlags = Nothing

		' Empty Collections, Dictionaries and other objects
		AbbreviationDatabase = Nothing
		CueSheetDatabase = Nothing
		DanceManager.MyDispose()
		DanceManager = Nothing
		DanceHistory = Nothing
		DatesDatabase.MyDispose()
		DatesDatabase = Nothing
		DefinitionDatabase = Nothing
		ListDatabase = Nothing
		LyricsDatabase.MyDispose()
		LyricsDatabase = Nothing
		WebChoreoDatabase.MyDispose()
		WebChoreoDatabase = Nothing
		PartsDatabase.MyDispose()
		PartsDatabase = Nothing
		ContraCallsDatabase.MyDispose()
		ContraCallsDatabase = Nothing
		MusicDatabase.MyDispose()
		MusicDatabase = Nothing
		MusicHistory = Nothing
		MusicLabels = Nothing
		MusicQuick = Nothing
		SeqDatabaseList = Nothing
		TipTimer = Nothing

		' Remove all the temporary files.
		FileDelete(FolderAndFilename(TempFolder, "_temp_*.*"), 2)
		FileDelete(FolderAndFilename(HtmlTempFolder, "_temp_*.*"), 2)

		' Uninitialize portable drives
		PortableDriveTerm()
		MainX.MainCurrentlyProcessing("Exiting program", True)
		MmCloseAll()
		' End stops the process at once, and is used only if some form is still open.
		If Application.OpenForms.Count > 0 Then
			End
		End If
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
	CsdsTermInProgressFlag = False
End Sub

Public Sub CsdsAbort()
	CsdsAbortIpFlag = True
	CloseAllOpenWindowsX.CloseAllFormsExcept(frmMain, 0)
	' With no arguments, FileClose closes every file opened by FileOpen; nothing is saved here.
	FileClose()
	If Application.OpenForms.Count > 0 Then
		End
	End If
End Sub

End Module
