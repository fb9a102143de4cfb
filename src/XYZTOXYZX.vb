''' <summary>
''' Converts dancer snapshots between the stored byte form and working short arrays, and turns
''' facing and roll codes into display text. Per-dancer arrays are used from index 1 through 16, and
''' index 0 is never read or written.
''' </summary>
Module XYZTOXYZX
    '
    Public Sub CoordArrayToByteArray(ByRef CoordArray() As Short, _
                                     ByRef ByteArray() As Byte, _
                                     OptionMask As Short)
        'Conversion routine to convert integer dancer coordinates (-15 to +15)
        'into unsigned values that can be stored in our simulated byte array.
        'Values >= -15 and <= 0 have 256 added to them.
        '(Range = 241 + 0 and 1 thru 15)
        'Non-active (special) dancers are assigned a value of 241
        'Some Positions may not have 16 couples, and the entries in 
        'the arrays beyond that will be 0.

        'Three methods are used to translate dancers to the left or right
        '  1) Left Sign (Mirror)
        '  2) Left Sex  (changes dancer from M to L, L to M
        '  3) Left Identity  (Couple number plus-minus 8 or 16.)
        'If left sign is active, we flip the signs of the dancers before converting.  
        '  If flipping causes a 30 or -30 (here presumed inactive),
        '     the position becomes 29, same as -30.
        'A code later in the program will swap the table of dancers with
        '  another table - either the a1 or a2 arrays.

        'The following code only has to be done once per position at table load
        'time, but will do it anyway

        Dim j As Short
        Dim JWork As Short
        Dim bSignFlip As Boolean
        ' Only bit &H1 of OptionMask is read. SnapRecInsertFields passes 1 for Y and 0 for X.
        bSignFlip = (OptionMask And &H1S) <> 0S

        '   1st element of array is reserved for future use.
        '   Array starts with element 1 and goes thru element 16

        Try

            ' Both arrays need an upper bound of at least 16. The loop ignores NPosition, so
            ' unused slots are converted too.
            For j = 1 To 16
                JWork = CoordArray(j)     'Get raw value
                If bSignFlip Then
                    ' The flip comes before the offset, so 5 becomes -5 and is stored as 251.
                    JWork = CShort(-JWork)       'Minus here for semantic reason (symmetry) - REALLY
                End If
                'Add 256 to negative values
                If JWork < 0S Then
                    ' Maps -15..-1 to 241..255 and leaves 0..15 unchanged, e.g. -3 becomes 253.
                    ' Values outside -256..255 make CByte throw.
                    JWork = CShort(JWork + 256)
                End If
                'Put in byte array
                ByteArray(j) = CByte(JWork)
            Next j
        Catch MyException As Exception
            ' A throw stops the loop. Earlier slots are already written, later ones keep their old
            ' contents, and the caller gets no error.
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub
    '
    Public Function SnapRecToSnapData(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord) As DatabaseCsdsX.SnapDataRecord
        'Build a SnapData structure from a SnapRec record

        Dim RawCpl As Integer       'couple and sex
        Dim J As Integer
        'Creates an instance of a structure
        SnapRecToSnapData = New DatabaseCsdsX.SnapDataRecord
        'WARNING:  Leave the call to the Initialize() below.
        'It adds no value but the program will fail badly if call is left out.
        SnapRecToSnapData.Initialize()
        '#######################
        Try

            ' NPosition is expected in 0..16. A larger value makes the couple loop index past 16
            ' and end in the catch.
            SnapRecToSnapData.NPosition = SnapRec.NPosition

            For J = 1 To 16
                SnapRecToSnapData.BefFacing(J) = SnapRec.BefFac(J)
                SnapRecToSnapData.BefRoll(J) = SnapRec.BefRoll(J)
                'Before hex rotation handled below
                SnapRecToSnapData.AftFacing(J) = SnapRec.AftFac(J)
                SnapRecToSnapData.AftRoll(J) = SnapRec.AftRoll(J)
                ' Only a stored 1 means active, and any other byte reads as inactive.
                ' SnapRecInsertFields writes only 1 or 0.
                SnapRecToSnapData.AftActive(J) = (SnapRec.AftAct(J) = 1)
            Next J

            ByteArrayToCoordArray(SnapRec.BefX, SnapRecToSnapData.BefX)
            ByteArrayToCoordArray(SnapRec.BefY, SnapRecToSnapData.BefY, 1S)
            ByteArrayToCoordArray(SnapRec.AftX, SnapRecToSnapData.AftX)
            ByteArrayToCoordArray(SnapRec.AftY, SnapRecToSnapData.AftY, 1S)
            '------------------------------------------------------
            'Copy in the couple numbers and sexes
            '------------------------------------------------------
            For J = 1 To SnapRec.NPosition
                ' DancerId is couple*2 - 1 + sex, and adding 1 before dividing recovers both
                ' parts. Id 5 gives 6, which is couple 3, sex 0. Id 6 gives 7, which is couple 3,
                ' sex 1. Only sex 0 and 1 come back as they were stored.
                RawCpl = SnapRec.DancerId(J) + 1
                SnapRecToSnapData.Couple(J) = CShort(RawCpl \ 2)
                SnapRecToSnapData.Sex(J) = CShort(RawCpl Mod 2)
            Next J

            For J = (SnapRec.NPosition + 1) To 16
                SnapRecToSnapData.Couple(J) = 0
                SnapRecToSnapData.Sex(J) = 0
            Next J

            ' Bit &H400 of FlagMask marks a hexagon position. SnapRecInsertFields sets the same
            ' bit through FlagUpdate.
            SnapRecToSnapData.HexFlag = ((SnapRec.FlagMask And &H400) <> 0S)

            If SnapRecToSnapData.HexFlag Then
                '--------------------------------------------------------
                'if 4 before hex rot numbers, 5 if active after
                'Get before hex rotation values
                '--------------------------------------------------------
                SnapRecToSnapData.BefHexCcwRot(1) = CByte(IFld2(8, 9, SnapRec.BefHexCcwRotPacked(1)))
                ' Each packed entry holds four rotations in the bit pairs 8-9, 10-11, 12-13 and
                ' 14-15, so entries 1..3 cover dancers 1..12 in order. Dancers 13..16 are not set
                ' in this branch.
                SnapRecToSnapData.BefHexCcwRot(2) = CByte(IFld2(10, 11, SnapRec.BefHexCcwRotPacked(1)))
                SnapRecToSnapData.BefHexCcwRot(3) = CByte(IFld2(12, 13, SnapRec.BefHexCcwRotPacked(1)))
                SnapRecToSnapData.BefHexCcwRot(4) = CByte(IFld2(14, 15, SnapRec.BefHexCcwRotPacked(1)))
                SnapRecToSnapData.BefHexCcwRot(5) = CByte(IFld2(8, 9, SnapRec.BefHexCcwRotPacked(2)))
                SnapRecToSnapData.BefHexCcwRot(6) = CByte(IFld2(10, 11, SnapRec.BefHexCcwRotPacked(2)))
                SnapRecToSnapData.BefHexCcwRot(7) = CByte(IFld2(12, 13, SnapRec.BefHexCcwRotPacked(2)))
                SnapRecToSnapData.BefHexCcwRot(8) = CByte(IFld2(14, 15, SnapRec.BefHexCcwRotPacked(2)))
                SnapRecToSnapData.BefHexCcwRot(9) = CByte(IFld2(8, 9, SnapRec.BefHexCcwRotPacked(3)))
                SnapRecToSnapData.BefHexCcwRot(10) = CByte(IFld2(10, 11, SnapRec.BefHexCcwRotPacked(3)))
                SnapRecToSnapData.BefHexCcwRot(11) = CByte(IFld2(12, 13, SnapRec.BefHexCcwRotPacked(3)))
                SnapRecToSnapData.BefHexCcwRot(12) = CByte(IFld2(14, 15, SnapRec.BefHexCcwRotPacked(3)))

                SnapRecToSnapData.AftHexCcwRot(1) = CByte(IFld2(8, 9, SnapRec.AftHexCcwRotPacked(1)))
                SnapRecToSnapData.AftHexCcwRot(2) = CByte(IFld2(10, 11, SnapRec.AftHexCcwRotPacked(1)))
                SnapRecToSnapData.AftHexCcwRot(3) = CByte(IFld2(12, 13, SnapRec.AftHexCcwRotPacked(1)))
                SnapRecToSnapData.AftHexCcwRot(4) = CByte(IFld2(14, 15, SnapRec.AftHexCcwRotPacked(1)))
                SnapRecToSnapData.AftHexCcwRot(5) = CByte(IFld2(8, 9, SnapRec.AftHexCcwRotPacked(2)))
                SnapRecToSnapData.AftHexCcwRot(6) = CByte(IFld2(10, 11, SnapRec.AftHexCcwRotPacked(2)))
                SnapRecToSnapData.AftHexCcwRot(7) = CByte(IFld2(12, 13, SnapRec.AftHexCcwRotPacked(2)))
                SnapRecToSnapData.AftHexCcwRot(8) = CByte(IFld2(14, 15, SnapRec.AftHexCcwRotPacked(2)))
                SnapRecToSnapData.AftHexCcwRot(9) = CByte(IFld2(8, 9, SnapRec.AftHexCcwRotPacked(3)))
                SnapRecToSnapData.AftHexCcwRot(10) = CByte(IFld2(10, 11, SnapRec.AftHexCcwRotPacked(3)))
                SnapRecToSnapData.AftHexCcwRot(11) = CByte(IFld2(12, 13, SnapRec.AftHexCcwRotPacked(3)))
                SnapRecToSnapData.AftHexCcwRot(12) = CByte(IFld2(14, 15, SnapRec.AftHexCcwRotPacked(3)))
            Else
                ' Without the hex flag all 16 rotations are cleared, and nothing from the packed
                ' fields is used.
                For J = 1 To 16
                    SnapRecToSnapData.BefHexCcwRot(J) = 0S
                    SnapRecToSnapData.AftHexCcwRot(J) = 0S
                Next J
            End If
        Catch MyException As Exception
            ' On a throw the partly filled structure is still returned, and the caller gets no
            ' error signal.
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Function
    '------------------------------------------------------------------------
    'Convert 30sX2 roll- at interface
    'Converts a coded roll value into a roll string for display
    'at the interface level.
    'OptionMask 
    '   &H1 =   Flow-R or F; if found, strings will be short
    Public Function RollToRollStr(Roll As Short, _
                                  OptionMask As Short) As String

        Try
            ' Roll codes are unsigned byte values. 255 is left and 254 is flow-or-left, so a
            ' signed -1 or -2 falls to "?????". OptionMask &H2 turns roll 0 into an empty string.
            ' &H4 pads results under five characters, so "Left" becomes "Left ", and with &H2 as
            ' well, roll 0 becomes five spaces.
            Select Case Roll

                Case 255S          '&HFF Dancers roll left at end of paths if roll is active
                    RollToRollStr = "Left"
                Case 1S      '&H1S             ' 1 Dancers roll right at end of paths if roll is active
                    RollToRollStr = "Right"
                Case 0S    '&H0S
                    If (OptionMask And &H2S) <> 0S Then
                        RollToRollStr = ""
                    Else
                        RollToRollStr = "none"
                    End If
                Case 146S   '&H92S
                    If (OptionMask And &H1S) <> 0S Then
                        RollToRollStr = "Inher"
                    Else
                        RollToRollStr = "Inherit"
                    End If
                Case 2S
                    If (OptionMask And &H1S) <> 0S Then
                        RollToRollStr = "Flw-R"
                    Else
                        RollToRollStr = "Flow or Right"
                    End If
                Case &HFES
                    If (OptionMask And &H1S) <> 0S Then
                        RollToRollStr = "Flw-L"
                    Else
                        RollToRollStr = "Flow or Left"
                    End If
                Case Else              'BAD roll code
                    RollToRollStr = "?????"
            End Select
            'Bit 2 (&H4)
            If ((OptionMask And &H4S) <> 0S) AndAlso (RollToRollStr.Length < 5S) Then RollToRollStr = RollToRollStr.PadRight(5S)
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
            RollToRollStr = "?error?"
        End Try
    End Function
    '
    Public Function RollToDebugRollStr(Roll As Short) As String
        'Return a debug roll string.  Some strings have blanks in order to line
        'up so the most important part (the differences) line up in a column
        Select Case Roll
            ' Uses the same codes as RollToRollStr. Roll 0 gives an empty string so unrolled rows
            ' stay blank, and an unknown code shows its number.
            Case 0S
                RollToDebugRollStr = ""
            Case 255S
                RollToDebugRollStr = "ROLL_LEFT"
            Case 1S
                RollToDebugRollStr = "ROLL_RIGHT"
            Case 146S
                RollToDebugRollStr = "ROLL_INHERIT"
            Case 2S
                RollToDebugRollStr = "ROLL_FLOW_OR_RIGHT"
            Case 254S
                RollToDebugRollStr = "ROLL_FLOW_OR_LEFT"
            Case Else
                RollToDebugRollStr = "ROLL_BAD_VALUE: " & Roll.ToString
        End Select
    End Function
    '
    Public Function FacingDirToFacingStrFive(FacingDir As Short) As String
        ' Codes 0..3 run Right, Up, Left, Down. Named results fit in five characters, e.g.
        ' "P-R|L", but the "FD=" fallback can be longer, e.g. "FD=100".
        Select Case FacingDir
            Case 1S
                FacingDirToFacingStrFive = "Up"
            Case 3S
                FacingDirToFacingStrFive = "Down"
            Case 0S
                FacingDirToFacingStrFive = "Right"
            Case 2S
                FacingDirToFacingStrFive = "Left"
            Case 255S
                FacingDirToFacingStrFive = "Any"
            Case 254S
                FacingDirToFacingStrFive = "Hori"
            Case 253S
                FacingDirToFacingStrFive = "Vert"
            Case 128S              'Unknown
                FacingDirToFacingStrFive = "Unk"
            Case 129S
                FacingDirToFacingStrFive = "P-Any"
            Case 130S
                FacingDirToFacingStrFive = "P-R|L"
            Case 131S
                FacingDirToFacingStrFive = "P-U|D"
            Case Else
                FacingDirToFacingStrFive = "FD=" & FacingDir.ToString
        End Select
    End Function
    '
    '  Moving the data from SnapData to SnapRec.
    Public Sub SnapRecInsertFields(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, _
                                   ByRef SnapData As DatabaseCsdsX.SnapDataRecord)
        'Moves date stored in SnapData to the SnapRec record.
        Dim J As Integer
        Dim Ifld2A As Short          'used for packing hexes  (1 of 3 3 byte fields)
        Dim Ifld2B As Short          'used for packing hexes
        Dim Ifld2C As Short          'used for packing hexes

        Try
            '################

            SnapRec.NPosition = SnapData.NPosition

            '------------------------------------------------------
            'Insert couple and sex data  (DancerId is packed array)
            '------------------------------------------------------
            For J = 1 To SnapRec.NPosition
                ' This is the inverse of the unpacking in SnapRecToSnapData: couple 3 with sex 1
                ' stores 6. CByte throws if the result leaves 0..255, e.g. couple 0 with sex 0
                ' gives -1.
                SnapRec.DancerId(J) = CByte((SnapData.Couple(J) * 2S - 1S + SnapData.Sex(J)))
            Next J

            ' Clears slots past NPosition so a reused record keeps no earlier dancers.
            For J = SnapRec.NPosition + 1 To 16
                SnapRec.DancerId(J) = 0
            Next J

            '------------------------------------------------------
            'Facing and roll fields
            '------------------------------------------------------
            For J = 1 To 16
                ' Facing and roll codes must already be in 0..255 (255, not -1). Otherwise CByte
                ' throws and the rest of the record is left unwritten.
                SnapRec.BefFac(J) = CByte(SnapData.BefFacing(J))
                SnapRec.BefRoll(J) = CByte(SnapData.BefRoll(J))
                SnapRec.AftFac(J) = CByte(SnapData.AftFacing(J))
                SnapRec.AftRoll(J) = CByte(SnapData.AftRoll(J))
                If SnapData.AftActive(J) Then
                    SnapRec.AftAct(J) = 1
                Else
                    SnapRec.AftAct(J) = 0
                End If
            Next J

            '------------------------------------------------------
            'X, Y data
            '------------------------------------------------------
            CoordArrayToByteArray(SnapData.BefX, SnapRec.BefX, 0S)
            ' Y is flipped on store and X is not. SnapRecToSnapData applies the same flip to Y
            ' when reading, so Y comes back with its original sign.
            CoordArrayToByteArray(SnapData.BefY, SnapRec.BefY, 1S)
            CoordArrayToByteArray(SnapData.AftX, SnapRec.AftX, 0S)
            CoordArrayToByteArray(SnapData.AftY, SnapRec.AftY, 1S)

            '-------------------------------------------------------------------
            SnapRec.UnusedOne = ""
            'clear obsolete fields
            '--------------------------------------------------------------

            FlagUpdate(SnapRec.FlagMask, &H400S, SnapData.HexFlag) 'get hex bit

            If SnapData.HexFlag Then
                '-------------------------------------------------------------------
                'Pack hexagonal rotation before position
                '-------------------------------------------------------------------
                Ifld2A = 0S
                Ifld2B = 0S
                Ifld2C = 0S

                ' Four rotations go into each packed value in bit pairs 8-9 through 14-15, for
                ' dancers 1..12 only. This is the layout SnapRecToSnapData reads.
                Ifld2Set(SnapData.BefHexCcwRot(1), 8S, 9S, Ifld2A)
                Ifld2Set(SnapData.BefHexCcwRot(2), 10S, 11S, Ifld2A)
                Ifld2Set(SnapData.BefHexCcwRot(3), 12S, 13S, Ifld2A)
                Ifld2Set(SnapData.BefHexCcwRot(4), 14S, 15S, Ifld2A)

                Ifld2Set(SnapData.BefHexCcwRot(5), 8S, 9S, Ifld2B)
                Ifld2Set(SnapData.BefHexCcwRot(6), 10S, 11S, Ifld2B)
                Ifld2Set(SnapData.BefHexCcwRot(7), 12S, 13S, Ifld2B)
                Ifld2Set(SnapData.BefHexCcwRot(8), 14S, 15S, Ifld2B)

                Ifld2Set(SnapData.BefHexCcwRot(9), 8S, 9S, Ifld2C)
                Ifld2Set(SnapData.BefHexCcwRot(10), 10S, 11S, Ifld2C)
                Ifld2Set(SnapData.BefHexCcwRot(11), 12S, 13S, Ifld2C)
                Ifld2Set(SnapData.BefHexCcwRot(12), 14S, 15S, Ifld2C)

                SnapRec.BefHexCcwRotPacked(1) = CByte(Ifld2A)
                SnapRec.BefHexCcwRotPacked(2) = CByte(Ifld2B)
                SnapRec.BefHexCcwRotPacked(3) = CByte(Ifld2C)

                Ifld2A = 0S
                Ifld2B = 0S
                Ifld2C = 0S

                Ifld2Set(SnapData.AftHexCcwRot(1), 8S, 9S, Ifld2A)
                Ifld2Set(SnapData.AftHexCcwRot(2), 10S, 11S, Ifld2A)
                Ifld2Set(SnapData.AftHexCcwRot(3), 12S, 13S, Ifld2A)
                Ifld2Set(SnapData.AftHexCcwRot(4), 14S, 15S, Ifld2A)

                Ifld2Set(SnapData.AftHexCcwRot(5), 8S, 9S, Ifld2B)
                Ifld2Set(SnapData.AftHexCcwRot(6), 10S, 11S, Ifld2B)
                Ifld2Set(SnapData.AftHexCcwRot(7), 12S, 13S, Ifld2B)
                Ifld2Set(SnapData.AftHexCcwRot(8), 14S, 15S, Ifld2B)

                Ifld2Set(SnapData.AftHexCcwRot(9), 8S, 9S, Ifld2C)
                Ifld2Set(SnapData.AftHexCcwRot(10), 10S, 11S, Ifld2C)
                Ifld2Set(SnapData.AftHexCcwRot(11), 12S, 13S, Ifld2C)
                Ifld2Set(SnapData.AftHexCcwRot(12), 14S, 15S, Ifld2C)

                SnapRec.AftHexCcwRotPacked(1) = CByte(Ifld2A)
                SnapRec.AftHexCcwRotPacked(2) = CByte(Ifld2B)
                SnapRec.AftHexCcwRotPacked(3) = CByte(Ifld2C)
            Else
                ' Without the hex flag the packed fields are zeroed, so no earlier rotations stay
                ' in the record.
                SnapRec.BefHexCcwRotPacked(1) = 0S
                SnapRec.BefHexCcwRotPacked(2) = 0S
                SnapRec.BefHexCcwRotPacked(3) = 0S
                SnapRec.AftHexCcwRotPacked(1) = 0S
                SnapRec.AftHexCcwRotPacked(2) = 0S
                SnapRec.AftHexCcwRotPacked(3) = 0S
            End If
        Catch MyException As Exception
            ' On a throw SnapRec is left partly updated and the caller gets no error.
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub
    '
    Public Function FacingDirToFacingChar(FacingDir As Short) As String

        ' Gives one character per code. Codes 128..131, which FacingDirToFacingStrFive names, show
        ' as "?" here.
        Select Case FacingDir
            Case 0S
                FacingDirToFacingChar = "R"
            Case 1S
                FacingDirToFacingChar = "U"
            Case 2S
                FacingDirToFacingChar = "L"
            Case 3S
                FacingDirToFacingChar = "D"
            Case 255S
                FacingDirToFacingChar = "X"
            Case 254S
                FacingDirToFacingChar = "H"
            Case 253S
                FacingDirToFacingChar = "V"
            Case Else   'Unknown
                FacingDirToFacingChar = "?"
        End Select
    End Function
    '
    '
    Public Sub ByteArrayToCoordArray(ByRef ByteArray() As Byte, _
                                     ByRef CoordArray() As Short, _
                                     Optional OptionMask As Short = 0S)

        'Conversion routine to convert from the method of storing integer dancer coordinates
        'in an array of unsigned byte values to an array of one word values.
        'each dancer coordinate is decremented by 256 if they span -15 to -1.
        'Values in byte array that are <= -15 are assumed to be "don't cares" and are 
        'converted to -15.  For example 241 becomes -30, so when read into a word
        'it is assumed that dancer is a don't care and is converted (241x2)=-30,
        '(-30-256)+256 = -15.
        '
        'Three methods are used to translate dancers to the left or right
        '  1) Left Sign (Mirror)
        '  2) Left Sex  (changes dancer from M to L, L to M (no change for Px)
        '  3) Left Identity  (Couple number plus-minus 8 or 16.)
        'If left sign is active, we flip the signs of the dancers before converting.  
        '  If flipping causes a 30 or -30 (here presumed inactive),
        '     the position becomes 29, same as -30.

        '   1st element of array is reserved for future use.
        '  The array starts with element 1 and goes thru element 16

        'OptionMask
        '   &H1 = flip sign
        Dim j As Short
        Dim JWork As Short
        Dim bSignFlip As Boolean
        '
        Try
            ' Only bit &H1 is read. It negates the value after decoding and before clamping.
            bSignFlip = (OptionMask And 1S) <> 0
            For j = 1 To 16
                JWork = ByteArray(j)
                ' Bytes 128..255 read as -128..-1, e.g. 241 becomes -15 and 255 becomes -1.
                If JWork >= 128S Then
                    JWork = CShort(JWork - 256S)
                End If
                'Next: Deal with cases where dancer are actually at (-15,-15)
                'device used to identify "don't care dancers".  Convert to (-15,-15)
                If (bSignFlip) Then
                    JWork = CShort(-JWork)
                    ' Clamping after the negation keeps results in -15..15. Byte 128 reads as
                    ' -128, flips to 128 and becomes 15.
                    If (JWork < -15S) Then
                        JWork = -15S
                    ElseIf (JWork > 15S) Then
                        JWork = 15S
                    End If
                Else
                    ' Without the flip, 200 reads as -56 and becomes -15, and 100 becomes 15. A
                    ' -15 stored as 241 comes back as -15.
                    If JWork < -15S Then
                        JWork = -15S
                    ElseIf JWork > 15S Then
                        JWork = 15S
                    End If
                End If
                CoordArray(j) = JWork
            Next j
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try

    End Sub
    '
    Public Sub SnapRecInsertHandleList(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, _
                                       NHandl As Integer, _
                                       ByRef Handl() As Short)
        'Write arrays to recordset.
        'The fields passed contain a count and array of up to 20 stored elements.
        'The count has been forced to be between 0 and 20 inclusive.
        'Any unused positions in the arrays are  zero (not really necessary)

        Dim J As Integer      'used as array index
        Dim NHandlL As Integer      'local NWrite with range restriction
        Dim K As Integer
        Try

            NHandlL = NHandl
            ' Only the upper bound is enforced here. A negative count is stored as it is and
            ' leaves all 20 slots zeroed. SnapRecExtractHandleList reads any count outside 1..20
            ' as 0.
            If NHandlL > 20 Then NHandlL = 20
            SnapRec.NHandl = CShort(NHandlL)
            '
            For J = 1 To NHandlL
                SnapRec.HandleArray(J) = Handl(J)
            Next J

            '
            'Fill in any extra positions with zero, in case already has data in it
            '
            For K = NHandlL + 1 To 20
                SnapRec.HandleArray(K) = 0S
            Next K
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub
    '
    Public Sub SnapRecExtractHandleList(ByRef SnapRec As DatabaseCsdsX.SnapshotRecord, _
                                        ByRef NHandl As Integer, _
                                        ByRef Handl() As Short)
        'Read arrays from recordset.
        'The fields passed to this routine will normally contain a count and array
        'of up to 20 stored elements.  However, this count and arrays will probably
        'be part of a larger array that may have other stuff (like flags) in it.
        'The parameters passed to this routine all start with element index 1,
        'but his routine stores and retrieves in the MRS file Index 0 or greater.
        Dim J As Integer
        Try
            NHandl = SnapRec.NHandl

            ' A count outside 1..20 becomes 0, but all 20 slots are still copied, so Handl needs
            ' an upper bound of at least 20.
            If NHandl < 1 Or NHandl > 20 Then NHandl = 0
            For J = 1 To 20
                Handl(J) = SnapRec.HandleArray(J)
            Next J
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub
    '
    Public Function CoupleSexFacingToThreeChar(Couple As Short, _
                                               Sex As Short, _
                                               Facing As Short) As String

        ' Gives three characters only for couples 0..9. Couple 3, sex 0, facing 1 gives "3MU",
        ' while couple 12 gives four characters.
        CoupleSexFacingToThreeChar = Couple.ToString

        Select Case Sex
            Case 0S
                CoupleSexFacingToThreeChar &= "M"
            Case 1S
                CoupleSexFacingToThreeChar &= "L"
            Case -1S   'Should be the same as Defin.NEUTR or -1
                CoupleSexFacingToThreeChar &= "P"
            Case Else
                CoupleSexFacingToThreeChar &= "?"
        End Select
        CoupleSexFacingToThreeChar &= FacingDirToFacingChar(Facing)
    End Function
    '
    '
    Public Sub StateDataToSnapData(ByRef StateData As DatabaseCsdsX.StateDataRecord, _
                                   ByRef SnapData As DatabaseCsdsX.SnapDataRecord)
        'Copy data from a StateData record to a SnapData record
        'This initialization is useful for startup initialization.
        '
        Dim J As Integer
        Try

            ' Builds a snapshot with no movement: before and after match, roll is 0 and no dancer
            ' is active. Slots past NDancer keep their previous contents.
            SnapData.NPosition = StateData.NDancer
            SnapData.HexFlag = StateData.HexFlag
            Array.Copy(StateData.HexCcwRot, 1, SnapData.AftHexCcwRot, 1, SnapData.NPosition)

            For J = 1 To SnapData.NPosition
                SnapData.Couple(J) = StateData.Couple(J)
                SnapData.Sex(J) = StateData.Sex(J)
                SnapData.BefX(J) = StateData.X(J)
                SnapData.BefY(J) = StateData.Y(J)
                SnapData.BefFacing(J) = StateData.Facing(J)
                SnapData.BefRoll(J) = 0S
                SnapData.BefHexCcwRot(J) = StateData.HexCcwRot(J)
                SnapData.AftX(J) = StateData.X(J)
                SnapData.AftY(J) = StateData.Y(J)
                SnapData.AftFacing(J) = StateData.Facing(J)
                SnapData.AftRoll(J) = 0S
                SnapData.AftActive(J) = False
                SnapData.AftHexCcwRot(J) = StateData.HexCcwRot(J)
            Next J
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try
    End Sub
End Module
