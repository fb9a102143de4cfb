Module FileCreateX
Friend Sub FileCreate _
( _
 ByVal Pathname As String, _
 ByVal SizeInBytes As Int32, _
 ByRef SuccessFlag As Boolean _
 )

	SuccessFlag = False

	Try
		Dim ErrmsgNameExists As String
		Dim ErrmsgNameExistsAsFolder As String
		Dim ifile As Int32
		Dim OneByte() As Byte

		' Existing files are never overwritten. The user is told and SuccessFlag stays False.
		If (NorleniaMisc.ExistFile(Pathname)) Then
			ErrmsgNameExists = "FileCreate -- file already exists" & vbCrLf & vbCrLf & Pathname
			MsgBox(ErrmsgNameExists)
			GoTo FinishSub
		End If

		If (NorleniaMisc.ExistFolder(Pathname)) Then
			ErrmsgNameExistsAsFolder = "FileCreate -- file already exists as a folder" & vbCrLf & vbCrLf & Pathname
			MsgBox(ErrmsgNameExistsAsFolder)
			GoTo FinishSub
		End If

		ifile = FreeFile()
		FileOpen(ifile, Pathname, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)
		' With size 0 the open alone creates an empty file. Otherwise the file is filled with that
		' many zero bytes.
		If (SizeInBytes > 0) Then
			ReDim OneByte(SizeInBytes - 1)
			Array.Clear(OneByte, 0, SizeInBytes)
			FilePut(ifile, OneByte, -1, False)
		End If
		FileClose(ifile)
		SuccessFlag = True

	Catch ex As System.IO.DirectoryNotFoundException
		Dim msg As String = "Could not find a part of the path." & vbCrLf & vbCrLf & Pathname
		MsgBox(msg, vbExclamation Or vbOKOnly, "Unable to create file")

	Catch ex As Exception
		Dim AddlMsg As String = "File = " & Pathname
		ExceptionMessage(ex, AddlMsg)
	End Try

	FinishSub:
End Sub
Friend Sub FileCreateIfNotExist _
( _
 ByVal Pathname As String, _
 ByRef SuccessFlag As Boolean _
 )

	SuccessFlag = False

	Try
		If (NorleniaMisc.ExistFile(Pathname)) Then
			SuccessFlag = True
			GoTo FinishSub
		End If
		' SuccessFlag is set by FileCreate.
		Call FileCreate(Pathname, 0, SuccessFlag)

	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try

	FinishSub:
End Sub
End Module
