Option Strict Off
Option Explicit On
Module WebLevelRout
	
	' Routines to convert web level names
	
	Public Const WEB_LEVELIND_MISC As Integer = 0
	''' <summary>
	''' Codes rise by 10 from Mainstream to C4. WebLevelsFillComboBox lists them in this order.
	''' </summary>
	Public Const WEB_LEVELIND_MAINSTREAM As Integer = 20
	Public Const WEB_LEVELIND_PLUS As Integer = 30
	Public Const WEB_LEVELIND_A1 As Integer = 40
	Public Const WEB_LEVELIND_A2 As Integer = 50
	Public Const WEB_LEVELIND_C1 As Integer = 60
	Public Const WEB_LEVELIND_C2 As Integer = 70
	Public Const WEB_LEVELIND_C3A As Integer = 80
	Public Const WEB_LEVELIND_C3B As Integer = 90
	Public Const WEB_LEVELIND_C4 As Integer = 100
	Public Const WEB_LEVELIND_NONE As Integer = 200
	
	Public Function WebLevelIndFromWebLevelStr(ByVal WebLevelStr As String, ByVal OptionMask As Short) As Integer

        ' Matching ignores case and surrounding spaces, so " plv " gives WEB_LEVELIND_PLUS.
        Select Case WebLevelStr.Trim.ToUpper
            Case "MISC"
                Return WEB_LEVELIND_MISC

            Case "MS", "MSV", "MAINSTREAM"
                Return WEB_LEVELIND_MAINSTREAM

            Case "PL", "PLUS", "PLV"
                Return WEB_LEVELIND_PLUS

            Case "A1", "A1V"
                Return WEB_LEVELIND_A1

            Case "A2", "A2V"
                Return WEB_LEVELIND_A2

            Case "C1", "C1V"
                Return WEB_LEVELIND_C1

            Case "C2", "C2V"
                Return WEB_LEVELIND_C2

            Case "C3A", "C3AV"
                Return WEB_LEVELIND_C3A

            Case "C3", "C3V", "C3B", "C3BV"
                Return WEB_LEVELIND_C3B

            Case "C4", "C4A", "C4B", "C4C", "C4D", "C4E", "C4F"
                Return WEB_LEVELIND_C4

            Case "C4G"
                ' With bit 1 of OptionMask set, C4G counts as C4. Otherwise it gets
                ' WEB_LEVELIND_NONE, so callers can leave it out.
                If (OptionMask And 1) Then
                    Return WEB_LEVELIND_C4
                Else
                    Return WEB_LEVELIND_NONE
                End If

            Case Else
                ' Bit 2 of OptionMask silences the message box. The returned 0 equals
                ' WEB_LEVELIND_MISC, so callers cannot tell an unknown name from MISC.
                If (OptionMask And 2) = 0 Then
                    MsgBox("WebLevelIndFromWebLevelStr, Unknown level: '" & WebLevelStr & "'")
                End If
                Return 0

        End Select

	End Function

	
	Public Sub WebLevelsFillComboBox(ByRef Combo1 As System.Windows.Forms.ComboBox)
		'  Fill Level combo box with levels for this user
		
		Try
			ComboBoxPopulateBegin(Combo1)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_MAINSTREAM), WEB_LEVELIND_MAINSTREAM)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_PLUS), WEB_LEVELIND_PLUS)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_A1), WEB_LEVELIND_A1)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_A2), WEB_LEVELIND_A2)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_C1), WEB_LEVELIND_C1)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_C2), WEB_LEVELIND_C2)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_C3A), WEB_LEVELIND_C3A)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_C3B), WEB_LEVELIND_C3B)
			ComboBoxAddItem(Combo1, WebLevelStrFromWebLevelInd(WEB_LEVELIND_C4), WEB_LEVELIND_C4)
			ComboBoxPopulateEnd(Combo1)
		Catch excep As Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Public Sub WebFillComboDifficulty(ByRef comboDifficulty As System.Windows.Forms.ComboBox)
		' Fill comboDifficulty combo-box
		
		Try
			ComboBoxPopulateBegin(comboDifficulty)
			' The difficulty list reuses the Mainstream and Plus level codes as its values.
			ComboBoxAddItem(comboDifficulty, ChoreoDbDifficultyIndToStr(10), 10)
			ComboBoxAddItem(comboDifficulty, ChoreoDbDifficultyIndToStr(WEB_LEVELIND_MAINSTREAM), WEB_LEVELIND_MAINSTREAM)
			ComboBoxAddItem(comboDifficulty, ChoreoDbDifficultyIndToStr(WEB_LEVELIND_PLUS), WEB_LEVELIND_PLUS)
			ComboBoxPopulateEnd(comboDifficulty)
		Catch excep As Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub
	
	Public Function WebLevelStrFromWebLevelInd(ByVal WebLevelInd As Integer) As String
		
        Select Case WebLevelInd
            Case WEB_LEVELIND_MAINSTREAM
                Return "Mainstream"

            Case WEB_LEVELIND_PLUS
                Return "Plus"

            Case WEB_LEVELIND_A1
                Return "A1"

            Case WEB_LEVELIND_A2
                Return "A2"

            Case WEB_LEVELIND_C1
                Return "C1"

            Case WEB_LEVELIND_C2
                Return "C2"

            Case WEB_LEVELIND_C3A
                Return "C3A"

            Case WEB_LEVELIND_C3B
                Return "C3B"

            Case WEB_LEVELIND_C4
                Return "C4"
        End Select

        ' Codes with no name here, including MISC and NONE, come back as digits, so 200 gives
        ' "200".
        Return WebLevelInd.ToString

    End Function
	
	Public Function LevelIndexFromWebLevelInd(ByVal WebLevelInd As Integer) As Integer
		' Returns same level index as original routine
		' Assumes original level index list
		Dim WebLevelStr As String
        Dim UpperStr As String
	
		WebLevelStr = WebLevelStrFromWebLevelInd(WebLevelInd)
        ' LevelIndexFromLevelStr is given the short forms "MS" and "PL", so the long display names
        ' are shortened first.
        UpperStr = WebLevelStr.ToUpper
        If UpperStr = "MAINSTREAM" Then
            WebLevelStr = "MS"
        ElseIf UpperStr = "PLUS" Then
            WebLevelStr = "PL"
        End If
        LevelIndexFromWebLevelInd = LevelIndexFromLevelStr(WebLevelStr)
		
	End Function
	
	Public Function WebLevelStrFromLevelStr(ByVal LevelStr As String) As String
		
        ' Matching is exact: no trimming and case-sensitive. "C3V" is returned unchanged.
        Select Case LevelStr
            Case "MSV"
                Return "MS"
            Case "PLV"
                Return "PL"
            Case "A1V"
                Return "A1"
            Case "A2V"
                Return "A2"
            Case "C1V"
                Return "C1"
            Case "C2V"
                Return "C2"
            Case "C3AV"
                Return "C3A"
            Case "C3BV"
                Return "C3B"
            Case "C4A", "C4B", "C4C", "C4D", "C4E", "C4F", "C4G"
                Return "C4"
            Case Else
                Return LevelStr
        End Select

    End Function
	
	Public Function LevelIndexNormalizedFromLevelStr(ByVal LevelStr As String) As Integer
		' Returns same level index as original routine
		' Assumes original level index list
		
		LevelIndexNormalizedFromLevelStr = -1
		
		Try
			Select Case LevelStr.Trim
					
				Case "MSV"
                    Return LevelIndexFromLevelStr("MS")
				Case "PLV"
					' The level list may hold either "PL" or "PLUS". If the first lookup gives
					' zero or less, the second name is tried and its result is kept as is.
					LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("PL")
					If LevelIndexNormalizedFromLevelStr > 0 Then
					Else
						LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("PLUS")
					End If
				Case "A1V"
                    Return LevelIndexFromLevelStr("A1")
				Case "A2V"
                    Return LevelIndexFromLevelStr("A2")
				Case "C1V"
                    Return LevelIndexFromLevelStr("C1")
				Case "C2V"
                    Return LevelIndexFromLevelStr("C2")
				Case "C3AV"
                    Return LevelIndexFromLevelStr("C3A")
				Case "C3V", "C3BV"
					' As with Plus, "C3" is tried first and "C3B" second.
					LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("C3")
					If LevelIndexNormalizedFromLevelStr > 0 Then
					Else
						LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("C3B")
					End If
				Case "C4A", "C4B", "C4C", "C4D", "C4E", "C4F", "C4G"
					' Every C4 sub-level collapses to one index: "C4A" if present, otherwise "C4".
					LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("C4A")
					If LevelIndexNormalizedFromLevelStr > 0 Then
					Else
						LevelIndexNormalizedFromLevelStr = LevelIndexFromLevelStr("C4")
					End If
				Case Else
                    Return LevelIndexFromLevelStr(LevelStr)
			End Select
		Catch excep As Exception
			ExceptionMessage(excep, "")
		End Try
	End Function
	
	Public Function LevelIndexNormalize(ByVal LevelIndex As Integer) As Integer
		' Returns same level index as original routine
		' Assumes original level index list
		
		Dim LevelStr As String
		
		LevelStr = LevelIndToLevelStr(LevelIndex, 1)
		LevelIndexNormalize = LevelIndexNormalizedFromLevelStr(LevelStr)
	End Function
	
	Public Function WebLevelIndFromHandleList(ByRef Handl() As Short, ByRef NHandl As Integer) As Integer
		
		WebLevelIndFromHandleList = -1
		
		Try
			' Mask 3 sets both bits: C4G maps to C4 and unknown names quietly give 0. The -1 set
			' above is returned only when an exception is caught.
			Return WebLevelIndFromWebLevelStr(LevelIndToLevelStr(HandleListToLevelIndex(Handl, NHandl), 1), 3)
		Catch excep As Exception
			ExceptionMessage(excep, "")
		End Try
	End Function
	
	Public Function WebLevelIndFromLevelInd(ByVal LevelInd As Integer) As Integer
		
		WebLevelIndFromLevelInd = -1
		
		Try
			' Same mask 3 as above. The -1 is returned only when an exception is caught.
			Return WebLevelIndFromWebLevelStr(LevelIndToLevelStr(LevelInd, 1), 3)
		Catch excep As Exception
			ExceptionMessage(excep, "")
		End Try
	End Function
End Module
