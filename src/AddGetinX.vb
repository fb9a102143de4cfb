Imports System.Text
Imports Csds2.DatabaseCsdsX
Imports Microsoft.VisualBasic.FileSystem

Module ADDGETINX
   Private Const LEN_GETIN_TREE_RECORD As Integer = 88 'length of getin tree record in bytes
   Private Const GETIN_TREE_SIZE_TEXT As Integer = 80

   Public Structure GetinTreeRecord
      Dim NextPtr As Integer
      Dim SonPtr As Integer
      Dim Text As String
   End Structure

   Public Sub GetinTreeAddGetinsFromTree()
      Dim GetinTreeRec As New GetinTreeRecord
      Dim Ascend As Boolean
      Dim CallNames(10) As String
      Dim CallNames2(10) As String
      Dim StartBase5Index As Integer
      Dim EndBase5Index As Integer
      ' Lines, TData and TWorkNCols are indexed by tree level from 1 to 5, and NCols by level from
      ' 1 to 10.
      Dim Lines(5) As String
      Dim TWork As String
      Dim NewGetin As Boolean
      Dim KeepGoing As Boolean
      Dim DayNow As Integer
      Dim MonthNow As Integer
      Dim YearNow As Integer
      Dim StateDataX As New StateDataRecord
      StateDataX.Initialize()
      Dim TData(5) As StateDataRecord
      Dim TStateData As New StateDataRecord
      TStateData.Initialize()
      Dim TWorkNCol(20, 5) As Short
      Dim TWorkNCols(5) As Integer
      Dim NCols(10) As Integer
      Dim Column1IRec As Integer
      Dim PercentDelta As Single
      Dim ParseMsg As String = String.Empty
      Dim ExecuteCallOption As ExecuteCall1X.XEQ
      Dim SDR As New SquaredbRecord
      Dim SqdbRecord As New SquaredbRecord
      Dim TreeFileUnit As Integer
      Dim Text As String
      Dim Work(20) As Short
      Dim CheckBoxRightNow As Boolean
      Dim i As Integer
      Dim iCol As Integer
      Dim ReturnCode As Short
      Dim Walk As Integer
      Dim WalkTop As Integer
      Dim FoundInfo As New ExecuteCall1X.FoundInfoRecord
      Dim Match As Boolean
      Dim Msg As String
      Dim PercentNew As Short
      Dim NCol As Integer
      Dim NToDo As Integer
      Dim NAdded As Integer
      Dim NFound As Integer
      Dim NFoundMax As Integer
      Dim WorkN As Integer
      Dim bAbort As Boolean
      Dim CallRecognized As Boolean
      Dim PermNumber As Integer
      Dim SqdbFileUnit As Integer
      Dim HandleList(20) As Short
      Dim CallIndex As Integer
      Dim MustFlip As Boolean
      Dim TWork18(18) As Short

      Dim sb As New StringBuilder

      Dim GetinTreeRoot As New GetinTreeRecord
      Dim ExecuteCallData As ExecuteCall1X.ExecuteCallRecord
      Dim frm As frmInProgress2

      Try
         'Open database file.
         SQDBRT2X.SqdbDatabaseOpen("GETIN", 0, bAbort)
         If bAbort Then Exit Sub 'failsafe

         'Check existence of getin tree file.
         Text = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "GETINTREE.DAT")
         If NorleniaMisc.FileNotFound("", Text, "Getin Tree", 0) Then
            SqdbDatabaseClose()
            Exit Sub
         End If

         'Ask user whether to prompt if no standard call found when a branch is selected.
         Msg = "Pause for 'call not found' messages?"
         ' OkCancel (1) plus AbortRetryIgnore (2) gives 3, the value of YesNoCancel, so the dialog
         ' offers Yes, No and Cancel. Yes stops on calls that are not found, No skips them
         ' silently, and any other answer exits.
         Select Case MyMsgBox2X.MyMsgBox2(Msg,
                                          MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question,
                                          "Add Getins from Getin Tree",
                                          MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            Case MsgBoxResult.Yes : ExecuteCallOption = ExecuteCall1X.XEQ.CLEAR
            Case MsgBoxResult.No : ExecuteCallOption = ExecuteCall1X.XEQ.NO_PROMPT
            Case Else : SqdbDatabaseClose() : Exit Sub
         End Select

         frm = New frmInProgress2

         'Set up in-progress form.
         With frm
            .Ip2Mask = 71
            .Ip2Caption = "Generate getins using getin tree"
            .Ip2Explanation = ""
            .Ip2Prose1 = "Destination database ="
            .Ip2Value1 = "NEWGETIN"
            .Ip2Prose2 = "Number of records added ="
            .Ip2Value2 = "0"
            .Ip2Prose3 = "Total number of records ="
            .Ip2Value3 = "0"
            .Show(frmMain)
         End With 'frm
         NetMisc.DoEvents()

         'Open getin tree file.
         OpenFile(Text, TreeFileUnit, 5, LEN_GETIN_TREE_RECORD, bAbort, 0)
         If bAbort Then Exit Sub
         ' Records are fixed at 88 bytes: NextPtr (4), SonPtr (4) and 80 bytes of text. A file of
         ' 880 bytes holds 10 records, the root included.
         NToDo = Convert.ToInt32(LOF(TreeFileUnit) \ LEN_GETIN_TREE_RECORD)
         PercentDelta = NorleniaMisc.GetDeltaPercent(NToDo)
         NFound = 0

         'Open destination database file.
         Text = FileRoutX.FolderAndFilename(CSDS1.GetoutFolder, "NEWGETIN.DAT")
         OpenFile(Text, SqdbFileUnit, 1, 270, bAbort, 0)
         If bAbort Then
            FileClose(TreeFileUnit)
            SqdbDatabaseClose()
            frm.ControlEnd()
            frm.Close()
            Exit Sub
         End If
         ' NEWGETIN.DAT has 270-byte records. NFoundMax starts as the existing record count, and
         ' each new getin is written at the next index, so records are appended after existing
         ' ones.
         NFoundMax = Convert.ToInt32(LOF(SqdbFileUnit) \ 270)
         NAdded = 0
         With frm
            .lblValue2.Text = NAdded.ToString
            .lblValue3.Text = NFoundMax.ToString
         End With 'frm

         'Get current date.
         Dim tNow As Date
         tNow = Today
         DayNow = tNow.Day
         tNow = Today
         MonthNow = tNow.Month
         tNow = Today
         YearNow = tNow.Year

         'Generate 8 people square data record.
         StateDataX = StateDataRoutinesX.StateDataSquareUp(8, 0, False, False, 0)
         TData(0) = StateDataX
         Dim PercentOld As Int16 = 0

         ExecuteCallData = ExecuteCall1X.ExecuteCallInit("GenerateGetins")

         frm.Refresh()

         ' Record 1 is the root. Its text is unused and its NextPtr is the first line of level 1.
         ' NFound counts the root so that progress matches NToDo, which includes every record.
         GetinTreeRoot = GetinTreeRecordRead(TreeFileUnit, 1)
         NFound = NFound + 1

         WalkTop = 1
         NCols(WalkTop) = GetinTreeRoot.NextPtr
         KeepGoing = True
         ' This is a depth-first walk. NCols(level) holds the record index being visited at that
         ' level. The loop ends when climbing past level 1 sets NCols(1) to -1, or at once if the
         ' root has no next line.
         Do Until NCols(1) = -1 Or Not KeepGoing
            'Set tree pointer.
            Column1IRec = NCols(WalkTop)

            'Read getin tree record from file.
            GetinTreeRec = GetinTreeRecordRead(TreeFileUnit, Column1IRec)
            NFound = NFound + 1

            'Get base formation from which to execute the call on this line.
            StateDataX = DatabaseCsdsX.CopyOfStateDataRecord(TData(WalkTop - 1))

            'Skip this line if the base formation is not valid.
            If StateDataX.Couple(1) <> -1 Then
               TWork = GetinTreeRec.Text.TrimEnd
               Lines(WalkTop) = TWork

               'Update current call in call chain of display.
               sb.Length = 0
               For i = 1 To WalkTop
                  sb.Append(Lines(i))
                  If i <> WalkTop Then sb.AppendLine()
               Next i
               With frm.lblExplanation
                  .Text = sb.ToString
                  .Refresh()
               End With

               'Parse getin tree call.
               PARSCNAMX.ParseCallName(TWork, NCol, Work, CallIndex, CallRecognized, ParseMsg, MustFlip, 8)

               'If call not recognized then give up on that line.
               If Not CallRecognized Then
                  StateDataX.Couple(1) = -1

               Else
                  'Check if call is executable.
                  ExecuteCall1X.ExecuteCall(ExecuteCallData,
                                            StateDataX,
                                            TStateData,
                                            Work,
                                            NCol,
                                            FoundInfo,
                                            ExecuteCallOption)
                  If Not FoundInfo.FoundFlag Then
                     ' This is tested as a bit flag. With NO_PROMPT, an unfound call invalidates
                     ' this line and its subtree without asking.
                     If (ExecuteCallOption And ExecuteCall1X.XEQ.NO_PROMPT) Then
                        StateDataX.Couple(1) = -1
                     Else
                        'Ask whether to abort generating getins.
                        Select Case MyMsgBox2X.MyMsgBox2("Abort generating getins?",
                                                         MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2,
                                                         "",
                                                         MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                           Case MsgBoxResult.Yes
                              KeepGoing = False
                              frm.Ip2CancelFlag = True
                           Case Else : StateDataX.Couple(1) = -1
                        End Select
                     End If

                  Else
                     'Call was found and points resulting from executing the call are in TStateData.

                     'Get the standard perm of the resulting state data.
                     PermNumber = SQDBROUTX.StateDataToPermNumber(TStateData, CheckBoxRightNow)

                     'Copy the result of the call to be used as StateDataX in the next iteration.
                     StateDataX = DatabaseCsdsX.CopyOfStateDataRecord(TStateData)

                     'Save the call handles of this level.
                     TWorkNCols(WalkTop) = NCol
                     For i = 1 To NCol
                        TWorkNCol(i, WalkTop) = Work(i)
                     Next i

                     'Get the call handles of all levels so far.
                     For i = 1 To 18
                        TWork18(i) = 0
                     Next i
                     ' The handles of levels 1 to WalkTop are concatenated in tree order into
                     ' TWork18(1..18), and any beyond 18 are dropped. Unused slots stay 0, so the
                     ' 18-slot comparison below is exact. For example, levels with 3, 2 and 4
                     ' handles fill slots 1 to 9.
                     WorkN = 0
                     For i = 1 To WalkTop
                        For iCol = 1 To TWorkNCols(i)
                           If WorkN < 18 Then
                              WorkN = WorkN + 1
                              TWork18(WorkN) = TWorkNCol(iCol, i)
                              ' When CheckBoxRightNow is False, handles 1431 and 1432 are
                              ' exchanged. This is the same case in which SwapHeadsAndSides is
                              ' applied to the call names written below.
                              If Not CheckBoxRightNow Then
                                 Select Case TWork18(WorkN)
                                    Case 1431
                                       TWork18(WorkN) = 1432
                                    Case 1432
                                       TWork18(WorkN) = 1431
                                 End Select
                              End If
                           End If
                        Next iCol
                     Next i

                     ' A PermNumber of -1 writes nothing for this line, but its children are still
                     ' executed from the result.
                     If PermNumber <> -1 Then
                        'Check whether this getin is already in the database.
                        NewGetin = True
                        ' SqdbLocRange gives the record range for this perm in the database opened
                        ' as GETIN. A StartBase5Index of 0 or less means no record exists for the
                        ' perm, so the getin stays new. A record counts as a duplicate only if all
                        ' 18 handles match.
                        SQDBRT2X.SqdbLocRange(PermNumber, StartBase5Index, EndBase5Index)
                        If StartBase5Index > 0 Then
                           Walk = StartBase5Index - 1
                           Do While NewGetin And Walk < EndBase5Index
                              Walk = Walk + 1
                              SDR = SQDBRT2X.SqdbRecordReadByRecIndex(Walk)   'Current record in database.
                              Match = True
                              For i = 1 To 18
                                 If TWork18(i) <> SDR.Handl(i) Then Match = False
                              Next i
                              If Match Then
                                 'Getin has been made.
                                 NewGetin = False
                              End If
                           Loop
                        End If

                        If NewGetin Then
                           'Getin has not been made so write new record to file.
                           SqdbRecord = SQDBRT2X.SqdbRecordInitialize
                           For i = 1 To 10
                              CallNames(i) = ""
                              CallNames2(i) = ""
                           Next i
                           For i = 1 To WalkTop
                              For iCol = 1 To TWorkNCols(i)
                                 HandleList(iCol) = TWorkNCol(iCol, i)
                              Next iCol
                              CallNames(i) = PARSROUTX.HandleListToCallName(HandleList, TWorkNCols(i))
                              If CheckBoxRightNow = False Then MAKESTARX.SwapHeadsAndSides(CallNames(i))
                           Next i
                           MakeStarArray(CallNames, WalkTop)
                           iCol = 0
                           ' At most 10 names are passed on, and iCol is the count given to
                           ' SqdbInsertText.
                           For i = 1 To WalkTop
                              If iCol < 10 Then
                                 iCol = iCol + 1
                                 CallNames2(iCol) = CallNames(i)
                              End If
                           Next i
                           SqdbInsertText(SqdbRecord, CallNames2, iCol, ReturnCode)
                           For i = 1 To 18
                              SqdbRecord.Handl(i) = TWork18(i)
                           Next i
                           SqdbRecord.LevelStr = LEVROUTX.LevelIndToLevelStr(PARSROUTX.HandleListToLevelIndex(TWork18, Convert.ToInt16(WorkN)), 0)
                           SqdbRecord.UserId = -28087
                           SqdbRecord.Perm = PermNumber
                           SqdbRecord.DayUsed = Convert.ToInt16(DayNow)
                           SqdbRecord.MonthUsed = Convert.ToInt16(MonthNow)
                           SqdbRecord.YearUsed = Convert.ToInt16(YearNow)

                           'Write record to sqdb data file.
                           NFoundMax = NFoundMax + 1
                           SQDBRT2X.SqdbRecordWriteByFileUnitAndRecIndex(SqdbFileUnit, SqdbRecord, NFoundMax)

                           'Update In-Progress form.
                           NAdded = NAdded + 1
                           With frm
                              With .lblValue2
                                 .Text = NAdded.ToString
                                 .Refresh()
                              End With
                              With .lblValue3
                                 .Text = NFoundMax.ToString
                                 .Refresh()
                              End With
                           End With    'frm
                        End If   'NewGetin
                     End If  'PermNumber<>-1
                  End If  'FoundInfo.FoundFlag
               End If   'CallRecognized
            End If   'StateDataX.Couple(1)<>-1

            'Set resulting state data in array.
            TData(WalkTop) = StateDataX

            'Set up file-walking instructions.
            If GetinTreeRec.SonPtr <> -1 Then
               'Move one level down among lines whose common root is the line that was just read.
               WalkTop = WalkTop + 1
               NCols(WalkTop) = GetinTreeRec.SonPtr
            ElseIf GetinTreeRec.NextPtr <> -1 Then

               'Look for next line at this level.
               NCols(WalkTop) = GetinTreeRec.NextPtr
            Else

               'Go up one level of tree.
               Ascend = True
               Do While Ascend
                  Ascend = False
                  WalkTop = WalkTop - 1
                  If WalkTop > 0 Then
                     Column1IRec = NCols(WalkTop)
                     GetinTreeRec = GetinTreeRecordRead(TreeFileUnit, Column1IRec)
                     If GetinTreeRec.NextPtr <> -1 Then
                        'Next line on tree found on higher level.
                        NCols(WalkTop) = GetinTreeRec.NextPtr
                     Else

                        'Ascend higher until new file location found.
                        Ascend = True
                     End If
                  Else

                     'Getin tree walk has reached beyond the top level.
                     NCols(1) = -1
                  End If
               Loop
            End If

            'Update percent done.
            PercentNew = Convert.ToInt16(NFound * PercentDelta)
            If PercentNew <> PercentOld Then
               PercentOld = PercentNew
               frm.UpdatePercent(PercentNew)
            End If

            'Abort check.
            If frm.Ip2CancelFlag Then KeepGoing = False
         Loop

         'Close forms.
         frm.ControlEnd()
         frm.Close()
         frm = Nothing

         'Close getin tree file.
         FileClose(TreeFileUnit)

         'Close database file.
         FileClose(SqdbFileUnit)
         SqdbDatabaseClose()

         'Show final results on screen.
         Msg = PluralX.Plural(NAdded, "record", 512) + "added to NEWGETIN database."
         MyMsgBoxInfo(Msg)

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try

   End Sub

   Private Function GetinTreeRecordRead(ByVal FileUnit As Integer, ByVal IRec As Integer) As GetinTreeRecord
      Dim GetinTreeRec As New GetinTreeRecord
      Try
         Dim byArr(LEN_GETIN_TREE_RECORD - 1) As Byte
         NetMisc.WrapperFileGet(FileUnit, byArr, IRec)
         Dim ndx As Integer = 0
         GetinTreeRec.NextPtr = ByteArrayRoutX.ByteArrayExtractInt32Advance(byArr, ndx)
         GetinTreeRec.SonPtr = ByteArrayRoutX.ByteArrayExtractInt32Advance(byArr, ndx)
         GetinTreeRec.Text = ByteArrayRoutX.ByteArrayExtractStringAdvance(byArr, ndx, GETIN_TREE_SIZE_TEXT)
         ' The three fields must total exactly 88 bytes. Any other end position means the layout
         ' and LEN_GETIN_TREE_RECORD disagree.
         If ndx <> LEN_GETIN_TREE_RECORD Then CsdsX.CsdsMsgBoxSanityCheck("GetinTreeRecordRead", ndx, LEN_GETIN_TREE_RECORD)
      Catch ex As Exception
         ExceptionMessage(ex, "IRec = " & IRec)
      End Try
      Return GetinTreeRec
   End Function

   Private Sub GetinTreeRecordWrite(ByVal FileUnit As Integer, ByVal GetinTreeRec As GetinTreeRecord, ByVal IRec As Integer)
      Try
         ' Record numbers start at 1. Anything lower is refused with a message and nothing is
         ' written.
         If IRec < 1 Then
            MsgBox("GetinTreeRecordWrite - IRec=" & IRec)
            Exit Sub
         End If
         Dim byArr(LEN_GETIN_TREE_RECORD - 1) As Byte
         Dim ndx As Integer
         For ndx = 0 To LEN_GETIN_TREE_RECORD - 1
            byArr(ndx) = 0
         Next ndx
         ndx = 0
         ' The layout must match GetinTreeRecordRead: NextPtr, SonPtr, then the text in 80 bytes,
         ' ending at byte 88.
         ByteArrayRoutX.ByteArrayInsertInt32Advance(byArr, ndx, GetinTreeRec.NextPtr)
         ByteArrayRoutX.ByteArrayInsertInt32Advance(byArr, ndx, GetinTreeRec.SonPtr)
         ByteArrayRoutX.ByteArrayInsertStringAdvance(byArr, ndx, GetinTreeRec.Text, GETIN_TREE_SIZE_TEXT)
         FilePut(FileUnit, byArr, IRec)
         If ndx <> LEN_GETIN_TREE_RECORD Then CsdsX.CsdsMsgBoxSanityCheck("GetinTreeRecordWrite", ndx, LEN_GETIN_TREE_RECORD)
      Catch ex As Exception
         ExceptionMessage(ex, "IRec = " & IRec)
      End Try
   End Sub

   Public Sub GetinTreeDumpDatabase(ByVal OwnerForm As Form)
      Try
         'Locate getin tree file.
         Dim Filename As String = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "GETINTREE.DAT")
         If NorleniaMisc.FileNotFound("", Filename, "Getin Tree", 0) Then Exit Sub

         'Open file.
         Dim FileUnit As Integer
         Dim Abort As Boolean
         OpenFile(Filename, FileUnit, 5, LEN_GETIN_TREE_RECORD, Abort, 0)
         If Abort Then Exit Sub         'File not found

         'Open in-progress form.
         Dim TotalCount As Integer = Convert.ToInt32(LOF(FileUnit) \ LEN_GETIN_TREE_RECORD)
         Dim Caption As String = "Contents Of Getin Tree"
         Dim ip As New clsInProgress
         With ip
            .SetCallingForm(OwnerForm)
            .FormCaption = Caption
            .IpMessage = "Dumping contents of getin tree..."
            .CancelButtonVisible = True
            .GaugeVisible = True
            .MakeModal = True
            .GaugeMaxValue = TotalCount
            .BeginForm()
         End With    'ip

         Dim sb As New StringBuilder
         sb.AppendLine("Contents Of GETIN Tree")
         sb.AppendLine(NorleniaMisc.GetTimeStampStr("dd-MMM-yy", 0))
         sb.AppendLine()

         ' GiX(level) holds the next record index to print at that level, or -1 when that level is
         ' exhausted. Levels run from 1 to 7 so that GiX(Walk + 1) stays within 8.
         Dim GiX(8) As Integer
         Dim GetinTreeRec As GetinTreeRecord
         Dim NFound As Integer = 0
         ' Only the root's NextPtr is used. NFound starts at 1 for the root so the gauge can reach
         ' TotalCount.
         GiX(1) = GetinTreeRecordRead(FileUnit, 1).NextPtr
         Dim Walk As Integer = 1

         NFound = NFound + 1
         Do While Walk > 0 And Not ip.IsCancelled
            ip.TryDoEvents()
            ' An exhausted level returns to its parent level, whose entry already points at the
            ' parent's next sibling.
            If GiX(Walk) = -1 Then
               Walk = Walk - 1

            Else
               'Get next record in getin tree.
               GetinTreeRec = GetinTreeRecordRead(FileUnit, GiX(Walk))
               NFound = NFound + 1

               'Indent according to tree level.
               If Walk >= 2 Then
                  ' The indent is 3 spaces per level below the first: level 2 gets 3 spaces and
                  ' level 3 gets 6.
                  sb.Append(Space(3 * Walk - 3))
               End If

               sb.AppendLine(GetinTreeRec.Text.TrimEnd)

               ' The sibling goes to this level and the first son to the next, and the walk
               ' descends. If there is no son, the next pass returns at once. Each line is printed
               ' before its children, in stored order.
               GiX(Walk) = GetinTreeRec.NextPtr
               GiX(Walk + 1) = GetinTreeRec.SonPtr
               Walk = Walk + 1
            End If
            ip.GaugeValue = NFound
         Loop

         'Close file.
         FileClose(FileUnit)

         Dim Cancelled As Boolean = ip.IsCancelled
         ip.EndForm()
         ip = Nothing

         ' Nothing is shown after a cancel, even though part of the text was built.
         If Not Cancelled Then
            MyTextViewer(-1, -1, MyMsgBox2X.MMB2.NONE, Caption, "", sb.ToString, "", 12803, 64, 0)
         End If
         sb = Nothing

      Catch ex As Exception
         ExceptionMessage(ex, "")
      End Try
   End Sub

   ''' <summary>
   ''' Each selected 8-dancer call sequence contributes its first three calls as a path of up to
   ''' three levels. Siblings at each level are kept in ascending text order, so sequences with the
   ''' same leading calls share those lines and only the differing tail is added.
   ''' </summary>
   Public Sub GetinTreeUpdateFromSeqs()
      'Insert new getins from selected sequence index rec range into getin tree.
      Dim FileUnit As Integer
      Dim SelectOk As Boolean
      Dim FileNotOpen As Boolean
      Dim IoError As SeqIoRoutX.EnumSeqIoError
      Dim SeqType As Integer
      Dim CurRec As GetinTreeRecord   'Getin tree record.
      Dim NextRec As GetinTreeRecord
      Dim OneMorePass As Boolean
      Dim Name As String
      Dim RootRec As New GetinTreeRecord
      Dim SeqBaseIndex As Integer
      Dim EndIndex As Integer
      Dim FileExisted As Boolean
      Dim AlreadyThere As Boolean    'Flag that new lines were added to tree.
      Dim WalkInit As Boolean
      Dim TreeFilename As String
      Dim NScan As Integer
      Dim nLine As Integer
      Dim MoreSeqs As Boolean
      Dim ParsedTextLength As Integer
      Dim SeqBaseIndex_End As Integer
      Dim sdb As New clsSeqDatabase
      Dim Msg As String
      Dim WorkN As Integer
      Dim NCount As Integer
      Dim NLast As Integer
      Dim [NEW] As Integer
      Dim SeqDatabaseName As String
      Dim SqdbFirstRec As SeqFirstRecord
      Dim Walk As Integer
      Dim OneOrAll As New SeqRout2X.SeqOneOrAllRecord
      Dim SIR As SeqRecord
      Dim IndexNumber As Integer
      Dim NewGetinRec As Integer
      Dim frm As frmInProgress2
      Dim Refresher1 As clsRefresh
      Dim TextParse() As String

      Try
         'Show dialog allowing selection of a sequence-type database rec index range.
         SeqRout2X.SeqSelectOneOrAll(OneOrAll, SeqRout2X.EnumOneOrAllFrom.GetinTreeUpdateFromSeqs, SelectOk, SeqType)
         If Not SelectOk Then GoTo Finished

         Name = "Update Getin Tree using sequences"

         'Activate in-progress form.
         frm = New frmInProgress2
         With frm
            .Ip2Mask = 4111
            .Ip2Caption = Name
            .Ip2Explanation = "Extracting getins from " & AmpersandX.Ampersand(SeqRout2X.SeqSelectOneOrAllDescription(OneOrAll, 1))
            .Ip2Prose1 = "Sequence database ="
            .Ip2Value1 = ""
            .Ip2Prose2 = "Sequence index ="
            .Ip2Value2 = ""

            .Ip2Prose3 = "Sequences processed ="
            .Ip2Value3 = "0"
            .Ip2Prose4 = "Branches added ="
            .Ip2Value4 = "0"

            .Show(frmMain)
         End With    'frm
         NetMisc.DoEvents()

         TreeFilename = FileRoutX.FolderAndFilename(AppDataFolderX.AppDataFolder, "GETINTREE.DAT")
         FileExisted = NorleniaMisc.ExistFile(TreeFilename)

         'Open the getin tree file.
         OpenFile(TreeFilename, FileUnit, 1, LEN_GETIN_TREE_RECORD, FileNotOpen, 0)
         If FileNotOpen Then
            frm.ControlEnd()
            frm.Close()
            GoTo Finished
         End If

         ' Existence is tested before opening. For a file that was absent, record 1 is written as
         ' the root, with no next line, no son and blank text.
         If FileExisted Then
            NLast = Convert.ToInt32(LOF(FileUnit) \ LEN_GETIN_TREE_RECORD)
         Else

            'Construct tree root.
            NLast = 1
            RootRec.NextPtr = -1
            RootRec.SonPtr = -1
            RootRec.Text = Space(GETIN_TREE_SIZE_TEXT)
            GetinTreeRecordWrite(FileUnit, RootRec, NLast)
         End If

         'Save last record ptr prior to branch addition.
         [NEW] = NLast

         'Initialize.
         NCount = 0
         WalkInit = True

         'Get starting seq data base index.
         SeqBaseIndex = Csds2X.SeqDatabaseList.IndexFromDatabaseName(OneOrAll.DatabaseName)

         'Get ending seq data base index.
         If OneOrAll.AllDbFlag Then
            'All.
            SeqBaseIndex_End = Csds2X.SeqDatabaseList.NDatabase
         Else
            'Selected subset.
            SeqBaseIndex_End = SeqBaseIndex
         End If

         ' This is decremented because the loop increments before use.
         SeqBaseIndex = SeqBaseIndex - 1

         'Loop over all sequence databases.
         frm.Refresh()
         Refresher1 = New clsRefresh

         Do While SeqBaseIndex < SeqBaseIndex_End And Not frm.Ip2CancelFlag
            SeqBaseIndex = SeqBaseIndex + 1

            'Get data base name and open it.
            SeqDatabaseName = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(SeqBaseIndex)
            sdb.DatabaseOpen(SeqDatabaseName, SeqIoRoutX.EnumSeqIoMode.READ, IoError)

            'Get first record of database.
            SqdbFirstRec = sdb.FirstRecGet(0, IoError)

            'See if database is appropriate to process
            If SqdbFirstRec.IgnoreThisDbFlag Then GoTo TUFS_Loop_Bottom

            If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
               ' A database that is not for 8 dancers, or whose SeqType is not 0, gets the range 0
               ' to -1. Walk then starts at -1, so the sequence loop never runs.
               If SqdbFirstRec.NDancer <> 8 Then
                  IndexNumber = 0
                  EndIndex = -1
               Else
                  If SqdbFirstRec.SeqType = 0 Then
                     'Call sequence.
                     If OneOrAll.AllDbFlag Then
                        ' With all databases selected, only the first database processed starts at
                        ' the chosen index. The rest start at their own first sequence index.
                        If WalkInit Then
                           WalkInit = False
                           IndexNumber = OneOrAll.StartRecIndex4
                        Else
                           IndexNumber = SqdbFirstRec.StartSeqIndex
                        End If
                        EndIndex = SqdbFirstRec.EndSeqIndex
                     Else
                        IndexNumber = OneOrAll.StartRecIndex4
                        EndIndex = OneOrAll.EndRecIndex4
                     End If

                  Else
                     IndexNumber = 0
                     EndIndex = -1
                  End If
               End If

               'Show database name and index range.
               With frm.lblValue1
                  .Text = AmpersandX.Ampersand(SeqDatabaseName) & "  (" & IndexNumber & " to " & EndIndex & ")"
                  .Refresh()
               End With

               Walk = IndexNumber - 1
               MoreSeqs = Walk < EndIndex
               Do While MoreSeqs

                  Refresher1.TryDoEvents()

                  'Walk through seq file.
                  Walk = Walk + 1

                  'Save running count of processed sequences.
                  NCount = NCount + 1

                  With frm
                     'Show running count of sequences processed.
                     With .lblValue3
                        .Text = NCount.ToString
                        .Refresh()
                     End With

                     'Show current sequence record index.
                     With .lblValue2
                        .Text = Walk.ToString
                        .Refresh()
                     End With
                  End With    'frm

                  'Read seq database rec.
                  SIR = sdb.DataRecGet(Walk, IoError, 1)

                  'Get call text.
                  TextParse = SeqTextArrayFromSeqRec(SIR, 0)
                  ' TextParse(0) is not used as a call, so calls 1 to 3 exist only when the upper
                  ' bound is 3 or more.
                  WorkN = TextParse.Length - 1
                  If WorkN >= 3 Then
                     'Extract first 3 calls.
                     For NScan = 1 To 3
                        'Clean up the call by removing excess spaces.
                        PARSROUTX.ParseCleanStr(TextParse(NScan), 1)

                        ParsedTextLength = TextParse(NScan).Length
                        ' An empty call after cleaning drops the whole sequence, because WorkN of
                        ' 0 fails the test below.
                        If ParsedTextLength <= 0 Then
                           WorkN = 0
                        ElseIf ParsedTextLength < GETIN_TREE_SIZE_TEXT Then
                           ' Padding with spaces to 80 characters makes the text equal to the
                           ' stored space-filled field, so an existing line compares as equal
                           ' rather than as lower.
                           TextParse(NScan) = TextParse(NScan) + Space(GETIN_TREE_SIZE_TEXT - ParsedTextLength)
                        End If
                     Next NScan
                  End If

                  If WorkN >= 3 Then

                     'Begin at top of tree read record.
                     nLine = 1
                     CurRec = GetinTreeRecordRead(FileUnit, nLine)

                     AlreadyThere = False
                     NScan = 1
                     Do While NScan <= 3
                        ' At the end of a sibling chain the new line becomes the last sibling. The
                        ' old record is written with its new NextPtr before CurRec is reused for
                        ' the new line; reversing these steps would lose the link.
                        If CurRec.NextPtr = -1 Then
                           'No next line.  Add new record at end of this level.
                           NLast = NLast + 1
                           CurRec.NextPtr = NLast
                           GetinTreeRecordWrite(FileUnit, CurRec, nLine)

                           'Show running count of branches added.
                           With frm.lblValue4
                              .Text = (NLast - [NEW]).ToString
                              .Refresh()
                           End With

                           'Use new branch address.
                           nLine = NLast

                           'Add last record.
                           CurRec.Text = TextParse(NScan)
                           CurRec.NextPtr = -1
                           CurRec.SonPtr = -1
                           GetinTreeRecordWrite(FileUnit, CurRec, nLine)

                           NScan = NScan + 1

                           AlreadyThere = True
                        Else

                           'Read next line at this level.
                           NewGetinRec = CurRec.NextPtr
                           NextRec = GetinTreeRecordRead(FileUnit, NewGetinRec)

                           'Test whether scan line is lower (-1 result), same as (0 result), or higher (+1 result)
                           'in alphabetical order than the next line.
                           Select Case StrComp(TextParse(NScan), NextRec.Text, CompareMethod.Text)
                              Case 1
                                 'Scan call comes later in alphabet, so move on to the next line.
                                 nLine = NewGetinRec
                                 CurRec = NextRec

                              Case -1
                                 'Scan call does not appear in the tree.
                                 'Put it in before the next line and after the current line.
                                 NLast = NLast + 1
                                 CurRec.NextPtr = NLast
                                 GetinTreeRecordWrite(FileUnit, CurRec, nLine)

                                 'Show running count of branches added.
                                 With frm.lblValue4
                                    .Text = (NLast - [NEW]).ToString
                                    .Refresh()
                                 End With

                                 nLine = NLast
                                 CurRec.Text = TextParse(NScan)
                                 CurRec.NextPtr = NewGetinRec
                                 CurRec.SonPtr = -1
                                 GetinTreeRecordWrite(FileUnit, CurRec, nLine)

                                 NScan = NScan + 1
                                 AlreadyThere = True

                              Case Else
                                 'Scan call found in the tree, so move on to its successors.
                                 nLine = NewGetinRec
                                 CurRec = NextRec
                                 NScan = NScan + 1
                                 ' After a match, the next call is compared with the first son. A
                                 ' match descends again. A later call moves to that son, and the
                                 ' outer loop then continues along its NextPtr chain. An earlier
                                 ' call is inserted as the new first son.
                                 If NScan <= 3 Then

                                    'Iterate as long as the successor calls match the scan calls.
                                    OneMorePass = True
                                    Do While OneMorePass
                                       OneMorePass = False
                                       'Read first successor line.
                                       NewGetinRec = CurRec.SonPtr
                                       NextRec = GetinTreeRecordRead(FileUnit, NewGetinRec)
                                       If TextParse(NScan) > NextRec.Text Then
                                          'Move on to this line.
                                          nLine = NewGetinRec
                                          CurRec = NextRec
                                       ElseIf TextParse(NScan) = NextRec.Text Then
                                          'Move current line to this line for next iteration.
                                          nLine = NewGetinRec
                                          CurRec = NextRec
                                          NScan = NScan + 1
                                          If NScan <= 3 Then
                                             OneMorePass = True
                                          End If
                                       Else
                                          'Case where scan call is earlier in alphabet than successor.
                                          NLast = NLast + 1
                                          CurRec.SonPtr = NLast
                                          GetinTreeRecordWrite(FileUnit, CurRec, nLine)
                                          'Update In-Progress form.
                                          With frm.lblValue4
                                             .Text = (NLast - [NEW]).ToString
                                             .Refresh()
                                          End With
                                          nLine = NLast
                                          CurRec.Text = TextParse(NScan)
                                          CurRec.NextPtr = NewGetinRec
                                          CurRec.SonPtr = -1
                                          GetinTreeRecordWrite(FileUnit, CurRec, nLine)
                                          NScan = NScan + 1
                                          AlreadyThere = True
                                       End If
                                    Loop
                                 End If
                           End Select
                        End If

                        ' AlreadyThere is True once a line has been added here. That new line has
                        ' no sons, so each remaining call is added directly as the only son of the
                        ' one before it. If all three calls were found, nothing is written.
                        If AlreadyThere Then
                           'Add new getins from remaining calls that were not found in the tree.
                           Do While NScan <= 3
                              NLast = NLast + 1
                              CurRec.SonPtr = NLast
                              GetinTreeRecordWrite(FileUnit, CurRec, nLine)
                              'Update In-Progress form.
                              With frm.lblValue4
                                 .Text = (NLast - [NEW]).ToString
                                 .Refresh()
                              End With
                              nLine = NLast
                              CurRec.Text = TextParse(NScan)
                              CurRec.NextPtr = -1
                              CurRec.SonPtr = -1
                              GetinTreeRecordWrite(FileUnit, CurRec, nLine)
                              NScan = NScan + 1
                           Loop
                        End If
                     Loop
                  End If

                  'End of range or abort check.
                  If Walk >= EndIndex Then
                     MoreSeqs = False
                  ElseIf frm.Ip2CancelFlag Then
                     MoreSeqs = False
                  End If
               Loop
            End If

TUFS_Loop_Bottom:  'New seq file.
         Loop

         Refresher1 = Nothing

         'Close getin tree file.
         FileClose(FileUnit)

         'Close in-progress form.
         frm.ControlEnd()
         frm.Close()
         frm = Nothing

         'Show number of getins extracted.
         Msg = PluralX.Plural(NCount, "sequence", 512) & "processed." & vbNewLine & PluralX.Plural(NLast - [NEW], "branch", 514) & "added."
         MyMsgBox2NoReturn(Msg, MsgBoxStyle.Information, Name, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
      Catch ex As Exception
         If FileUnit > 0 Then FileClose(FileUnit)
         ExceptionMessage(ex, "")
      End Try
Finished:
      sdb.DatabaseClose()
      sdb = Nothing
   End Sub
End Module
