Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

#Region "declarations"

    Private Const NORMAL_MOVE_ON As String = "<Move On>"
    Private Const LINES_MOVE_ON As String = "<Lines Move On>"

    'for waves/ columns:

    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents panelDone As System.Windows.Forms.Panel
    Public WithEvents rtfProcessed As System.Windows.Forms.RichTextBox
    Public WithEvents lblNLines As System.Windows.Forms.Label
    Public WithEvents lblHeader As System.Windows.Forms.Label
    Public WithEvents panelEditHelp As System.Windows.Forms.Panel

#End Region
#Region "Exploding Square"
    ''' <summary>
    ''' Moves the dancers at Y = ±Depth out to Y = ±3 in every set. The ones that change set get new
    ''' X and Facing values.
    ''' </summary>
    Private Sub ExplodingMoveOnHeads(ByVal Depth As Integer)
        'move on to a heads 1st go round
        Try
            Dim i As Integer
            Dim j As Integer

            'first, move on heads
            Dim I1 As Integer
            Dim I2 As Integer
            Dim T1 As Integer
            Dim T2 As Integer

            Dim I3 As Integer
            Dim I4 As Integer
            Dim T3 As Integer
            Dim T4 As Integer

            Dim SimpleState(4) As StateDataRecord


            For i = 1 To 4
                ' Dancers are looked up in this pre-move copy. Otherwise a dancer already moved
                ' within this loop could be found again at its new spot and moved twice.
                SimpleState(i) = CopyOfStateDataRecord(StateData(i)) 'make a working copy
            Next i

            ' Sets are paired 1 with 4 and 2 with 3. Dancers at (±1, Depth) and (±1, -Depth) trade
            ' places across each pair, and the X sign flips when they do.
            For i = 1 To 2  'for each side
                If i = 1 Then
                    j = 4
                Else
                    j = 3
                End If

                I1 = StateDataFindDancerAtXY(SimpleState(i), -1, -Depth)
                I2 = StateDataFindDancerAtXY(SimpleState(i), 1, -Depth)
                T1 = StateDataFindDancerAtXY(SimpleState(i), -1, Depth)
                T2 = StateDataFindDancerAtXY(SimpleState(i), 1, Depth)

                T3 = StateDataFindDancerAtXY(SimpleState(j), -1, Depth)
                T4 = StateDataFindDancerAtXY(SimpleState(j), 1, Depth)
                I3 = StateDataFindDancerAtXY(SimpleState(j), -1, -Depth)
                I4 = StateDataFindDancerAtXY(SimpleState(j), 1, -Depth)

                'set both sides symmetrically
                With StateData(i)
                    .X(T1) = 1
                    .Y(T1) = 3
                    .Facing(T1) = 1

                    .X(T2) = -1
                    .Y(T2) = 3
                    .Facing(T2) = 1

                    .Y(I1) = -3
                    .Y(I2) = -3
                End With

                With StateData(j)
                    .X(I4) = -1
                    .Y(I4) = -3
                    .Facing(I4) = 3

                    .X(I3) = 1
                    .Y(I3) = -3
                    .Facing(I3) = 3

                    .Y(T3) = 3
                    .Y(T4) = 3
                End With
            Next i

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the dancers at X = ±Depth out to X = ±3. Inside each pair of sets, the ones turning in
    ''' take the partner set's new spots and facings.
    ''' </summary>
    Private Sub ExplodingMoveOnSides(ByVal Depth As Integer)
        'now move on from side 4th go round
        Try
            Dim I1 As Integer
            Dim I2 As Integer
            Dim T1 As Integer
            Dim T2 As Integer

            Dim I3 As Integer
            Dim I4 As Integer
            Dim T3 As Integer
            Dim T4 As Integer

            Dim i As Integer
            Dim j As Integer
            Dim SimpleState(4) As StateDataRecord

            For i = 1 To 4
                ' Same reason as in ExplodingMoveOnHeads: lookups must see positions from before
                ' any dancer in this step has moved.
                SimpleState(i) = CopyOfStateDataRecord(StateData(i)) 'make a working copy
            Next i

            'set both sides symmetrically
            For i = 1 To 4 Step 3 'leading end and trailing end
                If i = 1 Then
                    j = 2
                Else
                    j = 3
                End If
                I1 = StateDataFindDancerAtXY(SimpleState(i), -Depth, -1)        'left side
                I2 = StateDataFindDancerAtXY(SimpleState(i), Depth, -1)         'left side
                T1 = StateDataFindDancerAtXY(SimpleState(i), -Depth, 1)         'left side
                T2 = StateDataFindDancerAtXY(SimpleState(i), Depth, 1)          'left side

                T3 = StateDataFindDancerAtXY(SimpleState(j), -Depth, -1)       'right side
                T4 = StateDataFindDancerAtXY(SimpleState(j), Depth, -1)        'right side
                I3 = StateDataFindDancerAtXY(SimpleState(j), -Depth, 1)        'right side
                I4 = StateDataFindDancerAtXY(SimpleState(j), Depth, 1)         'right side

                'now set both sides
                With StateData(i)
                    .X(T1) = -3
                    .Y(T1) = -1
                    .Facing(T1) = 0

                    .X(I1) = -3
                    .Y(I1) = 1
                    .Facing(I1) = 0

                    .X(I2) = 3
                    .X(T2) = 3
                End With

                With StateData(j)
                    .X(T4) = 3
                    .Y(T4) = 1
                    .Facing(T4) = 2

                    .X(I4) = 3
                    .Y(I4) = -1
                    .Facing(I4) = 2

                    .X(T3) = -3
                    .X(I3) = -3
                End With
            Next i

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
#End Region
#Region "MoveOn"
    ''' <summary>
    ''' Returns True only when the formation matches ProgStateData(1, 1) and the beau spots pass the
    ''' sex check. Every refusal also shows a message.
    ''' </summary>
    Private Function SexesOkayForMoveOn(ByRef MoveStateData As StateDataRecord, ByRef IsBeau() As Boolean) As Boolean
        'returns true if you can safely move on to the next square
        Try
            Dim I As Integer
            Dim NCouple As Integer
            Dim NBoysMatched As Integer
            Dim NGirlsMatched As Integer
            Dim N As Integer

            'first, see if each dancer goes up to match a dancer in formation (X, Y and Facing must match)
            NCouple = 0  'increment this once for each couple that is matched
            NBoysMatched = 0    'increment this once for each boy that is matched
            NGirlsMatched = 0
            For I = 1 To NDancer
                For N = 1 To NDancer
                    If ProgStateData(1, 1).X(I) = MoveStateData.X(N) Then
                        If ProgStateData(1, 1).Y(I) = MoveStateData.Y(N) Then
                            If ProgStateData(1, 1).Facing(I) = MoveStateData.Facing(N) Then
                                NCouple += 1

                                If IsBeau(N) Then
                                    Select Case ProgStateData(1, 1).Sex(I)
                                        Case GenderConstants.BOY
                                            NBoysMatched += 1
                                        Case GenderConstants.GIRL
                                            NGirlsMatched += 1
                                    End Select
                                End If
                            End If
                        End If
                    End If
                Next N
            Next I

            ' Every dancer of the reference formation ProgStateData(1, 1) must find a dancer with
            ' equal X, Y and Facing. Otherwise the shapes differ and move on is refused.
            If NCouple <> NDancer Then
                'incorrect formation for <Move On>
                MoveOnError("Incorrect formation for move on")
                ' Exit Try falls through to the False result below, the same as an exception does.
                Exit Try
            End If

            ' Only sexes on beau spots are counted. Exactly two boys or exactly two girls there is
            ' taken as a mix of normal and half-sashayed couples.
            If NBoysMatched = 2 Or NGirlsMatched = 2 Then
                'incorrect formation for <Move On>
                Dim MsgStr As String
                MsgStr = "From this position, <Move On> would result in sex asymmetry." & vbCrLf & vbCrLf & "Couples must all be normal, or all couples must be half-sashayed."
                MoveOnError(MsgStr)
                Exit Try
            End If

            SexesOkayForMoveOn = True
            Exit Function

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        SexesOkayForMoveOn = False
    End Function

    Private Sub MoveOnError(ByVal MsgStr As String)
        MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Exclamation, "Move On Error", MyMsgBox2X.MMB2.ME, 8195, 0, 0, "", "", "")
    End Sub

