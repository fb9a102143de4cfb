Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    'May 4, 2021
    Private Sub MeFormationBitmap()

        'This sub works for SeqTypes --- 10 (Contra Line), 11 (Contra Line by Threes), 12 (Sicilian Circle)

        'It takes a picture of the entire formation and bring it up in an image viewer.

        Select Case PassedSeqType
            ' This first Select only decides whether a picture is supported. Any other type gets a
            ' message and returns before the background colour is touched.
            Case Is = SEQ_TYPE_CONTRA_LINE,
                Is = SEQ_TYPE_CONTRA_LINE_BY_THREES,
                Is = SEQ_TYPE_SICILIAN_CIRCLE

            Case Is = SEQ_TYPE_PROG_CLOVER
            Case Is = 13, 14, 15

            Case Else
                MsgBox("PassedSeqType " & PassedSeqType & " is not yet supported")
                Exit Sub
        End Select

        ' The background is forced to white so the captured picture has a plain backdrop. The
        ' saved colour is put back at the end, after success or after a caught exception, because
        ' the Catch does not rethrow.
        Dim saveBackColor As Color = Me.BackColor
        Me.BackColor = Color.White

        ' Invalidate plus DoEvents lets the white repaint happen before the bounds are read and
        ' the form is captured.
        Me.Invalidate()
        Call DoEvents()

        Dim Margin = 4

        Dim left1 As Integer, top1 As Integer, right1 As Integer, bottom1 As Integer
        Dim left2 As Integer, top2 As Integer, right2 As Integer, bottom2 As Integer
        Try

            Select Case PassedSeqType
                Case Is = SEQ_TYPE_CONTRA_LINE,
                    Is = SEQ_TYPE_CONTRA_LINE_BY_THREES,
                    Is = SEQ_TYPE_SICILIAN_CIRCLE
                    ' The bounds start at the first box and are widened to the union of all boxes.
                    ' For example, boxes at (10,20) 100x80 and (120,20) 100x80 give left 10, top
                    ' 20, right 220, bottom 100.
                    With ContraPicture(1)
                        left1 = .Left
                        top1 = .Top
                        right1 = left1 + .Width
                        bottom1 = top1 + .Height
                    End With

                    ' ContraPicture is used 1-based, and every index from 1 to NSet must hold a
                    ' box. When NSet is 1 the loop does not run and only the first box is framed.
                    For iSet = 2 To NSet
                        With ContraPicture(iSet)
                            left2 = .Left
                            top2 = .Top
                            right2 = left2 + .Width
                            bottom2 = top2 + .Height
                        End With

                        If left2 < left1 Then left1 = left2
                        If top2 < top1 Then top1 = top2
                        If right2 > right1 Then right1 = right2
                        If bottom2 > bottom1 Then bottom1 = bottom2
                    Next 'iSet

                Case Is = SEQ_TYPE_PROG_CLOVER
                    With ProgPicture(1, 1)   ' Set base coordinates on first box
                        left1 = .Left
                        top1 = .Top
                        right1 = left1 + .Width
                        bottom1 = top1 + .Height
                    End With

                    For iRow = 1 To NRow
                        For iColumn = 1 To NCol

                            ' Box (1,1) already seeded the bounds, so it is skipped here.
                            If iRow = 1 And iColumn = 1 Then
                                '   skip the first box, it's used as a reference
                            Else

                                With ProgPicture(iRow, iColumn)
                                    left2 = .Left
                                    top2 = .Top
                                    right2 = left2 + .Width
                                    bottom2 = top2 + .Height
                                End With

                                If left2 < left1 Then left1 = left2
                                If top2 < top1 Then top1 = top2
                                If right2 > right1 Then right1 = right2
                                If bottom2 > bottom1 Then bottom1 = bottom2
                            End If
                        Next 'iColumn
                    Next 'iRow

                Case Is = 6, 8, 9
                    With PictureBox1   ' Set base coordinates on first box
                        left1 = .Left
                        top1 = .Top
                        right1 = left1 + .Width
                        bottom1 = top1 + .Height
                    End With

                    For iRow = 2 To 4
                        Select Case iRow
                            Case Is = 2
                                With PictureBox2
                                    left2 = .Left
                                    top2 = .Top
                                    right2 = left2 + .Width
                                    bottom2 = top2 + .Height
                                End With
                            Case Is = 3
                                With PictureBox3
                                    left2 = .Left
                                    top2 = .Top
                                    right2 = left2 + .Width
                                    bottom2 = top2 + .Height
                                End With
                            Case Is = 4
                                With PictureBox4
                                    left2 = .Left
                                    top2 = .Top
                                    right2 = left2 + .Width
                                    bottom2 = top2 + .Height
                                End With
                        End Select


                        If left2 < left1 Then left1 = left2
                        If top2 < top1 Then top1 = top2
                        If right2 > right1 Then right1 = right2
                        If bottom2 > bottom1 Then bottom1 = bottom2
                    Next 'iRow

                ' Only two corners are read here. PictureBox4 supplies the top-left and
                ' PictureBox2 the bottom-right, so the other boxes must lie inside that rectangle.
                Case Is = 16
                    left1 = PictureBox4.Left
                    right1 = PictureBox2.Left + PictureBox2.Width
                    top1 = PictureBox4.Top
                    bottom1 = PictureBox2.Top + PictureBox2.Height

                ' Only PictureBox1 is framed for these types.
                Case Is = 13, 14, 15
                    With PictureBox1
                        left1 = .Left
                        top1 = .Top
                        right1 = left1 + .Width
                        bottom1 = top1 + .Height
                    End With

            End Select

            'Now we have the boundaries of the formation on the screen.  Add a margin to them, compute the
            'upper left coordinate of the formation in client coordinates, then copy the pixels

            Dim width, height As Integer

            ' Refresh paints synchronously, so DrawToBitmap sees the white background rather than
            ' a stale frame.
            Me.Invalidate()
            Call Me.Refresh()

            'Capture of the entire form
            width = Me.Width
            height = Me.Height
            Dim b1 As New Bitmap(width, height)

            ' DrawToBitmap renders the whole window, including the title bar and borders. The
            ' picture boxes report client coordinates, so the crop origin below has to be shifted
            ' by the client area's offset inside the window.
            Call Me.DrawToBitmap(b1, New Rectangle(0, 0, width, height))

            'Capture of the client area

            width = Me.ClientSize.Width
            height = Me.ClientSize.Height

            Dim b2 As New Bitmap(width, height)

            ' dx and dy become the offset of the client origin inside the window bitmap. For
            ' example, with an 8 pixel border and a 31 pixel title bar, dx = 8 and dy = 31.
            Dim formClientTL = Me.PointToScreen(New Point(0, 0))
            Dim dx As Integer = formClientTL.X - Me.Left
            Dim dy As Integer = formClientTL.Y - Me.Top

            ' This moves the source corner to the formation's top-left, less the margin. For
            ' example, dx = 8 + 10 - 4 = 14 and dy = 31 + 20 - 4 = 47 when left1 = 10 and top1 =
            ' 20.
            dx = dx + left1 - Margin
            dy = dy + top1 - Margin

            Dim g1 As Graphics = Graphics.FromImage(b2)

            ' The margin is added on both sides. For example, right1 = 220 and left1 = 10 give
            ' width2 = 220 - 10 + 8 = 218, and bottom1 = 100 with top1 = 20 gives height2 = 88.
            Dim width2 = right1 - left1 + Margin * 2
            Dim height2 = bottom1 - top1 + Margin * 2

            ' Only the width2 by height2 source block is copied, placed at 0,0 of the client-sized
            ' bitmap. BitmapCrop then trims away the unused rest.
            g1.DrawImage(b1, 0, 0, New Rectangle(dx, dy, width2, height2), GraphicsUnit.Pixel)
            g1.Dispose()
            b1.Dispose()

            Dim cropArea = New Rectangle(0, 0, width2, height2)
            Dim b3 As Bitmap = ImageResizeX.BitmapCrop(b2, cropArea)
            If b3 IsNot b2 Then b2.Dispose()
            b2 = b3

            Call ImageViewX.ImageView(Me, b2, "Formation View", "", 1)
            b2.Dispose()
            b2 = Nothing

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        ' Reached on both the normal and the exception path, so the form never stays white.
        Me.BackColor = saveBackColor

    End Sub


    'Jan 13, 2014
    'Support for mouse-down in toolbar.  Works together with Toolbar_MouseDown
    Private Sub Toolbar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
        ' Only the click position is kept here; Toolbar_MouseDown uses it.
        MouseDownToolbarLocation = e.Location
    End Sub

    Private Sub mnuCopyTextToClipboard2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopyTextToClipboard2.Click
        Call MeCopyAllTextToClipboard(True)
    End Sub


    Private Sub AfterProcessedChanged()

        Try
            Dim smallseqName = String.Empty

            ' PassedSeqDbName must not be Nothing. If it is, .Length throws, and the Catch then
            ' skips every button update below. With an empty name or an index of 0, the header
            ' keeps its earlier text.
            If PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0 Then
                smallseqName = PassedSeqDbName & "-" & PassedSeqIndex
                lblHeader.Text = Ampersand(smallseqName)
            End If

            lblNLines.Text = Plural(NSeqTextLine, "line", 0)


            '*********************************************************************************************************
            'Jan 6, 2014  
            'The code following is needed in order to determine whether to enable the Move On command button or not

            Select Case PassedSeqType
                ' Move On is recomputed only for the types IsOkayToMoveOn handles. For any other
                ' type the button keeps its previous enabled state.
                Case Is = 6,
                    SEQ_TYPE_PROG_CLOVER,
                    8,
                    9,
                    SEQ_TYPE_CONTRA_LINE,
                    SEQ_TYPE_CONTRA_LINE_BY_THREES,
                    SEQ_TYPE_SICILIAN_CIRCLE,
                    16

                    cmdMoveOn.Enabled = IsOkayToMoveOn()
            End Select

            ' The progressive clover and type 16 are left out here, so cmdWaveCirc keeps its
            ' previous enabled state for them.
            Select Case PassedSeqType
                Case Is = 6,
                    8,
                    9,
                    SEQ_TYPE_CONTRA_LINE,
                    SEQ_TYPE_CONTRA_LINE_BY_THREES,
                    SEQ_TYPE_SICILIAN_CIRCLE

                    cmdWaveCirc.Enabled = IsOkayToCirculate()

            End Select

            'Aug 30, 2017  -- don't spin wheels computing Find Getout when we hit and AutoPlay's stopping point.
            If CanSearchForGetoutFlag Then
                ' A value of -1 means no getout. It stays -1 for every type except 8, 16 and the
                ' progressive clover, which disables Find Getout for those other types.
                Dim iGetout = -1
                Dim PermFlag As Boolean

                Select Case PassedSeqType

                    Case Is = 8,
                         16

                        iGetout = StateDataToPermNumber(StateData(1), PermFlag)

                    Case Is = SEQ_TYPE_PROG_CLOVER
                        ' For the progressive clover, the getout is looked up from the primary
                        ' box, not from box (1,1).
                        iGetout = StateDataToPermNumber(ProgStateData(PrimaryRow, PrimaryCol), PermFlag)

                End Select

                Dim GetoutExistsFlag As Boolean
                If iGetout = -1 Then
                    GetoutExistsFlag = False
                Else
                    GetoutExistsFlag = True
                End If

                ' The menu item and toolbar button are set together so they always agree.
                mnuFindGetout.Enabled = GetoutExistsFlag
                Call TbButtonEnable(ToolbarEditBuffer, TBB(4), GetoutExistsFlag)
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    'Mar 17, 2021
    'This sub tests the current dancer/progressive state as a result of the previous MOVEON command,
    'and determines if any additional MOVEON commands can be issued
    'Note that the name is a little bit of a misnomer, as for certain sequences, the MOVEON command
    ' can destroy the original formation (TRADE_BY_WAVES, TRADE_BY_COLUMNS)
    Private Function IsOkayToMoveOn() As Boolean

        Try
            ' The type is reset first, so a False result always leaves MoveOnType at NONE unless a
            ' later test matched.
            MoveOnType = EnumMoveOnType.NONE

            Dim iPerm As Integer = 0
            Dim LinesOut1State As New StateDataRecord
            LinesOut1State.Initialize()

            Dim LinesOut2State As New StateDataRecord
            LinesOut2State.Initialize()

            Dim TradeByHoriState As New StateDataRecord
            TradeByHoriState.Initialize()

            Dim TradeByVertState As New StateDataRecord
            TradeByVertState.Initialize()

            Dim SquaredSetOutState As New StateDataRecord
            SquaredSetOutState.Initialize()

            Select Case PassedSeqType
                Case Is = 6,
                SEQ_TYPE_PROG_CLOVER,
                8

                    'Dancer state for facing lines out.

                    LinesOut1State.X(1) = 1 : LinesOut1State.Y(1) = +3 : LinesOut1State.Facing(1) = Facing.FACING_OUT_EAST
                    LinesOut1State.X(2) = 1 : LinesOut1State.Y(2) = +1 : LinesOut1State.Facing(2) = Facing.FACING_OUT_EAST
                    LinesOut1State.X(3) = 1 : LinesOut1State.Y(3) = -1 : LinesOut1State.Facing(3) = Facing.FACING_OUT_EAST
                    LinesOut1State.X(4) = 1 : LinesOut1State.Y(4) = -3 : LinesOut1State.Facing(4) = Facing.FACING_OUT_EAST

                    LinesOut1State.X(5) = -1 : LinesOut1State.Y(5) = -3 : LinesOut1State.Facing(5) = Facing.FACING_OUT_WEST
                    LinesOut1State.X(6) = -1 : LinesOut1State.Y(6) = -1 : LinesOut1State.Facing(6) = Facing.FACING_OUT_WEST
                    LinesOut1State.X(7) = -1 : LinesOut1State.Y(7) = +1 : LinesOut1State.Facing(7) = Facing.FACING_OUT_WEST
                    LinesOut1State.X(8) = -1 : LinesOut1State.Y(8) = +3 : LinesOut1State.Facing(8) = Facing.FACING_OUT_WEST

                    'Dancer state for facing lines out, second orientation
                    LinesOut2State.X(1) = 3 : LinesOut2State.Y(1) = +1 : LinesOut2State.Facing(1) = Facing.FACING_OUT_NORTH
                    LinesOut2State.X(2) = 1 : LinesOut2State.Y(2) = +1 : LinesOut2State.Facing(2) = Facing.FACING_OUT_NORTH
                    LinesOut2State.X(3) = -1 : LinesOut2State.Y(3) = +1 : LinesOut2State.Facing(3) = Facing.FACING_OUT_NORTH
                    LinesOut2State.X(4) = -3 : LinesOut2State.Y(4) = +1 : LinesOut2State.Facing(4) = Facing.FACING_OUT_NORTH

                    LinesOut2State.X(5) = -3 : LinesOut2State.Y(5) = -1 : LinesOut2State.Facing(5) = Facing.FACING_OUT_SOUTH
                    LinesOut2State.X(6) = -1 : LinesOut2State.Y(6) = -1 : LinesOut2State.Facing(6) = Facing.FACING_OUT_SOUTH
                    LinesOut2State.X(7) = +1 : LinesOut2State.Y(7) = -1 : LinesOut2State.Facing(7) = Facing.FACING_OUT_SOUTH
                    LinesOut2State.X(8) = +3 : LinesOut2State.Y(8) = -1 : LinesOut2State.Facing(8) = Facing.FACING_OUT_SOUTH

                    'Dancer state for trading by horizontal
                    TradeByHoriState.X(1) = 3 : TradeByHoriState.Y(1) = +1 : TradeByHoriState.Facing(1) = Facing.FACING_OUT_EAST
                    TradeByHoriState.X(2) = -3 : TradeByHoriState.Y(2) = +1 : TradeByHoriState.Facing(2) = Facing.FACING_OUT_WEST
                    TradeByHoriState.X(3) = 1 : TradeByHoriState.Y(3) = +1 : TradeByHoriState.Facing(3) = Facing.FACING_IN_WEST
                    TradeByHoriState.X(4) = -1 : TradeByHoriState.Y(4) = +1 : TradeByHoriState.Facing(4) = Facing.FACING_IN_EAST

                    TradeByHoriState.X(5) = 3 : TradeByHoriState.Y(5) = -1 : TradeByHoriState.Facing(5) = Facing.FACING_OUT_EAST
                    TradeByHoriState.X(6) = -3 : TradeByHoriState.Y(6) = -1 : TradeByHoriState.Facing(6) = Facing.FACING_OUT_WEST
                    TradeByHoriState.X(7) = 1 : TradeByHoriState.Y(7) = -1 : TradeByHoriState.Facing(7) = Facing.FACING_IN_WEST
                    TradeByHoriState.X(8) = -1 : TradeByHoriState.Y(8) = -1 : TradeByHoriState.Facing(8) = Facing.FACING_IN_EAST

                    'Dancer state for trading by vertical
                    TradeByVertState.X(1) = 1 : TradeByVertState.Y(1) = +3 : TradeByVertState.Facing(1) = Facing.FACING_OUT_NORTH
                    TradeByVertState.X(2) = 1 : TradeByVertState.Y(2) = -3 : TradeByVertState.Facing(2) = Facing.FACING_OUT_SOUTH
                    TradeByVertState.X(3) = 1 : TradeByVertState.Y(3) = +1 : TradeByVertState.Facing(3) = Facing.FACING_IN_SOUTH
                    TradeByVertState.X(4) = 1 : TradeByVertState.Y(4) = -1 : TradeByVertState.Facing(4) = Facing.FACING_IN_NORTH

                    TradeByVertState.X(5) = -1 : TradeByVertState.Y(5) = +3 : TradeByVertState.Facing(5) = Facing.FACING_OUT_NORTH
                    TradeByVertState.X(6) = -1 : TradeByVertState.Y(6) = -3 : TradeByVertState.Facing(6) = Facing.FACING_OUT_SOUTH
                    TradeByVertState.X(7) = -1 : TradeByVertState.Y(7) = +1 : TradeByVertState.Facing(7) = Facing.FACING_IN_SOUTH
                    TradeByVertState.X(8) = -1 : TradeByVertState.Y(8) = -1 : TradeByVertState.Facing(8) = Facing.FACING_IN_NORTH

                    'Dancer state for squared set out
                    SquaredSetOutState.X(1) = 3 : SquaredSetOutState.Y(1) = +1 : SquaredSetOutState.Facing(1) = Facing.FACING_OUT_EAST
                    SquaredSetOutState.X(2) = 3 : SquaredSetOutState.Y(2) = -1 : SquaredSetOutState.Facing(2) = Facing.FACING_OUT_EAST

                    SquaredSetOutState.X(3) = -3 : SquaredSetOutState.Y(3) = +1 : SquaredSetOutState.Facing(3) = Facing.FACING_OUT_WEST
                    SquaredSetOutState.X(4) = -3 : SquaredSetOutState.Y(4) = -1 : SquaredSetOutState.Facing(4) = Facing.FACING_OUT_WEST

                    SquaredSetOutState.X(5) = +1 : SquaredSetOutState.Y(5) = +3 : SquaredSetOutState.Facing(5) = Facing.FACING_OUT_NORTH
                    SquaredSetOutState.X(6) = -1 : SquaredSetOutState.Y(6) = +3 : SquaredSetOutState.Facing(6) = Facing.FACING_OUT_NORTH

                    SquaredSetOutState.X(7) = +1 : SquaredSetOutState.Y(7) = -3 : SquaredSetOutState.Facing(7) = Facing.FACING_OUT_SOUTH
                    SquaredSetOutState.X(8) = -1 : SquaredSetOutState.Y(8) = -3 : SquaredSetOutState.Facing(8) = Facing.FACING_OUT_SOUTH

                Case Is = 9,
                     SEQ_TYPE_CONTRA_LINE,
                     SEQ_TYPE_CONTRA_LINE_BY_THREES,
                     SEQ_TYPE_SICILIAN_CIRCLE

                    ' Only four slots are filled for these types, so a match also needs NDancer to
                    ' be 4.
                    LinesOut1State.X(1) = 1 : LinesOut1State.Y(1) = 1 : LinesOut1State.Facing(1) = Facing.FACING_OUT_EAST
                    LinesOut1State.X(2) = 1 : LinesOut1State.Y(2) = -1 : LinesOut1State.Facing(2) = Facing.FACING_OUT_EAST
                    LinesOut1State.X(3) = -1 : LinesOut1State.Y(3) = -1 : LinesOut1State.Facing(3) = Facing.FACING_OUT_WEST
                    LinesOut1State.X(4) = -1 : LinesOut1State.Y(4) = 1 : LinesOut1State.Facing(4) = Facing.FACING_OUT_WEST

                Case Is = 16

                    Select Case ExplodingState
                        Case Is = EnumExplodingState.NONE,
                             EnumExplodingState.HEADS_MOVED_ON,
                             EnumExplodingState.SIDES_MOVED_ON

                            ' iPerm selects which tests run below. It is 1 for these states, 2 for
                            ' ALL_MOVED_ON and 3 for INNER_SQUARE, and it stays 0 for every other
                            ' type or state.
                            iPerm = 1
                            'Dancer state for trading by ends
                            LinesOut1State.X(1) = 1 : LinesOut1State.Y(1) = 1 : LinesOut1State.Facing(1) = Facing.FACING_OUT_NORTH
                            LinesOut1State.X(2) = 3 : LinesOut1State.Y(2) = 1 : LinesOut1State.Facing(2) = Facing.Ignored

                            LinesOut1State.X(3) = 1 : LinesOut1State.Y(3) = -1 : LinesOut1State.Facing(3) = Facing.FACING_OUT_SOUTH
                            LinesOut1State.X(4) = 3 : LinesOut1State.Y(4) = -1 : LinesOut1State.Facing(4) = Facing.Ignored

                            LinesOut1State.X(5) = -1 : LinesOut1State.Y(5) = 1 : LinesOut1State.Facing(5) = Facing.FACING_OUT_NORTH
                            LinesOut1State.X(6) = -3 : LinesOut1State.Y(6) = 1 : LinesOut1State.Facing(6) = Facing.Ignored

                            LinesOut1State.X(7) = -1 : LinesOut1State.Y(7) = -1 : LinesOut1State.Facing(7) = Facing.FACING_OUT_SOUTH
                            LinesOut1State.X(8) = -3 : LinesOut1State.Y(8) = -1 : LinesOut1State.Facing(8) = Facing.Ignored

                            'Dancer state for trading by sides
                            LinesOut2State.X(1) = 1 : LinesOut2State.Y(1) = 1 : LinesOut2State.Facing(1) = Facing.FACING_OUT_EAST
                            LinesOut2State.X(2) = 1 : LinesOut2State.Y(2) = 3 : LinesOut2State.Facing(2) = Facing.Ignored

                            LinesOut2State.X(3) = -1 : LinesOut2State.Y(3) = 1 : LinesOut2State.Facing(3) = Facing.FACING_OUT_WEST
                            LinesOut2State.X(4) = -1 : LinesOut2State.Y(4) = 3 : LinesOut2State.Facing(4) = Facing.Ignored

                            LinesOut2State.X(5) = 1 : LinesOut2State.Y(5) = -1 : LinesOut2State.Facing(5) = Facing.FACING_OUT_EAST
                            LinesOut2State.X(6) = 1 : LinesOut2State.Y(6) = -3 : LinesOut2State.Facing(6) = Facing.Ignored

                            LinesOut2State.X(7) = -1 : LinesOut2State.Y(7) = -1 : LinesOut2State.Facing(7) = Facing.FACING_OUT_WEST
                            LinesOut2State.X(8) = -1 : LinesOut2State.Y(8) = -3 : LinesOut2State.Facing(8) = Facing.Ignored


                            'Dancer state for squared set out
                            'All dancers face out, some are on outside shoulder, others are centered
                            SquaredSetOutState.X(1) = 3 : SquaredSetOutState.Y(1) = +1 : SquaredSetOutState.Facing(1) = Facing.FACING_OUT_EAST
                            SquaredSetOutState.X(2) = 3 : SquaredSetOutState.Y(2) = -1 : SquaredSetOutState.Facing(2) = Facing.FACING_OUT_EAST

                            SquaredSetOutState.X(3) = -3 : SquaredSetOutState.Y(3) = +1 : SquaredSetOutState.Facing(3) = Facing.FACING_OUT_WEST
                            SquaredSetOutState.X(4) = -3 : SquaredSetOutState.Y(4) = -1 : SquaredSetOutState.Facing(4) = Facing.FACING_OUT_WEST

                            SquaredSetOutState.X(5) = +1 : SquaredSetOutState.Y(5) = +3 : SquaredSetOutState.Facing(5) = Facing.FACING_OUT_NORTH
                            SquaredSetOutState.X(6) = -1 : SquaredSetOutState.Y(6) = +3 : SquaredSetOutState.Facing(6) = Facing.FACING_OUT_NORTH

                            SquaredSetOutState.X(7) = +1 : SquaredSetOutState.Y(7) = -3 : SquaredSetOutState.Facing(7) = Facing.FACING_OUT_SOUTH
                            SquaredSetOutState.X(8) = -1 : SquaredSetOutState.Y(8) = -3 : SquaredSetOutState.Facing(8) = Facing.FACING_OUT_SOUTH

                        Case Is = EnumExplodingState.ALL_MOVED_ON   'user has entered MoveOn while inner square is in progress
                            iPerm = 2
                            'Dancer state for Inner Square
                            LinesOut1State.X(1) = -1 : LinesOut1State.Y(1) = -1 : LinesOut1State.Facing(1) = Facing.FACING_OUT_SOUTH
                            LinesOut1State.X(2) = +1 : LinesOut1State.Y(2) = -1 : LinesOut1State.Facing(2) = Facing.FACING_OUT_SOUTH
                            LinesOut1State.X(3) = -1 : LinesOut1State.Y(3) = +1 : LinesOut1State.Facing(3) = Facing.FACING_IN_NORTH
                            LinesOut1State.X(4) = +1 : LinesOut1State.Y(4) = +1 : LinesOut1State.Facing(4) = Facing.FACING_IN_NORTH

                            LinesOut2State.X(1) = -1 : LinesOut2State.Y(1) = -1 : LinesOut2State.Facing(1) = Facing.FACING_IN_WEST
                            LinesOut2State.X(2) = +1 : LinesOut2State.Y(2) = -1 : LinesOut2State.Facing(2) = Facing.FACING_IN_EAST
                            LinesOut2State.X(3) = -1 : LinesOut2State.Y(3) = +1 : LinesOut2State.Facing(3) = Facing.FACING_IN_WEST
                            LinesOut2State.X(4) = +1 : LinesOut2State.Y(4) = +1 : LinesOut2State.Facing(4) = Facing.FACING_IN_EAST

                        Case Is = EnumExplodingState.INNER_SQUARE
                            iPerm = 3

                            'Dancer state for squared set out
                            SquaredSetOutState.X(1) = 3 : SquaredSetOutState.Y(1) = +1 : SquaredSetOutState.Facing(1) = Facing.FACING_OUT_EAST
                            SquaredSetOutState.X(2) = 3 : SquaredSetOutState.Y(2) = -1 : SquaredSetOutState.Facing(2) = Facing.FACING_OUT_EAST

                            SquaredSetOutState.X(3) = -3 : SquaredSetOutState.Y(3) = +1 : SquaredSetOutState.Facing(3) = Facing.FACING_OUT_WEST
                            SquaredSetOutState.X(4) = -3 : SquaredSetOutState.Y(4) = -1 : SquaredSetOutState.Facing(4) = Facing.FACING_OUT_WEST

                            SquaredSetOutState.X(5) = +1 : SquaredSetOutState.Y(5) = +3 : SquaredSetOutState.Facing(5) = Facing.FACING_OUT_NORTH
                            SquaredSetOutState.X(6) = -1 : SquaredSetOutState.Y(6) = +3 : SquaredSetOutState.Facing(6) = Facing.FACING_OUT_NORTH

                            SquaredSetOutState.X(7) = +1 : SquaredSetOutState.Y(7) = -3 : SquaredSetOutState.Facing(7) = Facing.FACING_OUT_SOUTH
                            SquaredSetOutState.X(8) = -1 : SquaredSetOutState.Y(8) = -3 : SquaredSetOutState.Facing(8) = Facing.FACING_OUT_SOUTH

                        Case Else

                    End Select


                Case Else
                    ' For an unhandled type the message is shown and the function returns False.
                    MsgBox("IsOkayToMoveOn: SeqType = " & PassedSeqType)
                    Exit Function

            End Select

            'Get the current dancer state
            Dim iNumber As Integer = 0
            Dim CurrentDancerState As StateDataRecord

            ' The progressive clover checks only box (1,1); every other type checks StateData(1).
            If PassedSeqType = SEQ_TYPE_PROG_CLOVER Then
                CurrentDancerState = ProgStateData(1, 1)
            Else
                CurrentDancerState = StateData(1)
            End If

            If iPerm = 0 Or iPerm = 1 Then
                For Index1 = 1 To NDancer
                    For iIndex2 = 1 To NDancer
                        ' A pair counts when a current dancer stands on a template spot with the
                        ' template facing. Template spots are distinct, so each dancer matches at
                        ' most one slot, and a count equal to NDancer means every dancer is on a
                        ' template spot.
                        If CurrentDancerState.X(Index1) = LinesOut1State.X(iIndex2) AndAlso
                            CurrentDancerState.Y(Index1) = LinesOut1State.Y(iIndex2) Then

                            ' A slot marked Facing.Ignored accepts a dancer facing any way; only
                            ' its position must match.
                            If CurrentDancerState.Facing(Index1) = LinesOut1State.Facing(iIndex2) _
                            OrElse LinesOut1State.Facing(iIndex2) = Facing.Ignored Then
                                iNumber = iNumber + 1
                            End If
                        End If
                    Next
                Next

                If iNumber = NDancer Then MoveOnType = EnumMoveOnType.LINES_OUT_ONE
            End If

            ' The second line orientation is tried only when the first did not match. The first
            ' template that matches all dancers sets MoveOnType, and later tests are skipped
            ' because iNumber then equals NDancer.
            If (PassedSeqType = SEQ_TYPE_PROG_CLOVER Or iPerm = 1) AndAlso iNumber <> NDancer Then

                iNumber = 0
                For Index1 = 1 To NDancer
                    For Index2 = 1 To NDancer
                        If CurrentDancerState.X(Index1) = LinesOut2State.X(Index2) AndAlso
                        CurrentDancerState.Y(Index1) = LinesOut2State.Y(Index2) Then

                            If CurrentDancerState.Facing(Index1) = LinesOut2State.Facing(Index2) _
                            OrElse LinesOut2State.Facing(Index2) = Facing.Ignored Then
                                iNumber = iNumber + 1
                            End If
                        End If
                    Next
                Next

                If iNumber = NDancer Then MoveOnType = EnumMoveOnType.LINES_OUT_TWO

            End If


            If PassedSeqType = SEQ_TYPE_PROG_CLOVER Then

                'Test for trading by the horizontal
                If iNumber <> NDancer Then

                    iNumber = 0
                    For Index1 = 1 To NDancer
                        For Index2 = 1 To NDancer
                            If CurrentDancerState.X(Index1) = TradeByHoriState.X(Index2) AndAlso
                            CurrentDancerState.Y(Index1) = TradeByHoriState.Y(Index2) AndAlso
                            CurrentDancerState.Facing(Index1) = TradeByHoriState.Facing(Index2) Then
                                iNumber = iNumber + 1
                            End If
                        Next
                    Next

                    If iNumber = NDancer Then MoveOnType = EnumMoveOnType.TRADE_BY_HORI
                End If


                'Test for trading by the vertical
                If iNumber <> NDancer Then

                    iNumber = 0
                    For Index1 = 1 To NDancer
                        For Index2 = 1 To NDancer
                            If CurrentDancerState.X(Index1) = TradeByVertState.X(Index2) AndAlso
                        CurrentDancerState.Y(Index1) = TradeByVertState.Y(Index2) AndAlso
                        CurrentDancerState.Facing(Index1) = TradeByVertState.Facing(Index2) Then
                                iNumber = iNumber + 1
                            End If
                        Next
                    Next

                    If iNumber = NDancer Then MoveOnType = EnumMoveOnType.TRADE_BY_VERT

                End If


            End If

            If (PassedSeqType = SEQ_TYPE_PROG_CLOVER Or iPerm = 1) AndAlso iNumber <> NDancer Then

                iNumber = 0
                For Index1 = 1 To NDancer
                    For Index2 = 1 To NDancer
                        If CurrentDancerState.X(Index1) = SquaredSetOutState.X(Index2) AndAlso
                        CurrentDancerState.Y(Index1) = SquaredSetOutState.Y(Index2) AndAlso
                        CurrentDancerState.Facing(Index1) = SquaredSetOutState.Facing(Index2) Then
                            iNumber = iNumber + 1
                        End If
                    Next
                Next

                If iNumber = NDancer Then MoveOnType = EnumMoveOnType.SQUARED_SET_OUT

            End If

            ' The exploding-four tests read StateData(6) rather than the current state, and
            ' compare only its first four dancers against slots 1 to 4.
            If iPerm = 2 Then

                Dim iStateAfterExplodingFour As Integer = 4

                iNumber = 0
                For Index1 = 1 To iStateAfterExplodingFour
                    For Index2 = 1 To iStateAfterExplodingFour
                        If StateData(6).X(Index1) = LinesOut1State.X(Index2) _
                        AndAlso StateData(6).Y(Index1) = LinesOut1State.Y(Index2) _
                        AndAlso StateData(6).Facing(Index1) = LinesOut1State.Facing(Index2) Then
                            iNumber = iNumber + 1
                        End If
                    Next
                Next

                ' Facing in is tried before facing out. Either match returns True at once, so the
                ' final NDancer comparison is bypassed.
                If iNumber = iStateAfterExplodingFour Then
                    MoveOnType = EnumMoveOnType.EXPLODING_FOUR_IN
                    IsOkayToMoveOn = True
                    Exit Function
                Else
                    If iNumber <> iStateAfterExplodingFour Then
                        iNumber = 0
                        For Index1 = 1 To iStateAfterExplodingFour
                            For Index2 = 1 To iStateAfterExplodingFour
                                If StateData(6).X(Index1) = LinesOut2State.X(Index2) _
                                AndAlso StateData(6).Y(Index1) = LinesOut2State.Y(Index2) _
                                AndAlso StateData(6).Facing(Index1) = LinesOut2State.Facing(Index2) Then
                                    iNumber = iNumber + 1
                                End If
                            Next
                        Next

                        If iNumber = iStateAfterExplodingFour Then
                            MoveOnType = EnumMoveOnType.EXPLODING_FOUR_OUT
                            IsOkayToMoveOn = True
                            Exit Function
                        End If
                    End If

                End If

            End If

            ' iPerm 3 skips every earlier block, so iNumber is still 0 here. The squared-set-out
            ' check reads StateData(9), not the current state.
            If iPerm = 3 AndAlso iNumber <> NDancer Then

                iNumber = 0
                For Index1 = 1 To NDancer
                    For Index2 = 1 To NDancer
                        If StateData(9).X(Index1) = SquaredSetOutState.X(Index2) AndAlso
                        StateData(9).Y(Index1) = SquaredSetOutState.Y(Index2) AndAlso
                        StateData(9).Facing(Index1) = SquaredSetOutState.Facing(Index2) Then
                            iNumber = iNumber + 1
                        End If
                    Next
                Next

                If iNumber = NDancer Then MoveOnType = EnumMoveOnType.SQUARED_SET_OUT

            End If

            ' The result is True only when the last test that ran matched all NDancer dancers.
            IsOkayToMoveOn = (iNumber = NDancer)

        Catch ex As Exception
            ' On an exception the function returns False, while MoveOnType keeps whatever the
            ' tests had set.
            Call ExceptionMessage(ex, "")
            Exit Function
        End Try

    End Function

    'Nov 3, 2013
    Private Function IsOkayToCirculate() As Boolean

        Try
            Dim NTurn As Integer = 0
            Dim CenterState As StateDataRecord

            CenterState.Initialize()

            Select Case PassedSeqType
                Case Is = SEQ_TYPE_CONTRA_LINE,
                    SEQ_TYPE_CONTRA_LINE_BY_THREES


                    Dim FacingOfCouple(2) As Short
                    For index = 1 To 2
                        FacingOfCouple(index) = 255
                    Next

                    NTurn = 0
                    For iIndex1 = 1 To NDancer

                        'Look for ends on the side having a centered dancer facing out
                        If StateData(1).X(iIndex1) = 0 Then
                            Select Case StateData(1).Y(iIndex1)
                                Case Is = 3, -3, 1, -1
                                    Select Case StateData(1).Facing(iIndex1)
                                        Case Is = Facing.FACING_OUT_EAST,
                                             Facing.FACING_OUT_WEST
                                        Case Else
                                            ' The GoTo skips the count, but the facing of this
                                            ' dancer is still recorded below.
                                            GoTo NextCheck1
                                    End Select

                                    NTurn = NTurn + 1
                            End Select
