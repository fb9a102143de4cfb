''' <summary>
''' Progress window of a search through the sequences: the caller shows it, feeds it with
''' UpdatePercent and UpdateFoundCount, and reads CancelFlag in its loop.
''' </summary>
Friend Class frmFileSearch

    '===================
    ' Public variables (set before showing the form)
    ' OptionMask:
    '    1: show the percent gauge
    '    2: show the Cancel button
    '    4: show the found count
    Public OptionMask As Integer = 3
    Public XCen As Integer = -1     'center of the window; -1 centers on the screen
    Public YCen As Integer = -1
    Public CancelFlag As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            CancelFlag = False
            ProgressBar1.Visible = (OptionMask And 1) <> 0
            cmdCancel.Visible = (OptionMask And 2) <> 0
            lblFound.Visible = (OptionMask And 4) <> 0
            If XCen = -1 AndAlso YCen = -1 Then
                FormSizeX.FormCenterOnScreen(Me, 0)
            Else
                Left = XCen - Width \ 2
                Top = YCen - Height \ 2
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows Percent (held within 0 to 100) on the gauge.
    ''' </summary>
    Public Sub UpdatePercent(ByVal Percent As Integer)
        ProgressBar1.Value = RangeLimitX.RangeLimitInt32(Percent, 0, 100)
        lblSearching.Text = "Searching...  " & ProgressBar1.Value & "%"
        lblSearching.Refresh()
        ProgressBar1.Refresh()
    End Sub

    Public Sub UpdateFoundCount(ByVal FoundCount As Integer)
        lblFound.Text = CStr(FoundCount) & " found"
        lblFound.Refresh()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        CancelFlag = True
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then CancelFlag = True
    End Sub

    ''' <summary>
    ''' Closing the window by its caption also cancels the search.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then CancelFlag = True
    End Sub

End Class
