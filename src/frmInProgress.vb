Option Strict Off
Option Explicit On

Friend Class frmInProgress
	Inherits System.Windows.Forms.Form

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	'Users may pass these variables before they ShowDialog the form.
	Public FormCaption As String = String.Empty

	'Determines if a RED (Cancel) button is displayed.  If not, this
	'gives the user an easy way to cancel/abort what is occurring in
	'the MAIN form when the user presses the RED (Cancel) button.
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Public CancelFlag As Boolean = False
	' Cancel flag that the calling program is expected to read and use.
	' When the user presses the RED (Cancel) button, Me automatically
	' sets CancelFlag to True.  The calling program should check this
	' flag frequently (and immediately after changing the cursor to an
	' hour glass) and stop the process if is True.

	Public OptionMask As Short = 0 'Various options per MaskBits constants
	' Can be any integer of type Short.

	Public IpMessage As String = String.Empty
	' Initial message field: Optional text to appear in the initial 
	' message field (large lettering).
	' Can be any string of any length.

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	'Caption and prompt of the message box that asks the user if they
	'really wish to cancel.
	'The calling program should check the CancelFlag variables 
	'frequently (and immediately after changing the cursor to an hour 
	' glaSS) and stop the process if the CancelFlag variable is True.
	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Public CancelMsgboxCaption As String = String.Empty
	Public CancelPrompt As String = String.Empty

	'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
	Public LowerText As String = String.Empty
	' Text Field 6: to appear in the lower message label field
	' Can be any string of any length.

	Private CancelButtonVisibleFlag As Boolean = False
	' When set to TRUE, displays a RED (cancel) button, AND
	' accepts mouse clicks, AND treats it like the ESCape key.
	' When set to FALSE, all of the following occur:
	' (1) The RED (cancel) button is invisible.
	' (2) Keyboard Esc, mouse clicks are ignored.
	' (3) The frame is shorter in length.

	Private FontBoldFlag As Boolean = False
	' set to TRUE, displays a bolded font.

	Private FontReverseVideoFlag As Boolean = False
	' When set to TRUE, displays the TEXT area in reverse video.
	' When set to FALSE, displayed the TEXT in normal video.

	Private GaugeVisibleFlag As Boolean = False
	' When set to TRUE, displays the PROGRESS BAR and total height 
	' adjusted.
	' When set to FALSE, hides PROGRESS BAR.  The calling program
	' expected to skip calling the routine to update the gauage (since
	' it would not be visible).

	Private ThisFormFtt As Boolean = True

	Private MessageTop As Integer
	Private GaugeTop As Integer
	Private LowerTextTop As Integer
	Private CancelTop As Integer
	Private CountTop As Integer

	Private NewHeight As Integer
	Private ProgressBarWidth As Integer
	''' <summary>
	''' -555 differs from every value in 0 to 100, so the first update in that range always draws. A
	''' forced redraw with -555 clamps to width 0.
	''' </summary>
	Private OldProgressBarValue As Integer = -555

	Private OldCountValue As Integer = -1

	Private DeltaGauge As Double

	Private ParentClass As clsInProgress

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        Try

            ' First activation only. Until this flag is cleared, MeResizeControls returns at once,
            ' so the Resize event and any Update call made before the form is first activated
            ' change no layout.
            If ThisFormFtt = True Then
                ThisFormFtt = False

                ' OptionMask bits: 8 keeps the form on top, 16 shows it in the taskbar. Both are
                ' applied once, on first activation.
                If (Me.OptionMask And 8) Then Me.TopMost = True
                If (Me.OptionMask And 16) Then Me.ShowInTaskbar = True

                ' Layout runs before centring, so centring uses the final size.
                MeResizeControls()

                '~~~ Center the form on the screen or on the parent.
                If Me.Owner Is Nothing Then
                    CSDS2.FormSizeX.FormCenterOnScreen(Me, 1) 
                Else
                    ' When the owner is minimized or maximized, the form is centred on the screen
                    ' instead.
                    If Me.Owner.WindowState <> FormWindowState.Normal Then
                        CSDS2.FormSizeX.FormCenterOnScreen(Me, 1) 
                    Else
                        CSDS2.FormSizeX.FormCenterOnParent(Me, Me.Owner)
                    End If
                End If

                Me.Refresh()
            End If
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case (e.KeyCode)
            Case System.Windows.Forms.Keys.Escape
                ' Escape acts only while the cancel button is visible. KeyPreview is set in the
                ' designer, so the form sees the key before the focused control.
                If (cmdCancel.Visible) Then
                    e.Handled = True
                    Call MeCancel()
                End If
        End Select
    End Sub


    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' Reset on every Load, so a form shown again starts uncancelled and repeats the
            ' first-activation layout.
            CancelFlag = False
            ThisFormFtt = True

            lblCount.Text = String.Empty
            lblIpMessage.Text = CSDS2.AmpersandX.Ampersand(IpMessage)
            lblLowerText.Text = CSDS2.AmpersandX.Ampersand(LowerText)

            ' Bit 2 hides the cancel button, and with it the Escape key. Bit 4 shows the gauge.
            ' Bit 1 is read in MeCancel.
            CancelButtonVisibleFlag = ((OptionMask And 2) = 0)
            GaugeVisibleFlag = Not ((OptionMask And 4) = 0)

            FontBoldFlag = False
            FontReverseVideoFlag = False

            cmdCancel.Visible = CancelButtonVisibleFlag

            MeCalcNewHeight()
            ' Height is set before first activation. The count is empty here, so it adds no row
            ' yet.
            Me.Height = Me.NewHeight
            lblProgressBar.Visible = False

            ' An empty FormCaption becomes a single space. MeCancel trims Me.Text, so the
            ' confirmation caption is then empty unless CancelMsgboxCaption is set.
            If Me.FormCaption.Length <= 0 Then
                Me.Text = " "
            Else
                Me.Text = Me.FormCaption
            End If

            With lblProgressBar
                .Width = 0
                .Visible = GaugeVisibleFlag
            End With

            pictProgressBar.Visible = GaugeVisibleFlag

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Call MeResizeControls()
    End Sub

    Public Sub SetParentClass(ByVal PassedParentClass As clsInProgress)
        Me.ParentClass = PassedParentClass
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Drops the parent reference, so a later SetCancelToTrue sets the flag without calling
        ' EndForm for a closed form.
        Me.ParentClass = Nothing
    End Sub

    ''' <summary>
    ''' The flag is set first, so it is already True when the parent class ends the form.
    ''' </summary>
    Public Sub SetCancelToTrue()
        Me.CancelFlag = True

        If Me.ParentClass Is Nothing Then
        Else
            Call Me.ParentClass.EndForm()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Call MeCancel()
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' If no cancel button is displayed, then 'ESCape' or 'Exit'
    ' (Cancel) button in toolbar is supposed to perform the same
    ' action as this CANCEL routine. Therefore, those other forms
    ' should also call this routine.
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub MeCancel()
        ' Once cancelled, further clicks, Escape presses and close requests return here without
        ' prompting.
        If Me.CancelFlag = True Then Exit Sub

        ' Static in an instance method, so there is one flag per form. It stops a second
        ' confirmation while the message box is open, for example when Escape is pressed again or
        ' FormClosing calls in.
        Static ReentrantFlag As Boolean = False

        If ReentrantFlag Then
            Exit Sub
        End If
        ReentrantFlag = True

        Try

            ' Bit 1 of OptionMask cancels without asking. Exit Try still reaches the flag reset
            ' below.
            If (Me.OptionMask And 1) Then
                Call SetCancelToTrue()
                Exit Try
            End If

            '=== Ask the user if they really wish to cancel.
            Dim PromptAnswer As MsgBoxResult
            Dim MsgBoxCaption As String
            If String.IsNullOrEmpty(CancelMsgboxCaption) Then
                MsgBoxCaption = Me.Text.Trim
            Else
                MsgBoxCaption = CancelMsgboxCaption
            End If
            Dim MsgBoxMessage As String
            If String.IsNullOrEmpty(CancelPrompt) Then
                MsgBoxMessage = "Cancel processing?"
            Else
                MsgBoxMessage = CancelPrompt
            End If

            PromptAnswer = CSDS2.MyMsgBox2X.MyMsgBox2Owner( _
                Me, _
                MsgBoxMessage, _
                MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, _
                MsgBoxCaption, _
                MyMsgBox2X.MMB2.NONE, _
                512, 0, 0, "", "", "")
            If (PromptAnswer = MsgBoxResult.Yes) Then
                Call SetCancelToTrue()
            End If

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Placed after End Try so the flag is cleared on every path, including Exit Try and a
        ' caught exception.
        ReentrantFlag = False
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' SET NEW PROGRESS BAR DISPLAY.
    ' Parameters:
    ' 0 to 100
    ' Any negative value is considered to be zero.
    Public Sub UpdateProgressBar(ByVal PassedValue As Integer, Optional ByVal PassedOptionMask As Short = 0)
        Try
            ' An unchanged value is not redrawn unless bit 1 of PassedOptionMask forces it, as
            ' MeResizeControls does after the box may have changed.
            If (PassedValue <> Me.OldProgressBarValue) Or _
              ((PassedOptionMask And 1) <> 0) Then

                Me.OldProgressBarValue = PassedValue

                '=== Calculate and set new progress bar width.

                Dim NewPbWidth As Integer = PassedValue * Me.DeltaGauge

                ' Clamps the width to 0..ProgressBarWidth, so values below 0 or above 100 stay
                ' inside the box.
                If NewPbWidth < 0 Then
                    NewPbWidth = 0
                ElseIf NewPbWidth > Me.ProgressBarWidth Then
                    NewPbWidth = Me.ProgressBarWidth
                End If

                With lblProgressBar
                    .Width = NewPbWidth
                    .Height = .Height - 1
                    .Height = .Height + 1
                    .Refresh()
                End With
            End If
        Catch ex As Exception
        End Try
	End Sub

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub UpdateCount(ByVal PassedValue As Integer)
        Try

            '=== Only update Count field if the value has changed.
            If (PassedValue <> Me.OldCountValue) Then
                Me.OldCountValue = PassedValue

                With lblCount
                    ' Zero or a negative value shows blank, which hides the count and can remove
                    ' its row.
                    If (PassedValue <= 0) Then
                        .Text = String.Empty
                    Else
                        .Text = PassedValue.ToString
                    End If
                    .Refresh()
                End With

                ' When there is no cancel button, a count appearing or vanishing changes the form
                ' height.
                Call MeResizeControls()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub UpdateCountByText(ByVal TextStr As String)
        Try

            Me.OldCountValue = Integer.MinValue

            With lblCount
                .Text = TextStr
                .Refresh()
            End With

            Call MeResizeControls()
        Catch ex As Exception
        End Try
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub UpdateText(ByVal PassedIpMessage As String, ByVal PassedLowerText As String)
        Try

            Me.IpMessage = PassedIpMessage
            Me.LowerText = PassedLowerText

            With lblIpMessage
                If (FontReverseVideoFlag) Then
                    .Text = " " & CSDS2.AmpersandX.Ampersand(IpMessage) & " "
                Else
                    .Text = CSDS2.AmpersandX.Ampersand(IpMessage)
                End If
                .Refresh()
            End With

            With lblLowerText
                .Text = CSDS2.AmpersandX.Ampersand(LowerText)
                .Refresh()
            End With

            Call MeResizeControls()
        Catch ex As Exception
        End Try
    End Sub

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Private Sub MeResizeControls()
        '=== Exit if the form is not properly sized and 
        '    text copy string is not loaded.
        If (ThisFormFtt) Then Exit Sub
        '=== There are times when the changes to control visibility will
        '    not occur until AFTER this routine exits. In such cases, the
        '    form will expand and the contents shift down unless the 
        '    current control is moved roughly back to its initial 
        '    location. Use flag ThisFormFtt as a flag to allow the 
        '    shifting control to get roughly back to its initial 
        '    location.

        Try
            Call MeCalcNewHeight()

            ' Only Height is applied. The zero X, Y and width are ignored because of
            ' BoundsSpecified.Height.
            Me.SetBounds(0, 0, 0, Me.NewHeight, BoundsSpecified.height)

            Dim ClientWidth As Integer = Me.ClientRectangle.Width

            Dim NewColumn As Integer = (ClientWidth - Me.pictProgressBar.Width) \ 2
            CenterRout.PictureBoxMove(pictProgressBar, NewColumn, Me.GaugeTop)

            '~~~ Gauge-related inner parameters.
            Dim PbX As Integer = Me.pictProgressBar.Left + 2
            Dim PbY As Integer = Me.pictProgressBar.Top + 2
            Dim PbWidth As Integer = Me.pictProgressBar.Width - 4
            Dim PbHeight As Integer = Me.pictProgressBar.Height - 4
            Me.lblProgressBar.SetBounds(PbX, PbY, Me.lblProgressBar.Width, PbHeight)
            Me.ProgressBarWidth = PbWidth
            Me.DeltaGauge = Me.ProgressBarWidth * 0.01

            NewColumn = (ClientWidth - Me.lblIpMessage.Width) \ 2
            ' Keeps at least an 8-pixel left margin when the message is wider than the form.
            If (NewColumn <= 8) Then NewColumn = 8
            CenterRout.LabelMove(lblIpMessage, NewColumn, Me.MessageTop, -1)
            NewColumn = (ClientWidth - Me.lblLowerText.Width) \ 2
            CenterRout.LabelMove(lblLowerText, NewColumn, Me.LowerTextTop, -1)
            NewColumn = (ClientWidth - Me.cmdCancel.Width) \ 2
            CenterRout.ButtonMove(cmdCancel, NewColumn, Me.CancelTop, -1)

            ' The count is right-aligned, 8 pixels in from the right edge.
            CenterRout.LabelMove(lblCount, ClientWidth - Me.lblCount.Width - 8, Me.CountTop, -1)

            '=== Gauge maximum or parameters may have changed. So
            '    re-update the gauge to parameters.
            Call UpdateProgressBar(Me.OldProgressBarValue, 1)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' LIST OF EXTERNALLY CALLED PUBLIC ROUTINES TO UPDATE DISPLAY
    ' After a call to an "Update" routine, no "engage" call is
    ' necessary.  The change to the display occurs automatically.
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub UpdateTopmost(ByVal TopmostFlag As Boolean)
        Me.TopMost = TopmostFlag
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' Shows (if TRUE) or hides (if FALSE) the CANCEL button.
    ' If hiding, CANCEL button will no longer responded to ANY user
    ' input (mouse clicks or ESC key).
    Public Sub UpdateCancelButtonVisible(ByVal PassedVisibleFlag As Boolean)
        Me.CancelButtonVisibleFlag = PassedVisibleFlag

        cmdCancel.Visible = Me.CancelButtonVisibleFlag

        Call MeResizeControls()
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' Show (if TRUE) or hides (if FALSE) the GAUGE.
    ' If hiding, the calling program is expected to skip the call to
    ' the routine to update it GAUGE since it is no longer visible.
    Public Sub UpdateGaugeVisible(ByVal PassedVisibleFlag As Boolean)
        Me.GaugeVisibleFlag = PassedVisibleFlag

        pictProgressBar.Visible = Me.GaugeVisibleFlag

        lblProgressBar.Visible = Me.GaugeVisibleFlag
        lblProgressBar.BringToFront()

        Call MeResizeControls()
    End Sub

    Private Sub MeCalcNewHeight()
        Try
            ' Rows stack from an 8-pixel top margin. Each visible row adds its height plus an
            ' 8-pixel gap.
            Dim MaxHeight As Integer = 8

            If lblIpMessage.Text.Length > 0 Then
                Me.MessageTop = MaxHeight
                MaxHeight = MaxHeight + lblIpMessage.Height + 8
            End If

            If Me.GaugeVisibleFlag Then
                Me.GaugeTop = MaxHeight
                MaxHeight = MaxHeight + pictProgressBar.Height + 8
            End If

            Dim VisibleFlag As Boolean
            ' Visibility of the lower text and the count follows their text here, so an empty
            ' string hides the row and shrinks the form.
            VisibleFlag = (lblLowerText.Text.Length > 0)
            lblLowerText.Visible = VisibleFlag
            If VisibleFlag Then
                Me.LowerTextTop = MaxHeight
                MaxHeight = MaxHeight + lblLowerText.Height + 8
            End If

            VisibleFlag = (lblCount.Text.Length > 0)
            lblCount.Visible = VisibleFlag

            ' With a cancel button, the count shares its row and is centred on it vertically. A
            ' 31-high button and a 21-high count put the count 5 pixels below the button top.
            ' Without the button, the count gets its own row only when it has text.
            If Me.CancelButtonVisibleFlag Then
                MaxHeight = MaxHeight + 8
                Me.CancelTop = MaxHeight
                MaxHeight = MaxHeight + cmdCancel.Height + 8
                Me.CountTop = Me.CancelTop + (cmdCancel.Height - lblCount.Height) \ 2
            Else
                If VisibleFlag Then
                    Me.CountTop = MaxHeight
                    MaxHeight = MaxHeight + lblCount.Height + 8
                End If
            End If

            ' Converts client height to outer height: the stacked rows, a 4-pixel bottom margin,
            ' and the frame (outer minus client height), since Me.Height includes the title bar
            ' and borders.
            Me.NewHeight = MaxHeight + 4 + (Me.Height - Me.ClientRectangle.Height)

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub UpdateFont(ByVal PassedFontSize As Single, ByVal PassedReverseVideoFlag As Boolean, ByVal PassedBoldFlag As Boolean)
        Try
            Me.FontReverseVideoFlag = PassedReverseVideoFlag
            Me.FontBoldFlag = PassedBoldFlag

            With lblIpMessage

                ' Reverse video pads the message with a space on each side. UpdateText keeps the
                ' same padding while this flag is set.
                If (Me.FontReverseVideoFlag) Then
                    .BorderStyle = BorderStyle.FixedSingle
                    .ForeColor = System.Drawing.SystemColors.ActiveCaptionText
                    .BackColor = System.Drawing.SystemColors.ActiveCaption
                    .Text = " " & CSDS2.AmpersandX.Ampersand(IpMessage) & " "
                Else
                    .BorderStyle = BorderStyle.None
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .BackColor = System.Drawing.SystemColors.Control
                    .Text = CSDS2.AmpersandX.Ampersand(IpMessage)
                End If

                Dim FontStyleIn As System.Drawing.FontStyle
                If (Me.FontBoldFlag) Then
                    FontStyleIn = System.Drawing.FontStyle.Bold
                Else
                    FontStyleIn = System.Drawing.FontStyle.Regular
                End If
                ' Keeps the face name and replaces size and style. The Font constructor throws for
                ' a size of zero or less, which the handler below reports.
                .Font = New System.Drawing.Font(.Font.Name, PassedFontSize, FontStyleIn)
            End With
            Call MeResizeControls()

        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub InitializeFormIcon(ByVal PassedImageList As ImageList, ByVal PassedIconId As Integer)
        CSDS2.SetPictureRout.FormSetIconFromImageList(Me, PassedImageList, PassedIconId, 1)
    End Sub

    Private Sub Me_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' A user close request goes through the same confirmation. If the user declines, the
            ' close is cancelled. Other close reasons pass through unchanged.
            Case CloseReason.UserClosing
                Me.MeCancel()

                'Cancel flag won't be true if the other Are You
                'Sure? dialog box determined the user really did
                'not want to cancel.
                If (Me.CancelFlag = False) Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ' Shows (if visible = true) the form icon, which is the same as
    ' the caption icon.
    ' Hides (if visible = false) the icon image.
    ' CAUTION:  Only works IF current form ALSO has a visible caption.
    Public Sub ShowFormIcon(ByVal VisibleFlag As Boolean, ByVal ImageList1 As ImageList, ByVal ImageIndex As Integer)

        Try
            If (VisibleFlag) Then
                ' The caption icon shows with FixedDialog. FixedToolWindow has none.
                Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Else
                Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
            End If

            CSDS2.WindowRoutX.WindowControlBoxVisiblePut(Me, VisibleFlag)
            Me.Refresh()

            If (VisibleFlag) Then
                CSDS2.SetPictureRout.FormSetIconFromImageList(Me, ImageList1, ImageIndex, 0)
            End If
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
