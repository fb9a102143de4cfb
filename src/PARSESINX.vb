Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module PARSESINX
    ''' <summary>
    ''' Opens the parse dialog for one sequence record. ShowDialog is modal, so this returns only
    ''' after the form closes.
    ''' </summary>
    Public Sub ParseSingleSequence(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal OptionMask As Short)
		
		Try 
			Dim Form As New frmParseSingleRecord
			Form.PassedDatabaseType = CSDS1.DatabaseType.Sequence
			Form.DatabaseName = SeqDbName
			Form.RecordIndex4 = SeqIndex
			Form.RecordOptionMask = OptionMask
			Form.ShowDialog()
			Form = Nothing
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	Public Sub ParseSingleSquaredb(ByVal SquaredbDatabaseName As String, ByVal SquaredbRecIndex4 As Integer, ByVal OptionMask As Short)
	
		Try 
			Dim Form As New frmParseSingleRecord
			' Square-database records are passed to the form as DatabaseType.GetinOut.
			Form.PassedDatabaseType = CSDS1.DatabaseType.GetinOut
			Form.DatabaseName = SquaredbDatabaseName
			Form.RecordIndex4 = SquaredbRecIndex4
			Form.RecordOptionMask = OptionMask
			Form.ShowDialog()
			Form = Nothing
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	''' <summary>
	''' The option mask returned by the selection is not forwarded; 0 is passed instead.
	''' </summary>
	Public Sub ParseSqdbRecord()
        
		Try 
			
			Dim SqdbDatabase As String
			Dim SqdbRecIndex4, OptionMask As Integer
			Dim SqdbRecFromDatabaseFlag As Boolean
			
			SqdbDatabase = SQDBRT3X.SqdbDatabaseSelect(SqdbRecFromDatabaseFlag, SqdbRecIndex4, OptionMask, 256)
			' An empty name means nothing was selected. Exiting here also skips SqdbDatabaseClose.
			If SqdbDatabase.Length <= 0 Then Exit Sub
			
			ParseSingleSquaredb(SqdbDatabase, SqdbRecIndex4, 0)
			' Closing happens only after the modal dialog has returned.
			SQDBRT2X.SqdbDatabaseClose()
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
	Public Sub ParseSequence()
		
		Try 
			Dim SeqDatabaseName As String
			Dim SeqRecIndex4, OptionMask As Integer
			Dim ValidRecordSelectedFlag As Boolean
			
			' Start from defined values, which the selection routine may overwrite.
			SeqDatabaseName = String.Empty
			SeqRecIndex4 = 0
			OptionMask = 0
			
			
			SeqRout2X.SeqDatabaseSelect("Parse", SeqDatabaseName, SeqRecIndex4, OptionMask, ValidRecordSelectedFlag, 0)
			If Not ValidRecordSelectedFlag Then Exit Sub
			
			ParseSingleSequence(SeqDatabaseName, SeqRecIndex4, 0)
			
		Catch exc As Exception
            ExceptionMessage(exc, "")
		End Try 
	End Sub
	
End Module
