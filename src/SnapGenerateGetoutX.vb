Option Strict Off
Option Explicit On
Module SnapGenerateGetoutX

    ''' <summary>
    ''' Asks for a snapshot record range, loads the call sequences from GETOUT.GEN, and tries each
    ''' sequence on each usable snapshot. Every sequence that matches is appended to NEWGO.DAT.
    ''' Scanned records are marked with FlagMask bit 1 unless cancelled.
    ''' </summary>
    Public Sub SnapGenerateGetout()

        Dim GengoEndRec4 As Integer
        Dim GengoStartRec4 As Integer
        Dim GengoProcPreviousFlag As Boolean
        Dim LastRecordRead As Integer
        Dim LastRecordRead4 As Integer
        Dim ErFlag As Boolean
        Dim OutFile As Integer
        Dim PermFlag As Boolean
        Dim I22 As Short
        Dim MirrorRec As Integer
        Dim IPass As Integer
        Dim GoodFlag As Boolean
        Dim NGetout As Integer
        Dim ICount1 As Integer
        Dim ICount3 As Integer
        Dim Short1 As Short
        Dim GBoolean As Boolean
        Dim Pa As ExecuteCall1X.FoundInfoRecord
        Dim KF(8) As Short
        Dim XAdj1 As Short
        Dim XAdj2 As Short
        Dim KZ2 As Short
        Dim KE(8) As Short
        Dim ICallNew As Short
        Dim Temp As String
        Dim Temp2 As String
        Dim JStop(4) As Short
        Dim JStart(4) As Short
        Dim TDay As Integer
        Dim TMonth As Integer
        Dim TYear As Integer
        Dim CallList(20) As Short
        Dim HandleList(20) As Short
        Dim DR2 As DatabaseCsdsX.StateDataRecord
        Dim DeltaP As Single
        Dim I2Foreign As Short
        Dim FormIndex As Integer
        Dim Symmetric As Boolean
        Dim GoFile As String
        Dim CallListx(20) As String
        Dim NTIFZ1 As Integer
        Dim I As Integer
        Dim KA As Integer
        Dim ICall1 As Integer
        Dim NGroup As Integer
        Dim J2 As Integer
        Dim IPerson As Integer
        Dim IZ15 As Integer
        Dim ICol As Integer
        Dim K3 As Integer
        Dim IPass2 As Integer
        Dim I2 As Integer
        Dim ICount2 As Integer
        Dim TCount As Integer
        Dim NewCount2 As Integer
        Dim NZKase As Integer
        Dim ColMin As Integer
        Dim NScanCount As Integer
        Dim Ngetout2 As Integer
        Dim NewGoCount As Integer
        Dim Sqdb1UpperRecordLast As Integer
        Dim ICall As Integer
        Dim TextCount As Integer
        Dim KZ3 As Integer
        Dim MirrorChecked As Boolean
        Dim ProcessFlag As Boolean
        Dim ForceFlag As Boolean
        Dim WriteFlag As Boolean
        Dim HApprox As Short
        Dim StatusBarPercent As Short
        Dim StatusBarPercent2 As Short
        Dim Outfilename As String
        Dim TempMsg As String
        Dim DR1 As DatabaseCsdsX.StateDataRecord
        Dim DS3 As DatabaseCsdsX.StateDataRecord
        Dim SD As DatabaseCsdsX.SnapDataRecord
        Dim SR As DatabaseCsdsX.SnapshotRecord
        Dim NewSd As DatabaseCsdsX.SnapDataRecord
        Dim SR2 As DatabaseCsdsX.SnapshotRecord
        Dim SQDBrecord As DatabaseCsdsX.SquaredbRecord
        Dim Jist(8) As Short
        Dim CallM2(18) As Short
        Dim NewTypeA(30) As Short
        Dim CallM(20) As String
        Dim ReturnValue As MsgBoxResult

        DR2.Initialize()
        DR1.Initialize()
        DS3.Initialize()

        Dim CallMatchingXEQ As ExecuteCall1X.XEQ
        Dim FrmInProgress2Obj As frmInProgress2
        Dim Ip2Array(,) As Short
        Dim Ip2IindexArray() As Integer
        Dim GTemp As Short
        Dim ExecuteCallRecordObj As ExecuteCall1X.ExecuteCallRecord
        Dim TempException As Exception
        '
        ' This procedure generates GETOUTS from the snapshots database
        '   and adds them to the "NEWGO" database.
        '
        ' First, get parameters.
        Try

            Dim x2 As New frmSnapGenerateGetouts
            x2.ShowDialog()
            ReturnValue = x2.ReturnValue
            ' Parameters are copied only on OK. Any other result exits before any file is opened.
            If ReturnValue = MsgBoxResult.Ok Then
                GengoEndRec4 = x2.GengoEndRec4
                GengoStartRec4 = x2.GengoStartRec4
                GengoProcPreviousFlag = x2.GengoProcPreviousFlag
            End If
            x2 = Nothing
            If ReturnValue <> MsgBoxResult.Ok Then Exit Sub

            FrmInProgress2Obj = New frmInProgress2
            With FrmInProgress2Obj
                .Ip2Mask = 4175
                .Ip2Caption = "Getout Generation"
                .Ip2Explanation = "Generating getouts from snapshot records" & vbCrLf & "in range " & GengoStartRec4 & " to " & GengoEndRec4 & "." & vbCrLf & "Output database is NEWGO."
                .Ip2Prose1 = "Processing snapshot record #"
                .Ip2Value1 = ""
                .Ip2Prose2 = "NEWGO records generated ="
                .Ip2Value2 = "0"
                .Ip2Prose3 = "ITry ="
                .Ip2Value3 = "0"
                .Ip2Prose4 = "IGetout ="
                .Ip2Value4 = "0"
                .Show(My.Forms.frmMain)
            End With

            ' Lets the progress form paint before the file reading begins.
            DoEvents()

            '
            ' Then fetch the data.
            '
            Dim DimX As Integer = 10

            ' Both arrays are used from index 1 upward. Rows 1 to 5 of Ip2Array hold up to five
            ' handles per sequence, and columns are added 10 at a time.
            ReDim Ip2IindexArray(DimX)
            ReDim Ip2Array(5, DimX)
            Dim Ip2UpperLimit As Integer = 0
            GoFile = FolderAndFilename(AppDataFolderX.AppDataFolder, "GETOUT.GEN")
            OpenFile(GoFile, LastRecordRead, 36, -1, ErFlag, 0)
            If ErFlag Then Exit Sub

            GTemp = 0
            ' Layout as read: a Short count, and when the count is 1 to 5, a Boolean enable flag
            ' followed by that many Short handles. A count of -1 stops reading. Any other count
            ' consumes only itself.
            Try
            Do While Not EOF(LastRecordRead) And Not (GTemp = -1)
                FileGet(LastRecordRead, GTemp, -1)
                If GTemp >= 1 And GTemp <= 5 Then
                    FileGet(LastRecordRead, GBoolean, -1)
                    If GBoolean Then
                        Ip2UpperLimit += 1
                        ' The arrays grow before the write, so Ip2UpperLimit always indexes an
                        ' existing column. Example: the 11th enabled sequence raises DimX from 10
                        ' to 20.
                        If Ip2UpperLimit > DimX Then
                            DimX += 10
                            ReDim Preserve Ip2IindexArray(DimX)
                            ReDim Preserve Ip2Array(5, DimX)
                        End If
                        Ip2IindexArray(Ip2UpperLimit) = GTemp
                    End If
                    ' Handles of a disabled sequence are still read, so the file stays positioned
                    ' at the next count.
                    For I = 1 To GTemp
                        FileGet(LastRecordRead, Short1, -1)
                        If GBoolean Then
                            ' A stored 630 is kept as 679, the same handle the mirror pass puts at
                            ' the front at 546.
                            If Short1 = 630 Then
                                Short1 = 679
                            End If
                            Ip2Array(I, Ip2UpperLimit) = Short1
                        End If
                    Next I
                End If
            Loop
            Finally
                FileClose(LastRecordRead)
            End Try

            Outfilename = FolderAndFilename(GetoutFolder, "NEWGO.DAT")

            OpenFile(Outfilename, OutFile, 513, 270, ErFlag, 0)
            If ErFlag Then Exit Sub

            ' Counts whole 270-byte records, and new records are appended after them. Example: a
            ' 2700-byte file holds 10 records, so the first new record is number 11.
            Sqdb1UpperRecordLast = CInt(LOF(OutFile) \ 270)
            TDay = Today.Day
            TMonth = Today.Month
            TYear = Today.Year
            NewGoCount = 0
            ' The range is inclusive. Example: records 100 to 199 are 100 records.
            DeltaP = GetDeltaPercent(GengoEndRec4 - GengoStartRec4 + 1)
            StatusBarPercent = 0
            NScanCount = 0
            Ngetout2 = 0

            ' Starts one below the range, because the loop increments before reading. GengoEndRec4
            ' itself is processed.
            LastRecordRead4 = GengoStartRec4 - 1
            FrmInProgress2Obj.Refresh()
            Do While LastRecordRead4 < GengoEndRec4 And Not FrmInProgress2Obj.Ip2CancelFlag
                LastRecordRead4 = LastRecordRead4 + 1
                SR = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, LastRecordRead4)
                SnapDbRout.SnapLastRecProcessed4 = LastRecordRead4
                With FrmInProgress2Obj.lblValue1
                    .Text = LastRecordRead4.ToString
                    .Refresh()
                End With

                '
                ' Check for bad data in the snapshot record.
                '
                ForceFlag = True
                If Not GengoProcPreviousFlag And (SR.FlagMask And 1) <> 0 Then
                    ForceFlag = False
                ElseIf (SR.FlagMask And 4) <> 0 Then
                    ForceFlag = False
                ElseIf (SR.FlagMask And 1024) <> 0 Then
                    ForceFlag = False
                ElseIf SR.NPosition <> 4 And SR.NPosition <> 8 Then
                    ForceFlag = False
                ElseIf (SR.FlagMask And 64) = 0 And SR.NPosition = 8 Then
                    ForceFlag = False
                ElseIf (SR.FlagMask And 32) <> 0 Then
                    ' This is the center-resolve-ambigous flag.
                    ForceFlag = False
                ElseIf SR.HandleArray(1) = 1463 Then
                    ' Don't process "RESOLVE FORCE" (1)
                    ForceFlag = False
                ElseIf SR.NPosition = 4 Then
                    ' We also no-no on certain calls with constructs in them.
                    If (SR.FlagMask And 2) <> 0 Then
                        ForceFlag = False
                    ElseIf (SR.FlagMask And 256) <> 0 Then
                        ForceFlag = False
                    Else
                        Select Case SR.HandleArray(1)
                            Case 481, 694, 1884, 1885, 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026, 1951, 1952, 1953, 1954, 1972
                                ForceFlag = False ' Don't process Moving Grid Experiment or Relay the Grids.
                        End Select
                    End If
                End If

                ' A 4-dancer record is tried in 2 orientations with bit 64 and in 4 orientations
                ' without it. An 8-dancer record is tried once.
                If ForceFlag Then
                    If SR.NPosition = 4 Then
                        If (SR.FlagMask And 64) <> 0 Then
                            ColMin = 2
                        Else
                            ColMin = 4
                        End If
                    Else
                        ColMin = 1
                    End If
                    MirrorChecked = False

                    '
                    ' Process two or four sub formations.
                    '
                    For ICol = 1 To ColMin
                        ProcessFlag = True
                        ' SD is rebuilt from SR on every column, so the rotations below total
                        ' ICol-1 and do not add up across columns.
                        SD = SnapRecToSnapData(SR)
                        If SR.NPosition = 4 Then
                            For I = 1 To ICol - 1
                                SnapDataConvertByRotating(SD)
                            Next I
                            ' The four dancers become couples 1, 1, 2, 2 with sexes 0, 1, 0, 1.
                            IPerson = 0
                            For I = 1 To 2
                                For J2 = 1 To 2
                                    IPerson = IPerson + 1
                                    SD.Couple(IPerson) = I
                                    If J2 = 1 Then
                                        SD.Sex(IPerson) = 0
                                    Else
                                        SD.Sex(IPerson) = 1
                                    End If
                                Next J2
                            Next I
                            ' Shifts the before and after X values separately so that the smallest
                            ' of each becomes 1. Example: -3, -1, 1, 3 become 1, 3, 5, 7. The
                            ' start value 20000 fits in a Short.
                            XAdj1 = 20000
                            XAdj2 = 20000
                            For I = 1 To 4
                                If SD.BefX(I) < XAdj1 Then
                                    XAdj1 = SD.BefX(I)
                                End If
                                If SD.AftX(I) < XAdj2 Then
                                    XAdj2 = SD.AftX(I)
                                End If
                            Next I
                            For I = 1 To 4
                                SD.BefX(I) = SD.BefX(I) - XAdj1 + 1
                                SD.AftX(I) = SD.AftX(I) - XAdj2 + 1
                            Next I
                            ' Dancers 5 to 8 copy dancers 1 to 4 turned half around: X and Y are
                            ' negated, facings are reversed, and couples are raised by 2 with
                            ' wrap-around, so 1 becomes 3 and 2 becomes 4. After the shift above
                            ' the original X values are 1 or more, so the copies always have X of
                            ' -1 or less and never share a spot with an original.
                            For I = 5 To 8
                                IPerson = I - 4
                                SD.Couple(I) = SD.Couple(IPerson) + 2
                                If SD.Couple(I) > 4 Then SD.Couple(I) = SD.Couple(I) - 4
                                SD.Sex(I) = SD.Sex(IPerson)
                                SD.BefFacing(I) = FacingGetOpposite(SD.BefFacing(IPerson))
                                SD.BefRoll(I) = SD.BefRoll(IPerson)
                                SD.BefX(I) = -SD.BefX(IPerson)
                                SD.BefY(I) = -SD.BefY(IPerson)
                                SD.AftFacing(I) = FacingGetOpposite(SD.AftFacing(IPerson))
                                SD.AftRoll(I) = SD.AftRoll(IPerson)
                                SD.AftX(I) = -SD.AftX(IPerson)
                                SD.AftY(I) = -SD.AftY(IPerson)
                                SD.AftActive(I) = SD.AftActive(IPerson)
                            Next I
                        End If

                        '
                        ' Process one sub formation.
                        '
                        SnapDataToStateData(SD, DS3, SNAPROUTX.EnumBeforeAfter.BEFORE)
                        ' Only formations that are symmetric before the call are used.
                        Symmetric = FormationIsSymmetric(DS3, 0)
                        If Not Symmetric Then ProcessFlag = False
                        '
                        ' Insure that everybody has 0 roll before the call.
                        '
                        If ProcessFlag Then
                            For I = 1 To 8
                                If SD.BefRoll(I) <> 0 Then ProcessFlag = False
                            Next I
                        End If
                        '
                        ' Find the opposite array.
                        '
                        If ProcessFlag Then
                            ' Jist pairs each dancer with another. Later loops set the facing of
                            ' the lower-indexed dancer of each pair and derive the partner's from
                            ' it.
                            GetOppositeArray(SD.AftX, SD.AftY, Jist, SD.NPosition)
                        End If

                        '
                        ' Convert the TO (after the call) people into state
                        ' data records.
                        '
                        If ProcessFlag Then
                            ' These are trial facings, used only to check that the before
                            ' positions give a perm number. -1 rejects this column.
                            For I = 1 To 8
                                If I < Jist(I) Then
                                    KE(I) = 2
                                Else
                                    KE(I) = 0
                                End If
                            Next I
                            For I = 1 To 8
                                DS3.Couple(I) = SD.Couple(I)
                                DS3.Sex(I) = SD.Sex(I)
                                DS3.X(I) = SD.BefX(I)
                                DS3.Y(I) = SD.BefY(I)
                                DS3.Facing(I) = KE(I)
                            Next I
                            KZ3 = StateDataToPermNumber(DS3, PermFlag)
                            If KZ3 = -1 Then ProcessFlag = False
                        End If

                        If ProcessFlag Then
                            ' The snapshot's own handles (ICount1 of them) are placed before each
                            ' sequence in the saved handle list and in the name.
                            SnapRecExtractHandleList(SR, ICount1, HandleList)

                            '
                            ' Find the starting scan list.
                            '
                            TCount = 1
                            ICount2 = 0
                            HApprox = 15
                            For I = 1 To 8
                                If I < Jist(I) Then
                                    Select Case SD.BefFacing(I)
                                        Case 253, 254
                                            TCount = TCount * 2
                                            ICount2 += 1
                                            JStart(ICount2) = HApprox
                                            JStop(ICount2) = HApprox
                                            HApprox = HApprox - 1
                                        Case 255
                                            TCount = TCount * 4
                                            ICount2 += 1
                                            JStart(ICount2) = HApprox - 1
                                            JStop(ICount2) = HApprox
                                            HApprox = HApprox - 2
                                    End Select
                                End If
                            Next I
                            '
                            ' Find out whether a mirror record is needed.
                            '
                            If Not MirrorChecked Then
                                MirrorChecked = True
                                ' With flag 128, a second pass always runs. MirrorRec is then set
                                ' positive, so the 679 prefix at 544 and 620 is not added. Without
                                ' the flag, a second pass runs only when no mirror record is found
                                ' and one can exist. A found mirror record keeps IPass at 1.
                                If (SR.FlagMask And 128) <> 0 Then
                                    IPass = 2
                                    MirrorRec = 111111111
                                Else
                                    IPass = 1
                                    SnapFindMirrorRec(LastRecordRead4, MirrorRec)
                                    If MirrorRec <= 0 Then
                                        SnapSeeIfMirrorRecordCanExist(SR, GoodFlag)
                                        If GoodFlag Then IPass = 2
                                    End If
                                End If
                            End If
                            '
                            ' Here, we try to generate a getout.
                            '
                            IPass2 = 0
                            Do While IPass2 < IPass And Not FrmInProgress2Obj.Ip2CancelFlag  ' 1 means Don't try to generate a REVERTED column, 2 means try to generate it
                                IPass2 = IPass2 + 1
                                If IPass2 = 2 Then
                                    ' SD is mirrored in place. It is rebuilt from SR at 260 for
                                    ' the next column, so the mirroring does not carry over.
                                    SnapDataConvertToMirror(SD)
                                End If

                                With FrmInProgress2Obj
                                    With .lblProse3
                                        .Text = "ITry (Max=" & TCount & ") ="
                                        .Refresh()
                                    End With
                                    With .lblValue4
                                        .Text = ""
                                        .Refresh()
                                    End With
                                End With

                                K3 = 0
                                Do While K3 < TCount And Not FrmInProgress2Obj.Ip2CancelFlag
                                    K3 = K3 + 1
                                    With FrmInProgress2Obj.lblValue3
                                        .Text = K3.ToString
                                        .Refresh()
                                    End With

                                    ' KZ2 runs from 0 to TCount-1, so every combination of the
                                    ' choice fields set up at 358-378 is tried once. IFld2 reads
                                    ' each dancer's value from KZ2 using that dancer's
                                    ' JStart/JStop.
                                    KZ2 = K3 - 1
                                    KA = 0
                                    For I = 1 To 8
                                        If I < Jist(I) Then
                                            Select Case SD.BefFacing(I)
                                                Case 254
                                                    KA = KA + 1
                                                    ICallNew = IFld2X.IFld2(JStart(KA), JStop(KA), KZ2)
                                                    If ICallNew = 0 Then
                                                        KE(I) = 0
                                                    Else
                                                        KE(I) = 2
                                                    End If

                                                Case 253
                                                    KA = KA + 1
                                                    ICallNew = IFld2X.IFld2(JStart(KA), JStop(KA), KZ2)
                                                    If ICallNew = 0 Then
                                                        KE(I) = 3
                                                    Else
                                                        KE(I) = 1
                                                    End If

                                                Case 255
                                                    KA = KA + 1
                                                    Select Case IFld2X.IFld2(JStart(KA), JStop(KA), KZ2)
                                                        Case 0
                                                            KE(I) = 0
                                                        Case 1
                                                            KE(I) = 2
                                                        Case 2
                                                            KE(I) = 1
                                                        Case Else
                                                            KE(I) = 3
                                                    End Select
                                                Case Else
                                                    KE(I) = SD.BefFacing(I)
                                            End Select
                                            ' When the after facing is also a choice code, it
                                            ' follows the facing chosen for before, so the
                                            ' dancer's facing is kept through the call.
                                            Select Case SD.AftFacing(I)
                                                Case 253, 254, 255
                                                    KF(I) = KE(I)
                                                Case Else
                                                    KF(I) = SD.AftFacing(I)
                                            End Select
                                        Else
                                            ' The other dancer of a pair gets the opposite of its
                                            ' partner's before and after facings. This depends on
                                            ' loop order: the partner has the lower index and was
                                            ' set earlier in this same pass.
                                            KE(I) = FacingGetOpposite(KE(Jist(I)))
                                            KF(I) = FacingGetOpposite(KF(Jist(I)))
                                        End If
                                    Next I
                                    For I = 1 To 8
                                        DS3.Couple(I) = SD.Couple(I)
                                        DS3.Sex(I) = SD.Sex(I)
                                        DS3.X(I) = SD.BefX(I)
                                        DS3.Y(I) = SD.BefY(I)
                                        DS3.Facing(I) = KE(I)
                                    Next I

                                    ' A facing combination with no perm number (-1) is skipped.
                                    KZ3 = StateDataToPermNumber(DS3, PermFlag) ' permuted form of KE
                                    If KZ3 <> -1 Then
                                        ' A second variant is tried when any active dancer has
                                        ' after roll 1 or 255. That variant applies the roll, adds
                                        ' handle 873 and appends " & Roll" to the name.
                                        NZKase = 1
                                        For I = 1 To 8
                                            If SD.AftActive(I) Then
                                                If SD.AftRoll(I) = 1 Or SD.AftRoll(I) = 255 Then
                                                    NZKase = 2
                                                End If ' roll seen before action
                                            End If
                                        Next I
                                        For IZ15 = 1 To NZKase
                                            NTIFZ1 = 0
                                            Do While NTIFZ1 < Ip2UpperLimit And Not FrmInProgress2Obj.Ip2CancelFlag
                                                NTIFZ1 = NTIFZ1 + 1
                                                With FrmInProgress2Obj.lblValue4
                                                    .Text = NTIFZ1.ToString
                                                    .Refresh()
                                                End With

                                                ' DR2 is rebuilt from the snapshot's after state for
                                                ' every sequence, because the group loop overwrites
                                                ' it with each result.
                                                DR2.NDancer = 8
                                                DR2.OrigNDancer = 8
                                                DR2.HexFlag = False
                                                DR2.RotationValue = 0
                                                DR2.CircularFlag = False
                                                For I = 1 To 8
                                                    DR2.Couple(I) = SD.Couple(I)
                                                    DR2.Sex(I) = SD.Sex(I)
                                                    DR2.X(I) = SD.AftX(I)
                                                    DR2.Y(I) = SD.AftY(I)
                                                    DR2.Facing(I) = KF(I)
                                                    DR2.Roll(I) = SD.AftRoll(I)
                                                    If IZ15 = 2 Then ' roll seen
                                                        If SD.AftActive(I) Then
                                                            ProcessIntrinsic.ExecuteRoll(DR2.Facing(I), DR2.Roll(I))
                                                        End If ' dancer rolled
                                                    End If
                                                    DR2.Active(I) = True
                                                Next I
                                                ' A sequence is split into groups. Handles are
                                                ' gathered until one whose call type is "N", or
                                                ' until the sequence ends, and each group is
                                                ' executed as one call. Example: three handles where
                                                ' the first two are not type "N" form a single group
                                                ' of three.
                                                ICall = Ip2IindexArray(NTIFZ1)
                                                ICall1 = 0
                                                NGroup = 0
                                                WriteFlag = True
                                                Do While ICall1 < ICall And Not FrmInProgress2Obj.Ip2CancelFlag
                                                    ICall1 = ICall1 + 1
                                                    I2 = 1
                                                    CallList(I2) = Ip2Array(ICall1, NTIFZ1)
                                                    Temp = Csds2X.ListDatabase.HandleToCallType(CallList(I2))
                                                    Do While Temp <> "N"
                                                        If ICall1 >= ICall Then
                                                            Temp = "N"
                                                        Else
                                                            ICall1 = ICall1 + 1
                                                            I2 = I2 + 1
                                                            CallList(I2) = Ip2Array(ICall1, NTIFZ1)
                                                            Temp = Csds2X.ListDatabase.HandleToCallType(CallList(I2))
                                                        End If
                                                    Loop
                                                    ' Clears entries left in CallList by a longer
                                                    ' earlier group.
                                                    For I = I2 + 1 To 20
                                                        CallList(I) = 0
                                                    Next I
                                                    ' The header (the mirror prefix, the snapshot's own
                                                    ' handles, and the roll stop) goes into CallM2 only
                                                    ' once per sequence. WriteFlag is cleared at 711
                                                    ' after the first group.
                                                    If WriteFlag Then
                                                        ICount3 = 0
                                                        If IPass2 = 2 Then ' this was a column having an opposite call
                                                            If MirrorRec <= 0 Then
                                                                ICount3 = ICount3 + 1
                                                                CallM2(ICount3) = 679
                                                            End If
                                                        End If
                                                        For I = 1 To ICount1 ' Save the flag stuff at the beginning.
                                                            ICount3 = ICount3 + 1
                                                            CallM2(ICount3) = HandleList(I)
                                                        Next I
                                                        If IZ15 = 2 Then     ' there is a stop after the movement due
                                                            ICount3 = ICount3 + 1 ' to a roll
                                                            CallM2(ICount3) = 873
                                                        End If
                                                    End If
                                                    ExecuteCallRecordObj = ExecuteCall1X.ExecuteCallInit("SnapGenerateGetout")
                                                    ' The rotation is reset before every call, since
                                                    ' ExecuteCall works on DR2 in place.
                                                    DR2.RotationValue = 0
                                                    CallMatchingXEQ = CType(&H1235L, ExecuteCall1X.XEQ)
                                                    ExecuteCall1X.ExecuteCall(ExecuteCallRecordObj, DR2, DR1, CallList, I2, Pa, CallMatchingXEQ)
                                                    ' A failed group sets ICall1 to ICall, which ends
                                                    ' this sequence. The write at 584 is inside the Else
                                                    ' branch, so nothing is saved for it.
                                                    If Not Pa.FoundFlag Then
                                                        ICall1 = ICall ' no match was found
                                                    Else
                                                        NGroup = NGroup + 1
                                                        Select Case CallList(1)
                                                            Case 1356 ' Rearrange output a little.
                                                                CallListx(NGroup) = "R.L.G."
                                                            Case 1429
                                                                CallListx(NGroup) = "L.A."
                                                            Case Else
                                                                CallListx(NGroup) = HandleListToCallName(CallList, I2)
                                                        End Select
                                                        For I = 1 To I2 ' Add on all the elements of the call.
                                                            ICount3 = ICount3 + 1
                                                            CallM2(ICount3) = CallList(I)
                                                        Next I
                                                        ' The result of each group becomes the starting
                                                        ' state of the next group.
                                                        For I = 1 To 8
                                                            DR2.X(I) = DR1.X(I)
                                                            DR2.Y(I) = DR1.Y(I)
                                                            DR2.Facing(I) = DR1.Facing(I)
                                                            DR2.Roll(I) = DR1.Roll(I)
                                                            DR2.Active(I) = DR1.Active(I)
                                                        Next I
                                                        ' A record is written only when the group that
                                                        ' matched was the last one in the sequence.
                                                        If ICall1 = ICall Then
                                                            ' Rereads the current snapshot record, since
                                                            ' SnapLastRecProcessed4 was set to it at 203.
                                                            SR2 = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, SnapDbRout.SnapLastRecProcessed4)
                                                            NewSd = SnapRecToSnapData(SR2)
                                                            For I = 1 To 8
                                                                DS3.Couple(I) = SD.Couple(I)
                                                                DS3.Sex(I) = SD.Sex(I)
                                                                DS3.X(I) = SD.BefX(I)
                                                                DS3.Y(I) = SD.BefY(I)
                                                                DS3.Facing(I) = KE(I)
                                                            Next I
                                                            '
                                                            ' Load the AFT couple numbers from the
                                                            ' next higher context.
                                                            '
                                                            For I = 1 To 8
                                                                J2 = 0
                                                                Do While J2 < 8
                                                                    J2 = J2 + 1
                                                                    If DR2.X(I) = NewSd.AftX(J2) Then
                                                                        If DR2.Y(I) = NewSd.AftY(J2) Then
                                                                            DS3.Couple(I) = NewSd.Couple(J2)
                                                                            DS3.Sex(I) = NewSd.Sex(J2)
                                                                            J2 = 8
                                                                        End If
                                                                    End If
                                                                Loop
                                                            Next I
                                                            ' The perm number is recomputed with the matched
                                                            ' couple and sex numbers. It is stored as the
                                                            ' record's Perm.
                                                            KZ3 = StateDataToPermNumber(DS3, PermFlag)

                                                            ' The first snapshot handle selects which text
                                                            ' substitution below applies.
                                                            I2Foreign = HandleList(1) 'for foreign call
                                                            For I = 1 To ICount1 ' save info at
                                                                NewTypeA(I) = HandleList(I) 'the beginning
                                                            Next I

                                                            ' This adds the same 679 prefix as 546, so the name
                                                            ' text matches the handle list. The entries are
                                                            ' shifted up one place to free slot 1.
                                                            NewCount2 = ICount1
                                                            If IPass2 = 2 Then
                                                                If MirrorRec <= 0 Then
                                                                    NewCount2 = NewCount2 + 1
                                                                    For I = NewCount2 To 2 Step -1
                                                                        NewTypeA(I) = NewTypeA(I - 1)
                                                                    Next I
                                                                    NewTypeA(1) = 679
                                                                End If
                                                            End If
                                                            '
                                                            ' Now deal with text.
                                                            '
                                                            Temp2 = HandleListToCallName(NewTypeA, NewCount2)
                                                            If IZ15 = 2 Then
                                                                Temp2 = Temp2.TrimEnd & " & Roll"
                                                            End If
                                                            ' 67108864 is 2^26, so FormIndex is KZ3 divided by
                                                            ' 2^26, plus one. Example: KZ3 = 134217728 gives
                                                            ' FormIndex 3.
                                                            FormIndex = KZ3 \ 67108864 + 1
                                                            Select Case I2Foreign
                                                                Case 1437
                                                                    Select Case FormIndex
                                                                        Case 6, 14, 15, 26
                                                                            ReplaceSubstring(Temp2, "Outer 4", "Outsides", 3)
                                                                        Case 2
                                                                            ReplaceSubstring(Temp2, "Outer 4", "Ends", 3)
                                                                    End Select
                                                                Case 1438
                                                                    If FormIndex = 26 Or FormIndex = 2 Then
                                                                        ReplaceSubstring(Temp2, "Center 4", "Centers", 3)
                                                                    End If
                                                                Case 1759
                                                                    If FormIndex = 3 Or FormIndex = 4 Or FormIndex = 12 Then
                                                                        ReplaceSubstring(Temp2, "Center-1x4", "Centers", 3)
                                                                    End If
                                                                Case 1761
                                                                    If FormIndex = 1 Or FormIndex = 3 Or FormIndex = 12 Then
                                                                        ReplaceSubstring(Temp2, "Non-Center-1x4", "Outsides", 3)
                                                                    End If
                                                                Case 1764
                                                                    If FormIndex = 1 Then
                                                                        ReplaceSubstring(Temp2, "Center-1x6", "Center 6", 3)
                                                                    End If
                                                                Case 1758
                                                                    If FormIndex = 8 Then
                                                                        ReplaceSubstring(Temp2, "Center-Diamond", "Centers", 3)
                                                                    End If
                                                            End Select
                                                            MakeStarSingle(Temp2)
                                                            ' Zeroes the unused CallM2 slots up to 18, the
                                                            ' number of Handl entries written.
                                                            For I = ICount3 + 1 To 18
                                                                CallM2(I) = 0
                                                            Next I

                                                            '
                                                            ' Fill up the SDBFILES record and write it out.
                                                            '
                                                            SQDBrecord = SqdbRecordInitialize()
                                                            ' CallM(1) holds the header name, followed by
                                                            ' one CallListx entry per group.
                                                            TextCount = 1
                                                            CallM(TextCount) = Temp2
                                                            For I = 1 To NGroup
                                                                TextCount = TextCount + 1
                                                                CallM(TextCount) = CallListx(I)
                                                            Next I
                                                            SqdbInsertText(SQDBrecord, CallM, TextCount, I22)
                                                            For I = 1 To 18
                                                                SQDBrecord.Handl(I) = CallM2(I)
                                                            Next I
                                                            ' Snapshot flag 8 carries over to NEWGO flag 2.
                                                            If (SR.FlagMask And 8) <> 0 Then
                                                                SQDBrecord.FlagMask = SQDBrecord.FlagMask Or 2
                                                            End If
                                                            SQDBrecord.LevelStr = LevelIndToLevelStr(HandleListToLevelIndex(CallM2, ICount3), 0)
                                                            SQDBrecord.UserId = -28087
                                                            SQDBrecord.Perm = KZ3
                                                            SQDBrecord.DayUsed = TDay
                                                            SQDBrecord.MonthUsed = TMonth
                                                            SQDBrecord.YearUsed = TYear
                                                            ' Records are appended one after another. This is
                                                            ' what makes the range shown at 751 correct.
                                                            Sqdb1UpperRecordLast = Sqdb1UpperRecordLast + 1
                                                            SqdbRecordWriteByFileUnitAndRecIndex(OutFile, SQDBrecord, Sqdb1UpperRecordLast)

                                                            NGetout = NGetout + 1
                                                            With FrmInProgress2Obj.lblValue2
                                                                .Text = NGetout.ToString
                                                                .Refresh()
                                                            End With

                                                            ' Every 20 writes, the output file is closed and
                                                            ' reopened, so records written so far are kept if
                                                            ' the run stops.
                                                            NewGoCount = NewGoCount + 1
                                                            If NewGoCount >= 20 Then
                                                                NewGoCount = 0
                                                                FileClose(OutFile)
                                                                OpenFile(Outfilename, OutFile, 1, 270, ErFlag, 0)
                                                                If ErFlag Then Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                    WriteFlag = False
                                                Loop
                                            Loop
                                        Next IZ15
                                    End If
                                Loop
                            Loop
                        End If
                    Next ICol
                    '
                    ' end of part for stuff done for each sub formation.
                    '
                    NScanCount = NScanCount + 1
                End If

                ' Every scanned record is marked with bit 1 unless the run was cancelled,
                ' including records rejected by the checks. A later run then skips it unless
                ' GengoProcPreviousFlag is set.
                If Not FrmInProgress2Obj.Ip2CancelFlag Then
                    If (SR.FlagMask And 1) = 0 Then
                        SR.FlagMask = SR.FlagMask Or 1

                        SnapDbRout.SnapshotRecordWrite(LastRecordRead4, SR, 0)
                    End If
                End If
                '
                ' Display the percent on the status bar.
                '
                Ngetout2 = Ngetout2 + 1
                ' Under Option Strict Off, the Single product is rounded into a Short. The form is
                ' updated only when the whole percent changes.
                StatusBarPercent2 = Ngetout2 * DeltaP
                If StatusBarPercent2 <> StatusBarPercent Then
                    StatusBarPercent = StatusBarPercent2
                    FrmInProgress2Obj.UpdatePercent(StatusBarPercent2)
                End If
            Loop

            FileClose(OutFile)

            FrmInProgress2Obj.ControlEnd()
            FrmInProgress2Obj.Close()
            FrmInProgress2Obj = Nothing

            TempMsg = Plural(Ngetout2, "snapshot record", 513) & "scanned." & vbCrLf & vbCrLf & Plural(NScanCount, "snapshot record", 513) & "processed." & vbCrLf & vbCrLf & Plural(NGetout, "getout", 513) & "added to NEWGO database."
            ' Example: with Sqdb1UpperRecordLast 110 and NGetout 10, the new records are 101 to
            ' 110.
            If NGetout > 0 Then TempMsg = TempMsg & vbCrLf & "(Records " & CStr(Sqdb1UpperRecordLast - NGetout + 1) & " to " & CStr(Sqdb1UpperRecordLast) & ")"
            MyMsgBox2NoReturn(TempMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Getout Generation", MyMsgBox2X.MMB2.[ME], 0, 0, 0, "", "", "")

            Exit Sub
        Catch TempException
            If OutFile <> 0 Then FileClose(OutFile)
            ExceptionMessage(TempException, "")
        Finally
            If FrmInProgress2Obj IsNot Nothing Then
                FrmInProgress2Obj.ControlEnd()
                FrmInProgress2Obj.Close()
            End If
        End Try

    End Sub
End Module
