Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module PARSROUTX
	
	Public Const PARSE_MAXLEN_TEXT As Integer = 50
	
	''' <summary>
	''' One on-disk record. Handles live in slots 1..6; slot 0 is never read or written.
	''' </summary>
	Public Structure ParseRecord ' (len=72, vers=060417)
		Dim Text As String ' varstring(PARSE_MAXLEN_TEXT)
		Dim LenText As Short ' 2
		Dim HandleArray() As Short ' 2 * 6
		Dim Unused As String
		Dim UserId As Short ' 2
		Sub Initialize()
			' Bounds 0..6, so slots 1..6 can be indexed directly. Call before touching
			' HandleArray, because a new structure has no array.
			ReDim HandleArray(6)
		End Sub
	End Structure
	
	''' <summary>
	''' ParseHandle must have an upper bound of at least 6. An out-of-range IRec yields empty text
	''' and six zero handles instead of an error.
	''' </summary>
	Public Sub ParseGetRecordData(ByVal IRec As Integer, ByRef ParseText As String, ByRef ParseHandle() As Short)
		Try 
			Dim I As Integer
			Dim ParseRec As ParseRecord
			
			If IRec < 0 OrElse IRec > ParseDatabaseNRec Then
                MsgBox("ParseGetRecordData, IRec=" & IRec & ", NRec=" & ParseDatabaseNRec)
                ParseText = ""
                For I = 1 To 6
                    ParseHandle(I) = 0
                Next I
				Exit Sub
			End If
			
			ParseRec = ParseRecordReadByFileUnitAndRecIndex(ParseDatabaseFile, IRec)
			' Only LenText characters of the fixed 50-character text field are meaningful.
			ParseText = Mid(ParseRec.Text, 1, ParseRec.LenText)
            For I = 1 To 6
                ParseHandle(I) = ParseRec.HandleArray(I)
            Next I
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	Public Sub ParseRecToHandleArray(ByRef ParseRec As ParseRecord, ByRef HandleArray() As Short)
		HandleArray(1) = ParseRec.HandleArray(1)
		HandleArray(2) = ParseRec.HandleArray(2)
		HandleArray(3) = ParseRec.HandleArray(3)
		HandleArray(4) = ParseRec.HandleArray(4)
		HandleArray(5) = ParseRec.HandleArray(5)
		HandleArray(6) = ParseRec.HandleArray(6)
	End Sub
	
	''' <summary>
	''' Slot 1 is always emitted, even when zero. Slots 2..6 are emitted only when nonzero. NHandl
	''' is the highest nonzero slot, so skipped zeros still count. Example: {5,0,7,0,0,0} gives "5
	''' 7" with NHandl=3.
	''' </summary>
	Public Sub ParseGetHandleArrayToHandleStr(ByRef HandleArray() As Short, ByRef HandleStr As String, ByRef NHandl As Integer)
	
		Try 
			Dim I As Integer
			
			NHandl = 1
            HandleStr = HandleArray(1).ToString()
            For I = 2 To 6
                If HandleArray(I) <> 0 Then
                    NHandl = I
                    HandleStr = HandleStr & " " & HandleArray(I)
                End If
            Next I
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	''' <summary>
	''' IRec is a 1-based record number. If IRec &lt; 1 or the read fails, the initialized but
	''' otherwise empty record is returned.
	''' </summary>
	Public Function ParseRecordReadByFileUnitAndRecIndex(ByVal FileUnit As Integer, ByVal IRec As Integer) As ParseRecord
		Dim ReturnParseRecord As New ParseRecord
		ReturnParseRecord.Initialize()
		
		Try 
			Dim IVal As Integer
			
			If IRec < 1 Then
				MsgBox("ReadParseRec- IRec=" & IRec)
				Return ReturnParseRecord
			End If
			
			Dim Buf(LEN_PARSE_RECORD - 1) As Byte
			
			WrapperFileGet(FileUnit, Buf, IRec)
			IVal = 0
            ' Fields must be read in exactly the order the write routine inserts them. IVal
            ' advances past each field.
            ReturnParseRecord.Text = ByteArrayExtractStringAdvance(Buf, IVal, PARSE_MAXLEN_TEXT)
            ReturnParseRecord.LenText = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(1) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(2) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(3) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(4) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(5) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.HandleArray(6) = ByteArrayExtractInt16Advance(Buf, IVal)
            ReturnParseRecord.Unused = ByteArrayExtractStringAdvance(Buf, IVal, 6)
            ReturnParseRecord.UserId = ByteArrayExtractInt16Advance(Buf, IVal)
			
			' A mismatch means the field list no longer adds up to LEN_PARSE_RECORD.
			If IVal <> LEN_PARSE_RECORD Then
				CsdsMsgBoxSanityCheck("ParseRecordReadByFileUnitAndRecIndex", IVal, LEN_PARSE_RECORD)
			End If
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
		Return ReturnParseRecord
	End Function
	
	''' <summary>
	''' Writes one 72-byte record at 1-based record number IRec. IRec &lt; 1 writes nothing.
	''' </summary>
	Public Sub ParseRecordWriteByFileUnitAndRecIndex(ByVal FileUnit As Integer, ByVal ParseRec As ParseRecord, ByVal IRec As Integer)
		Try 
			Dim IVal, I As Integer
			
			If IRec < 1 Then
				MsgBox("ParseRecordWriteByFileUnitAndRecIndex - IRec=" & IRec)
				Exit Sub
			End If
			
			Dim Buf(LEN_PARSE_RECORD - 1) As Byte
			
            ' Zero the buffer so that any part of a field left unfilled is stored as zero bytes.
            For I = 0 To LEN_PARSE_RECORD - 1
                Buf(I) = 0
            Next I
			IVal = 0
            ByteArrayInsertStringAdvance(Buf, IVal, ParseRec.Text, PARSE_MAXLEN_TEXT)
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.LenText)
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(1))
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(2))
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(3))
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(4))
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(5))
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.HandleArray(6))
            ByteArrayInsertStringAdvance(Buf, IVal, ParseRec.Unused, 6)
            ByteArrayInsertInt16Advance(Buf, IVal, ParseRec.UserId)
            FilePut(FileUnit, Buf, IRec)
			
			' This check runs after FilePut, so a size mismatch is reported only after the record
			' has been written.
			If IVal <> LEN_PARSE_RECORD Then
				CsdsMsgBoxSanityCheck("ParseRecordWriteByFileUnitAndRecIndex", IVal, LEN_PARSE_RECORD)
			End If
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	''' <summary>
	''' Replaces a retired handle with the current one chosen by the snapshot the record was found
	''' in. Only slots 1..NHandl are examined. HandlesUpdatedFlag is set True whenever the snapshot
	''' id matches a case, even if no handle changed. It is never set False here, so the caller must
	''' initialize it.
	''' </summary>
	Public Sub FixRecycleIssue(ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByRef Handl() As Short, ByVal NHandl As Integer, ByRef HandlesUpdatedFlag As Boolean)
	
		Try 
			Dim I As Integer
			
			' Select Case takes the first matching Case. An id that appears in more than one list,
			' such as 47272, gets the earlier mapping.
			Select Case FoundInfoRec.FoundSnapshotMasterId
				Case 47159, 47156
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1750 Then
                            Handl(I) = 802
                        End If
                    Next I
					Exit Sub
				Case 47157, 47160, 47151
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1750 Then
                            Handl(I) = 176
                        End If
                    Next I
					Exit Sub
				Case 47149
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1750 Then
                            Handl(I) = 405
                        End If
                    Next I
					Exit Sub
				Case 47175, 47178, 47181, 47184, 47172
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1751 Then
                            Handl(I) = 464
                        End If
                    Next I
					Exit Sub
				Case 47187, 47193, 47195, 47194, 47188
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1752 Then
                            Handl(I) = 837
                        End If
                    Next I
					Exit Sub
				Case 4566, 4569, 4573, 76505, 4568, 4574, 4571
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 211 Then
                            Handl(I) = 2161
                        End If
                    Next I
					Exit Sub
				Case 47322, 47315, 47318, 47311, 47308, 47313, 47317, 47309, 47291, 47281, 47288, 47290, 47284, 47285, 47279, 47277, 47282, 47316, 47319, 47292, 47304, 47295, 47306, 47301, 47303, 47294, 47297, 47299, 47302, 47283
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1755 Then
                            Handl(I) = 887
                        End If
                    Next I
					Exit Sub
				Case 47323, 47298, 47300, 47296, 47307, 47293, 47305, 47276, 47296, 61126, 47280, 47289, 47287, 47312, 47320, 47321, 47310, 47314
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1755 Then
                            Handl(I) = 885
                        End If
                    Next I
					Exit Sub
				Case 47241, 47229, 47233, 47227, 47230, 47237, 47235, 47197, 47201, 47210, 47208, 47204, 47199, 47203, 47211, 47236, 47238, 47228, 34450, 47223, 47218, 47219, 47215, 47214, 47213, 47222, 47217, 47222, 47226, 47200
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1753 Then
                            Handl(I) = 847
                        End If
                    Next I
					Exit Sub
				Case 47242, 47220, 47212, 47216, 47225, 47224, 47918, 47206, 47207, 47205, 47202, 47196, 61125, 47234, 47231, 47239, 47232, 47240
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1753 Then
                            Handl(I) = 845
                        End If
                    Next I
					Exit Sub
				Case 47352, 47324, 47348, 3960, 49252, 34900, 34453, 60536, 47354, 55251, 47349, 47344
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1756 Then
                            Handl(I) = 972
                        End If
                    Next I
					Exit Sub
				Case 47992, 49648, 49481, 48557, 48555, 34898, 57539, 76105, 77339, 47355, 47356, 47345, 47343, 47342, 47350, 47351, 80008, 47347, 57548, 47346, 47325, 57546, 59945, 47335, 47339, 47330, 76980, 47338, 76868, 47332, 47329, 47333, 47326, 47327, 55249, 57547, 63883, 47328, 47337, 57278, 75999, 47336, 47341
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1756 Then
                            Handl(I) = 970
                        End If
                    Next I
					Exit Sub
				Case 47269, 47270, 47265, 47268, 47263, 47245, 55059, 47272, 60535, 34451, 49251, 3959
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1754 Then
                            Handl(I) = 850
                        End If
                    Next I
					Exit Sub
				Case 47991, 49637, 48552, 48553, 34886, 34883, 79280, 57538, 76106, 77340, 47273, 47275, 47264, 47267, 47272, 80009, 47262, 47266, 57545, 47261, 47246, 47257, 47258, 47259, 47250, 63882, 47247, 57544, 76869, 55246, 47253, 57277, 47248, 47256, 76979, 59944, 57543, 47255, 47251, 47249, 47252, 47244, 47243, 75998, 47271
					HandlesUpdatedFlag = True
                    For I = 1 To NHandl
                        If Handl(I) = 1754 Then
                            Handl(I) = 848
                        End If
                    Next I
					Exit Sub
			End Select
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	''' <summary>
	''' Adopts PossibleRecycleToken only when it is a known current handle for the retired
	''' HandleToFix. Any other pair leaves HandleToFix unchanged.
	''' </summary>
	Public Sub FixRecycleToken(ByRef HandleToFix As Short, ByVal PossibleRecycleToken As Short)
		Try 
			' Equal values need no mapping.
			If HandleToFix = PossibleRecycleToken Then
				
				Exit Sub
			End If
			
			Select Case HandleToFix
				Case 1750
					Select Case PossibleRecycleToken
						Case 803, 802, 176, 405
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1751
					Select Case PossibleRecycleToken
						Case 464
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1752
					Select Case PossibleRecycleToken
						Case 837
							HandleToFix = PossibleRecycleToken
					End Select
				Case 211
					Select Case PossibleRecycleToken
						Case 2161
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1755
					Select Case PossibleRecycleToken
						Case 885, 887
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1753
					Select Case PossibleRecycleToken
						Case 845, 847
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1756
					Select Case PossibleRecycleToken
						Case 970, 972
							HandleToFix = PossibleRecycleToken
					End Select
				Case 1754
					Select Case PossibleRecycleToken
						Case 848, 850
							HandleToFix = PossibleRecycleToken
					End Select
			End Select
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
End Module
