Option Compare Text

Imports csds2
Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ShowFlag As Boolean
        Try
            SetPictureRout.FormSetIcon(Me, 153)
            ExtraDisplayFlag = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
            PictureBox8.Visible = False
            PictureBox9.Visible = False
            PanelExplodingInner.Visible = False
            PanelExplodingInner.BackColor = ExplodingColorDisabled
            PanelKaleidoExtra.Visible = False
            ' -1 marks "not yet known". Progressive squares leave it at -1 and use ProgStateData
            ' instead.
            NSet = -1
            cmdHexAdjust.Visible = False
            cmdHexAdjust.Enabled = False
            Select Case PassedSeqType
                Case 6
                    NSet = 4
                    NDancer = 8
                    WhatStr = "Kaleidoscope Squares - Hollis"
                    PanelKaleidoExtra.Visible = True
                    cmdWaveCirc.Visible = False
                    ExtraDisplayFlag = True
                Case 8
                    NSet = 4
                    NDancer = 8
                    WhatStr = "Kaleidoscope Squares - Brandt"
                    cmdWaveCirc.Visible = False
                    ExtraDisplayFlag = True
                Case 9
                    NSet = 4
                    NDancer = 4
                    WhatStr = "Tandem Squares"
                    ExtraDisplayFlag = True
                Case 7
                    NDancer = 8
                    WhatStr = "Progressive Squares"
                    ' Row count is limited to 1 to 8 (default 2), columns to 1 to 12 (default 3).
                    NRow = RegistryX.RegistryReadInt32WithRange(REG_PROGSQR_NROW, 1, 8, 2)
                    NCol = RegistryX.RegistryReadInt32WithRange(REG_PROGSQR_NCOL, 1, 12, 3)
                    AfterProgressiveGetNRowNCol(NRow, NCol)
                    PictureBox1.Visible = False
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                    cmdWaveCirc.Visible = False
                    ExtraDisplayFlag = True
                Case 10
                    NDancer = 4
                    WhatStr = "Contra - Becket"
                    ' Contra box count is limited to 2 to 16, default 5.
                    NSet = RegistryX.RegistryReadInt32WithRange(REG_PROGSQR_CONTRA_BECKET_NBOX, 2, 16, 5)
                    AfterContraGetNBox(NSet)
                    PictureBox1.Visible = False
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                Case 11
                    NDancer = 4
                    WhatStr = "Contra - Improper"
                    NSet = RegistryX.RegistryReadInt32WithRange(REG_PROGSQR_CONTRA_IMPROPER_NBOX, 2, 16, 5)
                    AfterContraGetNBox(NSet)
                    PictureBox1.Visible = False
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                Case 13
                    NSet = 1
                    NDancer = 12
                    WhatStr = "Hex Squares"
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                    ' Single-set layouts have nothing to move on to.
                    cmdMoveOn.Visible = False
                    cmdWaveCirc.Visible = False
                Case 14
                    NSet = 1
                    NDancer = 6
                    WhatStr = "Triangle Squares"
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                    cmdMoveOn.Visible = False
                    cmdWaveCirc.Visible = False
                Case 15
                    NSet = 1
                    NDancer = 12
                    WhatStr = "Six-Couple Rectangle"
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                    cmdMoveOn.Visible = False
                    cmdWaveCirc.Visible = False
                Case 16
                    NSet = 4
                    NDancer = 8
                    WhatStr = "Exploding Squares"
                    cmdMoveOn.Visible = True
                    cmdWaveCirc.Visible = False
                    ExplodingState = EnumExplodingState.NONE
                    ExtraDisplayFlag = True
                Case 12
                    NDancer = 4
                    WhatStr = "Sicilian Circle"
                    ' A Sicilian circle needs 3 to 20 boxes, default 6.
                    NSet = RegistryX.RegistryReadInt32WithRange(REG_PROGSQR_SICILIAN_NBOX, 3, 20, 6)
                    AFterSicilianCircleGetNBox(NSet)
                    PictureBox1.Visible = False
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    PictureBox4.Visible = False
                Case Else
                    WhatStr = "Unknown PassedSeqType=" & CStr(PassedSeqType)
            End Select
            mnuExtraColors.Visible = ExtraDisplayFlag
            mnuExtraIdentifiers.Visible = ExtraDisplayFlag
            mnuDashBefExtraColors.Visible = ExtraDisplayFlag
            ExtraColorsFlag = RegistryX.RegistryReadBoolean(REG_PROGSQR_EXTRA_COLORS, False)
            MenuRout.MenuCheckItem(mnuExtraColors, ExtraColorsFlag)
            ExtraIdentifiersFlag = RegistryX.RegistryReadBoolean(REG_PROGSQR_EXTRA_IDENTIFIERS, False)
            MenuRout.MenuCheckItem(mnuExtraIdentifiers, ExtraIdentifiersFlag)
            ' If MeAbortFlag was set during the layout setup above, the form closes before any
            ' further setup.
            If MeAbortFlag Then
                Close()
                Exit Sub
            End If
            panelDone.BackColor = Color.Transparent
            ' The drawing canvas is used only for the Sicilian circle.
            PictureCanvas.Visible = (PassedSeqType = 12)
            PictureCanvas.BackColor = BackColor
            ' NSet is still -1 for progressive squares (their sets are ProgStateData) and for an
            ' unknown PassedSeqType, so StateData is never dimensioned in those cases.
            If NSet > 0 Then
                If PassedSeqType = 16 Then
                    ' Exploding squares need nine records (the four sets, four more after everyone
                    ' moves on, and one inner square), whatever NSet is.
                    ReDim StateData(9)
                Else
                    ' Indices run from 0 to NSet, but only 1 to NSet are used.
                    ReDim StateData(NSet)
                End If
            End If
            rtfProcessed.Text = String.Empty
            rtfEditBuffer.Text = String.Empty
            lblHeader.Text = String.Empty
            lblNLines.Text = String.Empty
            ' Font name, font size and dancer size are stored separately for each layout, e.g. key
            ' "ProgSqFontSize7" for progressive squares.
            MeFontName = RegistryX.RegistryReadString(REG_FONT_NAME & PassedSeqType.ToString(), "Microsoft Sans Serif")
            MeFontSize = RegistryX.RegistryReadFontsize(REG_FONT_SIZE & PassedSeqType.ToString(), 10.0F)
            rtfProcessed.Font = FontRout.FontChangeNameSize(rtfProcessed.Font, MeFontName, MeFontSize)
            rtfEditBuffer.Font = rtfProcessed.Font
            ' Dancer size is limited to 12 to 140, default 26.
            DancerSize = RegistryX.RegistryReadInt32WithRange(REG_DANCER_SIZE & PassedSeqType.ToString(), 12, 140, 26)
            PanelBottom.BackColor = BackColor
            PanelKaleidoExtra.BackColor = BackColor
            LastSavedText = String.Empty
            UpdateModified(2)
            ShowFlag = (PassedSeqType = 6)
            cmd13Trade.Visible = ShowFlag
            cmd24Trade.Visible = ShowFlag
            ShowFlag = (PassedSeqType = 9)
            cmd1Trade.Visible = ShowFlag
            cmd2Trade.Visible = ShowFlag
            ShowFlag = (PassedSeqType = 10 Or PassedSeqType = 11 Or PassedSeqType = 12)
            cmdContraNew.Visible = ShowFlag
            cmdContraShow.Visible = ShowFlag
            mnuNumberOfBoxes.Visible = ShowFlag
            If ShowFlag Then
                mnuDashNSet.Visible = True
            End If
            ShowFlag = (PassedSeqType = 7)
            mnuNumberOfRowsAndColumns.Visible = ShowFlag
            If ShowFlag Then
                mnuDashNSet.Visible = True
            End If
            ' The get-out search is offered only for the Brandt kaleidoscope, progressive and
            ' exploding layouts.
            CanSearchForGetoutFlag = (PassedSeqType = 8 Or PassedSeqType = 7 Or PassedSeqType = 16)
            mnuFindGetout.Visible = CanSearchForGetoutFlag
            mnuAddToDance.Enabled = False
            ' PassedSeqDbName must not be Nothing here, or .Length throws and the rest of the load
            ' is skipped. A sequence opened from the database is written back through Add to
            ' Dance, so the save-as-new options are hidden.
            If PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0 Then
                mnuSaveToSequenceDatabase.Visible = False
                mnuSeqDatabaseWriteNewSeq2.Visible = False
                mnuAddToDance.Enabled = True
            End If
            ToolbarInitialize()
            MeClearAll(True)
            InProgressControl1.ViaFormLoad()
            InProgressControl1.Visible = False
            LoadedFlag = True
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
            ' Read last, once the form is fully set up and its saved size and position are
            ' restored. GetMaxLevel runs before SeqDatabaseRead.
            If PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0 Then
                GetMaxLevel()
                SeqDatabaseRead()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeAddCall(ByVal PassedCallName As String) As Boolean
        Dim FoundInfo As ExecuteCall1X.FoundInfoRecord
        Dim NHandl, ParseValue As Integer
        Dim ParseFlag, ParseOk As Boolean
        Dim CallName As String
        Dim Handl(20) As Short
        Dim ParseMsg As String = String.Empty
        Dim i, iCol, iRow, j As Integer
        Dim CoupleNum As Integer
        Dim NewState As DatabaseCsdsX.StateDataRecord
        Dim NTok As Integer
        Dim SetOk As Boolean
        ' Indices 0 to NDancer; dancers are numbered from 1.
        Dim SaveCouple(NDancer) As Integer
        Dim AddOk As Boolean = False
        Dim ECR As ExecuteCall1X.ExecuteCallRecord
        Dim TokHandl() As Short
        Dim NTokLeft, iSet As Integer
        Try
            ' An empty call name leaves every state untouched and returns False.
            If PassedCallName.Length <= 0 Then Exit Try
            CallName = PassedCallName
            ' Tandem squares name only couples 1 and 2.
            If PassedSeqType = 9 Then
                ReplaceSubstringX.ReplaceSubstring(CallName, "Ones", "Couple #1", 3)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Twos", "Couple #2", 3)
            Else
                ' "X And" is shortened to "X &" first, because the pair patterns below only match
                ' the "&" form.
                ReplaceSubstringX.ReplaceSubstring(CallName, "Ones And", "Ones &", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Twos And", "Twos &", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Threes And", "Threes &", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Ones & Twos", "Couple #1 and Couple #2", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Ones & Fours", "Couple #1 and Couple #4", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Twos & Threes", "Couple #2 and Couple #3", 2)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Threes & Fours", "Couple #3 and Couple #4", 2)
                ' Hollis kaleidoscope keeps couples 1 and 3 (or 2 and 4) as separate couples. The
                ' other layouts turn these pairs into Heads and Sides.
                If PassedSeqType = 6 Then
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Ones & Threes", "Couple #1 and Couple #3", 2)
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Twos & Fours", "Couple #2 and Couple #4", 2)
                Else
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Ones & Threes", "Heads", 2)
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Twos & Fours", "Sides", 2)
                End If
            End If
            Csds2X.AbbreviationDatabase.CapFormatLine(CallName, SsMaxLevelIndex, 3)
            PARSCNAMX.ParseCallName(CallName, NHandl, Handl, ParseValue, ParseOk, ParseMsg, ParseFlag, 9)
            If Not ParseOk Then Exit Try
            ' The Hollis kaleidoscope and tandem layouts may use asymmetric calls; every other
            ' layout refuses them before anything is danced.
            Select Case PassedSeqType
                Case 6, 9
                Case Else
                    If Csds2X.ListDatabase.HandleListIsAsymmetric(Handl, NHandl) Then
                        MyMsgBox2X.MyMsgBox2NoReturn("Asymmetric calls not allowed", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                        Exit Try
                    End If
            End Select
            ' If parsing gives no handles, nothing is danced, but the line is still added to the
            ' grid below.
            If NHandl > 0 Then
                ECR = ExecuteCall1X.ExecuteCallInit(WhatStr)
                Select Case PassedSeqType
                    Case 6, 8, 9
                        ' FourSetAddCall stops at the first set that fails. Sets before it keep
                        ' their new positions and later sets are not run.
                        SetOk = FourSetAddCall(ECR, Handl, NHandl, 1, 4)
                        If Not SetOk Then Exit Try
                    Case 16
                        ' For exploding squares, the state picks which records are danced: sets 1
                        ' to 4 until all have moved on, then 5 to 8, then record 9 for the inner
                        ' square.
                        Select Case ExplodingState
                            Case EnumExplodingState.NONE, EnumExplodingState.HEADS_MOVED_ON, EnumExplodingState.SIDES_MOVED_ON
                                SetOk = FourSetAddCall(ECR, Handl, NHandl, 1, 4)
                                If Not SetOk Then Exit Try
                            Case EnumExplodingState.ALL_MOVED_ON
                                SetOk = FourSetAddCall(ECR, Handl, NHandl, 5, 8)
                                If Not SetOk Then Exit Try
                            Case EnumExplodingState.INNER_SQUARE
                                SetOk = FourSetAddCall(ECR, Handl, NHandl, 9, 9)
                                If Not SetOk Then Exit Try
                            Case Else
                                MsgBox("Exploding NOT YET implemented")
                                Exit Try
                        End Select
                    Case 7
                        With InProgressControl1
                            .IpMessage = "Executing " & CallName & "..."
                            .HourglassCursor = True
                            .CancelButtonVisible = False
                            .GaugeVisible = False
                            .Visible = True
                            .BeginControl()
                        End With
                        With ProgStateData(1, 1)
                            For i = 1 To NDancer
                                SaveCouple(i) = .Couple(i)
                                ' Couple numbers are folded into 1 to 4 so the engine sees one
                                ' ordinary square, e.g. couple 7 becomes 3 and couple 8 becomes 4.
                                ' The real numbers are kept in SaveCouple and written back after
                                ' the call, on both success and failure.
                                CoupleNum = SaveCouple(i) Mod 4
                                If CoupleNum = 0 Then
                                    CoupleNum = 4
                                End If
                                .Couple(i) = Convert.ToInt16(CoupleNum)
                            Next
                            ' Two dancers folded to the same couple number and sex would clash, so
                            ' the first of the pair is moved two couples on, e.g. 3 becomes 1 and
                            ' 2 becomes 4. A dancer already moved is not checked again against
                            ' earlier dancers.
                            For i = 1 To NDancer - 1
                                For j = i + 1 To NDancer
                                    If .Couple(i) = .Couple(j) AndAlso .Sex(i) = .Sex(j) Then
                                        .Couple(i) = (.Couple(i) + 2S) Mod 4S
                                        If .Couple(i) = 0 Then
                                            .Couple(i) = 4
                                        End If
                                    End If
                                Next
                            Next
                        End With
                        NewState = New DatabaseCsdsX.StateDataRecord
                        NewState.Initialize()
                        ' Only the first square is danced. Its facing, X, Y and CircularFlag are
                        ' then copied to every other cell, while each cell keeps its own Couple
                        ' and Sex values.
                        ExecuteCall1X.ExecuteCall(ECR, ProgStateData(1, 1), NewState, Handl, NHandl, FoundInfo, ExecuteCall1X.XEQ.CLEAR)
                        If Not FoundInfo.FoundFlag Then
                            InProgressControl1.EndControl()
                            InProgressControl1.Visible = False
                            For i = 1 To NDancer
                                ProgStateData(1, 1).Couple(i) = Convert.ToInt16(SaveCouple(i))
                            Next
                            Exit Try
                        End If
                        ' The progressive layout needs the result to stay symmetric. An asymmetric
                        ' ending is refused and the first square keeps its original state.
                        If Not CHKFSYMX.FormationIsSymmetric(NewState, 2) Then
                            InProgressControl1.EndControl()
                            InProgressControl1.Visible = False
                            For i = 1 To NDancer
                                ProgStateData(1, 1).Couple(i) = Convert.ToInt16(SaveCouple(i))
                            Next
                            MsgBox(CallName & vbCrLf & vbCrLf & "Call not allowed - gives asymmetric ending formation")
                            Exit Try
                        End If
                        ' Keeps the snapshot index from the most recent successful execution only.
                        LastSnapshotRecordIndex = FoundInfo.FoundSnapshotRecIndex
                        ' The new state replaces the first square only after both checks pass. Its
                        ' couple numbers are then reset to the saved ones.
                        ProgStateData(1, 1) = NewState
                        For i = 1 To NDancer
                            ProgStateData(1, 1).Couple(i) = Convert.ToInt16(SaveCouple(i))
                        Next
                        For iRow = 1 To NRow
                            For iCol = 1 To NCol
                                If iRow = 1 And iCol = 1 Then Continue For
                                With ProgStateData(iRow, iCol)
                                    For i = 1 To NDancer
                                        .Facing(i) = ProgStateData(1, 1).Facing(i)
                                        .X(i) = ProgStateData(1, 1).X(i)
                                        .Y(i) = ProgStateData(1, 1).Y(i)
                                    Next
                                    .CircularFlag = ProgStateData(1, 1).CircularFlag
                                End With
                            Next
                        Next
                        InProgressControl1.EndControl()
                        InProgressControl1.Visible = False
                    Case 10, 11, 12
                        With InProgressControl1
                            .IpMessage = "Executing " & CallName & "..."
                            .HourglassCursor = True
                            .CancelButtonVisible = False
                            .GaugeVisible = False
                            .Visible = True
                            .BeginControl()
                        End With
                        ' Working copy of the handles, indexed from 1, so the caller's Handl is
                        ' left unchanged.
                        ReDim TokHandl(NHandl)
                        NTokLeft = NHandl
                        For i = 1 To NTokLeft
                            TokHandl(i) = Handl(i)
                        Next
                        Do While NTokLeft > 0
                            ' A contra token is always handled by itself through ContraMoveOn,
                            ' never by ExecuteCall. A failure returns False at once, and tokens
                            ' already applied stay applied.
                            If TokenIsContraCall(TokHandl(1)) Then
                                ' NTok is how many tokens this pass uses up.
                                NTok = 1
                                AddOk = ContraMoveOn(TokHandl(1))
                                If Not AddOk Then
                                    InProgressControl1.EndControl()
                                    InProgressControl1.Visible = False
                                    Exit Try
                                End If
                            Else
                                NTok = NTokLeft
                                ' The list is scanned from the end, so NTok ends as one less than
                                ' the position of the first contra token. For tokens A, B, contra
                                ' C, D, the run A B goes to every box, then C is handled alone,
                                ' then D.
                                For i = NTokLeft To 1 Step -1
                                    If TokenIsContraCall(TokHandl(i)) Then
                                        NTok = i - 1
                                    End If
                                Next
                                For iSet = 1 To NSet
                                    With StateData(iSet)
                                        For i = 1 To NDancer
                                            SaveCouple(i) = .Couple(i)
                                            CoupleNum = SaveCouple(i) Mod 4
                                            If CoupleNum = 0 Then
                                                CoupleNum = 4
                                            End If
                                            .Couple(i) = Convert.ToInt16(CoupleNum)
                                        Next
                                        For i = 1 To NDancer - 1
                                            For j = i + 1 To NDancer
                                                If .Couple(i) = .Couple(j) AndAlso .Sex(i) = .Sex(j) Then
                                                    .Couple(i) = (.Couple(i) + 2S) Mod 4S
                                                    If .Couple(i) = 0 Then
                                                        .Couple(i) = 4
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End With
                                    NewState = New DatabaseCsdsX.StateDataRecord
                                    NewState.Initialize()
                                    ExecuteCall1X.ExecuteCall(ECR, StateData(iSet), NewState, TokHandl, NTok, FoundInfo, ExecuteCall1X.XEQ.CLEAR)
                                    ' A failure in one box stops the whole call. Earlier boxes,
                                    ' and earlier runs of tokens, keep their new positions.
                                    If Not FoundInfo.FoundFlag Then
                                        InProgressControl1.EndControl()
                                        InProgressControl1.Visible = False
                                        For i = 1 To NDancer
                                            StateData(iSet).Couple(i) = Convert.ToInt16(SaveCouple(i))
                                        Next
                                        Exit Try
                                    End If
                                    LastSnapshotRecordIndex = FoundInfo.FoundSnapshotRecIndex
                                    StateData(iSet) = NewState
                                    For i = 1 To NDancer
                                        StateData(iSet).Couple(i) = Convert.ToInt16(SaveCouple(i))
                                    Next
                                Next
                            End If
                            ' Used tokens are shifted off the front so TokHandl(1) is always the
                            ' next token to handle.
                            NTokLeft -= NTok
                            For i = 1 To NTokLeft
                                TokHandl(i) = TokHandl(i + NTok)
                            Next
                        Loop
                        InProgressControl1.EndControl()
                        InProgressControl1.Visible = False
                    ' Hex, triangle and six-couple layouts have a single record, danced as is,
                    ' with no couple folding.
                    Case 13, 14, 15
                        With InProgressControl1
                            .IpMessage = "Executing " & CallName & "..."
                            .HourglassCursor = True
                            .CancelButtonVisible = False
                            .GaugeVisible = False
                            .Visible = True
                            .BeginControl()
                        End With
                        NewState = New DatabaseCsdsX.StateDataRecord
                        NewState.Initialize()
                        ExecuteCall1X.ExecuteCall(ECR, StateData(1), NewState, Handl, NHandl, FoundInfo, ExecuteCall1X.XEQ.CLEAR)
                        If Not FoundInfo.FoundFlag Then
                            InProgressControl1.EndControl()
                            InProgressControl1.Visible = False
                            Exit Try
                        End If
                        LastSnapshotRecordIndex = FoundInfo.FoundSnapshotRecIndex
                        StateData(1) = NewState
                        InProgressControl1.EndControl()
                        InProgressControl1.Visible = False
                End Select
            End If
            ' Reached only after every set or box has taken the call, so the grid line and the
            ' positions agree.
            CallName = RemoveParenX.RemoveParentheses(CallName.Replace("$", "").Replace("%", ""), RemoveParenX.ParenType.NORMAL)
            If PassedSeqType = 9 Then
                ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #1", "Ones", 3)
                ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #2", "Twos", 3)
            Else
                If InStr(CallName, "Heads") > 0 Then
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Ones And", "Ones &", 3)
                    Select Case PassedSeqType
                        Case 6
                            ReplaceSubstringX.ReplaceSubstring(CallName, "Heads", "Ones & Threes", 3)
                    End Select
                ElseIf InStr(CallName, "Sides") > 0 Then
                    ReplaceSubstringX.ReplaceSubstring(CallName, "Twos And", "Twos &", 3)
                    Select Case PassedSeqType
                        Case 6
                            ReplaceSubstringX.ReplaceSubstring(CallName, "Sides", "Twos & Fours", 3)
                    End Select
                End If
                Select Case PassedSeqType
                    Case 6
                        ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #1", "Ones", 3)
                        ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #2", "Twos", 3)
                        ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #3", "Threes", 3)
                        ReplaceSubstringX.ReplaceSubstring(CallName, "Couple #4", "Fours", 3)
                End Select
            End If
            MeGridAddLine(CallName)
            MeDisplayPosition()
            rtfEditBuffer.Text = String.Empty
            UpdateModified(3)
            AddOk = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Focus goes back to the edit buffer even when the call failed, so the caller can edit and
        ' retry.
        Misc.SetFocusTo(rtfEditBuffer)
        Return AddOk
    End Function

    ''' <summary>
    ''' Runs the call on StateData(BegIndex) to StateData(EndIndex) inclusive, so both must lie
    ''' inside StateData's bounds. Couple numbers are folded to 1 to 4 here but, unlike the
    ''' progressive and contra paths, same-sex duplicates are not moved.
    ''' </summary>
    Private Function FourSetAddCall(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef Handl() As Short, ByVal NHandl As Integer, Optional ByVal BegIndex As Integer = 1, Optional ByVal EndIndex As Integer = 4) As Boolean
        Dim FoundInfo As ExecuteCall1X.FoundInfoRecord
        Dim AddOk As Boolean
        Dim i, iSet, CoupleNum As Integer
        Dim NewState As DatabaseCsdsX.StateDataRecord
        ' Sized by the form's NDancer, while the loops below use each record's own NDancer. That
        ' count must not be larger than the form's.
        Dim SaveCouple(NDancer) As Integer
        Try
            MousePointerX.MousePush(Me, True)
            For iSet = BegIndex To EndIndex
                ' Returns False on the first set the call cannot be done from, after restoring
                ' that set's couple numbers.
                For i = 1 To StateData(iSet).NDancer
                    SaveCouple(i) = StateData(iSet).Couple(i)
                    CoupleNum = SaveCouple(i) Mod 4
                    If CoupleNum = 0 Then
                        CoupleNum = 4
                    End If
                    StateData(iSet).Couple(i) = Convert.ToInt16(CoupleNum)
                Next
                NewState = New DatabaseCsdsX.StateDataRecord
                NewState.Initialize()
                ExecuteCall1X.ExecuteCall(ECR, StateData(iSet), NewState, Handl, NHandl, FoundInfo, ExecuteCall1X.XEQ.CLEAR)
                If Not FoundInfo.FoundFlag Then
                    MousePointerX.MousePop(Me)
                    For i = 1 To StateData(iSet).NDancer
                        StateData(iSet).Couple(i) = Convert.ToInt16(SaveCouple(i))
                    Next
                    Return False
                End If
                LastSnapshotRecordIndex = FoundInfo.FoundSnapshotRecIndex
                StateData(iSet) = NewState
                For i = 1 To StateData(iSet).NDancer
                    StateData(iSet).Couple(i) = Convert.ToInt16(SaveCouple(i))
                Next
            Next
            MousePointerX.MousePop(Me)
            AddOk = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            Return False
        End Try
        Return AddOk
    End Function

    Private Sub cmdMoveOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveOn.Click
        Dim MoveOk As Boolean = MoveOn()
    End Sub
End Class
