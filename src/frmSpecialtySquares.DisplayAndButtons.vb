Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws every set in its picture and lays the pictures out right of the text, around XCen,
    ''' YCen: progressive squares as NRow x NCol, contra lines and sicilian circles in one row,
    ''' the others with set 1 below, 2 right, 3 above and 4 left of the centre, sets 5 to 8 in the
    ''' corners between them (5 lower left, 6 lower right, 7 upper right, 8 upper left) and set 9
    ''' in the centre.
    ''' </summary>
    Private Sub MeDisplayPosition()
        ' Progressive squares keep their sets in ProgStateData only (StateData stays unset).
        If Not AllowGraphicsFlag OrElse (StateData Is Nothing AndAlso PassedSeqType <> SEQ_TYPE_PROG_CLOVER) Then Exit Sub
        Try
            Dim Size As Integer = If(DancerSize > 0, DancerSize, 24)
            Dim Opt As Integer = DP_EXTEND_BIT
            Select Case PassedSeqType
                Case SEQ_TYPE_PROG_CLOVER
                    If ProgPicture Is Nothing OrElse ProgStateData Is Nothing Then Exit Sub
                    Dim W As Integer = 0, H As Integer = 0
                    For i As Integer = 1 To NRow
                        For j As Integer = 1 To NCol
                            PictureDrawFormation(ProgPicture(i, j), ProgStateData(i, j), Size, 0.0F, Opt)
                            W = Math.Max(W, ProgPicture(i, j).Width) : H = Math.Max(H, ProgPicture(i, j).Height)
                        Next j
                    Next i
                    For i As Integer = 1 To NRow
                        For j As Integer = 1 To NCol
                            PlacePicture(ProgPicture(i, j), XCen + (j - 1) * W - (NCol * W) \ 2 + W \ 2, YCen + (i - 1) * H - (NRow * H) \ 2 + H \ 2)
                        Next j
                    Next i
                Case SEQ_TYPE_CONTRA_LINE, SEQ_TYPE_CONTRA_LINE_BY_THREES, SEQ_TYPE_SICILIAN_CIRCLE
                    If ContraPicture Is Nothing Then Exit Sub
                    Dim W As Integer = 0
                    For i As Integer = 1 To NSet
                        PictureDrawFormation(ContraPicture(i), StateData(i), Size, 0.0F, Opt)
                        W = Math.Max(W, ContraPicture(i).Width)
                    Next i
                    For i As Integer = 1 To NSet
                        PlacePicture(ContraPicture(i), XCen + (i - 1) * W - (NSet * W) \ 2 + W \ 2, YCen)
                    Next i
                Case Else
                    Dim Pics() As PictureBox = {Nothing, PictureBox1, PictureBox2, PictureBox3, PictureBox4, PictureBox5, PictureBox6, PictureBox7, PictureBox8, PictureBox9}
                    Dim DX() As Integer = {0, 0, 1, 0, -1, -1, 1, 1, -1, 0}
                    Dim DY() As Integer = {0, 1, 0, -1, 0, 1, 1, -1, -1, 0}
                    Dim W As Integer = 0
                    For C As Integer = 1 To 9
                        If C <= NSet AndAlso C <= UBound(StateData) Then
                            PictureDrawFormation(Pics(C), StateData(C), Size, 0.0F, Opt)
                            W = Math.Max(W, Math.Max(Pics(C).Width, Pics(C).Height))
                        Else
                            Pics(C).Visible = False
                        End If
                    Next C
                    For C As Integer = 1 To Math.Min(NSet, 9)
                        If NSet = 1 Then
                            PlacePicture(Pics(C), XCen, YCen)
                        Else
                            PlacePicture(Pics(C), XCen + DX(C) * W, YCen + DY(C) * W)
                        End If
                    Next C
                    If PassedSeqType = SEQ_TYPE_EXPLODING Then
                        PanelExplodingInner.Visible = (ExplodingState = EnumExplodingState.INNER_SQUARE)
                        If PanelExplodingInner.Visible Then
                            PanelExplodingInner.SetBounds(XCen - W \ 2, YCen - W \ 2, W, W)
                            PictureBox9.BringToFront()
                        End If
                    End If
            End Select
            PictureCanvas.SendToBack()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>Shows Pict centred on X, Y.</summary>
    Private Sub PlacePicture(ByVal Pict As PictureBox, ByVal X As Integer, ByVal Y As Integer)
        If Pict Is Nothing Then Exit Sub
        Pict.SetBounds(X - Pict.Width \ 2, Y - Pict.Height \ 2, Pict.Width, Pict.Height, BoundsSpecified.Location)
        Pict.Visible = True
        Pict.BringToFront()
    End Sub

    ''' <summary>Empties the processed lines (after a new start position).</summary>
    Private Sub ClearProcessedText()
        NSeqTextLine = 0
        For I As Integer = 0 To UBound(SeqTextLine)
            SeqTextLine(I) = String.Empty
        Next I
        UpdateProcessed()
    End Sub

    ''' <summary>
    ''' After the number of sets (rows and columns, boxes) changed: new pictures, the start
    ''' position for the new sets, and a new layout.
    ''' </summary>
    Private Sub AfterChangeNSet()
        Try
            InitializeControlArrays()
            MeClearAll(True)
            MeResize()
            MeDisplayPosition()
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A sequence built here was executed call by call, so it is stored proofread and parsed, with
    ''' today as its last change.
    ''' </summary>
    Private Sub MeUpdateProofread(ByRef SeqRecord As DatabaseCsdsX.SeqRecord)
        SeqRecord.FlagMask = SeqRecord.FlagMask Or SEQ_PROOFREAD_BIT
        SeqRecord.ParseFlag = True
        SeqRecord.LastModifiedDay = CShort(Today.Day)
        SeqRecord.LastModifiedMonth = CShort(Today.Month)
        SeqRecord.LastModifiedYear = CShort(Today.Year)
    End Sub

    ''' <summary>The highest level of the sequence's database (SsMaxLevelStr, SsMaxLevelIndex).</summary>
    Private Sub GetMaxLevel()
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim First As DatabaseCsdsX.SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet(PassedSeqDbName, 0, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            SsMaxLevelStr = If(First.MaxLevel, "").Trim
            SsMaxLevelIndex = LEVROUTX.LevelIndexFromLevelStr(SsMaxLevelStr)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Exploding squares: once heads and sides have both moved on, the round is noted in the text
    ''' and the sets are shown in their new places; the next move on starts a new round.
    ''' </summary>
    Private Sub MeExplodingAfterAllMovedOn()
        Try
            MeGridAddLine("(All moved on)")
            MeDisplayPosition()
            UpdateModified(EnumModified.GO)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    Private Sub cmd12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd12.Click
        MeAddCall("Ones And Twos Trade")
    End Sub

    Private Sub cmd13_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd13.Click
        MeAddCall("Heads Trade")
    End Sub

    Private Sub cmd14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd14.Click
        MeAddCall("Ones And Fours Trade")
    End Sub

    Private Sub cmd23_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd23.Click
        MeAddCall("Twos And Threes Trade")
    End Sub

    Private Sub cmd24_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd24.Click
        MeAddCall("Sides Trade")
    End Sub

    Private Sub cmd34_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd34.Click
        MeAddCall("Threes And Fours Trade")
    End Sub

    ''' <summary>Hex adjustment of every set (see StateDataHexRoutX).</summary>
    Private Sub cmdHexAdjust_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHexAdjust.Click
        Dim Changed As Boolean
        Dim Result As Integer
        For C As Integer = 1 To NSet
            StateDataHexRoutX.StateDataHexAdjust(StateData(C), Changed, Result, 0)
        Next C
        MeDisplayPosition()
    End Sub

    Private Sub mnuAddToDance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddToDance.Click
        If PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0 Then SeqRout2X.SeqAddToDance(PassedSeqDbName, PassedSeqIndex)
    End Sub

    Private Sub mnuExtraColors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExtraColors.Click
        ExtraColorsFlag = Not ExtraColorsFlag
        mnuExtraColors.Checked = ExtraColorsFlag
        MeDisplayPosition()
    End Sub

    Private Sub mnuExtraIdentifiers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExtraIdentifiers.Click
        ExtraIdentifiersFlag = Not ExtraIdentifiersFlag
        mnuExtraIdentifiers.Checked = ExtraIdentifiersFlag
        MeDisplayPosition()
    End Sub

    Private Sub mnuHelpExplodingSquares_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpExplodingSquares.Click
        HelpDatabaseX.HelpDatabase.ShowUniqueId(87, 0)
    End Sub

    Private Sub mnuPopupCopyProcessedTextToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupCopyProcessedTextToClipboard.Click
        MeCopyAllTextToClipboard(False)
    End Sub

    Private Sub mnuCopyAllTextToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAsCopyTextToClipboard.Click, mnuiuPopupCopyAllTextToClipboard.Click
        MeCopyAllTextToClipboard(True)
    End Sub
End Class
