Option Strict Off
Option Explicit On

Module ADDREC2X
    Public Sub SnapRecCompare(ByRef SnapRec1 As SnapshotRecord, ByRef SnapRec2 As SnapshotRecord, ByRef FailReason As Short)
        '
        ' Compare two snapshot records to see if they are the same.
        ' The fail reason is returned as 0 if there is no difference, i.e., the records match.
        ' Otherwise, a positive value is returned indicating the first difference found.
        '
        Dim I As Integer
        Dim ExactHandleListMatch As Boolean
        '
        Dim J As Short
        '
        FailReason = -1
        Try
            '
            ' Compare record sizes
            '
            If SnapRec1.Version <> SnapRec2.Version Then
                FailReason = 1
                Exit Sub
            End If
            If SnapRec1.NHandl <> SnapRec2.NHandl Then
                FailReason = 2
                Exit Sub
            End If
            If SnapRec1.NMirHandl <> SnapRec2.NMirHandl Then
                FailReason = 3
                Exit Sub
            End If
            If SnapRec1.NPosition <> SnapRec2.NPosition Then
                FailReason = 4
                Exit Sub
            End If
            '
            ' Check all the data in the record.
            '
            For I = 1 To 16
                ' All 16 slots are compared whatever NPosition is, so unused slots must hold equal
                ' values in both records. Codes name the field, not the check order: facings,
                ' rolls and actions (8, 9, 12-14) are tested before coordinates (6, 7, 10, 11).
                If SnapRec1.DancerId(I) <> SnapRec2.DancerId(I) Then
                    FailReason = 5
                    Exit Sub
                End If
                If SnapRec1.BefFac(I) <> SnapRec2.BefFac(I) Then
                    FailReason = 8
                    Exit Sub
                End If
                If SnapRec1.BefRoll(I) <> SnapRec2.BefRoll(I) Then
                    FailReason = 9
                    Exit Sub
                End If
                If SnapRec1.AftFac(I) <> SnapRec2.AftFac(I) Then
                    FailReason = 12
                    Exit Sub
                End If
                If SnapRec1.AftRoll(I) <> SnapRec2.AftRoll(I) Then
                    FailReason = 13
                    Exit Sub
                End If
                If SnapRec1.AftAct(I) <> SnapRec2.AftAct(I) Then
                    FailReason = 14
                    Exit Sub
                End If
                If SnapRec1.BefX(I) <> SnapRec2.BefX(I) Then
                    FailReason = 6
                    Exit Sub
                End If
                If SnapRec1.BefY(I) <> SnapRec2.BefY(I) Then
                    FailReason = 7
                    Exit Sub
                End If
                If SnapRec1.AftX(I) <> SnapRec2.AftX(I) Then
                    FailReason = 10
                    Exit Sub
                End If
                If SnapRec1.AftY(I) <> SnapRec2.AftY(I) Then
                    FailReason = 11
                    Exit Sub
                End If
            Next I
            '
            For I = 1 To 3
                If SnapRec1.BefHexCcwRotPacked(I) <> SnapRec2.BefHexCcwRotPacked(I) Then
                    FailReason = 15
                    Exit Sub
                End If
                If SnapRec1.AftHexCcwRotPacked(I) <> SnapRec2.AftHexCcwRotPacked(I) Then
                    FailReason = 16
                    Exit Sub
                End If
            Next I
            '
            If SnapRec1.FlagMask <> SnapRec2.FlagMask Then
                FailReason = 17
                Exit Sub
            End If
            If SnapRec1.UnusedByte <> SnapRec2.UnusedByte Then
                FailReason = 18
                Exit Sub
            End If
            If SnapRec1.UnusedOne <> SnapRec2.UnusedOne Then
                FailReason = 19
                Exit Sub
            End If
            '
            ' The exact format of the handle list will not match in some cases.  We need to make
            ' an allowance for that possibility. For example,
            '
            ' 1   1   1   1
            ' 2       2 L 2
            ' 3   3   3   3
            ' 4       4 L 4
            '
            ' ----L---------
            '
            ' Here I worded a call in two ways, once saying "left triangular handclaps," and
            ' once specifying the action of the individual dancers.  The action is the same
            ' in both cases, but last-minute tweaking of the actions leads to a difference
            ' in the representation of the action.  Reduced to a single diagonal of each parity,
            ' the handle lists are exactly mirror images of each other.
            '
            ExactHandleListMatch = True
            ' All 20 slots of both lists are compared, not just the first NHandl. Any difference
            ' gives 20. Because this check comes last, any other field difference is reported
            ' instead.
            For J = 1 To 20
                If SnapRec1.HandleArray(J) <> SnapRec2.HandleArray(J) Then
                    ExactHandleListMatch = False
                End If
                If SnapRec1.MirHandleArray(J) <> SnapRec2.MirHandleArray(J) Then
                    ExactHandleListMatch = False
                End If
            Next J
            '
            If ExactHandleListMatch Then
                FailReason = 0
            Else
                FailReason = 20
            End If
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        End Try
    End Sub
    '
    Public Sub SnapFindMirrorRec(ByVal SnapRecIndex4 As Int32, ByRef MirrorRecIndex4 As Int32)
        '
        Dim SRec1 As SnapshotRecord
        ' Leaves MirrorRecIndex4 at -1 unless a stored record equals the mirror image of record
        ' SnapRecIndex4.
        Dim MirSRec1 As SnapshotRecord
        Dim SDRec1 As SnapDataRecord
        Dim TempSDRec1 As SnapDataRecord
        Dim I As Integer
        Dim FailReason As Short
        Dim TempNHandl As Integer
        Dim K As Integer
        Dim AllValid As Boolean
        Dim NHandl4(2) As Integer
        Dim AList(2) As Integer
        Dim StartI4 As Integer
        Dim AToUse As Integer
        Dim MirrorNHandl As Integer
        Dim MirrorHandleList(20) As Short
        '
        MirrorRecIndex4 = -1 ' assume mirror doesn't exist
        Try
            SRec1 = SnapshotRecordRead(SnapDbFile, SnapRecIndex4)
            ' SnapAddRec sets flag 128 when the handle list equals its mirror list, and then saves
            ' no separate mirror record.
            If (SRec1.FlagMask And 128) <> 0 Then Exit Sub
            If SRec1.NMirHandl <= 0 Then Exit Sub ' if mirror is not allowed (No Lines) or already unlined.
            SDRec1 = SnapRecToSnapData(SRec1)
            TempSDRec1 = CopyOfSnapDataRecord(SDRec1)

            ' SRec1 is turned into its mirror in place: positions through the snap data, then
            ' flags 2 and 256 swapped, then the handle lists and their counts swapped. This is how
            ' SnapAddRec builds the mirror record it saves, so an exact compare can find it.
            SnapDataConvertToMirror(TempSDRec1)
            SnapRecInsertFields(SRec1, TempSDRec1) 'after convert to mirror you convert back to sdr and then srec
            ' Only one of 2 and 256 is swapped. A record with neither keeps neither.
            If (SRec1.FlagMask And 2) <> 0 Then
                FlagUpdate(SRec1.FlagMask, 2, False)
                FlagUpdate(SRec1.FlagMask, 256, True)
            ElseIf (SRec1.FlagMask And 256) <> 0 Then
                FlagUpdate(SRec1.FlagMask, 2, True)
                FlagUpdate(SRec1.FlagMask, 256, False)
            End If
            TempNHandl = SRec1.NHandl
            SRec1.NHandl = SRec1.NMirHandl
            SRec1.NMirHandl = TempNHandl
            For K = 1 To 20
                TempNHandl = SRec1.HandleArray(K)
                SRec1.HandleArray(K) = SRec1.MirHandleArray(K)
                SRec1.MirHandleArray(K) = TempNHandl
            Next K

            MirrorNHandl = SRec1.NHandl
            For K = 1 To MirrorNHandl
                MirrorHandleList(K) = SRec1.HandleArray(K)
            Next K 'K
            ' Two ranges are searched, each running from the first index in NHandl4 to the last
            ' index in AList. One is the block SnapLocRange finds for the mirror list. The other
            ' is every record after SnapLastRecSorted4 up to the record count.
            Call SnapLocRange(NHandl4(1), AList(1), MirrorHandleList, MirrorNHandl, StartI4)
            ' With no block found, the last index falls one below the first, so that range is
            ' empty.
            If NHandl4(1) <= 0 Then AList(1) = NHandl4(1) - 1

            NHandl4(2) = SnapLastRecSorted4 + 1
            AList(2) = SnapshotDatabaseNRec4

            AllValid = False
            AToUse = 0
            ' AllValid is never set True, so both ranges are scanned in full. A later match
            ' replaces an earlier one.
            Do While (AToUse < 2) And Not AllValid
                AToUse = AToUse + 1
                I = NHandl4(AToUse) - 1
                Do While (I < AList(AToUse)) And Not AllValid
                    I = I + 1
                    ' The record itself is skipped, since it could equal its own mirror.
                    If I <> SnapRecIndex4 Then
                        MirSRec1 = SnapshotRecordRead(SnapDbFile, I)
                        Call SnapRecCompare(SRec1, MirSRec1, FailReason)
                        If FailReason = 0 Then
                            MirrorRecIndex4 = I
                        End If
                    End If
                Loop
            Loop
            '
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        End Try
    End Sub
    '
    Public Sub SnapEditCallName(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal RecIndex4 As Int32, ByVal MasterId4 As Int32, ByRef MirrorHandl() As Short, ByRef MirrorNHandl As Integer, ByVal MirrorRecIndex4 As Int32, ByRef PrivateFlag As Boolean, ByRef ProtectedFlag As Boolean, ByRef NoFuzzyFlag As Boolean, ByRef NonStandardFlag As Boolean, ByRef Priority As Short, ByRef MinNBeat As Short, ByRef MaxNBeat As Short, ByRef TagStr As String, ByRef ReturnValue As MsgBoxResult, ByVal MirrorRecordCanExistFlag As Boolean, ByVal OptionMask As Short)
        '
        Dim FromWhere4 As EnumFromTypes
        Dim I As Integer
        Dim Ecn As frmSnapEditCallName
        '        
        Try
            FromWhere4 = EnumFromTypes.Unknown
            'generates the call name from the handle list (all even dancers.)
            'dialog is shown to allow the user retrieved calls to check the name at viewrec time
            If (OptionMask And 1) <> 0 Then
                FromWhere4 = EnumFromTypes.SnapAddRec
            ElseIf (OptionMask And 2) <> 0 Then
                FromWhere4 = EnumFromTypes.SnapViewRecEditCallName
            ElseIf (OptionMask And 4) <> 0 Then
                FromWhere4 = EnumFromTypes.SnapViewClone
            End If

            Ecn = New frmSnapEditCallName
            Ecn.FromWhere = FromWhere4

            Ecn.EcnMirrorExistFlag = MirrorRecordCanExistFlag 'data that comes into the form
            Ecn.EcnRecIndex4 = RecIndex4
            Ecn.EcnMasterId4 = MasterId4
            Ecn.EcnMirrorRecIndex4 = MirrorRecIndex4
            Ecn.EcnPrivateFlag = PrivateFlag
            Ecn.EcnProtectedFlag = ProtectedFlag
            Ecn.EcnNoFuzzyFlag = NoFuzzyFlag
            Ecn.EcnNonStandardFlag = NonStandardFlag
            Ecn.EcnPriority = Priority
            Ecn.EcnMinNBeat = MinNBeat
            Ecn.EcnMaxNBeat = MaxNBeat
            Ecn.EcnTag = TagStr
            Ecn.EcnNHandl = NHandl
            Ecn.EcnMirrorNHandl = MirrorNHandl
            Ecn.VariantEcnHandl = Handl
            Ecn.VariantEcMirrorNHandl = MirrorHandl

            Ecn.ShowDialog()

            ReturnValue = Ecn.ReturnValue
            '
            If ReturnValue = MsgBoxResult.Ok Then
                PrivateFlag = Ecn.EcnPrivateFlag
                ProtectedFlag = Ecn.EcnProtectedFlag
                NoFuzzyFlag = Ecn.EcnNoFuzzyFlag
                NonStandardFlag = Ecn.EcnNonStandardFlag
                Priority = Ecn.EcnPriority
                MinNBeat = Ecn.EcnMinNBeat
                MaxNBeat = Ecn.EcnMaxNBeat
                TagStr = Ecn.EcnTag
                NHandl = Ecn.EcnNHandl
                MirrorNHandl = Ecn.EcnMirrorNHandl
                '
                For I = 1 To 20
                    Handl(I) = Ecn.VariantEcnHandl(I)
                    MirrorHandl(I) = Ecn.VariantEcMirrorNHandl(I)
                Next I
            End If

            Ecn.Dispose()
            Ecn = Nothing
            '
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        Finally
            If Ecn IsNot Nothing Then Ecn.Dispose()
        End Try
        '
    End Sub
    '
    Enum EnumFromTypes As Integer
        Unknown = 0
        SnapAddRec = 1
        SnapViewRecEditCallName = 2
        SnapViewClone = 3
    End Enum
    '
    Public Sub SnapAddRec(ByRef PassedSnapDataToAdd As SnapDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef CallName As String, ByRef RecordAddedFlag As Boolean)
        '
        Dim I As Integer
        Dim MirErr1 As Short
        Dim AllValid As Boolean
        Dim MirrorRecordCanExistFlag As Boolean
        Dim ExactHandleListMatch As Boolean
        Dim CName As String
        Dim Handl(20) As Short
        Dim NHandl As Integer
        Dim CloningIsPossibleFlag As Boolean
        Dim Rot As Boolean
        Dim TempSnapData As SnapDataRecord
        Dim Prv As Boolean, Prt As Boolean, NoFuz As Boolean, NonS As Boolean, ok1 As Boolean
        Dim AttrFlag1 As Boolean, AttrFlag2 As Boolean, AttrFlag3 As Boolean
        Dim SnapData1 As SnapDataRecord
        Dim NMirrorHandl As Integer
        Dim MirrorHandl(20) As Short
        Dim RecordAddedFlagloc As Boolean
        Dim ListIsDuplicate(20) As Boolean
        Dim Temp As Boolean
        Dim RValue As MsgBoxResult
        Dim NewSnapRec As SnapshotRecord, EditedSnapData As SnapDataRecord, Flags As Short
        Dim LCallName As String
        Dim Pri As Short, MinNBea1 As Short, MaxNBea1 As Short
        NewSnapRec = Nothing
        SnapData1 = Nothing
        EditedSnapData = Nothing
        TempSnapData = Nothing
        '
        RecordAddedFlag = False
        Try
            ' Handl holds 20 entries, so a longer list cannot be copied.
            If ((PassedNHandl < 1) Or (PassedNHandl > 20)) Then
                CName = "SnapAddRec -- PassedNHandl OUT OF RANGE:" & PassedNHandl
                Call MyMsgBoxExclamation(CName)
                Exit Sub
            End If
            NHandl = PassedNHandl
            ' The conversion below works on this local list, not on PassedHandl.
            For I = 1 To NHandl
                Handl(I) = PassedHandl(I)
            Next I
            TempSnapData = PassedSnapDataToAdd
            Call SnapDataConvertToNear(TempSnapData, Handl, NHandl, MirErr1)
            ' MirErr1 from SnapDataConvertToNear gives info about what sort of error has occurred.
            ' Now we don't really care whether the actual handle list is a valid one, since we are
            ' not studying it to get info.  All that we want to find out is whether it looks as though
            ' there are undesignated 3X3X3 formations possible so it may be worthwhile to generate the
            ' mirror handle list, and we want to find out whether cloning might possibly be possible or not.
            ' So here we ask only whether one or more lines exist in only one or the other of the handle
            ' lists (which exits only if we have something that we might conceivably want to modify due to
            ' the presence of undesignated 3X3X3 formations).
            Call HandleListToAttributeFlags(Handl, NHandl, AttrFlag1, AttrFlag2, AttrFlag3)
            '
            NewSnapRec.Initialize()
            NewSnapRec.FlagMask = 0 ' flag mask cleared
            NewSnapRec.UserId = CurrentUserId
            NewSnapRec.MasterUniqueId = 0
            NewSnapRec.MinNBeat = 0
            NewSnapRec.MaxNBeat = 0
            NewSnapRec.Tag = ""
            NewSnapRec.UnusedOne = ""
            NewSnapRec.TLM = ""
            Call SnapRecInsertFields(NewSnapRec, TempSnapData)
            Call SnapRecInsertHandleList(NewSnapRec, NHandl, Handl)
            Call SnapRecUpdateDependentFields(NewSnapRec)
            '

            Prv = False
            Prt = False
            NoFuz = False
            NonS = False
            Temp = False
            Rot = False
            Pri = 0
            MinNBea1 = 0
            MaxNBea1 = 0
            LCallName = ""
            AllValid = True
            ' Every path through the body sets AllValid False, so the edit dialog runs once. A
            ' cancelled edit exits, a cancelled name dialog exits without saving, and otherwise
            ' the record is saved.
            Do While AllValid
                Call SnapEditRec(NewSnapRec, ok1, -1)
                If Not ok1 Then 'ok1 is false if cancel is clicked; bail out of everything
                    AllValid = False
                Else
                    EditedSnapData = SnapRecToSnapData(NewSnapRec) '  put back in the information from the original record.
                    ' These bit values must match those written into Flags below.
                    Prv = ((NewSnapRec.FlagMask And 8) <> 0)
                    Prt = ((NewSnapRec.FlagMask And 2048) <> 0)
                    NoFuz = ((NewSnapRec.FlagMask And 4096) <> 0)
                    NonS = ((NewSnapRec.FlagMask And 8192) <> 0)
                    Temp = ((NewSnapRec.FlagMask And 16384) <> 0)
                    Rot = ((NewSnapRec.FlagMask And 512) <> 0)
                    Pri = NewSnapRec.Priority
                    MinNBea1 = NewSnapRec.MinNBeat
                    MaxNBea1 = NewSnapRec.MaxNBeat
                    LCallName = NewSnapRec.Tag
                    ' This is decided from the edited record, so changes made in the dialog count.
                    SnapSeeIfMirrorRecordCanExist(NewSnapRec, MirrorRecordCanExistFlag)

                    If MirrorRecordCanExistFlag Then

                        SnapData1 = CopyOfSnapDataRecord(EditedSnapData)

                        ' Generate the proper handle list for when cloning takes place.
                        Call SnapDataConvertToMirror(SnapData1)
                        Call HandleListToMirrorHandleList(Handl, NHandl, 20, MirrorHandl, NMirrorHandl)
                    End If
                    '
                    RecordAddedFlagloc = True
                    If MirrorRecordCanExistFlag Then
                        ' -1 indices mean no stored record yet. Option 1 marks the caller as
                        ' SnapAddRec.
                        Call SnapEditCallName(Handl, NHandl, -1, -1, MirrorHandl, NMirrorHandl, -1, Prv, Prt, NoFuz, NonS, Pri, MinNBea1, MaxNBea1, LCallName, RValue, True, 1)
                        If RValue <> MsgBoxResult.Ok Then ' if the call name editing was canceled
                            NMirrorHandl = 0
                            RecordAddedFlagloc = False
                            AllValid = False
                        ElseIf NMirrorHandl >= 1 Then ' in this case call names have been entered.
                            For I = 1 To TempSnapData.NPosition 'and paste in the name.
                                ListIsDuplicate(I) = True
                            Next I
                            Call NormalizeIdentifiers(MirrorHandl, NMirrorHandl, SnapData1.NPosition, SnapData1.NPosition, _
                                    SnapData1.HexFlag, SnapData1.Couple, SnapData1.Sex, SnapData1.BefFacing, _
                                    SnapData1.BefX, SnapData1.BefY, SnapData1.BefHexCcwRot, ListIsDuplicate)
                        End If
                    End If

                    If RecordAddedFlagloc Then
                        ' Cloning needs a nonempty mirror list that differs from Handl. Identical
                        ' lists set flag 128 instead, and only one record is saved.
                        CloningIsPossibleFlag = False
                        If MirrorRecordCanExistFlag Then
                            If NMirrorHandl > 0 Then
                                CloningIsPossibleFlag = True
                                ' ExactHandleListMatch is set only on this path. Otherwise it
                                ' keeps its default False, and flag 128 stays clear.
                                If NHandl <> NMirrorHandl Then
                                    ExactHandleListMatch = False
                                Else
                                    ExactHandleListMatch = True
                                    For I = 1 To NHandl
                                        If Handl(I) <> MirrorHandl(I) Then ExactHandleListMatch = False
                                    Next I
                                    'all above is list are the same.
                                    If ExactHandleListMatch Then CloningIsPossibleFlag = False
                                End If
                            End If
                        End If
                        ' Flags is built fresh, so no other bit of NewSnapRec.FlagMask reaches the
                        ' saved record.
                        Flags = 0
                        Call FlagUpdate(Flags, 8, Prv)
                        Call FlagUpdate(Flags, 2048, Prt)
                        Call FlagUpdate(Flags, 4096, NoFuz)
                        Call FlagUpdate(Flags, 8192, NonS)
                        Call FlagUpdate(Flags, 128, ExactHandleListMatch)
                        Call FlagUpdate(Flags, 16384, Temp)
                        Call FlagUpdate(Flags, 512, Rot)

                        ' Need to remember whether call was Left or Right line, so flag mirror phantom lines as such, alone.
                        '
                        If (NewSnapRec.FlagMask And 2) <> 0 Then
                            Call FlagUpdate(Flags, 2, True)
                        ElseIf (NewSnapRec.FlagMask And 256) <> 0 Then
                            Call FlagUpdate(Flags, 256, True)
                        End If
                        ' Without cloning, SnapSaveNewRecord stores NMirHandl as -1 unless
                        ' NMirrorHandl is -2. SnapFindMirrorRec returns at once for such records.
                        Call SnapSaveNewRecord(NHandl, Handl, CloningIsPossibleFlag, NMirrorHandl, MirrorHandl, Flags, Pri, MinNBea1, MaxNBea1, LCallName, EditedSnapData)
                        RecordAddedFlag = True
                        If CloningIsPossibleFlag Then ' save the second, mirror record, for undesignated 3X3X3 mode, usually.
                            Flags = 0
                            Call FlagUpdate(Flags, 8, Prv)
                            Call FlagUpdate(Flags, 2048, Prt)
                            Call FlagUpdate(Flags, 4096, NoFuz)
                            Call FlagUpdate(Flags, 8192, NonS)
                            Call FlagUpdate(Flags, 128, ExactHandleListMatch)
                            Call FlagUpdate(Flags, 16384, Temp)
                            Call FlagUpdate(Flags, 512, Rot)
                            ' As above, need to remember which sort of line call was.  But in the mirror record,
                            ' reverse the "mirror" and not "mirror" flags.
                            '
                            If (NewSnapRec.FlagMask And 2) <> 0 Then
                                Call FlagUpdate(Flags, 256, True)
                            ElseIf (NewSnapRec.FlagMask And 256) <> 0 Then
                                Call FlagUpdate(Flags, 2, True)
                            End If
                            ' The pair cross-references: this record's main list is MirrorHandl
                            ' and its mirror list is Handl, with the mirrored data in SnapData1.
                            ' Saved second, it takes the index after the first.
                            Call SnapSaveNewRecord(NMirrorHandl, MirrorHandl, CloningIsPossibleFlag, NHandl, Handl, Flags, Pri, MinNBea1, MaxNBea1, LCallName, SnapData1)
                        End If
                        AllValid = False
                    End If
                End If
            Loop
            '
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        End Try
    End Sub
    '
    Public Sub SnapSeeIfMirrorRecordCanExist(ByRef SnapRec As SnapshotRecord, ByRef MirrorRecordCanExistFlag As Boolean)
        '
        Dim Ireal As Integer
        ' Returns False whenever the second attribute flag of the handle list is True. Otherwise
        ' AttrFlag1 True forces True. Failing that, the result stays False only if both match
        ' attempts set FailFlag, after-rolls agree through N, and M equals N.
        Dim TempNHandl As Integer
        Dim TempHandl(20) As Short
        Dim SDTemp As SnapDataRecord
        Dim SDTemp2 As SnapDataRecord
        Dim TempNHandl2 As Integer
        Dim Ok As Boolean
        Dim AttrFlag1 As Boolean
        Dim AttrFlag3 As Boolean
        Dim FoundMatchFlag As Boolean
        Dim TempState As StateDataRecord
        '
        Dim M() As Integer, N() As Integer
        Dim FailFlag As Boolean
        '
        TempState = New StateDataRecord
        TempState.Initialize()
        '
        ReDim M(16), N(16)
        MirrorRecordCanExistFlag = False
        Try
            Call SnapRecExtractHandleList(SnapRec, TempNHandl2, TempHandl)
            Call HandleListToAttributeFlags(TempHandl, TempNHandl2, AttrFlag1, Ok, AttrFlag3)
            '
            If Not Ok Then
                SDTemp = SnapRecToSnapData(SnapRec)
                SDTemp2 = CopyOfSnapDataRecord(SDTemp)
                Call SnapDataConvertToMirror(SDTemp2)
                ' TempState gets the mirrored before-positions with rolls zeroed, to be matched
                ' against the unmirrored data.
                For Ireal = 1 To SnapRec.NPosition
                    TempState.X(Ireal) = SDTemp2.BefX(Ireal)
                    TempState.Y(Ireal) = SDTemp2.BefY(Ireal)
                    TempState.Facing(Ireal) = SDTemp2.BefFacing(Ireal)
                    TempState.Roll(Ireal) = 0
                Next Ireal

                TempNHandl = SnapRec.NPosition + 1
                Call SnapSeeIfMatch(SDTemp, TempState, M, TempNHandl, FoundMatchFlag, FailFlag, 1)
                If FailFlag Then
                    TempNHandl = SnapRec.NPosition + 1
                    Call SnapSeeIfMatch(SDTemp, TempState, N, TempNHandl, FoundMatchFlag, FailFlag, 1)
                    If FailFlag Then
                        For Ireal = 1 To SnapRec.NPosition
                            If SDTemp2.AftRoll(Ireal) <> SDTemp.AftRoll(N(Ireal)) Then
                                FailFlag = False
                            End If
                        Next Ireal
                    End If
                    If FailFlag Then
                        For Ireal = 1 To SnapRec.NPosition
                            If M(Ireal) <> N(Ireal) Then
                                FailFlag = False
                            End If
                        Next Ireal
                    End If
                End If
                If AttrFlag1 Then
                    FailFlag = False
                End If
                '
                If Not FailFlag Then
                    MirrorRecordCanExistFlag = True
                End If
            End If
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        End Try
    End Sub
    '
    Public Sub SnapSaveNewRecord(ByVal NHandl As Integer, ByRef Handl() As Short, ByVal MirrorRecordExistsFlag As Boolean, ByVal MirrorNHandl As Integer, ByRef MirrorHandl() As Short, ByVal Flags As Short, ByVal Priority As Short, ByVal MinNBeat As Short, ByVal MaxNBeat As Short, ByVal TagStr As String, ByRef SnapData As SnapDataRecord)
        '
        Dim SRec1 As SnapshotRecord
        ' Appends one record at index SnapshotDatabaseNRec4 + 1.
        Dim I As Integer
        Dim Idum As Integer
        '
        Try
            SRec1 = New SnapshotRecord
            SRec1.Initialize()
            ' Every record written here carries this version. SnapRecCompare reports a version
            ' difference as reason 1 before anything else.
            SRec1.Version = -510
            Call SnapRecInsertHandleList(SRec1, NHandl, Handl)
            SRec1.FlagMask = Flags
            SRec1.Priority = Priority
            SRec1.MinNBeat = MinNBeat
            SRec1.MaxNBeat = MaxNBeat
            SRec1.Tag = TagStr
            Call SnapRecInsertFields(SRec1, SnapData)
            SRec1.UserId = CurrentUserId
            SRec1.TLM = Format(Now, "yyyy-MM-dd")
            '
            If MirrorRecordExistsFlag Then
                SRec1.NMirHandl = MirrorNHandl
                For I = 1 To MirrorNHandl
                    SRec1.MirHandleArray(I) = MirrorHandl(I)
                Next I
                ' Slots past the count are zeroed, because SnapRecCompare compares all 20.
                For Idum = MirrorNHandl + 1 To 20
                    SRec1.MirHandleArray(Idum) = 0
                Next Idum
            ElseIf (MirrorNHandl = -2) Then
                ' -2 is kept as given, and any other count without a mirror becomes -1. Both are 0
                ' or below, so SnapFindMirrorRec skips these records.
                SRec1.NMirHandl = -2
            Else
                SRec1.NMirHandl = -1
            End If
            ' The count is raised before the write, so the new index equals the new count. That
            ' places the record in the range SnapFindMirrorRec searches after SnapLastRecSorted4.
            SnapshotDatabaseNRec4 = SnapshotDatabaseNRec4 + 1
            Call SnapshotRecordWrite(SnapshotDatabaseNRec4, SRec1, 1)
            '
            Exit Sub
            '
        Catch Ex As Exception
            '
            ExceptionMessage(Ex, "")
            Exit Sub
        End Try
    End Sub
End Module
'