NextCheck1:
                            Select Case StateData(1).Y(iIndex1)
                                Case Is = -3

                                    FacingOfCouple(1) = StateData(1).Facing(iIndex1)
                                Case Is = -1
                                    FacingOfCouple(2) = StateData(1).Facing(iIndex1)
                            End Select
                        End If
                    Next

                Case Is = 6,
                    8,
                    9,
                    SEQ_TYPE_SICILIAN_CIRCLE


                    Select Case PassedSeqType
                        Case Is = 6,
                            8

                        ' Types 6 and 8 need two columns: the east column (X = 1) faces out east
                        ' and the west column (X = -1) faces out west.
                        CenterState.X(1) = 1 : CenterState.Y(1) = 3 : CenterState.Facing(1) = Facing.FACING_OUT_EAST
                        CenterState.X(2) = 1 : CenterState.Y(2) = 1 : CenterState.Facing(2) = Facing.FACING_OUT_EAST
                        CenterState.X(3) = 1 : CenterState.Y(3) = -1 : CenterState.Facing(3) = Facing.FACING_OUT_EAST
                        CenterState.X(4) = 1 : CenterState.Y(4) = -3 : CenterState.Facing(4) = Facing.FACING_OUT_EAST

                        CenterState.X(5) = -1 : CenterState.Y(5) = -3 : CenterState.Facing(5) = Facing.FACING_OUT_WEST
                        CenterState.X(6) = -1 : CenterState.Y(6) = -1 : CenterState.Facing(6) = Facing.FACING_OUT_WEST

                        CenterState.X(7) = -1 : CenterState.Y(7) = +1 : CenterState.Facing(7) = Facing.FACING_OUT_WEST
                        CenterState.X(8) = -1 : CenterState.Y(8) = +3 : CenterState.Facing(8) = Facing.FACING_OUT_WEST
                        Case Is = 9,
                            SEQ_TYPE_SICILIAN_CIRCLE

                        ' These types need one centre column whose facings alternate east and
                        ' west, starting with east at Y = -3.
                        CenterState.X(1) = 0 : CenterState.Y(1) = -3 : CenterState.Facing(1) = Facing.FACING_OUT_EAST
                        CenterState.X(2) = 0 : CenterState.Y(2) = -1 : CenterState.Facing(2) = Facing.FACING_OUT_WEST
                        CenterState.X(3) = 0 : CenterState.Y(3) = +1 : CenterState.Facing(3) = Facing.FACING_OUT_EAST
                        CenterState.X(4) = 0 : CenterState.Y(4) = +3 : CenterState.Facing(4) = Facing.FACING_OUT_WEST
                        Case Else
                            MsgBox("IsOkayToCirculate: SeqType = " & PassedSeqType)
                    End Select


                    NTurn = 0
                    For iDancer = 1 To NDancer
                        For Index2 = 1 To NDancer
                            If StateData(1).X(iDancer) = CenterState.X(Index2) _
                            AndAlso StateData(1).Y(iDancer) = CenterState.Y(Index2) _
                            AndAlso StateData(1).Facing(iDancer) = CenterState.Facing(Index2) Then
                                NTurn = NTurn + 1
                            End If
                        Next
                    Next
                Case Else
                    MsgBox("IsOkayToCirculate: SeqType = " & PassedSeqType)
                    ' Unhandled types return False through Exit1. An exception also falls through
                    ' to Exit1 and returns False.
                    GoTo Exit1
            End Select

            ' True only when every dancer matched a centre slot.
            Return ((NTurn = NDancer))

        Catch ex As Exception
            Call ExceptionMessage(ex, "")

        End Try

