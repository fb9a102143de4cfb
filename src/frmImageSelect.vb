Imports csds2
Public Class frmImageSelect
    Public SelectedItem As Integer = -1
    Public CallName As String = ""

    Private Const LABEL_FONT_SIZE As Single = 10
    Private Const LABEL_HEIGHT As Integer = 20
    Private Const BUTTON_FONT_SIZE As Single = 10
    Private Const BUTTON_WIDTH As Integer = 100
    Private Const PAD As Integer = 8
    Private Const HORI_SPACING As Integer = 8       'horizontal space between items
    Private Const VERT_SPACING As Integer = 68      'vertical space between items
    ''' <summary>
    ''' Control names are a prefix plus the item index, so the three prefixes must stay distinct.
    ''' </summary>
    Private Const PREFIX_PICTURE As String = "P"
    Private Const PREFIX_LABEL_TITLE As String = "T"
    Private Const PREFIX_BUTTON As String = "L"
    Private ClosingIpFlag As Boolean = False    'Closing in progress
    Private ThisFormFtt As Boolean = True       'This form's "first time through" flag
    Private RecIndex() As Integer   'Item array for RecIndex values
    Private MasterId() As Integer
    Private Mirror() As Boolean 'Item array for mirror flags
    Private PreviousN As Integer = 0
    Private ContextIndex As Integer = 1 'Item containing last mouse down (right click) or next if right or down arr key pressed
    Private PicHeight As Integer    'Height of pictures (same height) - whichever image is tallest
    Private PicWidth As Integer     'Width of pictures
    Private SelectedHeight As Integer
    Private SelectedWidth As Integer
    Private NCol As Integer = 1     'Number of columns
    Private NItem As Integer       'Number of items
    Private NRow As Integer = 1        'Number of rows
    Private LocalPict() As PictureBox

    ''' <summary>
    ''' The arrays and pictures are indexed from 1 to PassedNItem, so each needs at least
    ''' PassedNItem+1 elements. Element 0 is never read. The form holds the caller's arrays, not
    ''' copies.
    ''' </summary>
    Public Sub Init(ByVal PassedNItem As Integer, _
                     ByRef PassedRecIndex() As Integer, _
                     ByRef PassedMasterId() As Integer, _
                     ByRef PassedMirror() As Boolean, ByRef Pict() As PictureBox)
        NItem = PassedNItem
        RecIndex = PassedRecIndex
        MasterId = PassedMasterId
        Mirror = PassedMirror
        LocalPict = Pict
    End Sub
    Private Sub LoadImages()
        Dim B As Button
        Dim S As String
        Dim I, L, T As Integer
        Dim Lbl As Label
        Dim Pct As PictureBox
        Dim Size As Size
        Dim F As Font
        Dim F2 As Font
        Dim F3 As Font
        Dim SizeLabel As Size
        Dim SizePicture As Size
        Dim V As Boolean
        Dim N As Integer

        Try
            Me.SuspendLayout()
            SelectedWidth = PicWidth + PAD
            ' The highlight spans the picture plus the caption and button band below it.
            SelectedHeight = PicHeight + VERT_SPACING
            ' The highlight is hidden while the controls are rebuilt, then restored to its
            ' previous visibility.
            V = PanelSelected.Visible
            PanelSelected.Visible = False

            With PanelInner.Controls
                ' Controls from the previous build are removed by name before rebuilding.
                ' Otherwise the new ones would share their names and the lookups by name would
                ' find the old ones.
                For N = 1 To PreviousN
                    .RemoveByKey(PREFIX_PICTURE & N)
                    .RemoveByKey(PREFIX_LABEL_TITLE & N)
                    .RemoveByKey(PREFIX_BUTTON & N)
                Next
            End With

            GetNColNRow()
            F = New Font("Microsoft Sans Serif", LABEL_FONT_SIZE, FontStyle.Regular)
            F2 = New Font("Comic Sans MS", LABEL_FONT_SIZE)
            F3 = New Font("Microsoft Sans Serif", LABEL_FONT_SIZE, FontStyle.Regular)
            SizeLabel = New Size(PicWidth, LABEL_HEIGHT)
            SizePicture = New Size(PicWidth, PicHeight)
            I = 0

            Do While I < NItem
                I += 1

                ' A positive master ID takes precedence in the caption. Otherwise the record
                ' number is shown.
                If MasterId(I) > 0 Then
                    S = "Master ID " & MasterId(I)
                Else
                    S = "Rec # " & RecIndex(I)
                End If

                If Mirror(I) Then S &= " (M)" 'Add mirror suffix if applicable

                GetItemUpperLeft(I, L, T)
                Pct = New PictureBox    'Add picture box to inner panel
                AddHandler Pct.MouseDown, AddressOf ImageMouseDown  'For right click
                AddHandler Pct.DoubleClick, AddressOf ImageDoubleClick  'For double click
                With Pct
                    .Name = PREFIX_PICTURE & I
                    .Size = SizePicture
                    .TabStop = False
                    Size.Height = PicHeight
                    Size.Width = PicWidth
                    .Image = ImageResizeX.ImageResize(LocalPict(I).Image, Size, True)
                    ' The box takes the resized image's height, so the caption follows each
                    ' image's own bottom rather than PicHeight.
                    .Height = .Image.Height
                    .Location = New Point(L, T)
                    .Visible = True
                End With
                PanelInner.Controls.Add(Pct)
                T += Pct.Image.Height
                Lbl = New Label
                With Lbl
                    .ForeColor = Color.Black
                    .Font = F
                    .Location = New Point(L, T)
                    .Name = PREFIX_LABEL_TITLE & I
                    .Size = SizeLabel
                    .TextAlign = ContentAlignment.TopLeft
                    .Text = S
                    .Visible = True
                End With
                PanelInner.Controls.Add(Lbl)
                T += LABEL_HEIGHT   'Position for button
                B = New Button
                With B
                    .Location = New Point(L, T)
                    .Font = F3
                    .Name = PREFIX_BUTTON & I
                    .Size = New Size(BUTTON_WIDTH, 27)
                    .Text = "Select"
                    .UseVisualStyleBackColor = True
                    .TabStop = False

                End With
                PanelInner.Controls.Add(B)
                AddHandler B.Click, AddressOf ButtonClick
            Loop
            NItem = I
            GetNColNRow()
            PreviousN = NItem
            If V Then PanelSelected.Visible = True
            Me.ResumeLayout()
            TimerSelected.Start()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        Try
            ' Loading runs only on the first activation. It is done from TimerLoad, so it happens
            ' after this handler returns, not inside it.
            If ThisFormFtt Then
                ThisFormFtt = False
                ContextIndex = 1
                TimerLoad.Start()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' SelectedShow checks this flag, so timers that fire during close do nothing.
        ClosingIpFlag = True    'Indicate closing in progress for timers
    End Sub
    ''' <summary>
    ''' KeyPreview is set on the form, so the arrow keys arrive here before any child control sees
    ''' them.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim R, C As Integer

        Select Case e.KeyCode
            Case Keys.Left  'Left arrow key
                e.Handled = True
                ' Left from item 1 wraps to the last item.
                If ContextIndex > 1 Then
                    ContextIndex -= 1
                Else
                    ContextIndex = NItem
                End If
                TimerSelected.Start()
            Case Keys.Right   'Right arrow key
                e.Handled = True
                ' Right from the last item, or from 0, wraps to item 1.
                If ContextIndex > 0 AndAlso ContextIndex < NItem Then
                    ContextIndex += 1
                Else
                    ContextIndex = 1
                End If
                TimerSelected.Start()
            Case Keys.Up    'Up arrow key
                e.Handled = True
                If ContextIndex > NCol Then
                    ContextIndex -= NCol
                Else
                    If ContextIndex <= 1 Then
                        ContextIndex = NRow * NCol
                    Else
                        ' From the first row, Up goes to the bottom of the previous column, and
                        ' from item 1 to the bottom of the last column. With NCol=3, NRow=3 and
                        ' NItem=7, item 2 gives 9+2-3-1=7, then the loop below steps back over
                        ' empty cells.
                        ContextIndex = NRow * NCol + ContextIndex - NCol - 1
                    End If

                    Do While ContextIndex > NItem
                        ContextIndex -= NCol
                    Loop
                End If
                TimerSelected.Start()

            Case Keys.Down  'down arrow key
                e.Handled = True
                ' With no current item, Down does nothing.
                If ContextIndex > 0 Then
                    If ContextIndex <= NItem - NCol Then
                        ContextIndex += NCol
                    Else    'Move to next column
                        ' Past the last row, Down moves to the top of the next column. With NCol=3
                        ' and item 8, C=1 and the result is item 3. Past the last column it wraps
                        ' to item 1.
                        C = (ContextIndex - 1) Mod NCol
                        R = (ContextIndex - 1 - C) \ NCol
                        ContextIndex = C + 2    'Get to next column, same row
                        If ContextIndex > NCol Then ContextIndex = 1 'Back to first item if past end
                    End If
                End If
                TimerSelected.Start()

            Case Keys.Home  'Home
                e.Handled = True
                ContextIndex = 1
                TimerSelected.Start()

            Case Keys.End   'End
                e.Handled = True
                ContextIndex = NItem
                TimerSelected.Start()

            Case Keys.PageUp    'Page up
                e.Handled = True


            Case Keys.PageDown  'Page down
                e.Handled = True


        End Select
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim I As Integer

        Try
            '----- Key preview -----
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            Me.Text = "Select by Image"
            lblTop.Text = "Select Start Position"
            If CallName.Length > 0 Then lblTop.Text &= " for " & Ampersand(CallName)

            '=== Get image width & height
            PicHeight = 0
            ' Starting at BUTTON_WIDTH keeps every column at least as wide as the Select button.
            ' Every LocalPict(1..NItem) must hold an image, or the loop below throws.
            PicWidth = BUTTON_WIDTH

            For I = 1 To NItem
                If LocalPict(I).Image.Height > PicHeight Then PicHeight = LocalPict(I).Image.Height
                If LocalPict(I).Image.Width > PicWidth Then PicWidth = LocalPict(I).Image.Width
            Next I

            FormSetIcon(Me, 236)
            PanelInner.BackColor = Color.White
            PanelSelected.Visible = False
            Icon = New Icon(Icon, Icon.Size)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        MeResize()
    End Sub
    Private Sub MeResize()
        Dim Spot As Integer
        Dim FormWidth As Integer
        Dim FormHeight As Integer
        Dim PanelInnerLeft As Integer
        Dim PanelInnerTop As Integer
        Dim PanelInnerWidth As Integer
        Dim PanelInnerHeight As Integer

        Try
            Spot = 1
            GetScaleWidthHeight(Me, FormWidth, 100, FormHeight, 100)

            '--- Set Panel Outer dimensions ---
            PanelInnerLeft = 0
            PanelInnerTop = lblTop.Top + lblTop.Height + PAD   'ftt
            PanelInnerWidth = FormWidth - PanelInnerLeft
            PanelInnerHeight = FormHeight - PanelInnerTop
            Spot = 3
            panelOuter.SetBounds(PanelInnerLeft, PanelInnerTop, PanelInnerWidth, PanelInnerHeight)

            '--- Set Panel Inner dimensions ---
            Spot = 31
            PanelInner.SetBounds(0, 0, PanelInnerWidth, PanelInnerHeight)

            '--- Reposition items ---
            Spot = 33
            Reposition()
            ' The highlight is placed from the timer after the layout settles, not during the
            ' resize.
            TimerSelected.Start()
        Catch ex As Exception
            ExceptionMessage(ex, "Spot " & Spot)
        End Try
    End Sub
    Private Sub ImageMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim P As PictureBox
        Dim PointCurrent As Point

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ContextIndex = ControlArrayIndex(sender, PREFIX_PICTURE)
                SelectedShow()
                P = PictureBoxFromIndex(ContextIndex)
                PointCurrent = New Point
                ' PanelInner sits at 0,0 inside panelOuter after MeResize, so only the panel and
                ' picture offsets are added to reach form coordinates.
                PointCurrent.X = e.Location.X + panelOuter.Left + P.Left
                PointCurrent.Y = e.Location.Y + panelOuter.Top + P.Top

                Popup.Show(Me, PointCurrent)
            Else
                ContextIndex = ControlArrayIndex(sender, PREFIX_PICTURE)
                SelectedShow()

            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Function PictureBoxFromIndex(ByVal Index As Integer) As PictureBox
        Return CType(PanelInner.Controls.Item(PREFIX_PICTURE & Index), PictureBox)
    End Function
    Private Function TitleLabelFromIndex(ByVal Index As Integer) As Label
        Return CType(PanelInner.Controls.Item(PREFIX_LABEL_TITLE & Index), Label)
    End Function
    Private Function ButtonFromIndex(ByVal Index As Integer) As Button
        Return CType(PanelInner.Controls.Item(PREFIX_BUTTON & Index), Button)
    End Function
    Private Sub GetNColNRow()
        Try
            ' This gives the number of whole columns that fit after a PAD margin on each side.
            ' With a width of 500 and PicWidth 150, (500-16)\158 = 3, and 7 items then need
            ' (7+3-1)\3 = 3 rows.
            NCol = (PanelInner.Width - PAD * 2) \ (PAD + PicWidth)

            If NCol < 1 Then NCol = 1

            NRow = (NItem + NCol - 1) \ NCol

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GetItemUpperLeft(ByVal I As Integer, ByRef ILeft As Integer, ByRef ITop As Integer)
        Dim Col As Integer
        Dim Row As Integer

        Try
            Col = (I - 1) Mod NCol
            Row = (I - 1 - Col) \ NCol
            ILeft = PAD + (PicWidth + PAD) * Col
            ITop = PAD + (PicHeight + VERT_SPACING) * Row
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Reposition()
        Dim P As PictureBox
        Dim I, X, Y, Spot As Integer

        ' Resize can fire before LoadImages has built any controls. With nothing to move, it stops
        ' here.
        If PreviousN <= 0 Then Exit Sub

        Try
            Spot = 1
            GetNColNRow()
            For I = 1 To NItem
                Spot = 2
                GetItemUpperLeft(I, X, Y)
                Spot = 3
                P = PictureBoxFromIndex(I)
                Spot = 4
                P.Location = New Point(X, Y)
                Spot = 5
                If Not P.Image Is Nothing Then Y += P.Image.Height

                Spot = 6
                TitleLabelFromIndex(I).Location = New Point(X, Y)   'Position for title
                Y += LABEL_HEIGHT
                Spot = 7
                ButtonFromIndex(I).Location = New Point(X, Y)   'Position for button
                Y += LABEL_HEIGHT
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "Spot = " & Spot & "   I=" & I & "   NItem=" & NItem)
        End Try
    End Sub
    Private Sub ImageDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' A double-click selects the item and closes the form, the same as its Select button.
        ContextIndex = ControlArrayIndex(sender, PREFIX_PICTURE)
        SelectedShow()
        SelectedItem = ContextIndex
        Me.Close()
    End Sub
    Private Sub SelectedShow()
        Static Busy As Boolean = False
        Dim X, Y As Integer

        If ClosingIpFlag Then Exit Sub
        ' Re-entry while a highlight is being placed is retried from TimerScroll instead of being
        ' dropped.
        If Busy Then
            TimerScroll.Start()
            Exit Sub
        End If

        Busy = True

        Try
            ' ContextIndex of 0 or above NItem hides the highlight rather than indexing a missing
            ' control.
            If ContextIndex < 1 Or ContextIndex > NItem Then
                PanelSelected.Visible = False
                Busy = False
                Exit Sub
            End If

            '--- Scroll view first, if necessary ---
            GetItemUpperLeft(ContextIndex, X, Y)

            Y -= 4
            X -= 4

            With PanelInner.VerticalScroll
                If Y < .Value Then
                    .Value = Y
                ElseIf Y + SelectedHeight > panelOuter.Height Then
                    .Value = Y + SelectedHeight - panelOuter.Height
                End If
            End With

            With PanelSelected
                ' The highlight sits 4 px up and left of the item, behind its controls, so it
                ' shows as a border. The scroll value is subtracted because it is placed after
                ' scrolling.
                .SetBounds(X, Y - PanelInner.VerticalScroll.Value, SelectedWidth, SelectedHeight)
                .SendToBack()

                .Visible = True
                .Refresh()

            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Busy = False
    End Sub
    Private Sub TimerScroll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerScroll.Tick
        Static Busy As Boolean = False

        If Busy Then Exit Sub

        Busy = True

        Try
            TimerScroll.Stop()
            SelectedShow()
        Catch ex As Exception
            Busy = False
        End Try

        Busy = False
    End Sub

    Private Sub TimerLoad_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerLoad.Tick
        TimerLoad.Stop()
        LoadImages()
    End Sub
    Private Sub TimerSelected_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSelected.Tick
        Static Busy As Boolean = False

        If Busy Then Exit Sub

        Busy = True

        Try
            TimerSelected.Stop()
            SelectedShow()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Busy = False
    End Sub
    Private Sub ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ContextIndex = ControlArrayIndex(sender, PREFIX_BUTTON)
        SelectedShow()
        ' SelectedItem is a 1-based index into the caller's arrays. It stays -1 if the form is
        ' closed any other way.
        SelectedItem = ContextIndex
        Me.Close()
    End Sub
End Class
