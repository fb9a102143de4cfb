''' <summary>
''' Counts records by dance level and by formation and builds a text report.
''' </summary>
Module SqdbStatisticsX

    ''' <summary>
    ''' Always scans the whole database (1 to SqdbDatabaseNRec4); the range returned by the prompt
    ''' is not used here.
    ''' </summary>
    Public Sub SqdbStatistics()
        Dim LevelStrToDisplay As String = String.Empty
        Dim SBuf As New System.Text.StringBuilder
        Dim Gg As clsInProgress = Nothing
        Try
            Dim DeleteCount As Integer
            Dim LastPerm As Integer
            Dim PermInd As Integer
            Dim AllSorted As Boolean
            Dim Pct As Single
            Dim PermSortedNRec As Integer
            Dim PermIndex As Integer
            Dim PermLevelIndList As Integer
            Dim LevelIndex As Integer
            Dim LevelStr As String
            Dim Result As Boolean
            Dim x As Integer
            Dim CurrentUserName As String
            Dim TotalCount As Integer
            Dim TotalSortedCount As Integer
            Dim TotalProofCount As Integer
            Dim TotalUsedCount As Integer
            Dim TotalOwnedCount As Integer
            Dim ViewAllSorted As Boolean
            Dim CurrentRecIndex As Integer
            Dim FromRecIndex As Integer
            Dim ToRecIndex As Integer
            Dim SendComplete As Boolean
            Dim SqdbRecord As DatabaseCsdsX.SquaredbRecord

            Call SQDBRT2X.SqdbDatabasePromptForThenOpen(768, 1, Result, FromRecIndex, ToRecIndex, SendComplete)

            ' A true SendComplete from the prompt ends the run before the gauge exists.
            If SendComplete Then Exit Sub
            Gg = New clsInProgress
            Gg.SetCallingForm(frmMain)
            With Gg
                .GaugeValue = 0
                .FormCaption = ""
                .IpMessage = "Generating statistics for " & SQDBRT2X.SqdbDatabaseName & " database."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .MakeModal = True
                .GaugeMaxValue = SQDBRT2X.SqdbDatabaseNRec4
                .BeginForm()
            End With
            ' Arrays run 0 to NumLevels. Index 0 is unused, 1 to LevelsMaxLevelIndex are the known
            ' levels, and the last slot is the "Other" bucket.
            Dim NumLevels As Integer = LEVROUTX.LevelsMaxLevelIndex + 1

            Dim SortedPermCount(NumLevels) As Integer
            Dim NotProofCount(NumLevels) As Integer
            Dim NotPrivateCount(NumLevels) As Integer
            Dim UsedCount(NumLevels) As Integer
            Dim OwnedCount(NumLevels) As Integer
            For x = 1 To LEVROUTX.LevelsMaxLevelIndex + 1
                SortedPermCount(x) = 0
                NotProofCount(x) = 0
                NotPrivateCount(x) = 0
                UsedCount(x) = 0
                OwnedCount(x) = 0
            Next

            ' Slots 1 to 26 are formations taken from the top bits of Perm. Slot 27 collects
            ' records whose Perm lands past 26.
            Dim NumPerms As Integer = 27
            '   from 0 (permless) to NumPerms (frangin)
            Dim FormCount(NumPerms) As Integer
            Dim NotProoffFormCount(NumPerms) As Integer
            Dim NotPrivFormCount(NumPerms) As Integer
            Dim UsedFormCount(NumPerms) As Integer
            Dim OwnedFormCount(NumPerms) As Integer

            For x = 1 To NumPerms
                FormCount(x) = 0
                NotProoffFormCount(x) = 0
                NotPrivFormCount(x) = 0
                UsedFormCount(x) = 0
                OwnedFormCount(x) = 0
            Next

            DeleteCount = 0
            LastPerm = 0
            AllSorted = True
            PermSortedNRec = 0
            PermIndex = 0

            CurrentRecIndex = 0
            ' The cancel flag is checked once per record. TryDoEvents keeps the progress form
            ' responsive.
            Do While CurrentRecIndex < SQDBRT2X.SqdbDatabaseNRec4 And Not Gg.IsCancelled
                Gg.TryDoEvents()
                CurrentRecIndex += 1

                SqdbRecord = SQDBRT2X.SqdbRecordReadByRecIndex(CurrentRecIndex)
                If SQDBRT2X.SqdbRecordIsDeleted(SqdbRecord) Then
                    DeleteCount += 1
                Else
                    ' PermSortedNRec counts only the leading run of non-deleted records with
                    ' non-decreasing Perm. Perms 5, 7, 3, 9 give 2, because AllSorted stays False
                    ' after the 3.
                    If SqdbRecord.Perm < LastPerm Then
                        AllSorted = False
                    Else
                        LastPerm = SqdbRecord.Perm
                        If AllSorted Then PermSortedNRec += 1
                    End If
                    LevelStr = SqdbRecord.LevelStr
                    LevelIndex = LEVROUTX.LevelIndexFromLevelStr(LevelStr)
                    ' Index 0 means the level string was not recognised, so the record goes to the
                    ' "Other" slot. Blank level strings are counted there without a message.
                    If LevelIndex = 0 Then
                        LevelIndex = LEVROUTX.LevelsMaxLevelIndex + 1
                        If LevelStr.Trim.Length > 0 Then SBuf.AppendLine("Unknown level " & SqdbRecord.LevelStr & " on record #" & CurrentRecIndex)
                    End If
                    ' 67108864 is 2^26, so Perm \ 2^26 keeps the top bits. For example, 201326592
                    ' \ 67108864 = 3, which gives PermInd 4.
                    PermInd = SqdbRecord.Perm \ 67108864 + 1   '   0..0x3FFFFFF => 1, 0x4000000..0x7ffffff => 2, ...
                    ' The largest Integer gives 31 + 1 = 32, so 27 to 32 all collapse into slot
                    ' 27.
                    If PermInd > 26 Then
                        SBuf.AppendLine("Unknown formation on record #" & CurrentRecIndex)
                        PermInd = 27
                    End If
                    SortedPermCount(LevelIndex) += 1
                    FormCount(PermInd) += 1
                    ' The report prints count minus these, so the "NOT private" and "NOT proof"
                    ' columns hold records with bit 2 or bit 4 clear.
                    If SqdbRecord.FlagMask And 4 Then
                        NotProofCount(LevelIndex) += 1
                        NotProoffFormCount(PermInd) += 1
                    End If
                    If SqdbRecord.FlagMask And 2 Then
                        NotPrivateCount(LevelIndex) += 1
                        NotPrivFormCount(PermInd) += 1
                    End If
                    If SqdbRecord.UseCount <> 0 Then
                        UsedCount(LevelIndex) += 1
                        UsedFormCount(PermInd) += 1
                    End If
                    ' "Created by" counts records whose UserId equals the current user.
                    If SqdbRecord.UserId = USERROUTX.CurrentUserId Then
                        OwnedCount(LevelIndex) += 1
                        OwnedFormCount(PermInd) += 1
                    End If

                End If
                ' The gauge maximum is SqdbDatabaseNRec4, so the record index is used directly as
                ' progress.
                Gg.GaugeValue = CurrentRecIndex
            Loop
            ' On cancel no report text is built and nothing is shown, but the database is still
            ' closed below.
            If Not Gg.IsCancelled Then
                SBuf.AppendLine("Statistics for database " & SQDBRT2X.SqdbDatabaseName)
                SBuf.AppendLine(NorleniaMisc.GetTimeStampStr("dd-MMM-yy", 0))
                SBuf.AppendLine()
                CurrentUserName = USERROUTX.UserNameFromUserId(USERROUTX.CurrentUserId, 0)
                SBuf.AppendLine("         # of       NOT      NOT             Created by")
                SBuf.AppendLine("Level   records   private   proof   # used   " & CurrentUserName)
                SBuf.AppendLine()
                TotalCount = 0
                TotalProofCount = 0
                TotalSortedCount = 0
                TotalUsedCount = 0
                TotalOwnedCount = 0

                ' Real levels print only when their count is above zero. The last pass, for
                ' "Other", clears ViewAllSorted when empty, which suppresses that row.
                ViewAllSorted = True
                For LevelIndex = 1 To LEVROUTX.LevelsMaxLevelIndex + 1
                    If LevelIndex <= LEVROUTX.LevelsMaxLevelIndex Then
                        LevelStrToDisplay = " " & LEVROUTX.LevelIndToLevelStr(LevelIndex, 0)
                    Else
                        If SortedPermCount(LevelIndex) <= 0 Then
                            ViewAllSorted = False
                        Else
                            LevelStrToDisplay = "Other"
                        End If
                    End If

                    If ViewAllSorted And (SortedPermCount(LevelIndex) > 0) Then
                        SBuf.Append(LevelStrToDisplay & " ")
                        SBuf.Append(" " & JustifyRoutX.RightJustify(SortedPermCount(LevelIndex).ToString, 6) & "   ")
                        SBuf.Append("  " & JustifyRoutX.RightJustify((SortedPermCount(LevelIndex) - NotPrivateCount(LevelIndex)).ToString, 6) & "  ")
                        SBuf.Append(" " & JustifyRoutX.RightJustify((SortedPermCount(LevelIndex) - NotProofCount(LevelIndex)).ToString, 6) & "   ")
                        SBuf.Append(JustifyRoutX.RightJustify(UsedCount(LevelIndex).ToString, 5) & "    ")
                        SBuf.AppendLine(" " & JustifyRoutX.RightJustify(OwnedCount(LevelIndex).ToString, 6))


                        TotalCount += SortedPermCount(LevelIndex)
                        TotalProofCount += NotProofCount(LevelIndex)
                        ' TotalSortedCount accumulates the bit-2 counts here, so the Total row
                        ' matches the per-row "NOT private" column.
                        TotalSortedCount += NotPrivateCount(LevelIndex)
                        TotalUsedCount += UsedCount(LevelIndex)
                        TotalOwnedCount += OwnedCount(LevelIndex)
                    End If
                Next
                SBuf.AppendLine()
                    SBuf.Append("Total ")
                    SBuf.Append(" " & JustifyRoutX.RightJustify(TotalCount.ToString, 6) & "   ")
                    SBuf.Append("  " & JustifyRoutX.RightJustify((TotalCount - TotalSortedCount).ToString, 6) & "  ")
                    SBuf.Append(" " & JustifyRoutX.RightJustify((TotalCount - TotalProofCount).ToString, 6) & "   ")
                    SBuf.Append(JustifyRoutX.RightJustify(TotalUsedCount.ToString, 5) & "    ")
                    SBuf.AppendLine(" " & JustifyRoutX.RightJustify(TotalOwnedCount.ToString, 6))
                SBuf.AppendLine()
                SBuf.AppendLine()

                SBuf.AppendLine(DeleteCount & " record(s) are marked to be deleted.")
                SBuf.AppendLine()

                SBuf.Append("Database is ")
                ' TotalCount now equals all non-deleted records, since only zero rows were
                ' skipped. Example: 90 of 120 gives 75.00. With TotalCount 0 the division yields
                ' NaN or Infinity rather than an exception.
                Pct = PermSortedNRec / TotalCount * 100
                SBuf.Append(JustifyRoutX.RightJustify(Format(Pct, "##0.00"), 6))
                SBuf.Append(" % sorted.  (")
                SBuf.Append(PermSortedNRec & " / ")
                SBuf.AppendLine(TotalCount & ")")
                SBuf.AppendLine()

                SBuf.Append("Database is ")
                ' This uses the bit-4 total over all counted records. Example: 30 of 120 gives
                ' 25.00.
                Pct = TotalProofCount / TotalCount * 100
                SBuf.Append(JustifyRoutX.RightJustify(Format(Pct, "##0.00"), 6))
                SBuf.Append(" % proofread.  (")
                SBuf.Append(TotalProofCount & " / ")
                SBuf.AppendLine(TotalCount & ")")
                SBuf.AppendLine()
                SBuf.AppendLine()

                SBuf.AppendLine("                        # of       NOT      NOT             Created by")
                SBuf.AppendLine("Formation              records   private   proof   # used   " & CurrentUserName)
                SBuf.AppendLine()
                ' Totals are reset and rebuilt from the formation counts. They reach the same
                ' record total, because every non-deleted record landed in one slot.
                TotalCount = 0
                TotalProofCount = 0
                TotalSortedCount = 0
                TotalUsedCount = 0
                TotalOwnedCount = 0
                ViewAllSorted = True
                ' Unlike the level table, rows 1 to 26 print even with a zero count. Only row 27
                ' is hidden when empty.
                For PermLevelIndList = 1 To NumPerms
                    If PermLevelIndList = NumPerms Then
                        If FormCount(PermLevelIndList) <= 0 Then
                            ViewAllSorted = False
                        Else
                            LevelStrToDisplay = "Unknown Formation  "
                        End If
                    Else
                        ' Names are padded and cut to 20 characters to keep the columns aligned.
                        LevelStrToDisplay = Mid(SqdbDisplayRecordX.SqdbFormationName(PermLevelIndList) & Space(20), 1, 20)
                    End If
                    If ViewAllSorted Then
                        SBuf.Append(LevelStrToDisplay & " ")
                        SBuf.Append(" " & JustifyRoutX.RightJustify(FormCount(PermLevelIndList).ToString, 6) & "   ")
                        SBuf.Append("  " & JustifyRoutX.RightJustify((FormCount(PermLevelIndList) - NotPrivFormCount(PermLevelIndList)).ToString, 6) & "  ")
                        SBuf.Append(" " & JustifyRoutX.RightJustify((FormCount(PermLevelIndList) - NotProoffFormCount(PermLevelIndList)).ToString, 6) & "   ")
                        SBuf.Append(JustifyRoutX.RightJustify(UsedFormCount(PermLevelIndList).ToString, 5) & "    ")
                        SBuf.AppendLine(" " & JustifyRoutX.RightJustify(OwnedFormCount(PermLevelIndList).ToString, 6))

                        TotalCount += FormCount(PermLevelIndList)
                        TotalProofCount += NotProoffFormCount(PermLevelIndList)
                        TotalSortedCount += NotPrivFormCount(PermLevelIndList)
                        TotalUsedCount += UsedFormCount(PermLevelIndList)
                        TotalOwnedCount += OwnedFormCount(PermLevelIndList)
                    End If
                Next
                SBuf.AppendLine()
                    SBuf.Append("Total                ")
                    SBuf.Append(" " & JustifyRoutX.RightJustify(TotalCount.ToString, 6) & "   ")
                    SBuf.Append("  " & JustifyRoutX.RightJustify((TotalCount - TotalSortedCount).ToString, 6) & "  ")
                    SBuf.Append(" " & JustifyRoutX.RightJustify((TotalCount - TotalProofCount).ToString, 6) & "   ")
                    SBuf.Append(JustifyRoutX.RightJustify(TotalUsedCount.ToString, 5) & "    ")
                    SBuf.AppendLine(" " & JustifyRoutX.RightJustify(TotalOwnedCount.ToString, 6))
            End If
            SQDBRT2X.SqdbDatabaseClose()
            ' SendComplete is reused to remember the cancel state after the gauge is released.
            SendComplete = Gg.IsCancelled
            Gg.EndForm()
            Gg = Nothing
            If SendComplete = False Then
                MYMSGBOXX.MyTextViewerOwner(frmMain, 666, -1, MyMsgBox2X.MMB2.ME, "Statistics for " & SQDBRT2X.SqdbDatabaseName & " database", "", SBuf.ToString, "", 12800, 0, 0)
            End If
        Catch exErr As Exception
            If Gg IsNot Nothing Then
                SQDBRT2X.SqdbDatabaseClose()
                Gg.EndForm()
                Gg = Nothing
            End If
            ExceptionRout.ExceptionMessage(exErr, "")
        End Try
    End Sub

End Module
