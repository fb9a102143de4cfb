Module FileAppendX
Public Sub FileAppend _
( _
 ByVal SourcePathname As String, _
 ByVal DestinationPathname As String, _
 ByRef SuccessFlag As Boolean _
 )

	' SuccessFlag stays False if the source is missing or any step throws.
	SuccessFlag = False

	Dim ifile_source As Integer = 0
	Dim ifile_destination As Integer = 0
	Try
		If Not (NorleniaMisc.ExistFile(SourcePathname)) Then Exit Sub

		ifile_source = FreeFile()
		FileOpen(ifile_source, SourcePathname, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, 8192)
		ifile_destination = FreeFile()
		FileOpen(ifile_destination, DestinationPathname, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)
		Dim currbyte_destination As Long = LOF(ifile_destination)
		' Binary-mode positions are 1-based, so LOF + 1 is just past the last byte and the writes
		' append.
		Seek(ifile_destination, currbyte_destination + 1)

		' Read then write one buffer at a time to the destination file.

		Dim buffer As Long = LOF(ifile_source)
		Dim OneBuffer As String
		Dim bytes As Long
		Do While (buffer > 0)
			Call NetMisc.DoEvents()

			' Read the next buffer.

			If (buffer >= 8192) Then
				' Chunks are capped at 8192 bytes, so the CInt below cannot overflow.
				bytes = 8192
			Else
				bytes = buffer
			End If
			OneBuffer = InputString(ifile_source, CInt(bytes))

			' Write the next buffer.

			FilePut(ifile_destination, OneBuffer, -1, False)
			buffer = buffer - bytes
		Loop

		FileClose(ifile_source)
		FileClose(ifile_destination)

		SuccessFlag = True

	Catch ex As Exception
		Dim AddlMsg As String = _
		 "Source = " & SourcePathname & vbCrLf & _
		 "Destination = " & DestinationPathname

		If ifile_source > 0 Then FileClose(ifile_source)
		If ifile_destination > 0 Then FileClose(ifile_destination)

		ExceptionMessage(ex, AddlMsg)
	End Try
End Sub
End Module
