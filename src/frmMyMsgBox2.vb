''' <summary>
''' The program's message box (MyMsgBox2X.MyMsgBox2...): MsgBox buttons, icon and default button
''' from Flags, button captions from YesStr, NoStr and OkStr, the caption icon from CaptionIconId
''' (or CustomImageList), and an optional check box. The answer is in Ians.
''' </summary>
Friend Class frmMyMsgBox2
    Public MsgStr As String = String.Empty
    Public FormCaption As String = String.Empty
    Public Flags As MsgBoxStyle = MsgBoxStyle.OkOnly
    ''' <summary>
    ''' NONE leaves the form's icon as it is; CUSTOM takes image CustomIconId from CustomImageList;
    ''' any other value is passed as the image id into the shared MyMsgBox2X image list.
    ''' </summary>
    Public CaptionIconId As MyMsgBox2X.MMB2 = MyMsgBox2X.MMB2.NONE
    Public CustomImageList As ImageList
    Public CustomIconId As Integer = -1
    Public YesStr As String = String.Empty
    Public NoStr As String = String.Empty
    Public OkStr As String = String.Empty
    Public CheckBoxCaption As String = String.Empty
    ''' <summary>
    ''' Holds the check box's starting state; on close it receives the final state, but only when a
    ''' check box was shown.
    ''' </summary>
    Public CheckBoxValueFlag As Boolean = False
    Public OptionMaskOne As Short = 0
    Public OptionMaskTwo As Short = 0
    Public OptionMaskThree As Short = 0
    ' The button pressed; closing the box otherwise gives its Cancel (or No, or OK) answer.
    Public Ians As MsgBoxResult = MsgBoxResult.Cancel

    ''' <summary>
    ''' One result per shown button, in button order, so Answers(I) belongs to cmdButton(I + 1); it
    ''' stays Nothing until Load fills it.
    ''' </summary>
    Private Answers() As MsgBoxResult
    Private CheckBoxShownFlag As Boolean

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' A missing or empty caption falls back to the application title.
            Me.Text = If(String.IsNullOrEmpty(FormCaption), My.Application.Info.Title, FormCaption)
            If CaptionIconId = MyMsgBox2X.MMB2.CUSTOM Then
                SetPictureRout.FormSetIconFromImageList(Me, CustomImageList, CustomIconId, 1S)
            ElseIf CaptionIconId <> MyMsgBox2X.MMB2.NONE Then
                MyMsgBox2X.ImageListForMsgBoxInitialize()
                SetPictureRout.FormSetIconFromImageList(Me, MyMsgBox2X.ImageListForMsgBox, CaptionIconId, 1S)
            End If
            ' Both SystemModal and MsgBoxSetForeground only keep this form on top.
            If (Flags And MsgBoxStyle.SystemModal) <> 0 OrElse (Flags And MsgBoxStyle.MsgBoxSetForeground) <> 0 Then Me.TopMost = True

            ' &H70 keeps the icon bits: Critical &H10, Question &H20, Exclamation &H30,
            ' Information &H40; any other value leaves no picture, and the message moves left.
            Select Case Flags And &H70
                Case MsgBoxStyle.Critical : PictureIcon.Image = SystemIcons.Error.ToBitmap
                Case MsgBoxStyle.Question : PictureIcon.Image = SystemIcons.Question.ToBitmap
                Case MsgBoxStyle.Exclamation : PictureIcon.Image = SystemIcons.Exclamation.ToBitmap
                Case MsgBoxStyle.Information : PictureIcon.Image = SystemIcons.Information.ToBitmap
            End Select
            PictureIcon.Visible = PictureIcon.Image IsNot Nothing
            ' Doubling each & stops the label from taking it as a mnemonic prefix, so "A & B"
            ' shows as written.
            lblMessage.Text = If(MsgStr, "").Replace("&", "&&")
            lblMessage.Left = If(PictureIcon.Visible, 64, 16)

            Dim Captions() As String
            ' The low three bits choose the button set; 0 and any value not listed give a single
            ' OK button.
            Select Case Flags And 7
                Case MsgBoxStyle.OkCancel
                    Captions = {"OK", "Cancel"} : Answers = {MsgBoxResult.Ok, MsgBoxResult.Cancel}
                Case MsgBoxStyle.AbortRetryIgnore
                    Captions = {"&Abort", "&Retry", "&Ignore"} : Answers = {MsgBoxResult.Abort, MsgBoxResult.Retry, MsgBoxResult.Ignore}
                Case MsgBoxStyle.YesNoCancel
                    Captions = {"&Yes", "&No", "Cancel"} : Answers = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
                Case MsgBoxStyle.YesNo
                    Captions = {"&Yes", "&No"} : Answers = {MsgBoxResult.Yes, MsgBoxResult.No}
                Case MsgBoxStyle.RetryCancel
                    Captions = {"&Retry", "Cancel"} : Answers = {MsgBoxResult.Retry, MsgBoxResult.Cancel}
                Case Else
                    Captions = {"OK"} : Answers = {MsgBoxResult.Ok}
            End Select
            ' Closing the box without a button: Cancel where there is one, else the last button.
            Ians = If(Array.IndexOf(Answers, MsgBoxResult.Cancel) >= 0, MsgBoxResult.Cancel, Answers(Answers.Length - 1))

            Dim Buttons() As Button = {cmdButton1, cmdButton2, cmdButton3}
            Dim ButtonsWidth As Integer = 0
            For I As Integer = 0 To Buttons.Length - 1
                Buttons(I).Visible = I < Answers.Length
                If I >= Answers.Length Then Continue For
                Dim S As String = Captions(I)
                Select Case Answers(I)
                    ' Only Yes, No and OK captions can be replaced; Abort, Retry, Ignore and
                    ' Cancel keep the stock text.
                    Case MsgBoxResult.Yes : If YesStr.Length > 0 Then S = YesStr
                    Case MsgBoxResult.No : If NoStr.Length > 0 Then S = NoStr
                    Case MsgBoxResult.Ok : If OkStr.Length > 0 Then S = OkStr
                End Select
                Buttons(I).Text = S
                ' Each button is 88 pixels or its text width plus 24, whichever is larger;
                ' ButtonsWidth adds an 8-pixel gap per button, so two 88-pixel buttons give 192.
                Buttons(I).Width = Math.Max(88, TextRenderer.MeasureText(S, Buttons(I).Font).Width + 24)
                ButtonsWidth += Buttons(I).Width + 8
            Next

            ' The next row starts 16 pixels below whichever ends lower, the message text or the
            ' icon.
            Dim Y As Integer = Math.Max(lblMessage.Top + lblMessage.PreferredHeight, PictureIcon.Bottom) + 16
            CheckBoxShownFlag = Not String.IsNullOrEmpty(CheckBoxCaption)
            chkCheckBox.Visible = CheckBoxShownFlag
            If CheckBoxShownFlag Then
                chkCheckBox.Text = CheckBoxCaption
                chkCheckBox.Checked = CheckBoxValueFlag
                ' Only the location changes; the check box keeps its own size.
                chkCheckBox.SetBounds(lblMessage.Left, Y, 0, 0, BoundsSpecified.Location)
                Y += chkCheckBox.Height + 12
            End If
            ' Wide enough for the text plus a 16-pixel margin, for the buttons plus 24, and at
            ' least 280; with ButtonsWidth 192 that is 216, so 280 wins unless the text is wider.
            Dim W As Integer = Math.Max(Math.Max(lblMessage.Left + lblMessage.PreferredWidth + 16, ButtonsWidth + 24), 280)
            If CheckBoxShownFlag Then W = Math.Max(W, chkCheckBox.Right + 16)
            ' Buttons are right-aligned: ButtonsWidth already holds one gap too many, so the last
            ' button ends at W - 16.
            Dim X As Integer = W - ButtonsWidth - 8
            For I As Integer = 0 To Answers.Length - 1
                Buttons(I).SetBounds(X, Y, 0, 0, BoundsSpecified.Location)
                X += Buttons(I).Width + 8
            Next
            ' The height uses the first button's height for the whole row, plus a 12-pixel bottom
            ' margin.
            Me.ClientSize = New Size(W, Y + cmdButton1.Height + 12)

            ' DefaultButton2 (&H100) gives index 1 and DefaultButton3 (&H200) index 2; an index
            ' past the shown buttons, such as DefaultButton3 with YesNo, falls back to the first.
            Dim DefaultIndex As Integer = CInt((Flags And &H300) \ &H100)
            If DefaultIndex >= Answers.Length Then DefaultIndex = 0
            Me.AcceptButton = Buttons(DefaultIndex)
            Me.ActiveControl = Buttons(DefaultIndex)
            If Me.Owner Is Nothing Then Me.StartPosition = FormStartPosition.CenterScreen
        Catch ex As Exception
            ' A failure here is reported, and the form still opens with whatever was set up to
            ' that point.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeAnswer(ByVal Index As Integer)
        ' Ignores a click before Load has built Answers, or an index past the shown buttons.
        If Answers Is Nothing OrElse Index >= Answers.Length Then Exit Sub
        Ians = Answers(Index)
        Me.Close()
    End Sub

    Private Sub cmdButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton1.Click
        MeAnswer(0)
    End Sub

    Private Sub cmdButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton2.Click
        MeAnswer(1)
    End Sub

    Private Sub cmdButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton3.Click
        MeAnswer(2)
    End Sub

    ' Esc closes the box with its closing answer.
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            ' Ians is not set here, so the closing answer chosen in Load is the result.
            Me.Close()
        End If
    End Sub

    Private Sub Me_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The caller reads CheckBoxValueFlag after the form closes; with no check box shown, its
        ' value is left as the caller gave it.
        If CheckBoxShownFlag Then CheckBoxValueFlag = chkCheckBox.Checked
    End Sub
End Class
