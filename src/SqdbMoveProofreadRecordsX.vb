Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem
Module SqdbMoveProofreadRecordsX
	
	Public Sub SqdbMoveProofreadRecords(ByVal SourceDatabase As String, ByVal DestinationDatabase As String)
		
		Dim MsgStr As String
		Dim Reply As Microsoft.VisualBasic.MsgBoxResult
		Dim i As Integer
		Dim j As Integer
		Dim Rec As DatabaseCsdsX.SquaredbRecord
		
		Dim Errbit As Boolean
		
		Rec = New DatabaseCsdsX.SquaredbRecord
		
		Try
			
			MsgStr = "Move proofread " & SourceDatabase & " records to " & DestinationDatabase & " database?"
			
			' DefaultButton2 makes No the default; any reply but Yes cancels.
			Reply = MyMsgBox2X.MyMsgBox2(MsgStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirm Move", MyMsgBox2X.MMB2.ME, 512, 0, 0, "", "", "")
			If Reply <> MsgBoxResult.Yes Then Return
			
			' An unknown source name returns here, before any import, sort or record write.
			Select Case (SourceDatabase)
				Case "NEWGO"
					SqdbImportX.SqdbImport(1)
				Case "XTRCTGO"
					SqdbImportX.SqdbImport(2)
				Case "NEWGETIN"
					SqdbImportX.SqdbImport(4)
				Case Else
					MsgBox("Bad Source Database: " & SourceDatabase)
					Return
			End Select
			
			'now sort destination database
			SqdbDatabaseSort(DestinationDatabase, False, False)
			
			SQDBRT2X.SqdbDatabaseOpen(SourceDatabase, 1, Errbit)
			' An open failure returns without sorting the source back.
			If Errbit Then Return
			
			'--- now move records ---
			
			j = 0
			For i = 1 To SQDBRT2X.SqdbDatabaseNRec4
				Rec = SQDBRT2X.SqdbRecordReadByRecIndex(i)
				' Any record with bit 4 gets bit 1; Or leaves an existing bit 1 alone, and j still
				' counts it.
				If Rec.FlagMask And 4 Then
					Rec.FlagMask = Rec.FlagMask Or 1
					SQDBRT2X.SqdbRecordWriteByRecIndex(i, Rec)
					j = j + 1
				End If
			Next 
			
			' Closed before the source is sorted again.
			SQDBRT2X.SqdbDatabaseClose()
			
			'puts back in original order
			
			SqdbDatabaseSort(SourceDatabase, False, False)
			
			MsgStr = "Completed moving " & SourceDatabase & " to " & DestinationDatabase & vbCrLf & vbCrLf & PluralX.Plural(j, "proofread record", 512) & "processed"
			MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
			
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
		
		
	End Sub
	
End Module
