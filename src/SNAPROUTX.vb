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
            If HexUsed Then SnapRec.FlagMask = SnapRec.FlagMask Or &H400S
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
        For N = 0 To 64
            ComboBoxRoutX.ComboBoxAddItem(ComboMin, If(N = 0, "-", CStr(N)), N)
            ComboBoxRoutX.ComboBoxAddItem(ComboMax, If(N = 0, "-", CStr(N)), N)
        Next N
        TextTag.MaxLength = 40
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
            Rec.FlagMask = Rec.FlagMask Xor 4S
            DeletedFlag = (Rec.FlagMask And 4) <> 0
            SnapDbRout.SnapshotRecordWrite(IRec4, Rec, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
