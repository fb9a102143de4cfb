''' <summary>
''' A modeless progress window with up to four "prose = value" rows. Ip2Mask: 1, 2, 4 and 8 show
''' rows 1 to 4, 64 the progress bar, 4096 the explanation. Cancel sets Ip2CancelFlag, which the
''' caller's loop reads; ControlEnd closes the window.
''' </summary>
Partial Class frmInProgress2

    ''' <summary>
    ''' Nothing in this class sets it back to False, so once Cancel is clicked or the user closes
    ''' the window it stays True for the rest of this window's life.
    ''' </summary>
    Public Ip2CancelFlag As Boolean = False
    ''' <summary>
    ''' Backing value for Ip2Mask, so the getter returns the mask exactly as set, including bits
    ''' that have no control.
    ''' </summary>
    Private MeMask As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Ip2Mask As Integer
        Get
            Return MeMask
        End Get
        Set(ByVal Value As Integer)
            MeMask = Value
            ' Each value label copies its prose label's visibility, so a row shows or hides as a
            ' pair. A mask of 67 (64 + 2 + 1) shows rows 1 and 2 and the bar, and hides rows 3 and
            ' 4 and the explanation.
            lblProse1.Visible = (Value And 1) <> 0 : lblValue1.Visible = lblProse1.Visible
            lblProse2.Visible = (Value And 2) <> 0 : lblValue2.Visible = lblProse2.Visible
            lblProse3.Visible = (Value And 4) <> 0 : lblValue3.Visible = lblProse3.Visible
            lblProse4.Visible = (Value And 8) <> 0 : lblValue4.Visible = lblProse4.Visible
            ProgressBar1.Visible = (Value And 64) <> 0
            lblExplanation.Visible = (Value And 4096) <> 0
        End Set
    End Property

    Public WriteOnly Property Ip2Caption As String
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Explanation As String
        Set(ByVal Value As String)
            lblExplanation.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Prose1 As String
        Set(ByVal Value As String)
            lblProse1.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Prose2 As String
        Set(ByVal Value As String)
            lblProse2.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Prose3 As String
        Set(ByVal Value As String)
            lblProse3.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Prose4 As String
        Set(ByVal Value As String)
            lblProse4.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Value1 As String
        Set(ByVal Value As String)
            lblValue1.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Value2 As String
        Set(ByVal Value As String)
            lblValue2.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Value3 As String
        Set(ByVal Value As String)
            lblValue3.Text = Value
        End Set
    End Property

    Public WriteOnly Property Ip2Value4 As String
        Set(ByVal Value As String)
            lblValue4.Text = Value
        End Set
    End Property

    Public Sub UpdatePercent(ByVal Percent As Integer)
        ' The value is clamped to 0 to 100 first, so 130 shows as 100 and -5 shows as 0.
        ProgressBar1.Value = Math.Max(0, Math.Min(100, Percent))
        ProgressBar1.Refresh()
        ' Refresh repaints the bar at once. DoEvents runs pending messages, so a Cancel click made
        ' during the caller's loop is handled between calls and the loop can then see
        ' Ip2CancelFlag.
        Application.DoEvents()
    End Sub

    Public Sub ControlEnd()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Ip2CancelFlag = True
        ' The button is disabled so that later clicks do nothing while the caller reaches its next
        ' check of the flag.
        cmdCancel.Enabled = False
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user, such as with the title-bar close box, counts as a cancel too.
        If e.CloseReason = CloseReason.UserClosing Then Ip2CancelFlag = True
    End Sub

End Class