#End Region
#Region "new/redisplay"
    ''' <summary>
    ''' Resets every set to its starting formation for PassedSeqType, then empties the processed
    ''' text and the edit buffer.
    ''' </summary>
    Private Sub MeClearAll(ByVal AddCommentflag As Boolean)
        Try
            Dim N As Integer
            Dim C As Integer
            OffBy45Count = 0
            Select Case PassedSeqType
                Case EnumSpecialSeqTypes.ECKERT_SINGLE_SQUARES 'start with castle singles facing out
                    For C = 1 To 4
                        StateData(C) = StateDataSquareUp(8, 16)
                    Next C

                    For N = 1 To NDancer
                        ' Set 1 keeps the numbering from StateDataSquareUp, so every set ends up
                        ' with distinct couple numbers.
                        StateData(2).Couple(N) += 8  'singles in 2nd position are half-sashayed
                        StateData(3).Couple(N) += 12  'singles in 3rd position are normal
                        StateData(4).Couple(N) += 16  'triples in 4th position are normal
                    Next N

                Case EnumSpecialSeqTypes.SPIDER_SQUARES 'start with singles in the wall and triples facing out
                    For C = 1 To 4
                        StateData(C) = StateDataSquareUp(4, 17)
                    Next C

                    For N = 1 To NDancer
                        StateData(2).Couple(N) += 8  'singles in 2nd position are half-sashayed
                        StateData(3).Couple(N) += 12  'singles in 3rd position are normal
                        StateData(4).Couple(N) += 16  'triples in 4th position are normal
                    Next N

                Case EnumSpecialSeqTypes.CLASSIC_EXPLODING 'start with couples in grand squares facing out

                    Dim WhichSet As Integer
                    Dim C1 As Integer

                    For WhichSet = 1 To NRow
                        For C1 = 1 To NCol
                            ProgStateData(WhichSet, C1) = StateDataSquareUp(8)
                        Next C1
                    Next WhichSet

                    ' C1 starts at 4 and grows before each use, so sets other than the primary and
                    ' secondary get +8, +12, +16 and so on. They are numbered from the last row
                    ' back to the first.
                    C1 = 4
                    For WhichSet = NRow To 1 Step -1
                        For C = 1 To NCol
                            If WhichSet = PrimaryRow And C = PrimaryCol Then 'first set: normal
                                'count no increment
                            ElseIf WhichSet = SecondaryRow And C = SecondaryCol Then 'second set: same sex
                                For N = 1 To NDancer
                                    ProgStateData(WhichSet, C).Couple(N) += 4 'halfsashayed
                                Next N
                            Else
                                'all other sets
                                C1 = C1 + 4
                                For N = 1 To NDancer
                                    ProgStateData(WhichSet, C).Couple(N) += Convert.ToInt16(C1)
                                Next N
                            End If
                        Next C
                    Next WhichSet

                Case EnumSpecialSeqTypes.COLUMNS, EnumSpecialSeqTypes.WAVES 'all in procession
                    Dim I As Integer

                    Dim CoupleIncrement As Integer = 0
                    Select Case PassedSeqType
                        Case EnumSpecialSeqTypes.WAVES
                            CoupleIncrement = 18
                        Case EnumSpecialSeqTypes.COLUMNS
                            CoupleIncrement = 0
                    End Select

                    'First, set up to be normal waves or columns
                    For C = 1 To NSet
                        StateData(C) = StateDataSquareUp(4, CoupleIncrement)
                    Next C

                    Select Case PassedSeqType
                        Case EnumSpecialSeqTypes.WAVES
                            'then go along length and set each couple differently
                            CoupleIncrement = 0
                            ' Set 1 keeps its numbers and each later set is offset by 2 more. With
                            ' NSet = 4, sets 2 to 4 get +2, +4, +6.
                            For C = 2 To NSet
                                CoupleIncrement += 2
                                For N = 1 To NDancer
                                    With StateData(C)
                                        .Couple(N) += Convert.ToInt16(CoupleIncrement)
                                    End With
                                Next N
                            Next C

                        Case EnumSpecialSeqTypes.COLUMNS

                            ' Y = 1 dancers are numbered going forward and Y = -1 dancers going
                            ' back. With NSet = 3, sets 1..3 get 1, 2, 3 and then sets 3..1 get 4,
                            ' 5, 6. This replaces, not adds to, the number from StateDataSquareUp.
                            I = 0
                            For C = 1 To NSet
                                I += 1

                                For N = 1 To NDancer
                                    With StateData(C)
                                        If .Y(N) = 1 Then
                                            StateData(C).Couple(N) = Convert.ToInt16(I)
                                        End If
                                    End With
                                Next N
                            Next C

                            For C = NSet To 1 Step -1 'go backwards
                                I += 1

                                For N = 1 To NDancer
                                    With StateData(C)
                                        If .Y(N) = -1 Then
                                            StateData(C).Couple(N) = Convert.ToInt16(I)
                                        End If
                                    End With
                                Next N
                            Next C


                    End Select
                Case EnumSpecialSeqTypes.BACK_TO_BACK_LINES
                    StateData(1) = StateDataSquareUp(12, 0, True)
                Case EnumSpecialSeqTypes.BACK_TO_BACK_COLUMNS
                    StateData(1) = StateDataSquareUp(6, 0, True)
                Case EnumSpecialSeqTypes.BACK_TO_BACK_WAVES
                    StateData(1) = StateDataSquareUp(12)

                Case EnumSpecialSeqTypes.DIAMOND_CHAIN
                    For C = 1 To 4
                        StateData(C) = StateDataSquareUp(8)
                    Next C

                    For N = 1 To NDancer
                        StateData(2).Couple(N) += 4
                        StateData(3).Couple(N) += 8
                        StateData(4).Couple(N) += 12
                    Next N

                    ExplodingState = EnumExplodingState.NONE

                Case EnumSpecialSeqTypes.MATRIX
                    For C = 1 To 4
                        StateData(C) = StateDataSquareUp(8)
                    Next C

                    For N = 1 To NDancer
                        StateData(2).Couple(N) += 4
                        StateData(3).Couple(N) += 8
                        StateData(4).Couple(N) += 12
                    Next N

                Case EnumSpecialSeqTypes.TWO_LINES
                    Dim I As Integer
                    For C = 1 To NSet
                        StateData(C) = StateDataSquareUp(4, 18)
                    Next C

                    I = 0
                    ' Same numbering as waves: sets 2 onward get +2, +4, and so on.
                    For C = 2 To NSet
                        I += 2
                        For N = 1 To NDancer
                            With StateData(C)
                                .Couple(N) += Convert.ToInt16(I)
                            End With
                        Next N
                    Next C
            End Select

            MeDisplayPosition()
            ClearProcessedText()
            If AddCommentflag Then
                MeGridAddLine("(" & WhatStr & ")")
            End If

            rtfEditBuffer.Text = ""
            rtfEditBuffer.Clear()

            Call UpdateModified(EnumModified.CLEAR) 'declare that a change was made since last save time

            SetFocusTo(rtfEditBuffer)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub
