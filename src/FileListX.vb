Module FileListX
Public Function FileList _
( _
 ByVal FolderPathname As String, _
 ByVal FileTemplate As String, _
 ByVal OptionMask As Short _
 ) As String()

	Dim lng As Int32
	Dim FolderAndFilename As String
	Dim fnames() As String
	Dim fdatetimes() As Date
	Dim SuccessFlag As Boolean
	Dim NumFolder As Int32
	Dim count As Int32
	Dim SubfolderLen As Int32
	Dim subfolder As String
	Dim NumSubfolder As Int32

	Dim ndir_alloc As Int32
	Dim nfile_alloc As Int32

	Dim result_alloc As Int32 = 500
	' Results are 1-based. Slot 0 stays empty and is still returned, so the result always has
	' numresult + 1 elements.
	Dim result_array(result_alloc) As String
	Dim numresult As Int32 = 0
	result_array(0) = String.Empty

	' Option bits: 1 sort, 2 drop extension, 4 uppercase, 8 include folders, 16 recurse, 32 skip
	' files, 64 newest first by modified date.
	Dim SortFlag As Boolean = ((OptionMask And 1) <> 0)
	Dim FileFlag As Boolean = ((OptionMask And 32) = 0)
	Dim FolderFlag As Boolean = ((OptionMask And 8) <> 0)
	Dim ExtensionFlag As Boolean = ((OptionMask And 2) <> 0)
	Dim UppercaseFlag As Boolean = ((OptionMask And 4) <> 0)
	Dim RecursiveFlag As Boolean = ((OptionMask And 16) <> 0)
	Dim DateFlag As Boolean = ((OptionMask And 64) <> 0)

	Try
		If (String.IsNullOrEmpty(FolderPathname)) Then
			Dim AddlMsg As String = _
			 "FileList - passed FolderPathname is empty"
			MsgBox(AddlMsg)
			' An empty folder yields only the empty slot 0.
			GoTo FinishSub
		End If

		' Create folder list that will be used to do branching
		' for recursive processing.

		ndir_alloc = 20
		Dim folderlist(ndir_alloc) As String
		NumSubfolder = 1
		folderlist(NumSubfolder) = FolderPathname

		' Create file list that will be used to hold filenames.

		nfile_alloc = 500
		ReDim fnames(nfile_alloc)
		ReDim fdatetimes(nfile_alloc)

		' folderlist is used as a stack. The last folder pushed is processed next.
		Do While (NumSubfolder > 0)

			' fnames is reused for every folder, so NumFolder restarts at 0 here.
			subfolder = folderlist(NumSubfolder)
			NumSubfolder = NumSubfolder - 1
			SubfolderLen = subfolder.Length
			NumFolder = 0
			SuccessFlag = True

			Try
				If (FileFlag) Then
					Dim files() As String
					Dim NumFile As Int32
					files = IO.Directory.GetFiles(subfolder, FileTemplate, IO.SearchOption.TopDirectoryOnly)
					NumFile = files.Length
					If ((NumFolder + NumFile) > nfile_alloc) Then
						nfile_alloc = nfile_alloc + NumFile + 500
						ReDim Preserve fnames(nfile_alloc)
						ReDim Preserve fdatetimes(nfile_alloc)
					End If
					For lng = 0 To (NumFile - 1)
						NumFolder = NumFolder + 1
						' Only the part after the folder path is kept, so sorting compares names
						' rather than a shared prefix.
						fnames(NumFolder) = files(lng).Substring(SubfolderLen)
						If (DateFlag) Then
							fdatetimes(NumFolder) = FileGetDateTimeLastModified(files(lng))
						End If
					Next
				End If

				If (FolderFlag) Then
					Dim folders() As String
					Dim NumFile As Int32
					folders = IO.Directory.GetDirectories(subfolder, FileTemplate, IO.SearchOption.TopDirectoryOnly)
					NumFile = folders.Length
					If ((NumFolder + NumFile) > nfile_alloc) Then
						nfile_alloc = nfile_alloc + NumFile + 500
						ReDim Preserve fnames(nfile_alloc)
						ReDim Preserve fdatetimes(nfile_alloc)
					End If
					For lng = 0 To (NumFile - 1)
						NumFolder = NumFolder + 1
						fnames(NumFolder) = folders(lng).Substring(SubfolderLen)
						If (DateFlag) Then
							fdatetimes(NumFolder) = FileGetDateTimeLastModified(folders(lng))
						End If
					Next
				End If

			Catch ex As Exception
				' A folder that cannot be listed is not recursed into. Entries gathered before the
				' error are still saved.
				SuccessFlag = False
			End Try

			' Sort the filenames so they are in alphabetical order.

			If (NumFolder > 1) Then
				If (DateFlag) Then
					For lng = 1 To NumFolder
						' The prefix is 20 characters: a 10-character date, two spaces and an
						' 8-character time. Substring(20) removes it again.
						fnames(lng) = Format(fdatetimes(lng), "yyyy-MM-dd  HH:mm:ss") & fnames(lng)
					Next
					Array.Sort(fnames, 1, NumFolder, StringComparer.CurrentCultureIgnoreCase)
					' An ascending sort followed by a reverse puts the newest first.
					Array.Reverse(fnames, 1, NumFolder)
					For lng = 1 To NumFolder
						fnames(lng) = fnames(lng).Substring(20)
					Next
				Else
					Array.Sort(fnames, 1, NumFolder, StringComparer.CurrentCultureIgnoreCase)
				End If
			End If

			' Save info for files.

			count = 0
			Do While (count < NumFolder)
				count = count + 1
				FolderAndFilename = FileRoutX.FolderAndFilename(subfolder, fnames(count))
				' Entries that vanished since listing are dropped.
				If (NorleniaMisc.ExistFile(FolderAndFilename) OrElse NorleniaMisc.ExistFolder(FolderAndFilename)) Then
					numresult = numresult + 1
					If (numresult > result_alloc) Then
						result_alloc = result_alloc + 500
						ReDim Preserve result_array(result_alloc)
					End If
					' Results are made relative to FolderPathname, with a case-insensitive match.
					If (InStr(FolderAndFilename, FolderPathname, CompareMethod.Text) = 1) Then
						FolderAndFilename = FolderAndFilename.Substring(FolderPathname.Length)
					End If
					If (ExtensionFlag) Then
						FolderAndFilename = RemoveFileExtension(FolderAndFilename)
					End If
					If (UppercaseFlag) Then
						FolderAndFilename = FolderAndFilename.ToUpper()
					End If
					result_array(numresult) = FolderAndFilename
				End If
			Loop

			' If the recursive flag is set, add subdirectories to the folder list.

			If (RecursiveFlag) Then
				If (SuccessFlag) Then
					NumFolder = 0
					Dim folders() As String
					Dim NumFile As Int32
					folders = IO.Directory.GetDirectories(subfolder, "*.*", IO.SearchOption.TopDirectoryOnly)
					NumFile = folders.Length
					If ((NumFolder + NumFile) > nfile_alloc) Then
						nfile_alloc = nfile_alloc + NumFile + 500
						ReDim Preserve fnames(nfile_alloc)
					End If
					For lng = 0 To (folders.Length - 1)
						NumFolder = NumFolder + 1
						fnames(NumFolder) = folders(lng).Substring(SubfolderLen)
					Next
					If (NumFolder > 1) Then
						Array.Sort(fnames, 1, NumFolder, StringComparer.CurrentCultureIgnoreCase)
					End If
					' Subfolders are pushed in reverse sorted order, so the alphabetically first
					' one is popped first and the walk is depth-first by name.
					count = NumFolder + 1
					Do While (count > 1)
						count = count - 1
						FolderAndFilename = FileRoutX.FolderAndFilename(subfolder, fnames(count))
						NumSubfolder = NumSubfolder + 1
						If (NumSubfolder > ndir_alloc) Then
							ndir_alloc = ndir_alloc + 20
							ReDim Preserve folderlist(ndir_alloc)
						End If
						folderlist(NumSubfolder) = FolderAndFilename
					Loop
				End If
			End If
		Loop

		If (SortFlag) Then
			' Only 1..numresult is sorted, so the empty slot 0 stays in place.
			Array.Sort(result_array, 1, numresult, StringComparer.CurrentCultureIgnoreCase)
		End If

FinishSub:
	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try

	' This also runs after an exception, so partial results are returned.
	ReDim Preserve result_array(numresult)
	FileList = result_array
End Function
Public Function FileAtLeastOneExists _
  ( _
   ByVal FileTemplate As String _
  ) As Boolean

	Dim folder As String = String.Empty
	Dim filename As String = String.Empty
	Dim files() As String

	' There is no handler here, so a missing folder throws to the caller.
	Call SplitPathname(FileTemplate, folder, filename)
	files = IO.Directory.GetFiles(folder, filename, IO.SearchOption.TopDirectoryOnly)
	Return (files.Length > 0)
End Function
End Module
