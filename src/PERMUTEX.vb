Imports System.Text

Module PERMUTEX
    '      Database structure and other routines for Permute.
    '
    ' PermuteRecord contains a call name and 9*5 byte arrays, where 9 is the number of dancers (1-8),
    '   and 5 is the initial positions (A-D) or the new facings U=Up=1 R=Right=2 D=Down=3 L=Left=4
    ' 
    ' NOTES:       - PermuteRecord size is 142 bytes.  File pointers are not used.  Spot, Begin, and Facing are byte arrays.  The files have
    '                definite ending points because the file is constructed from all the setups that fulfill the CallName specified when writing it.
    '              - Because the database is constructed from the CallName, it doesn't make sense to add,edit, or merge the database.
    '
    ' CRITICAL:    - No output slots (1-8) or dancers (A-D) may be repeated in Spot, Begin, or Facing.

    Public Structure PermuteRecord
        ''' <summary>
        ''' A DeletedInd of -21846 marks a deleted record and any other value a live one.
        ''' PermuteRecordWrite always stores 0 here.
        ''' </summary>
        Dim DeletedInd As Short
        'These variables are LEN_PERMUTE_RECORD bytes long total -- if changed, change LEN_PERMUTE_RECORD, Read, and Write permute
        Dim CallName As String
        ''' <summary>
        ''' NewPos and NewFac are indexed (facing 1-4, dancer 1-8), the reverse of
        ''' PermuteNewPosition. Row and column 0 are never stored.
        ''' </summary>
        Dim NewPos(,) As Byte
        Dim NewFac(,) As Byte
        Dim Spot() As Byte
        ''' <summary>
        ''' Must run before any element is assigned, because the array fields of a new structure are
        ''' Nothing.
        ''' </summary>
        Public Sub Initialize()
            ReDim NewPos(4, 8)
            ReDim NewFac(4, 8)
            ReDim Spot(16)
        End Sub
      End Structure

    ''' <summary>
    ''' 2 + 60 + 8*4*2 + 16 = 142 bytes. ReadPermuteRec and WritePermuteRecord both check their
    ''' final offset against this.
    ''' </summary>
    Public Const LEN_PERMUTE_RECORD As Integer = (2 + PERMUTE_MAXLEN_CALLNAME + 8 * 4 * 2 + 16)
    Public Const PERMUTE_MAXLEN_CALLNAME As Integer = 60
    Dim PermuteDbFile As Integer
    Dim PermuteNRec As Integer

    '   Punctuation variables for Permute
    Public PermuteSpot(16) As Byte
    ''' <summary>
    ''' Indexed (dancer 1-8, starting facing 1-4). The value is the landing spot 1-16, or 0 when the
    ''' call cannot start from that facing.
    ''' </summary>
    Public PermuteNewPosition(8, 4) As Byte
    Public PermuteNewFacing(8, 4) As Byte
    Public PermuteCallName As String = ""
    '   Other Permute-used variables

    Dim Facing(8) As Short
    ''' <summary>
    ''' Facing holds the candidate starting facing (1-4) of each dancer. The XAxis and YAxis tables
    ''' are filled by PermuteGenerateDisplay.
    ''' </summary>
    Dim MirSpot(8) As Short
    Dim MirFac(4) As Short
    Dim XAxisFac(4) As Short
    Dim YAxisFac(4) As Short
    Dim XAxisSpot(8) As Short
    Dim YAxisSpot(8) As Short

    ''' <summary>
    ''' The form is shown only when the database opened, and the file is closed once the dialog
    ''' returns.
    ''' </summary>
    Public Sub PermuteMain()
        Dim Ef As Boolean
        Try
            PermuteDatabaseOpen(Ef)
            If Ef Then
                Exit Sub
            End If
            Dim PermuteForm = New frmPermute
            PermuteForm.ShowDialog()
            PermuteForm = Nothing
            PermuteDatabaseClose()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub PermuteDatabaseClose()
        '   This routine closes the Permute database.
        FileClose(PermuteDbFile)
    End Sub

    Private Sub PermuteDatabaseOpen(ByRef ErrorFlag As Boolean)
        ErrorFlag = False
        Dim S As String
        Dim Response As MsgBoxResult
        Try
            Dim PermuteFName As String = FolderAndFilename(PermuteFolder, "PERMUTE.DAT")
            '   First download it if any updates available
            Dim PermuteDL As EnumDlir
            DownloadIfRequired("Permute Database", "", PermuteFName, "PERMUTE.DAT", PermuteDL, 0)
            ' A negative download result aborts before the file is touched; a cancelled download
            ' goes on to the offer to create an empty database.
            If PermuteDL < 0 AndAlso PermuteDL <> EnumDlir.ERROR_CANCELLED_BY_USER Then
                ErrorFlag = True
                Exit Sub
            End If
            If Not ExistFile(PermuteFName) Then
                S = "Permute database not found." & vbCrLf & vbCrLf & "Create it?"
                Response = MyMsgBox2(S, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "CSDS Permute", MMB2.ME, 0, 0, 0, "", "", "")
                If Response <> MsgBoxResult.Yes Then
                    '   Database doesn't exist, and user doesn't want to create it.
                    ErrorFlag = True
                    Exit Sub
                End If
                Dim ErrFlag As Boolean
                OpenFile(PermuteFName, PermuteDbFile, 1, LEN_PERMUTE_RECORD, ErrFlag, 0)
                If ErrFlag Then
                    ErrorFlag = True
                    Exit Sub
                End If
                '   First enter a record of all zeroes
                PermuteNRec = 1
                Dim B1(LEN_PERMUTE_RECORD - 1) As Byte
                For I1 As Integer = 0 To LEN_PERMUTE_RECORD - 1
                    B1(I1) = 0
                Next I1
                FilePut(PermuteDbFile, B1, 1)
            Else
                Dim ErrFlag As Boolean
                OpenFile(PermuteFName, PermuteDbFile, 1, LEN_PERMUTE_RECORD, ErrFlag, 0)
                If ErrFlag Then
                    ErrorFlag = True
                    Exit Sub
                End If
                ' Bytes past the last full 142-byte record are not counted.
                PermuteNRec = CInt(LOF(PermuteDbFile) \ LEN_PERMUTE_RECORD)
                Dim ExitFlag As Boolean = True
                ' Trailing deleted records are dropped from the count. The loop never goes below
                ' record 1.
                Do While ExitFlag
                    If PermuteNRec < 2 Then
                        ExitFlag = False
                    Else
                        Dim PermuteR As PermuteRecord = ReadPermuteRec(PermuteNRec)
                        If PermuteR.DeletedInd = -21846 Then
                            PermuteNRec = PermuteNRec - 1
                        Else
                            ExitFlag = False
                        End If
                    End If
                Loop
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ErrorFlag = True
        End Try
    End Sub

    Public Sub PermuteRecordRead(ByVal IRec As Integer)
        '    Comments:  This reads the record into global variables.
        '    Files:     PermuteDbStuff
        Try
            Dim PermuteR As PermuteRecord
            PermuteR = ReadPermuteRec(IRec)
            For I1 As Integer = 1 To 8
                For I2 As Integer = 1 To 4
                    ' Transposes the stored (facing, dancer) layout into the global (dancer,
                    ' facing) layout.
                    PermuteNewPosition(I1, I2) = PermuteR.NewPos(I2, I1)
                    PermuteNewFacing(I1, I2) = PermuteR.NewFac(I2, I1)
                Next I2
            Next I1
            For I1 As Integer = 1 To 16
                PermuteSpot(I1) = PermuteR.Spot(I1)
            Next I1
            ' Trims the padding of the fixed 60-byte name field.
            PermuteCallName = PermuteR.CallName.Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PermuteRecordWrite(ByVal PassedIRec As Integer)
        '    Comments:  This writes the record from global variables.
        '    Files:     PermuteDbStuff
        Dim PermuteR As PermuteRecord = Nothing
        PermuteR.Initialize()
        Try
            Dim IRec As Integer
            ' -1 appends after the last counted record, so the count is raised before the write.
            If PassedIRec = -1 Then
                PermuteNRec += 1
                IRec = PermuteNRec
            Else
                IRec = PassedIRec
            End If
            PermuteR.DeletedInd = 0
            For I1 As Integer = 1 To 8
                For I2 As Integer = 1 To 4
                    PermuteR.NewPos(I2, I1) = PermuteNewPosition(I1, I2)
                    PermuteR.NewFac(I2, I1) = PermuteNewFacing(I1, I2)
                Next I2
            Next I1
            For I1 As Integer = 1 To 16
                PermuteR.Spot(I1) = PermuteSpot(I1)
            Next I1
            PermuteR.CallName = PermuteCallName
            WritePermuteRecord(PermuteR, IRec)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PermuteSortDatabase()
        Dim I1, I2 As Integer
        Dim PermuteR1, PermuteR2 As PermuteRecord
        Try
            I1 = 2
            ' I1 is not advanced after a swap, so the record moved in from the end is tested too.
            ' Deleted records end up past PermuteNRec and stay in the file.
            Do While I1 <= PermuteNRec
                PermuteR1 = ReadPermuteRec(I1)
                If PermuteR1.DeletedInd = -21846 Then
                    If I1 <> PermuteNRec Then
                        PermuteR2 = ReadPermuteRec(PermuteNRec)
                        WritePermuteRecord(PermuteR2, I1)
                        WritePermuteRecord(PermuteR1, PermuteNRec)
                    End If
                    PermuteNRec = PermuteNRec - 1
                Else
                    I1 += 1
                End If
            Loop
            ' Exchange sort by CallName, case-insensitive. Record 1 is never moved.
            If PermuteNRec > 2 Then
                For I1 = 2 To (PermuteNRec - 1)
                    PermuteR1 = ReadPermuteRec(I1)
                    For I2 = (I1 + 1) To PermuteNRec
                        PermuteR2 = ReadPermuteRec(I2)
                        If StrComp(PermuteR2.CallName, PermuteR1.CallName, CompareMethod.Text) = -1 Then
                            WritePermuteRecord(PermuteR2, I1)
                            WritePermuteRecord(PermuteR1, I2)
                            ' Keeps PermuteR1 equal to what now sits in slot I1 for the remaining
                            ' comparisons.
                            PermuteR1 = PermuteR2
                        End If
                    Next I2
                Next I1
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 only when none of the three mirror images has a lower code than the current setup.
    ''' Otherwise it returns the image that does, and the setup is not printed.
    ''' </summary>
    Private Sub PermuteCheckIfMirrorDone(ByRef MirrorType As Integer)
        Dim Numb, Sp As Integer
        Dim TemFac(8) As Short
        Try
            MirrorType = 0
            Dim LowSofar As Integer = 0
            For Sp = 1 To 8
                ' Base-4 code of the facings with dancer 1 most significant, range 0-65535.
                ' Example: all U gives 0; dancer 8 R and the rest U gives 1.
                LowSofar = LowSofar * 4 + Facing(Sp) - 1
            Next Sp
            '   1st check mirror on N-S line
            Numb = 0
            For Sp = 1 To 8
                ' Moves each dancer's facing to the dancer on the mirrored spot, turned as the
                ' mirror turns it.
                Dim NewSp As Integer = MirSpot(Sp)
                TemFac(NewSp) = MirFac(Facing(Sp))
            Next Sp
            For Sp = 1 To 8
                Numb = Numb * 4 + TemFac(Sp) - 1
            Next Sp
            If LowSofar > Numb Then
                MirrorType = 1 : End If
            '   2nd check mirror on E-W line
            If MirrorType = 0 Then
                Numb = 0
                For Sp = 1 To 8
                    Dim NewSp As Integer = YAxisSpot(Sp)
                    TemFac(NewSp) = YAxisFac(Facing(Sp))
                Next Sp
                For Sp = 1 To 8
                    Numb = Numb * 4 + TemFac(Sp) - 1
                Next Sp
                If LowSofar > Numb Then
                    MirrorType = 2 : End If
            End If
            '   3rd check mirror on NE-SW line
            If MirrorType = 0 Then
                Numb = 0
                For Sp = 1 To 8
                    Dim NewSp As Integer = XAxisSpot(Sp)
                    TemFac(NewSp) = XAxisFac(Facing(Sp))
                Next Sp
                For Sp = 1 To 8
                    Numb = Numb * 4 + TemFac(Sp) - 1
                Next Sp
                If LowSofar > Numb Then
                    MirrorType = 3 : End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Derives dancers 5-8 from dancers 1-4 by a half-turn of the 4x4 grid: spot s becomes 17-s and
    ''' the facing turns 180. Example: spot 2 facing R becomes spot 15 facing L. Only PermuteSpot
    ''' 5-8 are written.
    ''' </summary>
    Public Sub PermuteDecodeInfo()
        '   Initialize facing directions of persons 2,3,4
        Try
            Dim NewFace(4) As Short
            NewFace(1) = 3 : NewFace(2) = 4 : NewFace(3) = 1 : NewFace(4) = 2
            For I1 As Integer = 1 To 4
                PermuteSpot(I1 + 4) = CByte(17 - PermuteSpot(I1))
                For I2 As Integer = 1 To 4
                    ' A start that is not allowed for dancer I1 stays not allowed for its
                    ' half-turn partner.
                    If PermuteNewPosition(I1, I2) = 0 Then
                        PermuteNewPosition(I1 + 4, NewFace(I2)) = 0
                        PermuteNewFacing(I1 + 4, NewFace(I2)) = 0
                    Else
                        PermuteNewPosition(I1 + 4, NewFace(I2)) = CByte(17 - PermuteNewPosition(I1, I2))
                        ' NewFace both selects the partner's turned starting facing and turns the
                        ' resulting facing.
                        PermuteNewFacing(I1 + 4, NewFace(I2)) = CByte(NewFace(PermuteNewFacing(I1, I2)))
                    End If
                Next I2
            Next I1
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function PermuteGetFacingCh(ByVal Index As Integer) As String
        Select Case Index
            Case 1 : Return "U"
            Case 2 : Return "R"
            Case 3 : Return "D"
            Case 4 : Return "L"
            ' An out-of-range facing shows as text such as "?0?" in the report instead of failing.
            Case Else : Return "?" & CStr(Index) & "?"
        End Select
    End Function

    ''' <summary>
    ''' With GenSymFlag only dancers 1-4 are enumerated (256 setups) and 5-8 follow by the
    ''' half-turn. Otherwise all 65536 facing combinations are tried.
    ''' </summary>
    Public Sub PermuteGenerateDisplay(ByVal GenSymFlag As Boolean)
        Dim Os() As String
        Dim Fp, Sp As Integer
        Dim CallComplete As Boolean
        '   Frequently used variables
        Dim Col, NewLn As Integer
        Dim NewFacing(8), NewPosition(8) As Short
        Dim PosOccuFlags(16) As Boolean
        Dim Unique As Boolean
        Dim NOut As Integer
        Dim CallNameFirstPass As Boolean
        Dim LenCallNM As Integer
        Dim LenMargin As Integer
        Dim S1 As String
        Dim DashStr As String
        Dim OutLn(4) As String
        Dim ThreeNumbSet As Integer
        Dim SB As StringBuilder
        '   Vars needed to compute mirror interchanges
        Dim TrySym As Boolean
        Dim TemSpot(16) As Short
        Dim SymSetupSomewhere As Boolean
        Dim SymSpot(16) As Short
        ReDim Os(4)
        SB = New StringBuilder
        Try
            '   Initialize the mirror spot indexes
            MirSpot(1) = 5
            MirSpot(2) = 6
            MirSpot(3) = 7
            MirSpot(4) = 8
            MirSpot(5) = 1
            MirSpot(6) = 2
            MirSpot(7) = 3
            MirSpot(8) = 4
            MirFac(1) = 3
            MirFac(2) = 4
            MirFac(3) = 1
            MirFac(4) = 2
            YAxisFac(1) = 1
            YAxisFac(2) = 4
            YAxisFac(3) = 3
            YAxisFac(4) = 2
            XAxisFac(1) = 3
            XAxisFac(2) = 2
            XAxisFac(3) = 1
            XAxisFac(4) = 4
            '   Initialize the formation names
            Os(1) = "A"
            Os(2) = ">"
            Os(3) = "V"
            Os(4) = "<"
            '   Initialize the mirror spot arrays
            TemSpot(1) = 13
            TemSpot(2) = 14
            TemSpot(3) = 15
            TemSpot(4) = 16
            TemSpot(5) = 9
            TemSpot(6) = 10
            TemSpot(7) = 11
            TemSpot(8) = 12
            TemSpot(9) = 5
            TemSpot(10) = 6
            TemSpot(11) = 7
            TemSpot(12) = 8
            TemSpot(13) = 1
            TemSpot(14) = 2
            TemSpot(15) = 3
            TemSpot(16) = 4
            SymSpot(1) = 4
            SymSpot(2) = 3
            SymSpot(3) = 2
            SymSpot(4) = 1
            SymSpot(5) = 8
            SymSpot(6) = 7
            SymSpot(7) = 6
            SymSpot(8) = 5
            SymSpot(9) = 12
            SymSpot(10) = 11
            SymSpot(11) = 10
            SymSpot(12) = 9
            SymSpot(13) = 16
            SymSpot(14) = 15
            SymSpot(15) = 14
            SymSpot(16) = 13

            ' Turns each mirrored spot into the number of the dancer standing on it, so the mirror
            ' check can index by dancer. The two flags stop each search at the first match.
            For I1 As Integer = 1 To 8
                XAxisSpot(I1) = TemSpot(PermuteSpot(I1))
                YAxisSpot(I1) = SymSpot(PermuteSpot(I1))
                SymSetupSomewhere = True
                TrySym = True
                For I2 As Integer = 1 To 8
                    If SymSetupSomewhere AndAlso PermuteSpot(I2) = XAxisSpot(I1) Then
                        SymSetupSomewhere = False
                        XAxisSpot(I1) = CShort(I2)
                    End If
                    If TrySym AndAlso PermuteSpot(I2) = YAxisSpot(I1) Then
                        TrySym = False
                        YAxisSpot(I1) = CShort(I2)
                    End If
                Next I2
            Next I1
            '   Highlight the window so the user can see what's going on in the
            '       background.
            MousePushOld()
            '   Set CallName to the name of the permute being used
            Dim CallName As String = PermuteCallName.TrimEnd
            '   Center it
            LenMargin = (74 - CallName.Length) \ 2
            If LenMargin > 0 Then
                CallName = Space(LenMargin) & CallName
            End If
            '   Title the report
            SB.AppendLine("This file should be printed/viewed with a fixed-pitch font.")
            SB.AppendLine()
            SB.Append(PermuteCallName & "  --  ")
            SB.AppendLine(GetTimeStampStr("dd-MMM-yy", 0))
            SB.AppendLine()
            If GenSymFlag Then
                SB.AppendLine(Space(5) & "Symmetric setups only")
            Else
                SB.AppendLine(Space(5) & "Symmetric and Asymmetric setups")
            End If
            SB.AppendLine()
            SB.AppendLine()
            SB.Append(Space(5) & " ")
            For Fp = 1 To 4
                SB.Append("    " & PermuteGetFacingCh(Fp))
            Next Fp
            SB.AppendLine()
            SB.AppendLine()
            For Sp = 1 To 4
                SB.Append(Space(5) & Chr(Asc("A") + PermuteSpot(Sp) - 1))
                For Fp = 1 To 4
                    If PermuteNewPosition(Sp, Fp) = 0 Then
                        SB.Append("   --")
                    Else
                        SB.Append("   " & Chr(Asc("A") + PermuteNewPosition(Sp, Fp) - 1) _
                             & PermuteGetFacingCh(PermuteNewFacing(Sp, Fp)))
                    End If
                Next Fp
                SB.AppendLine()
            Next Sp
            SB.AppendLine()
            '   Initialize the dashstring and the col and col offset for number of setups
            '       on one line.
            NOut = 100
            DashStr = New String("-"c, 74)
            ' "+" at columns 1, 13, ... 73 bounds six cells, each 12 wide.
            For Col = 1 To 73 Step 12
                Mid(DashStr, Col, 1) = "+"
            Next Col
            '   Initialize the variable and line string where the setup going to be printed
            CallNameFirstPass = False
            For Fp = 1 To 8
                Facing(Fp) = 1
            Next Fp
            For Fp = 1 To 4
                OutLn(Fp) = Space(74)
                For Col = 1 To 73 Step 12
                    Mid(OutLn(Fp), Col, 1) = "!"
                Next Col
            Next Fp
            ' NewLn is the column of the current cell's first spot. Cells start at 4, 16, 28 and
            ' so on.
            NewLn = 4 : CallComplete = False
            '    Start doing all the fp's
            Do Until CallComplete
                '   If it is a symmetric setup, generate the mirrored fp.
                If GenSymFlag Then
                    ' Redone every pass, because the counter below changes only dancers 1-4 in
                    ' this mode.
                    For Fp = 1 To 4
                        Facing(MirSpot(Fp)) = MirFac(Facing(Fp))
                    Next Fp
                End If
                '   Determine if we have a legal setup, that is, are any two guys in the same space.
                For Fp = 1 To 16
                    PosOccuFlags(Fp) = False
                Next Fp
                Unique = True
                Sp = 0
                ' A setup is legal only if every dancer's entry is nonzero and no two dancers land
                ' on the same of the 16 spots. The scan stops at the first conflict.
                Do While Sp < 8 And Unique
                    Sp = Sp + 1
                    NewFacing(Sp) = PermuteNewFacing(Sp, Facing(Sp))
                    NewPosition(Sp) = PermuteNewPosition(Sp, Facing(Sp))
                    If NewPosition(Sp) = 0 Then
                        Unique = False
                    ElseIf PosOccuFlags(NewPosition(Sp)) Then
                        Unique = False
                    Else
                        PosOccuFlags(NewPosition(Sp)) = True
                    End If
                Loop
                If Unique Then
                    If CallNameFirstPass Then
                        S1 = ""
                        For Sp = 1 To 8
                            S1 += CStr(Facing(Sp))
                        Next Sp
                        S1 += vbCrLf
                        For Sp = 1 To 8
                            S1 += Chr(CInt(Asc("A") & CStr(PermuteSpot(Sp) + 1))) _
                                  & PermuteGetFacingCh(Facing(Sp)) _
                                  & " --> " _
                                  & Chr(Asc("A") + NewPosition(Sp) + 1) _
                                  & PermuteGetFacingCh(NewFacing(Sp)) & vbCrLf
                        Next Sp
                        MyMsgBoxInfo(S1)
                    End If
                    '   Check if the setup is symmetric
                    Call PermuteCheckIfMirrorDone(ThreeNumbSet)
                    If ThreeNumbSet = 0 Then
                        '       Generate the display for this facing
                        For Sp = 1 To 8
                            Dim NewSpot As Integer = PermuteSpot(Sp)
                            Do While NewSpot > 4
                                NewSpot = NewSpot - 4
                            Loop
                            ' The row is (spot+3)\4 and the column offset is twice (spot-1) mod 4.
                            ' Example: spot 7 with NewLn 4 goes to row 2, column 8.
                            Col = NewLn + (NewSpot - 1) * 2
                            Fp = (PermuteSpot(Sp) + 3) \ 4
                            Mid(OutLn(Fp), Col, 1) = Os(Facing(Sp))
                        Next Sp
                        '       Print a group of setups if time to do so.
                        NewLn += 12
                        ' The sixth cell pushes NewLn from 64 to 76, which flushes the row.
                        If NewLn > 74 Then
                            ' A full row is 73 wide and ends on the last separator. A partial row
                            ' of two cells has NewLn 28, giving 25 characters.
                            LenCallNM = NewLn - 3 '    these are just endpoints and not chars
                            If LenCallNM > 74 Then
                                LenCallNM = 74 : End If
                            ' Page length reuses PERMUTE_MAXLEN_CALLNAME (60): after twelve 5-line
                            ' blocks a form-feed header starts a new page.
                            If NOut >= PERMUTE_MAXLEN_CALLNAME Then
                                SB.AppendLine(Chr(12) & CallName)
                                SB.AppendLine()
                                '      This adds CHR(12) -- the form feed character
                                SB.AppendLine(Mid(DashStr, 1, LenCallNM))
                                NOut = 0
                            End If
                            SB.AppendLine(Mid(OutLn(1), 1, LenCallNM))
                            SB.AppendLine(Mid(OutLn(2), 1, LenCallNM))
                            SB.AppendLine(Mid(OutLn(3), 1, LenCallNM))
                            SB.AppendLine(Mid(OutLn(4), 1, LenCallNM))
                            SB.AppendLine(Mid(DashStr, 1, LenCallNM))
                            NOut += 5
                            '   Reinitialize the string where the next setup going to be printed
                            For Fp = 1 To 4
                                OutLn(Fp) = Space(74)
                                For Col = 1 To 73 Step 12
                                    Mid(OutLn(Fp), Col, 1) = "!"
                                Next Col
                            Next Fp
                            NewLn = 4
                        End If
                    End If
                    If CallNameFirstPass Then
                        MsgBox("MirrorType =" & CStr(ThreeNumbSet))
                    End If
                End If
                '   Next one is always most significant
                Sp = 1
                Dim Do2 As Boolean = True
                Do While Do2 And Not CallComplete
                    Facing(Sp) = CShort(Facing(Sp) + 1)
                    If Facing(Sp) <= 4 Then
                        Do2 = False
                    Else
                        '   Once we reach here, facing(sp) was already at 4 and needs a carry to next digit.
                        Facing(Sp) = 1
                        Sp += 1
                        If GenSymFlag Then
                            If Sp > 4 Then
                                CallComplete = True
                            End If
                        ElseIf Sp > 8 Then
                            CallComplete = True
                        End If
                    End If
                Loop
            Loop
            ' Flushes a partly filled last row.
            If NewLn > 4 Then
                LenCallNM = NewLn - 3 '    these are just endpoints and not chars
                If LenCallNM > 74 Then
                    LenCallNM = 74 : End If
                If NOut >= PERMUTE_MAXLEN_CALLNAME Then
                    SB.AppendLine(Chr(12) & CallName)
                    SB.AppendLine()
                    '      This adds CHR(12) -- the form feed character
                    SB.AppendLine(Mid(DashStr, 1, LenCallNM))
                End If
                SB.AppendLine(Mid(OutLn(1), 1, LenCallNM))
                SB.AppendLine(Mid(OutLn(2), 1, LenCallNM))
                SB.AppendLine(Mid(OutLn(3), 1, LenCallNM))
                SB.AppendLine(Mid(OutLn(4), 1, LenCallNM))
                SB.AppendLine(Mid(DashStr, 1, LenCallNM))
            End If
            '   Unhighlight the window as we're done and do a text view.
            MousePopOld()
            MyTextViewer(-1, -1, MMB2.REPORT, "Permute  -  " & PermuteCallName, "", SB.ToString, "", 12803, 16512, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function ReadPermuteRec(ByVal IRec As Integer) As PermuteRecord
        Dim Sp, Fp As Integer
        ' DeletedInd is preset to the deleted marker, so a read that throws yields a record the
        ' open and sort routines treat as deleted.
        ReadPermuteRec = Nothing
        ReadPermuteRec.Initialize()
        ReadPermuteRec.DeletedInd = -21846
        Try
            '   Read in the record
            Dim B1((LEN_PERMUTE_RECORD - 1)) As Byte
            WrapperFileGet(PermuteDbFile, B1, IRec)
            '   Determine if it's been deleted
            Dim Offset As Integer = 0
            ReadPermuteRec.DeletedInd = ByteArrayExtractInt16Advance(B1, Offset)
            ReadPermuteRec.CallName = ByteArrayExtractStringAdvance(B1, Offset, PERMUTE_MAXLEN_CALLNAME)
            '   Parse out the original positions and facings
            For Fp = 1 To 8
                For Sp = 1 To 4
                    ReadPermuteRec.NewPos(Sp, Fp) = B1(Offset)
                    Offset += 1
                Next Sp
            Next Fp
            For Fp = 1 To 8
                For Sp = 1 To 4
                    ReadPermuteRec.NewFac(Sp, Fp) = B1(Offset)
                    Offset += 1
                Next Sp
            Next Fp
            '   Other
            For Sp = 1 To 16
                ReadPermuteRec.Spot(Sp) = B1(Offset)
                Offset += 1
            Next Sp
            If Offset <> LEN_PERMUTE_RECORD Then
                CsdsMsgBoxSanityCheck("ReadPermuteRecord", Offset, LEN_PERMUTE_RECORD)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "IRec = " & CStr(IRec))
        End Try
    End Function

    Public Sub WritePermuteRecord(ByVal PermuteRec As PermuteRecord, ByVal IRec As Integer)
        Try
            ' Record numbers are 1-based. Values below 1 are reported and nothing is written.
            If IRec < 1 Then
                MsgBox("WritePermuteRecord - IRec=" & CStr(IRec))
                Exit Sub
            End If
            Dim B1(LEN_PERMUTE_RECORD - 1) As Byte
            '   First of all, initialize B1 to zeroes
            Dim J As Integer = 0
            For I1 As Integer = 0 To (LEN_PERMUTE_RECORD - 1)
                B1(J) = 0
                J += 1
            Next I1
            J = 0
            Call ByteArrayInsertInt16Advance(B1, J, PermuteRec.DeletedInd)
            ByteArrayInsertStringAdvance(B1, J, PermuteRec.CallName, PERMUTE_MAXLEN_CALLNAME)
            For Fp As Integer = 1 To 8
                For Sp As Integer = 1 To 4
                    '   Original position
                    B1(J) = PermuteRec.NewPos(Sp, Fp)
                    J += 1
                Next Sp
            Next Fp
            For Fp As Integer = 1 To 8
                For Sp As Integer = 1 To 4
                    '   Original facing
                    B1(J) = PermuteRec.NewFac(Sp, Fp)
                    J += 1
                Next Sp
            Next Fp
            For I1 As Integer = 1 To 16
                '   Spots
                B1(J) = PermuteRec.Spot(I1)
                J += 1
            Next I1
            FilePut(PermuteDbFile, B1, IRec)
            If J <> LEN_PERMUTE_RECORD Then
                CsdsMsgBoxSanityCheck("WritePermuteRecord", J, LEN_PERMUTE_RECORD)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "IRec = " & CStr(IRec))
        End Try
    End Sub


    Public Function PermuteGetNRec() As Integer
        PermuteGetNRec = PermuteNRec
    End Function

End Module
