#Region "Imports statements"
Imports System.ComponentModel

#End Region
<ToolboxBitmap(GetType(InProgressControl), "InProgressControl.ToolboxBitmap")> _
Partial Friend Class InProgressControl
    Inherits System.Windows.Forms.UserControl

#Region "Private Variables"
    Private localBorderVisible As Boolean = False
    Private localCancelButtonVisible As Boolean = False
    Private localConfirmCancel As Boolean = False
    Private localGaugeVisible As Boolean = False
    Private localHalfWidth As Boolean = False
    Private localHourglassCursor As Boolean = False
    Private localIsCancelled As Boolean = False
    Private localIsActive As Boolean = False
    Private localIpMsgFontBold As Boolean = False
    Private localIpMsgUseReverseVideo As Boolean = False
    Private localGaugePercent As Integer = 0
    Private localGaugeColor As Color
    Private BarHeight As Integer
    Private BarLeft As Integer
    Private BarTop As Integer
    Private BarWidth As Integer
    Private OrigHeight As Integer
    Private localCounterValue As Integer
    Private ProgressBarWidth As Integer
    Private OldWidth As Integer = -1
    Private DeltaGauge As Double
    Private localDeltaPercent As Single
    Private localIpMsgFontSize As Single
    Private localIpMsgFont As Font
    Private localCancelMsgboxCaption As String = String.Empty
    Private LocalCancelPrompt As String = String.Empty
    Private localIpMessage As String = String.Empty
    Private localLowerText As String = String.Empty
    Private LowerTextTop As Integer
    Private PanelWidth As Integer
    Private PrevScaleWidth As Integer
    Private PrevScaleHeight As Integer


#End Region

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the  InitializeComponent() call.
        UserControl_Initialize()
    End Sub
