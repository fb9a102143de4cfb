''' <summary>
''' Snapshot records as formations. FlagMask bits used here: 2 rotation -1, 4 deleted, 256
''' rotation 1, 512 circular, 1024 hex.
''' </summary>
Module SNAPROUTX

    Public Enum EnumBeforeAfter As Integer
        BEFORE = 1
        AFTER = 2
    End Enum

    ''' <summary>
    ''' The formation before or after the call of a snapshot record. Before, every dancer is
    ''' active; after, the record's active flags apply.
    ''' </summary>
    Public Function SnapRecToStateData(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, ByVal BeforeOrAfter As EnumBeforeAfter) As DatabaseCsdsX.StateDataRecord
        Dim SD As New DatabaseCsdsX.StateDataRecord
        SD.Initialize()
        Try
            SnapDataToStateData(XYZTOXYZX.SnapRecToSnapData(SnapRec), SD, BeforeOrAfter)
            SD.CircularFlag = (SnapRec.FlagMask And 512) <> 0
            If (SnapRec.FlagMask And 2) <> 0 Then
                SD.RotationValue = -1
            ElseIf (SnapRec.FlagMask And 256) <> 0 Then
                SD.RotationValue = 1
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return SD
    End Function

    Public Sub SnapDataToStateData(ByVal SnapData As DatabaseCsdsX.SnapDataRecord, ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal BeforeOrAfter As EnumBeforeAfter)
        Dim I As Integer
        Try
            StateData = New DatabaseCsdsX.StateDataRecord
            StateData.Initialize()
            StateData.NDancer = SnapData.NPosition
            StateData.OrigNDancer = SnapData.NPosition
            StateData.HexFlag = SnapData.HexFlag
            For I = 1 To SnapData.NPosition
                StateData.Couple(I) = SnapData.Couple(I)
                StateData.Sex(I) = SnapData.Sex(I)
                If BeforeOrAfter = EnumBeforeAfter.AFTER Then
                    StateData.X(I) = SnapData.AftX(I)
                    StateData.Y(I) = SnapData.AftY(I)
                    StateData.Facing(I) = SnapData.AftFacing(I)
                    StateData.Roll(I) = SnapData.AftRoll(I)
                    StateData.Active(I) = SnapData.AftActive(I)
                    StateData.HexCcwRot(I) = SnapData.AftHexCcwRot(I)
                Else
                    StateData.X(I) = SnapData.BefX(I)
                    StateData.Y(I) = SnapData.BefY(I)
                    StateData.Facing(I) = SnapData.BefFacing(I)
                    StateData.Roll(I) = SnapData.BefRoll(I)
                    StateData.Active(I) = True
                    StateData.HexCcwRot(I) = SnapData.BefHexCcwRot(I)
                End If
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Brings the fields that follow from the others up to date before a write: zeros past
    ''' the handle counts and past NPosition, and the hex bit from the hex rotations.
    ''' </summary>
    Public Sub SnapRecUpdateDependentFields(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord)
        Dim I As Integer
        Try
            For I = Math.Max(SnapRec.NHandl + 1, 1) To SnapRec.HandleArray.Length - 1
                SnapRec.HandleArray(I) = 0
            Next I
            If SnapRec.NMirHandl < 0 Then SnapRec.NMirHandl = 0
            For I = SnapRec.NMirHandl + 1 To SnapRec.MirHandleArray.Length - 1
                SnapRec.MirHandleArray(I) = 0
            Next I
            For I = SnapRec.NPosition + 1 To SnapRec.DancerId.Length - 1
                SnapRec.DancerId(I) = 0
                SnapRec.BefX(I) = 0 : SnapRec.BefY(I) = 0 : SnapRec.BefFac(I) = 0 : SnapRec.BefRoll(I) = 0
                SnapRec.AftX(I) = 0 : SnapRec.AftY(I) = 0 : SnapRec.AftFac(I) = 0 : SnapRec.AftRoll(I) = 0 : SnapRec.AftAct(I) = 0
            Next I
            Dim HexUsed As Boolean = False
            For I = 0 To SnapRec.BefHexCcwRotPacked.Length - 1
                If SnapRec.BefHexCcwRotPacked(I) <> 0 OrElse SnapRec.AftHexCcwRotPacked(I) <> 0 Then HexUsed = True
            Next I
            If HexUsed Then SnapRec.FlagMask = SnapRec.FlagMask Or DatabaseCsdsX.SNAP_BIT_HEX
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lower priorities win a search; 2 marks a record valid only where every dancer has a couple
    ''' number, and not when dancers may share a spot.
    ''' </summary>
    Public Function SnapshotPriorityProseName(ByVal Priority As Short) As String
        Select Case Priority
            Case 0 : Return "Normal"
            Case 1 : Return "Low"
            Case 2 : Return "Numbered couples"
            Case Else : Return "Priority " & CStr(Priority)
        End Select
    End Function

    Public Sub SnapPriorityListInitialize(ByVal Combo As System.Windows.Forms.ComboBox)
        Dim P As Short
        Combo.Items.Clear()
        For P = 0 To 5
            ComboBoxRoutX.ComboBoxAddItem(Combo, CStr(P) & " - " & SnapshotPriorityProseName(P), P)
        Next P
    End Sub

    ''' <summary>
    ''' Beat counts 0 (not given) to 64 in both boxes; the tag box takes at most 40 characters.
    ''' </summary>
    Public Sub SnapNBeatListInitialize(ByVal ComboMin As System.Windows.Forms.ComboBox, ByVal ComboMax As System.Windows.Forms.ComboBox, ByVal TextTag As System.Windows.Forms.TextBox)
        Dim N As Integer
        ComboMin.Items.Clear()
        ComboMax.Items.Clear()
        For N = 0 To DatabaseCsdsX.MAX_N_BEAT
            ComboBoxRoutX.ComboBoxAddItem(ComboMin, If(N = 0, "-", CStr(N)), N)
            ComboBoxRoutX.ComboBoxAddItem(ComboMax, If(N = 0, "-", CStr(N)), N)
        Next N
        TextTag.MaxLength = DatabaseCsdsX.LEN_SNAPSHOT_TAG
    End Sub

    Public Function SnapshotRecordRecIndexToMasterId(ByVal IRec4 As Integer) As Integer
        If IRec4 < 1 OrElse IRec4 > SnapDbRout.SnapshotDatabaseNRec4 Then Return -1
        Return SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4).MasterUniqueId
    End Function

    ''' <summary>
    ''' Flips the deleted bit of record IRec4 and writes it back; DeletedFlag gets the new state.
    ''' </summary>
    Public Sub SnapshotRecordToggleDelete(ByVal IRec4 As Integer, ByRef DeletedFlag As Boolean)
        Dim Rec As DatabaseCsdsX.SnapshotRecord
        Try
            If IRec4 < 1 OrElse IRec4 > SnapDbRout.SnapshotDatabaseNRec4 Then Exit Sub
            Rec = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, IRec4)
            Rec.FlagMask = Rec.FlagMask Xor DatabaseCsdsX.SNAP_BIT_DELETED
            DeletedFlag = (Rec.FlagMask And DatabaseCsdsX.SNAP_BIT_DELETED) <> 0
            SnapDbRout.SnapshotRecordWrite(IRec4, Rec, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns every filter of a snapshot search off and empties its values.
    ''' </summary>
    Public Sub SnapSearchRecClear(ByRef SearchRec As CSDS1.SnapSearchRecord)
        SearchRec = New CSDS1.SnapSearchRecord
        SearchRec.Initialize()
        SearchRec.FindStr = ""
        SearchRec.FindHandleStr = ""
        SearchRec.FindTagStr = ""
        SearchRec.MinTlmStr = ""
        SearchRec.MaxTlmStr = ""
    End Sub

    ''' <summary>
    ''' Applies SQPROOF.UPG (the shared records, as SnapExportX.SnapCreateUpgradeFile writes them)
    ''' when it is newer than SQPROOF.DB: its records replace the database's, and the user's
    ''' private records (FlagMask 8) follow them. Runs before the database is opened; the upgrade
    ''' file is then deleted.
    ''' </summary>
    Public Sub SnapshotDatabaseUpgrade()
        ' FlagMask follows three Int16s, two handle lists (count and 20 handles each), NPosition,
        ' ten 16-byte arrays, three packed hex bytes and UnusedByte (see SnapDbRout).
        Const FLAGMASK_OFFSET As Integer = 6 + 40 + 2 + 40 + 2 + 160 + 3 + 1
        Dim Off As Integer
        Try
            Dim DbPath As String = FileRoutX.FolderAndFilename(CSDS1.SnapshotFolder, "SQPROOF.DB")
            Dim UpgPath As String = FileRoutX.FolderAndFilename(CSDS1.SnapshotFolder, "SQPROOF.UPG")
            If Not System.IO.File.Exists(UpgPath) Then Exit Sub
            If System.IO.File.Exists(DbPath) AndAlso System.IO.File.GetLastWriteTime(DbPath) >= System.IO.File.GetLastWriteTime(UpgPath) Then Exit Sub
            Dim Result As New System.IO.MemoryStream
            Dim Upg() As Byte = System.IO.File.ReadAllBytes(UpgPath)
            Result.Write(Upg, 0, (Upg.Length \ DatabaseCsdsX.LEN_SNAPSHOT_RECORD) * DatabaseCsdsX.LEN_SNAPSHOT_RECORD)
            If System.IO.File.Exists(DbPath) Then
                Dim Db() As Byte = System.IO.File.ReadAllBytes(DbPath)
                For Off = 0 To Db.Length - DatabaseCsdsX.LEN_SNAPSHOT_RECORD Step DatabaseCsdsX.LEN_SNAPSHOT_RECORD
                    If (BitConverter.ToInt16(Db, Off + FLAGMASK_OFFSET) And DatabaseCsdsX.SNAP_BIT_PRIVATE) <> 0 Then Result.Write(Db, Off, DatabaseCsdsX.LEN_SNAPSHOT_RECORD)
                Next Off
            End If
            System.IO.File.WriteAllBytes(DbPath, Result.ToArray)
            System.IO.File.Delete(UpgPath)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives a new master id, above the largest one in the database, to every snapshot record
    ''' without one (0 or less) that is neither deleted (FlagMask 4) nor private (8). Unless
    ''' AutomaticFlag, the number updated is shown.
    ''' </summary>
    Public Sub SnapUpdateMasterIDs(ByVal AutomaticFlag As Boolean)
        Dim I, LastId, NUpdated As Integer
        Dim Rec As DatabaseCsdsX.SnapshotRecord
        Try
            For I = 1 To SnapDbRout.SnapshotDatabaseNRec4
                LastId = Math.Max(LastId, SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I).MasterUniqueId)
            Next I
            For I = 1 To SnapDbRout.SnapshotDatabaseNRec4
                Rec = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
                If Rec.MasterUniqueId <= 0 AndAlso (Rec.FlagMask And (DatabaseCsdsX.SNAP_BIT_DELETED Or DatabaseCsdsX.SNAP_BIT_PRIVATE)) = 0 Then
                    LastId += 1
                    Rec.MasterUniqueId = LastId
                    SnapDbRout.SnapshotRecordWrite(I, Rec, 0)
                    NUpdated += 1
                End If
            Next I
            If Not AutomaticFlag Then MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(NUpdated, "master id", 1) & " assigned.", MsgBoxStyle.Information, "Update Master IDs", MyMsgBox2X.MMB2.DATABASE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces one handle by another in the handle lists (and mirror lists) of every snapshot
    ''' record, after asking for both and confirming.
    ''' </summary>
    Public Sub SnapGlobalReplaceHandles()
        Dim OldH, NewH, I, J, NChanged As Integer
        Dim OkayFlag, Changed As Boolean
        Dim Rec As DatabaseCsdsX.SnapshotRecord
        Try
            AskIntTwoValuesX.AskIntTwoValues("Replace Handle in All Snapshots", "Handle to replace", 1, 32767, OldH, "Replace with handle", 1, 32767, NewH, OkayFlag, 0)
            If Not OkayFlag OrElse OldH = NewH Then Exit Sub
            If MyMsgBox2X.MyMsgBox2("Replace " & CStr(OldH) & " " & Csds2X.ListDatabase.HandleToCallName(CShort(OldH)) & vbCrLf & "by " & CStr(NewH) & " " & Csds2X.ListDatabase.HandleToCallName(CShort(NewH)) & vbCrLf & "in every snapshot record?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Replace Handle", MyMsgBox2X.MMB2.REPLACE, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
            For I = 1 To SnapDbRout.SnapshotDatabaseNRec4
                Rec = SnapDbRout.SnapshotRecordRead(SnapDbRout.SnapDbFile, I)
                Changed = False
                For J = 1 To DatabaseCsdsX.SNAP_DB_MAX_N_HANDL
                    If Rec.HandleArray(J) = OldH AndAlso J <= Rec.NHandl Then Rec.HandleArray(J) = CShort(NewH) : Changed = True
                    If Rec.MirHandleArray(J) = OldH AndAlso J <= Rec.NMirHandl Then Rec.MirHandleArray(J) = CShort(NewH) : Changed = True
                Next J
                If Changed Then
                    SnapDbRout.SnapshotRecordWrite(I, Rec, 0)
                    NChanged += 1
                End If
            Next I
            MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(NChanged, "snapshot record", 1) & " changed.", MsgBoxStyle.Information, "Replace Handle", MyMsgBox2X.MMB2.REPLACE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
