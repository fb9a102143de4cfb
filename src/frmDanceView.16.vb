Partial Public Class frmDanceView

    ' Frame numbers (DanceViewX): 0-19 sequence frames, 20 used, 21 held, 22 cue sheet, 23 lyrics,
    ' 24-35 documents 1-12, 36 sight call, 37 getouts.
    Private Enum FrameIndex
        LastSeqFrame = DV_FRAME_SEQ_UNUSED_LAST
        used = DV_FRAME_SEQ_USED
        held = DV_FRAME_SEQ_HELD
        rtfCueSheet = DV_FRAME_CUE_SHEET
        rtfLyricSheet = DV_FRAME_LYRICS
        doc1 = DV_FRAME_DOCUMENT_FIRST
        doc2
        doc3
        doc4
        doc5
        doc6
        doc7
        doc8
        doc9
        doc10
        doc11
        doc12
        sightCallDef = DV_FRAME_SIGHT_CALL
        SightGetoutDef = DV_FRAME_GETOUT
        LastFrame = DV_MAX_N_FRAME
    End Enum

    Private Const UsedFrameIndex As Integer = DV_FRAME_SEQ_USED
    Private Const HeldFrameIndex As Integer = DV_FRAME_SEQ_HELD
    Private Const CueSheetFrameIndex As Integer = DV_FRAME_CUE_SHEET
    Private Const LyricsFrameIndex As Integer = DV_FRAME_LYRICS
    Private Const SightCallFrameIndex As Integer = DV_FRAME_SIGHT_CALL
    Private Const GetoutFrameIndex As Integer = DV_FRAME_GETOUT

    Private Const DV_USED_SEQUENCES_FRAME As Integer = DV_FRAME_SEQ_USED
    Private Const DV_HELD_SEQUENCES_FRAME As Integer = DV_FRAME_SEQ_HELD
    Private Const DV_DOCUMENT_CUE_SHEET As Integer = DV_FRAME_CUE_SHEET
    Private Const DV_DOCUMENT_LYRICS As Integer = DV_FRAME_LYRICS
    Private Const DV_SIGHT_CALL As Integer = DV_FRAME_SIGHT_CALL
    Private Const DV_GETOUTS As Integer = DV_FRAME_GETOUT

    Private Const VTP_CRLF As String = vbCrLf
    Private Const VTP_CRLF2 As String = vbCrLf & vbCrLf

    ''' <summary>ChangeScreenMode values (DvScreenMode).</summary>
    Private Enum enumScreenMode
        NORMAL_MODE = 1
        SPLIT_MODE = 2
        FULL_MODE = 3
    End Enum

    ''' <summary>TDD entries of the document toolbar (ToolbarInitialize).</summary>
    Private Enum enumToolbarDoc
        ADD = 0
        CHANGE = 1
        REMOVE = 2
        EDIT = 3
        OPEN_WITH = 4
        REFRESH = 5
        PRINT = 6
        PROPERTIES = 7
    End Enum

    ''' <summary>TT entries of the main toolbar (ToolbarInitialize).</summary>
    Private Enum enumToolbar
        SORT = 16
    End Enum

    Private ReadOnly COLOR_OVERALL_TEMPO_ADJUSTMENT_BG As Color = SystemColors.Info
    Private ReadOnly COLOR_OVERALL_TEMPO_ADJUSTMENT_FG As Color = Color.Red

    ''' <summary>First record of a sequence frame's list (0-19, 20 used, 21 held); -1 when empty.</summary>
    Private Function FirstPointerGet(ByVal PassedFrameIndex As Integer) As Integer
        Select Case PassedFrameIndex
            Case 0 To 19 : Return DvDanceInfoRec.Frame(PassedFrameIndex).FirstPtr
            Case UsedFrameIndex : Return DvDanceInfoRec.UsedFirstPtr
            Case HeldFrameIndex : Return DvDanceInfoRec.HeldFirstPtr
            Case Else : Return -1
        End Select
    End Function

    Private Sub FirstPointerSetValue(ByVal PassedFrameIndex As Integer, ByVal NewFirstPtr As Integer)
        Select Case PassedFrameIndex
            Case 0 To 19 : DvDanceInfoRec.Frame(PassedFrameIndex).FirstPtr = NewFirstPtr
            Case UsedFrameIndex : DvDanceInfoRec.UsedFirstPtr = NewFirstPtr
            Case HeldFrameIndex : DvDanceInfoRec.HeldFirstPtr = NewFirstPtr
        End Select
    End Sub

    ''' <summary>
    ''' Moves to another visible sequence frame (0-19): 0 the one viewed before, -1/-2 the previous,
    ''' 1/2 the next (wrapping round).
    ''' </summary>
    Private Sub NavSeqFrame(ByVal Direction As Integer)
        Try
            Dim OldIndex As Integer = DvActiveFrameIndex
            Dim NewIndex As Integer = -1
            If Direction = 0 Then
                If NavSeqPreviouslyViewed >= 0 AndAlso NavSeqPreviouslyViewed <= 19 AndAlso NavSeqPreviouslyViewed <> OldIndex Then
                    If FrameInfoRec(NavSeqPreviouslyViewed).VisibleFlag Then NewIndex = NavSeqPreviouslyViewed
                End If
            Else
                Dim StepValue As Integer = Math.Sign(Direction)
                Dim Cur As Integer = OldIndex
                If Cur < 0 OrElse Cur > 19 Then Cur = If(StepValue > 0, -1, 20)
                For N As Integer = 1 To 20
                    Cur = (Cur + StepValue + 20) Mod 20
                    If Cur <> OldIndex AndAlso FrameInfoRec(Cur).VisibleFlag Then
                        NewIndex = Cur
                        Exit For
                    End If
                Next
            End If
            If NewIndex < 0 Then
                MeMessagePanelShow("No other sequence frame")
                Exit Sub
            End If
            If OldIndex >= 0 AndAlso OldIndex <= 19 Then NavSeqPreviouslyViewed = OldIndex
            FrameChange(NewIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuNavPrevSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPrevSeqFrame.Click
        NavSeqFrame(-1)
    End Sub

    Private Sub mnuNavNextSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextSeqFrame.Click
        NavSeqFrame(1)
    End Sub

    Private Sub mnuNavPreviouslyViewedSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviouslyViewedSeqFrame.Click
        NavSeqFrame(0)
    End Sub

    Private Sub mnuNavigateToHeld_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavigateToHeld.Click
        FrameChange(HeldFrameIndex)
    End Sub

    Private Sub mnuNavigateToGetouts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavigateToGetouts.Click
        FrameChange(GetoutFrameIndex)
    End Sub

    ''' <summary>Forgets the text picked by double clicks in the frame tree.</summary>
    Private Sub ClearTvSelectText()
        TvSelectedIndex = -1
        If TvSelectText Is Nothing Then Exit Sub
        For I As Integer = 0 To TvSelectText.Length - 1
            TvSelectText(I) = ""
        Next
    End Sub

    ''' <summary>The cue sheet text can be made smaller / larger (style sheet limits).</summary>
    Private ReadOnly Property FontAllowDecrease() As Boolean
        Get
            Return ClassCss IsNot Nothing AndAlso ClassCss.FontAllowDecrease
        End Get
    End Property

    Private ReadOnly Property FontAllowIncrease() As Boolean
        Get
            Return ClassCss IsNot Nothing AndAlso ClassCss.FontAllowIncrease
        End Get
    End Property

End Class
