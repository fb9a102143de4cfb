Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Module RegistryExtrasX
	Const HKEY_CURRENT_USER As Integer = &H80000001
	
	Public Sub RegistryExtrasExport(ByVal DefaultOutputFilePathname As String)
		
		Dim RegCountLng As Integer
		Dim RegPathname As String
		Dim RegValidPathFlag As Boolean
		
		Try 
			
			RegPathname = DefaultOutputFilePathname
			
			Call GetPathX.GetOutputPathname("output file", RegPathname, ".TXT", 1, RegValidPathFlag, 0)
			If Not RegValidPathFlag Then Exit Sub
			
			Call RegFuncX.RegistryExport(RegistryX.RegistryAppName(), RegistryX.RegistrySection(), RegPathname, RegCountLng)
			
			Call OutputFileCreatedX.OutputFileCreated("", "Registry Export", RegPathname, 0)
			
		Catch exc As Exception
			
			Call ExceptionRout.ExceptionMessage(exc, "")
			
		End Try
		
	End Sub
	Public Sub RegistryExtrasImport(ByRef ImportedFlag As Boolean, ByRef RestartFlag As Boolean)
		
		Dim Msg As String
		Dim RegImportPathname As String
		Dim ValidPathFlag As Boolean
		Dim FileExistFlag As Boolean
		Dim NumOfChangesInt As Integer
		Dim Ckk As MsgBoxResult
		
		Try 
			
			ImportedFlag = False
			RestartFlag = False
			
			RegImportPathname = String.Empty
			Call GetPathX.GetInputPathname("Registry file", RegImportPathname, "", -1, ValidPathFlag, FileExistFlag, 64)
			
			If Not ValidPathFlag Then Exit Sub
			
			Call RegFuncX.RegistryImport(RegImportPathname, NumOfChangesInt, "", "")
			' True even when no settings changed. It stays False only if no path was chosen or an
			' exception occurred.
			ImportedFlag = True
			
			Msg = PluralX.Plural((NumOfChangesInt), "registry setting", 513) & "imported."
			
			If NumOfChangesInt > 0 Then
				
				Msg = Msg & vbCrLf & vbCrLf & RegistryAppName() & " should now be restarted." & vbCrLf & vbCrLf & "Restart the Program?"
				
				Ckk = MyMsgBox2(Msg, MsgBoxStyle.OkCancel, "Registry Import", MMB2.ME, 4611, 0, 0, "", "", "Restart")
				
				' A restart is requested only when something changed and the user pressed OK.
				RestartFlag = Ckk = MsgBoxResult.Ok
				
			Else
				
				Call MyMsgBox2NoReturn(Msg, MsgBoxStyle.OkOnly, "Registry Import", MMB2.NONE, 0, 0, 0, "", "", "")
				
			End If
			
		Catch exc As Exception
			
			Call ExceptionRout.ExceptionMessage(exc, "")
			
		End Try
		
	End Sub
	
	'This routine asks to clear the registry and if so second times deletes
	' all values
	Public Sub RegistryExtrasClear(ByVal ProgramName As String, ByRef ClearedFlag As Boolean, ByVal Mmb2IconId As MMB2, ByRef KeysToKeepArray() As String)
		
		Dim Ttl, Msg As String
		Dim Rsp As MsgBoxResult
		Dim Sections() As String
		Dim ArrayIndexInt As Integer
		Dim SectionStr As String
		Dim ArrayMax As Integer
		Dim I As Integer
		
		Dim RegKeyNameStr As String = String.Empty
		Dim RegValueStr As String = String.Empty
		
		' Set before the Try so that a refusal at either prompt, or an exception, leaves the flag
		' False.
		ClearedFlag = False
		
		Try 
			
			Msg = "Clear " & ProgramName & " registry settings?"
			
			Ttl = "Confirm Clear " & ProgramName & " Registry Settings"
			
			Rsp = MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Ttl, Mmb2IconId, 512, 0, 0, "", "", "")
			If Rsp = MsgBoxResult.Yes Then
				
				Msg = "All " & ProgramName & " registry settings will be cleared" & vbCrLf & vbCrLf & "This includes colors, fonts, window sizes, window positions," & vbCrLf & "default folders, and other settings." & vbCrLf & vbCrLf & "The registry will be cleared, then " & ProgramName & " will exit." & vbCrLf & vbCrLf & "Do you want to continue?"
				
				Rsp = MyMsgBox2(Msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Last Chance Warning", Mmb2IconId, 18, 0, 0, "", "", "")
				If Rsp = MsgBoxResult.Ok Then
					' This is the HKEY_CURRENT_USER path where VB SaveSetting stores values for
					' this app and section.
					SectionStr = "Software\VB and VBA Program Settings\" & RegistryAppName() & "\" & RegistrySection()
					
					ArrayMax = 50
					ReDim Sections(ArrayMax)
					
					ArrayIndexInt = 0
					Call ReadRegistryGetAll(HKEY_CURRENT_USER, SectionStr, ArrayIndexInt, RegKeyNameStr, RegValueStr)
					
					' Reading stops when the value comes back as "Not Found". The index sent is
					' always the count stored so far, so the read at index 0 fills Sections(1) and
					' slot 0 is never used.
					Do While RegValueStr <> "Not Found"
						
						ArrayIndexInt = ArrayIndexInt + 1
						' The array grows 50 slots at a time, so the 51st name raises the bound to
						' 100.
						If ArrayIndexInt > ArrayMax Then
							ArrayMax = ArrayMax + 50
							ReDim Preserve Sections(ArrayMax)
						End If
						
						Sections(ArrayIndexInt) = RegKeyNameStr
						
						Call ReadRegistryGetAll(HKEY_CURRENT_USER, SectionStr, ArrayIndexInt, RegKeyNameStr, RegValueStr)
						
					Loop 
					
					' All names are gathered before any deletion, so the reads by index run over a
					' section that is not yet changing.
					For I = 1 To ArrayIndexInt
						
						' A result of -1 means the name is not in the keep list, so only names
						' missing from it are deleted.
						If ArraySearchX.IndexOfValueInStringArray(Sections(I), KeysToKeepArray, 0, KeysToKeepArray.Length - 1, 1) = -1 Then
							
							Call RegFuncX.RegistryDeleteValue(HKEY_CURRENT_USER, SectionStr, Sections(I))
							
						End If
						
					Next I
					
					ClearedFlag = True
					
				End If
				
			End If
			
		Catch exc As Exception
			
			Call ExceptionRout.ExceptionMessage(exc, "")
			
		End Try
		
	End Sub
End Module