#End Region

    Private Sub UserControl_Initialize()

        Try

            ' The designer height of the panel, restored by EndControl.
            OrigHeight = panelInProgress.Height

            BarLeft = 16

            localGaugeColor = Color.FromArgb(0, 192, 0)
            lblProgressBar.BackColor = localGaugeColor

            localGaugePercent = 0

            localCancelMsgboxCaption = ""
            LocalCancelPrompt = "Cancel processing?"

            localIpMsgFontSize = 10

            localBorderVisible = True
            localCancelButtonVisible = True
            localConfirmCancel = True
            localHourglassCursor = False
            localHalfWidth = False
            localGaugeVisible = True
            ' Starts as cancelled so that Cancel does nothing before BeginControl.
            localIsCancelled = True
            localIsActive = False
            localIpMsgUseReverseVideo = False
            localIpMsgFontBold = False

            PrevScaleWidth = -1
            PrevScaleHeight = -1

            MeResize()

            MeResizeProgressBarInternal()
            ' Hidden until BeginControl.
            Me.Visible = False

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' Any outside resize is undone, because the size always follows the panel.
    ''' </summary>
    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub
    ''' <summary>
    ''' The control is kept exactly the size of the inner panel, so its Window back colour never
    ''' shows around the panel.
    ''' </summary>
    Private Sub MeResize()
        With Me
            .Height = CInt(panelInProgress.Height)
            .Width = CInt(panelInProgress.Width)
            .Refresh()
        End With
    End Sub
#Region "properties"

    Public Property GaugeColor() As Color
        Get
            Return localGaugeColor
        End Get
        Set(ByVal Value As Color)
            localGaugeColor = Value
            lblProgressBar.BackColor = localGaugeColor
        End Set
    End Property

    Public Property LowerText() As String
        Get
            Return localLowerText
        End Get
        Set(ByVal Value As String)

            Dim bNeedToPositionAtendOfHeight As Boolean

            Try

                ' True when the lower line is appearing, disappearing or staying empty, because
                ' only then does the panel height change. Replacing one non-empty text with
                ' another keeps the current layout.
                bNeedToPositionAtendOfHeight = Not (localLowerText.Trim.Length > 0 AndAlso Value.Trim.Length > 0)
                localLowerText = Value.Trim

                With lblLowerText
                    .Text = AmpersandX.Ampersand(localLowerText)
                    CenterLowerText()
                    .Refresh()
                End With

                If bNeedToPositionAtendOfHeight Then
                    MeUpdateWidthAndHeight()
                End If

            Catch ex As System.Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try

        End Set
    End Property
    Public Property HourglassCursor() As Boolean
        Get
            Return localHourglassCursor
        End Get
        Set(ByVal Value As Boolean)
            If Value = localHourglassCursor Then Exit Property
            localHourglassCursor = Value
            If localHourglassCursor Then
                Me.UseWaitCursor = True
            Else
                Me.UseWaitCursor = False
            End If

        End Set
    End Property
    Public Property CancelButtonVisible() As Boolean
        Get
            Return localCancelButtonVisible
        End Get
        Set(ByVal Value As Boolean)
            If Value = localCancelButtonVisible Then Exit Property
            localCancelButtonVisible = Value
            cmdCancel.Visible = localCancelButtonVisible
            MeUpdateHeight()
        End Set
    End Property
    Public Property ConfirmCancel() As Boolean
        Get
            Return localConfirmCancel
        End Get
        Set(ByVal Value As Boolean)
            localConfirmCancel = Value
        End Set
    End Property
    Public Property GaugePercent() As Integer
        Get
            Return localGaugePercent
        End Get
        Set(ByVal Value As Integer)

            ' DoEvents runs before the equality check so that Cancel clicks are still handled
            ' while the percent stays the same.
            If localCancelButtonVisible Then
                DoEventsIfNecessaryX.DoEventsIfNecessary()
            End If

            ' Values outside 0..100 are clamped below, but this comparison is made before
            ' clamping. Repeated out-of-range values such as 150 therefore redraw instead of
            ' exiting here.
            If Value = localGaugePercent Then Exit Property

            localGaugePercent = Value

            If localGaugePercent < 0 Then
                localGaugePercent = 0
            ElseIf localGaugePercent > 100 Then
                localGaugePercent = 100
            End If

            MeUpdateGauge()

        End Set
    End Property
    ''' <summary>
    ''' Sets the scale for GaugeValue. For example, 250 gives 0.4 per unit, so GaugeValue 125 gives
    ''' 50%. A value of zero or less, or never setting this property, makes every GaugeValue show
    ''' 0%.
    ''' </summary>
    Public WriteOnly Property GaugeMaxValue() As Integer
        Set(ByVal Value As Integer)
            If Value <= 0 Then
                localDeltaPercent = 0
            Else
                localDeltaPercent = CSng(100 / Value)
            End If
        End Set
    End Property
    Public WriteOnly Property GaugeValue() As Integer
        Set(ByVal Value As Integer)
            GaugePercent = CInt(Value * localDeltaPercent)
        End Set
    End Property
    Public Property GaugeVisible() As Boolean
        Get
            Return localGaugeVisible
        End Get
        Set(ByVal Value As Boolean)
            If Value = localGaugeVisible Then Exit Property
            localGaugeVisible = Value

            With pictProgressBar
                .Visible = localGaugeVisible
            End With

            With lblProgressBar
                .Visible = localGaugeVisible
            End With

            If localGaugeVisible Then
                ' Keeps the fill label in front of the picture box that acts as its frame.
                lblProgressBar.BringToFront()
            End If

            MeUpdateHeight()
        End Set
    End Property
    Public Property HalfWidth() As Boolean
        Get
            Return localHalfWidth
        End Get
        Set(ByVal Value As Boolean)
            If Value = localHalfWidth Then Exit Property
            localHalfWidth = Value
            MeUpdateWidthAndHeight()

            ' The -1 values mean Center has never been called. Otherwise the panel is recentred
            ' with its new width on the last parent size given.
            If (PrevScaleWidth <> -1) And (PrevScaleHeight <> -1) Then
                Center(PrevScaleWidth, PrevScaleHeight)
            End If

        End Set
    End Property
    Public Property CancelMsgboxCaption() As String
        Get
            Return localCancelMsgboxCaption
        End Get
        Set(ByVal Value As String)
            localCancelMsgboxCaption = Value
        End Set
    End Property
    Public Property CancelPrompt() As String
        Get
            Return LocalCancelPrompt
        End Get
        Set(ByVal Value As String)
            LocalCancelPrompt = Value
        End Set
    End Property
    Public Property BorderVisible() As Boolean
        Get
            Return localBorderVisible
        End Get
        Set(ByVal Value As Boolean)

            If Value = localBorderVisible Then Exit Property

            localBorderVisible = Value

            With panelInProgress
                If localBorderVisible Then
                    .BorderStyle = BorderStyle.Fixed3D
                Else
                    .BorderStyle = BorderStyle.None
                End If
            End With

            MeUpdateHeight()

        End Set
    End Property
    Public Property IpMsgFontSize() As Single
        Get
            Return localIpMsgFontSize
        End Get
        Set(ByVal Value As Single)
            ' Clamped to 6..48 points. Equal values are not skipped, so the font is always
            ' rebuilt.
            If Value < 6 Then
                Value = 6
            ElseIf Value > 48 Then
                Value = 48
            End If
            localIpMsgFontSize = Value
            MeIpMessageRefresh()
            MeUpdateHeight()
        End Set
    End Property
    Public Property IpMsgUseReverseVideo() As Boolean
        Get
            Return localIpMsgUseReverseVideo
        End Get
        Set(ByVal Value As Boolean)
            If Value = localIpMsgUseReverseVideo Then Exit Property
            localIpMsgUseReverseVideo = Value
            MeIpMessageRefresh()
            MeUpdateHeight()
        End Set
    End Property
    Public Property IpMsgFontBold() As Boolean
        Get
            Return localIpMsgFontBold
        End Get
        Set(ByVal Value As Boolean)
            If Value = localIpMsgFontBold Then Exit Property
            localIpMsgFontBold = Value
            MeIpMessageRefresh()
            MeUpdateHeight()
        End Set
    End Property
    Public Property IsCancelled() As Boolean
        Get
            Return localIsCancelled
        End Get
        Set(ByVal Value As Boolean)
            localIsCancelled = Value
        End Set
    End Property
    Public ReadOnly Property IsActive() As Boolean
        Get
            Return localIsActive
        End Get
    End Property
    Public Property CounterValue() As Integer
        Get
            Return localCounterValue
        End Get
        Set(ByVal Value As Integer)
            localCounterValue = Value

            With lblCount
                ' Zero or negative counts show as blank.
                If localCounterValue <= 0 Then
                    .Text = ""
                Else
                    .Text = localCounterValue.ToString()
                End If

                ResizeCounter()
                .Refresh()
            End With
        End Set
    End Property
    Public Property IpMessage() As String
        Get
            Return localIpMessage
        End Get
        Set(ByVal Value As String)
            ' Trimmed on store. Value must not be Nothing.
            localIpMessage = Value.Trim
            MeIpMessageRefresh()
        End Set
    End Property
