Partial Module LEVROUTX

    'ENTRY: Top level change of the levels of calls (List | Change levels of calls)
    ' Program flow (as LevelViewWithLoop)
    '  1. User selects a call of the list database;
    '  2. User selects its new level, which is saved at once;
    '  3. Repeats until the call selection is cancelled.
    Public Sub LevelsChangeCallLevels(ByVal ParentForm As Form)
        Try
            Dim ErrorStr As String
            Dim SelectedItem As String = String.Empty
            Dim SelectedFlag As Boolean
            Dim NewLevelStr As String
            Dim recNum As Integer

            If Csds2X.ListDatabase.NRec <= 0 OrElse NLevelsArray <= 0 Then
                ErrorStr = "The list database holds no calls or no levels."
                MyMsgBox2X.MyMsgBox2NoReturn(ErrorStr, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Change levels of calls", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                Exit Sub
            End If
            Do
                ' Items are "LEVEL  call text", one a call, in MasterListData order.
                Dim Items(Csds2X.ListDatabase.NRec) As String
                For recNum = 1 To Csds2X.ListDatabase.NRec
                    With DatabaseCsdsX.MasterListData(recNum)
                        Items(recNum) = LevelLeftJustify(.LevelStr) & "  " & .Text
                    End With
                Next recNum
                SelectedFlag = False
                CollectionSelectRoutX.CollectionSelectItemFromStringArray("Change levels of calls -- select a call", Items, 1, Csds2X.ListDatabase.NRec, _
                    "Level and call", SelectedItem, SelectedFlag, MyMsgBox2X.MMB2.ME, 0, 0, "Change level")
                If Not SelectedFlag Then Exit Do
                recNum = Array.IndexOf(Items, SelectedItem, 1)
                If recNum < 1 Then Exit Do
                With DatabaseCsdsX.MasterListData(recNum)
                    NewLevelStr = .LevelStr
                    LevelPromptUser(NewLevelStr, "New level for " & .Text.Trim, 0)
                    ' Cancel ("") leaves the call as it is.
                    If NewLevelStr.Length > 0 AndAlso NewLevelStr <> LevelLeftJustify(.LevelStr) Then
                        Csds2X.ListDatabase.HandleLevelStrPut(.Handle, NewLevelStr)
                        SelectedItem = LevelLeftJustify(NewLevelStr) & "  " & .Text
                    End If
                End With
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    'ENTRY: Top level edit of the levels (List | Edit levels)
    ' The levels are edited as text, one code a line, in ascending order. A level that a call of
    ' the list database has may not be dropped; the lists keep their level status by code.
    Public Sub LevelsEdit(ByVal ParentForm As Form)
        Try
            Dim sb As New System.Text.StringBuilder
            Dim LevelIndex As Integer
            Dim ModifiedFlag As Boolean
            Dim ErrorStr As String = String.Empty
            Dim wrkStr As String

            For LevelIndex = 1 To NLevelsArray
                sb.AppendLine(LevelsArray(LevelIndex).Trim)
            Next LevelIndex
            wrkStr = sb.ToString
            Do
                BigEditX.BigEditString("Edit levels", wrkStr, -1, BigEditX.EnumBigEditIconIndex.TEXT, ModifiedFlag, EnumBigEditOptionMask.SHOW_ALL_BUTTONS, _
                    "One level a line (at most " & MAXLEN_LEVEL & " characters), lowest first")
                If Not ModifiedFlag Then Exit Sub
                Dim NewLevels As List(Of String) = LevelsFromText(wrkStr, ErrorStr)
                If ErrorStr.Length = 0 Then
                    Csds2X.ListDatabase.LevelsPut(NewLevels)
                    Exit Sub
                End If
                MyMsgBox2X.MyMsgBox2NoReturn(ErrorStr, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Edit levels", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            Loop
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The level codes of the text, one a line, upper case; ErrorStr tells why they can't be used
    ''' ("" when they can): none, too long, twice, or a level of a call left out.
    ''' </summary>
    Public Function LevelsFromText(ByVal Text As String, ByRef ErrorStr As String) As List(Of String)
        Dim NewLevels As New List(Of String)
        ErrorStr = String.Empty
        For Each Line As String In If(Text, "").Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            Dim L As String = Line.Trim.ToUpper
            If L.Length = 0 Then Continue For
            If L.Length > MAXLEN_LEVEL Then
                ErrorStr = "Level '" & L & "' is longer than " & MAXLEN_LEVEL & " characters."
            ElseIf NewLevels.Contains(L) Then
                ErrorStr = "Level '" & L & "' is given twice."
            End If
            If ErrorStr.Length > 0 Then Return NewLevels
            NewLevels.Add(L)
        Next
        If NewLevels.Count = 0 Then
            ErrorStr = "At least one level is needed."
            Return NewLevels
        End If
        For recNum As Integer = 1 To Csds2X.ListDatabase.NRec
            Dim L As String = DatabaseCsdsX.MasterListData(recNum).LevelStr.Trim.ToUpper
            If L.Length > 0 AndAlso Not NewLevels.Contains(L) Then
                ErrorStr = "Level '" & L & "' is the level of " & DatabaseCsdsX.MasterListData(recNum).Text.Trim & " and can't be left out."
                Exit For
            End If
        Next recNum
        Return NewLevels
    End Function

End Module
