Module FileRenameDialogX
Public Sub FileRenameDialog _
( _
 ByVal FormCaption As String, _
 ByRef OldPathname As String, _
 ByRef NewPathname As String, _
 ByRef SuccessFlag As Boolean, _
 ByVal MaxlenText As Integer, _
 ByVal OptionMask As Short _
 )

	Dim msg As String

	Try
		If Not (NorleniaMisc.ExistFile(OldPathname)) Then
			msg = "File does not exist." & vbCrLf & vbCrLf & _
			 OldPathname
			MsgBox(msg, vbOKOnly, "FileRenameDialog")
			SuccessFlag = False
			Exit Sub
		End If

		Dim f As frmFileRenameDialog = New frmFileRenameDialog()

		f.FormCaption = FormCaption
		f.OldPathname = OldPathname
		' Bit 16 starts the dialog with the caller's NewPathname. Otherwise it starts from the old
		' name.
		If ((OptionMask And 16) <> 0) Then
			f.NewPathname = NewPathname
		Else
			f.NewPathname = OldPathname
		End If

		' Bits 1 and 2 hide the folder and extension when set. Bits 8, 64 and 128 turn on their
		' options.
		f.FolderVisibleFlag = ((OptionMask And 1) = 0)
		f.FileExtensionVisibleFlag = ((OptionMask And 2) = 0)
		f.HalfWidthFlag = ((OptionMask And 8) <> 0)
		f.AllUppercaseFlag = ((OptionMask And 64) <> 0)
		f.NoSpacesFlag = ((OptionMask And 128) <> 0)
		f.MaxlenNewPathname = MaxlenText
		f.ShowDialog()

		SuccessFlag = (f.ReturnValue = MsgBoxResult.Ok)
		' NewPathname is overwritten only when the dialog returns Ok.
		If (SuccessFlag) Then
			NewPathname = f.NewPathname
		End If
		f.Dispose()
		f = Nothing

	Catch ex As Exception
		ExceptionMessage(ex, "")
	End Try
End Sub
End Module