#End Region

#Region "Subs and functions"

    Public Sub BeginControl()
        Try
            GaugePercent = 0
            MeIpMessageRefresh()

            With lblCount
                If localCounterValue <= 0 Then
                    .Text = ""
                Else
                    .Text = localCounterValue.ToString()
                End If
            End With

            ResizeCounter()
            lblLowerText.Text = AmpersandX.Ampersand(localLowerText)

            ' Must be cleared before the panel is shown, otherwise MeCancel ignores the Cancel
            ' button.
            localIsCancelled = False

            MeUpdateWidthAndHeight()

            panelInProgress.Visible = True


            localIsActive = True
            ' Setting GaugePercent to 0 above exits early when the percent is already 0, so the
            ' fill is emptied directly here.
            lblProgressBar.Width = 0
            Me.Visible = True
            Me.BringToFront()
            ' Lets the panel paint before the caller starts its long work.
            NetMisc.DoEvents()

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the stored values without going through the setters, so the labels keep their old
    ''' text until BeginControl applies the values again. The prompt and caption go back to their
    ''' defaults for the next run.
    ''' </summary>
    Public Sub EndControl()
        Try

            If localHourglassCursor Then
                localHourglassCursor = False
                Me.UseWaitCursor = False
            End If

            localIpMessage = ""
            localCounterValue = 0
            localLowerText = ""
            localGaugePercent = 0

            localCancelMsgboxCaption = ""
            LocalCancelPrompt = "Cancel processing?"

            localIsCancelled = True
            localIsActive = False
            panelInProgress.Visible = False
            ' Puts back the designer height that was captured at construction.
            panelInProgress.Height = OrigHeight
            Me.SendToBack()
            NetMisc.DoEvents()
            Me.Visible = False

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub FireQuestion()
        MeCancel()
    End Sub
    Public Sub ViaFormLoad()
        panelInProgress.Visible = False
    End Sub
    ''' <summary>
    ''' Lays out the rows top-down and sizes the panel to fit what is shown. With a border, a
    ''' 13-pixel message, the gauge and Cancel: message at 10, BarTop 41, bar to 66, Cancel at 76 to
    ''' 101, panel height 117. This sets BarTop, so it must run before the bar bounds are set.
    ''' </summary>
    Private Sub MeUpdateHeight()

        Dim mHeight As Integer

        Dim hgt As Integer

        Try

            If localBorderVisible Then
                hgt = 10
            Else
                hgt = 8
            End If
            lblIpMessage.Top = hgt

            lblCount.Top = 4

            ' Doubling the top offset leaves the same margin below the message as above it.
            hgt = hgt * 2 + CInt(lblIpMessage.Height)

            If localGaugeVisible Then
                hgt = hgt + 8
                BarTop = hgt
                hgt = hgt + BarHeight
            End If

            If localLowerText.Length > 0 Then
                LowerTextTop = CInt(hgt)
                lblLowerText.Top = LowerTextTop
                hgt = hgt + lblLowerText.Height + 8
            End If

            If localCancelButtonVisible Then
                hgt = hgt + 10
                cmdCancel.Top = hgt
                cmdCancel.Height = 25
                ' The 32 extra pixels make room for the button image beside the text.
                cmdCancel.Width = TextRenderer.MeasureText(cmdCancel.Text, cmdCancel.Font).Width + 32
                cmdCancel.Left = (PanelWidth - cmdCancel.Width) \ 2
                hgt = hgt + cmdCancel.Height
            End If

            If localBorderVisible Then
                mHeight = hgt + 16
            Else
                mHeight = hgt + 8
            End If

            panelInProgress.Height = mHeight
            MeResize()
            pictProgressBar.SetBounds(BarLeft, BarTop, BarWidth, BarHeight)
            MeResizeProgressBarInternal()
            NetMisc.DoEvents()

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub MeUpdateWidthAndHeight()
        Try

            If localHalfWidth Then
                PanelWidth = 265
                BarHeight = 20
            Else
                PanelWidth = 409
                BarHeight = 25
            End If

            BarWidth = PanelWidth - 32
            panelInProgress.Width = PanelWidth

            ' center the cancel button
            cmdCancel.Left = (PanelWidth - cmdCancel.Width) \ 2

            ResizeMessage()
            CenterLowerText()
            ResizeCounter()

            ' BarHeight and PanelWidth must be set above before the height pass, and BarTop must
            ' come from the height pass before the bar is resized and placed.
            MeUpdateHeight()
            MeUpdateGauge()
            MeResizeProgressBarInternal()

            pictProgressBar.SetBounds(BarLeft, BarTop, BarWidth, BarHeight)

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeIpMessageRefresh()

        Dim iFontStyle As FontStyle

        Try

            With lblIpMessage

                If localIpMsgUseReverseVideo Then
                    .BorderStyle = BorderStyle.FixedSingle
                    .ForeColor = SystemColors.ActiveCaptionText
                    .BackColor = SystemColors.ActiveCaption

                    ' To left and right plus message make it look less "crowded"
                    .Text = " " & AmpersandX.Ampersand(localIpMessage) & " "
                Else
                    .BorderStyle = BorderStyle.None
                    .ForeColor = SystemColors.ControlText
                    .BackColor = SystemColors.Control
                    .Text = AmpersandX.Ampersand(localIpMessage)
                End If

                If localIpMsgFontBold Then
                    iFontStyle = FontStyle.Bold
                Else
                    iFontStyle = FontStyle.Regular
                End If

                ' Only the size and the bold style are set, so any other style on the current font
                ' is dropped.
                Dim oldIpMsgFont As Font = localIpMsgFont
                localIpMsgFont = New Font(.Font.Name, localIpMsgFontSize, iFontStyle)
                .Font = localIpMsgFont
                If oldIpMsgFont IsNot Nothing Then
                    oldIpMsgFont.Dispose()
                End If

                ResizeMessage()
                .Invalidate()

            End With

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        MeCancel()
    End Sub
    ''' <summary>
    ''' Cancelling is ignored while localIsCancelled is True, which it is from construction until
    ''' BeginControl and again after EndControl. A cancel that the user declines leaves it False, so
    ''' later clicks can ask again.
    ''' </summary>
    Private Sub MeCancel()

        If localIsCancelled Then Exit Sub

        ' Static guard against re-entry. DoEvents in GaugePercent can deliver another Cancel click
        ' while the message box is still open. The flag is cleared after the Try, so it is also
        ' reset when the box throws.
        Static inCancelAlready As Boolean

        If inCancelAlready Then Exit Sub
        inCancelAlready = True

        Try

            If localConfirmCancel Then
                Dim i As Microsoft.VisualBasic.MsgBoxResult
                Dim LocalMsgboxCaption As String
                Dim LocalPrompt As String

                ' An empty caption falls back to the control's own Text.
                If String.IsNullOrEmpty(localCancelMsgboxCaption) Then
                    LocalMsgboxCaption = Me.Text.Trim
                Else
                    LocalMsgboxCaption = localCancelMsgboxCaption
                End If

                If String.IsNullOrEmpty(LocalCancelPrompt) Then
                    LocalPrompt = "Cancel processing?"
                Else
                    LocalPrompt = LocalCancelPrompt
                End If

                i = MyMsgBox2X.MyMsgBox2(LocalPrompt, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LocalMsgboxCaption, MyMsgBox2X.MMB2.NONE, 1, 0, 0, "", "", "")
                ' Any answer other than Yes leaves the run going.
                localIsCancelled = CBool(i = MsgBoxResult.Yes)
            Else
                localIsCancelled = True
            End If

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        inCancelAlready = False

    End Sub
    Private Sub MeResizeProgressBarInternal()
        Try
            Dim hgt As Integer
            Dim top As Integer
            Dim lft As Integer


            lft = BarLeft + 2
            top = BarTop + 2

            hgt = BarHeight - 4
            ProgressBarWidth = BarWidth - 4
            ' Pixels per percent. At full width BarWidth is 377, the fill can be at most 373
            ' pixels, and DeltaGauge is 3.73, so 50% gives CInt(186.5) = 186. At half width the
            ' figures are 233, 229 and 2.29.
            DeltaGauge = ProgressBarWidth * 0.01

            ' The fill label sits 2 pixels inside the picture box frame on every side. Only its
            ' position and height are set here; MeUpdateGauge sets its width.
            lblProgressBar.SetBounds(lft, top, 0, hgt, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Height)

            MeUpdateGauge()
            ' Keeps the button in front of the gauge labels where they overlap.
            If cmdCancel.Visible Then
                cmdCancel.BringToFront()
            End If

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub ResizeCounter()
        With lblCount
            ' vertically don't do right justify so we don't need to resize vertically
            .Left = PanelWidth - .Width - 4
        End With
    End Sub
    Private Sub ResizeMessage()
        Dim lft As Integer


        Try

            With lblIpMessage
                ' center
                lft = (PanelWidth - .Width) \ 2
                ' The left edge stays at least 8 pixels in, even when the message is wider than
                ' the panel.
                If lft <= 8 Then
                    lft = 8
                End If
                .Left = lft
            End With

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeUpdateGauge()

        Dim i As Integer

        Try

            ' Stays at zero or below until MeUpdateWidthAndHeight has set BarWidth, because
            ' BarWidth 0 gives a width of -4. Until then gauge updates do nothing.
            If DeltaGauge <= 0 Then Exit Sub

            i = CInt(localGaugePercent * DeltaGauge)
            If i < 0 Then
                i = 0
            ElseIf i > ProgressBarWidth Then
                i = ProgressBarWidth
            End If

            ' OldWidth starts at -1 so that the first update always sets the width. An unchanged
            ' width skips the Refresh.
            If i <> OldWidth Then
                OldWidth = i

                With lblProgressBar
                    .Width = i
                    .Refresh()
                End With
            End If

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Public Sub Center(ByVal ScaleWidth As Integer, ByVal ScaleHeight As Integer)

        Try

            With Me
                ' Integer halves of the leftover space. A parent smaller than the control gives a
                ' negative position. Only the location changes, not the size.
                .SetBounds((ScaleWidth - .Width) \ 2, (ScaleHeight - .Height) \ 2, 0, 0, BoundsSpecified.Location)
            End With

            ' Kept so that HalfWidth can recentre the panel later.
            PrevScaleWidth = ScaleWidth
            PrevScaleHeight = ScaleHeight

        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub CenterLowerText()
        Dim lft As Integer

        Try
            lft = (panelInProgress.Width - lblLowerText.Width) \ 2
            CenterRout.LabelMove(lblLowerText, lft, LowerTextTop, -1)

        Catch
        End Try
    End Sub
#End Region

End Class