Exit1:
        Return False

    End Function

    'Nov 16, 2014
    Private Sub mnuSaveToSequenceDatabase_Click(sender As Object, e As EventArgs) Handles mnuSaveToSequenceDatabase.Click
        ' This menu item and mnuSeqDatabaseWriteNewSeq2 perform the same save.
        Call MeSaveAsNewSequence(Nothing)
    End Sub

    Private Sub mnuSeqDatabaseWriteNewSeq2_Click(sender As Object, e As EventArgs) Handles mnuSeqDatabaseWriteNewSeq2.Click
        Call MeSaveAsNewSequence(Nothing)
    End Sub

    Private Sub mnuNumberOfBoxes_Click(sender As Object, e As EventArgs) Handles mnuNumberOfBoxes.Click
        Call MeGetNBox()
    End Sub

    ''' <summary>
    ''' Only contra lines, contra lines by threes and the Sicilian circle have a box count. For
    ''' other types this does nothing.
    ''' </summary>
    Private Sub MeGetNBox()

        Try
            Select Case PassedSeqType
                Case Is = SEQ_TYPE_CONTRA_LINE,
                    SEQ_TYPE_CONTRA_LINE_BY_THREES
                    Call MeContraLineGetNBox()

                Case Is = SEQ_TYPE_SICILIAN_CIRCLE
                    Call MeSicilianCircleGetNBox()

                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuNumberOfRowsAndColumns_Click(sender As Object, e As EventArgs) Handles mnuNumberOfRowsAndColumns.Click
        Call MeProgressiveGetNRowNCol()
    End Sub
End Class
