''' <summary>
''' Resets each record's level from its call handles.
''' </summary>
Module SqdbVerifyLevelX

    ''' <summary>
    ''' Bit 1 of OptionMask opens PassedDatabaseName for the full range without prompting. Otherwise
    ''' the user picks the database and range.
    ''' </summary>
    Public Sub SqdbVerifyLevel(ByVal PassedDatabaseName As String, ByVal OptionMask As Short)
        ' Indices 0 to 18; only 1 to 18 are filled, so index 0 stays 0.
        Dim HandleList(18) As Short
        Dim CallProcess As String = String.Empty
        Try
            Dim CurrentRecIndex As Integer
            Dim TotalLevelKeywordChanged As Integer
            Dim TotalParsedChangeCount As Integer
            Dim IndivCount As Integer
            Dim TitleStr As String
            Dim GG As clsInProgress
            Dim SqdbRecord As DatabaseCsdsX.SquaredbRecord
            Dim Result As Boolean
            Dim WithWriteBarWasOk As Boolean
            Dim LevelIndex As Integer
            Dim ParsedChanged As Boolean
            Dim ParseOk As Boolean
            Dim SaveRec As Boolean
            Dim FromRecIndex As Integer
            Dim ToRecIndex As Integer
            Dim x As Integer
            Dim HandleCount As Integer
            Dim MBoxStr As String

            If (OptionMask And 1) Then
                Call SQDBRT2X.SqdbDatabaseOpen(PassedDatabaseName, 65, Result)
                ' A true Result ends the run before the gauge exists, in both branches.
                If Result Then Exit Sub
                FromRecIndex = 1
                ToRecIndex = SQDBRT2X.SqdbDatabaseNRec4
            Else
                Call SQDBRT2X.SqdbDatabasePromptForThenOpen(1792, 1, WithWriteBarWasOk, FromRecIndex, ToRecIndex, Result)
                If Result Then Exit Sub
            End If
            TitleStr = "Verify levels"
            GG = New clsInProgress
            With GG
                .SetCallingForm(frmMain)
                .FormCaption = TitleStr
                .IpMessage = "Checking levels in " & SQDBRT2X.SqdbDatabaseName & " " & FromRecIndex & " to " & ToRecIndex
                .CancelButtonVisible = True
                .GaugeVisible = True
                .GaugeMaxValue = ToRecIndex - FromRecIndex + 1
                .MakeModal = True
                .BeginForm()
            End With
            TotalLevelKeywordChanged = 0
            IndivCount = 0
            TotalParsedChangeCount = 0
            CurrentRecIndex = FromRecIndex - 1
            Do While CurrentRecIndex < ToRecIndex And Not GG.IsCancelled
                GG.TryDoEvents()
                CurrentRecIndex += 1
                SqdbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(CurrentRecIndex)
                If SQDBRT2X.SqdbRecordIsDeleted(SqdbRecord) Then
                Else
                    ' When the first handle is zero, the record goes to ParseIndivSqdb by index
                    ' and is counted as a parse. This branch writes nothing itself.
                    If SqdbRecord.Handl(1) = 0 Then
                        ParseIndivSqdb(CurrentRecIndex, CallProcess, ParsedChanged, ParseOk, 0)
                        IndivCount += 1
                    Else
                        SaveRec = False
                        HandleCount = 18
                        For x = 1 To HandleCount
                            HandleList(x) = SqdbRecord.Handl(x)
                        Next
                        ' The stored level is replaced only when the level derived from all 18
                        ' handles differs and is above zero. A zero result leaves the record
                        ' untouched.
                        LevelIndex = HandleListToLevelIndex(HandleList, HandleCount)
                        If LEVROUTX.LevelIndexFromLevelStr(SqdbRecord.LevelStr) <> LevelIndex Then
                            If LevelIndex > 0 Then
                                TotalLevelKeywordChanged += 1
                                GG.CounterValue = TotalLevelKeywordChanged
                                SqdbRecord.LevelStr = LEVROUTX.LevelIndToLevelStr(LevelIndex, 0)
                                SaveRec = True
                            End If
                        End If
                        If SaveRec Then
                            Call SQDBRT2X.SqdbRecordWriteByRecIndex(CurrentRecIndex, SqdbRecord)
                        End If
                    End If
                End If
                ' Counts every record visited, deleted ones included, and drives the gauge.
                TotalParsedChangeCount += 1
                GG.GaugeValue = TotalParsedChangeCount
            Loop
            SQDBRT2X.SqdbDatabaseClose()
            GG.EndForm()
            GG = Nothing
            ' The range end is CurrentRecIndex, which is below ToRecIndex if cancelled.
            MBoxStr = "Database:  " & SQDBRT2X.SqdbDatabaseName & vbCrLf & _
            "Record range processed: " & FromRecIndex & " to " & CurrentRecIndex & vbCrLf & vbCrLf & _
            Plural(TotalLevelKeywordChanged, "level change", 512) & "made." & vbCrLf & _
            Plural(IndivCount, "parse", 512) & "made."

            MyMsgBox2NoReturn(MBoxStr, MsgBoxStyle.Information, TitleStr, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
        Catch exErr As Exception
            ExceptionRout.ExceptionMessage(exErr, "")
        End Try
    End Sub

End Module
