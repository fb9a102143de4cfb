Module SNAPVIEWX

    Private Const REG_SNAPSHOT_MASTER As String = "SnapshotMasterRec"

    Public Sub DisplayCallNamesFromHandleList _
           (ByRef lblHandleName() As System.Windows.Forms.Label, _
            ByRef cmdDefinition() As System.Windows.Forms.Button, _
            ByRef ToolTip1 As System.Windows.Forms.ToolTip, _
            ByRef PassedHandl() As Short, _
            ByVal PassedNHandl As Integer)
        Dim CallName As String = String.Empty
        Dim DCenterX As Integer
        Dim DCenterY As Integer
        Dim NHandl As Integer
        Dim I As Short
        Try

            'blank all call names
            For I = 1 To 20
                lblHandleName(I).Visible = False
                cmdDefinition(I).Visible = False
            Next I

            NHandl = PassedNHandl
            If NHandl > 20 Then NHandl = 20

            'insert names in labels
            For I = 1 To CShort(NHandl)
                ' The labels stand in a column from the first label's place, a row per call.
                DCenterX = lblHandleName(I).Left : DCenterY = lblHandleName(1).Top + (I - 1) * (lblHandleName(1).Height + 6)
                CallName = Csds2X.ListDatabase.HandleToCallName(PassedHandl(I))
                With lblHandleName(I)
                    .Text = " " & AmpersandX.Ampersand(CallName) & "  [" & PassedHandl(I) & "] "
                    .Visible = True
                End With
                CenterRout.LabelMove(lblHandleName(I), DCenterX, DCenterY, -1)
                If DefRoutX.DefGotDefinition(PassedHandl(I)) Then
                    ToolTip1.SetToolTip(cmdDefinition(I), "Definition of " & CallName)
                    With cmdDefinition(I)
                        CenterRout.ButtonMove(cmdDefinition(I), DCenterX - .Width, DCenterY, -1)
                        .Visible = True
                    End With
                End If    'if got a definition
            Next I    'next call

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub    'DisplayCallNamesFromHandleList

    Public Sub SnapshotDatabaseView _
           (ByVal DesiredIRec4 As Integer, _
            Optional ByVal OptionMask As Short = 0)
        'called from frmSnapView with optionmask = 0 (irec4 is index of record to display)
        '                      = 1 mnuFind      (irec4 not used)
        '                      = 2 mnuChangeView  (irec4 not used)
        Dim Answer As Integer
        Dim OK As Boolean
        'for MnuFind only
        Dim MasterIdToFind As Integer
        Dim FoundRecIndex4 As Integer
        Dim FoundFlag As Boolean

        Try
            'special for mnuFind or mnuChangeView
            If (OptionMask And 1) <> 0 Then
                '--------------------------
                'find snapshot record by MASTER ID
                'search the whole database, starting at the first record
                'if not found, give msgbox
                '--------------------------
                MasterIdToFind = RegistryX.RegistryReadInt32(REG_SNAPSHOT_MASTER, 0)    '0 is the default value if key does not exist
                AskIntNewX.AskInt32("Snapshot - Find by Master ID", "Enter Master ID:", MasterIdToFind, OK, 1, Integer.MaxValue, 4, AskIntNewX.Ask2IconIndex.FIND_BY_MASTER_ID)
                If Not OK Then Exit Sub
                SnapMasterIdToFind(Form.ActiveForm, MasterIdToFind, FoundRecIndex4, FoundFlag)
                If Not FoundFlag Then Exit Sub
                RegistryX.RegistryWriteInt32(REG_SNAPSHOT_MASTER, MasterIdToFind)
                DesiredIRec4 = FoundRecIndex4

            ElseIf (OptionMask And 2) <> 0 Then
                '-------------------------
                'display and change record
                '-------------------------
                Answer = SnapLastRecProcessed4
                AskIntNewX.AskInt32("Change record index", "Enter Snapshot record index:", Answer, OK, 1, SnapshotDatabaseNRec4, 6, AskIntNewX.Ask2IconIndex.NONE)
                If OK Then DesiredIRec4 = Answer
            End If    'end of special OptionMask

            If (DesiredIRec4 > 0) Then SnapLastRecProcessed4 = DesiredIRec4
            Dim SnapViewForm As New frmSnapViewRec
            SnapViewForm.ShowDialog()
            SnapViewForm = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub    'SnapshotDatabaseView 

    Public Sub SnapMasterIdToFind _
