''' <summary>
''' ButtonBoxX shows a modal box of buttons stacked one under the other, built at run time, and
''' reports which button was pressed. The public overloads differ only in where the prompt icon and
''' button images come from. They turn message-box ids or image-list indexes into Image objects
''' through MsgBoxImage and ListImage, and then all go through ButtonBoxShow. Every per-button array
''' is read from index 1, so slot 0 is unused. The shared RtfButtonBox and RtfButtonBoxWidth must be
''' filled before a call whose OptionMask has bit 1 set.
''' </summary>
Module ButtonBoxX

    ''' <summary>
    ''' Filled by the caller (for example through clsRtfWriter) before a ButtonBox call with
    ''' OptionMask 1; the box then shows this text in place of the prompt, RtfButtonBoxWidth wide.
    ''' </summary>
    Public RtfButtonBox As New RichTextBox
    ''' <summary>
    ''' ButtonBoxShow raises any value below 100 to 100 before using it as the rich text width.
    ''' </summary>
    Public RtfButtonBoxWidth As Integer = 400

    ''' <summary>
    ''' Asks the user to choose one of the buttons ButtonText(1..NButton), one under the other.
    ''' Choice goes in as the preselected button and comes back as the one pressed, or -1 when
    ''' the box is closed or Escape pressed. CaptionIconId shows beside the prompt; HelpId and
    ''' the OptionMask bits other than 1 are not tested.
    ''' </summary>
    Public Sub ButtonBox(ByVal OwnerForm As Form, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByRef Choice As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        ' Choice goes in by value as the preselected button and is then overwritten with the
        ' result; HelpId is not passed on.
        Choice = ButtonBoxShow(OwnerForm, FormCaption, Prompt, NButton, ButtonText, Nothing, MsgBoxImage(CaptionIconId), Nothing, Nothing, Choice, OptionMask)
    End Sub

    ''' <summary>
    ''' As ButtonBox, with Description(i) written beside button i.
    ''' </summary>
    Public Sub ButtonBox(ByVal OwnerForm As Form, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByVal Description() As String, ByRef Choice As Integer, ByVal CaptionIconId As MyMsgBox2X.MMB2, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        Choice = ButtonBoxShow(OwnerForm, FormCaption, Prompt, NButton, ButtonText, Description, MsgBoxImage(CaptionIconId), Nothing, Nothing, Choice, OptionMask)
    End Sub

    ''' <summary>
    ''' As ButtonBox, with the icon IconIndex of TheImageList beside the prompt and the message
    ''' box icon ButtonIcon(i) on button i.
    ''' </summary>
    Public Sub ButtonBoxWithIconAndButtonIcons(ByVal TheImageList As ImageList, ByVal IconIndex As Integer, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByVal ButtonIcon() As MyMsgBox2X.MMB2, ByRef Choice As Integer, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        Dim Images(NButton) As Image
        For I As Integer = 1 To NButton
            Images(I) = MsgBoxImage(ButtonIcon(I))
        Next I
        ' Form.ActiveForm can be Nothing, and then the box is centred on the screen and shown
        ' without an owner.
        Choice = ButtonBoxShow(Form.ActiveForm, FormCaption, Prompt, NButton, ButtonText, Nothing, ListImage(TheImageList, IconIndex), Images, Nothing, Choice, OptionMask)
    End Sub

    ''' <summary>
    ''' As ButtonBox, with the icon IconIndex of TheImageList beside the prompt.
    ''' </summary>
    Public Sub ButtonBoxWithIcon(ByVal TheImageList As ImageList, ByVal IconIndex As Integer, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByRef Choice As Integer, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        Choice = ButtonBoxShow(Form.ActiveForm, FormCaption, Prompt, NButton, ButtonText, Nothing, ListImage(TheImageList, IconIndex), Nothing, Nothing, Choice, OptionMask)
    End Sub

    ''' <summary>
    ''' As ButtonBox, with images of TheImageList: IconIndex beside the prompt and ImageIndex(i)
    ''' on button i.
    ''' </summary>
    Public Sub ButtonBoxWithImages(ByVal OwnerForm As Form, ByVal TheImageList As ImageList, ByVal IconIndex As Integer, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByVal ImageIndex() As Integer, ByRef Choice As Integer, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        ' Nothing for HotKey means that, apart from Escape, no key closes the box.
        ButtonBoxWithImagesAndHotKeys(OwnerForm, TheImageList, IconIndex, FormCaption, Prompt, NButton, ButtonText, ImageIndex, Nothing, Choice, HelpId, OptionMask)
    End Sub

    ''' <summary>
    ''' As ButtonBoxWithImages; HotKey(i) names a key (such as "F1") that presses button i.
    ''' </summary>
    Public Sub ButtonBoxWithImagesAndHotKeys(ByVal OwnerForm As Form, ByVal TheImageList As ImageList, ByVal IconIndex As Integer, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByVal ImageIndex() As Integer, ByVal HotKey() As String, ByRef Choice As Integer, ByVal HelpId As Integer, ByVal OptionMask As Integer)
        Dim Images(NButton) As Image
        For I As Integer = 1 To NButton
            Images(I) = ListImage(TheImageList, ImageIndex(I))
        Next I
        Choice = ButtonBoxShow(OwnerForm, FormCaption, Prompt, NButton, ButtonText, Nothing, ListImage(TheImageList, IconIndex), Images, HotKey, Choice, OptionMask)
    End Sub

    Private Function MsgBoxImage(ByVal Id As MyMsgBox2X.MMB2) As Image
        ' A negative id means no icon. The message-box image list is initialised on every call
        ' before it is read.
        If Id < 0 Then Return Nothing
        MyMsgBox2X.ImageListForMsgBoxInitialize()
        Return ListImage(MyMsgBox2X.ImageListForMsgBox, Id)
    End Function

    Private Function ListImage(ByVal TheImageList As ImageList, ByVal Index As Integer) As Image
        ' A missing list or an out-of-range index gives Nothing, so that picture or button image
        ' is left out instead of raising an error.
        If TheImageList Is Nothing OrElse Index < 0 OrElse Index >= TheImageList.Images.Count Then Return Nothing
        Return TheImageList.Images(Index)
    End Function

    ''' <summary>
    ''' Builds and shows the box; returns the button pressed (1..NButton) or -1.
    ''' </summary>
    Private Function ButtonBoxShow(ByVal OwnerForm As Form, ByVal FormCaption As String, ByVal Prompt As String, ByVal NButton As Integer, ByVal ButtonText() As String, ByVal Description() As String, ByVal Icon As Image, ByVal Images() As Image, ByVal HotKey() As String, ByVal Choice As Integer, ByVal OptionMask As Integer) As Integer
        ' Result stays -1 unless a button or hot key sets it, so closing through the title bar or
        ' an exception returns -1.
        Dim Result As Integer = -1
        Try
            Using Frm As New Form
                Frm.Text = FormCaption
                Frm.FormBorderStyle = FormBorderStyle.FixedDialog
                Frm.MaximizeBox = False
                Frm.MinimizeBox = False
                Frm.ShowInTaskbar = False
                ' KeyPreview lets the form's KeyDown handler see Escape and hot keys even while a
                ' button has focus.
                Frm.KeyPreview = True
                Frm.StartPosition = If(OwnerForm IsNot Nothing, FormStartPosition.CenterParent, FormStartPosition.CenterScreen)
                Dim X As Integer = 12
                Dim Y As Integer = 12
                If Icon IsNot Nothing Then
                    Frm.Controls.Add(New PictureBox With {.Image = Icon, .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(X, Y)})
                    ' The prompt starts 10 px right of the icon; a 32-px icon puts it at X = 12 +
                    ' 32 + 10 = 54.
                    X += Icon.Width + 10
                End If
                Dim PromptCtl As Control
                If (OptionMask And 1) <> 0 Then
                    Dim Rtf As New RichTextBox With {.Rtf = RtfButtonBox.Rtf, .ReadOnly = True, .BorderStyle = BorderStyle.None, .BackColor = Frm.BackColor, .Width = Math.Max(100, RtfButtonBoxWidth), .ScrollBars = RichTextBoxScrollBars.None}
                    ' The height is one more than the line count, times the font height plus 4,
                    ' capped at 400. With 3 lines and a font height of 15 that is (3+1)*19 = 76,
                    ' and empty text still counts as one line.
                    Rtf.Height = Math.Min(400, (Math.Max(1, Rtf.Lines.Length) + 1) * (Rtf.Font.Height + 4))
                    PromptCtl = Rtf
                Else
                    ' MaximumSize 500 by 0 makes the auto-sized label wrap at 500 px wide with no
                    ' height limit.
                    PromptCtl = New Label With {.Text = If(Prompt, ""), .AutoSize = True, .MaximumSize = New Size(500, 0)}
                End If
                PromptCtl.Location = New Point(X, Y)
                Frm.Controls.Add(PromptCtl)
                ' Buttons start 14 px below the lower of the prompt and the icon. With a prompt 20
                ' px high and a 32-px icon this is max(32, 44) + 14 = 58.
                Y = Math.Max(Y + PromptCtl.PreferredSize.Height, If(Icon IsNot Nothing, 12 + Icon.Height, 0)) + 14
                ' For the rich text prompt, the fixed Height set above also counts, so the buttons
                ' never start above its bottom.
                If (OptionMask And 1) <> 0 Then Y = Math.Max(Y, 12 + PromptCtl.Height + 14)
                ' All buttons share one width: the larger of 160 and the widest text plus 30 px
                ' plus any image width plus 12.
                Dim ButtonWidth As Integer = 160
                For I As Integer = 1 To NButton
                    Dim Extra As Integer = If(Images IsNot Nothing AndAlso Images(I) IsNot Nothing, Images(I).Width + 12, 0)
                    ButtonWidth = Math.Max(ButtonWidth, TextRenderer.MeasureText(If(ButtonText(I), ""), Frm.Font).Width + 30 + Extra)
                Next I
                ' Right tracks the rightmost control edge, and the client width becomes Right plus
                ' a 12 px margin.
                Dim Right As Integer = PromptCtl.Right
                For I As Integer = 1 To NButton
                    ' Turning CRLF into LF and then every LF into CRLF leaves each line break as a
                    ' single CRLF, whether it came in as LF or CRLF.
                    Dim Btn As New Button With {.Text = If(ButtonText(I), "").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), .Tag = I, .Location = New Point(12, Y), .Width = ButtonWidth}
                    ' Multi-line text makes the button taller, but it is never under 28 px.
                    Btn.Height = Math.Max(28, TextRenderer.MeasureText(Btn.Text, Frm.Font).Height + 14)
                    If Images IsNot Nothing AndAlso Images(I) IsNot Nothing Then
                        Btn.Image = Images(I)
                        Btn.ImageAlign = ContentAlignment.MiddleLeft
                        Btn.TextImageRelation = TextImageRelation.ImageBeforeText
                    End If
                    ' The handler writes the captured Result, and closing the form ends ShowDialog
                    ' so ButtonBoxShow can return it.
                    AddHandler Btn.Click, Sub(s As Object, e As EventArgs)
                                              Result = CInt(DirectCast(s, Button).Tag)
                                              Frm.Close()
                                          End Sub
                    Frm.Controls.Add(Btn)
                    Right = Math.Max(Right, Btn.Right)
                    ' Description is indexed like ButtonText; a shorter array or an empty entry
                    ' gives that button no label.
                    If Description IsNot Nothing AndAlso I < Description.Length AndAlso Not String.IsNullOrEmpty(Description(I)) Then
                        ' (Btn.Height - font height) \ 2 centres the label's single line
                        ' vertically on its button.
                        Dim Lbl As New Label With {.Text = Description(I), .AutoSize = True, .Location = New Point(Btn.Right + 10, Y + (Btn.Height - Frm.Font.Height) \ 2)}
                        Frm.Controls.Add(Lbl)
                        Right = Math.Max(Right, Lbl.Left + Lbl.PreferredWidth)
                    End If
                    ' The preselected button becomes the Enter default and takes focus; a Choice
                    ' outside 1..NButton leaves no default.
                    If I = Choice Then Frm.AcceptButton = Btn : Frm.ActiveControl = Btn
                    Y += Btn.Height + 6
                Next I
                ' Y already includes the 6 px gap after the last button, so another 6 makes the
                ' bottom margin 12.
                Frm.ClientSize = New Size(Right + 12, Y + 6)
                AddHandler Frm.KeyDown, Sub(s As Object, e As KeyEventArgs)
                                            If e.KeyCode = Keys.Escape Then Result = -1 : Frm.Close() : Exit Sub
                                            If HotKey Is Nothing Then Exit Sub
                                            ' The loop stops at the shorter of NButton and the
                                            ' HotKey array. Entries are compared with the name of
                                            ' the Keys value, ignoring case, so "f1" matches
                                            ' Keys.F1, and the first matching button wins.
                                            For I As Integer = 1 To Math.Min(NButton, HotKey.Length - 1)
                                                If Not String.IsNullOrEmpty(HotKey(I)) AndAlso String.Equals(HotKey(I), e.KeyCode.ToString, StringComparison.OrdinalIgnoreCase) Then
                                                    Result = I
                                                    e.Handled = True
                                                    Frm.Close()
                                                    Exit For
                                                End If
                                            Next I
                                        End Sub
                ' The owner is used only while it exists, is not disposed and is visible;
                ' otherwise the box is shown without an owner.
                If OwnerForm IsNot Nothing AndAlso Not OwnerForm.IsDisposed AndAlso OwnerForm.Visible Then
                    Frm.ShowDialog(OwnerForm)
                Else
                    Frm.ShowDialog()
                End If
            End Using
        Catch ex As Exception
            ' After an exception, Result keeps whatever it held: -1 unless a button had already
            ' set it.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Return Result
    End Function

End Module
