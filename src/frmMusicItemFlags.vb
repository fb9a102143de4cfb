Friend Class frmMusicItemFlags

    Public FormCaption As String = "Genre Flags"
    Public ItemTitle As String
    ''' <summary>
    ''' Six mask words at indexes 1 to 6; index 0 is never read. The caller fills this before
    ''' showing the form, and it is only overwritten when OK is pressed.
    ''' </summary>
    Public FlagMask(6) As Short

    Public ReturnValue As MsgBoxResult
    Public ModifiedFlag As Boolean

    Const UPPER_LEFT As Integer = 16
    Const UPPER_TOP As Integer = 40
    Const DELTA_ROW As Integer = 20

    Private ThisFormFtt As Boolean = True

    ''' <summary>
    ''' Set by InitCheckBoxes. Every loop over the checkboxes runs 0 to NFlag - 1, matching the
    ''' chk00, chk01... names.
    ''' </summary>
    Private NFlag As Integer

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim Changes As Boolean
        Try
            ' Capture the current ticks before the flag list is edited, because InitCheckBoxes
            ' rebuilds every checkbox. Unsaved ticks are then restored from F, not from FlagMask.
            Dim F(6) As Short

            GetNewMask(F)

            MusicGenreFlagsEdit(Changes)


            If Changes Then
                ModifiedFlag = True
                InitCheckBoxes()
                MePopulateCheckBoxes(F)
            End If


        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Dim MaskNew(6) As Short

            GetNewMask(MaskNew)

            ModifiedFlag = False

            ' ModifiedFlag is true only if some mask word differs from the one passed in.
            For I As Integer = 1 To 6
                If MaskNew(I) <> FlagMask(I) Then
                    ModifiedFlag = True
                    Exit For
                End If
            Next I

            ' Copy element by element so the FlagMask array object is kept, and any caller holding
            ' it sees the new values.
            For i As Integer = 1 To 6
                FlagMask(i) = MaskNew(i)
            Next i

            ' ReturnValue stays Cancel, as set in Me_Load, on every other way of closing.
            ReturnValue = MsgBoxResult.Ok

            Me.Close()

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Reset goes back to the mask passed in, since FlagMask is not changed until OK.
        MePopulateCheckBoxes(FlagMask)
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Focus moves to Cancel only on the first activation, not each time the user returns to
        ' the dialog.
        If ThisFormFtt Then
            ThisFormFtt = False
            Call SetFocusTo(cmdCancel)
        End If
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ReturnValue = MsgBoxResult.Cancel
            ModifiedFlag = False
            ThisFormFtt = True

            Call SetPictureRout.FormSetIcon(Me, Csds2X.IconFileIndexEnum.GenreFlags)

            Call SetPictureRout.ButtonSetPicture(cmdEdit, Csds2X.Button16X16Enum.Edit, 0)

            Call SetPictureRout.ButtonSetPicture(cmdReset, Csds2X.Button16X16Enum.Eraser, 0)
            Call SetPictureRout.ButtonSetPicture(cmdClearAll, Csds2X.Button16X16Enum.DeleteX, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdOK, Csds2X.Button16X16Enum.CheckMarkGreen, 0)
            Call SetPictureRout.ButtonSetPicture(Me.cmdCancel, Csds2X.Button16X16Enum.RedX, 0)

            Call SetPictureRout.ButtonSetPicture(Me.cmdHelpFlags, Csds2Y.IconFileIndex16X16.QuestionMarkRed, 0)


            Me.Text = FormCaption
            lblTitle.Text = Ampersand(ItemTitle)

            Me.PanelLeftButtons.BackColor = Color.Transparent
            Me.PanelRightButtons.BackColor = Color.Transparent

            Me.cmdEdit.Visible = Not CSDS1.MusicEditDatabaseIsActiveFlag

            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Call InitCheckBoxes()

            ' This must follow InitCheckBoxes, which creates the checkboxes and sets the Tag this
            ' reads.
            MePopulateCheckBoxes(FlagMask)

            ' This runs after InitCheckBoxes because that sets Me.Width.
            If lblTitle.Left + lblTitle.Width + 8 > Me.Width Then
                lblTitle.Font = FontRout.FontChangeSize(lblTitle.Font, 8)
            End If

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub InitCheckBoxes()
        '=============================================================================================================================================
        'Init the CheckBoxes, one per flag, sorted by flag text
        '=============================================================================================================================================

        Try

            Dim TempDim As Integer
            Dim TempWideMax As Integer
            Dim Wide As Integer

            Dim K As Integer

            Dim TextArray() As String   'text index 1...NFlag
            Dim KeyArray() As Integer   'keyarray index 1..NFlag
            Dim LinkArray() As Integer  'linkarray index 0..NFlag
            Dim JK As Integer


            NFlag = Csds2X.MusicFlags.NFlag

            ReDim TextArray(NFlag)

            For i As Integer = 1 To NFlag
                TextArray(i) = Csds2X.MusicFlags.FlagIndexToIdStr(i, 1)
            Next

            'get WideMax, the width of the widest CheckBox
            Using F As Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
            TempWideMax = 0
            For i As Integer = 1 To NFlag
                ' The text width is measured with a bold 8.25 font, and 24 is added for each box.
                TempDim = 24 + FontGetTextWidth(F, TextArray(i))
                If TempDim > TempWideMax Then TempWideMax = TempDim
            Next i
            End Using
            'add margin
            Wide = TempWideMax + 16


            ReDim KeyArray(NFlag)
            ReDim LinkArray(NFlag)
            JK = NFlag
            Call QSSort(TextArray, JK, KeyArray, LinkArray, False)


            Dim cnt As Integer

            ' Up to 10 flags fit in one column, 11 to 32 in two, more in three. For example, 25
            ' flags give cnt = 13, so two columns of 13 and 12. 40 flags give cnt = 14, so columns
            ' of 14, 14 and 12.
            If NFlag <= 10 Then
                cnt = NFlag
            ElseIf NFlag <= 32 Then
                cnt = (NFlag + 1) \ 2
            Else
                cnt = (NFlag + 2) \ 3
            End If


            Dim CheckBoxFtt As Boolean = True

            ' Disposing a checkbox removes it from Me.Controls while it is being enumerated, so
            ' one pass can skip some. Passes repeat until one finds no checkbox.
            While CheckBoxFtt
                CheckBoxFtt = False
                For Each Ctl As Control In Me.Controls
                    If TypeOf Ctl Is CheckBox Then
                        CheckBoxFtt = True
                        Ctl.Dispose()
                    End If
                Next
            End While

            Dim cnt1 As Integer = 0
            Dim XLeft As Integer = UPPER_LEFT
            Dim YUpper As Integer = UPPER_TOP
            Dim YBottom = YUpper
            Dim XRight = XLeft
            Dim chk As CheckBox

            Call Me.SuspendLayout()
            For i As Integer = 0 To NFlag - 1
                chk = New CheckBox

                With chk
                    .Location = New Point(XLeft, YUpper)
                    .Name = MeGetName(i)
                    ' This is placeholder text. The real text and Tag are set below, in sorted
                    ' order.
                    .Text = "Text" & Format(i, "00")
                    .AutoSize = True
                    .Visible = True
                End With

                Me.Controls.Add(chk)

                Call BlueOrBlackInitCheckBox(chk, 1)

                ' XRight holds the left edge of the last column used; Wide is added after the
                ' loop.
                If XLeft > XRight Then XRight = XLeft

                YUpper += DELTA_ROW
                If YUpper > YBottom Then YBottom = YUpper
                cnt1 += 1

                ' After cnt boxes, start a new column at the top, Wide to the right.
                If cnt1 >= cnt Then
                    cnt1 = 0
                    YUpper = UPPER_TOP
                    XLeft += Wide
                End If

            Next


            Call Me.ResumeLayout()


            'finis with the CheckBox array
            'set the .Text values visible

            K = KeyArray(0)
            ' This walks the chain left by QSSort: KeyArray(0) gives the first flag index, and
            ' KeyArray(K) gives the next one after K. Checkbox i therefore gets the i-th flag in
            ' that order.
            For i As Integer = 0 To NFlag - 1
                With NthCheckBox(i)
                    .Text = Csds2X.MusicFlags.FlagIndexToIdStr(K, 1)
                    .Visible = True
                    ' The Tag holds the flag's bit index, which MePopulateCheckBoxes and
                    ' GetNewMask turn back into mask bits.
                    .Tag = Csds2X.MusicFlags.FlagIndexToBitIndex(K)
                End With

                K = KeyArray(K)
            Next i

            'set the location for the ok button panels
            YBottom = YBottom + DELTA_ROW + 8

            Call PanelMove(Me.PanelLeftButtons, UPPER_LEFT, YBottom, -1)

            'calculate the min right and move to that point
            XRight += Wide

            Dim MinRight As Integer
            ' The dialog is kept wide enough for both button panels with 16-pixel gaps, even when
            ' there is only one narrow column.
            MinRight = PanelLeftButtons.Left + PanelLeftButtons.Width + 16 + PanelRightButtons.Width + 16
            If XRight < MinRight Then XRight = MinRight

            Call PanelMove(Me.PanelRightButtons, XRight - PanelRightButtons.Width - 16, YBottom, -1)

            YBottom = YBottom + PanelLeftButtons.Height + 16

            ' Outer size = border and caption size + the client size wanted.
            Me.Height = Me.Height - Me.ClientRectangle.Height + YBottom
            Me.Width = Me.Width - Me.ClientRectangle.Width + XRight
            Return

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub


    Private Sub MePopulateCheckBoxes(ByVal MaskArray() As Short)
        '=============================================================================================================================================
        'set the check box values from Mask
        '=============================================================================================================================================

        Try

            Dim VA4(6) As Short
            Dim chkS As CheckBox
            Dim J As Integer
            Dim Ftt As Boolean


            For i As Integer = 0 To NFlag - 1
                chkS = NthCheckBox(i)
                Csds2X.MusicFlags.BitIndexToBitValue(ValInt16(chkS.Tag.ToString()), VA4)

                Ftt = False
                For J = 1 To 6
                    ' A box is ticked if any mask word shares a bit with that flag's value.
                    If (MaskArray(J) And VA4(J)) <> 0 Then
                        Ftt = True
                        Exit For
                    End If
                Next J


                Call CheckBoxSetValue(chkS, Ftt)

            Next i

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        '=============================================================================================================================================
        'Clear all the checkboxes to unchecked
        '=============================================================================================================================================
        Dim i As Integer
        Dim chk As CheckBox

        Try
            For i = 0 To NFlag - 1
                chk = NthCheckBox(i)
                If CheckBoxIsChecked(chk) Then
                    CheckBoxSetValue(chk, False)
                End If
            Next

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GetNewMask(ByRef NewMask() As Short)
        '=============================================================================================================================================
        'read the state of the check boxes and construct the new value for the mask
        '=============================================================================================================================================
        Dim NewMaskValue() As Short
        Dim chkS As CheckBox
        Dim J As Integer
        Try

            ' NewMask is the caller's array, so it is zeroed before the bits are ORed in.
            For i As Integer = 1 To 6
                NewMask(i) = 0
            Next i

            ReDim NewMaskValue(6)

            For i As Integer = 0 To NFlag - 1
                chkS = NthCheckBox(i)

                If CheckBoxIsChecked(chkS) Then
                    Csds2X.MusicFlags.BitIndexToBitValue(ValInt16(chkS.Tag.ToString()), NewMaskValue)
                    For J = 1 To 6
                        NewMask(J) = NewMask(J) Or NewMaskValue(J)
                    Next J
                End If
            Next i

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub cmdHelpFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpFlags.Click
        Call HelpDatabase.ShowUniqueId(70, 0)

    End Sub
    Private Function MeGetName(ByVal J As Integer) As String
        MeGetName = "chk" & Format(J, "00")
    End Function
    Private Function NthCheckBox(ByVal J As Integer) As CheckBox
        Dim chk2 As CheckBox = Nothing
        Try
            Dim Name As String

            Name = MeGetName(J)

            ' This scans every control on each call; it returns Nothing if no control has the
            ' name.
            For Each Ctl As Control In Me.Controls
                If Ctl.Name = Name Then
                    chk2 = CType(Ctl, CheckBox)
                End If
            Next

        Catch ex As System.Exception
            Call ExceptionMessage(ex, "")
        End Try

        NthCheckBox = chk2

    End Function


End Class
