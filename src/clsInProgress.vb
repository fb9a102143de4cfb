''' <summary>
''' Progress window for long jobs, over frmInProgress: the caller sets the properties, calls
''' BeginForm, updates the gauge and counter, calls TryDoEvents and reads IsCancelled in its loop,
''' and calls EndForm at the end. The form's Cancel (button, Esc or closing it) ends the form and
''' makes IsCancelled True.
''' </summary>
Friend Class clsInProgress
    Public FormCaption As String = String.Empty
    Public CancelMsgboxCaption As String = String.Empty
    Public CancelPrompt As String = String.Empty
    ' False cancels at once, without asking "Cancel processing?".
    Public ConfirmCancel As Boolean = True
    ' The calling form is kept out of use while the progress form shows.
    Public MakeModal As Boolean = False
    ''' <summary>
    ''' False disables the calling form in the same way that MakeModal does.
    ''' </summary>
    Public ParentEnabled As Boolean = True
    ' The calling form shows the hourglass while the progress form shows.
    Public ParentHourglassCursor As Boolean = False
    ''' <summary>
    ''' Goes both into OptionMask bit 16 and into the form's own ShowInTaskbar.
    ''' </summary>
    Public ShowInTaskbar As Boolean = False

    ''' <summary>
    ''' The progress form that is showing, or Nothing when none is. Every setter below forwards to
    ''' it only while it is set.
    ''' </summary>
    Private F As frmInProgress
    Private CallingForm As Form
    ''' <summary>
    ''' Record what BeginForm changed on the calling form, so that EndForm undoes exactly that and
    ''' nothing more.
    ''' </summary>
    Private CallingFormDisabled As Boolean
    Private CursorPushed As Boolean
    Private mIsCancelled As Boolean
    ''' <summary>
    ''' The stored display values can be set before BeginForm, which hands them to the new form.
    ''' </summary>
    Private mIpMessage As String = String.Empty
    Private mLowerText As String = String.Empty
    Private mCancelButtonVisible As Boolean = False
    Private mGaugeVisible As Boolean = False
    Private mTopmost As Boolean = False
    Private mIpMsgFontSize As Single = 0
    Private mGaugePercent As Integer = 0
    Private mGaugeMaxValue As Integer = 0
    Private mCounterValue As Integer = 0
    ''' <summary>
    ''' Starts at 0, so the first TryDoEvents call always processes messages.
    ''' </summary>
    Private LastDoEventsTicks As Long = 0

    ''' <summary>
    ''' Without a calling form, the progress form shows unowned, and nothing is disabled and no
    ''' cursor is changed.
    ''' </summary>
    Public Sub SetCallingForm(ByVal PassedForm As Form)
        CallingForm = PassedForm
    End Sub

    Public Sub BeginForm()
        Try
            ' An earlier form is ended first, which also restores the calling form it disabled.
            If F IsNot Nothing Then EndForm()
            mIsCancelled = False
            F = New frmInProgress
            With F
                .FormCaption = FormCaption
                .IpMessage = mIpMessage
                .LowerText = mLowerText
                .CancelMsgboxCaption = CancelMsgboxCaption
                .CancelPrompt = CancelPrompt
                ' Bits: 1 cancels without confirmation, 2 hides the Cancel button, 4 shows the
                ' gauge, 8 keeps the form on top, 16 shows it in the taskbar.
                .OptionMask = 0
                If Not ConfirmCancel Then .OptionMask = .OptionMask Or 1S
                If Not mCancelButtonVisible Then .OptionMask = .OptionMask Or 2S
                If mGaugeVisible Then .OptionMask = .OptionMask Or 4S
                If mTopmost Then .OptionMask = .OptionMask Or 8S
                If ShowInTaskbar Then .OptionMask = .OptionMask Or 16S
                .ShowInTaskbar = ShowInTaskbar
                .SetParentClass(Me)
            End With
            If CallingForm IsNot Nothing AndAlso Not CallingForm.IsDisposed Then
                If ParentHourglassCursor Then
                    MousePointerX.MousePush(CallingForm, True)
                    CursorPushed = True
                End If
                ' The form is disabled only when it is enabled now, so EndForm will not enable a
                ' form that was already disabled before.
                If (MakeModal OrElse Not ParentEnabled) AndAlso CallingForm.Enabled Then
                    CallingForm.Enabled = False
                    CallingFormDisabled = True
                End If
                ' Shown with the calling form as owner, so the progress form stays above that
                ' form.
                F.Show(CallingForm)
            Else
                F.Show()
            End If
            ' The font, the gauge and the counter are applied after Show, with a font size of 0 or
            ' less keeping the form's own font. DoEvents then lets the form paint before the job
            ' continues.
            If mIpMsgFontSize > 0 Then F.UpdateFont(mIpMsgFontSize, False, False)
            F.UpdateProgressBar(mGaugePercent)
            F.UpdateCount(mCounterValue)
            NetMisc.DoEvents()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub EndForm()
        Try
            If F IsNot Nothing Then
                Dim Frm As frmInProgress = F
                ' F is cleared and the back link is removed first, so the form can no longer reach
                ' this object while it closes.
                F = Nothing
                Frm.SetParentClass(Nothing)
                If Frm.CancelFlag Then
                    ' Called from the form's own Cancel (button, Esc or closing the window): the
                    ' form closes once that handler has finished.
                    mIsCancelled = True
                    If Frm.IsHandleCreated AndAlso Not Frm.IsDisposed Then Frm.BeginInvoke(New MethodInvoker(AddressOf Frm.Close))
                Else
                    ' Closed by the program: the flag lets the form close without asking.
                    Frm.CancelFlag = True
                    If Not Frm.IsDisposed Then Frm.Close()
                End If
            End If
            If CallingForm IsNot Nothing AndAlso Not CallingForm.IsDisposed Then
                ' The form is enabled again before Activate, because a disabled form cannot take
                ' the focus back.
                If CallingFormDisabled Then CallingForm.Enabled = True
                If CursorPushed Then MousePointerX.MousePop(CallingForm)
                If CallingFormDisabled Then CallingForm.Activate()
            End If
            ' Both flags are reset even without a calling form, so the next BeginForm starts
            ' clean.
            CallingFormDisabled = False
            CursorPushed = False
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub HideForm()
        If F IsNot Nothing Then F.Hide()
    End Sub

    Public Sub ShowForm()
        If F IsNot Nothing Then F.Show()
    End Sub

    Public Sub SetFocus()
        If F IsNot Nothing Then F.Activate()
    End Sub

    ' Lets the program process its messages (repaint, the Cancel button) about ten times a second.
    Public Sub TryDoEvents()
        Dim NowTicks As Long = DateTime.Now.Ticks
        ' TicksPerSecond \ 10 is 1,000,000 ticks, or 100 ms. A loop that calls this every 5 ms
        ' processes messages about once in every 20 calls.
        If NowTicks - LastDoEventsTicks >= TimeSpan.TicksPerSecond \ 10 Then
            LastDoEventsTicks = NowTicks
            NetMisc.DoEvents()
        End If
    End Sub

    Public Property IsCancelled() As Boolean
        Get
            ' Picks up a Cancel on the form even before EndForm runs. Once True, the flag stays
            ' True until it is set or BeginForm runs again.
            If F IsNot Nothing AndAlso F.CancelFlag Then mIsCancelled = True
            Return mIsCancelled
        End Get
        Set(ByVal Value As Boolean)
            mIsCancelled = Value
            ' Setting True while a form shows makes a later EndForm take the Cancel branch, which
            ' closes the form through BeginInvoke.
            If F IsNot Nothing Then F.CancelFlag = Value
        End Set
    End Property

    Public Property IpMessage() As String
        Get
            Return mIpMessage
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as an empty string. The upper and lower text are always sent to
            ' the form together.
            mIpMessage = If(Value, "")
            If F IsNot Nothing Then F.UpdateText(mIpMessage, mLowerText)
        End Set
    End Property

    Public Property LowerText() As String
        Get
            Return mLowerText
        End Get
        Set(ByVal Value As String)
            mLowerText = If(Value, "")
            If F IsNot Nothing Then F.UpdateText(mIpMessage, mLowerText)
        End Set
    End Property

    Public Property CancelButtonVisible() As Boolean
        Get
            Return mCancelButtonVisible
        End Get
        Set(ByVal Value As Boolean)
            mCancelButtonVisible = Value
            If F IsNot Nothing Then F.UpdateCancelButtonVisible(Value)
        End Set
    End Property

    Public Property GaugeVisible() As Boolean
        Get
            Return mGaugeVisible
        End Get
        Set(ByVal Value As Boolean)
            mGaugeVisible = Value
            If F IsNot Nothing Then F.UpdateGaugeVisible(Value)
        End Set
    End Property

    Public Property Topmost() As Boolean
        Get
            Return mTopmost
        End Get
        Set(ByVal Value As Boolean)
            mTopmost = Value
            If F IsNot Nothing Then F.UpdateTopmost(Value)
        End Set
    End Property

    Public Property IpMsgFontSize() As Single
        Get
            Return mIpMsgFontSize
        End Get
        Set(ByVal Value As Single)
            mIpMsgFontSize = Value
            If F IsNot Nothing AndAlso Value > 0 Then F.UpdateFont(Value, False, False)
        End Set
    End Property

    ' 0 to 100.
    Public Property GaugePercent() As Integer
        Get
            Return mGaugePercent
        End Get
        Set(ByVal Value As Integer)
            ' Clamped: 150 becomes 100 and -5 becomes 0.
            mGaugePercent = Math.Max(0, Math.Min(100, Value))
            If F IsNot Nothing Then F.UpdateProgressBar(mGaugePercent)
        End Set
    End Property

    ' GaugeValue of GaugeMaxValue sets the gauge to the same percentage.
    Public Property GaugeMaxValue() As Integer
        Get
            Return mGaugeMaxValue
        End Get
        Set(ByVal Value As Integer)
            ' Only stored. It affects the gauge through later GaugeValue settings.
            mGaugeMaxValue = Value
        End Set
    End Property

    Public WriteOnly Property GaugeValue() As Integer
        Set(ByVal Value As Integer)
            ' The product is taken as a Long, so a value of 30,000,000 does not overflow when
            ' multiplied by 100. Integer division rounds down: 37 of 200 gives 3700 \ 200 = 18
            ' percent. A maximum of 0 or less gives 0.
            If mGaugeMaxValue > 0 Then GaugePercent = CInt(CLng(Value) * 100 \ mGaugeMaxValue) Else GaugePercent = 0
        End Set
    End Property

    Public Property CounterValue() As Integer
        Get
            Return mCounterValue
        End Get
        Set(ByVal Value As Integer)
            mCounterValue = Value
            If F IsNot Nothing Then F.UpdateCount(Value)
        End Set
    End Property
End Class
