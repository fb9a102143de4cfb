Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module PARSEDDBX
	
	Public Sub ParseDatabaseEdit(ByRef DatabaseModifiedFlag As Boolean)
		
		'--- Creates instance of form -----------------------------------------------
		
		Dim ET As Boolean
		
		Try
			
			'--- Initialization ---------------------------------------------------------
			DatabaseModifiedFlag = False
			
			' Non-administrators must confirm before the editor opens.
			If (Not USERROUTX.UserIsAdmin()) Then
				EDITWARNX.EditWarning(ET)
				' - return if edit button not allowed
				If Not ET Then Exit Sub
			End If
			
			Dim Frm As New frmParseDatabaseEdit
			Frm.ShowDialog()
			DatabaseModifiedFlag = Frm.DatabaseModifiedFlag
			Frm.Dispose()
			Frm = Nothing
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
	
	Public Function RemoveAtSignAndAllThatFollows(ByRef BStr As String) As String
		
		Dim ISTR As Integer
		
		ISTR = InStr(BStr, "@")
		
		Select Case ISTR
			Case 0
				
				RemoveAtSignAndAllThatFollows = BStr
				
			' An "@" in the first position leaves nothing to keep.
			Case 1
				
				RemoveAtSignAndAllThatFollows = String.Empty
				
			Case Else
				
				' InStr is 1-based, so ISTR - 1 characters come before the "@"; e.g. "abc @x"
				' gives "abc".
				RemoveAtSignAndAllThatFollows = BStr.Substring(0, ISTR - 1).TrimEnd()
				
		End Select
		
	End Function
	
	
	Public Sub ParseDatabaseDump(ByVal OwnerForm As System.Windows.Forms.Form, ByVal OptionMask As Short)
		
		'====================================================================
		'== OptionMask:
		'=   0 - line per record with handles under any call name
		'=   1 - call list across all records
		'====================================================================
		
		Dim Text As String = String.Empty
		Dim R As Integer
		Dim RecIndex As Integer
		Dim Handler As Short
		Dim IP As clsInProgress
		Dim BStr As System.Text.StringBuilder
		Dim Sh As Boolean
		Dim Msk As Integer
		Dim NRec As Integer
		Dim NRecDisp As Integer
		Dim IHnd, Tlen As Integer
		Dim Prec As PARSROUTX.ParseRecord
		Dim Text500 As String
		Dim Qh() As Short 'handles array for record
		Dim Cancelled As Boolean
		Try
			
			Const MAXHANDLES As Integer = 6 '- to start off, let's see what the max is
			Const MAXLINE As Integer = 50
			
			BStr = New System.Text.StringBuilder()
			' Bit 0 clear selects the short format.
			Sh = ((OptionMask And 1) = 0)
			IP = New clsInProgress
			With IP
				' Display a label in the form  
				.SetCallingForm(OwnerForm)
				.FormCaption = ""
				.IpMessage = "Dumping contents of parse database"
				.CancelButtonVisible = True
				.GaugeVisible = True
				.MakeModal = True
				.BeginForm()
			End With
			
			BStr.AppendLine("Dump of parse database")
			If Sh Then
				BStr.AppendLine("Short format")
			Else
				BStr.AppendLine("Long format")
			End If
				
			BStr.AppendLine(NorleniaMisc.GetTimeStampStr("dd-MMM-yy", 0))
			BStr.AppendLine()
			
			If Sh Then
				BStr.AppendLine("Text" & Space(48) & "List database handles")
				BStr.AppendLine("====" & Space(48) & "=====================")
			End If
				
			R = 0
			RecIndex = 0
			
			NRec = PARSROUTX.ParseDatabaseGetNRec()
			IP.GaugeMaxValue = NRec
			' Qh runs 0 to MAXHANDLES; the long format reads only entries 1 to MAXHANDLES.
			ReDim Qh(MAXHANDLES)
				
			' Records are read by 1-based index, 1 to NRec.
			Do While RecIndex < NRec And Not IP.IsCancelled
				IP.TryDoEvents()
				
				R = R + 1
				RecIndex = RecIndex + 1
				
				Prec = PARSROUTX.ParseRecordReadByRecIndex(RecIndex)
				
				PARSROUTX.ParseRecToHandleArray(Prec, Qh)
				Text500 = Mid(Prec.Text, 1, Prec.LenText)
				
				If Sh Then
					PARSROUTX.ParseGetHandleArrayToHandleStr(Qh, Text, Tlen)
					' Pads so the handle list starts in column 52, under the header; e.g. LenText
					' 10 gives 42 pad characters after the text.
					NRecDisp = MAXLINE - Prec.LenText + 2
					' Every fifth line uses a dotted leader instead of spaces.
					If R = 5 Then
						R = 0
						BStr.AppendLine(Text500 & New String("."c, NRecDisp) & Text)
					Else
						BStr.AppendLine(Text500 & Space(NRecDisp) & Text)
					End If
				Else
					BStr.AppendLine(Text500)
					For IHnd = 1 To MAXHANDLES
						Handler = Qh(IHnd)
						If Handler <> 0 Then
							BStr.AppendLine("   " & JustifyRoutX.RightJustify(Handler.ToString, 5) & "  " & Csds2X.ListDatabase.HandleToCallName(Handler))
						End If
					Next
				End If
				IP.GaugeValue = RecIndex
			Loop 
			
			' Cancel state is read before the form is ended and released.
			Cancelled = IP.IsCancelled
			IP.EndForm()
			IP = Nothing
			
			' Display text file in viewer  
			If Not Cancelled Then
				If Sh Then
					Msk = 666
				Else
					Msk = -1
				End If
				MYMSGBOXX.MyTextViewerOwner(frmMain, Msk, -1, MyMsgBox2X.MMB2.NONE, "Parse Database - Contents", "", BStr.ToString, "", 12803, 1600, 0)
			End If
			
			BStr = Nothing
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
	End Sub
End Module
