Module SqdbDisplayRecordX
    Public Sub SqdbViewRecord()
        Try
            Dim CancelledFlag As Boolean
            Dim PassedIRec4 As Int32
            Dim ReadOnlyFlag As Boolean
            Call SqdbDatabasePromptForThenOpen(256, 65, CancelledFlag, PassedIRec4, 0, ReadOnlyFlag)
            ' When ReadOnlyFlag comes back True, this returns without showing the record and
            ' without calling SqdbDatabaseClose.
            If (ReadOnlyFlag = True) Then Exit Sub
            Call SqdbViewRecord2(PassedIRec4, 0)
            Call SqdbDatabaseClose()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SqdbViewRecord2(ByVal RecIndex4 As Int32, ByVal OptionMask As Int16)
        Try
            Dim my_frmSqdbViewRec As New frmSqdbViewRec
            my_frmSqdbViewRec.RecIndex4 = RecIndex4
            my_frmSqdbViewRec.OptionMask = OptionMask
            ' ShowDialog blocks until the view form closes, so the close in the caller comes after
            ' viewing.
            Call my_frmSqdbViewRec.ShowDialog()
            my_frmSqdbViewRec = Nothing
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SqdbFindNextRec(ByVal ParentForm As Form, ByVal FromWhere As Integer, _
                               ByRef FormCaption As String, _
                               ByVal AscendingFlag As Boolean, ByRef PassedIRec4 As Int32, _
                               ByRef PassedMatchFlag As Boolean, ByRef AbortedFlag As Boolean)
        Dim AllDoneFlag As Boolean
        Dim CheckFlag As Boolean
        Dim AddedFlag As Boolean
        Dim DeltaPercent As Single
        Dim MsgText As String
        Dim NotFoundMsgText As String = String.Empty

        Dim ScanUntil As Int32
        Dim SaveFrom As Int32
        Dim PermBlockEnd As Int32
        Dim PermBlockStart As Int32
        Dim FirstIndex As Int32
        Dim TotalNRec As Int32

        Dim ex As Exception
        Dim YesNoAnswer As MsgBoxResult
        Dim MoreFlag As Boolean

        Dim FindPermStr As String = String.Empty

        Dim LPIndex As Int32
        Dim NPassedTest As Int32
        Dim PercentDone As Int16 ' From 0 to 100
        Dim PercentDone0 As Int16

        Dim ThisRecordFoundFlag As Boolean
        Dim ThisRecMatch As DatabaseCsdsX.SquaredbRecord
        Dim ThisRecPassTestFlag As Boolean
        Dim MessageBoxStyleX As MsgBoxStyle
        Dim FirstOne As Boolean
        Dim AbortScan As Boolean ' Shall we end scan?

        ThisRecMatch = New DatabaseCsdsX.SquaredbRecord
        '   Zero these out, in case find doesn't get in
        PassedMatchFlag = False
        AbortedFlag = False
        Try
            '   Init some flags BEFORE the loop
            AllDoneFlag = False ' Until reach end of data base
            Select Case SqdbSearchRec.SearchType
                Case 1
                    TotalNRec = 0
                    If (SqdbSearchRec.PermFindStart4 <= 0) Then
                        PermBlockStart = -1
                        PermBlockEnd = -2
                    Else
                        ' PermBlockStart..PermBlockEnd is the perm block, first index to last. The
                        ' -1/-2 pair above marks an empty range that no index can fall in. Example: a
                        ' block of 10..14 adds 5 to TotalNRec.
                        PermBlockStart = SqdbSearchRec.PermFindStart4
                        PermBlockEnd = SqdbSearchRec.PermFindEnd4
                        TotalNRec = TotalNRec + PermBlockEnd - PermBlockStart + 1
                    End If

                    If (SqdbDatabaseNRec4 <= SqdbLastRecSorted4) Then
                        SaveFrom = -1
                        ScanUntil = -2
                    Else
                        ' Records after SqdbLastRecSorted4 form a second range that is always
                        ' scanned. With 120 records and 100 sorted, 101..120 adds 20, so together
                        ' with a 10..14 block TotalNRec is 25.
                        SaveFrom = SqdbLastRecSorted4 + 1
                        ScanUntil = SqdbDatabaseNRec4
                        TotalNRec = TotalNRec + ScanUntil - SaveFrom + 1
                    End If

                    ' With both ranges empty no record is read, and the search ends as not found.
                    If (PermBlockStart <= 0 And SaveFrom <= 0) Then AllDoneFlag = True

                    FindPermStr = PermNumberToPermStr(SqdbSearchRec.FindPerm4)
                    MsgText = " Searching for perm # " & FindPermStr & "... "
                Case 2
                    If (SqdbSearchRec.SearchByRecordIndexFlag = True) Then
                        TotalNRec = SqdbSearchRec.EndRecord4 - SqdbSearchRec.StartRecord4 + 1
                    Else
                        TotalNRec = SqdbDatabaseNRec4
                    End If
                    MsgText = " Searching " & SqdbDatabaseName & " database... "
                Case Else
                    ' An unknown search type exits before any progress form opens, leaving
                    ' PassedMatchFlag and AbortedFlag False.
                    MsgBox("SqdbFindNextRec, SqdbSearchType = " & SqdbSearchRec.SearchType)
                    Exit Sub
            End Select

            '      Do the test
            Dim clsInProgress1 As New clsInProgress
            Select Case FromWhere
                Case 1
                    With clsInProgress1
                        Call .SetCallingForm(ParentForm)
                        .FormCaption = FormCaption
                        .IpMessage = "Scanning " & SqdbDatabaseName & " database..."

                        .CancelButtonVisible = True
                        .GaugeVisible = True
                        Call .BeginForm()
                    End With
                Case Else
                    ' Only modes other than 1 fill the found-indices list, so only they set it up
                    ' here.
                    Call SqdbFindRecordsFoundIndicesInit()
                    ' Mode 7 runs silently, with no progress form, no cancel check, no gauge and
                    ' no not-found message.
                    If FromWhere <> 7 Then
                        With clsInProgress1
                            Call .SetCallingForm(ParentForm)
                            .FormCaption = FormCaption
                            .IpMessage = "Scanning " & SqdbDatabaseName & " database..."

                            .CancelButtonVisible = True
                            .GaugeVisible = True
                            Call .BeginForm()
                        End With
                    End If
            End Select

            PercentDone = 0
            DeltaPercent = GetDeltaPercent(TotalNRec)
            NPassedTest = 0
            FirstIndex = -1
            ' The scan starts one step past PassedIRec4, so the record at PassedIRec4 is read
            ' last. Repeated calls with the previous match therefore step on to the next one.
            LPIndex = PassedIRec4

            AbortScan = False
            ThisRecordFoundFlag = False

            Do
                While (AllDoneFlag = False And AbortedFlag = False)
                    Call clsInProgress1.TryDoEvents()
                    If (AscendingFlag = True) Then
                        LPIndex = LPIndex + 1
                        If LPIndex > SqdbDatabaseNRec4 Then
                            LPIndex = 1
                        End If
                        Select Case SqdbSearchRec.SearchType
                            Case 1
                                CheckFlag = True
                                ' Search type 1 visits only the perm block and the tail. An index
                                ' in neither range jumps to the start of the next range in
                                ' ascending order.
                                If (SaveFrom > 0 AndAlso LPIndex >= SaveFrom AndAlso LPIndex <= ScanUntil) Then CheckFlag = False
                                If (PermBlockStart > 0 AndAlso LPIndex >= PermBlockStart AndAlso LPIndex <= PermBlockEnd) Then CheckFlag = False
                                If (CheckFlag = True) Then
                                    If (SaveFrom > 0) Then
                                        If (PermBlockStart > 0) Then
                                            If (LPIndex < PermBlockStart) Then LPIndex = PermBlockStart Else LPIndex = SaveFrom
                                        Else
                                            LPIndex = SaveFrom
                                        End If
                                    Else
                                        LPIndex = PermBlockStart
                                    End If
                                End If
                            Case 2
                                If (SqdbSearchRec.SearchByRecordIndexFlag = True) Then
                                    ' Jump to start or end
                                    If (LPIndex < SqdbSearchRec.StartRecord4 Or LPIndex > SqdbSearchRec.EndRecord4) Then
                                        LPIndex = SqdbSearchRec.StartRecord4
                                    End If
                                End If
                        End Select
                    Else
                        LPIndex = LPIndex - 1
                        If LPIndex < 1 Then
                            LPIndex = SqdbDatabaseNRec4
                        End If
                        Select Case SqdbSearchRec.SearchType
                            Case 1
                                CheckFlag = True
                                If (SaveFrom > 0 AndAlso LPIndex >= SaveFrom AndAlso LPIndex <= ScanUntil) Then CheckFlag = False
                                If (PermBlockStart > 0 AndAlso LPIndex >= PermBlockStart AndAlso LPIndex <= PermBlockEnd) Then CheckFlag = False
                                If (CheckFlag = True) Then

                                    If (SaveFrom > 0) Then
                                        If (PermBlockStart > 0) Then
                                            ' Scanning down, an index below the perm block jumps
                                            ' to the tail's end, which is the next range going
                                            ' backward past index 1.
                                            If (LPIndex < PermBlockStart) Then LPIndex = ScanUntil Else LPIndex = PermBlockEnd
                                        Else
                                            LPIndex = ScanUntil
                                        End If
                                    Else
                                        LPIndex = PermBlockEnd
                                    End If
                                End If
                            Case 2
                                If (SqdbSearchRec.SearchByRecordIndexFlag = True) Then
                                    ' Jump to start or end
                                    If (LPIndex < SqdbSearchRec.StartRecord4 Or LPIndex > SqdbSearchRec.EndRecord4) Then
                                        LPIndex = SqdbSearchRec.EndRecord4
                                    End If
                                End If
                        End Select
                    End If
                    ' The first index visited marks the lap, and coming back to it ends the scan.
                    ' Each index in range is therefore read at most once per call, even across
                    ' several matches, and the wrap past either end lets a scan start in
                    ' mid-database.
                    If (FirstIndex = -1) Then
                        FirstIndex = LPIndex
                    ElseIf (LPIndex = FirstIndex) Then
                        AllDoneFlag = True
                        AbortScan = True
                    End If

                    If (AllDoneFlag = False) Then
                        ThisRecMatch = SqdbRecordReadByRecIndex(LPIndex)
                        ThisRecPassTestFlag = True ' Until proven otherwise
                        Select Case FromWhere
                            ' Modes 4 and 7 test deleted records like any other record.
                            Case 4
                            Case 7
                            Case Else
                                ' Deleted records are dropped, except in a type 2 search that
                                ' itself selects by the deleted flag.
                                If (SqdbFindSkipDeletedFlag = True) Then
                                    If (SqdbSearchRec.SearchType = 2 And SqdbSearchRec.SearchByDeletedFlag = True) Then
                                    Else
                                        If (SqdbRecordIsDeleted(ThisRecMatch) = True) Then
                                            ThisRecPassTestFlag = False
                                        End If
                                    End If
                                End If
                        End Select
                        If (ThisRecPassTestFlag = True) Then
                            ' A SqdbFindMaxLevelIndex of zero or less turns the level filter off.
                            If (SqdbFindMaxLevelIndex > 0) Then
                                If (LevelIndexFromLevelStr(ThisRecMatch.LevelStr) > SqdbFindMaxLevelIndex) Then
                                    ThisRecPassTestFlag = False
                                End If
                            End If
                        End If
                        '      Now, test THIS record against search record

                        If (ThisRecPassTestFlag = True) Then
                            If (SqdbGenPassesFilter(ThisRecMatch) = True) Then
                                ThisRecordFoundFlag = True
                                AllDoneFlag = True
                            End If
                        End If

                        ' This counts every record read, rejected ones included, so the gauge
                        ' follows records scanned rather than matches.
                        NPassedTest = NPassedTest + 1
                        PercentDone0 = NPassedTest * DeltaPercent
                        ' The gauge is written only when the Int16 percentage changes, not on
                        ' every record.
                        If (PercentDone0 <> PercentDone) Then
                            PercentDone = PercentDone0
                            Select Case FromWhere
                                Case 7
                                Case Else
                                    clsInProgress1.GaugePercent = PercentDone
                            End Select
                        End If

                    End If
                    Select Case FromWhere
                        Case 7
                        Case Else
                            ' Cancel is polled once per record, after that record has been tested.
                            If (clsInProgress1.IsCancelled = True) Then
                                AbortedFlag = True
                            End If
                    End Select
                End While

                ' This is reached when the lap ends, the search is cancelled, or both ranges were
                ' empty. A match found on the same record where cancel was seen is still kept
                ' below.
                If (ThisRecordFoundFlag = False) Then Exit Do

                PassedMatchFlag = True
                ' FromWhere 1 takes only the first match. It returns that index in PassedIRec4 and
                ' skips the not-found prompt. Other modes add each match to the found list and
                ' resume the lap from that index.
                Select Case FromWhere
                    Case 1
                        PassedIRec4 = LPIndex
                        Call clsInProgress1.EndForm()
                        clsInProgress1 = Nothing
                        Exit Sub
                    Case Else
                        Call SqdbFindRecordsFoundIndicesAdd(LPIndex)
                End Select
                ThisRecordFoundFlag = False
                AllDoneFlag = False
                If (FromWhere <> 7) Then clsInProgress1.CounterValue = NFoundIndices4
            Loop

            If (FromWhere <> 7) Then
                Call clsInProgress1.EndForm()
                clsInProgress1 = Nothing
            End If

            If (AbortedFlag = False) Then
                ' For mode 1, reaching here means there was no match. Other modes prompt only when
                ' the found list is empty, and modes 4, 6 and 7 never prompt.
                If ((FromWhere = 1 Or NFoundIndices4 <= 0) And (FromWhere <> 7) _
                            And (FromWhere <> 4) And (FromWhere <> 6)) Then

                    Select Case SqdbSearchRec.SearchType
                        Case 1
                            NotFoundMsgText = "Exact match not found in " & SqdbDatabaseName & _
                                " database: " & vbCrLf & vbCrLf & "Perm # = " & FindPermStr
                        Case 2
                            NotFoundMsgText = "No records match search criteria."
                    End Select

                    MessageBoxStyleX = MsgBoxStyle.Information
                    If (FromWhere = 1) Then
                        NotFoundMsgText = NotFoundMsgText & vbCrLf & vbCrLf & "Add new " & SqdbDatabaseName & _
                            " record(s) for this position?"
                        ' DefaultButton2 makes No the default, so pressing Enter adds nothing.
                        MessageBoxStyleX = MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
                    End If
                    YesNoAnswer = MyMsgBox2(NotFoundMsgText, MessageBoxStyleX, "", MMB2.ME, 512, 0, 0, "", "", "")
                    FirstOne = True
                    While (YesNoAnswer = MsgBoxResult.Yes)
                        Call SqdbAddRecord(SqdbSearchRec.FindPerm4, "", 3, AddedFlag)
                        MoreFlag = True
                        ' If the first add adds nothing, stop without asking again. After that,
                        ' keep adding while the answer is Yes.
                        If (FirstOne = True AndAlso AddedFlag = False) Then MoreFlag = False
                        If (MoreFlag = True) Then
                            YesNoAnswer = MyMsgBox2("Add another new " & SqdbDatabaseName & "?" _
                            , MessageBoxStyleX, "", MMB2.ME, 0, 0, 0, "", "", "")
                        Else
                            YesNoAnswer = MsgBoxResult.No
                        End If
                        FirstOne = False
                    End While

                End If
            End If

        Catch ex
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Places the eight dancer pictures and four spot labels for a perm on the find form (FromWhere
    ''' 0) or the edit form (FromWhere 1). Any other FromWhere draws nothing.
    ''' </summary>
    Public Sub SqdbUpdatePermDep(ByVal PassedForm As Form, ByRef DisplayRec As CSDS1.DisplayRecord, ByVal PassedPerm4 As Int32, _
    ByVal FromWhere As Integer, ByVal CoupleInSpotA As Int16)

        Dim DistScaleX As Int32
        Dim BoxX As Int32
        Dim BoxY As Int32
        Dim ColumnStart As Int32
        Dim DistScaleY As Int32

        Dim i As Int32
        Dim NewCouple As Int32
        Dim JJ As Int32
        Dim VPos As Int16
        Dim NewFacing As Int16

        Dim XScale2 As Single
        Dim YScale2 As Single
        Dim NewSex As Int16
        Dim CoupleInSpotA2 As Int16
        Dim NewPerm4 As Int32

        Dim dancer(4) As Int16
        Dim RealCoupleNumber(4) As Int16
        Dim RowStart As Int32
        Dim CoupleOut As Boolean
        Dim FoundFlag As Boolean

        Dim NewFormation As Int32
        Dim SexA(4) As Int16
        Dim BoxX0 As Int32
        Dim BoxY0 As Int32
        Dim AceyX As Int32
        Dim AceyY As Int32
        Dim ex As Exception
        Dim dsrx As DatabaseCsdsX.StateDataRecord
        dsrx = New DatabaseCsdsX.StateDataRecord
        dsrx.Initialize()
        Dim PermStr As String = String.Empty
        Try
            NewPerm4 = PassedPerm4

            Call SqdbCalcForm(NewPerm4, NewFormation, dancer, RealCoupleNumber, SexA, CoupleOut, 1)
            PermStr = PermNumberToPermStr(NewPerm4)
            Select Case FromWhere
                Case 0
                    Dim my_frmSqdbFindRec As frmSqdbFindRec = TryCast(PassedForm, frmSqdbFindRec)
                    If (my_frmSqdbFindRec Is Nothing = False) Then
                        With my_frmSqdbFindRec
                            .txtTextString.Text = PermStr
                            .txtNumericPerm.Text = NewPerm4.ToString
                            ' NewFormation is zero-based, while the formation tables and combo
                            ' item data start at 1, hence the + 1.
                            Call ComboBoxSetListIndexByItemData(.comboFormation, NewFormation + 1, FoundFlag, 2)
                            BoxX0 = .TabPage0.Width \ 2 - DisplayRec.HalfLargeDancerSize
                            With .comboFormation
                                BoxY0 = .Top + .Height
                            End With
                            AceyY = .lblSwapHelp.Top
                        End With
                    End If
                Case 1
                    Dim my_frmSqdbEditRec As frmSqdbEditRec = TryCast(PassedForm, frmSqdbEditRec)
                    If (my_frmSqdbEditRec Is Nothing = False) Then
                        With my_frmSqdbEditRec
                            .txtTextString.Text = PermStr
                            Call ComboBoxSetListIndexByItemData(.comboFormation, NewFormation + 1, FoundFlag, 2)
                            With .txtTextString
                                BoxX0 = .Left + .Width \ 2 - DisplayRec.HalfLargeDancerSize
                                BoxY0 = .Top + .Height
                            End With
                            AceyY = .lblSwapHelp.Top
                        End With
                    End If
            End Select
            ' Centres the dancers between the control above and lblSwapHelp. With a bottom of 100
            ' and a label top of 300, the midpoint 200 less half a dancer size gives the top of a
            ' dancer at formation row 0.
            BoxY0 = (BoxY0 + AceyY) \ 2 - DisplayRec.HalfLargeDancerSize
            ' One formation unit is half a dancer size, so dancers two units apart just touch.
            DistScaleX = DisplayRec.HalfLargeDancerSize
            DistScaleY = DisplayRec.HalfLargeDancerSize
            ' Labels move 4/3 of a half dancer size per direction step. With HalfLargeDancerSize
            ' 24 that is 32 pixels.
            XScale2 = DistScaleX * CSng(4 / 3)
            YScale2 = DistScaleY * CSng(4 / 3)

            For i = 1 To 8
                BoxX = SqdbFormX(NewFormation + 1, i)
                BoxY = SqdbFormY(NewFormation + 1, i)

                ' Spots 5..8 mirror spots 4..1: spot i reads dancer(9 - i), so spot 8 pairs with
                ' spot 1.
                If (i <= 4) Then
                    VPos = 0
                    JJ = i
                Else
                    VPos = 1
                    JJ = 9 - i
                End If

                NewCouple = dancer(JJ)
                ' The offset is fixed from spot 1 so that spot 1 shows CoupleInSpotA and every
                ' other couple shifts by the same amount. Example: CoupleInSpotA 3 and dancer(1) 1
                ' give an offset of 2, so a dancer value of 4 becomes 6 and wraps to 2.
                If (i = 1) Then
                    CoupleInSpotA2 = CoupleInSpotA - dancer(1)
                End If
                NewCouple = dancer(JJ) + CoupleInSpotA2
                ' One wrap is enough while CoupleInSpotA and the dancer values lie in 1..4,
                ' because the sum then stays within -2..7.
                If (NewCouple > 4) Then
                    NewCouple = NewCouple - 4
                ElseIf (NewCouple < 1) Then
                    NewCouple = NewCouple + 4
                End If
                ' Sex and facing are taken from RealCoupleNumber and SexA as SqdbCalcForm fills
                ' them.
                NewSex = RealCoupleNumber(JJ)
                NewFacing = SexA(JJ)
                '   Convert from Formation coordinates to screen coordinates
                ColumnStart = BoxX * DistScaleX + BoxX0
                RowStart = BoxY * DistScaleY + BoxY0

                '   Draw here
                If (VPos = 1) Then
                    ' The mirrored half shows the opposite couple, 2 added and wrapped into 1..4,
                    ' facing the other way.
                    NewCouple = NewCouple + 2
                    If (NewCouple > 4) Then
                        NewCouple = NewCouple - 4
                    End If
                    NewFacing = FacingGetOpposite(NewFacing)
                End If
                Select Case FromWhere
                    Case 0
                        Dim my_frmSqdbFindRec As frmSqdbFindRec = TryCast(PassedForm, frmSqdbFindRec)
                        If (my_frmSqdbFindRec Is Nothing = False) Then
                            With my_frmSqdbFindRec
                                With .pictureDancer(i)
                                    ' The picture stays hidden while it is moved and redrawn, and
                                    ' is shown once the image is complete.
                                    .Visible = False
                                    Call .SetBounds(ColumnStart, RowStart, DisplayRec.LargeDancerSize, DisplayRec.LargeDancerSize)
                                    ' dsrx holds a single dancer and is overwritten for each spot.
                                    dsrx.NDancer = 1
                                    dsrx.Couple(1) = NewCouple
                                    dsrx.Sex(1) = NewSex
                                    dsrx.Facing(1) = NewFacing
                                End With
                                Call PictureDrawFormation(.pictureDancer(i), dsrx, _
                                DisplayRec.LargeDancerSize, 0, 0, 2, 0, 0)

                                ' Here, overlay with labels, too!
                                .pictureDancer(i).Visible = True
                                If (i <= 4) Then
                                    With .lblSpot(i - 1)
                                        .BackColor = System.Drawing.Color.Transparent
                                        ' The label sits right of the picture centre, pushed by
                                        ' its direction times XScale2, less a fixed 8 pixels.
                                        ' AceyY is reused here as the label's top.
                                        AceyX = CInt(ColumnStart + DistScaleX \ 2 + .Width \ 2 + SqdbFormAceyX(NewFormation + 1, i) * XScale2) - 8
                                        AceyY = CInt(RowStart + DistScaleY \ 2 + SqdbFormAceyY(NewFormation + 1, i) * YScale2)
                                        '       Turn on Back Transparency to draw it...
                                        .Visible = True
                                        .BackColor = System.Drawing.Color.Transparent
                                    End With
                                    Call LabelMove(.lblSpot(i - 1), AceyX, AceyY, -1)
                                    ' Keeps the label above the dancer picture it overlaps.
                                    .lblSpot(i - 1).BringToFront()
                                End If
                            End With
                        End If
                    Case 1
                        Dim my_frmSqdbEditRec As frmSqdbEditRec = TryCast(PassedForm, frmSqdbEditRec)
                        If (my_frmSqdbEditRec Is Nothing = False) Then
                            With my_frmSqdbEditRec
                                With .PictureDancer(i)
                                    .Visible = False
                                    Call .SetBounds(ColumnStart, RowStart, DisplayRec.LargeDancerSize, DisplayRec.LargeDancerSize)
                                    dsrx.NDancer = 1
                                    dsrx.Couple(1) = NewCouple
                                    dsrx.Sex(1) = NewSex
                                    dsrx.Facing(1) = NewFacing
                                End With
                                Call PictureDrawFormation(.PictureDancer(i), dsrx, _
                                DisplayRec.LargeDancerSize, 0, 0, 2, 0, 0)

                                ' Here, overlay with labels, too!
                                .PictureDancer(i).Visible = True
                                If (i <= 4) Then
                                    With .lblSpot(i - 1)
                                        .BackColor = System.Drawing.Color.Transparent
                                        AceyX = CInt(ColumnStart + DistScaleX \ 2 + .Width \ 2 + SqdbFormAceyX(NewFormation + 1, i) * XScale2) - 8
                                        AceyY = CInt(RowStart + DistScaleY \ 2 + SqdbFormAceyY(NewFormation + 1, i) * YScale2)
                                        '       Turn on Back Transparency to draw it...
                                        .Visible = True
                                        .BackColor = System.Drawing.Color.Transparent
                                    End With
                                    Call LabelMove(.lblSpot(i - 1), AceyX, AceyY, -1)
                                    .lblSpot(i - 1).BringToFront()
                                End If
                            End With
                        End If
                End Select
            Next
        Catch ex
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Formation tables are indexed 1..SQDB_N_FORMATION and by spot 1..8 (or 1..4), so row and
    ''' column 0 stay unused.
    ''' </summary>
    Public Const SQDB_N_FORMATION As Integer = 26

    Public SqdbFormX(SQDB_N_FORMATION, 8) As Int16
    Public SqdbFormY(SQDB_N_FORMATION, 8) As Int16

    Public SqdbFormationName(SQDB_N_FORMATION) As String

    ''' <summary>
    ''' Holds -1, 0 or +1 per formation and spot 1..4: the direction that spot's label is pushed
    ''' from its dancer.
    ''' </summary>
    Private SqdbFormAceyX(SQDB_N_FORMATION, 4) As Int16
    Private SqdbFormAceyY(SQDB_N_FORMATION, 4) As Int16

    Public Sub SqdbFormationInit()

        Dim i As Int16
        Dim j As Int32

        Dim xline As String = String.Empty
        Dim yline As String = String.Empty
        Dim acex As String = String.Empty
        Dim acey As String = String.Empty
        Dim dx As Int16
        Dim ex As Exception

        Try
            '   1) names and facing directions, in formation
            SqdbFormationName(1) = "A: Tidal Setup (1x8)"
            SqdbFormationName(2) = "B: Columns/Lines (2x4)"
            SqdbFormationName(3) = "C: 1/4 Tag-setup"
            SqdbFormationName(4) = "D: Twin Diamonds"
            ' Chr(34) puts a double quote into the name.
            SqdbFormationName(5) = "E: " & Chr(34) & "O" & Chr(34) & "/Alamo Ring"
            SqdbFormationName(6) = "F: Butterfly"
            SqdbFormationName(7) = "G: Galaxy"
            SqdbFormationName(8) = "H: Hourglass"
            SqdbFormationName(9) = "I: Thar/Promenade"
            SqdbFormationName(10) = "J: Pt-to-Pt Diamonds"
            SqdbFormationName(11) = "K: " & Chr(34) & "H" & Chr(34)
            SqdbFormationName(12) = "L: " & Chr(34) & "I" & Chr(34)
            SqdbFormationName(13) = "M: Column Circ 1 & 1/2"
            SqdbFormationName(14) = "N: Parallelogram \"
            SqdbFormationName(15) = "O: Parallelogram /"
            SqdbFormationName(16) = "P: 12-Matrix Offset \"
            SqdbFormationName(17) = "Q: 12-Matrix Offset /"
            SqdbFormationName(18) = "R: 16-Matrix Offset"
            SqdbFormationName(19) = "S: Blocks \"
            SqdbFormationName(20) = "T: Blocks /"
            SqdbFormationName(21) = "U: C-1 Phantom #1"
            SqdbFormationName(22) = "V: C-1 Phantom #2"
            SqdbFormationName(23) = "W: Acey Deucey 1 & 1/2"
            SqdbFormationName(24) = "X: Phantom Tandem \"
            SqdbFormationName(25) = "Y: Phantom Tandem /"
            SqdbFormationName(SQDB_N_FORMATION) = "Z: O.R. Diamonds"
            '   2) dancer locations, both dancers from same line of dance
            For i = 1 To SQDB_N_FORMATION
                ' A formation number with no Case here keeps the previous formation's strings,
                ' since they are not cleared on each pass.
                Select Case i
                    Case 1
                        xline = " -7, -5, -3, -1,  1,  3,  5,  7"
                        yline = "  0,  0,  0,  0,  0,  0,  0,  0"
                        acex = "    "
                        acey = "----"
                    Case 2
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  1,  1, -1, -1,  1,  1, -1, -1"
                        acex = "    "
                        acey = "--++"
                    Case 3
                        xline = " -3, -1, -1,  1, -1,  1,  1,  3"
                        yline = "  0,  0, -2, -2,  2,  2,  0,  0"
                        acex = "    "
                        acey = "++++"
                    Case 4
                        xline = " -3, -2, -1, -2,  2,  1,  2,  3"
                        yline = "  0,  2,  0, -2,  2,  0, -2,  0"
                        acex = "    "
                        acey = "--++"
                    Case 5
                        xline = " -3, -1,  1,  3, -3, -1,  1,  3"
                        yline = "  1,  3,  3,  1, -1, -3, -3, -1"
                        acex = "    "
                        acey = "----"
                    Case 6
                        xline = " -3, -1,  1,  3, -3, -1,  1,  3"
                        yline = "  3,  1,  1,  3, -3, -1, -1, -3"
                        acex = "    "
                        acey = "----"
                    Case 7
                        xline = " -3, -1,  0,  1, -1,  0,  1,  3"
                        yline = "  0,  1,  3,  1, -1, -3, -1,  0"
                        acex = "    "
                        acey = "----"
                    Case 8
                        xline = " -2, -1,  0,  1, -1,  0,  1,  2"
                        yline = "  0,  3,  1,  3, -3, -1, -3,  0"
                        acex = "    "
                        acey = "----"
                    Case 9
                        xline = " -3, -1,  0,  0,  0,  0,  1,  3"
                        yline = "  0,  0,  3,  1, -1, -3,  0,  0"
                        acex = "  ++"
                        acey = "--  "
                    Case 10
                        xline = " -5, -3, -1, -3,  3,  1,  3,  5"
                        yline = "  0,  1,  0, -1,  1,  0, -1,  0"
                        acex = "    "
                        acey = "---+"
                    Case 11
                        xline = " -3, -3, -3, -1,  1,  3,  3,  3"
                        yline = "  2,  0, -2,  0,  0,  2,  0, -2"
                        acex = "--- "
                        acey = "   +"
                    Case 12
                        xline = " -5, -5, -3, -1,  1,  3,  5,  5"
                        yline = "  1, -1,  0,  0,  0,  0,  1, -1"
                        acex = "--  "
                        acey = "  ++"
                    Case 13
                        xline = " -4, -2,  0,  2, -2,  0,  2,  4"
                        yline = "  0,  1,  1,  1, -1, -1, -1,  0"
                        acex = "    "
                        acey = "----"
                    Case 14
                        xline = " -5, -3, -1,  1, -1,  1,  3,  5"
                        yline = "  1,  1,  1,  1, -1, -1, -1, -1"
                        acex = "    "
                        acey = "----"
                    Case 15
                        xline = " -5, -3, -1,  1, -1,  1,  3,  5"
                        yline = " -1, -1, -1, -1,  1,  1,  1,  1"
                        acex = "    "
                        acey = "++++"
                    Case 16
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  2,  2,  0,  0,  0,  0, -2, -2"
                        acex = "    "
                        acey = "--++"
                    Case 17
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  0,  0, -2, -2,  2,  2,  0,  0"
                        acex = "    "
                        acey = "--++"
                    Case 18
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  3,  3,  1,  1, -1, -1, -3, -3"
                        acex = "    "
                        acey = "--++"
                    Case 19
                        xline = " -3, -1,  1,  3, -3, -1,  1,  3"
                        yline = "  3,  1,  3,  1, -1, -3, -1, -3"
                        acex = "    "
                        acey = "----"
                    Case 20
                        xline = " -3, -1,  1,  3, -3, -1,  1,  3"
                        yline = "  1,  3,  1,  3, -3, -1, -3, -1"
                        acex = "    "
                        acey = "----"
                    Case 21
                        xline = " -2, -2,  1,  3, -3, -1,  2,  2"
                        yline = "  3,  1,  2,  2, -2, -2, -1, -3"
                        acex = "--  "
                        acey = "  --"
                    Case 22
                        xline = " -3, -1,  2,  2, -2, -2,  1,  3"
                        yline = "  2,  2,  3,  1, -1, -3, -2, -2"
                        acex = "  ++"
                        acey = "--  "
                    Case 23
                        xline = " -5, -3, -1,  0,  0,  1,  3,  5"
                        yline = "  0,  0,  0,  2, -2,  0,  0,  0"
                        acex = "    "
                        acey = "----"
                    Case 24
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  3,  3, -1, -1,  1,  1, -3, -3"
                        acex = "    "
                        acey = "----"
                    Case 25
                        xline = " -3, -1, -3, -1,  1,  3,  1,  3"
                        yline = "  1,  1, -3, -3,  3,  3, -1, -1"
                        acex = "    "
                        acey = "----"
                    Case 26
                        xline = " -5, -3, -1,  1, -1,  1,  3,  5"
                        acex = "    "
                        acey = "----"
                        yline = "  0,  0,  1,  1, -1, -1,  0,  0"
                End Select

                ' Each coordinate string is a fixed grid. Value j sits in the three characters
                ' starting at (j - 1) * 4 + 1, so a shifted comma misreads every later value.
                ' Example: j = 2 reads " -5" from characters 5..7.
                For j = 1 To 8
                    SqdbFormX(i, j) = ValInt16(Mid(xline, (j - 1) * 4 + 1, 3))
                    ' Y is negated because screen rows grow downward, so a table y of 1 lands
                    ' above y 0.
                    SqdbFormY(i, j) = -Val(Mid(yline, (j - 1) * 4 + 1, 3))
                Next
                For j = 1 To 4
                    ' One character per spot 1..4: "-" gives -1, "+" gives +1, and a space or
                    ' anything else gives 0.
                    Select Case Mid(acex, j, 1)
                        Case "-"
                            dx = -1
                        Case "+"
                            dx = +1
                        Case Else
                            dx = 0
                    End Select
                    SqdbFormAceyX(i, j) = dx
                    Select Case Mid(acey, j, 1)
                        Case "-"
                            dx = -1
                        Case "+"
                            dx = +1
                        Case Else
                            dx = 0
                    End Select
                    SqdbFormAceyY(i, j) = dx
                Next
            Next
        Catch ex
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Item data is the 1-based formation number, which SqdbUpdatePermDep selects with NewFormation
    ''' + 1.
    ''' </summary>
    Sub SqdbFormationPopulateComboBox(ByRef comboFormation As ComboBox)
        Try
            Call ComboBoxPopulateBegin(comboFormation)
            For i As Integer = 1 To SQDB_N_FORMATION
                Call ComboBoxAddItem(comboFormation, SqdbFormationName(i), i)
            Next
            Call ComboBoxPopulateEnd(comboFormation)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
