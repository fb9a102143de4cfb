''' <summary>
''' Each test returns True only when every check passes. Any exception is reported through
''' ExceptionMessage and the test then returns False. FormationIs1xN, FormationIs2xN and
''' FormationIsQuarterTag can write facings into the caller's record; the other tests only read it.
''' </summary>
Module FormationIsX
    ''' <summary>
    ''' Any tests positions only. Lines, Waves and Columns also test facings and may fill them in.
    ''' </summary>
    Public Enum EnumFormationType
        Any = 0
        Lines = 1
        Waves = 2
        Columns = 3
    End Enum

    ''' <summary>
    ''' This tests that all dancers stand evenly spaced on one straight line, centred on its
    ''' midpoint. For Lines, Waves and Columns it also tests that each facing fits. Facings are
    ''' written only after every check has passed.
    ''' </summary>
    Public Function FormationIs1xN(ByRef CurStateData As StateDataRecord, ByVal FormationType As EnumFormationType) As Boolean
        Dim I As Integer

        Try
            Dim Neg, Neg1 As Integer
            Neg = CurStateData.NDancer - 1
            Neg1 = -Neg

            ' These are indexed by the size of an offset, 0 to Neg. Linec holds dancers left of
            ' the centre and Lined holds dancers right of it. Only Waves fills them.
            Dim Linec(Neg) As Integer
            Dim Lined(Neg) As Integer

            Dim Xmin, Ymin, Xmax, Ymax As Integer
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            Dim Width, Length As Integer
            Width = Xmax - Xmin
            Length = Ymax - Ymin

            Dim AlongX As Boolean
            Dim LineIs1xN As Boolean
            LineIs1xN = False
            ' Width is tested first, so when both spans are 0 the line is taken as lying along Y.
            If Width = 0 Then
                ' Dancers stand two units apart, so N dancers on one line span 2 * (N - 1); four
                ' dancers span 6.
                If Length = Neg * 2 Then
                    LineIs1xN = True
                    AlongX = False
                End If
            ElseIf Length = 0 Then
                If Width = Neg * 2 Then
                    LineIs1xN = True
                    AlongX = True
                End If
            End If
            If Not (LineIs1xN) Then GoTo ErrorReturn

            Dim XyLoc As Integer
            If AlongX Then
                ' This is the line's centre on its long axis. The span is even, so the integer
                ' division is exact.
                XyLoc = (Xmax + Xmin) \ 2
            Else
                XyLoc = (Ymax + Ymin) \ 2
            End If

            Dim Dif, CurDif As Integer
            For I = 1 To CurStateData.NDancer
                If AlongX Then
                    Dif = CurStateData.X(I)
                Else
                    Dif = CurStateData.Y(I)
                End If
                CurDif = Dif - XyLoc
                ' Each offset from the centre must be odd and within ±Neg; for four dancers the
                ' allowed offsets are -3, -1, 1 and 3.
                If CurDif < Neg1 Or CurDif > Neg Then GoTo ErrorReturn
                If (CurDif \ 2) * 2 = CurDif Then GoTo ErrorReturn
                Select Case FormationType
                    Case EnumFormationType.Any
                    ' Lines and Waves accept the same facings. The set for a line along X is the
                    ' set Columns accepts along Y, and the other way round. Any checks no facing.
                    Case EnumFormationType.Lines, EnumFormationType.Waves
                        If AlongX Then
                            Select Case CurStateData.Facing(I)
                                Case 1, 3, 253, 255, 129, 131
                                Case Else
                                    GoTo ErrorReturn
                            End Select
                        Else
                            Select Case CurStateData.Facing(I)
                                Case 0, 2, 254, 255, 129, 130
                                Case Else
                                    GoTo ErrorReturn
                            End Select
                        End If
                        If FormationType = EnumFormationType.Waves Then
                            Try
                                ' Negative offsets go into Linec at -CurDif and positive ones into
                                ' Lined, so the wave pass can walk the line in order from Neg1 to
                                ' Neg.
                                If CurDif < 0 Then
                                    Linec(-CurDif) = I
                                Else
                                    Lined(CurDif) = I
                                End If
                            Catch Exception As Exception
                                MsgBox("CurDif = " & CurDif & "    I = " & I)
                            End Try
                        End If
                    Case EnumFormationType.Columns
                        If AlongX Then
                            Select Case CurStateData.Facing(I)
                                Case 0, 2, 254, 255, 129, 130
                                Case Else
                                    GoTo ErrorReturn
                            End Select
                        Else
                            Select Case CurStateData.Facing(I)
                                Case 1, 3, 253, 255, 129, 131
                                Case Else
                                    GoTo ErrorReturn
                            End Select
                        End If
                End Select
            Next
StartWave:
            If FormationType = EnumFormationType.Waves Then
                ' Both groups start at 129. The first dancer with a facing from 0 to 3 fixes its
                ' own group's facing and gives the other group FacingGetOpposite of it. Dancers
                ' with any other facing are skipped here and only receive a facing in the second
                ' pass.
                Dim DirCentral, DirLateral As Integer
                DirCentral = 129
                DirLateral = 129

                Dim CurDancer As Integer
                For CurDif = Neg1 To Neg Step 2
                    If CurDif < 0 Then
                        CurDancer = Linec(-CurDif)
                    Else
                        CurDancer = Lined(CurDif)
                    End If
                    Select Case CurStateData.Facing(CurDancer)
                        Case 0, 1, 2, 3
                            Dim IsCentral As Boolean
                            ' Adding 16 keeps the left side of Mod non-negative, because VB's Mod
                            ' keeps the sign of the dividend; the result is right for any offset
                            ' of -16 or more. Offsets -3 and 1 give 1 (central) and -1 and 3 give
                            ' 3 (lateral), so neighbours along the line always fall in different
                            ' groups.
                            IsCentral = (((CurDif + 16) Mod 4) = 1)
                            If IsCentral Then
                                If DirCentral = 129 Then
                                    DirCentral = CurStateData.Facing(CurDancer)
                                    DirLateral = FacingGetOpposite(Convert.ToInt16(DirCentral))
                                ElseIf DirCentral = CurStateData.Facing(CurDancer) Then
                                Else
                                    GoTo ErrorReturn
                                End If
                            Else
                                If DirLateral = 129 Then
                                    DirLateral = CurStateData.Facing(CurDancer)
                                    DirCentral = FacingGetOpposite(Convert.ToInt16(DirLateral))
                                ElseIf DirLateral = CurStateData.Facing(CurDancer) Then
                                Else
                                    GoTo ErrorReturn
                                End If
                            End If
                    End Select
                Next
                ' Two groups that end with the same facing cannot form a wave, so this rejects
                ' them. If no dancer had a facing from 0 to 3, both groups stay 129 and the loop
                ' below sets every dancer to 129.
                If DirCentral <> 129 AndAlso DirCentral = DirLateral Then
                    GoTo ErrorReturn
                End If
                ' This runs only after every check has passed, so a rejected wave leaves all
                ' facings unchanged. Every dancer takes its group's facing, including dancers
                ' already at 253, 254 or 255.
                Dim TDir As Integer
                For CurDif = Neg1 To Neg Step 2
                    If CurDif < 0 Then
                        CurDancer = Linec(-CurDif)
                    Else
                        CurDancer = Lined(CurDif)
                    End If
                    Dim IsCentral As Boolean
                    IsCentral = (((CurDif + 16) Mod 4) = 1)
                    If IsCentral Then
                        TDir = DirCentral
                    Else
                        TDir = DirLateral
                    End If
                    If CurStateData.Facing(CurDancer) <> TDir Then
                        CurStateData.Facing(CurDancer) = Convert.ToInt16(TDir)
                    End If
                Next
            End If

            Select Case FormationType
                ' Only Lines and Columns narrow a 129 facing, each to the value its own accepted
                ' set holds for this axis. Lines uses 131 along X and 130 along Y, and Columns
                ' swaps the two.
                Case EnumFormationType.Lines
                    For I = 1 To CurStateData.NDancer
                        If CurStateData.Facing(I) = 129 Then
                            If AlongX Then
                                CurStateData.Facing(I) = 131
                            Else
                                CurStateData.Facing(I) = 130
                            End If
                        End If
                    Next I
                Case EnumFormationType.Columns
                    For I = 1 To CurStateData.NDancer
                        If CurStateData.Facing(I) = 129 Then
                            If AlongX Then
                                CurStateData.Facing(I) = 130
                            Else
                                CurStateData.Facing(I) = 131
                            End If
                        End If
                    Next I
            End Select

            FormationIs1xN = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIs1xN = False
    End Function

    ''' <summary>
    ''' This needs eight dancers in a 2 by 6 box, either way round, with each coordinate ±1 or ±3.
    ''' Coordinates are measured from the origin rather than from the box centre, and facings are
    ''' not checked.
    ''' </summary>
    Public Function FormationIs2x4(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo ErrorReturn
            End If
            Dim Xmin, Ymin, Xmax, Ymax As Integer
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            Dim Width, Length As Integer
            Width = Xmax - Xmin
            Length = Ymax - Ymin

            Dim ItIs2x4 As Boolean
            ItIs2x4 = False
            If Width = 2 Then
                If Length = 6 Then
                    ItIs2x4 = True
                End If
            ElseIf Length = 2 Then
                If Width = 6 Then
                    ItIs2x4 = True
                End If
            End If
            If Not (ItIs2x4) Then GoTo ErrorReturn

            For I = 1 To 8
                Select Case Math.Abs(CurStateData.X(I))
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
                Select Case Math.Abs(CurStateData.Y(I))
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs2x4 = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIs2x4 = False
    End Function

    ''' <summary>
    ''' This needs two dancers 2 apart on one axis whose facings fit the sets that 1xN uses for a
    ''' line along that axis.
    ''' </summary>
    Public Function FormationIsCouple(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer

        Try
            If CurStateData.NDancer <> 2 Then
                GoTo ErrorReturn
            End If
            Dim Xmin, Ymin, Xmax, Ymax As Integer

            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
            Dim RangeX, RangeY As Integer
            RangeX = Xmax - Xmin
            RangeY = Ymax - Ymin
            Dim LongAxisIsX As Boolean
            If RangeX = 0 AndAlso RangeY = 2 Then
                LongAxisIsX = False
            ElseIf RangeX = 2 AndAlso RangeY = 0 Then
                LongAxisIsX = True
            Else
                GoTo ErrorReturn
            End If

            For I = 1 To CurStateData.NDancer
                If LongAxisIsX Then
                    Select Case CurStateData.Facing(I)
                        Case 1, 3, 253, 255, 129, 131
                        Case Else
                            GoTo ErrorReturn
                    End Select
                Else
                    Select Case CurStateData.Facing(I)
                        Case 0, 2, 254, 255, 129, 130
                        Case Else
                            GoTo ErrorReturn
                    End Select
                End If
            Next I

            Dim Facing, DirCouple As Integer
            ' 255 means that no facing from 0 to 3 has been seen yet. DirCouple only ever stores 0
            ' to 3, so the marker cannot collide. Every dancer with a facing from 0 to 3 must
            ' share the same one, and other values are passed over.
            DirCouple = 255
            For I = 1 To CurStateData.NDancer
                Facing = CurStateData.Facing(I)
                Select Case Facing
                    Case 0, 1, 2, 3
                        If DirCouple = 255 Then
                            DirCouple = Facing
                        Else
                            If DirCouple <> Facing Then GoTo ErrorReturn
                        End If
                End Select
            Next I

            FormationIsCouple = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIsCouple = False
    End Function

    ''' <summary>
    ''' This needs four dancers on the corners of a 2 by 2 square. The span check alone would allow
    ''' a coordinate on the centre line, and the ±1 test below rejects it.
    ''' </summary>
    Public Function FormationIsBox(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, TargetXCenter, TargetYCenter As Integer
        Dim Xmin, Ymin, Xmax, Ymax As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            If Xmax - Xmin <> 2 Then GoTo ErrorReturn
            If Ymax - Ymin <> 2 Then GoTo ErrorReturn

            'Calc target XCenter and YCenter
            TargetXCenter = (Xmax + Xmin) \ 2
            TargetYCenter = (Ymax + Ymin) \ 2
            For I = 1 To CurStateData.NDancer
                If System.Math.Abs(CurStateData.X(I) - TargetXCenter) <> 1 Then GoTo ErrorReturn
                If System.Math.Abs(CurStateData.Y(I) - TargetYCenter) <> 1 Then GoTo ErrorReturn
            Next I

            FormationIsBox = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsBox = False
    End Function

    Public Function FormationIsStaggered1x4(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, TargetXCenter, TargetYCenter As Integer
        Dim FilledIn As Integer
        Dim Offset(4) As Integer
        Dim Xmin, Ymin, Xmax, Ymax As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If

            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            Dim RangeX, RangeY As Integer
            RangeX = Xmax - Xmin
            RangeY = Ymax - Ymin

            Dim LongAxisIsX As Boolean
            ' This needs a 6 by 2 box, either way round. Each dancer is ±1 off the centre on the
            ' short axis and holds its own slot on the long axis.
            If RangeX = 6 AndAlso RangeY = 2 Then
                LongAxisIsX = True
            ElseIf RangeX = 2 AndAlso RangeY = 6 Then
                LongAxisIsX = False
            Else
                GoTo ErrorReturn
            End If

            'Calc target XCenter and YCenter
            TargetXCenter = (Xmax + Xmin) \ 2
            TargetYCenter = (Ymax + Ymin) \ 2

            For I = 1 To 4
                Offset(I) = 0
            Next I

            Dim LongAxisOfs, ShortAxisOfs As Integer
            For I = 1 To CurStateData.NDancer
                If LongAxisIsX Then
                    LongAxisOfs = CurStateData.X(I) - TargetXCenter
                    ShortAxisOfs = CurStateData.Y(I) - TargetYCenter
                Else
                    LongAxisOfs = CurStateData.Y(I) - TargetYCenter
                    ShortAxisOfs = CurStateData.X(I) - TargetXCenter
                End If
                If System.Math.Abs(ShortAxisOfs) <> 1 Then GoTo ErrorReturn
                Select Case System.Math.Abs(LongAxisOfs)
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
                ' This maps long-axis offsets -3, -1, 1 and 3 to slots 1 to 4; for example (-1 +
                ' 5) \ 2 = 2. A slot that is already taken means two dancers share a long-axis
                ' position.
                FilledIn = (LongAxisOfs + 5) \ 2
                If Offset(FilledIn) <> 0 Then GoTo ErrorReturn
                Offset(FilledIn) = 1

            Next I

            FormationIsStaggered1x4 = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsStaggered1x4 = False
    End Function

    ''' <summary>
    ''' This passes when all four X values differ or all four Y values differ. It fails as soon as
    ''' one pair has shared an X and one pair, possibly another, has shared a Y. Two dancers on the
    ''' same spot therefore fail.
    ''' </summary>
    Public Function FormationIsDistorted1x4(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J As Integer
        Dim Xi, Yi As Short
        Dim DifX, DifY As Boolean


        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If

            DifX = True
            DifY = True
            For I = 1 To CurStateData.NDancer - 1
                Xi = CurStateData.X(I)
                Yi = CurStateData.Y(I)
                For J = I + 1 To CurStateData.NDancer
                    If Xi = CurStateData.X(J) Then
                        DifX = False
                        If Not (DifY) Then
                            GoTo ErrorReturn
                        End If
                    End If
                    If Yi = CurStateData.Y(J) Then
                        DifY = False
                        If Not (DifX) Then
                            GoTo ErrorReturn
                        End If
                    End If
                Next J
            Next I

            FormationIsDistorted1x4 = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsDistorted1x4 = False
    End Function

    ''' <summary>
    ''' This needs four dancers in a 6 by 6 box, each at offset ±1 or ±3 on both axes. No two may
    ''' share a row or a column, so each of the four rows and each of the four columns is used once.
    ''' </summary>
    Public Function FormationIsDiagonal1x4(ByRef CurStateData As StateDataRecord) As Boolean
        Dim Dancer2, I, TargetXCenter, TargetYCenter As Integer
        Dim Xmin, Ymin, Xmax, Ymax As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            If Xmax - Xmin <> 6 Then GoTo ErrorReturn
            If Ymax - Ymin <> 6 Then GoTo ErrorReturn

            'Calc target XCenter and YCenter
            TargetXCenter = (Xmax + Xmin) \ 2
            TargetYCenter = (Ymax + Ymin) \ 2
            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I) - TargetXCenter)
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
                Select Case System.Math.Abs(CurStateData.Y(I) - TargetYCenter)
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I
            For I = 1 To CurStateData.NDancer - 1
                For Dancer2 = I + 1 To CurStateData.NDancer
                    If CurStateData.X(I) = CurStateData.X(Dancer2) Then GoTo ErrorReturn
                    If CurStateData.Y(I) = CurStateData.Y(Dancer2) Then GoTo ErrorReturn
                Next Dancer2
            Next I
            FormationIsDiagonal1x4 = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsDiagonal1x4 = False
    End Function

    Public Function FormationIsTrapezoid(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, TargetXCenter, TargetYCenter As Integer
        Dim Xo, Yo As Integer
        Dim MinAxisOffset As Boolean
        Dim LongAxisIsY, ItIsTrapezoid As Boolean
        Dim Offset, Xofs, Yofs As Integer
        Dim Sign As Integer

        Dim Xmin, Ymin, Xmax, Ymax As Integer
        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If

            'Even though the dancers are all lined up on an x axis,
            'their y axis may have been screwed by a miniwave or roll.
            'Get the min and max y and x values, see which is greater
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
            Dim RangeX, RangeY As Integer
            RangeX = Xmax - Xmin
            RangeY = Ymax - Ymin
            ItIsTrapezoid = False
            If RangeX = 2 Then
                If RangeY = 6 Then
                    ItIsTrapezoid = True : LongAxisIsY = False
                End If
            ElseIf RangeY = 2 Then
                If RangeX = 6 Then
                    ItIsTrapezoid = True : LongAxisIsY = True
                End If
            End If
            If Not (ItIsTrapezoid) Then GoTo ErrorReturn
            'Calc target XCenter and YCenter
            TargetXCenter = (Xmax + Xmin) \ 2
            TargetYCenter = (Ymax + Ymin) \ 2
            'Get the sign of the offset.
            I = 0
            ' A range of 6 guarantees some dancer at offset ±3, so Sign is always set before I =
            ' NDancer ends the loop early.
            Do While I < CurStateData.NDancer
                I = I + 1
                If LongAxisIsY Then
                    Offset = CurStateData.X(I) - TargetXCenter
                Else
                    Offset = CurStateData.Y(I) - TargetYCenter
                End If
                If System.Math.Abs(Offset) = 3 Then
                    If LongAxisIsY Then
                        MinAxisOffset = (CurStateData.Y(I) - TargetYCenter) > 0
                    Else
                        MinAxisOffset = (CurStateData.X(I) - TargetXCenter) > 0
                    End If
                    If MinAxisOffset Then
                        Sign = 1
                    Else
                        Sign = -1
                    End If
                    I = CurStateData.NDancer
                End If
            Loop

            ' Dancers at long offset ±3 must sit at short offset Sign, and those at ±1 at -Sign.
            ' For example, ends at (-3, 1) and (3, 1) give Sign = 1, and the centres must then be
            ' at (-1, -1) and (1, -1).
            For I = 1 To CurStateData.NDancer
                Xofs = CurStateData.X(I) - TargetXCenter
                Yofs = CurStateData.Y(I) - TargetYCenter
                If LongAxisIsY Then
                    If System.Math.Abs(Xofs) = 3 Then
                        If Yofs <> Sign Then GoTo ErrorReturn
                    ElseIf System.Math.Abs(Xofs) = 1 Then
                        If Yofs <> -Sign Then GoTo ErrorReturn
                    Else
                        GoTo ErrorReturn
                    End If
                Else
                    If System.Math.Abs(Yofs) = 3 Then
                        If Xofs <> Sign Then GoTo ErrorReturn
                    ElseIf System.Math.Abs(Yofs) = 1 Then
                        If Xofs <> -Sign Then GoTo ErrorReturn
                    Else
                        GoTo ErrorReturn
                    End If
                End If
            Next I

            FormationIsTrapezoid = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIsTrapezoid = False
    End Function

    ''' <summary>
    ''' This needs three dancers on corners of a 4 by 4 box and one at its exact centre, for example
    ''' (-2, -2), (2, -2), (-2, 2) and (0, 0). A dancer on an edge but off the corners is not
    ''' counted, so the totals check rejects it.
    ''' </summary>
    Public Function FormationIsTriangularBox(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, X, Y As Integer
        Dim Xmin, Ymin, Xmax, Ymax As Integer
        Dim XYcorners, Xycenter As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)

            If Xmax - Xmin <> 4 Then GoTo ErrorReturn
            If Ymax - Ymin <> 4 Then GoTo ErrorReturn

            XYcorners = 0
            Xycenter = 0
            For I = 1 To CurStateData.NDancer
                X = CurStateData.X(I)
                Y = CurStateData.Y(I)
                If X = Xmin Or X = Xmax Then
                    If Y = Ymin Or Y = Ymax Then
                        XYcorners = XYcorners + 1
                    End If
                ElseIf X = Xmin + 2 AndAlso Y = Ymin + 2 Then
                    'Dont need to check (If Y = 0 Then) since
                    'the Xmax <> Xmin and Ymax <> Ymin
                    Xycenter = Xycenter + 1
                Else
                    GoTo ErrorReturn
                End If
            Next I
            If XYcorners <> 3 Or Xycenter <> 1 Then
                GoTo ErrorReturn
            End If

            FormationIsTriangularBox = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsTriangularBox = False
    End Function

    Public Function FormationIsZ(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer

        Dim Ratio As Integer
        Dim Xmin, Ymin, Xmax, Ymax, Xcenter, Ycenter, Xdelta, Ydelta As Integer
        Dim XYcorners As Integer, XYcenter As Integer
        Dim Column() As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
            Dim Width, Length As Integer
            Width = Xmax - Xmin
            Length = Ymax - Ymin

            If Not ((Width = 4 AndAlso Length = 2) OrElse (Width = 2 AndAlso Length = 4)) Then GoTo ErrorReturn
            Xcenter = (Xmax + Xmin) \ 2
            Ycenter = (Ymax + Ymin) \ 2

            XYcorners = 0
            XYcenter = 0
            If Width = 4 Then
                For I = 1 To CurStateData.NDancer
                    ' In the 4-wide case no dancer may have Y = 0, and in the 4-long case no
                    ' dancer may have X = 0. Both tests are measured from the origin, not from the
                    ' box centre.
                    If CurStateData.Y(I) = 0 Then GoTo ErrorReturn
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Ydelta = -1 Or Ydelta = 1 Then
                        If Xdelta = -2 Or Xdelta = 2 Then
                            XYcorners = XYcorners + 1
                        ElseIf Xdelta = 0 Then
                            XYcenter = XYcenter + 1
                        End If
                    End If
                Next I
            Else
                For I = 1 To CurStateData.NDancer
                    If CurStateData.X(I) = 0 Then GoTo ErrorReturn
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Xdelta = -1 Or Xdelta = 1 Then
                        If Ydelta = -2 Or Ydelta = 2 Then
                            XYcorners = XYcorners + 1
                        ElseIf Ydelta = 0 Then
                            XYcenter = XYcenter + 1
                        End If
                    End If
                Next I
            End If
            ' This fails only when neither the corner count nor the centre count is 2.
            If XYcenter <> 2 AndAlso XYcorners <> 2 Then
                GoTo ErrorReturn
            End If

            ' Next, no three dancers may share X = -1, 0 or 1, and the same holds for Y below.
            ' Values outside -1 to 1 are not counted, and Column(0) is unused.
            ReDim Column(0 To 3)
            For I = 1 To 3
                Column(I) = 0
            Next
            For I = 1 To CurStateData.NDancer
                Select Case CurStateData.X(I)
                    Case -1
                        Column(1) += 1
                    Case 0
                        Column(2) += 1
                    Case 1
                        Column(3) += 1
                    Case Else
                End Select
            Next I
            For I = 1 To 3
                If Column(I) = 3 Then
                    GoTo ErrorReturn
                End If
            Next I
            For I = 1 To 3
                Column(I) = 0
            Next
            For I = 1 To CurStateData.NDancer
                Select Case CurStateData.Y(I)
                    Case -1
                        Column(1) += 1
                    Case 0
                        Column(2) += 1
                    Case 1
                        Column(3) += 1
                    Case Else
                End Select
            Next I
            For I = 1 To 3
                If Column(I) = 3 Then
                    GoTo ErrorReturn
                End If
            Next I

            FormationIsZ = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsZ = False
    End Function

    Public Function FormationIs3x1Triangle(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim Xdelta, Ydelta As Integer
        Dim Xcenter, Ycenter As Integer
        Dim FaceEndCount, FaceSideCount As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If

            Dim Xmin, Ymin, Xmax, Ymax As Integer
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
            Dim RangeX, RangeY As Integer
            RangeX = Xmax - Xmin
            RangeY = Ymax - Ymin
            If Not ((RangeX = 4 And RangeY = 2) Or (RangeX = 2 And RangeY = 4)) Then GoTo ErrorReturn
            Xcenter = (Xmax + Xmin) \ 2
            Ycenter = (Ymax + Ymin) \ 2

            FaceEndCount = 0
            FaceSideCount = 0

            ' Dancers at long-axis offsets -2, 0 and 2 are counted by which side of the centre
            ' line they stand on. One side must hold three and the other one, for example three at
            ' y offset -1 and one at +1. A dancer at an odd long-axis offset is not counted, so
            ' the split then fails.
            If RangeX = 4 Then
                For I = 1 To 4
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Xdelta = -2 Or Xdelta = 0 Or Xdelta = 2 Then
                        If Ydelta = -1 Then
                            FaceSideCount += 1
                        ElseIf Ydelta = 1 Then
                            FaceEndCount += 1
                        End If
                    End If
                Next I
            Else
                For I = 1 To 4
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Ydelta = -2 Or Ydelta = 0 Or Ydelta = 2 Then
                        If Xdelta = -1 Then
                            FaceSideCount += 1
                        ElseIf Xdelta = 1 Then
                            FaceEndCount += 1
                        End If
                    End If
                Next I
            End If
            If (FaceEndCount = 1 And FaceSideCount = 3) Then
            ElseIf (FaceEndCount = 3 And FaceSideCount = 1) Then
            Else
                GoTo ErrorReturn
            End If

            FormationIs3x1Triangle = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIs3x1Triangle = False
    End Function

    Public Function FormationIsDiamond(ByRef CurStateData As StateDataRecord) As Boolean
        Dim Xcenter, Ycenter As Integer
        Dim Xdelta, Ydelta As Integer
        Dim FaceSideCount, FaceEndCount, I As Integer

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If

            Dim Xmin, Ymin, Xmax, Ymax As Integer
            StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
            Dim RangeX, RangeY As Integer
            RangeX = Xmax - Xmin
            RangeY = Ymax - Ymin
            If Not ((RangeX = 4 And RangeY = 2) Or (RangeX = 2 And RangeY = 4)) Then GoTo ErrorReturn
            Xcenter = (Xmax + Xmin) \ 2
            Ycenter = (Ymax + Ymin) \ 2

            FaceSideCount = 0
            FaceEndCount = 0

            ' This needs two points at long-axis offset ±2 on the centre line and two dancers at
            ' short-axis offset ±1 on the middle, for example (-2, 0), (2, 0), (0, -1) and (0, 1)
            ' in a 4 by 2 box.
            If RangeX = 4 Then
                For I = 1 To CurStateData.NDancer
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Xdelta = 0 Then
                        If Ydelta = -1 Or Ydelta = 1 Then
                            FaceSideCount += 1
                        End If
                    ElseIf (Xdelta = -2 Or Xdelta = 2) AndAlso Ydelta = 0 Then
                        FaceEndCount += 1
                    End If
                Next I
            Else
                For I = 1 To CurStateData.NDancer
                    Xdelta = CurStateData.X(I) - Xcenter
                    Ydelta = CurStateData.Y(I) - Ycenter
                    If Ydelta = 0 Then
                        If (Xdelta = -1) Or (Xdelta = 1) Then
                            FaceSideCount += 1
                        End If
                    ElseIf (Ydelta = -2 Or Ydelta = 2) AndAlso Xdelta = 0 Then
                        FaceEndCount += 1
                    End If
                Next I
            End If
            If FaceSideCount <> 2 Or FaceEndCount <> 2 Then
                GoTo ErrorReturn
            End If

            FormationIsDiamond = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsDiamond = False
    End Function

    Public Function FormationIsStar(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim Xi, Yi As Short

        Try
            If CurStateData.NDancer <> 4 Then
                GoTo ErrorReturn
            End If
            ' All four dancers must be on the axes through the origin, either all at distance 1 or
            ' all at distance 2. DirCentr holds the distance seen so far and is -1 before the
            ' first dancer, so mixing distances fails.
            Dim DirCentr As Short
            DirCentr = -1
            For I = 1 To 4
                Xi = CurStateData.X(I)
                Yi = CurStateData.Y(I)
                If Xi = 0 And Math.Abs(Yi) = 1 Then
                    If Not (DirCentr = -1) And Not (DirCentr = 1) Then GoTo ErrorReturn
                    DirCentr = 1
                ElseIf Math.Abs(Xi) = 1 And Yi = 0 Then
                    If Not (DirCentr = -1) And Not (DirCentr = 1) Then GoTo ErrorReturn
                    DirCentr = 1
                ElseIf Xi = 0 And Math.Abs(Yi) = 2 Then
                    If Not (DirCentr = -1) And Not (DirCentr = 2) Then GoTo ErrorReturn
                    DirCentr = 2
                ElseIf Math.Abs(Xi) = 2 And Yi = 0 Then
                    If Not (DirCentr = -1) And Not (DirCentr = 2) Then GoTo ErrorReturn
                    DirCentr = 2
                Else
                    GoTo ErrorReturn
                End If
            Next I
            FormationIsStar = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIsStar = False
    End Function

    Public Function FormationIsTwinDiamonds(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count, Orient As Integer
        Dim X(8) As Short
        Dim Y(8) As Short
        Dim Xb(8) As Short
        Dim Yb(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If
            ' Xb gives slots 5 to 8 a second accepted value, ±1, for the coordinate that is ±2 in
            ' the template.
            Xb(1) = 555
            Xb(2) = 555
            Xb(3) = 555
            Xb(4) = 555
            Xb(5) = -1
            Xb(6) = 1
            Xb(7) = -1
            Xb(8) = 1
            For Orient = 1 To 2
                ' In orientation 1, dancers sit at x = -3, -1, 1 and 3 on y = 0, with four more at
                ' y = ±2 and x = ±2. Orientation 2 is the same with X and Y swapped.
                If Orient = 1 Then
                    X(1) = -1
                    Y(1) = 0
                    X(2) = -3
                    Y(2) = 0
                    X(3) = 1
                    Y(3) = 0
                    X(4) = 3
                    Y(4) = 0
                    X(5) = Xb(5) * 2
                    Y(5) = -2
                    X(6) = Xb(6) * 2
                    Y(6) = -2
                    X(7) = Xb(7) * 2
                    Y(7) = 2
                    X(8) = Xb(8) * 2
                    Y(8) = 2
                Else
                    Y(1) = -1
                    X(1) = 0
                    Y(2) = -3
                    X(2) = 0
                    Y(3) = 1
                    X(3) = 0
                    Y(4) = 3
                    X(4) = 0
                    Y(5) = Xb(5) * 2
                    X(5) = -2
                    Y(6) = Xb(6) * 2
                    X(6) = -2
                    Y(7) = Xb(7) * 2
                    X(7) = 2
                    Y(8) = Xb(8) * 2
                    X(8) = 2
                End If
                Count = 0
                'Find how many dancers are in correct position
                For I = 1 To 8
                    For J = 1 To 8
                        If Orient = 1 Then
                            If CurStateData.Y(I) = Y(J) Then
                                If CurStateData.X(I) = X(J) Or CurStateData.X(I) = Xb(J) Then
                                    Count = Count + 1
                                    ' Setting J to 8 ends the inner loop after the first matching
                                    ' slot, so each dancer adds at most 1. Slots are not marked as
                                    ' used, so Count = 8 means every dancer sits on some slot.
                                    J = 8
                                End If
                            End If
                        Else
                            If CurStateData.X(I) = X(J) AndAlso (CurStateData.Y(I) = Y(J) Or CurStateData.Y(I) = Xb(J)) Then
                                Count = Count + 1
                                J = 8
                            End If
                        End If
                    Next J
                Next I
                'found all?
                If Count = 8 Then
                    FormationIsTwinDiamonds = True : Exit Function
                End If
            Next Orient

            FormationIsTwinDiamonds = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsTwinDiamonds = False
    End Function

    Public Function FormationIsPointToPointDiamonds(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count, Orient As Integer
        Dim X(8) As Short
        Dim Y(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            For Orient = 1 To 2
                ' In orientation 1, points sit at x = ±5 and ±1 on y = 0, with centres at x = ±3
                ' and y = ±1. Orientation 2 swaps X and Y.
                If Orient = 1 Then
                    X(1) = -5
                    Y(1) = 0
                    X(2) = -3
                    Y(2) = 1
                    X(3) = -3
                    Y(3) = -1
                    X(4) = -1
                    Y(4) = 0
                    X(5) = 1
                    Y(5) = 0
                    X(6) = 3
                    Y(6) = -1
                    X(7) = 3
                    Y(7) = 1
                    X(8) = 5
                    Y(8) = 0
                Else
                    Y(1) = -5
                    X(1) = 0
                    Y(2) = -3
                    X(2) = 1
                    Y(3) = -3
                    X(3) = -1
                    Y(4) = -1
                    X(4) = 0
                    Y(5) = 1
                    X(5) = 0
                    Y(6) = 3
                    X(6) = -1
                    Y(7) = 3
                    X(7) = 1
                    Y(8) = 5
                    X(8) = 0
                End If
                Count = 0
                'Find how many dancers are in correct position
                For I = 1 To 8
                    For J = 1 To 8
                        If CurStateData.Y(I) = Y(J) Then
                            If CurStateData.X(I) = X(J) Then
                                Count = Count + 1
                                J = 8
                            End If
                        End If
                    Next J
                Next I
                'found all?
                If Count = 8 Then
                    FormationIsPointToPointDiamonds = True : Exit Function
                End If
            Next Orient

            FormationIsPointToPointDiamonds = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsPointToPointDiamonds = False
    End Function

    Public Function FormationIsH(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count, Orient As Integer
        Dim X(8) As Short
        Dim Y(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            For Orient = 1 To 2
                ' In orientation 1, columns of three stand at x = -3 and x = 3 (y = -2, 0 and 2),
                ' joined by dancers at (-1, 0) and (1, 0). Orientation 2 swaps X and Y.
                If Orient = 1 Then
                    X(1) = -1
                    Y(1) = 0
                    X(2) = -3
                    Y(2) = 0
                    X(3) = -3
                    Y(3) = 2
                    X(4) = -3
                    Y(4) = -2
                    X(5) = 3
                    Y(5) = -2
                    X(6) = 3
                    Y(6) = 2
                    X(7) = 3
                    Y(7) = 0
                    X(8) = 1
                    Y(8) = 0
                Else
                    Y(1) = -1
                    X(1) = 0
                    Y(2) = -3
                    X(2) = 0
                    Y(3) = -3
                    X(3) = 2
                    Y(4) = -3
                    X(4) = -2
                    Y(5) = 3
                    X(5) = -2
                    Y(6) = 3
                    X(6) = 2
                    Y(7) = 3
                    X(7) = 0
                    Y(8) = 1
                    X(8) = 0
                End If
                Count = 0
                'Find how many dancers are in correct position
                For I = 1 To 8
                    For J = 1 To 8
                        If CurStateData.Y(I) = Y(J) Then
                            If CurStateData.X(I) = X(J) Then
                                Count = Count + 1
                                J = 8
                            End If
                        End If
                    Next J
                Next I
                'found all?
                If Count = 8 Then
                    FormationIsH = True : Exit Function
                End If
            Next Orient
            FormationIsH = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsH = False
    End Function

    Public Function FormationIsThar(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count As Integer
        Dim X(8) As Short
        Dim Y(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            ' One orientation is enough here because the template is unchanged by a quarter turn.
            ' The same holds for the O and Butterfly templates.
            X(1) = -1
            Y(1) = 0
            X(2) = -3
            Y(2) = 0
            X(3) = 3
            Y(3) = 0
            X(4) = 1
            Y(4) = 0
            X(5) = 0
            Y(5) = -1
            X(6) = 0
            Y(6) = -3
            X(7) = 0
            Y(7) = 3
            X(8) = 0
            Y(8) = 1
            Count = 0

            'Find how many dancers are in correct position
            For I = 1 To 8
                For J = 1 To 8
                    If CurStateData.Y(I) = Y(J) Then
                        If CurStateData.X(I) = X(J) Then
                            Count = Count + 1
                            J = 8
                        End If
                    End If
                Next J
            Next I
            'found all?
            If Count = 8 Then
                FormationIsThar = True : Exit Function
            End If

            FormationIsThar = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsThar = False
    End Function

    Public Function FormationIsO(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count As Integer
        Dim X(8) As Short
        Dim Y(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            X(1) = -3
            Y(1) = 1
            X(2) = -3
            Y(2) = -1
            X(3) = 3
            Y(3) = 1
            X(4) = 3
            Y(4) = -1
            X(5) = 1
            Y(5) = -3
            X(6) = 1
            Y(6) = 3
            X(7) = -1
            Y(7) = -3
            X(8) = -1
            Y(8) = 3
            Count = 0

            'Find how many dancers are in correct position
            For I = 1 To 8
                For J = 1 To 8
                    If CurStateData.Y(I) = Y(J) Then
                        If CurStateData.X(I) = X(J) Then
                            Count = Count + 1
                            J = 8
                        End If
                    End If
                Next J
            Next I
            'found all?
            If Count = 8 Then
                FormationIsO = True : Exit Function
            End If
            FormationIsO = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsO = False
    End Function

    Public Function FormationIsButterfly(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I, J, Count As Integer
        Dim X(8) As Short
        Dim Y(8) As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            X(1) = -3
            Y(1) = -3
            X(2) = -3
            Y(2) = 3
            X(3) = 3
            Y(3) = -3
            X(4) = 3
            Y(4) = 3
            X(5) = 1
            Y(5) = -1
            X(6) = 1
            Y(6) = 1
            X(7) = -1
            Y(7) = -1
            X(8) = -1
            Y(8) = 1
            Count = 0

            'Find how many dancers are in correct position
            For I = 1 To 8
                For J = 1 To 8
                    If CurStateData.Y(I) = Y(J) Then
                        If CurStateData.X(I) = X(J) Then
                            Count = Count + 1
                            J = 8
                        End If
                    End If
                Next J
            Next I
            'found all?
            If Count = 8 Then
                FormationIsButterfly = True : Exit Function
            End If
            FormationIsButterfly = False
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsButterfly = False
    End Function

    Public Function FormationIsQuarterTag(ByRef CurStateData As StateDataRecord, ByVal FormationType As Short) As Boolean
        Dim I, J, Count, Orient As Integer
        Dim X(8) As Short
        Dim Y(8) As Short
        Dim N As Short

        Try
            If CurStateData.NDancer <> 8 Then
                GoTo Outer2ReturnFalse
            End If
            ' In orientation 1, dancers sit at (-3, 0), (-1, 0), (1, 0) and (3, 0), plus four at
            ' (±1, ±2); orientation 2 swaps X and Y. Exit For keeps Count at 8 when the first
            ' orientation matches.
            For Orient = 1 To 2
                'First try the test pattern
                If Orient = 1 Then
                    X(1) = -1
                    Y(1) = 0
                    X(2) = -3
                    Y(2) = 0
                    X(3) = -1
                    Y(3) = 2
                    X(4) = -1
                    Y(4) = -2
                    X(5) = 1
                    Y(5) = -2
                    X(6) = 1
                    Y(6) = 2
                    X(7) = 3
                    Y(7) = 0
                    X(8) = 1
                    Y(8) = 0
                Else
                    Y(1) = -1
                    X(1) = 0
                    Y(2) = -3
                    X(2) = 0
                    Y(3) = -1
                    X(3) = 2
                    Y(4) = -1
                    X(4) = -2
                    Y(5) = 1
                    X(5) = -2
                    Y(6) = 1
                    X(6) = 2
                    Y(7) = 3
                    X(7) = 0
                    Y(8) = 1
                    X(8) = 0
                End If
                Count = 0

                'Find how many dancers are in correct position
                For I = 1 To 8
                    For J = 1 To 8
                        If CurStateData.Y(I) = Y(J) Then
                            If CurStateData.X(I) = X(J) Then
                                Count = Count + 1
                                J = 8
                            End If
                        End If
                    Next J
                Next I
                'found all?
                If Count = 8 Then
                    Exit For
                End If
            Next Orient
            If Count <> 8 Then
                GoTo Outer2ReturnFalse
            End If

            'But try only if testseq found them all
            Select Case FormationType
                Case 2
                    For I = 1 To 8
                        ' 5555 marks a dancer that is not at ±2 on either axis, and such a dancer
                        ' keeps its facing. Otherwise N is the value written: X = 2 gives 0, X =
                        ' -2 gives 2, Y = 2 gives 3 and Y = -2 gives 1.
                        N = 5555
                        Select Case CurStateData.X(I)
                            Case 2
                                N = 0
                            Case -2
                                N = 2
                            Case Else
                                Select Case CurStateData.Y(I)
                                    Case 2
                                        N = 3
                                    Case -2
                                        N = 1
                                    Case Else
                                End Select
                        End Select
                        If N <> 5555 Then
                            ' A facing of 0, 2, 254 or 130 may only become an N of 0 or 2. A
                            ' facing of 1, 3, 253 or 131 may only become an N of 1 or 3. Facings
                            ' 255 and 129 accept any N, and every other pairing returns False. A
                            ' concrete facing is replaced as well, so a dancer facing 0 with N = 2
                            ' ends at 2.
                            Select Case CurStateData.Facing(I)
                                Case 0, 2, 254, 130
                                Case Else
                                    GoTo TryHard
                            End Select
                            Select Case N
                                Case 0, 2
                                    ' Writes go straight into the caller's record, so dancers
                                    ' handled before a later failure keep their new facing.
                                    CurStateData.Facing(I) = CType(N, Short)
                                Case 1
                                    GoTo Outer2ReturnFalse
                                Case Else
                                    GoTo Outer2ReturnFalse
                            End Select
                            GoTo ContinueLoop
TryHard:
                            Select Case CurStateData.Facing(I)
                                Case 1, 3, 253, 131
                                Case Else
                                    GoTo TryHarder
                            End Select
                            Select Case N
                                Case 1, 3
                                    CurStateData.Facing(I) = CType(N, Short)
                                Case 2
                                    GoTo Outer2ReturnFalse
                                Case Else
                                    GoTo Outer2ReturnFalse
                            End Select
                            GoTo ContinueLoop
TryHarder:
                            If CurStateData.Facing(I) = 255 OrElse CurStateData.Facing(I) = 129 Then
                                Select Case N
                                    Case 0, 1, 2, 3
                                        CurStateData.Facing(I) = CType(N, Short)
                                    Case Else
                                        GoTo Outer2ReturnFalse
                                End Select
                                GoTo ContinueLoop
                            End If
                            GoTo Outer2ReturnFalse
                        End If
ContinueLoop:
                    Next I
            End Select
Outer2ReturnTrue:
            FormationIsQuarterTag = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

Outer2ReturnFalse:
        FormationIsQuarterTag = False
    End Function

    Public Function FormationIs2xN(ByRef CurStateData As StateDataRecord, ByVal FormationType As EnumFormationType) As Boolean
        Dim I, XyLoc, Row, CurRow As Integer
        Dim StaggeredNew As StateDataRecord
        StaggeredNew.Initialize()
        ' These map row slots 1 to 4 back to dancer numbers in CurStateData. A row of more than
        ' four dancers raises an exception, which is reported and returns False.
        Dim StaggeredNewMapOrig(4) As Short
        Dim StaggeredNewA As StateDataRecord
        StaggeredNewA.Initialize()
        Dim StaggeredNewAMapOrig(4) As Short

        Try
            Dim LineAIsFace As Boolean
            Dim LineBIsFace As Boolean
            If CurStateData.NDancer < 2 Then
                GoTo ErrorReturn
            End If
            ' Each row is capped at NDancer \ 2, so an odd dancer count always fails in the split
            ' below.
            Dim NPerRow As Short = CType(CurStateData.NDancer \ 2, Short)
            Dim Xmin As Integer = 20000
            Dim Xmax As Integer = -20000
            Dim Ymin As Integer = 20000
            Dim Ymax As Integer = -20000
            For I = 1 To CurStateData.NDancer
                If CurStateData.X(I) < Xmin Then
                    Xmin = CurStateData.X(I)
                End If
                If CurStateData.X(I) > Xmax Then
                    Xmax = CurStateData.X(I)
                End If
                If CurStateData.Y(I) < Ymin Then
                    Ymin = CurStateData.Y(I)
                End If
                If CurStateData.Y(I) > Ymax Then
                    Ymax = CurStateData.Y(I)
                End If
            Next I
            Dim LayZ As Boolean
            ' Rows are split on X only when X spans exactly -1 to 1. Otherwise Y must span -1 to
            ' 1, and any other spread fails.
            If Xmin = -1 And Xmax = 1 Then
                LayZ = True
            ElseIf Ymin = -1 And Ymax = 1 Then
                LayZ = False
            Else
                GoTo ErrorReturn
            End If
            LineAIsFace = True
            LineBIsFace = True
            CurRow = 0 : Row = 0
            For I = 1 To CurStateData.NDancer
                Dim XyVal As Short
                If LayZ Then
                    XyVal = CurStateData.X(I)
                Else
                    XyVal = CurStateData.Y(I)
                End If
                Select Case XyVal
                    Case -1
                        If CurRow >= NPerRow Then
                            GoTo ErrorReturn
                        Else
                            CurRow = CurRow + 1
                            StaggeredNew.X(CurRow) = CurStateData.X(I)
                            StaggeredNew.Y(CurRow) = CurStateData.Y(I)
                            StaggeredNew.Facing(CurRow) = CurStateData.Facing(I)
                            StaggeredNew.NDancer = NPerRow
                            StaggeredNew.OrigNDancer = CurStateData.OrigNDancer
                            StaggeredNewMapOrig(CurRow) = Convert.ToInt16(I)
                            If CurStateData.Facing(I) <> 129 Then
                                LineAIsFace = False
                            End If
                        End If
                    Case 1
                        If Row >= NPerRow Then
                            GoTo ErrorReturn
                        Else
                            Row = Row + 1
                            StaggeredNewA.X(Row) = CurStateData.X(I)
                            StaggeredNewA.Y(Row) = CurStateData.Y(I)
                            StaggeredNewA.Facing(Row) = CurStateData.Facing(I)
                            StaggeredNewA.NDancer = NPerRow
                            StaggeredNewA.OrigNDancer = CurStateData.OrigNDancer
                            StaggeredNewAMapOrig(Row) = Convert.ToInt16(I)
                            If CurStateData.Facing(I) <> 129 Then
                                LineBIsFace = False
                            End If
                        End If
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I
            Dim CheckTypeA As EnumFormationType
            Dim CheckTypeB As EnumFormationType
            ' A row in which every dancer has facing 129 is checked with Any. Only its positions
            ' are tested, so its facings stay 129 instead of being filled in.
            If LineAIsFace Then
                CheckTypeA = EnumFormationType.Any
            Else
                CheckTypeA = FormationType
            End If
            If LineBIsFace Then
                CheckTypeB = EnumFormationType.Any
            Else
                CheckTypeB = FormationType
            End If
            Dim FoundA As Boolean
            Dim FoundB As Boolean
            FoundA = FormationIs1xN(StaggeredNew, CheckTypeA)
            FoundB = FormationIs1xN(StaggeredNewA, CheckTypeB)
            ' The rows were tested on copies, so CurStateData changes only when both rows pass.
            If FoundA And FoundB Then
                For I = 1 To NPerRow
                    ' StaggeredNewMapOrig and StaggeredNewAMapOrig send each row slot's facing
                    ' back to the dancer it was copied from.
                    CurStateData.Facing(StaggeredNewMapOrig(I)) = StaggeredNew.Facing(I)
                    CurStateData.Facing(StaggeredNewAMapOrig(I)) = StaggeredNewA.Facing(I)
                Next
                FormationIs2xN = True
                Exit Function
            End If

        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIs2xN = False
    End Function

    ''' <summary>
    ''' Any number of dancers, including none, passes if every coordinate is ±1 or ±3 from the
    ''' origin. The dancer count is not checked.
    ''' </summary>
    Public Function FormationIs4x4Matrix(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer

        Try

            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I))
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
                Select Case System.Math.Abs(CurStateData.Y(I))
                    Case 1, 3
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs4x4Matrix = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try
ErrorReturn:
        FormationIs4x4Matrix = False
    End Function

    Public Function FormationIs2x8Matrix(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim XIsLong As Boolean

        Try
            ' A square spread gives False here, so Y is treated as the long axis.
            XIsLong = LongAxisIsX(CurStateData)

            ' The short axis allows only ±1, and the long axis allows odd values up to ±7.
            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I))
                    Case 1
                    Case 3, 5, 7
                        If Not (XIsLong) Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select

                Select Case System.Math.Abs(CurStateData.Y(I))
                    Case 1
                    Case 3, 5, 7
                        If XIsLong Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs2x8Matrix = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIs2x8Matrix = False
    End Function

    Public Function FormationIs2x6Matrix(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim XIsLong As Boolean

        Try
            XIsLong = LongAxisIsX(CurStateData)

            ' The short axis allows only ±1, and the long axis allows ±1, ±3 or ±5.
            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I))
                    Case 1
                    Case 3, 5
                        If Not (XIsLong) Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select

                Select Case System.Math.Abs(CurStateData.Y(I))
                    Case 1
                    Case 3, 5
                        If XIsLong Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs2x6Matrix = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIs2x6Matrix = False
    End Function

    Public Function FormationIs2x4Matrix(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim XIsLong As Boolean

        Try
            XIsLong = LongAxisIsX(CurStateData)

            ' The short axis allows only ±1, and the long axis allows ±1 or ±3.
            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I))
                    Case 1
                    Case 3
                        If Not (XIsLong) Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select

                Select Case System.Math.Abs(CurStateData.Y(I))
                    Case 1
                    Case 3
                        If XIsLong Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs2x4Matrix = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIs2x4Matrix = False
    End Function

    Public Function FormationIs3x4Matrix(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim XIsLong As Boolean

        Try
            XIsLong = LongAxisIsX(CurStateData)

            ' On the long axis coordinates are ±1 or ±3, giving four positions. On the short axis
            ' they are 0 or ±2, giving three positions.
            For I = 1 To CurStateData.NDancer
                Select Case System.Math.Abs(CurStateData.X(I))
                    Case 1, 3
                        If Not (XIsLong) Then GoTo ErrorReturn
                    Case 0, 2
                        If XIsLong Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select

                Select Case System.Math.Abs(CurStateData.Y(I))
                    Case 1, 3
                        If XIsLong Then GoTo ErrorReturn
                    Case 0, 2
                        If Not XIsLong Then GoTo ErrorReturn
                    Case Else
                        GoTo ErrorReturn
                End Select
            Next I

            FormationIs3x4Matrix = True
            Exit Function
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIs3x4Matrix = False
    End Function

    ''' <summary>
    ''' Each dancer must sit at |X| = 2 with |Y| of 1 or 3, or at |Y| = 2 with |X| of 1 or 3, and at
    ''' least one of each kind is needed. An empty record therefore returns False, and a dancer at
    ''' (±2, ±2) fails.
    ''' </summary>
    Public Function FormationIsC1Phantoms(ByRef CurStateData As StateDataRecord) As Boolean
        Dim I As Integer
        Dim X, Y As Short
        Dim XisNorm2, Yis2 As Boolean

        Try
            XisNorm2 = False
            Yis2 = False

            For I = 1 To CurStateData.NDancer
                X = System.Math.Abs(CurStateData.X(I))
                Y = System.Math.Abs(CurStateData.Y(I))

                If X = 2 Then
                    If (Y = 1 Or Y = 3) Then
                        XisNorm2 = True
                    Else
                        GoTo ErrorReturn
                    End If
                ElseIf Y = 2 Then
                    If (X = 1 Or X = 3) Then
                        Yis2 = True
                    Else
                        GoTo ErrorReturn
                    End If
                Else
                    GoTo ErrorReturn
                End If
            Next I

            If XisNorm2 And Yis2 Then
                FormationIsC1Phantoms = True
                Exit Function
            End If
        Catch Exception As Exception
            ExceptionMessage(Exception, "")
        End Try

ErrorReturn:
        FormationIsC1Phantoms = False
    End Function

    Public Function LongAxisIsX(ByRef CurStateData As StateDataRecord) As Boolean
        Dim Xmin, Ymin, Xmax, Ymax As Integer

        StateDataGetMinMaxXY(CurStateData, Xmin, Xmax, Ymin, Ymax)
        Dim Width, Length As Integer
        Length = Ymax - Ymin
        Width = Xmax - Xmin
        ' The comparison is strict, so a square or single-point spread reports False.
        LongAxisIsX = (Width > Length)
    End Function

End Module
