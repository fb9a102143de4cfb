Imports System.Text

''' <summary>
''' Encodes and decodes the perm numbers by which Getin/Getout sequences are stored, and prepares
''' sequence text from a SquaredbRecord.
''' </summary>
Module SQDBROUTX

    '-----------------------------------------------------------------------

    ' 68682396 from dixie grit to la
    ' 83034413 for 8P lines
    ' 67633308 from general signature circle quarter thru 3
    ' 68026522 for across the street box
    ' 137823037 heads fan the top


    '-----------------------------------------------------------------------

    Public Const PERM_ZERO_LINE As Integer = 81985837
    Public Const PERM_ZERO_BOX As Integer = 69075082
    Public Const PERM_ZERO_WAVE As Integer = 71237927
    Public Const PERM_STATIC_SET As Integer = 270467958
    Public Const PERM_OPPOSITE_LINE As Integer = 83034925
    Public Const PERM_CORNER_LINE As Integer = 82510381
    Public Const PERM_HEADS_LEAD_RIGHT As Integer = 69075098
    Public Const PERM_HEADS_PASS_THE_OCEAN As Integer = 136774461
    Public Const PERM_HEADS_FAN_THE_TOP As Integer = 137823037

    Public Const PERM_DPT_DIXGR_TO_LA As Integer = 68682396
    Public Const PERM_L4P As Integer = 83034413
    Public Const PERM_SWTHFR_TO_RLG As Integer = 78316467
    Public Const PERM_DPT_CSQTH3_TO_LA As Integer = 67633308
    Public Const PERM_ACROSS_STREET_BOX As Integer = 68026522
    Public Const PERM_DPT_CPSTH_TO_LA As Integer = 68681868

    ''' <summary>
    ''' Values returned by SqdbGetResolveStr.
    ''' </summary>
    Public Const RESOLVE_TYPE_PROM As String = "Prom"
    Public Const RESOLVE_TYPE_CIRCLE As String = "Circle"
    Public Const RESOLVE_TYPE_RLG As String = "RLG"
    Public Const RESOLVE_TYPE_ROTATED As String = "Rotated"
    Public Const RESOLVE_TYPE_HOME As String = "Home"
    Public Const RESOLVE_TYPE_LA As String = "LA"

    ''' <summary>
    ''' Converts an eight-dancer formation to a perm number. Returns -1 when no template fits in
    ''' either orientation or the half-turn partner check fails, even after the grid retry below.
    ''' The passed record is only read; work is done on copies.
    ''' </summary>
    Public Function StateDataToPermNumber(
            ByRef PassedStateData As StateDataRecord,
            ByRef HeadsSidesOkayFlag As Boolean) As Integer

        'Converts Squared Dance Database formation to
        'permutation number.
        'Modified 7-22-01

        Dim CentersOnlyFlag As Boolean
        Dim CorrectionFlag As Boolean
        Dim CoupleDancer(4) As Short
        Dim Facing(8) As Short
        Dim FacingDancer(4) As Short
        Dim SexDancer(4) As Short
        Dim FormNumber As Integer
        Dim j As Integer
        Dim Perm4 As Integer
        Dim PermFlag As Boolean
        Dim PermNumberFirst As Boolean
        Dim PermNumberLast As Boolean
        Dim RotateAmount As Short
        Dim TransArray(8) As Short
        Dim TransNumber As Integer
        Dim WorkStateData As StateDataRecord
        Dim WorkX(8) As Short
        Dim WorkY(8) As Short
        Dim x(8) As Integer
        Dim iMatch As Integer
        Dim iMatchSwap As Integer

        FormNumber = -1

        Try
            WorkStateData = CopyOfStateDataRecord(PassedStateData)

            ' A 16-dancer record is read as its first eight dancers, and any other count besides 8
            ' gives -1.
            If WorkStateData.NDancer = 16 Then
                WorkStateData.NDancer = 8
            End If

            If WorkStateData.NDancer <> 8 Then
                StateDataToPermNumber = -1
                Exit Function
            End If

            'Offer a chance to reset gravity if there are two columns of four dancers and all those
            'dancers are trailing couples
            StateDataResetGravityBothAxes(WorkStateData, CentersOnlyFlag)


            ' Copies are needed because the quarter-turn retry rewrites positions and facings.
            For j = 1 To 8
                WorkX(j) = WorkStateData.X(j)
                WorkY(j) = WorkStateData.Y(j)
                Facing(j) = WorkStateData.Facing(j)
            Next j

            CorrectionFlag = True
            PermNumberFirst = True

            Do While CorrectionFlag
                Perm4 = 0
                PermFlag = False
                ' Try each of the 26 formation templates in SqdbFormX/SqdbFormY. A template
                ' matches only when all eight dancers stand on its spots, and x(dancer) records
                ' which template spot that dancer occupies.
                While ((Not PermFlag) And (Perm4 < 26))
                    Perm4 = Perm4 + 1
                    iMatch = 0
                    For j = 1 To 8
                        For iMatchSwap = 1 To 8
                            If SqdbFormX(Perm4, j) = WorkX(iMatchSwap) AndAlso SqdbFormY(Perm4, j) = WorkY(iMatchSwap) Then
                                iMatch += 1
                                x(iMatchSwap) = j
                            End If
                        Next
                    Next

                    If iMatch = 8 Then
                        PermFlag = True
                    End If
                End While

                If PermFlag Then
                    CorrectionFlag = False
                Else
                    If Not PermNumberFirst Then
                        CorrectionFlag = False
                    Else
                        PermNumberFirst = False
                        ' No template fitted, so turn the whole formation a quarter turn and try
                        ' once more: (X, Y) becomes (Y, -X), so (3, 1) becomes (1, -3), and each
                        ' facing turns with it. Only one turn is tried, because a point-symmetric
                        ' set of spots maps onto itself under a half turn.
                        For j = 1 To 8
                            SwapInt16(WorkX(j), WorkY(j))
                            WorkY(j) = -WorkY(j)
                            Facing(j) = FacingRotateBy90Ccw(Facing(j))
                        Next
                    End If
                End If
            Loop

            If PermFlag Then
                ' Template indexes run 1-26, while formation numbers run 0-25, matching the
                ' letters A-Z of the perm string.
                Perm4 -= 1
                PermNumberLast = True

                ' TransArray pairs each dancer with the dancer on the point-reflected spot (-X,
                ' -Y). A dancer with no such partner keeps 0.
                For j = 1 To 7
                    For WorkJ4 As Integer = j To 8
                        If WorkX(j) = -WorkX(WorkJ4) AndAlso WorkY(j) = -WorkY(WorkJ4) Then
                            TransArray(j) = System.Convert.ToInt16(WorkJ4)
                            TransArray(WorkJ4) = System.Convert.ToInt16(j)
                        End If
                    Next WorkJ4
                Next j

                j = 0
                ' Every dancer must match its partner in sex, differ from it by exactly 2 in
                ' couple number (1 with 3, 2 with 4) and face the opposite way. The first failure
                ' ends the loop, and the formation then gets no perm number.
                While j < 8
                    j += 1
                    TransNumber = x(j)

                    RotateAmount = TransArray(TransNumber)

                    If WorkStateData.Sex(TransNumber) <> WorkStateData.Sex(RotateAmount) Then
                        PermNumberLast = False
                        j = 8
                    Else
                        If (WorkStateData.Couple(TransNumber) + 2 <>
                            WorkStateData.Couple(RotateAmount)) AndAlso
                            (WorkStateData.Couple(TransNumber) <>
                            WorkStateData.Couple(RotateAmount) + 2) Then
                            PermNumberLast = False
                            j = 8
                        End If
                    End If

                    If PermNumberLast Then
                        Dim FacingOpposite As Short

                        FacingOpposite = FacingGetOpposite(Facing(TransNumber))
                        If FacingOpposite <> Facing(RotateAmount) Then
                            PermNumberLast = False
                            j = 8
                        End If

                    End If
                End While

                If PermNumberLast Then
                    ' Only dancers on template spots 1-4 are encoded, and slot n of the arrays
                    ' receives the dancer on spot n. The dancers on spots 5-8 are implied by the
                    ' partner rule just checked.
                    For j = 1 To 8
                        TransNumber = x(j)
                        If TransNumber >= 1 And TransNumber <= 4 Then
                            CoupleDancer(TransNumber) = WorkStateData.Couple(j)
                            SexDancer(TransNumber) = WorkStateData.Sex(j)
                            FacingDancer(TransNumber) = Facing(j)
                        End If
                    Next

                    ' Taken before SqdbNormalize renumbers the couples. It is set only when a perm
                    ' number is built; otherwise the caller's value stands.
                    HeadsSidesOkayFlag = ((CoupleDancer(1) = 1) Or (CoupleDancer(1) = 3))
                    SqdbNormalize(Perm4, CoupleDancer, SexDancer, FacingDancer)
                    SqdbCalcPerm(FormNumber, Perm4, CoupleDancer, SexDancer, FacingDancer)
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Also reached after a caught exception. The retry runs only when every X and Y of the
        ' passed record is -3, -1, 1 or 3. The adjusted copy then goes back through this same
        ' function, and its result is returned as is.
        If FormNumber = -1 Then

            'Apparently, the figure was too big to fit within an 8x8
            'box, or it's symmetric and the symmetric dancers are
            'off centerline.
            'Maybe it's in an inconsistent line grid.
            'We'll try making it consistent and trying again.

            Dim PrecheckMatchFlag As Boolean = True
            For j = 1 To 8
                Select Case PassedStateData.X(j)
                    Case -3, -1, 1, 3
                    Case Else
                        PrecheckMatchFlag = False
                        Exit For
                End Select

                Select Case PassedStateData.Y(j)
                    Case -3, -1, 1, 3
                    Case Else
                        PrecheckMatchFlag = False
                        Exit For
                End Select
            Next

            If PrecheckMatchFlag Then

                Dim SdRot180 As New StateDataRecord

                SdRot180 = CopyOfStateDataRecord(PassedStateData)

                ' For a dancer on an outside column (X = 3 or -3), the first dancer found at X = 1
                ' (or -1) in the same row and the dancer itself get Y set to 2 when it was 1,
                ' otherwise to -2. Outside rows are treated the same way on X. Example: dancers at
                ' (3, 1) and (1, 1) both move to Y = 2.
                For j = 1 To 8
                    Select Case SdRot180.X(j)
                        Case -3, 3
                            If SdRot180.X(j) = 3 Then
                                For jx As Integer = 1 To 8
                                    If SdRot180.X(jx) = 1 AndAlso
                                            SdRot180.Y(jx) = SdRot180.Y(j) Then
                                        If SdRot180.Y(jx) = 1 Then
                                            SdRot180.Y(jx) = 2
                                        Else
                                            SdRot180.Y(jx) = -2
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                For jx As Integer = 1 To 8
                                    If SdRot180.X(jx) = -1 AndAlso
                                            SdRot180.Y(jx) = SdRot180.Y(j) Then
                                        If SdRot180.Y(jx) = 1 Then
                                            SdRot180.Y(jx) = 2
                                        Else
                                            SdRot180.Y(jx) = -2
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            If SdRot180.Y(j) = 1 Then
                                SdRot180.Y(j) = 2
                            Else
                                SdRot180.Y(j) = -2
                            End If
                    End Select

                    Select Case SdRot180.Y(j)
                        Case -3, 3
                            If SdRot180.Y(j) = 3 Then
                                For jx As Integer = 1 To 8
                                    If SdRot180.Y(jx) = 1 AndAlso
                                            SdRot180.X(jx) = SdRot180.X(j) Then
                                        If SdRot180.X(jx) = 1 Then
                                            SdRot180.X(jx) = 2
                                        Else
                                            SdRot180.X(jx) = -2
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                For jx As Integer = 1 To 8
                                    If SdRot180.Y(jx) = -1 AndAlso
                                            SdRot180.X(jx) = SdRot180.X(j) Then
                                        If SdRot180.X(jx) = 1 Then
                                            SdRot180.X(jx) = 2
                                        Else
                                            SdRot180.X(jx) = -2
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            If SdRot180.X(j) = 1 Then
                                SdRot180.X(j) = 2
                            Else
                                SdRot180.X(j) = -2
                            End If
                    End Select
                Next

                FormNumber = StateDataToPermNumber(SdRot180, HeadsSidesOkayFlag)
            End If
        End If

        Return FormNumber
    End Function

    ''' <summary>
    ''' Reports why a formation cannot be stored, unless bit 1 of OptionMask is set. Returns -1 on
    ''' every failure, including an exception.
    ''' </summary>
    Public Function StateDataToPermNumberWithError(
            ByRef PassedStateData As StateDataRecord,
            OptionMask As Int16) As Integer
        'Converts StateData within Squared Dance Database to
        'permutation number.
        'Modified 7-22-01

        Dim HeadsSidesOkayFlag As Boolean
        Dim WorkStateData As StateDataRecord
        Dim WorkPerm As Integer

        Try
            WorkStateData = CopyOfStateDataRecord(PassedStateData)

            If WorkStateData.NDancer = 16 Then
                WorkStateData.NDancer = 8
            End If

            If WorkStateData.NDancer <> 8 Then
                If (OptionMask And 1) = 0 Then
                    Dim Msg As String
                    Msg = WorkStateData.NDancer & "-dancer formations not supported " _
                    & "within Getin/Getout databases."
                    MyMsgBoxInfo(Msg)
                End If
                Return -1
            End If

            WorkPerm = StateDataToPermNumber(WorkStateData, HeadsSidesOkayFlag)

            If WorkPerm <> -1 Then
                Return WorkPerm
            End If

            If (OptionMask And 1) = 0 Then
                Dim Msg As String

                ' FormationIsSymmetric only chooses the wording of the message; the result is -1
                ' either way.
                If FormationIsSymmetric(WorkStateData, 0) Then
                    Msg = "This formation is"
                Else
                    Msg = "Asymmetric formations are"
                End If

                Msg = Msg & " not supported within Getin/Getout databases."
                MyMsgBoxInfo(Msg)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return -1
    End Function

    ''' <summary>
    ''' Builds a 17-character string: the formation letter, then for each dancer a dash, couple
    ''' digit, M or L for sex, and R, U, L or D for facing, as in A-1MR-1LU-2ML-2LD. The number is
    ''' normalized first, so the text shows the canonical arrangement. SqdbCalcForm messages are not
    ''' suppressed here. On an exception the partly filled, dash-padded string is returned.
    ''' </summary>
    Public Function PermNumberToPermStr(PermNumber4 As Integer) As String
        'Converts permutation number to perm string for viewing/editing.
        'Modified 4-2-02

        Dim AsymFlag As Boolean
        Dim CoupleDancer(4) As Short
        Dim i As Int32
        Dim FormationInt32 As Integer
        Dim FacingBuf As String
        Dim SexDancer(4) As Short
        Dim FacingDancer(4) As Short
        Dim Work7 As String

        Work7 = New String("-"c, 17)
        Try
            SqdbCalcForm(PermNumber4, FormationInt32, CoupleDancer, SexDancer, FacingDancer, AsymFlag, 0)
            SqdbNormalize(FormationInt32, CoupleDancer, SexDancer, FacingDancer)

            Dim pntr = 1

            Mid(Work7, pntr, 1) = Chr(Asc("A"c) + FormationInt32)

            For i = 1 To 4
                pntr += 2

                Mid(Work7, pntr, 1) = Chr(Asc("0"c) + CoupleDancer(i))

                If SexDancer(i) = 0 Then
                    FacingBuf = "M"
                Else
                    FacingBuf = "L"
                End If

                pntr += 1
                Mid(Work7, pntr, 1) = FacingBuf

                Select Case FacingDancer(i)
                    Case 0
                        FacingBuf = "R"
                    Case 1
                        FacingBuf = "U"
                    Case 2
                        ' L also means sex 1 in the sex position; the parser tells them apart by
                        ' position.
                        FacingBuf = "L"
                    Case 3
                        FacingBuf = "D"
                    Case Else
                        FacingBuf = "?"
                End Select
                pntr += 1
                Mid(Work7, pntr, 1) = FacingBuf

            Next i
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return Work7
    End Function

    ''' <summary>
    ''' Accepts the PermNumberToPermStr text in any case, with or without dashes, which must leave
    ''' exactly 13 characters. Unlike the other routines here, bit 1 of OptionMask turns the message
    ''' on. PermNumber4 stays 0 when the text fails the checks.
    ''' </summary>
    Public Sub PermStrToPermNumber(
            ByVal PassedPermStr As String,
            ByRef PermNumber4 As Integer,
            ByRef OkayFlag As Boolean,
            ByVal OptionMask As Int16)

        'Converts PassedPermStr to formation enumeration and
        'permutation number.
        'Performs validity check (in addition to StateDataCheck).
        'Modified 3-31-200

        Dim NumberAlreadyUsed(4) As Integer
        Dim TempCouple(4) As Short
        Dim TempSex(4) As Short
        Dim TempFacing(4) As Short
        Dim Formation As Integer
        Dim j As Integer
        Dim j3 As Integer
        Dim k As Integer
        Dim NumberMatch As Integer
        Dim WorkStr As String
        Dim WorkStr2 As String

        Try
            WorkStr = PassedPermStr.Trim().ToUpper().Replace("-", "")

            PermNumber4 = 0
            OkayFlag = (WorkStr.Length = 13)

            If OkayFlag Then
                For j = 1 To 4
                    NumberAlreadyUsed(j) = 0
                Next j

                ' Each dancer's folded couple (3 and 4 count as 1 and 2) and sex letter map to a
                ' slot 1-4. Couple 1 or 3 with M/B gives 1 and with G/L/F gives 2; couple 2 or 4
                ' gives 3 and 4. Each slot must be filled exactly once, the same rule SqdbCalcForm
                ' checks. Example: couple 4 with L gives k = (2 - 1) * 2 + 2 = 4.
                For j = 1 To 4
                    j3 = (j * 3) - 1
                    k = Asc(Mid(WorkStr, j3, 1)) - Asc("0"c)
                    If k > 2 Then
                        k -= 2
                    End If
                    k = (k - 1) * 2

                    Select Case Mid(WorkStr, j3 + 1, 1)
                        Case "M", "B"
                            k += 1
                        Case "G", "L", "F"
                            k += 2
                    End Select

                    If k >= 1 And k <= 4 Then
                        NumberAlreadyUsed(k) += 1
                    End If
                Next j

                For j = 1 To 4
                    If NumberAlreadyUsed(j) <> 1 Then
                        OkayFlag = False
                    End If
                Next j
            End If

            If OkayFlag Then
                Formation = Asc(WorkStr.Substring(0, 1)) - Asc("A"c)
                If Formation < 0 Or Formation > 25 Then
                    OkayFlag = False
                End If
            End If

            If OkayFlag Then
                j3 = 0
                NumberMatch = 3
                ' Walks the 12 characters after the letter in triples of couple digit, sex letter
                ' and facing letter, with j3 as dancer 1-4. B or M is sex 0 and anything else is
                ' 1. A facing letter outside R/E, U/N, L/W and D/S leaves facing at 0.
                For j = 2 To 13
                    NumberMatch = NumberMatch + 1
                    If NumberMatch > 3 Then
                        NumberMatch = 1
                        j3 = j3 + 1
                    End If
                    WorkStr2 = Mid(WorkStr, j, 1)
                    If NumberMatch = 1 Then
                        TempCouple(j3) = System.Convert.ToInt16(Asc(WorkStr2) - Asc("0"c))
                    ElseIf NumberMatch = 2 Then
                        If WorkStr2 = "B" Or WorkStr2 = "M" Then
                            TempSex(j3) = 0
                        Else
                            TempSex(j3) = 1
                        End If
                    Else
                        Select Case WorkStr2
                            Case "R", "E"
                                TempFacing(j3) = 0
                            Case "U", "N"
                                TempFacing(j3) = 1
                            Case "L", "W"
                                TempFacing(j3) = 2
                            Case "D", "S"
                                TempFacing(j3) = 3
                        End Select
                    End If
                Next j

                ' Normalized the same way as in StateDataToPermNumber before encoding.
                SqdbNormalize(Formation, TempCouple, TempSex, TempFacing)
                SqdbCalcPerm(PermNumber4, Formation, TempCouple, TempSex, TempFacing)
            End If

            If (Not OkayFlag) AndAlso (OptionMask And 1) <> 0 Then
                Dim Msg As String
                Msg = "Invalid perm number: " & PassedPermStr
                MyMsgBoxExclamation(Msg)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SqdbCalcForm(
            ByVal PermNumber4 As Integer,
            ByRef Formation As Integer,
            ByRef Couple() As Short,
            ByRef Sex() As Short,
            ByRef Facing() As Short,
            ByRef AsymmetricFlag As Boolean,
            ByVal OptionMask As Int16)

        'Calculates formation from perm number.
        'Modified 3-31-2000

        Dim CoupleU As Integer
        Dim CoupleL As Integer
        Dim i As Integer
        Dim j As Integer

        Try
            ' Inverse of SqdbCalcPerm: integer division by 2^26 gives the formation, and each mask
            ' and divisor pair below pulls one field back out, adding 1 to restore couples 1-4. A
            ' formation above 26 is reported (unless bit 1 of OptionMask is set) and returned as
            ' -1, but the dancer fields are still decoded.
            Formation = PermNumber4 \ 67108864

            If Formation > 26 Then
                If (OptionMask And 1) = 0 Then
                    Dim Msg As String
                    Msg = "SqdbCalcForm: Formation=" & Formation
                    MyMsgBoxExclamation(Msg)
                End If
                Formation = -1
            End If

            Couple(1) = System.Convert.ToInt16(((PermNumber4 And &H3000000) \ &H1000000) + 1)
            Sex(1) = System.Convert.ToInt16((PermNumber4 And &H800000) \ &H800000)
            Facing(1) = System.Convert.ToInt16((PermNumber4 And &H600000) \ &H200000)

            Couple(2) = System.Convert.ToInt16(((PermNumber4 And &H180000) \ &H80000) + 1)
            Sex(2) = System.Convert.ToInt16((PermNumber4 And &H40000) \ &H40000)
            Facing(2) = System.Convert.ToInt16((PermNumber4 And &H30000) \ &H10000)

            Couple(3) = System.Convert.ToInt16(((PermNumber4 And &H300) \ &H100) + 1)
            Sex(3) = System.Convert.ToInt16((PermNumber4 And &H80) \ &H80)
            Facing(3) = System.Convert.ToInt16((PermNumber4 And &H60) \ &H20)

            Couple(4) = System.Convert.ToInt16(((PermNumber4 And &H18) \ &H8) + 1)
            Sex(4) = System.Convert.ToInt16((PermNumber4 And &H4) \ &H4)
            Facing(4) = System.Convert.ToInt16(PermNumber4 And &H3)

            AsymmetricFlag = False

            ' Only four dancers are stored. The other four are their point-reflected partners with
            ' couple number plus 2, so couples 3 and 4 fold onto 1 and 2 here. Two stored dancers
            ' with the same folded couple and the same sex would put the same dancer into the
            ' eight twice, so that is flagged as asymmetric.
            For i = 1 To 3
                CoupleU = Couple(i)
                If CoupleU > 2 Then
                    CoupleU -= 2
                End If

                For j = i + 1 To 4
                    CoupleL = Couple(j)

                    If CoupleL > 2 Then
                        CoupleL -= 2
                    End If

                    If CoupleU = CoupleL AndAlso Sex(i) = Sex(j) Then
                        AsymmetricFlag = True
                    End If
                Next j
            Next i

            If AsymmetricFlag AndAlso (OptionMask And 1) = 0 Then
                Dim Msg As String
                Msg = "SqdbCalcForm: Asymmetric Perm # =" & PermNumber4
                MyMsgBoxExclamation(Msg)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SqdbCalcPerm(
            ByRef PermNum4 As Integer,
            ByVal Formation As Integer,
            ByRef Couple() As Short,
            ByRef Sex() As Short,
            ByRef Facing() As Short)

        'Calculates permutation number from formation and couple number,
        'sex, and facing arrays.
        'Modified 3-31-2000

        Try
            ' Bit layout of a perm number: the formation number times 2^26 (67108864) fills the
            ' top bits, then each stored dancer takes five bits. Dancer 1 uses bits 21-25, dancer
            ' 2 bits 16-20, dancer 3 bits 5-9 and dancer 4 bits 0-4, so bits 10-15 stay zero.
            ' Within a dancer, couple minus 1 takes two bits, sex one bit and facing two bits.
            ' Couple must be 1-4, sex 0-1 and facing 0-3, or a field spills into its neighbour.
            ' Example: formation 2, couples 1,1,2,2, sexes 0,1,0,1, facings 0,1,2,3 gives
            ' 134217728 + 327680 + 320 + 15 = 134545743.
            PermNum4 = (Formation * 67108864)

            PermNum4 = PermNum4 + ((Couple(1) - 1) * &H1000000 + Sex(1) * &H800000 + Facing(1) * &H200000)
            PermNum4 = PermNum4 + ((Couple(2) - 1) * &H80000 + Sex(2) * &H40000 + Facing(2) * &H10000)

            PermNum4 = PermNum4 + ((Couple(3) - 1) * &H100 + Sex(3) * &H80 + Facing(3) * &H20)

            PermNum4 = PermNum4 + ((Couple(4) - 1) * &H8 + Sex(4) * &H4 + Facing(4))

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lines are 1-based, and element 0 is skipped by every loop. Bit 1 of OptionMask is passed on
    ''' to ExtractTextLines, bit 4 collapses extra spaces and bit 2 applies ConsistentLine, in that
    ''' order. After an exception only element 0 remains, meaning no lines.
    ''' </summary>
    Public Function SqdbTextArrayFromSqdbRec(
            ByRef SqdbRec As SquaredbRecord,
            OptionMask As Short) As String()

        'Build SqdbText into a String Array, removing raw crlfs.
        'Modified 3-31-2000

        Dim Index As Integer
        Dim TextArray() As String
        Dim TOpt As Short
        Dim UBoundTextArray As Integer

        Try
            If (OptionMask And 1) <> 0 Then
                TOpt = 1
            Else
                TOpt = 0
            End If

            TextArray = ExtractTextLines(SqdbRec.AText, TOpt)

            UBoundTextArray = TextArray.Length - 1

            If (OptionMask And 4) <> 0 Then
                For Index = 1 To UBoundTextArray
                    TextArray(Index) = RemoveExtraSpaces(TextArray(Index), 0)
                Next Index
            End If

            If (OptionMask And 2) <> 0 Then
                For Index = 1 To UBoundTextArray
                    ConsistentLine(TextArray(Index))
                Next Index
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim TextArray(0)
        End Try

        Return TextArray
    End Function

    ''' <summary>
    ''' IER is 0 on success, -1 for empty text, or the number of characters over the 200 limit, so
    ''' 215 characters give 15. The record's text is replaced only when IER is 0.
    ''' </summary>
    Public Sub SqdbInsertText(
            ByRef SqdbRec As SquaredbRecord,
            ByRef TextLine() As String,
            ByVal NLines As Integer,
            ByRef IER As Int16)

        '*  Added: 08/16/00

        Dim CheckedText As String
        Dim TextLen As Integer

        IER = 0

        Try
            CheckedText = SequenceTextFromArray(NLines, TextLine, 0)
            TextLen = CheckedText.Length

            If TextLen > 200 Then
                IER = System.Convert.ToInt16(CheckedText.Length - 200)
            ElseIf TextLen <= 0 Then
                IER = -1
            End If

            If IER = 0 Then
                SqdbRec.AText = CheckedText
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts a formation's four stored dancers into one canonical order, so that one arrangement
    ''' gets one perm number. Couples are renumbered first so that dancer 1 is couple 1.
    ''' </summary>
    Public Sub SqdbNormalize(
            ByRef Formation As Integer,
            ByRef Couple() As Short,
            ByRef Sex() As Short,
            ByRef Facing() As Short)

        'Normalize formation/facing arrays.
        'Modified 7-23-00

        Dim ClearFlag As Boolean
        Dim PermNum4 As Integer
        Dim Perm2 As Integer
        Dim TempCoupleDancer3 As Short
        Dim TsrCopySex(4) As Short
        Dim tsrCopyFacing(4) As Short
        Dim TsrCopyCouple(4) As Short
        Dim TsrNormCouple(4) As Short
        Dim NormSex(4) As Short
        Dim NormFacing(4) As Short
        Dim NormCouple(4) As Short

        Try
            SqdbNormalizeCoupleArray(Couple)

            Select Case Formation
                Case 2
                    ClearFlag = False

                    ' Formation 2 with dancers 3 and 4 both facing 0 or 2 is recoded as formation
                    ' 3. The new slot 2 is the partner of old slot 4 (couple plus 2, opposite
                    ' facing), old 2 moves to slot 3 and old 3 to slot 4. Slot 1 never moves, so
                    ' dancer 1 stays couple 1.
                    If Facing(3) = 0 _
                            Or Facing(3) = 2 Then
                        If Facing(4) = 0 _
                                Or Facing(4) = 2 Then
                            ClearFlag = True
                        End If
                    End If

                    If ClearFlag Then
                        Formation = 3

                        For Index As Integer = 1 To 4
                            TsrCopyCouple(Index) = Couple(Index)
                            TsrCopySex(Index) = Sex(Index)
                            tsrCopyFacing(Index) = Facing(Index)
                        Next

                        Couple(2) = CShort(TsrCopyCouple(4) + 2)
                        Sex(2) = TsrCopySex(4)
                        Facing(2) = FacingGetOpposite(tsrCopyFacing(4))

                        If Couple(2) > 4 Then
                            Couple(2) -= 4
                        End If

                        Couple(3) = TsrCopyCouple(2)
                        Sex(3) = TsrCopySex(2)
                        Facing(3) = tsrCopyFacing(2)

                        Couple(4) = TsrCopyCouple(3)
                        Sex(4) = TsrCopySex(3)
                        Facing(4) = tsrCopyFacing(3)
                    End If
                Case 3
                    ClearFlag = False

                    ' Formation 3 with dancer 2 or 4 facing 1 or 3 is recoded as formation 2 by
                    ' the reverse reordering: old 3 goes to slot 2, old 4 to slot 3, and the
                    ' partner of old 2 to slot 4.
                    If Facing(2) = 1 _
                            Or Facing(2) = 3 Then
                        ClearFlag = True
                    End If

                    If Facing(4) = 1 _
                            Or Facing(4) = 3 Then
                        ClearFlag = True
                    End If

                    If ClearFlag Then
                        Formation = 2

                        For Index As Integer = 1 To 4
                            TsrCopyCouple(Index) = Couple(Index)
                            TsrCopySex(Index) = Sex(Index)
                            tsrCopyFacing(Index) = Facing(Index)
                        Next

                        Couple(2) = TsrCopyCouple(3)
                        Sex(2) = TsrCopySex(3)
                        Facing(2) = tsrCopyFacing(3)

                        Couple(3) = TsrCopyCouple(4)
                        Sex(3) = TsrCopySex(4)
                        Facing(3) = tsrCopyFacing(4)

                        Couple(4) = CShort(TsrCopyCouple(2) + 2)
                        Sex(4) = TsrCopySex(2)
                        Facing(4) = FacingGetOpposite(tsrCopyFacing(2))

                        If Couple(4) > 4 Then
                            Couple(4) -= 4
                        End If
                    End If
                Case 4, 5, 6, 8, 20, 21
                    SqdbCalcPerm(PermNum4, Formation, Couple, Sex, Facing)

                    ' The dancers are described a second way. Each entry names the source of a new
                    ' slot. Entries 1-4 take that stored dancer with its facing turned by
                    ' FacingRotateBy45(.., 2). Entries 7 and 8 take the partner of stored dancer 9
                    ' minus the entry, with couple plus 2 and facing turned by -2. Example for
                    ' formations 5 and 20: the new slots come from 4, 3, the partner of 2 and the
                    ' partner of 1.
                    If Formation = 5 Or Formation = 20 Then
                        TsrNormCouple(1) = 4
                        TsrNormCouple(2) = 3
                        TsrNormCouple(3) = 7
                        TsrNormCouple(4) = 8
                    Else
                        TsrNormCouple(1) = 3
                        TsrNormCouple(2) = 4
                        TsrNormCouple(3) = 8
                        TsrNormCouple(4) = 7
                    End If

                    For Index As Integer = 1 To 4
                        'Calculate pointer to reference dancer
                        If TsrNormCouple(Index) <= 4 Then
                            'make couple # = couple # of reference dancer
                            NormCouple(Index) = Couple(TsrNormCouple(Index))
                            'make sex = sex of reference dancer
                            NormSex(Index) = Sex(TsrNormCouple(Index))
                            NormFacing(Index) = CShort(Facing(TsrNormCouple(Index)) + 1)
                            NormFacing(Index) = FacingRotateBy45(Facing(TsrNormCouple(Index)), 2)
                        Else
                            'invert pointer and calculate pointer to reference
                            'dancer
                            TempCoupleDancer3 = CShort(9 - TsrNormCouple(Index))

                            'make couple # = mod(2,4)+2 of reference dancer
                            NormCouple(Index) = CShort(Couple(TempCoupleDancer3) + 2)

                            While NormCouple(Index) > 4
                                NormCouple(Index) -= 4
                            End While

                            'make sex = sex of reference dancer
                            NormSex(Index) = Sex(TempCoupleDancer3)

                            NormFacing(Index) = CShort(Facing(TempCoupleDancer3) + 3)
                            NormFacing(Index) = FacingRotateBy45(Facing(TempCoupleDancer3), -2)
                        End If
                    Next Index

                    SqdbNormalizeCoupleArray(NormCouple)
                    SqdbCalcPerm(Perm2, Formation, NormCouple, NormSex, NormFacing)

                    ' The smaller of the two encodings wins, and on a tie the original stays. The
                    ' formation bits are equal in both, so the dancer fields decide.
                    If Perm2 < PermNum4 Then
                        For Index As Integer = 1 To 4
                            Couple(Index) = NormCouple(Index)
                            Sex(Index) = NormSex(Index)
                            Facing(Index) = NormFacing(Index)
                        Next
                    End If

                Case Else
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub SqdbNormalizeCoupleArray(ByRef Couple() As Short)
        Dim CoupleAdder As Short

        If Couple(1) <> 1 Then
            ' Shifts every couple by the same amount modulo 4 so that dancer 1 becomes couple 1.
            ' Example: couples 3, 4, 1, 2 with adder 2 become 1, 2, 3, 4.
            CoupleAdder = CShort(5 - Couple(1))

            For Index As Integer = 1 To 4
                Couple(Index) += CoupleAdder

                If Couple(Index) > 4 Then
                    Couple(Index) -= 4
                End If
            Next Index
        End If
    End Sub

    ''' <summary>
    ''' Valid means a formation part no higher than 26 and four dancers that pass the symmetry rule.
    ''' OptionMask 1 keeps SqdbCalcForm silent.
    ''' </summary>
    Public Function PermNumberIsValid(PermNumber4 As Integer) As Boolean

        'Given a perm number, determine if it is valid.
        'Modified 2-26-01

        Dim AsymmetricFormationFlag As Boolean
        Dim CoupleDancer(4) As Short
        Dim FacingDancer(4) As Short
        Dim SexDancer(4) As Short
        Dim FormNumber As Integer
        Dim ValidFlag As Boolean

        ValidFlag = True

        'Build an array of couple numbers, sex, and facing direction.
        SqdbCalcForm(PermNumber4, FormNumber, CoupleDancer, SexDancer, FacingDancer, AsymmetricFormationFlag, 1)

        If FormNumber < 0 Or AsymmetricFormationFlag Then
            ValidFlag = False
        End If

        PermNumberIsValid = ValidFlag
    End Function

    Public Function SqdbToRtf(
            ByRef SqdbText As String,
            FontName As String,
            FontSize As Single) As String

        'Convert entire SquaredbRecord.AText field to RTF format.
        'Modified 7-23-00

        Dim RetStr As New StringBuilder
        Dim Index As Integer
        Dim TextFirstFlag As Int16
        Dim TextLine() As String

        Try
            SeqConvertLineRtfInit(RetStr, FontName, FontSize)
            TextLine = ExtractTextLines(SqdbText, 0)
            ' Only the first line is passed TextFirstFlag 1.
            TextFirstFlag = 1

            For Index = 1 To TextLine.Length - 1
                RetStr.Append(SeqLineToRtfFormat(TextLine(Index), TextFirstFlag))
                TextFirstFlag = 0
            Next Index
            ' Closes the RTF document's outer group after the last line.
            RetStr.Append("}")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return RetStr.ToString
    End Function

    Public Function SqdbGetResolveStr(
            ByRef SqdbRec As SquaredbRecord) As String

        '* Return the resolution type string, if any, for the sequence.
        '* Added 10/15/00

        Dim IndexMax As Integer
        Dim Index As Integer

        Try
            IndexMax = 0

            ' The highest-numbered of the 18 Handl entries that is above 0 decides. Unlisted
            ' codes, or no positive entry at all, give an empty string.
            For Index = 1 To 18
                If SqdbRec.Handl(Index) > 0 Then IndexMax = Index
            Next

            If IndexMax > 0 Then
                Select Case SqdbRec.Handl(IndexMax)
                    Case 1356   'RLG
                        Return RESOLVE_TYPE_RLG
                    Case 1429   'LA
                        Return RESOLVE_TYPE_LA
                    Case 1430, 1772, 1785, 2154, 2180   'Prom.
                        Return RESOLVE_TYPE_PROM
                    Case 1978, 1979 '#C
                        Return RESOLVE_TYPE_CIRCLE
                    Case 1508 '#H
                        Return RESOLVE_TYPE_HOME
                    Case 1896 '#R
                        Return RESOLVE_TYPE_ROTATED
                End Select
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return String.Empty
    End Function

    ''' <summary>
    ''' Joins the lines into one string. A line whose text starts after column 1 is joined with a
    ''' single space and loses its leading characters; other lines are joined with " .. ". Empty
    ''' lines are skipped but still counted in NLine.
    ''' </summary>
    Public Function SqdbTextFromSqdbRecord(ByRef SqdbRec As SquaredbRecord, ByRef NLine As Integer) As String
        'Build up a string load, removing raw crlfs and looking for
        'parenthetical phrases.
        'Modified 10-15-2004

        Dim FirstChar As Integer
        Dim IsParenFlag As Boolean
        Dim WorkBuf As String
        Dim Buf As New StringBuilder
        Dim TextArray() As String
        Dim Index As Integer

        Try
            TextArray = SqdbTextArrayFromSqdbRec(SqdbRec, 0)
            NLine = TextArray.Length - 1

            For Index = 1 To NLine
                If TextArray(Index).Length > 0 Then
                    WorkBuf = TextArray(Index)
                    UndoStar(WorkBuf)

                    FirstChar = FirstTextChar(WorkBuf)
                    IsParenFlag = FirstChar > 1

                    If Index <> 1 Then
                        If IsParenFlag Then
                            Buf.Append(" ")
                        Else
                            Buf.Append(" .. ")
                        End If
                    End If

                    If IsParenFlag Then
                        Buf.Append(WorkBuf.Substring(FirstChar - 1))
                    Else
                        Buf.Append(WorkBuf)
                    End If
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return Buf.ToString
    End Function

    ''' <summary>
    ''' Gives a new master ID to every record whose ID is 0 or less, that is not deleted and that
    ''' has FlagMask bit 4 set. Step 1 takes the largest ID over all records, deleted ones included,
    ''' so new IDs start above it and never repeat an existing one. In automatic mode
    ''' PassedDatabaseName is used as given; otherwise the user picks the database and the passed
    ''' name is ignored.
    ''' </summary>
    Public Sub SqdbUpdateMasterIDs(
            PassedDatabaseName As String,
            AutomaticFlag As Boolean)
        'Update all of the master IDs.
        'Modified 11-2-20

        Dim INDX As Integer
        Dim FormatBuf As String
        Dim AcceptFlag As Boolean
        Dim SqdbRec As SquaredbRecord
        Dim DatabaseName As String
        Dim IPObj As clsInProgress
        Dim OpenErrorFlag As Boolean
        Dim Caption As String
        Dim DoneFlag As Boolean
        Dim LastMasterID As Integer
        Dim NumberUpdated As Integer

        Try
            DatabaseName = PassedDatabaseName

            If Not AutomaticFlag Then
                DatabaseName = SqdbDatabaseSelect(769)
                If DatabaseName.Length <= 0 Then
                    Exit Sub
                End If
            End If

            Caption = "Update Master IDs in " & DatabaseName & " Database"
            SqdbDatabaseOpen(DatabaseName, 1, OpenErrorFlag)

            If OpenErrorFlag Then Exit Sub

            IPObj = New clsInProgress

            With IPObj
                .SetCallingForm(frmMain)
                .FormCaption = Caption
                .IpMessage = "Step 1 of 2 -- Determining last Master ID..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeVisible = True
                .MakeModal = True
                .GaugeMaxValue = SqdbDatabaseNRec4
                .BeginForm()
            End With

            LastMasterID = 0
            INDX = 0

            Do While INDX < SqdbDatabaseNRec4 And Not IPObj.IsCancelled
                IPObj.TryDoEvents()
                INDX = INDX + 1
                SqdbRec = SqdbRecordReadByRecIndex((INDX))

                If SqdbRec.MasterUniqueId > LastMasterID Then
                    LastMasterID = SqdbRec.MasterUniqueId
                End If

                IPObj.GaugeValue = INDX
            Loop

            DoneFlag = IPObj.IsCancelled

            IPObj.EndForm()
            IPObj = Nothing

            ' A cancel during step 1 closes the database with nothing written.
            If DoneFlag Then
                SqdbDatabaseClose()
                Exit Sub
            End If

            IPObj = New clsInProgress

            With IPObj
                .SetCallingForm(frmMain)
                .FormCaption = Caption
                .IpMessage = "Step 2 of 2 -- Updating Master IDs..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .MakeModal = True
                .GaugeMaxValue = SqdbDatabaseNRec4
                .BeginForm()
            End With

            NumberUpdated = 0
            INDX = 0

            ' Records are written one at a time, so a cancel here keeps the IDs already assigned,
            ' and the summary counts only the records reached.
            Do While INDX < SqdbDatabaseNRec4 And Not IPObj.IsCancelled
                IPObj.TryDoEvents()
                INDX = INDX + 1
                SqdbRec = SqdbRecordReadByRecIndex((INDX))

                AcceptFlag = SqdbRec.MasterUniqueId <= 0

                If SqdbRecordIsDeleted(SqdbRec) Then AcceptFlag = False
                If (SqdbRec.FlagMask And 4) = 0 Then AcceptFlag = False

                If AcceptFlag Then
                    LastMasterID += 1
                    SqdbRec.MasterUniqueId = LastMasterID
                    SqdbRecordWriteByRecIndex((INDX), SqdbRec)
                    NumberUpdated += 1
                    IPObj.CounterValue = NumberUpdated
                End If

                IPObj.GaugeValue = INDX
            Loop

            IPObj.EndForm()
            IPObj = Nothing

            If Not AutomaticFlag Then
                FormatBuf = PluralX.Plural(INDX, "record", 512) & "processed." & vbCrLf & vbCrLf &
                        PluralX.Plural(NumberUpdated, "record", 512) & "updated."
                MyMsgBox2NoReturn(FormatBuf, MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly,
                                  Caption, MMB2.ME, 0, 0, 0, "", "", "")
            End If
            SqdbDatabaseClose()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