(ByRef CallingForm As Form, _
 ByVal MasterIdToFind As Integer, _
 ByRef FoundRecIndex4 As Integer, _
 ByRef FoundFlag As Boolean)
        'searches the snapshot database from record 1 to the end
        'if not found at all, give a MyMsgBox2 (msgbox is lost behind the MDI form)

        FoundFlag = False

        Dim SnapRec As DatabaseCsdsX.SnapshotRecord

        Dim InProgressForm As New clsInProgress

        Try
            '----------------------------
            'open IN PROGRESS bar
            '----------------------------
            With InProgressForm
                .SetCallingForm(CallingForm)
                .FormCaption = ""
                .IpMessage = "Searching for MASTER ID " & MasterIdToFind
                .ParentEnabled = False
                .ParentHourglassCursor = True
                .MakeModal = True
                .CancelButtonVisible = True
                .ConfirmCancel = False
                .GaugeMaxValue = SnapshotDatabaseNRec4
                .GaugeVisible = True
                .BeginForm()    'what CallingForm meant in .addparentform
            End With 'inprogressform

            Dim NewRecIndex4 As Integer    'in search loop
            Dim AbortedFlag As Boolean

            '----------------------------
            'search database
            '----------------------------
            NewRecIndex4 = 0
            While Not FoundFlag And NewRecIndex4 < SnapshotDatabaseNRec4 And Not CSDS1.SnapSearchRec.AbortedFlag
                InProgressForm.TryDoEvents()
                NewRecIndex4 = NewRecIndex4 + 1
                SnapRec = SnapshotRecordRead(SnapDbFile, NewRecIndex4)
                If SnapRec.MasterUniqueId = MasterIdToFind Then
                    FoundFlag = True
                    FoundRecIndex4 = NewRecIndex4
                End If
                InProgressForm.GaugeValue = NewRecIndex4
                If InProgressForm.IsCancelled Then CSDS1.SnapSearchRec.AbortedFlag = True
            End While    'still searching snapshot records
            'want to know if Cancel was clicked while we are still running
            AbortedFlag = InProgressForm.IsCancelled
            'close the inprogress form
            InProgressForm.EndForm()
            '----------------------------
            'not found at all
            '----------------------------
            If Not AbortedFlag AndAlso Not FoundFlag Then MyMsgBox2NoReturn("Master ID " & MasterIdToFind & " not found", MsgBoxStyle.OkOnly, "Not Found", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        InProgressForm.EndForm()
        InProgressForm = Nothing

    End Sub    'SnapMasterIdToFind 


    Public Sub SnapshotEditCallName _
           (ByRef DesiredIRec4 As Integer, _
            ByRef ModifiedFlag As Boolean)
        'called once from SnapshotUpdateView
        Dim SameFlag As Boolean
        Dim HexRecord As Boolean
        Dim HexAndSymFlag As Boolean
        Dim HexRecord1 As Boolean
        Dim HexAndSymFlag1 As Boolean
        Dim Answer As MsgBoxResult
        Dim ChangedFlag As Boolean
        Dim MoveRecord As Boolean
        Dim DeleteRecord As Boolean
        Dim MoveRecord1 As Boolean
        Dim DeleteRecord1 As Boolean
        Dim NewNPosition As Integer
        Dim MirNPosition As Integer
        Dim NewHandleArray(20) As Short
        Dim MirHandleArray(20) As Short
        Dim OldHandleArray(20) As Short
        Dim OldMirHandleArray(20) As Short
        Dim FirstCall As Integer
        Dim ConvCall As Integer
        Dim I As Integer
        Dim HasMirror As Boolean
        Dim MirIRec4 As Integer
        Dim ChangedToFromMirror As Boolean
        Dim AllPhantomTagFlag As Boolean
        Dim BigFormationFlag As Boolean
        Dim SmallFormationFlag As Boolean
        Dim FmlaSymFlag As Boolean
        Dim NearResult As Short
        Dim SnapData1 As DatabaseCsdsX.SnapDataRecord
        Dim SnapData2 As DatabaseCsdsX.SnapDataRecord
        Dim StateData As DatabaseCsdsX.StateDataRecord
        Dim SnapRec1 As DatabaseCsdsX.SnapshotRecord
        Dim SnapRec2 As DatabaseCsdsX.SnapshotRecord
        Dim Priority1 As Short
        Dim MinNBeat1 As Short
        Dim MaxNBeat1 As Short
        Dim Tag1 As String
        Dim Priority As Short
        Dim MinNBeat As Short
        Dim MaxNBeat As Short
        Dim Tag As String
        Dim HandleChange(16) As Boolean
        Dim ConvertedToNear As Boolean

        SnapData1 = New DatabaseCsdsX.SnapDataRecord
        SnapData2 = New DatabaseCsdsX.SnapDataRecord
        StateData = New DatabaseCsdsX.StateDataRecord
        StateData.Initialize()

        SnapRec2 = New DatabaseCsdsX.SnapshotRecord
        SnapRec2.Initialize()

        ModifiedFlag = False

        Try

            SnapRec1 = SnapshotRecordRead(SnapDbFile, DesiredIRec4)
            SnapSeeIfMirrorRecordCanExist(SnapRec1, HasMirror)
            MirIRec4 = -1
            If HasMirror And SnapRec1.NMirHandl > 0 Then
                SnapFindMirrorRec(DesiredIRec4, MirIRec4)
            End If    'if there is a mirror record
            SnapRecExtractHandleList(SnapRec1, FirstCall, NewHandleArray)    'extract NewHandleArray from handles in SnapshotRecord
            If MirIRec4 > 0 Then
                SnapRec2 = SnapshotRecordRead(SnapDbFile, MirIRec4)
                SnapRecExtractHandleList(SnapRec2, ConvCall, MirHandleArray)
            ElseIf (SnapRec1.FlagMask And 128) <> 0 Then
                ConvCall = FirstCall
                For I = 1 To 20
                    MirHandleArray(I) = NewHandleArray(I)
                Next I
            ElseIf SnapRec1.NMirHandl = -2 Then
                ConvCall = -2
            Else
                ConvCall = 0
            End If
            SnapData1 = SnapRecToSnapData(SnapRec1)    'put SnapshotRecord into SnapDataRecord
            NewNPosition = FirstCall    'before user comes and changes it
            MirNPosition = ConvCall    'before user comes and changes it
            For I = 1 To 20
                OldHandleArray(I) = NewHandleArray(I)
                OldMirHandleArray(I) = MirHandleArray(I)
            Next I
            HexRecord = (SnapRec1.FlagMask And 8) <> 0
            HexRecord1 = HexRecord
            HexAndSymFlag = (SnapRec1.FlagMask And 2048) <> 0
            HexAndSymFlag1 = HexAndSymFlag
            MoveRecord = (SnapRec1.FlagMask And 4096) <> 0
            MoveRecord1 = MoveRecord
            DeleteRecord = (SnapRec1.FlagMask And 8192) <> 0
            DeleteRecord1 = DeleteRecord
            Priority1 = SnapRec1.Priority
            MinNBeat1 = SnapRec1.MinNBeat
            MaxNBeat1 = SnapRec1.MaxNBeat
            Tag1 = SnapRec1.Tag.Trim()
            Priority = Priority1
            MinNBeat = MinNBeat1
            MaxNBeat = MaxNBeat1
            Tag = Tag1
            SnapEditCallName _
                (NewHandleArray, FirstCall, DesiredIRec4, SnapRec1.MasterUniqueId, _
                 MirHandleArray, ConvCall, MirIRec4, _
                 HexRecord, HexAndSymFlag, MoveRecord, DeleteRecord, Priority, MinNBeat, MaxNBeat, Tag, _
                 Answer, HasMirror, 2)
            If Answer <> MsgBoxResult.Ok Then Exit Sub

            ConvertedToNear = False

            NormalizeIdentifiers(NewHandleArray, FirstCall, _
                                 SnapData1.NPosition, SnapData1.NPosition, _
                                 SnapData1.HexFlag, SnapData1.Couple, _
                                 SnapData1.Sex, SnapData1.BefFacing, _
                                 SnapData1.BefX, SnapData1.BefY, _
                                 SnapData1.BefHexCcwRot, HandleChange)
            Select Case NewHandleArray(1)    '= FirstCall
                Case 481, 1884, 1885
                    SnapMiscX.SnapDataConvertToNear(SnapData1, NewHandleArray, FirstCall, NearResult)
                    ConvertedToNear = True
            End Select
            If HasMirror And ConvCall > 0 Then
                SnapData2 = CopyOfSnapDataRecord(SnapData1)
                SnapDataConvertToMirror(SnapData2)
                NormalizeIdentifiers(MirHandleArray, ConvCall, _
                                     SnapData2.NPosition, SnapData2.NPosition, _
                                     SnapData2.HexFlag, SnapData2.Couple, _
                                     SnapData2.Sex, SnapData2.BefFacing, _
                                     SnapData2.BefX, SnapData2.BefY, _
                                     SnapData2.BefHexCcwRot, HandleChange)
                Select Case MirHandleArray(1)    '= FirstCall
                    Case 481, 1884, 1885
                        SnapMiscX.SnapDataConvertToNear(SnapData2, MirHandleArray, ConvCall, NearResult)
                        ConvertedToNear = True
                End Select
            End If    'has mirror

            ChangedToFromMirror = False


            'compare lists
            'make sure that if call has mirror (in first or second list) that the record is an orig
            If HasMirror And ConvCall > 0 Then
                ChangedToFromMirror = True
                If FirstCall <> ConvCall Then
                    SameFlag = False
                Else
                    SameFlag = True
                    For I = 1 To FirstCall
                        If NewHandleArray(I) <> MirHandleArray(I) Then
                            SameFlag = False
                        End If
                    Next I
                    If SameFlag Then    'are different framework identifiers but are the same call which can be converted from near to far
                        ChangedToFromMirror = False
                    End If    '1 call case
                End If    'SameFlag = not different number of calls
            End If    '2 call cases

            ChangedFlag = ((HexRecord <> HexRecord1) Or HexAndSymFlag <> HexAndSymFlag1 Or _
                           MoveRecord <> MoveRecord1 Or DeleteRecord <> DeleteRecord1 Or _
                           (Priority1 <> Priority) Or MinNBeat1 <> MinNBeat Or MaxNBeat1 <> MaxNBeat Or _
                           Tag1 <> Tag Or ConvertedToNear)

            For I = 1 To 20
                If NewHandleArray(I) <> OldHandleArray(I) Then ChangedFlag = True
                If HasMirror AndAlso MirHandleArray(I) <> OldMirHandleArray(I) Then ChangedFlag = True
            Next I    'I
            If ConvCall <> MirNPosition Then ChangedFlag = True

            If ChangedFlag Then

                If DesiredIRec4 <= SnapLastRecSorted4 Then
                    'if working with a record that is already sorted, change the word byte
                    SnapRec1.FlagMask = CShort(SnapRec1.FlagMask Or 4)
                    SnapshotRecordWrite(DesiredIRec4, SnapRec1, 1)
                End If

                'necessary updatings of SnapData1
                HandleListToAttributeFlags(NewHandleArray, FirstCall, AllPhantomTagFlag, BigFormationFlag, SmallFormationFlag)

                'necessary updatings of SnapRec1
                SnapDataToStateData(SnapData1, StateData, SNAPROUTX.EnumBeforeAfter.BEFORE)
                FmlaSymFlag = FormationIsSymmetric(StateData, 0)
                FlagUpdate(SnapRec1.FlagMask, 8, HexRecord)
                FlagUpdate(SnapRec1.FlagMask, 2048, HexAndSymFlag)
                FlagUpdate(SnapRec1.FlagMask, 4096, MoveRecord)
                FlagUpdate(SnapRec1.FlagMask, 8192, DeleteRecord)
                FlagUpdate(SnapRec1.FlagMask, 128, SameFlag)
                FlagUpdate(SnapRec1.FlagMask, 64, SmallFormationFlag And FmlaSymFlag)
                FlagUpdate(SnapRec1.FlagMask, 16, False)    '16 = was just added by whoever

                FlagUpdate(SnapRec1.FlagMask, 1, False)    '1 = its mirror was just added by whoever
                FlagUpdate(SnapRec1.FlagMask, 4, False)
                SnapRec1.Priority = CByte(Priority)
                SnapRec1.MinNBeat = CByte(MinNBeat)
                SnapRec1.MaxNBeat = CByte(MaxNBeat)
                SnapRec1.Tag = Tag.Trim()
                SnapRec1.UserId = CurrentUserId
                SnapRec1.TLM = Format(Now(), "yyyy-MM-dd")
                If HasMirror And ConvCall > 0 Then
                    SnapRec1.NMirHandl = CShort(ConvCall)
                    For I = 1 To ConvCall
                        SnapRec1.MirHandleArray(I) = MirHandleArray(I)
                    Next I
                    For I = ConvCall + 1 To 20
                        SnapRec1.MirHandleArray(I) = 0
                    Next I
                    If ((SameFlag Or Not ChangedToFromMirror) And MirIRec4 > 0) Then
                        SnapRec2 = SnapshotRecordRead(SnapDbFile, MirIRec4)
                        'necessary updatings of SnapRec2
                        FlagUpdate(SnapRec2.FlagMask, 4, True)    'corresponding mirror change
                        SnapshotRecordWrite(MirIRec4, SnapRec2, 1)
                    End If    'MirIRec4 > 0
                Else
                    If ConvCall = -2 Then
                        SnapRec1.NMirHandl = -2
                    Else
                        SnapRec1.NMirHandl = -1
                    End If
                    If MirIRec4 > 0 Then
                        SnapRec2 = SnapshotRecordRead(SnapDbFile, MirIRec4)    'to update its FlagMask
                        'necessary updatings of SnapRec2
                        FlagUpdate(SnapRec2.FlagMask, 4, True)    'corresponding mirror change
                        SnapshotRecordWrite(MirIRec4, SnapRec2, 1)
                    End If    'MirIRec4 > 0
                End If    'HasMirror and mirror call
                SnapRecInsertFields(SnapRec1, SnapData1)
                SnapRecInsertHandleList(SnapRec1, FirstCall, NewHandleArray)

                ' write the edited SnapshotRecord to the record copy file
                If DesiredIRec4 > SnapLastRecSorted4 Then
                    SnapshotRecordWrite(DesiredIRec4, SnapRec1, 1)
                Else
                    'add a new record
                    SnapshotDatabaseNRec4 += 1
                    SnapshotRecordWrite(SnapshotDatabaseNRec4, SnapRec1, 1)
                    'change recordindex to new record
                    DesiredIRec4 = SnapshotDatabaseNRec4
                End If    'if real record or temporary record
                If ChangedToFromMirror Then
                    ' write the edited mirror to the record copy file - also possible make a new record (the mirror of the original record)
                    If (MirIRec4 > 0 And MirIRec4 <= SnapLastRecSorted4) Then
                        'if already in database (not a new record) set result so that will resort
                        FlagUpdate(SnapRec2.FlagMask, 4, True)    'corresponding mirror change
                        SnapshotRecordWrite(MirIRec4, SnapRec2, 1)
                    End If    'MirIRec4 > 0 And MirIRec4 <= SnapLastRecSorted4

                    'necessary updatings of SnapData2
                    HandleListToAttributeFlags(MirHandleArray, ConvCall, AllPhantomTagFlag, BigFormationFlag, SmallFormationFlag)


                    'necessary updatings of SnapRec2
                    SnapDataToStateData(SnapData2, StateData, SNAPROUTX.EnumBeforeAfter.BEFORE)
                    FmlaSymFlag = FormationIsSymmetric(StateData, 0)
                    FlagUpdate(SnapRec2.FlagMask, 8, HexRecord)
                    FlagUpdate(SnapRec2.FlagMask, 2048, HexAndSymFlag)
                    FlagUpdate(SnapRec2.FlagMask, 4096, MoveRecord)
                    FlagUpdate(SnapRec2.FlagMask, 8192, DeleteRecord)
                    FlagUpdate(SnapRec2.FlagMask, 128, SameFlag)
                    FlagUpdate(SnapRec2.FlagMask, 64, SmallFormationFlag And FmlaSymFlag)
                    FlagUpdate(SnapRec2.FlagMask, 16, False)
                    FlagUpdate(SnapRec2.FlagMask, 1, False)
                    FlagUpdate(SnapRec2.FlagMask, 4, False)    'mirror itself is as specified
                    SnapRec2.Priority = CByte(Priority)
                    SnapRec2.MinNBeat = CByte(MinNBeat)
                    SnapRec2.MaxNBeat = CByte(MaxNBeat)
                    SnapRec2.Tag = Tag.Trim()
                    SnapRec2.UserId = CurrentUserId
                    SnapRec2.TLM = Format(Now(), "yyyy-MM-dd")
                    SnapRecInsertFields(SnapRec2, SnapData2)
                    SnapRecInsertHandleList(SnapRec2, ConvCall, MirHandleArray)
                    If MirIRec4 > SnapLastRecSorted4 Then    'if this is a new record (will be past last record in database)
                        SnapshotRecordWrite(MirIRec4, SnapRec2, 1)
                    Else
                        'make new entry in snapshot database
                        Dim AddSnapFlagMask As Short
                        AddSnapFlagMask = 0
                        FlagUpdate(AddSnapFlagMask, 8, HexRecord)
                        FlagUpdate(AddSnapFlagMask, 2048, HexAndSymFlag)
                        FlagUpdate(AddSnapFlagMask, 4096, MoveRecord)
                        FlagUpdate(AddSnapFlagMask, 8192, DeleteRecord)
                        FlagUpdate(AddSnapFlagMask, 128, SameFlag)
                        If (SnapRec1.FlagMask And 2) <> 0 Then    'if just added
                            FlagUpdate(AddSnapFlagMask, 256, True)
                        ElseIf (SnapRec1.FlagMask And 256) <> 0 Then    'if an EditCallName on an 'added' record)
                            FlagUpdate(AddSnapFlagMask, 2, True)
                        End If
                        ADDREC2X.SnapSaveNewRecord _
                            (ConvCall, MirHandleArray, ChangedToFromMirror, FirstCall, NewHandleArray, AddSnapFlagMask, Priority, _
                             MinNBeat, MaxNBeat, Tag, SnapData2)
                    End If    'if real record or temporary record
                End If    'changedtomirror
                ModifiedFlag = True
            End If    'if changed or converted to near

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub    'SnapshotEditCallName

End Module
