''' <summary>
''' Picks the frame (0-19) of the dance in the dance view a sequence goes to, and where in it:
''' MoveToInd 1 first, 2 before the frame's current sequence, 3 after it, 4 last.
''' </summary>
Partial Friend Class frmDanceMoveSeq

    Public FormCaption As String = ""
    Public HeaderStr As String = ""
    Public FromStr As String = ""
    Public OkCaption As String = ""
    ''' <summary>
    ''' Frame left out of the list. The default of -1 matches none of the frames 0-19, so all 20 are
    ''' then listed.
    ''' </summary>
    Public FrameIndexToSkip As Integer = -1
    ''' <summary>
    ''' On entry, picks the row that is selected at first. After OK, holds the chosen frame.
    ''' </summary>
    Public DestFrameIndex As Integer = -1
    Public MoveToInd As Integer = 1
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel

    Private Const REG_MOVE_TO_IND As String = "DanceMoveSeqMoveToInd"
    ''' <summary>
    ''' Maps each list row to its frame index, since the skipped frame shifts the rows after it. For
    ''' example, with frame 5 skipped, row 5 holds frame 6.
    ''' </summary>
    Private FrameOfItem As New List(Of Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetPictureRout.FormSetIcon(Me, 240)
            If FormCaption.Length > 0 Then Me.Text = FormCaption
            lblHeader.Text = HeaderStr
            lblFrom.Text = If(FromStr.Length > 0, "From:  " & FromStr, "")
            If OkCaption.Length > 0 Then cmdOK.Text = OkCaption
            Dim Rec As New DanceInfoRout.DanceInfoRecord
            Dim Ok As Boolean
            ' When the read fails, Ok is False and each row shows only its header, with no frame
            ' title.
            DanceInfoRout.DanceInfoRecRead(CSDS1.DvDanceName, Rec, Ok)
            For I As Integer = 0 To 19
                If I = FrameIndexToSkip Then Continue For
                FrameOfItem.Add(I)
                listFrames.Items.Add(DanceSelectX.DanceFrameHeaderFromFrameIndex(I) & If(Ok, "  " & Rec.Frame(I).Title.Trim, ""))
                If I = DestFrameIndex Then listFrames.SelectedIndex = listFrames.Items.Count - 1
            Next
            ' Falls back to the first row when DestFrameIndex was skipped, was -1 or was out of
            ' range.
            If listFrames.SelectedIndex < 0 AndAlso listFrames.Items.Count > 0 Then listFrames.SelectedIndex = 0
            ' The stored value is limited to 1-4, with 1 as the default, so an unreadable value
            ' selects the top position.
            Select Case RegistryX.RegistryReadInt32WithRange(REG_MOVE_TO_IND, 1, 4, 1)
                Case 2 : optAbove.Checked = True
                Case 3 : optBelow.Checked = True
                Case 4 : optBottom.Checked = True
                Case Else : optTop.Checked = True
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' With no row selected, the dialog stays open. This also covers a double-click on empty
        ' space.
        If listFrames.SelectedIndex < 0 Then Exit Sub
        DestFrameIndex = FrameOfItem(listFrames.SelectedIndex)
        ' Uses the same 1-4 coding as the registry read in Me_Load, so the saved choice comes back
        ' next time.
        MoveToInd = If(optAbove.Checked, 2, If(optBelow.Checked, 3, If(optBottom.Checked, 4, 1)))
        RegistryX.RegistryWriteInt32(REG_MOVE_TO_IND, MoveToInd)
        ReturnValue = MsgBoxResult.Ok
        Close()
    End Sub

    Private Sub listFrames_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles listFrames.DoubleClick
        cmdOK_Click(sender, e)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ReturnValue = MsgBoxResult.Cancel
        Close()
    End Sub

End Class
