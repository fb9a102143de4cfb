Option Strict Off
Option Explicit On

Imports System.Math
Module SnapCompareDbRecX
    ''' <summary>
    ''' Tries the record as stored and, when allowed, its mirror. Each is tried in up to RotNum
    ''' orientations until a pass keeps MatchFlag. On a match, SnapData stays in the matched
    ''' orientation and ptr(I) gives the record position for current dancer I.
    ''' </summary>
    Public Sub SnapDataCompareWithStateData( _
        ByRef SnapData As DatabaseCsdsX.SnapDataRecord, _
        ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
        ByRef DepFlags As SnapTryMatchX.DepFlagsType, _
        ByVal SexDependentFlag As Boolean, _
        ByVal FormSymmetricFlag As Boolean, _
        ByRef ptr() As Integer, ByRef MatchFlag As Boolean, _
        ByRef MirrorWasUsedFlag As Boolean, ByRef FuzzyNDancer As Int32, _
        ByVal OptionMask As Short, ByVal XeqMask As ExecuteCall1X.XEQ)

        ' inputs
        '  SexDependentFlag: True if beckets/trades count, sex must be called out (table must be symmetric)
        '  FormSymmetricFlag: Allow rotating by 180 only

        ' outputs
        '  MatchFlag: True if snapshot is found in table
        '  MirrorWasUsedFlag: True if MatchFlag true and the match is the mirror of the snapshot
        '      (The ptr() array maps the found table entry into the snapshot, converting mirror if necessary.)
        '  FuzzyNDancer scramble count

        Dim Ind(16) As Int32, I As Int32, Incr1 As Int32, Incr2 As Short
        Dim IsCalledFlag As Boolean, MirroredFound As Boolean
        Dim RotNum As Int32, SaveSnapDataRecord As New DatabaseCsdsX.SnapDataRecord, Last6Mask As Short
        Dim SnapDataTemp As New DatabaseCsdsX.SnapDataRecord, tCouple As Boolean, tHSCouple As Boolean
        Dim TempHSNum As Int32
        Dim MirrorNum As Int32, Rot1 As Int32, FoundNorm As Boolean
        Dim SavedFoundFlag As Boolean
        Dim CheckFlag As Boolean
        Dim DoSavedFlag As Integer

        Try

            ' Only bit 1 of OptionMask is read, and it turns into the value 2 passed to
            ' SnapSeeIfMatch.
            Last6Mask = If((OptionMask And 1) <> 0, 2, 0)

            ' RotNum is the number of passes per mirror choice. Pass 1 is unrotated and each later
            ' pass turns one more quarter. Hex records get 8 passes, so passes 5 to 8 can use the
            ' hex adjusted record.
            If DepFlags.DoNotRotateFlag Then
                RotNum = 1
            ElseIf SnapData.HexFlag Then
                RotNum = 8
            ElseIf FormSymmetricFlag Then
                RotNum = 2
            Else
                RotNum = 4
            End If

            ' A second pass over the mirrored record is made only when the record's mirror flag is
            ' set.
            MirrorNum = If(DepFlags.MirrorSameFlag, 2, 1)
            ' Rotation and mirroring change SnapData in place, so this copy is the reference each
            ' mirror pass restarts from.
            SaveSnapDataRecord = CopyOfSnapDataRecord(SnapData)
            SavedFoundFlag = False
            MatchFlag = False
            MirrorWasUsedFlag = False

            DoSavedFlag = 0
            While Not MatchFlag And DoSavedFlag < MirrorNum
                DoSavedFlag = DoSavedFlag + 1

                ' Restarting from the saved copy stops the quarter turns of the first pass from
                ' carrying into the mirror pass.
                SnapData = CopyOfSnapDataRecord(SaveSnapDataRecord)
                If DoSavedFlag = 2 Then
                    SnapDataConvertToMirror(SnapData)
                    MirrorWasUsedFlag = True
                End If

                Rot1 = 0
                While Not MatchFlag And Rot1 < RotNum

                    Rot1 = Rot1 + 1
                    If Rot1 > 1 Then SnapDataConvertByRotating(SnapData)

                    ' By pass 5 the record has been turned four quarters, back to its stored
                    ' orientation. The hex adjustment is applied here. If none is made, this is
                    ' the last pass.
                    If Rot1 = 5 Then
                        If (XeqMask And ExecuteCall1X.XEQ.HEX_NO_ADJUST) <> 0 Then
                            FoundNorm = False
                        Else
                            SnapDataConvertHexAdjustBef(SnapData, FoundNorm)
                        End If

                        ' test failed, rotating after HexAdjustBef would just be a translate
                        If Not FoundNorm Then Rot1 = RotNum
                    End If

                    SEEIFMATX.SnapSeeIfMatch(SnapData, CurStateData, ptr, FuzzyNDancer, _
                        IsCalledFlag, MatchFlag, Last6Mask)


                    If MatchFlag Then

                        If SexDependentFlag Then
                            For I = 1 To CurStateData.NDancer
                                Incr1 = ptr(I)
                                CheckFlag = DepFlags.HanListSexDepFlag
                                ' Checking starts from the handle list sex flag. These record
                                ' facings, an active dancer or the ripple flag force the check.
                                Select Case SnapData.AftFacing(Incr1)
                                    Case 0, 1, 2, 3, 254, 253
                                        CheckFlag = True
                                End Select
                                If SnapData.AftActive(Incr1) Then CheckFlag = True
                                If DepFlags.RippleDepFlag Then CheckFlag = True
                                If CheckFlag Then
                                    ' A current sex of -1 never rejects.
                                    If CurStateData.Sex(I) <> -1 Then
                                        If CurStateData.Sex(I) <> SnapData.Sex(Incr1) Then
                                            MatchFlag = False
                                        End If
                                    End If
                                End If
                            Next I
                        End If

                        ' Only the parity of the couple number is compared, odd against even. In a
                        ' 12 dancer hex, couples 1, 3, 5 and 2, 4, 6 split. In a 12 dancer non hex
                        ' only couples 3 and 6 count as true. Otherwise couples up to 8 split by
                        ' parity.
                        If DepFlags.HSDependentFlag Then
                            For I = 1 To CurStateData.NDancer
                                Incr1 = ptr(I)
                                CheckFlag = False
                                Select Case SnapData.AftFacing(Incr1)
                                    Case 0, 1, 2, 3
                                        CheckFlag = True
                                End Select
                                If SnapData.AftActive(Incr1) Then CheckFlag = True
                                If DepFlags.RippleDepFlag Then CheckFlag = True
                                If CheckFlag Then

                                    If CurStateData.NDancer = 12 Then
                                        If CurStateData.HexFlag Then
                                            Select Case CurStateData.Couple(I)
                                                Case 1, 3, 5
                                                    tCouple = False
                                                Case 2, 4, 6
                                                    tCouple = True
                                            End Select
                                            Select Case SnapData.Couple(Incr1)
                                                Case 1, 3, 5
                                                    tHSCouple = False
                                                Case 2, 4, 6
                                                    tHSCouple = True
                                                Case Else
                                                    GoTo RetCode0
                                            End Select
                                        Else
                                            tCouple = CurStateData.Couple(I) = 3 Or _
                                                CurStateData.Couple(I) = 6
                                            tHSCouple = SnapData.Couple(Incr1) = 3 Or _
                                                SnapData.Couple(Incr1) = 6
                                        End If
                                    Else
                                        Select Case CurStateData.Couple(I)
                                            Case 1, 3, 5, 7
                                                tCouple = False
                                            Case 2, 4, 6, 8
                                                tCouple = True
                                        End Select
                                        Select Case SnapData.Couple(Incr1)
                                            Case 1, 3, 5, 7
                                                tHSCouple = False
                                            Case 2, 4, 6, 8
                                                tHSCouple = True
                                            Case Else
                                                GoTo RetCode0
                                        End Select
                                    End If
RetCode0:
                                    If tCouple <> tHSCouple Then MatchFlag = False
                                End If
                            Next I
                        End If

                        ' Every dancer must pass. With the same sex, the record couple must have
                        ' the same parity as the current couple. For example, current 3 and record
                        ' 5 pass. With a different sex, it must not. For example, current 3 and
                        ' record 2 pass.
                        If DepFlags.HSCornersDepFlag Then
                            TempHSNum = 0
                            For I = 1 To CurStateData.NDancer
                                Incr1 = ptr(I)
                                Select Case CurStateData.Couple(I)
                                    Case 1, 3, 5, 7
                                        Incr2 = 1
                                    Case Else
                                        Incr2 = 2
                                End Select

                                If SnapData.Sex(Incr1) = CurStateData.Sex(I) Then
                                    Select Case SnapData.Couple(Incr1)
                                        Case Incr2, Incr2 + 2, Incr2 + 4, Incr2 + 6
                                            TempHSNum = TempHSNum + 1
                                    End Select
                                Else
                                    Select Case SnapData.Couple(Incr1)
                                        Case Incr2, Incr2 + 2, Incr2 + 4, Incr2 + 6
                                        Case Else
                                            TempHSNum = TempHSNum + 1
                                    End Select
                                End If
                            Next I
                            If TempHSNum <> CurStateData.NDancer Then MatchFlag = False
                        End If

                        ' Unlike the parity tests, this needs the exact couple number for each
                        ' checked dancer.
                        If DepFlags.CoupleNumDepFlag Then
                            For I = 1 To CurStateData.NDancer
                                Incr1 = ptr(I)
                                CheckFlag = False
                                Select Case SnapData.AftFacing(Incr1)
                                    Case 0 To 3
                                        CheckFlag = True
                                End Select
                                If SnapData.AftActive(Incr1) Then CheckFlag = True
                                If DepFlags.RippleDepFlag Then CheckFlag = True
                                If CheckFlag Then
                                    If CurStateData.Couple(I) <> SnapData.Couple(Incr1) Then
                                        MatchFlag = False
                                    End If
                                End If
                            Next I
                        End If

                    End If

                    ' A match with IsCalledFlag set is only held back, and the search goes on to
                    ' find one without it. A later held match overwrites an earlier one, together
                    ' with its mapping and mirror state.
                    If MatchFlag Then
                        If IsCalledFlag Then
                            SavedFoundFlag = True
                            MatchFlag = False
                            SnapDataTemp = CopyOfSnapDataRecord(SnapData)
                            For I = 1 To CurStateData.NDancer
                                Ind(I) = ptr(I)
                            Next I
                            MirroredFound = MirrorWasUsedFlag
                        End If
                    End If

                End While ' Rot1
            End While ' DoSavedFlag

            ' If no plain match turns up, the last held match is used. If nothing matched at all,
            ' the record is put back as stored, so the caller never gets a rotated record without
            ' a match.
            If Not MatchFlag Then
                If SavedFoundFlag Then
                    MatchFlag = True
                    IsCalledFlag = True
                    SnapData = CopyOfSnapDataRecord(SnapDataTemp)
                    For I = 1 To CurStateData.NDancer
                        ptr(I) = Ind(I)
                    Next I
                    MirrorWasUsedFlag = MirroredFound
                Else
                    SnapData = CopyOfSnapDataRecord(SaveSnapDataRecord)
                    MirrorWasUsedFlag = False
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills DepFlags from the record's flag mask and its handle list.
    ''' </summary>
    Public Sub DepFlagsSet(ByRef DepFlags As SnapTryMatchX.DepFlagsType, SnapRec As DatabaseCsdsX.SnapshotRecord, _
        ByRef Handl() As Short, ByVal NHandl As Integer, ByVal HexFlag As Boolean)
        Dim I As Int32

        Try

            DepFlags.CoupleNumDepFlag = False
            ' Hex records may always rotate. Otherwise an asymmetric handle list pins the record
            ' to its stored orientation.
            If HexFlag Then
                DepFlags.DoNotRotateFlag = False
            ElseIf Csds2X.ListDatabase.HandleListIsAsymmetric(Handl, NHandl) Then
                DepFlags.DoNotRotateFlag = True
            Else : DepFlags.DoNotRotateFlag = False
            End If
            ' Bit 16 of FlagMask turns on the sex check driven by the handle list. Bit 128 allows
            ' the mirror pass.
            DepFlags.HanListSexDepFlag = (SnapRec.FlagMask And 16) <> 0
            DepFlags.HSCornersDepFlag = False
            DepFlags.HSDependentFlag = False
            ' Handle 1431 or 1432 followed by 16 or 2181 selects the corners test. Anywhere else,
            ' including as the last entry, it selects the parity test. The I = NHandl test keeps
            ' Handl(I + 1) inside the list.
            For I = 1 To NHandl
                Select Case Handl(I)
                    Case 1431, 1432
                        If I = NHandl Then
                            DepFlags.HSDependentFlag = True
                        ElseIf Handl(I + 1) = 16 Or _
                            Handl(I + 1) = 2181 Then
                            DepFlags.HSCornersDepFlag = True
                        Else
                            DepFlags.HSDependentFlag = True
                        End If
                    Case 1515, 1516, 1517, 1518, _
                        1855, 1856, _
                        2025, 2026, _
                        1732, 1950, 1965, 1972
                        DepFlags.CoupleNumDepFlag = True
                End Select
            Next I

            DepFlags.MirrorSameFlag = (SnapRec.FlagMask And 128) <> 0

            ' These two are always cleared here, so the ripple override is never set by this
            ' routine.
            DepFlags.PromHomeFlag = False
            DepFlags.RippleDepFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