#End Region
#Region "Window Size and Undo"

    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            Dim xx As Integer
            Dim tt As Integer
            Dim bb As Integer
            Dim MidX As Integer
            Dim RightX As Integer

            'Form Height Width
            GetScaleWidthHeight(Me, ScaleWidth, 333, ScaleHeight, 120)

            ' The canvas fills the whole client area, so it must sit behind the other controls.
            PictureCanvas.SendToBack()
            PictureCanvas.SetBounds(0, 0, ScaleWidth, ScaleHeight)

            CenterRout.ToolbarMove(Toolbar1, 8, MenuStrip1.Top + MenuStrip1.Height)

            With panelDone
                GridLeft = 8
                GridTop = Toolbar1.Top + Toolbar1.Height + 8
                GridWidth = 400
                GridHeight = ScaleHeight - GridTop - 8 - PanelBottom.Height

                .SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            End With

            With rtfProcessed
                .Width = GridWidth
                .Height = ZeroOrGreaterInt32(GridHeight - lblHeader.Height)
            End With

            rtfEditBuffer.Width = GridWidth

            lblNLines.Left = rtfProcessed.Width - lblNLines.Width

            'Panels
            tt = GridTop + GridHeight + 8 'top of panelbottom
            xx = GridWidth + 8
            MidX = xx + cmdWaveCirc.Width
            CenterRout.PanelMove(PanelBottom, GridLeft, tt, MidX)

            RightX = PanelBottom.Left + PanelBottom.Width
            ' Places the panel so cmd12 lands at PanelBottom.Top + cmd1Trade.Top. That is level
            ' with cmd1Trade when that button's Top is measured inside PanelBottom.
            bb = PanelBottom.Top + cmd1Trade.Top - cmd12.Top
            CenterRout.PanelMove(PanelKaleidoExtra, RightX, bb)

            cmdMoveOn.Left = xx
            cmdWaveCirc.Left = xx

            cmd1Trade.Left = xx
            cmd2Trade.Left = xx
            cmd13Trade.Left = xx
            cmd24Trade.Left = xx

            cmdContraNew.Left = xx
            cmdContraShow.Left = xx

            InProgressControl1.Center(ScaleWidth, ScaleHeight)

            With panelEditHelp
                .Top = rtfEditBuffer.Top + rtfEditBuffer.Height - .Height - 4
                .Left = rtfEditBuffer.Left + 4
            End With

            Dim PW As Integer = PanelBottom.Width
            ' This is the midpoint between the right edge of PanelBottom and the right edge of the
            ' form. Example: ScaleWidth 1000, GridLeft 8, PW 472 gives 1480 \ 2 = 740.
            XCen = (ScaleWidth + GridLeft + PW) \ 2
            YCen = ScaleHeight \ 2

            ' Resize also fires while the form is being built, before there is a position to draw.
            If LoadedFlag Then
                MeDisplayPosition() 'Redisplay if necessary.
            End If


        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Undo clears everything and replays all lines but the last, then puts the removed line back
    ''' at the top of the edit buffer.
    ''' </summary>
    Private Sub UndoOneLine()
        'run everything up to the second-to-last line
        Static StateFlag As Boolean = False
        Dim PreviousLine As String = String.Empty

        Dim LoopCounter As Integer
        Dim SavedText As String
        Dim Loopmax As Integer
        Dim SubSeqCalls() As String
        Dim DontQuitFlag As Boolean


        ' A call that arrives while an undo is still running returns at once, so the replay can't
        ' be started twice over itself.
        If Not StateFlag Then
            StateFlag = True
        Else
            Exit Sub
        End If

        Try
            SavedText = Me.rtfEditBuffer.Text
            If NSeqTextLine > 0 Then
                PreviousLine = SeqTextLine(NSeqTextLine)
            Else
                PreviousLine = String.Empty
            End If

            NSeqTextLine -= 1        'remove the last line.  Leave it in the buffer, though, in case the Undo was inadvertent.
            ' Undo with no lines done just replays an empty sequence, which leaves the starting
            ' formation.
            If NSeqTextLine < 0 Then
                NSeqTextLine = 0
            End If

            ' Lines are copied before clearing and replaying. The loop then stays independent of
            ' any change that running the calls makes to SeqTextLine or NSeqTextLine.
            ReDim SubSeqCalls(NSeqTextLine)
            Loopmax = NSeqTextLine
            For LoopCounter = 1 To NSeqTextLine
                SubSeqCalls(LoopCounter) = SeqTextLine(LoopCounter)
            Next

            ' Drawing is off during the replay. The position is drawn once, after the last line.
            AllowGraphicsFlag = False

            RtfUpdateRout.RtfUpdateBegin(rtfProcessed.Handle)

            MeClearAll(False)

            For LoopCounter = 1 To Loopmax
                DontQuitFlag = MeExecuteCall(SubSeqCalls(LoopCounter))
            Next LoopCounter

            RtfUpdateRout.RtfUpdateEnd(rtfProcessed.Handle)

            AllowGraphicsFlag = True

            MeDisplayPosition()
            ' The undone line goes above whatever the caller had already typed, so Go runs it
            ' first.
            If SavedText.Length > 0 Then
                PreviousLine += Chr(10) & SavedText
            End If

            rtfEditBuffer.Text = PreviousLine

            Call UpdateModified(EnumModified.UNDO) 'declare that a change was made since last save time

        Catch ex As Exception
            ExceptionMessage(ex)
            ' Without this, a failure during the replay would leave drawing turned off.
            AllowGraphicsFlag = True 'if error then allowgraphicsflag is set off
        End Try

        AfterProcessedChanged()

        StateFlag = False
    End Sub

