Option Strict On
Option Explicit On
Option Compare Binary


Imports System.Windows.Forms

''' <summary>
''' Helpers that show file dialogs and hand the chosen path back to a control or a ByRef argument.
''' </summary>
Module GetPathX
	Public Sub TxtBrowseOutputPathname(ByVal ProseName As String, ByVal TextBoxOrLabel As Control)
		Dim SelectedFlag As Boolean
		Try
			Dim FilenameBuf As String = TextBoxOrLabel.Text
			' An empty template with index 1 gives the dialog only the "All Files" filter.
			GetOutputPathname(ProseName, FilenameBuf, "", 1, SelectedFlag, 0)
			If SelectedFlag Then
				TextBoxOrLabel.Text = FilenameBuf
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	'---------------------------------------------------------------------------
	' Displays the "save as" dialog
	'---------------------------------------------------------------------------
	Public Sub TxtBrowseOutputPathnameWithExtension(ByVal ProseName As String, ByVal TextBoxOrLabel As Control, ByVal FileExtension As String, Optional ByVal ExtensionProseName As String = "")
		Dim SelectedFlag As Boolean
		Dim Template As String
		Dim FilenameBuf As String
		Dim FilterIndex As Integer
		Dim Temp As String

		Try
			If String.IsNullOrEmpty(ExtensionProseName) Then
				' FileExtension must be non-empty and start with a dot; ".csv" gives "CSV Files".
				Temp = FileExtension.Substring(1).ToUpper() & " Files"
			Else
				Temp = ExtensionProseName
			End If
			' For ".csv" this builds "All Files (*.*)|*.*|CSV Files (*.csv)|*.csv"; FilterIndex is
			' 1-based, so 2 preselects the extension filter.
			Template = "All Files (*.*)|*.*|" & Temp & " (*" & FileExtension & ")|*" & FileExtension
			FilenameBuf = TextBoxOrLabel.Text
			FilterIndex = 2
			GetOutputPathname(ProseName, FilenameBuf, Template, FilterIndex, SelectedFlag, 0)
			If SelectedFlag Then
				TextBoxOrLabel.Text = FilenameBuf
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	'-------------------------------------------------------------------------------------------------------------
	' Displays the default windows Open dialog; sets the dialog box's filter to the file extension that is passed in
	'-------------------------------------------------------------------------------------------------------------
	Public Sub TxtBrowseInputPathnameWithExtension(ByVal DefaultFolder As String, ByVal ProseName As String, ByVal TextBoxOrLabel As Control, ByVal FileExtension As String, Optional ByVal ExtensionProseName As String = "")
		Dim SelectedFlag As Boolean
		Dim ReadonlyFlag As Boolean
		Dim Template As String
		Dim FilterIndex As Integer
		Dim Temp As String
		Dim Pathname As String
		Try
			' Unlike the save variant, an empty FileExtension is allowed here; the prose name is
			' then used as given.
			If Not String.IsNullOrEmpty(FileExtension) AndAlso String.IsNullOrEmpty(ExtensionProseName) Then
				Temp = FileExtension.Substring(1).ToUpper() & " Files"
			Else
				Temp = ExtensionProseName
			End If
			Template = "All Files (*.*)|*.*|" & Temp & " (*" & FileExtension & ")|*" & FileExtension
			Pathname = TextBoxOrLabel.Text.Trim()
			' An empty box starts from DefaultFolder; the trailing backslash keeps it as the
			' folder part rather than a file name.
			If Pathname.Length <= 0 Then
				Pathname = DefaultFolder & "\"
			End If
			FilterIndex = 2
			GetInputPathname(ProseName, Pathname, Template, FilterIndex, SelectedFlag, ReadonlyFlag, 0)
			If SelectedFlag Then
				TextBoxOrLabel.Text = Pathname
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Public Sub TxtBrowseInputPathname(ByVal ProseName As String, ByVal TextBoxOrLabel As Control)
		Dim SelectedFlag As Boolean
		Dim ReadonlyFlag As Boolean
		Try
			Dim Pathname As String = TextBoxOrLabel.Text
			GetInputPathname(ProseName, Pathname, "", 1, SelectedFlag, ReadonlyFlag, 0)
			If SelectedFlag Then
				TextBoxOrLabel.Text = Pathname
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Public Sub ComboBoxBrowseInputPathname(ByVal ProseName As String, ByVal ComboBox1 As ComboBox)
		Dim SelectedFlag As Boolean
		Dim ReadonlyFlag As Boolean
		Try
			Dim Pathname As String = ComboBox1.Text
			GetInputPathname(ProseName, Pathname, "", 1, SelectedFlag, ReadonlyFlag, 0)
			If SelectedFlag Then
				ComboBox1.Text = Pathname
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	''' <summary>
	''' Pathname is in and out and is only replaced when a file is chosen. Template may be empty
	''' (all files), ".txt" in any case (text filter), a bare extension without "|", or a full
	''' filter string used with TemplateIndex. OptionMask &amp;H1 uses ProseName as the whole title
	''' instead of prefixing "Select ". OptionMask &amp;H2 keeps an existing file at the chosen path.
	''' </summary>
	Public Sub GetOutputPathname(ByVal ProseName As String, ByRef Pathname As String, ByVal Template As String, ByVal TemplateIndex As Integer, ByRef SelectedFlag As Boolean, ByVal OptionMask As Short)
		Dim TempPathname As String

		Try
			Using DialogBox As SaveFileDialog = New SaveFileDialog

				With DialogBox
					.RestoreDirectory = True
					.AutoUpgradeEnabled = True
					If (OptionMask And &H1US) <> 0US Then
						.Title = ProseName
					Else
						.Title = "Select " & ProseName
					End If
					' Illegal characters are removed from a copy, so the caller's Pathname stays
					' as it was unless a file is chosen.
					TempPathname = RemoveCharX.RemoveIllegalPathnameCharacters(Pathname)
					.InitialDirectory = FileRoutX.FolderFromPathname(TempPathname, 0)
					.FileName = FileRoutX.FilenameFromPathname(TempPathname)
					If Template.Length > 0 Then
						If Template.ToUpper.Equals(".TXT") Then
							.Filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt"
							.FilterIndex = 2
						ElseIf InStr(Template, "|") <= 0 Then
							' A template without "|" is taken as an extension, e.g. ".log" gives
							' "*.log|*.log" as the second filter.
							.Filter = "All Files (*.*)|*.*|*" & Template & "|*" & Template
							.FilterIndex = 2
						Else
							.Filter = Template
							.FilterIndex = TemplateIndex
						End If
					Else
						.Filter = "All Files (*.*)|*.*"
						.FilterIndex = 1
					End If

					SelectedFlag = (.ShowDialog = DialogResult.OK)
					If SelectedFlag Then
						Pathname = .FileName
					End If
				End With

				' Unless &H2 is set, an existing file at the chosen path is deleted here, before the
				' caller writes anything. If it cannot be deleted, SelectedFlag is reset so the caller
				' does not go on to use that path.
				If (OptionMask And &H2US) = 0US Then MeDeleteChosenFile(Pathname, SelectedFlag)
			End Using

			' Lets pending paint messages run after the dialog closes, before the caller
			' continues.
			NetMisc.DoEvents()
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	''' <summary>
	''' OptionMask bits: &amp;H1 multiselect (names joined with "="), &amp;H4 title as given,
	''' &amp;H80 "Open " prefix, else "Select "; &amp;H8 returns the chosen filter in TemplateIndex;
	''' &amp;H10 shows the read-only box and returns its state; &amp;H40 ignores the incoming
	''' Pathname. A template without "|" is used as the filter string unchanged.
	''' </summary>
	Public Sub GetInputPathname(ByVal ProseName As String, ByRef Pathname As String, ByVal Template As String, ByRef TemplateIndex As Integer, ByRef SelectedFlag As Boolean, ByRef ReadonlyFlag As Boolean, ByVal OptionMask As Short)

		Try
			Using DialogBox As OpenFileDialog = New OpenFileDialog
				If (OptionMask And &H40US) <> 0US Then
					Pathname = String.Empty
				End If

				With DialogBox
					.RestoreDirectory = True
					.AutoUpgradeEnabled = True
					.CheckFileExists = True
					.CheckPathExists = True
					If (OptionMask And &H1US) <> 0US Then
						.Multiselect = True
					End If
					If Not (OptionMask And &H10US) <> 0US Then
						.ShowReadOnly = False
					End If

					If (OptionMask And &H4US) <> 0US Then
						.Title = ProseName
					ElseIf (OptionMask And &H80US) <> 0US Then
						.Title = "Open " & ProseName
					Else
						.Title = "Select " & ProseName
					End If

					' A bad folder in the current path must not stop the dialog from opening.
					Try
						.InitialDirectory = FileRoutX.FolderFromPathname(Pathname, 0)
					Catch ex As System.Exception
						' Invalid directory from the current path - Ignore
					End Try

					.FileName = FileRoutX.FilenameFromPathname(Pathname)
					If Template.Length > 0 Then
						If Template.ToUpper.Equals(".TXT") Then
							.Filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt"
							.FilterIndex = 2
						Else
							.Filter = Template
							.FilterIndex = TemplateIndex
						End If
					Else
						.Filter = "All Files (*.*)|*.*"
						.FilterIndex = 1
					End If

					.ShowHelp = False
					SelectedFlag = (.ShowDialog = DialogResult.OK)
					If SelectedFlag Then
						If (OptionMask And &H1US) <> 0US Then
							' The "=" joiner must match FILENAME_SEPARATOR so GipGetFiles can
							' split the result.
							Pathname = String.Join("=", .FileNames)
						Else
							Pathname = .FileName
						End If
						If (OptionMask And &H8US) <> 0US Then
							TemplateIndex = Convert.ToInt16(.FilterIndex)
						End If
					End If

					' ReadonlyFlag is always reset, also on cancel, and only reports the check box
					' when &H10 is set.
					ReadonlyFlag = False
					If (OptionMask And &H10US) <> 0US Then
						ReadonlyFlag = .ReadOnlyChecked
					End If
				End With

			End Using

			NetMisc.DoEvents()
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	''' <summary>
	''' Must stay equal to the joiner used for multiselect in GetInputPathname.
	''' </summary>
	Private Const FILENAME_SEPARATOR As String = "="
	' Given a list of filenames separated by FILENAME_SEPARATOR,
	' parse the filenames and return as a string array
	Public Function GipGetFiles(ByVal PathnameList As String) As String()
		Dim TempList As String
		Dim DelimIndex As Integer
		Dim T As String
		Dim MaxIndex As Integer
		Dim Index As Integer
		Dim FileList() As String

		' The array grows in steps of 100 and is trimmed to the last used index at the end.
		MaxIndex = 100
		ReDim FileList(MaxIndex)
		Index = 0
		FileList(0) = String.Empty
		Try

			If Not String.IsNullOrEmpty(PathnameList) Then
				TempList = PathnameList
				DelimIndex = InStr(TempList, FILENAME_SEPARATOR)
				Do While DelimIndex > 0
					If DelimIndex = 1 Then
						T = String.Empty
					Else
						T = TempList.Substring(0, DelimIndex - 1)
					End If
					Index += 1
					If Index > MaxIndex Then
						MaxIndex += 100
						ReDim Preserve FileList(MaxIndex)
					End If
					FileList(Index) = T
					TempList = TempList.Substring(DelimIndex)
					DelimIndex = InStr(TempList, FILENAME_SEPARATOR)
				Loop
				Index += 1
				If Index > MaxIndex Then
					MaxIndex += 100
					ReDim Preserve FileList(MaxIndex)
				End If

				FileList(Index) = TempList
			End If
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		ReDim Preserve FileList(Index)
		Return FileList
	End Function


	''' <summary>
	''' The folder stored under RegistryVarName is made current before the dialog opens. A missing
	''' or invalid entry is ignored, and only a confirmed choice stores its folder back.
	''' </summary>
	Public Sub GetOutputPathnameSaveRestoreFolder(ByVal RegistryVarName As String, ByVal ProseName As String, ByRef Pathname As String, ByVal Template As String, ByVal TemplateIndex As Integer, ByRef SelectedFlag As Boolean, ByVal OptionMask As Short)
		Dim Folder As String
		Try
			Folder = RegistryX.RegistryReadString(RegistryVarName, "")
			System.IO.Directory.SetCurrentDirectory(Folder)
		Catch ex As System.Exception
			'Ignore - Invalid save path
		End Try

		GetOutputPathname(ProseName, Pathname, Template, TemplateIndex, SelectedFlag, OptionMask)
		If SelectedFlag Then
			RegistryX.RegistryWriteString(RegistryVarName, FileRoutX.FolderFromPathname(Pathname, 0))
		End If
	End Sub

	''' <summary>
	''' Deletes an existing file at a chosen output path. If it cannot be deleted, SelectedFlag is
	''' reset so the caller does not go on to use that path.
	''' </summary>
	Private Sub MeDeleteChosenFile(ByVal Pathname As String, ByRef SelectedFlag As Boolean)
		Dim M As String
		If SelectedFlag AndAlso NorleniaMisc.ExistFile(Pathname) Then
			Try
				System.IO.File.Delete(Pathname)
			Catch ex As System.Exception
				If FileRoutX.FileIsReadonly(Pathname) Then
					M = "File is read-only" & ControlChars.NewLine & ControlChars.NewLine & Pathname
				Else
					M = ex.Message & ControlChars.NewLine & ControlChars.NewLine & Pathname
				End If
				MsgBox(M, MsgBoxStyle.Critical, "File Delete Error")
				SelectedFlag = False
			End Try
		End If
	End Sub

	''' <summary>
	''' Reopens the dialog until the extension is accepted or the user cancels. Each retry starts
	''' from the path rejected last time. ".jpeg" is accepted, ".tif" is not.
	''' </summary>
	Public Sub GetOutputPathnameForImage(ByRef OutputPathname As String, ByRef SelectedFlag As Boolean, Optional ByVal OptionMask As Short = 0)
		Dim KeepGoing As Boolean
		Dim Ext As String
		Dim Template As String
		Const PROMPT As String = "Output file (bmp, gif, jpg, png, or tiff)"

		Try
			SelectedFlag = False
			Template = "Image Files (*.bmp;*.gif;*.jpg;*.png;*.tiff)|*.bmp;*.gif;*.jpg;*.png;*.tiff"

			KeepGoing = True
			Ext = String.Empty
			Do While KeepGoing
				KeepGoing = False
				GetOutputPathname(PROMPT, OutputPathname, Template, 1, SelectedFlag, OptionMask Or &H2S)
				If SelectedFlag = False Then
					Return
				End If

				' Lowercased so "PNG" and "png" are treated alike.
				Ext = FileRoutX.GetFileExtension(OutputPathname, True).ToLower()
				Select Case Ext
					Case ".bmp", ".gif", ".jpg", ".jpeg", ".png", ".tiff"
					Case Else
						MsgBox("File extension must be one of the following: bmp, gif, jpg, png, or tiff")
						KeepGoing = True
				End Select
			Loop
			MeDeleteChosenFile(OutputPathname, SelectedFlag)
		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Module
