Option Strict Off
Option Explicit On

Imports System.Math

Module StateDataRoutinesX

    Public Const SNAP_MAX_DIMENSION As Short = 16

    ''' <summary>
    ''' These are arguments for StateDataSquareUp, mostly for 8 dancers. Values 12 to 15 are not
    ''' assigned. 17 and 18 are matched as plain numbers in the 4-dancer branch.
    ''' </summary>
    Public Const SU_SQUARED_SET As Integer = 0
    Public Const SU_ZERO_BOX As Integer = 1
    Public Const SU_ZERO_LINE As Integer = 2
    Public Const SU_OPPOSITE_LINE As Integer = 3
    Public Const SU_L4P As Integer = 4
    Public Const SU_ZERO_WAVE As Integer = 5
    Public Const SU_DIXIE_GRAND As Integer = 6
    Public Const SU_HEADS_LEAD_RIGHT As Integer = 7
    Public Const SU_SWING_THE_FRACTIONS As Integer = 8
    Public Const SU_SQUARE_THRU_THREE As Integer = 9
    Public Const SU_PASS_THRU As Integer = 10
    Public Const SU_ACROSS_BOX As Integer = 11
    Public Const SU_KALEIDOSCOPE_ONE As Integer = 16
    Public Const SU_TANDEM_ONE As Integer = 17
    Public Const SU_SICILIAN_CIRCLE As Integer = 18
    Public Const SU_CORNER_LINE As Integer = 19
    Public Const SU_HEADS_PASS_THE_OCEAN As Integer = 20
    Public Const SU_HEADS_FAN_THE_TOP As Integer = 21

    '******************************************************************************************************************

    ' This copies one item (normally one dancer) from SourceStateData(SourceIndex) to DestinationStateData(DestIndex).
    ' This does not deal with "rotation" or "tagging"

    Public Sub StateDataAssignItem(ByRef DestStateData As DatabaseCsdsX.StateDataRecord, ByVal DestIndex As Integer, _
        ByRef SourceStateData As DatabaseCsdsX.StateDataRecord, ByVal SourceIndex As Integer)
        Try

            ' Only per-dancer fields are copied. NDancer and the record-wide fields are left for
            ' the caller to set, as StateDataSplitIntoHoriVert does.
            With DestStateData
                .Couple(DestIndex) = SourceStateData.Couple(SourceIndex)
                .Sex(DestIndex) = SourceStateData.Sex(SourceIndex)

                .X(DestIndex) = SourceStateData.X(SourceIndex)
                .Y(DestIndex) = SourceStateData.Y(SourceIndex)
                .Facing(DestIndex) = SourceStateData.Facing(SourceIndex)
                .Roll(DestIndex) = SourceStateData.Roll(SourceIndex)

                .Active(DestIndex) = SourceStateData.Active(SourceIndex)
                .HexCcwRot(DestIndex) = SourceStateData.HexCcwRot(SourceIndex)
            End With

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataAllVerticalOrNot(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
                    ByRef AllVerticalFlag As Boolean, ByRef MixedFacingFlag As Boolean)

        Try
            ' AllVerticalFlag is set from the first dancer with a defined facing and is left
            ' unchanged when there is none. MixedFacingFlag turns True for any facing outside the
            ' six listed codes, or when a later dancer's axis differs from the first one's.
            Dim NewAllVerticalFlag As Boolean
            MixedFacingFlag = False
            Dim FirstDancerFlag As Boolean = True

            Dim I As Integer
            For I = 1 To CurStateData.NDancer
                If CurStateData.Facing(I) <> CDSFACE.FACE_UNDEFINED Then
                    Select Case CurStateData.Facing(I)
                        Case CDSFACE.FACE_PTDIR_0, CDSFACE.FACE_PTDIR_180, CDSFACE.FACE_HORIZONTAL
                            NewAllVerticalFlag = False
                        Case CDSFACE.FACE_PTDIR_90, CDSFACE.FACE_PTDIR_270, CDSFACE.FACE_VERTICAL
                            NewAllVerticalFlag = True
                        Case Else
                            MixedFacingFlag = True
                            NewAllVerticalFlag = False
                    End Select

                    If FirstDancerFlag Then
                        FirstDancerFlag = False
                        AllVerticalFlag = NewAllVerticalFlag

                    Else
                        If NewAllVerticalFlag <> AllVerticalFlag Then
                            MixedFacingFlag = True
                        End If
                    End If
                End If
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Function StateDataToLongAxisIndicator(ByRef CurStateData As DatabaseCsdsX.StateDataRecord) As Integer

        Try
            Dim NewAx As Integer
            Dim NewAy As Integer
            Dim MaxX As Integer = 0
            Dim MaxY As Integer = 0
            Dim I As Integer
            ' Extents are measured from the origin, not from the formation's own centre. The
            ' result is 1 when the largest |X| exceeds the largest |Y|, -1 for the reverse, and 0
            ' for a tie or no dancers. A line at X ±3, Y ±1 gives 1.
            For I = 1 To CurStateData.NDancer
                NewAx = Abs(CurStateData.X(I))
                NewAy = Abs(CurStateData.Y(I))
                If NewAx > MaxX Then
                    MaxX = NewAx
                End If
                If NewAy > MaxY Then
                    MaxY = NewAy
                End If
            Next I

            If MaxX > MaxY Then
                Return 1
            ElseIf MaxX < MaxY Then
                Return -1
            Else
                Return 0
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return 0
        End Try
    End Function

    '******************************************************************************************************************

    '**********************************************************************************************

    Public Function StateDataDebugGetStr(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal XeqMask As ExecuteCall1X.XEQ, _
                Optional ByVal OptionMask As Integer = 0) As String

        Dim ReturnStr As String = ""
        Try
            ' OptionMask bit 1 leaves out the decoded XEQ header.
            If (OptionMask And 1) = 0 Then
                ReturnStr &= ExecuteCallSupportRout.DecodeXeqMask(XeqMask, ExecuteCall1X.XeqMaskSubroutType.XEQ_MASK_NONE) & vbCrLf & vbCrLf
            End If
            Dim I As Integer
            For I = 1 To CurStateData.NDancer
                ReturnStr &= JustifyRoutX.LeftJustify(PRFROUT2X.GetDancerIdStr(CurStateData.Couple(I), CurStateData.Sex(I), 0), 7) & _
                        "  " & JustifyRoutX.RightJustify(Str(CurStateData.X(I)), 3) & ", " & JustifyRoutX.RightJustify(Str(CurStateData.Y(I)), 3) & _
                        ",  " & JustifyRoutX.RightJustify(XYZTOXYZX.FacingDirToFacingStrFive(CurStateData.Facing(I)), 5) & "   " & _
                        SnapValidateAccess.GetActiveStr(CurStateData.Active(I), True) & "  " & _
                        JustifyRoutX.LeftJustify(XYZTOXYZX.RollToDebugRollStr(CurStateData.Roll(I)), 14)

                ' The HexCcwRot column appears only for hex records.
                If CurStateData.HexFlag Then
                    ReturnStr &= "  " & CStr(CurStateData.HexCcwRot(I))
                End If

                ReturnStr &= vbCrLf
            Next I

            ReturnStr &= vbCrLf & "RotationValue = " & CurStateData.RotationValue & _
                        vbCrLf & "CircularFlag  = " & CurStateData.CircularFlag & _
                        vbCrLf & "HexFlag       = " & CurStateData.HexFlag & _
                        vbCrLf & "SixteenInd    = " & CurStateData.SixteenInd

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return ReturnStr
    End Function

    '**********************************************************************************************

    Public Function EcrDebugGetStr(ByRef Ecr As ExecuteCall1X.ExecuteCallRecord) As String

        Dim ReturnStr As String = String.Empty

        Try
            ReturnStr &= "CallNotFoundIdStr = " & Ecr.CallNotFoundIdStr & vbCrLf
            ReturnStr &= "Depth       = " & Ecr.Depth & vbCrLf
            ReturnStr &= "OrigNHandle = " & Ecr.OrigNHandle & vbCrLf

            ReturnStr &= "AbortFlag                     = " & Ecr.AbortFlag & vbCrLf
            ReturnStr &= "DebugFlag                     = " & Ecr.DebugFlag & vbCrLf
            ReturnStr &= "SkipToNFlag                   = " & Ecr.SkipToNFlag & vbCrLf
            ReturnStr &= "RecordAddedFlag               = " & Ecr.RecordAddedFlag & vbCrLf
            ReturnStr &= "NoFuzzyFlag                   = " & Ecr.NoFuzzyFlag & vbCrLf
            ReturnStr &= "NoSplitFlag                   = " & Ecr.NoSplitFlag & vbCrLf
            ReturnStr &= "NoExpandFlag                  = " & Ecr.NoExpandFlag & vbCrLf
            ReturnStr &= "NoExtrapolateFlag             = " & Ecr.NoExtrapolateFlag & vbCrLf
            ReturnStr &= "CheckForGratuitousConceptFlag = " & Ecr.CheckForGratuitousConceptFlag & vbCrLf
            ReturnStr &= "GratuitousCheckIpFlag         = " & Ecr.GratuitousCheckIpFlag & vbCrLf
            ReturnStr &= "ExpandedTaggingCallsFlag      = " & Ecr.ExpandedTaggingCallsFlag & vbCrLf

            ReturnStr &= "WhatStr  = " & Ecr.WhatStr & vbCrLf
            ReturnStr &= "WhereStr = " & Ecr.WhereStr & vbCrLf

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return ReturnStr
    End Function

    '******************************************************************************************************************

    Public Function StateDataTwoRecordsMatch(ByRef StateDataOne As DatabaseCsdsX.StateDataRecord, ByRef StateDataTwo As DatabaseCsdsX.StateDataRecord) As Boolean

        Try
            '       See if every dancer in StateData1 matches some dancer in StateData2.
            Dim OneMatchFlag As Boolean

            Dim I As Integer
            Dim J As Integer
            ' OneMatchFlag stays True while no partner has been found for dancer I. True after the
            ' inner loop means a miss, and the whole test fails. Each dancer of the first record
            ' must equal some dancer of the second on X, Y, Facing, Sex and Couple. HexCcwRot is
            ' also compared when the first record's HexFlag is set. Roll and Active are never
            ' compared.
            For I = 1 To StateDataOne.NDancer
                OneMatchFlag = True
                ' The partner search runs over every dancer of the second record, up to
                ' StateDataTwo.NDancer. The dancer counts are not compared, and two dancers
                ' may share one partner.
                For J = 1 To StateDataTwo.NDancer
                    If StateDataOne.X(I) = StateDataTwo.X(J) Then
                        If StateDataOne.Y(I) = StateDataTwo.Y(J) Then
                            If StateDataOne.Facing(I) = StateDataTwo.Facing(J) Then
                                If StateDataOne.Sex(I) = StateDataTwo.Sex(J) Then
                                    If StateDataOne.Couple(I) = StateDataTwo.Couple(J) Then
                                        If StateDataOne.HexFlag Then
                                            If StateDataOne.HexCcwRot(I) = StateDataTwo.HexCcwRot(J) Then
                                                OneMatchFlag = False
                                            End If

                                        Else
                                            OneMatchFlag = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next J

                If OneMatchFlag Then
                    Return False
                End If
            Next I

            ' A first record with no dancers matches anything.
            Return True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return False
        End Try
    End Function

    '******************************************************************************************************************

    Public Sub StateDataConvertIntoNear(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef Handl() As Short, _
                ByRef NHandl As Integer, ByRef ConvertAmount As Integer)

        Try
            ConvertAmount = 0
            ' Only the first handle sets the number of turns: GETOUT_R gives 1, GETOUT_L 2 and
            ' RECYCLE_R 3. Any other first handle returns at once with ConvertAmount 0 and nothing
            ' changed. Handl needs an element 1, and NHandl must stay within its bounds.
            Select Case Handl(1)
                Case CALLCODES.GETOUT_R
                    ConvertAmount = 1
                Case CALLCODES.GETOUT_L
                    ConvertAmount = 2
                Case CALLCODES.RECYCLE_R
                    ConvertAmount = 3
                Case Else
                    Return
            End Select

            Dim I As Integer
            Dim J As Integer
            Dim K As Integer
            For K = 1 To ConvertAmount
                '2  Convert formation - rotate coordinates by 90 degrees left.
                For I = 1 To CurStateData.NDancer
                    ' Each turn maps (x, y) to (y, -x), so (1, 3) becomes (3, -1).
                    SwapInt16(CurStateData.X(I), CurStateData.Y(I))
                    CurStateData.Y(I) = -CurStateData.Y(I)
                    CurStateData.Facing(I) = FacingRotateBy90Ccw(CurStateData.Facing(I))
                Next I

                '2  Convert the calls.
                For J = 1 To NHandl
                    ' Every handle in the list is renamed on each turn, not just the first. The
                    ' cycle is RECYCLE_L, RECYCLE_R, GETOUT_L, GETOUT_R and back to RECYCLE_L.
                    ' After the chosen number of turns the first handle therefore always ends as
                    ' RECYCLE_L: GETOUT_R after one step, GETOUT_L after two, RECYCLE_R after
                    ' three.
                    Select Case Handl(J)
                        Case CALLCODES.RECYCLE_L
                            Handl(J) = CALLCODES.RECYCLE_R
                        Case CALLCODES.GETOUT_R
                            Handl(J) = CALLCODES.RECYCLE_L
                        Case CALLCODES.GETOUT_L
                            Handl(J) = CALLCODES.GETOUT_R
                        Case CALLCODES.RECYCLE_R
                            Handl(J) = CALLCODES.GETOUT_L
                    End Select
                Next J
            Next K

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataGetMinMaxXY(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef XMin As Integer, ByRef XMax As Integer, _
                    ByRef YMin As Integer, ByRef YMax As Integer)

        Try
            ' The bounds are seeded from dancer 1, so the record needs at least one dancer. The
            ' ElseIf is enough because one value cannot be both a new minimum and a new maximum.
            XMin = CurStateData.X(1)
            XMax = XMin
            YMin = CurStateData.Y(1)
            YMax = YMin

            Dim I As Integer
            Dim X As Short
            Dim Y As Short
            For I = 2 To CurStateData.NDancer
                X = CurStateData.X(I)
                If (X < XMin) Then
                    XMin = X
                ElseIf (X > XMax) Then
                    XMax = X
                End If

                Y = CurStateData.Y(I)
                If (Y < YMin) Then
                    YMin = Y
                ElseIf (Y > YMax) Then
                    YMax = Y
                End If
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataResetGravityBothAxes(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef ModifiedFlag As Boolean)
        Dim XAxisFlag As Boolean
        Dim YAxisFlag As Boolean
        ' Each call reads and shifts only its own axis, so centring Y before X gives the same
        ' result as the reverse order.
        StateDataResetGravity(CurStateData, True, XAxisFlag)
        StateDataResetGravity(CurStateData, False, YAxisFlag)
        ModifiedFlag = XAxisFlag Or YAxisFlag
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataResetGravity(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef ChopOnXAxisFlag As Boolean, ByRef ModifiedFlag As Boolean)
        Try
            Dim LoopCount As Integer
            Dim I As Integer

            ' These arrays hold slots 0 to 16 and the loops use 1 to NDancer, so this routine
            ' needs NDancer of 16 or fewer.
            Dim TmpXyInt(16) As Integer         '   Not zero based
            Dim QI4IndexArr(16) As Integer      '   Not zero based
            Dim QI4BackIndexArray(16) As Integer      '   Not zero based

            Dim CurX As Integer
            Dim Ind As Integer
            Dim CurCount1 As Integer        '   how many people on left
            Dim CurCount2 As Integer        '   how many people on right
            Dim CurIx1 As Integer       '   index of next person on left
            Dim CurIx2 As Integer       '   index of next person on right
            Dim PeekIx As Integer

            ModifiedFlag = False

            ' Hex records are left as they are and report no change.
            If CurStateData.HexFlag Then
                Return
            End If

            ' Each call gathers only one axis. ChopOnXAxisFlag True collects and later shifts Y;
            ' False collects and shifts X.
            For I = 1 To CurStateData.NDancer
                If ChopOnXAxisFlag Then
                    Ind = CurStateData.Y(I)
                Else
                    Ind = CurStateData.X(I)
                End If
                TmpXyInt(I) = Ind
            Next I

            ' From here the two index arrays are walked as chains that start at element 0 and step
            ' to the next index in sorted order, one chain for each side of the formation. Each
            ' side grows inward from its end of the sorted coordinates.
            Call QI4Sort(TmpXyInt, CurStateData.NDancer, QI4BackIndexArray, QI4IndexArr)
            ' Side 1 starts with the whole group of dancers that share the first coordinate on its
            ' chain. CurCount1 counts that group and CurIx1 ends on its last member. The count
            ' guard stops the walk before it can pass NDancer entries.
            CurIx1 = QI4BackIndexArray(0)
            CurCount1 = 1
            Do While TmpXyInt(CurIx1) = TmpXyInt(QI4BackIndexArray(CurIx1))
                CurIx1 = QI4BackIndexArray(CurIx1)
                CurCount1 = CurCount1 + 1
                If CurCount1 > CurStateData.NDancer Then Exit Sub
            Loop

            ' Side 2 starts the same way from the other chain.
            CurIx2 = QI4IndexArr(0)
            CurCount2 = 1
            Do While TmpXyInt(CurIx2) = TmpXyInt(QI4IndexArr(CurIx2))
                CurIx2 = QI4IndexArr(CurIx2)
                CurCount2 = CurCount2 + 1
                If CurCount2 > CurStateData.NDancer Then Exit Sub
            Loop

            LoopCount = CurCount1 + CurCount2

            ' Each pass grows one side, or both, by one whole group of equal coordinates, so a
            ' group is never split between the sides. LoopCount changes only to end the loop,
            ' which happens once the two sides together hold every dancer.
            Do While LoopCount < CurStateData.NDancer
                Dim ShiftLeftOneFlag As Boolean
                Dim ShiftRightOneFlag As Boolean
                ' This is the size of the next group side 1 would take. It is only peeked at here,
                ' and CurIx1 does not move.
                Dim NDancerCurCount1 As Integer = 1
                PeekIx = QI4BackIndexArray(CurIx1)
                Do While TmpXyInt(PeekIx) = TmpXyInt(QI4BackIndexArray(PeekIx))
                    PeekIx = QI4BackIndexArray(PeekIx)
                    NDancerCurCount1 = NDancerCurCount1 + 1
                Loop

                Dim NDancerCurCount2 As Integer = 1
                PeekIx = QI4IndexArr(CurIx2)
                Do While TmpXyInt(PeekIx) = TmpXyInt(QI4IndexArr(PeekIx))
                    PeekIx = QI4IndexArr(PeekIx)
                    NDancerCurCount2 = NDancerCurCount2 + 1
                Loop

                ShiftLeftOneFlag = False
                ShiftRightOneFlag = False

                ' The smaller side grows first, but only while taking its next group still leaves
                ' it no bigger than the other side. This keeps the two counts as even as whole
                ' groups allow.
                If CurCount1 + NDancerCurCount1 <= CurCount2 Then
                    ShiftLeftOneFlag = True

                ElseIf CurCount2 + NDancerCurCount2 <= CurCount1 Then
                    ShiftRightOneFlag = True

                ElseIf (NDancerCurCount1 = NDancerCurCount2) And _
                        (CurCount1 + CurCount2 + NDancerCurCount1 = CurStateData.NDancer) Then
                    '***** break symmetric X axis cases
                    LoopCount = CurStateData.NDancer
                    ' Here the remaining dancers form one group that both sides would take next,
                    ' so both indexes step onto it. The midpoint below is then that group's own
                    ' coordinate, and that row lands on the axis. Example: values 1, 3, 3, 5 give
                    ' sides of 1 and 1, and the shared group of 2 fills all 4 dancers. CurX is
                    ' then 3 and the values become -2, 0, 0, 2.
                    CurIx1 = QI4BackIndexArray(CurIx1)
                    CurIx2 = QI4IndexArr(CurIx2)

                ElseIf CurCount1 < CurCount2 Then
                    ShiftLeftOneFlag = True

                ElseIf CurCount1 > CurCount2 Then
                    ShiftRightOneFlag = True

                Else
                    ' The counts are equal and neither side may grow alone, so both take their
                    ' next group.
                    ShiftLeftOneFlag = True
                    ShiftRightOneFlag = True

                End If

                If ShiftLeftOneFlag Then
                    CurIx1 = QI4BackIndexArray(CurIx1)
                    CurCount1 = CurCount1 + 1
                    Do While TmpXyInt(CurIx1) = TmpXyInt(QI4BackIndexArray(CurIx1))
                        CurIx1 = QI4BackIndexArray(CurIx1)
                        CurCount1 = CurCount1 + 1
                    Loop
                End If

                If ShiftRightOneFlag Then
                    CurIx2 = QI4IndexArr(CurIx2)
                    CurCount2 = CurCount2 + 1
                    Do While TmpXyInt(CurIx2) = TmpXyInt(QI4IndexArr(CurIx2))
                        CurIx2 = QI4IndexArr(CurIx2)
                        CurCount2 = CurCount2 + 1
                    Loop
                End If

                ' The loop stops as soon as the two sides meet.
                If (CurCount2 + CurCount1) = CurStateData.NDancer Then
                    LoopCount = CurStateData.NDancer
                End If
            Loop

            ' CurIx1 and CurIx2 now sit on the innermost coordinate of each side, and the new
            ' centre is halfway between them. Integer division truncates toward zero. Values 0, 0,
            ' 2, 2 give (0 + 2) \ 2 = 1 and become -1, -1, 1, 1, while inner values 0 and 3 also
            ' give 1 rather than 1.5. A midpoint of 0 leaves the record untouched and ModifiedFlag
            ' False.
            CurX = (TmpXyInt(CurIx1) + TmpXyInt(CurIx2)) \ 2
            '2  It now appears that QI4SORT will make the sort descending
            '   and CurX may come out negative, but that's OK.
            If CurX <> 0 Then
                For I = 1 To CurStateData.NDancer
                    If ChopOnXAxisFlag Then
                        CurStateData.Y(I) = CShort(CurStateData.Y(I) - CurX)
                    Else
                        CurStateData.X(I) = CShort(CurStateData.X(I) - CurX)
                    End If

                Next I

                ModifiedFlag = True
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataPictureToClipboard(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal IconSize4 As Integer, ByVal OptionMask As Short)
        Try
            ' OptionMask bit 1 gives black and white, and bit 2 draws centres; DP_EXTEND_BIT is
            ' always on.
            Dim OptionsMask As Short = PrinterDrawIconX.DP_EXTEND_BIT
            If ((OptionMask And 1) <> 0) Then
                OptionsMask = OptionsMask Or PrinterDrawIconX.DP_WCS_BW_BIT
            End If
            If ((OptionMask And 2) <> 0) Then
                OptionsMask = OptionsMask Or PrinterDrawIconX.DP_DRAW_CENTERS_BITS
            End If
            Dim ClipPict As New Windows.Forms.PictureBox

            PictureBoxRout.PictureBoxClear(ClipPict)
            PrinterDrawIconX.PictureDrawFormation(ClipPict, CurStateData, IconSize4, 0.0, OptionsMask, 128, 0, 0)
            ClipboardX.ClipboardImageSetFromPictureBox(ClipPict)
            ' The temporary box's image is released only after the clipboard call.
            ClipPict.Image = Nothing
            ClipPict.Dispose()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataPictureBeforeAndAfterToClipboard(ByRef StateDataBef As DatabaseCsdsX.StateDataRecord, _
                    ByRef StateDataAft As DatabaseCsdsX.StateDataRecord, ByVal FoundFlag As Boolean, _
                    ByVal IconSize4 As Integer, ByVal OptionMask As Short)

        Try
            Dim ClipPict As New Windows.Forms.PictureBox

            StateDataPictureBeforeAndAfterToPictureBox(ClipPict, StateDataBef, StateDataAft, FoundFlag, IconSize4, OptionMask)
            ClipboardX.ClipboardImageSetFromPictureBox(ClipPict)
            ClipPict.Image = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StateDataPictureBeforeAndAfterToPictureBox(ByRef NewPict As Windows.Forms.PictureBox, _
                    ByRef StateDataBef As DatabaseCsdsX.StateDataRecord, ByRef StateDataAft As DatabaseCsdsX.StateDataRecord, _
                    ByVal FoundFlag As Boolean, ByVal IconSize4 As Integer, ByVal OptionMask As Short)
        Dim BefPict As New Windows.Forms.PictureBox
        Dim AftPict As New Windows.Forms.PictureBox
        Dim FontObj As System.Drawing.Font = Nothing
        Dim BrushObj As System.Drawing.Brush = Nothing
        Dim FormatObj As StringFormat = Nothing
        Dim GraphicsObj As Graphics = Nothing
        Try
            Dim ToStr2 As String
            Dim FromStr2 As String

            ' Bit 8 wins over bit 16. ToStr2 goes under the left picture and FromStr2 under the
            ' right, so bit 8 labels the left "with" and the right "without".
            If (OptionMask And 8) <> 0 Then
                ToStr2 = "with"
                FromStr2 = "without"
            ElseIf (OptionMask And 16) <> 0 Then
                ToStr2 = "overall"
                FromStr2 = "trying"
            Else
                ToStr2 = "before"
                FromStr2 = "after"
            End If

            Dim OptionsMask As Short
            ' Only bit 1 is read here; the centres bit used by StateDataPictureToClipboard has no
            ' effect.
            If ((OptionMask And 1) <> 0) Then
                OptionsMask = (PrinterDrawIconX.DP_WCS_BW_BIT Or PrinterDrawIconX.DP_EXTEND_BIT)
            Else
                OptionsMask = PrinterDrawIconX.DP_EXTEND_BIT
            End If


            PictureBoxRout.PictureBoxClear(BefPict)
            PrinterDrawIconX.PictureDrawFormation(BefPict, StateDataBef, IconSize4, 0.0, OptionsMask, 0, 0, 0)

            PictureBoxRout.PictureBoxClear(AftPict)
            PrinterDrawIconX.PictureDrawFormation(AftPict, StateDataAft, IconSize4, 0.0, OptionsMask, 0, 0, 0)

            '******************************

            Dim NewHeight As Integer = Max(BefPict.Height, AftPict.Height)

            ' The pictures sit side by side with a 40-pixel gap. Twenty pixels are added below for
            ' captions, which are drawn 4 pixels under the taller picture. The right picture's
            ' width and the gap are reserved even when FoundFlag is False and that picture is left
            ' out.
            Dim NewWidth As Integer = BefPict.Width + 40 + AftPict.Width

            FontObj = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
            BrushObj = New System.Drawing.SolidBrush(Color.Black)
            FormatObj = New StringFormat()
            FormatObj.Alignment = StringAlignment.Near
            FormatObj.LineAlignment = StringAlignment.Near
            Dim YPlPrtHt2 As Integer = NewHeight + 4

            Dim MyBitmap As New System.Drawing.Bitmap(NewWidth, NewHeight + 20)
            GraphicsObj = Graphics.FromImage(MyBitmap)
            GraphicsObj.Clear(Drawing.Color.White)

            ' Each picture is centred vertically; with heights 120 and 80, the shorter one starts
            ' at y = 20.
            GraphicsObj.DrawImage(BefPict.Image, 0, (NewHeight - BefPict.Height) \ 2, BefPict.Width, BefPict.Height)

            ' These messages only report a missing or empty right image. Drawing is still
            ' attempted, and a Nothing image then throws into the handler, leaving NewPict
            ' unchanged.
            If FoundFlag Then
                If AftPict.Image Is Nothing Then
                    MsgBox("AftPict.Image IS NOTHING")
                End If
                If AftPict.Height <= 0 Then
                    MsgBox("AftPict.Height <= 0")
                End If
                GraphicsObj.DrawImage(AftPict.Image, (BefPict.Width + 40), (NewHeight - AftPict.Height) \ 2, AftPict.Width, AftPict.Height)
            End If


            Dim XPlPrtWi2 As Integer
            ' Each caption is centred under its picture. Text wider than the picture gets an X
            ' left of the picture's edge.
            XPlPrtWi2 = (BefPict.Width - CType(GraphicsObj.MeasureString(ToStr2, FontObj).Width, Integer)) \ 2
            GraphicsObj.DrawString(ToStr2, FontObj, BrushObj, XPlPrtWi2, YPlPrtHt2, FormatObj)

            If FoundFlag Then
                XPlPrtWi2 = (BefPict.Width + 40) + (AftPict.Width - CType(GraphicsObj.MeasureString(FromStr2, FontObj).Width, Integer)) \ 2
                GraphicsObj.DrawString(FromStr2, FontObj, BrushObj, XPlPrtWi2, YPlPrtHt2, FormatObj)
            End If

            GraphicsObj.Dispose()
            NewPict.Image = MyBitmap

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally
            If GraphicsObj IsNot Nothing Then GraphicsObj.Dispose()
            If FontObj IsNot Nothing Then FontObj.Dispose()
            If BrushObj IsNot Nothing Then BrushObj.Dispose()
            If FormatObj IsNot Nothing Then FormatObj.Dispose()
            BefPict.Dispose()
            AftPict.Dispose()
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataSplitIntoHoriVert(ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef HoriStateData As DatabaseCsdsX.StateDataRecord, ByRef VertStateData As DatabaseCsdsX.StateDataRecord)

        Try
            Dim VertDancerCount As Integer = 0
            Dim HoriDancerCount As Integer = 0
            Dim I As Integer
            For I = 1 To PassedStateData.NDancer
                ' Facings outside both groups, such as diagonal or undefined ones, go to neither
                ' record. Dancers keep their relative order within each record.
                Select Case PassedStateData.Facing(I)
                    Case CDSFACE.FACE_PTDIR_0, CDSFACE.FACE_PTDIR_180, CDSFACE.FACE_HORIZONTAL
                        HoriDancerCount += 1
                        StateDataAssignItem(HoriStateData, HoriDancerCount, PassedStateData, I)

                    Case CDSFACE.FACE_PTDIR_90, CDSFACE.FACE_PTDIR_270, CDSFACE.FACE_VERTICAL
                        VertDancerCount += 1
                        StateDataAssignItem(VertStateData, VertDancerCount, PassedStateData, I)
                End Select
            Next I

            ' Only RotationValue, NDancer and OrigNDancer are set on the outputs. HexFlag,
            ' CircularFlag and entries past the new counts keep whatever the output records
            ' already held.
            HoriStateData.RotationValue = PassedStateData.RotationValue
            HoriStateData.NDancer = CShort(HoriDancerCount)
            HoriStateData.OrigNDancer = PassedStateData.OrigNDancer
            VertStateData.RotationValue = PassedStateData.RotationValue
            VertStateData.NDancer = CShort(VertDancerCount)
            VertStateData.OrigNDancer = PassedStateData.OrigNDancer

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataConvertToMirror(ByRef StateData As DatabaseCsdsX.StateDataRecord)

        Try
            Dim I As Integer
            For I = 1 To StateData.NDancer

                ' Only X is negated, so only the facings along X, PTDIR_0 and PTDIR_180, swap.
                ' PTDIR_90, PTDIR_270 and all other facing codes stay as they are.
                StateData.X(I) = -StateData.X(I)

                Select Case StateData.Facing(I)
                    Case CDSFACE.FACE_PTDIR_0
                        StateData.Facing(I) = CDSFACE.FACE_PTDIR_180
                    Case CDSFACE.FACE_PTDIR_180
                        StateData.Facing(I) = CDSFACE.FACE_PTDIR_0
                End Select

                ' Left and right rolls swap under the mirror, as do HexCcwRot 1 and 2, while 0
                ' stays. Every swap here undoes itself, so mirroring twice restores the record.
                Select Case StateData.Roll(I)
                    Case csdsC.ROLLCCW
                        StateData.Roll(I) = csdsC.ROLLCW
                    Case csdsC.ROLLCW
                        StateData.Roll(I) = csdsC.ROLLCCW
                End Select

                Select Case StateData.HexCcwRot(I)
                    Case 1
                        StateData.HexCcwRot(I) = 2
                    Case 2
                        StateData.HexCcwRot(I) = 1
                End Select
            Next I

            ' RotationValue changes sign along with the mirror.
            StateData.RotationValue = CShort(-StateData.RotationValue)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataConvertByRotating(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByVal CwFlag As Boolean)

        Try
            Dim SaveX As Short
            Dim SaveY As Short

            Dim I As Integer
            For I = 1 To StateData.NDancer

                SaveX = StateData.X(I)
                SaveY = StateData.Y(I)

                ' This is one quarter turn. CW maps (1, 3) to (-3, 1), and CCW maps it to (3, -1).
                ' RotationValue and Roll are left unchanged, unlike in
                ' StateDataNormalizeRotationValue.
                If CwFlag Then
                    '   Rotate CW
                    StateData.X(I) = CShort(-SaveY)
                    StateData.Y(I) = SaveX
                    StateData.Facing(I) = FacingRotateBy45(StateData.Facing(I), -2)
                Else
                    '   Rotate CCW
                    StateData.X(I) = SaveY
                    StateData.Y(I) = CShort(-SaveX)
                    StateData.Facing(I) = FacingRotateBy45(StateData.Facing(I), 2)
                End If
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataNormalizeRotationValue(ByRef CurStateData As DatabaseCsdsX.StateDataRecord)

        Dim I As Integer
        Dim Ja As Integer
        Dim NewX As Short
        Dim RevCount As Integer
        Try
            ' Each quarter turn moves RotationValue by 2 toward zero, so the value ends at -1, 0
            ' or 1. For example, 5 takes two turns to reach 1, -4 takes two turns to reach 0, and
            ' -3 takes one turn to reach -1.
            If (CurStateData.RotationValue < -1) Then
                RevCount = (-CurStateData.RotationValue) \ 2
                For Ja = 1 To RevCount
                    For I = 1 To CurStateData.NDancer
                        NewX = CurStateData.X(I)
                        ' Negative values turn (x, y) into (-y, x), so (1, 3) becomes (-3, 1). The
                        ' table below moves each PTDIR and SWD facing back by 90 and leaves every
                        ' other facing code as it is.
                        CurStateData.X(I) = -CurStateData.Y(I)
                        CurStateData.Y(I) = NewX

                        Select Case CurStateData.Facing(I)
                            Case CDSFACE.FACE_PTDIR_0
                                CurStateData.Facing(I) = CDSFACE.FACE_PTDIR_270
                            Case CDSFACE.FACE_PTDIR_90
                                CurStateData.Facing(I) = CDSFACE.FACE_PTDIR_0
                            Case CDSFACE.FACE_PTDIR_180
                                CurStateData.Facing(I) = CDSFACE.FACE_PTDIR_90
                            Case CDSFACE.FACE_PTDIR_270
                                CurStateData.Facing(I) = CDSFACE.FACE_PTDIR_180
                            Case CDSFACE.FACE_SWD_0
                                CurStateData.Facing(I) = CDSFACE.FACE_SWD_270
                            Case CDSFACE.FACE_SWD_90
                                CurStateData.Facing(I) = CDSFACE.FACE_SWD_0
                            Case CDSFACE.FACE_SWD_180
                                CurStateData.Facing(I) = CDSFACE.FACE_SWD_90
                            Case CDSFACE.FACE_SWD_270
                                CurStateData.Facing(I) = CDSFACE.FACE_SWD_180
                        End Select
                    Next I

                    CurStateData.RotationValue = CShort(CurStateData.RotationValue + 2)
                Next Ja

            ElseIf (CurStateData.RotationValue > 1) Then
                RevCount = CurStateData.RotationValue \ 2
                For Ja = 1 To RevCount
                    For I = 1 To CurStateData.NDancer
                        ' Positive values turn (x, y) into (y, -x), the reverse of the branch
                        ' above.
                        NewX = CurStateData.X(I)
                        CurStateData.X(I) = CurStateData.Y(I)
                        CurStateData.Y(I) = CShort(-NewX)
                        CurStateData.Facing(I) = FacingRotateBy90Ccw(CurStateData.Facing(I))
                    Next I

                    CurStateData.RotationValue = CShort(CurStateData.RotationValue - 2)
                Next Ja
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Sub StateDataSetAllActive(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal BoolVal As Boolean)
        Dim I As Integer
        Try
            For I = 1 To CurStateData.NDancer
                CurStateData.Active(I) = BoolVal
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '******************************************************************************************************************

    Public Function StateDataSquareUpFromSeqFirstRecord(ByRef SeqFirstRec As DatabaseCsdsX.SeqFirstRecord) As DatabaseCsdsX.StateDataRecord

        Try
            ' Only SeqType 4 uses the module type; every other type starts from SU_SQUARED_SET
            ' (0). OptionMask 0 is passed, so a 16-dancer square gets the wider spacing.
            Dim SquareUpParamter As Integer = 0
            If (SeqFirstRec.SeqType = 4) Then

                SquareUpParamter = SquareUpParameterFromModuleType(CInt(SeqFirstRec.ModuleFrom))
            End If

            Return StateDataSquareUp(SeqFirstRec.NDancer, SquareUpParamter, SeqFirstRec.HexFlag, SeqFirstRec.SixDancer123Flag, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            ' On failure the caller still gets an initialized record.
            Dim EmptyState As New DatabaseCsdsX.StateDataRecord
            EmptyState.Initialize()
            Return EmptyState
        End Try
    End Function

    Public Function StateDataSquareUp(ByVal NDancer As Integer, Optional ByVal InputArgument As Integer = 0, Optional ByVal HexFlag As Boolean = False, _
            Optional ByVal Six123Flag As Boolean = False, Optional ByVal OptionMask As Short = 0) As DatabaseCsdsX.StateDataRecord

        Dim NewCurStateData As New DatabaseCsdsX.StateDataRecord
        NewCurStateData.Initialize()

        Try
            NewCurStateData.NDancer = CShort(NDancer)
            NewCurStateData.HexFlag = HexFlag

            NewCurStateData.OrigNDancer = CShort(NDancer)
            NewCurStateData.RotationValue = 0
            NewCurStateData.CircularFlag = False

            Dim CurPermutation As Integer
            Dim SwapNeeded As Boolean

            ' Dancer counts other than 2, 4, 6, 8, 12 and 16 get only the header fields set here,
            ' then Roll 0 and Active True from the loop at the end.
            Select Case NDancer
                Case 2
                    NewCurStateData.Couple(1) = 1
                    NewCurStateData.Sex(1) = 0
                    NewCurStateData.Couple(2) = 3
                    NewCurStateData.Sex(2) = 1
                    NewCurStateData.X(1) = 0
                    NewCurStateData.Y(1) = 1
                    NewCurStateData.Facing(1) = 1
                    NewCurStateData.X(2) = 0
                    NewCurStateData.Y(2) = -1
                    NewCurStateData.Facing(2) = 3

                Case 4
                    ' 17 and 18 equal SU_TANDEM_ONE and SU_SICILIAN_CIRCLE. Every other argument
                    ' gives the layout with couples 1 and 3 facing each other.
                    Select Case InputArgument
                        Case 17
                            NewCurStateData.Couple(1) = 1
                            NewCurStateData.Sex(1) = 0
                            NewCurStateData.Couple(2) = 1
                            NewCurStateData.Sex(2) = 1
                            NewCurStateData.Couple(3) = 2
                            NewCurStateData.Sex(3) = 0
                            NewCurStateData.Couple(4) = 2
                            NewCurStateData.Sex(4) = 1
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = -1
                            NewCurStateData.Facing(1) = 1
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = -1
                            NewCurStateData.Facing(2) = 1
                            NewCurStateData.X(3) = -1
                            NewCurStateData.Y(3) = 1
                            NewCurStateData.Facing(3) = 1
                            NewCurStateData.X(4) = 1
                            NewCurStateData.Y(4) = 1
                            NewCurStateData.Facing(4) = 1

                        Case 18
                            NewCurStateData.Couple(1) = 1
                            NewCurStateData.Sex(1) = 0
                            NewCurStateData.Couple(2) = 1
                            NewCurStateData.Sex(2) = 1
                            NewCurStateData.Couple(3) = 2
                            NewCurStateData.Sex(3) = 0
                            NewCurStateData.Couple(4) = 2
                            NewCurStateData.Sex(4) = 1
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = -1
                            NewCurStateData.Facing(1) = 0
                            NewCurStateData.X(2) = -1
                            NewCurStateData.Y(2) = 1
                            NewCurStateData.Facing(2) = 0
                            NewCurStateData.X(3) = 1
                            NewCurStateData.Y(3) = 1
                            NewCurStateData.Facing(3) = 2
                            NewCurStateData.X(4) = 1
                            NewCurStateData.Y(4) = -1
                            NewCurStateData.Facing(4) = 2

                        Case Else
                            NewCurStateData.Couple(1) = 1
                            NewCurStateData.Sex(1) = 0
                            NewCurStateData.Couple(2) = 1
                            NewCurStateData.Sex(2) = 1
                            NewCurStateData.Couple(3) = 3
                            NewCurStateData.Sex(3) = 0
                            NewCurStateData.Couple(4) = 3
                            NewCurStateData.Sex(4) = 1
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = 1
                            NewCurStateData.Facing(1) = 1
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = 1
                            NewCurStateData.Facing(2) = 1
                            NewCurStateData.X(3) = 1
                            NewCurStateData.Y(3) = -1
                            NewCurStateData.Facing(3) = 3
                            NewCurStateData.X(4) = -1
                            NewCurStateData.Y(4) = -1
                            NewCurStateData.Facing(4) = 3

                    End Select

                Case 6
                    ' In the hex layout all three couples stand on the same (-1, 2) and (1, 2)
                    ' spots and differ only in HexCcwRot 0, 2 and 1. The same-spot and too-close
                    ' checks compare HexCcwRot for hex records, so these dancers do not count as
                    ' overlapping.
                    If HexFlag Then
                        NewCurStateData.Couple(1) = 1
                        NewCurStateData.Sex(1) = 0
                        NewCurStateData.Couple(2) = 1
                        NewCurStateData.Sex(2) = 1
                        NewCurStateData.Couple(3) = 2
                        NewCurStateData.Sex(3) = 0
                        NewCurStateData.Couple(4) = 2
                        NewCurStateData.Sex(4) = 1
                        NewCurStateData.Couple(5) = 3
                        NewCurStateData.Sex(5) = 0
                        NewCurStateData.Couple(6) = 3
                        NewCurStateData.Sex(6) = 1

                        NewCurStateData.X(1) = -1
                        NewCurStateData.Y(1) = 2
                        NewCurStateData.Facing(1) = 1
                        NewCurStateData.HexCcwRot(1) = 0
                        NewCurStateData.X(2) = 1
                        NewCurStateData.Y(2) = 2
                        NewCurStateData.Facing(2) = 1
                        NewCurStateData.HexCcwRot(2) = 0
                        NewCurStateData.X(3) = -1
                        NewCurStateData.Y(3) = 2
                        NewCurStateData.Facing(3) = 1
                        NewCurStateData.HexCcwRot(3) = 2
                        NewCurStateData.X(4) = 1
                        NewCurStateData.Y(4) = 2
                        NewCurStateData.Facing(4) = 1
                        NewCurStateData.HexCcwRot(4) = 2
                        NewCurStateData.X(5) = -1
                        NewCurStateData.Y(5) = 2
                        NewCurStateData.Facing(5) = 1
                        NewCurStateData.HexCcwRot(5) = 1
                        NewCurStateData.X(6) = 1
                        NewCurStateData.Y(6) = 2
                        NewCurStateData.Facing(6) = 1
                        NewCurStateData.HexCcwRot(6) = 1

                    ElseIf Six123Flag Then
                        NewCurStateData.Couple(1) = 1
                        NewCurStateData.Sex(1) = 0
                        NewCurStateData.Couple(2) = 1
                        NewCurStateData.Sex(2) = 1
                        NewCurStateData.Couple(3) = 2
                        NewCurStateData.Sex(3) = 0
                        NewCurStateData.Couple(4) = 2
                        NewCurStateData.Sex(4) = 1
                        NewCurStateData.Couple(5) = 3
                        NewCurStateData.Sex(5) = 0
                        NewCurStateData.Couple(6) = 3
                        NewCurStateData.Sex(6) = 1

                        NewCurStateData.X(1) = -2
                        NewCurStateData.Y(1) = 3
                        NewCurStateData.Facing(1) = 1
                        NewCurStateData.X(2) = 0
                        NewCurStateData.Y(2) = 3
                        NewCurStateData.Facing(2) = 1
                        NewCurStateData.X(3) = 2
                        NewCurStateData.Y(3) = 1
                        NewCurStateData.Facing(3) = 2
                        NewCurStateData.X(4) = 2
                        NewCurStateData.Y(4) = -1
                        NewCurStateData.Facing(4) = 2
                        NewCurStateData.X(5) = 0
                        NewCurStateData.Y(5) = -3
                        NewCurStateData.Facing(5) = 3
                        NewCurStateData.X(6) = -2
                        NewCurStateData.Y(6) = -3
                        NewCurStateData.Facing(6) = 3

                    Else
                        ' Couples 1 and 3 have both dancers; couples 2 and 4 have only their Sex 0
                        ' dancer.
                        NewCurStateData.Couple(1) = 1
                        NewCurStateData.Sex(1) = 0
                        NewCurStateData.Couple(2) = 1
                        NewCurStateData.Sex(2) = 1
                        NewCurStateData.Couple(3) = 2
                        NewCurStateData.Sex(3) = 0
                        NewCurStateData.Couple(4) = 3
                        NewCurStateData.Sex(4) = 0
                        NewCurStateData.Couple(5) = 3
                        NewCurStateData.Sex(5) = 1
                        NewCurStateData.Couple(6) = 4
                        NewCurStateData.Sex(6) = 0

                        NewCurStateData.X(1) = -1
                        NewCurStateData.Y(1) = 2
                        NewCurStateData.Facing(1) = 1
                        NewCurStateData.X(2) = 1
                        NewCurStateData.Y(2) = 2
                        NewCurStateData.Facing(2) = 1
                        NewCurStateData.X(3) = 3
                        NewCurStateData.Y(3) = 0
                        NewCurStateData.Facing(3) = 2
                        NewCurStateData.X(4) = 1
                        NewCurStateData.Y(4) = -2
                        NewCurStateData.Facing(4) = 3
                        NewCurStateData.X(5) = -1
                        NewCurStateData.Y(5) = -2
                        NewCurStateData.Facing(5) = 3
                        NewCurStateData.X(6) = -3
                        NewCurStateData.Y(6) = 0
                        NewCurStateData.Facing(6) = 0
                    End If
                Case 8
                    NewCurStateData.Couple(1) = 1
                    NewCurStateData.Sex(1) = 0
                    NewCurStateData.Couple(2) = 1
                    NewCurStateData.Sex(2) = 1
                    NewCurStateData.Couple(3) = 2
                    NewCurStateData.Sex(3) = 0
                    NewCurStateData.Couple(4) = 2
                    NewCurStateData.Sex(4) = 1
                    NewCurStateData.Couple(5) = 3
                    NewCurStateData.Sex(5) = 0
                    NewCurStateData.Couple(6) = 3
                    NewCurStateData.Sex(6) = 1
                    NewCurStateData.Couple(7) = 4
                    NewCurStateData.Sex(7) = 0
                    NewCurStateData.Couple(8) = 4
                    NewCurStateData.Sex(8) = 1

                    ' The positional layouts set only X, Y and Facing, so they keep the Couple and
                    ' Sex values above.
                    Select Case InputArgument
                        Case SU_SQUARED_SET
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = 3
                            NewCurStateData.Facing(1) = 1
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = 3
                            NewCurStateData.Facing(2) = 1
                            NewCurStateData.X(3) = 3
                            NewCurStateData.Y(3) = 1
                            NewCurStateData.Facing(3) = 2
                            NewCurStateData.X(4) = 3
                            NewCurStateData.Y(4) = -1
                            NewCurStateData.Facing(4) = 2
                            NewCurStateData.X(5) = 1
                            NewCurStateData.Y(5) = -3
                            NewCurStateData.Facing(5) = 3
                            NewCurStateData.X(6) = -1
                            NewCurStateData.Y(6) = -3
                            NewCurStateData.Facing(6) = 3
                            NewCurStateData.X(7) = -3
                            NewCurStateData.Y(7) = -1
                            NewCurStateData.Facing(7) = 0
                            NewCurStateData.X(8) = -3
                            NewCurStateData.Y(8) = 1
                            NewCurStateData.Facing(8) = 0

                        Case SU_ZERO_BOX
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = 1
                            NewCurStateData.Facing(1) = 2
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = 1
                            NewCurStateData.Facing(2) = 0
                            NewCurStateData.X(3) = 3
                            NewCurStateData.Y(3) = 1
                            NewCurStateData.Facing(3) = 2
                            NewCurStateData.X(4) = 3
                            NewCurStateData.Y(4) = -1
                            NewCurStateData.Facing(4) = 2
                            NewCurStateData.X(5) = 1
                            NewCurStateData.Y(5) = -1
                            NewCurStateData.Facing(5) = 0
                            NewCurStateData.X(6) = -1
                            NewCurStateData.Y(6) = -1
                            NewCurStateData.Facing(6) = 2
                            NewCurStateData.X(7) = -3
                            NewCurStateData.Y(7) = -1
                            NewCurStateData.Facing(7) = 0
                            NewCurStateData.X(8) = -3
                            NewCurStateData.Y(8) = 1
                            NewCurStateData.Facing(8) = 0

                        Case SU_ZERO_LINE
                            NewCurStateData.X(1) = 1
                            NewCurStateData.Y(1) = 3
                            NewCurStateData.Facing(1) = 2
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = 1
                            NewCurStateData.Facing(2) = 2
                            NewCurStateData.X(3) = 1
                            NewCurStateData.Y(3) = -1
                            NewCurStateData.Facing(3) = 2
                            NewCurStateData.X(4) = 1
                            NewCurStateData.Y(4) = -3
                            NewCurStateData.Facing(4) = 2
                            NewCurStateData.X(5) = -1
                            NewCurStateData.Y(5) = -3
                            NewCurStateData.Facing(5) = 0
                            NewCurStateData.X(6) = -1
                            NewCurStateData.Y(6) = -1
                            NewCurStateData.Facing(6) = 0
                            NewCurStateData.X(7) = -1
                            NewCurStateData.Y(7) = 1
                            NewCurStateData.Facing(7) = 0
                            NewCurStateData.X(8) = -1
                            NewCurStateData.Y(8) = 3
                            NewCurStateData.Facing(8) = 0

                        Case SU_OPPOSITE_LINE
                            ' The permutation layouts replace the whole record, including the
                            ' header and couples set above, with the values returned. SwapNeeded
                            ' is not used afterwards. StateDataFourCoupleShifter then renumbers
                            ' the couples by +1 or -1.
                            CurPermutation = 83034925
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, 1)


                        Case SU_CORNER_LINE
                            CurPermutation = 82510381
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, 1)

                        Case SU_L4P
                            CurPermutation = 83034413
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_ZERO_WAVE
                            CurPermutation = 71237927
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_DIXIE_GRAND
                            CurPermutation = 68682396
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)

                        Case SU_HEADS_LEAD_RIGHT
                            CurPermutation = 69075098
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_SWING_THE_FRACTIONS
                            CurPermutation = 78316467
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)

                        Case SU_SQUARE_THRU_THREE
                            CurPermutation = 67633308
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)

                        Case SU_PASS_THRU
                            CurPermutation = 68681868
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_ACROSS_BOX
                            CurPermutation = 68026522
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_HEADS_PASS_THE_OCEAN
                            CurPermutation = 136774461
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_HEADS_FAN_THE_TOP
                            CurPermutation = 137823037
                            NewCurStateData = PERM2SQPX.PermNumberToStateData(CurPermutation, SwapNeeded)
                            StateDataFourCoupleShifter(NewCurStateData, -1)

                        Case SU_KALEIDOSCOPE_ONE
                            NewCurStateData.X(1) = -1
                            NewCurStateData.Y(1) = -3
                            NewCurStateData.Facing(1) = 1
                            NewCurStateData.X(2) = 1
                            NewCurStateData.Y(2) = -3
                            NewCurStateData.Facing(2) = 1
                            NewCurStateData.X(3) = -1
                            NewCurStateData.Y(3) = -1
                            NewCurStateData.Facing(3) = 1
                            NewCurStateData.X(4) = 1
                            NewCurStateData.Y(4) = -1
                            NewCurStateData.Facing(4) = 1
                            NewCurStateData.X(5) = -1
                            NewCurStateData.Y(5) = 1
                            NewCurStateData.Facing(5) = 1
                            NewCurStateData.X(6) = 1
                            NewCurStateData.Y(6) = 1
                            NewCurStateData.Facing(6) = 1
                            NewCurStateData.X(7) = -1
                            NewCurStateData.Y(7) = 3
                            NewCurStateData.Facing(7) = 1
                            NewCurStateData.X(8) = 1
                            NewCurStateData.Y(8) = 3
                            NewCurStateData.Facing(8) = 1

                        ' An argument with no case here, including 12 to 15, 17 and 18, shows a
                        ' message. The record is still returned with couples set but positions as
                        ' Initialize left them.
                        Case Else
                            MsgBox("StateDataSquareUp, InputArgument = " & InputArgument)

                    End Select

                Case 12
                    NewCurStateData.Couple(1) = 1
                    NewCurStateData.Sex(1) = 0
                    NewCurStateData.Couple(2) = 1
                    NewCurStateData.Sex(2) = 1
                    NewCurStateData.Couple(3) = 2
                    NewCurStateData.Sex(3) = 0
                    NewCurStateData.Couple(4) = 2
                    NewCurStateData.Sex(4) = 1
                    NewCurStateData.Couple(5) = 3
                    NewCurStateData.Sex(5) = 0
                    NewCurStateData.Couple(6) = 3
                    NewCurStateData.Sex(6) = 1
                    NewCurStateData.Couple(7) = 4
                    NewCurStateData.Sex(7) = 0
                    NewCurStateData.Couple(8) = 4
                    NewCurStateData.Sex(8) = 1
                    NewCurStateData.Couple(9) = 5
                    NewCurStateData.Sex(9) = 0
                    NewCurStateData.Couple(10) = 5
                    NewCurStateData.Sex(10) = 1
                    NewCurStateData.Couple(11) = 6
                    NewCurStateData.Sex(11) = 0
                    NewCurStateData.Couple(12) = 6
                    NewCurStateData.Sex(12) = 1

                    ' Twelve dancers in hex form occupy four spots, each held three times with
                    ' HexCcwRot 0, 1 and 2.
                    If HexFlag Then
                        NewCurStateData.X(1) = -1
                        NewCurStateData.Y(1) = 4
                        NewCurStateData.Facing(1) = 1
                        NewCurStateData.HexCcwRot(1) = 0
                        NewCurStateData.X(2) = 1
                        NewCurStateData.Y(2) = 4
                        NewCurStateData.Facing(2) = 1
                        NewCurStateData.HexCcwRot(2) = 0
                        NewCurStateData.X(3) = 1
                        NewCurStateData.Y(3) = -4
                        NewCurStateData.Facing(3) = 3
                        NewCurStateData.HexCcwRot(3) = 1
                        NewCurStateData.X(4) = -1
                        NewCurStateData.Y(4) = -4
                        NewCurStateData.Facing(4) = 3
                        NewCurStateData.HexCcwRot(4) = 1

                        NewCurStateData.X(5) = -1
                        NewCurStateData.Y(5) = 4
                        NewCurStateData.Facing(5) = 1
                        NewCurStateData.HexCcwRot(5) = 2
                        NewCurStateData.X(6) = 1
                        NewCurStateData.Y(6) = 4
                        NewCurStateData.Facing(6) = 1
                        NewCurStateData.HexCcwRot(6) = 2
                        NewCurStateData.X(7) = 1
                        NewCurStateData.Y(7) = -4
                        NewCurStateData.Facing(7) = 3
                        NewCurStateData.HexCcwRot(7) = 0
                        NewCurStateData.X(8) = -1
                        NewCurStateData.Y(8) = -4
                        NewCurStateData.Facing(8) = 3
                        NewCurStateData.HexCcwRot(8) = 0

                        NewCurStateData.X(9) = -1
                        NewCurStateData.Y(9) = 4
                        NewCurStateData.Facing(9) = 1
                        NewCurStateData.HexCcwRot(9) = 1
                        NewCurStateData.X(10) = 1
                        NewCurStateData.Y(10) = 4
                        NewCurStateData.Facing(10) = 1
                        NewCurStateData.HexCcwRot(10) = 1
                        NewCurStateData.X(11) = 1
                        NewCurStateData.Y(11) = -4
                        NewCurStateData.Facing(11) = 3
                        NewCurStateData.HexCcwRot(11) = 2
                        NewCurStateData.X(12) = -1
                        NewCurStateData.Y(12) = -4
                        NewCurStateData.Facing(12) = 3
                        NewCurStateData.HexCcwRot(12) = 2
                    Else
                        NewCurStateData.X(1) = -3
                        NewCurStateData.Y(1) = 3
                        NewCurStateData.Facing(1) = 1
                        NewCurStateData.X(2) = -1
                        NewCurStateData.Y(2) = 3
                        NewCurStateData.Facing(2) = 1
                        NewCurStateData.X(3) = 1
                        NewCurStateData.Y(3) = 3
                        NewCurStateData.Facing(3) = 1
                        NewCurStateData.X(4) = 3
                        NewCurStateData.Y(4) = 3
                        NewCurStateData.Facing(4) = 1
                        NewCurStateData.X(5) = 5
                        NewCurStateData.Y(5) = 1
                        NewCurStateData.Facing(5) = 2
                        NewCurStateData.X(6) = 5
                        NewCurStateData.Y(6) = -1
                        NewCurStateData.Facing(6) = 2
                        NewCurStateData.X(7) = 3
                        NewCurStateData.Y(7) = -3
                        NewCurStateData.Facing(7) = 3
                        NewCurStateData.X(8) = 1
                        NewCurStateData.Y(8) = -3
                        NewCurStateData.Facing(8) = 3
                        NewCurStateData.X(9) = -1
                        NewCurStateData.Y(9) = -3
                        NewCurStateData.Facing(9) = 3
                        NewCurStateData.X(10) = -3
                        NewCurStateData.Y(10) = -3
                        NewCurStateData.Facing(10) = 3
                        NewCurStateData.X(11) = -5
                        NewCurStateData.Y(11) = -1
                        NewCurStateData.Facing(11) = 0
                        NewCurStateData.X(12) = -5
                        NewCurStateData.Y(12) = 1
                        NewCurStateData.Facing(12) = 0
                    End If

                Case 16
                    Dim HalfShift As Integer

                    ' The 16-dancer form is two copies of the squared set side by side. HalfShift
                    ' moves the first copy left and the second right. With 6 the inner dancers end
                    ' at X -3 and 3; with 5 they end at -2 and 2.
                    If (OptionMask And 1) <> 0 Then
                        HalfShift = 5
                    Else
                        HalfShift = 6
                    End If

                    NewCurStateData.Couple(1) = 1
                    NewCurStateData.Sex(1) = 0
                    NewCurStateData.Couple(2) = 1
                    NewCurStateData.Sex(2) = 1
                    NewCurStateData.Couple(3) = 2
                    NewCurStateData.Sex(3) = 0
                    NewCurStateData.Couple(4) = 2
                    NewCurStateData.Sex(4) = 1
                    NewCurStateData.Couple(5) = 3
                    NewCurStateData.Sex(5) = 0
                    NewCurStateData.Couple(6) = 3
                    NewCurStateData.Sex(6) = 1
                    NewCurStateData.Couple(7) = 4
                    NewCurStateData.Sex(7) = 0
                    NewCurStateData.Couple(8) = 4
                    NewCurStateData.Sex(8) = 1
                    NewCurStateData.X(1) = -1
                    NewCurStateData.Y(1) = 3
                    NewCurStateData.Facing(1) = 1
                    NewCurStateData.X(2) = 1
                    NewCurStateData.Y(2) = 3
                    NewCurStateData.Facing(2) = 1
                    NewCurStateData.X(3) = 3
                    NewCurStateData.Y(3) = 1
                    NewCurStateData.Facing(3) = 2
                    NewCurStateData.X(4) = 3
                    NewCurStateData.Y(4) = -1
                    NewCurStateData.Facing(4) = 2
                    NewCurStateData.X(5) = 1
                    NewCurStateData.Y(5) = -3
                    NewCurStateData.Facing(5) = 3
                    NewCurStateData.X(6) = -1
                    NewCurStateData.Y(6) = -3
                    NewCurStateData.Facing(6) = 3
                    NewCurStateData.X(7) = -3
                    NewCurStateData.Y(7) = -1
                    NewCurStateData.Facing(7) = 0
                    NewCurStateData.X(8) = -3
                    NewCurStateData.Y(8) = 1
                    NewCurStateData.Facing(8) = 0

                    Dim J As Integer
                    Dim I As Integer
                    For J = 9 To 16
                        I = J - 8
                        NewCurStateData.Couple(J) = CShort(NewCurStateData.Couple(I) + 4)
                        NewCurStateData.Sex(J) = NewCurStateData.Sex(I)
                        NewCurStateData.Facing(J) = NewCurStateData.Facing(I)
                        NewCurStateData.X(J) = NewCurStateData.X(I)
                        NewCurStateData.Y(J) = NewCurStateData.Y(I)

                        NewCurStateData.X(I) = CShort(CInt(NewCurStateData.X(I)) - HalfShift)
                        NewCurStateData.X(J) = CShort(CInt(NewCurStateData.X(J)) + HalfShift)
                    Next J
            End Select

            Dim DancerIndex As Integer
            ' This runs over the final record's NDancer, so it also covers records returned by the
            ' permutation layouts.
            For DancerIndex = 1 To NewCurStateData.NDancer
                NewCurStateData.Roll(DancerIndex) = 0
                NewCurStateData.Active(DancerIndex) = True
            Next DancerIndex

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return NewCurStateData
    End Function

    '**********************************************************************************************

    Public Function StateDataDancersAreOnSameSpot(ByRef CurStateData As DatabaseCsdsX.StateDataRecord) As Boolean

        Dim I As Integer
        Dim J As Integer

        Try
            ' Each pair is checked once, and fewer than two dancers returns False. In hex records
            ' two dancers on the same X and Y collide only when their HexCcwRot is also equal.
            For I = 1 To CurStateData.NDancer - 1
                For J = I + 1 To CurStateData.NDancer
                    If CurStateData.X(I) = CurStateData.X(J) Then
                        If CurStateData.Y(I) = CurStateData.Y(J) Then
                            If CurStateData.HexFlag Then
                                If CurStateData.HexCcwRot(I) = CurStateData.HexCcwRot(J) Then
                                    Return True
                                End If
                            Else
                                Return True
                            End If
                        End If
                    End If
                Next J
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    '**********************************************************************************************

    Public Function StateDataDancersAreTooClose(ByRef CurStateData As DatabaseCsdsX.StateDataRecord) As Boolean
        Dim CloseByFlag As Boolean
        Dim I As Integer
        Dim J As Integer

        Try
            For I = 1 To CurStateData.NDancer - 1
                For J = I + 1 To CurStateData.NDancer
                    CloseByFlag = False
                    ' Two dancers are close when they share a row with X at most 1 apart, or share
                    ' a column with Y at most 1 apart. A diagonal pair such as (0, 0) and (1, 1)
                    ' is not close. For example, (1, 3) and (2, 3) are close, but (1, 3) and (3,
                    ' 3) are not.
                    Select Case CurStateData.X(I)
                        Case CShort(CurStateData.X(J) - 1), CurStateData.X(J), CShort(CurStateData.X(J) + 1)
                            If CurStateData.Y(I) = CurStateData.Y(J) Then
                                CloseByFlag = True
                            End If
                    End Select

                    Select Case CurStateData.Y(I)
                        Case CShort(CurStateData.Y(J) - 1), CurStateData.Y(J), CShort(CurStateData.Y(J) + 1)
                            If CurStateData.X(I) = CurStateData.X(J) Then
                                CloseByFlag = True
                            End If
                    End Select

                    If CloseByFlag Then
                        If CurStateData.HexFlag Then
                            If CurStateData.HexCcwRot(I) = CurStateData.HexCcwRot(J) Then
                                Return True
                            End If
                        Else
                            Return True
                        End If
                    End If
                Next J
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return False
    End Function

    '**********************************************************************************************

    Public Function StateDataFindDancerAtXY(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal IX As Integer, ByVal IY As Integer, _
                    Optional ByVal DebugFlag As Boolean = False) As Integer

        Try
            Dim DancerIndex As Integer
            ' This returns the lowest index at the spot and ignores HexCcwRot, so in a hex record
            ' only the first of the stacked dancers is found. -1 means no dancer is there.
            For DancerIndex = 1 To CurStateData.NDancer
                If CurStateData.X(DancerIndex) = IX Then
                    If CurStateData.Y(DancerIndex) = IY Then
                        If DebugFlag Then
                            ExecDebug.StateDataDebugMsg(Nothing, "searching for " & IX & "," & IY & "  ==  Dancer = " & DancerIndex, CurStateData)
                        End If
                        Return DancerIndex
                    End If
                End If
            Next DancerIndex

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        If DebugFlag Then
            ExecDebug.StateDataDebugMsg(Nothing, "searching for " & IX & "," & IY & "  ==  DANCER NOT FOUND", CurStateData)
        End If

        Return -1
    End Function

    Private Sub StateDataFourCoupleShifter(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal ShiftAmount As Integer)
        Try
            '  ignore sex
            '   each dancer:   couple = couple + shift
            '   and couple must be  1 .. 4,   with mod 4

            Dim Ja As Integer
            For Ja = 1 To CurStateData.NDancer
                ' Any couple number is wrapped into 1 to 4. Couple 4 shifted by +1 becomes 1, and
                ' couple 1 shifted by -1 becomes 4. Sex is untouched, and couples above 4 are also
                ' folded into 1 to 4.
                Dim Jb As Integer = CurStateData.Couple(Ja) + ShiftAmount
                Do While Jb > 4
                    Jb -= 4
                Loop
                Do While Jb < 1
                    Jb += 4
                Loop
                CurStateData.Couple(Ja) = CShort(Jb)
            Next Ja
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    '*****************************************************************************************************************

    Public Function SquareUpParameterFromModuleType(ByVal ModuleType As Integer) As Integer

        Select Case ModuleType
            Case ModuleTypes.MODULE_TYPE_COUPLES_IN_LINE : Return SU_ZERO_BOX

            Case ModuleTypes.MODULE_TYPE_COUPLES : Return SU_ZERO_LINE
            Case ModuleTypes.MODULE_TYPE_COUPLES_IN_COLUMN : Return SU_OPPOSITE_LINE
            Case ModuleTypes.MODULE_TYPE_COUPLES_FACING_OUT : Return SU_CORNER_LINE

            Case ModuleTypes.MODULE_TYPE_COMPLETE_DOUBLE_PASS_THRU : Return SU_L4P
            Case ModuleTypes.MODULE_TYPE_COMPLETE_DOUBLE_PASS_IN : Return SU_ZERO_WAVE
            Case ModuleTypes.MODULE_TYPE_COMPLETE_DOUBLE_PASS_OUT : Return SU_DIXIE_GRAND

            Case ModuleTypes.MODULE_TYPE_COMPLETE_DOUBLE_PHANTOM_COLUMNS : Return SU_HEADS_LEAD_RIGHT
            Case ModuleTypes.MODULE_TYPE_DOUBLE_PASS_THRU : Return SU_SWING_THE_FRACTIONS
            Case ModuleTypes.MODULE_TYPE_COMPLETE_SINGLE_PASS_THRU : Return SU_SQUARE_THRU_THREE

            Case ModuleTypes.MODULE_TYPE_HEADS_FACING_NEIGHBOR : Return SU_PASS_THRU
            Case ModuleTypes.MODULE_TYPE_COUPLES_FACING_NEIGHBOR : Return SU_ACROSS_BOX

            Case ModuleTypes.MODULE_TYPE_TWO_FACING_TWO : Return SU_HEADS_PASS_THE_OCEAN
            Case ModuleTypes.MODULE_TYPE_SPLIT_TWO_FACING_TWO : Return SU_HEADS_FAN_THE_TOP

        End Select
        ' Unlisted module types fall back to 0, which is SU_SQUARED_SET.
        Return 0
    End Function

    Public Function StateDataSandboxGet(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, Optional ByVal CallName As String = "No Name") As String
        Dim ReturnStr As String = ""

        Try
            ' The text has the form {name;@NDancer,RotationValue,Circular,Hex, then
            ' Couple,Sex,X,Y,Facing for each dancer, plus HexCcwRot when hex}. Roll, Active,
            ' OrigNDancer and SixteenInd are not written, so a round trip does not keep them.
            ' StateDataSandboxPut reads from the '@' onward, so the brace and name must be removed
            ' first.
            ReturnStr &= "{" & CallName & ";@" & CurStateData.NDancer & "," & CurStateData.RotationValue & "," & _
                        T_OR_FX.BooleanToZeroOrOne(CurStateData.CircularFlag) & "," & _
                        T_OR_FX.BooleanToZeroOrOne(CurStateData.HexFlag)


            Dim I As Integer
            For I = 1 To CurStateData.NDancer
                ReturnStr &= "," & CurStateData.Couple(I) & "," & CurStateData.Sex(I) & "," & CurStateData.X(I) & "," & _
                        CurStateData.Y(I) & "," & CurStateData.Facing(I)

                If CurStateData.HexFlag Then
                    ReturnStr &= "," & CurStateData.HexCcwRot(I)
                End If
            Next I
            ReturnStr &= "}"

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return ReturnStr
    End Function

    Public Sub StateDataSandboxPut(ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByVal DataStr As String, ByRef BadSpot As Integer)
        Dim SpltStr() As String
        Dim SpltStrMax As Integer
        Dim SpltStrIx As Integer
        Dim NewNDancerInt32 As Integer
        Dim NewNDancerInt16 As Int16
        Dim NewIntVal As Integer
        Dim AsFlag As Boolean
        Dim NewByteVal As Byte
        Dim NewInt16Val As Int16
        Dim Ja As Integer
        Try
            ' BadSpot results are: -1 for text shorter than 8 characters, -2 for no leading '@',
            ' and 0 or above for the zero-based index, counted after the '@', of the field that is
            ' missing or out of range. Success gives 11111. BadSpot stays -55 if an exception is
            ' raised, such as a HexCcwRot value outside 0 to 255 failing CByte.
            BadSpot = -55
            If (DataStr.Length < 8) Then
                BadSpot = -1
                Exit Sub
            End If
            If (DataStr.StartsWith("@") = False) Then
                BadSpot = -2
                Exit Sub
            End If

            DataStr = DataStr.Substring(1)
            SpltStr = Split(DataStr, ",")
            SpltStrMax = SpltStr.Length - 1

            SpltStrIx = 0
            NewIntVal = NetMisc.ValInt32(SpltStr(SpltStrIx))
            ' The dancer count must be 2 to 32. It is stored before any dancer is read, so a
            ' failure later leaves NDancer set and only some dancers filled.
            If (NewIntVal < 2 Or NewIntVal > 32) Then
                BadSpot = SpltStrIx
                Exit Sub
            End If
            NewNDancerInt32 = NewIntVal
            NewNDancerInt16 = CShort(NewNDancerInt32)
            NewStateData.NDancer = NewNDancerInt16

            SpltStrIx += 1
            If (SpltStrIx > SpltStrMax) Then
                BadSpot = SpltStrIx
                Exit Sub
            End If

            NewIntVal = NetMisc.ValInt32(SpltStr(SpltStrIx))
            ' Only -1 and 1 are kept; any other value, even 2, becomes 0. The text therefore
            ' carries only a rotation already within the range StateDataNormalizeRotationValue
            ' produces.
            Select Case NewIntVal
                Case -1, 1
                Case Else
                    NewIntVal = 0
            End Select
            NewStateData.RotationValue = CShort(NewIntVal)

            SpltStrIx += 1
            If (SpltStrIx > SpltStrMax) Then
                BadSpot = SpltStrIx
                Exit Sub
            End If
            ' Any nonzero value counts as True, here and for HexFlag.
            AsFlag = (NetMisc.ValInt32(SpltStr(SpltStrIx)) <> 0)
            NewStateData.CircularFlag = AsFlag


            SpltStrIx += 1
            If (SpltStrIx > SpltStrMax) Then
                BadSpot = SpltStrIx
                Exit Sub
            End If
            AsFlag = (NetMisc.ValInt32(SpltStr(SpltStrIx)) <> 0)
            NewStateData.HexFlag = AsFlag


            ' Each dancer takes five fields, or six when hex. Example:
            ' "@2,0,0,0,1,0,0,1,1,3,1,0,-1,3" holds the two-dancer square-up. Cutting it after the
            ' first dancer's fields gives BadSpot 9, the index of the second dancer's Couple.
            ' Fields after the last dancer are ignored.
            For Ja = 1 To NewStateData.NDancer
                '     Couple
                SpltStrIx += 1
                If (SpltStrIx > SpltStrMax) Then
                    BadSpot = SpltStrIx
                    Exit Sub
                End If
                NewInt16Val = NetMisc.ValInt16(SpltStr(SpltStrIx))
                NewStateData.Couple(Ja) = NewInt16Val

                '     Sex
                SpltStrIx += 1
                If (SpltStrIx > SpltStrMax) Then
                    BadSpot = SpltStrIx
                    Exit Sub
                End If
                NewInt16Val = NetMisc.ValInt16(SpltStr(SpltStrIx))
                NewStateData.Sex(Ja) = NewInt16Val

                '     X
                SpltStrIx += 1
                If (SpltStrIx > SpltStrMax) Then
                    BadSpot = SpltStrIx
                    Exit Sub
                End If
                NewInt16Val = NetMisc.ValInt16(SpltStr(SpltStrIx))
                NewStateData.X(Ja) = NewInt16Val

                '     Y
                SpltStrIx += 1
                If (SpltStrIx > SpltStrMax) Then
                    BadSpot = SpltStrIx
                    Exit Sub
                End If
                NewInt16Val = NetMisc.ValInt16(SpltStr(SpltStrIx))
                NewStateData.Y(Ja) = NewInt16Val

                '     Facing
                SpltStrIx += 1
                If (SpltStrIx > SpltStrMax) Then
                    BadSpot = SpltStrIx
                    Exit Sub
                End If
                NewInt16Val = NetMisc.ValInt16(SpltStr(SpltStrIx))
                NewStateData.Facing(Ja) = NewInt16Val

                '     HexCcwRot
                If (NewStateData.HexFlag) Then
                    SpltStrIx += 1
                    If (SpltStrIx > SpltStrMax) Then
                        BadSpot = SpltStrIx
                        Exit Sub
                    End If
                    NewByteVal = CByte(NetMisc.ValInt16(SpltStr(SpltStrIx)))
                    NewStateData.HexCcwRot(Ja) = NewByteVal
                End If
            Next Ja

            BadSpot = 11111

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub StateDataViewFormationData(ByVal StateData As DatabaseCsdsX.StateDataRecord)
        MyMsgBox2NoReturn(StateDataSandboxGet(StateData, "No Name"), vbOKOnly, "Formation data", MyMsgBox2X.MMB2.ME, 201, 16, 0, "", "", "")
    End Sub

    Public Sub StateDataPictureToPictureBox(ByRef NewPict As Windows.Forms.PictureBox, ByRef StateData As DatabaseCsdsX.StateDataRecord, _
            ByVal CaptionStr As String, ByVal IconSize4 As Integer, ByVal OptionMask As Short)
        Dim TmpPict As New Windows.Forms.PictureBox
        Dim FontObj As System.Drawing.Font = Nothing
        Dim BrushObj As System.Drawing.Brush = Nothing
        Dim FormatObj As StringFormat = Nothing
        Try
            Dim PictHeight As Integer
            Dim PictWidth As Integer

            Dim OptionsMask As Short
            If ((OptionMask And 1) <> 0) Then
                OptionsMask = (PrinterDrawIconX.DP_WCS_BW_BIT Or PrinterDrawIconX.DP_EXTEND_BIT)
            Else
                OptionsMask = PrinterDrawIconX.DP_EXTEND_BIT
            End If

            PictureBoxRout.PictureBoxClear(TmpPict)
            PrinterDrawIconX.PictureDrawFormation(TmpPict, StateData, IconSize4, 0.0, OptionsMask, 0, 0, 0)

            ' Without an image, the target is cleared and no caption is drawn.
            If (TmpPict.Image Is Nothing) Then
                MsgBox("StateDataPictureToPictureBox, Image is Nothing" & vbCrLf & "StateData.NDancer = " & StateData.NDancer)
                NewPict.Image = Nothing
                Exit Sub
            End If

            '******************************

            PictHeight = TmpPict.Height
            PictWidth = TmpPict.Width

            FontObj = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
            BrushObj = New System.Drawing.SolidBrush(Color.Black)
            FormatObj = New StringFormat()
            FormatObj.Alignment = StringAlignment.Near
            FormatObj.LineAlignment = StringAlignment.Near
            Dim YPlPrtHt2 As Integer = PictHeight + 4

            Dim MyBitmap As New System.Drawing.Bitmap(PictWidth, PictHeight + 20)
            Dim GraphicsObj As Graphics = Graphics.FromImage(MyBitmap)
            GraphicsObj.Clear(Drawing.Color.White)

            ' PictHeight was taken from TmpPict, so the vertical offset here is 0.
            GraphicsObj.DrawImage(TmpPict.Image, 0, (PictHeight - TmpPict.Height) \ 2, TmpPict.Width, TmpPict.Height)

            Dim XPlPrtWi2 As Integer
            XPlPrtWi2 = (TmpPict.Width - CType(GraphicsObj.MeasureString(CaptionStr, FontObj).Width, Integer)) \ 2
            GraphicsObj.DrawString(CaptionStr, FontObj, BrushObj, XPlPrtWi2, YPlPrtHt2, FormatObj)
            GraphicsObj.Dispose()
            NewPict.Image = MyBitmap

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        Finally
            If FontObj IsNot Nothing Then FontObj.Dispose()
            If BrushObj IsNot Nothing Then BrushObj.Dispose()
            If FormatObj IsNot Nothing Then FormatObj.Dispose()
            TmpPict.Dispose()
        End Try
    End Sub

    Public Sub StateDataAssumeSymmetry(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByVal OptionMask As Short)

        Dim OppoFlag As Boolean
        Dim AlreadyOppoFlag As Boolean
        Dim SquareSymmetryFlag As Boolean
        Dim OppoFac As Short
        Dim OppositeArray() As Short
        Dim Ds1Ja As Integer
        Dim DsIndex As Integer

        Try
            AlreadyOppoFlag = False

            ' This holds 16 dancers with 1-based indexes. GetOppositeArray fills in each dancer's
            ' opposite index, and an entry of zero or below is treated as having no opposite.
            ReDim OppositeArray(16)
            PRFROUT2X.GetOppositeArray(CurStateData.X, CurStateData.Y, OppositeArray, CurStateData.NDancer)

            '    Stop if there is a centerless dancer (except 3x1 block)
            '    Stop if dancer and opposite are both 4x  or both 2x
            '    Stop if any dancer and opposite are not both 2x or both 4x
            SquareSymmetryFlag = True
            ' This first pass only checks. Nothing changes unless every dancer has an opposite and
            ' no dancer with one of the four PTDIR facings disagrees with its opposite's reversed
            ' facing when that is also a PTDIR facing. Facings outside the four PTDIR values never
            ' block the change.
            For DsIndex = 1 To CurStateData.NDancer
                Ds1Ja = OppositeArray(DsIndex)
                If Ds1Ja <= 0 Then
                    SquareSymmetryFlag = False
                    Exit For
                End If

                OppoFac = FacingGetOpposite(CurStateData.Facing(Ds1Ja))
                If (CurStateData.Facing(DsIndex) <> OppoFac) Then
                    Select Case CurStateData.Facing(DsIndex)
                        Case CDSFACE.FACE_PTDIR_0, _
                             CDSFACE.FACE_PTDIR_90, _
                             CDSFACE.FACE_PTDIR_180, _
                             CDSFACE.FACE_PTDIR_270
                            Select Case OppoFac
                                Case CDSFACE.FACE_PTDIR_0, _
                                     CDSFACE.FACE_PTDIR_90, _
                                     CDSFACE.FACE_PTDIR_180, _
                                     CDSFACE.FACE_PTDIR_270
                                    SquareSymmetryFlag = False
                                    Exit For
                            End Select
                    End Select
                End If
            Next DsIndex

            ' Returning here leaves both the record and ECR untouched.
            If Not SquareSymmetryFlag Then
                Exit Sub
            End If

            '*****         Stop if both newly placed ones are 4 and already used
            For DsIndex = 1 To CurStateData.NDancer
                Ds1Ja = OppositeArray(DsIndex)
                If Ds1Ja > 0 Then
                    OppoFlag = False
                    ' The second pass fills in a dancer from its opposite when its facing is not
                    ' one of the four PTDIR values. Unless OptionMask bit 1 is set, it also does
                    ' so when its Sex is neither 0 nor 1. Couple, X and Y are never copied.
                    Select Case CurStateData.Facing(DsIndex)
                        Case CDSFACE.FACE_PTDIR_0, _
                             CDSFACE.FACE_PTDIR_90, _
                             CDSFACE.FACE_PTDIR_180, _
                             CDSFACE.FACE_PTDIR_270
                        Case Else
                            OppoFlag = True
                    End Select
                    If (OptionMask And 1) = 0 Then
                        Select Case CurStateData.Sex(DsIndex)
                            Case 0, 1
                            Case Else
                                OppoFlag = True
                        End Select
                    End If
                    ' Dancers are filled in index order and read their opposite's current values.
                    ' When both partners are unsettled, the lower index copies the other's
                    ' unsettled values. The higher index then copies back from the already changed
                    ' lower one.
                    If OppoFlag Then
                        AlreadyOppoFlag = True
                        CurStateData.Facing(DsIndex) = FacingGetOpposite(CurStateData.Facing(Ds1Ja))
                        CurStateData.Sex(DsIndex) = CurStateData.Sex(Ds1Ja)
                        CurStateData.Roll(DsIndex) = CurStateData.Roll(Ds1Ja)
                        CurStateData.Active(DsIndex) = CurStateData.Active(Ds1Ja)
                    End If
                End If
            Next DsIndex

            ' The debug dump is written only when at least one dancer was changed and
            ' ECR.DebugFlag is set.
            If AlreadyOppoFlag Then
                If ECR.DebugFlag Then
                    ExecDebug.ExecDebugOne("StateDataAssumeSymmetry", ECR, ExecuteCall1X.XEQ.XEQ_NONE, CurStateData, "StateDataAssumeSymmetry", 3)
                End If
            End If


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


End Module