#End Region
#Region "Go Button"

    ''' <summary>
    ''' Runs the edit buffer line by line and keeps the lines that did not run.
    ''' </summary>
    Private Sub MeGo()
        Try
            Dim S As New System.Text.StringBuilder
            Dim DontQuitFlag As Boolean
            Dim NewCalls As String
            Dim ErrStr As String

            NewCalls = rtfEditBuffer.Text.Trim
            AbbreviationDatabase.CapFormatLine(NewCalls, -1, 1)

            Dim SyntaxErrFlag As Boolean
            ErrStr = String.Empty
            Call SeqSyntaxCheck(NewCalls, SyntaxErrFlag, ErrStr)
            ' Nothing runs if any line has a syntax error, and the buffer is left as typed.
            If SyntaxErrFlag Then
                MYMSGBOXX.MyTextViewerOwner(Me, 0, 0, MyMsgBox2X.MMB2.DOCUMENT, "Syntax Check", "Syntax error(s) encountered:", ErrStr, "", 64, 0, 8192)
                SetFocusTo(rtfEditBuffer)
                Exit Sub
            End If

            Dim SubSeqCalls() As String = Split(NewCalls, vbLf)
            Dim L As Integer = SubSeqCalls.Length - 1

            Dim J As Integer = -1
            DontQuitFlag = True   'status flag from routine
            ' Lines run in order and stop at the first call that fails.
            Do While DontQuitFlag And J < L

                'cycle through each line of the edit buffer
                J += 1
                Dim Text1 As String
                Select Case PassedSeqType
                    Case EnumSpecialSeqTypes.WAVES, EnumSpecialSeqTypes.COLUMNS, EnumSpecialSeqTypes.TWO_LINES
                        Text1 = RemoveExtraSpaces(RemoveParentheses(SubSeqCalls(J).Replace(",", " "), ParenType.NORMAL), 0)
                        ' Abbreviations are only looked up for a line of one word, after commas
                        ' become spaces and parentheses are removed. A line with no match runs as
                        ' typed.
                        If InStr(Text1, " ") <= 0 Then
                            'only one word
                            'see if it's in the contra calls database
                            Text1 = Text1.ToUpper()
                            Dim LastRecord As Integer = ContraCallsDatabase.NItem
                            Dim ContraPermStr As String = GetContraPermStr()

                            ' Database records are numbered from 1, hence I + 1.
                            For I As Integer = 0 To LastRecord - 1
                                Dim tempRecord As clsContraCallsDatabase.ContraCallsRecord = ContraCallsDatabase.IndexToData(I + 1)
                                ' Only records for the current contra perm are tried, and the
                                ' first abbreviation match wins.
                                If ContraPermStr = tempRecord.ContraPermStr Then
                                    If Text1 = tempRecord.Abbreviation Then
                                        SubSeqCalls(J) = "{" & tempRecord.DisplayText & "  (" & tempRecord.NumberOfBeats & "); " & tempRecord.ExecutionText & "}"
                                        Exit For 'kill loop when call is encountered
                                    End If
                                End If
                            Next
                        End If
                End Select

                DontQuitFlag = MeExecuteCall(SubSeqCalls(J))
            Loop
            If Not DontQuitFlag Then
                Do While J <= L
                    S.AppendLine(SubSeqCalls(J))
                    J += 1
                Loop
            End If
            rtfEditBuffer.Text = S.ToString

            Call UpdateModified(EnumModified.GO) 'declare that a change was made since last save time

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one line of calls, splitting it around at most one move-on marker. Returns False when
    ''' any part fails or throws.
    ''' </summary>
    Private Function MeExecuteCall(ByVal CurCommand As String) As Boolean
        Try
            Dim DontQuitFlag As Boolean
            Dim ArrayMax As Integer
            Dim T2 As String
            Dim T As String
            Dim TCount As Integer
            Dim N As Integer
            Dim TextLen As Integer
            Dim MoveOnArray() As String
            Dim CurCall As String

            ArrayMax = 4

            ReDim MoveOnArray(ArrayMax)
            ' The order of this table matters. Bracketed forms come before bare ones, so "<MOVE
            ' ON>" is consumed whole rather than leaving stray "<" and ">" around a match on "MOVE
            ' ON". "LINES MOVE ON" comes before "MOVE ON" because the latter is a substring of it.
            ' Index 0 is unused.
            MoveOnArray(1) = LINES_MOVE_ON.ToUpper()
            MoveOnArray(2) = "LINES MOVE ON"
            MoveOnArray(3) = NORMAL_MOVE_ON.ToUpper()
            MoveOnArray(4) = "MOVE ON"

            ' Commas and semicolons are stripped and the text upper-cased only for finding the
            ' move-on marker. The pieces before and after it come from this cleaned copy, but a
            ' line with no marker is passed on unchanged as CurCommand.
            CurCall = RemoveParentheses(CurCommand.ToUpper().Replace(",", "").Replace(";", ""), ParenType.NORMAL).Trim()
            ' Only the first form in table order that occurs is handled, and only at its first
            ' occurrence. Any later marker is left inside T and handed to MeAddCall as ordinary
            ' text.
            For N = 1 To ArrayMax
                TCount = InStr(CurCall, MoveOnArray(N))
                If TCount > 0 Then 'found

                    If TCount = 1 Then
                        T2 = ""
                    Else
                        T2 = Mid(CurCall, 1, TCount - 1)
                    End If

                    ' Example: "SWING THRU MOVE ON RECYCLE" finds "MOVE ON" at 12. T2 is "SWING
                    ' THRU " (chars 1 to 11), TextLen = 12 + 7 - 1 = 18, and T is " RECYCLE" from
                    ' char 19. Spaces are kept on both pieces.
                    TextLen = TCount + MoveOnArray(N).Length - 1
                    If TextLen < CurCall.Length Then
                        T = Mid(CurCall, TextLen + 1)
                    Else
                        T = ""
                    End If

                    If T2.Length > 0 Then
                        'execute first part of call
                        DontQuitFlag = MeAddCall(T2)
                        If Not DontQuitFlag Then
                            Return DontQuitFlag
                        End If
                    End If

                    'execute the <move on> command
                    Select Case N
                        Case 1, 2
                            DontQuitFlag = LinesMoveOn()
                        Case 3, 4
                            DontQuitFlag = MoveOn()

                        Case Else
                            MsgBox("oops")
                    End Select

                    ' Any failing step returns False at once, so the text after the marker is not
                    ' run.
                    If Not DontQuitFlag Then
                        Return DontQuitFlag
                    End If

                    If T.Length > 0 Then
                        'execute last part of call
                        DontQuitFlag = MeAddCall(T)
                        If Not DontQuitFlag Then
                            Return DontQuitFlag
                        End If
                    End If

                    Return True

                End If
            Next N
            ' No move-on marker anywhere, so the whole line goes to MeAddCall as typed.
            Return MeAddCall(CurCommand)

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
        Return False
    End Function

#End Region


End Class
