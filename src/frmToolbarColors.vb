Public Class frmToolbarColors

    ''' <summary>
    ''' Values are positions in ImageList1 and must follow its key order, for example RESET = 7 is
    ''' the eighth image.
    ''' </summary>
    Private Enum LIL
        BROWSE
        DELETE
        SORT
        CLEAR
        [NEW]
        EDIT
        DISABLED
        RESET
    End Enum

    ''' <summary>
    ''' The last member, dimension, sizes TL; the other members index into it.
    ''' </summary>
    Private Enum IL
        BROWSE
        DELETE
        SORT
        CLEAR
        dimension
    End Enum

    ''' <summary>
    ''' The last member, dimension, sizes TB; the other members index into it.
    ''' </summary>
    Private Enum IB
        [NEW]
        EDIT
        DELETE
        DISABLED
        dimension
    End Enum

    Private Structure CDataRecord
        Public Name As String
        Public Background As System.Drawing.Color
        Public Foreground As System.Drawing.Color
    End Structure

    Private ThisFormFtt As Boolean = True
    Private LocalColorB As System.Drawing.Color
    Private LocalColorF As System.Drawing.Color
    Private CData() As CDataRecord
    Private MaxNData As Integer = 0

    Private NData As Integer = 0
    Private TL(IL.dimension) As Integer
    Private TB(IB.dimension) As Integer

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        ' Focus is moved only on the first activation, so switching back to the dialog later keeps
        ' the user's focus.
        If ThisFormFtt Then
            ThisFormFtt = False
            SetFocusTo(ComboBox1)
        Else
            Exit Sub
        End If
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Toolbar Colors"
            ' Reloads the saved colours into the shared values before they are copied as the
            ' starting choice.
            clsToolbarColors.RegistryRead()
            LocalColorB = ToolbarRoutX.ColorToolbarBackground
            LocalColorF = ToolbarRoutX.ColorToolbarForeground
            ToolbarInitialize()

            NData = 0
            ' Must be at least the number of MeAdd calls below. There are 17 now, so ReDim gives
            ' slots 0..17 with slot 0 unused; an 18th preset would index past the end.
            MaxNData = 17
            ReDim CData(MaxNData)

            MeAdd("1: Lightest", System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlText)
            MeAdd("2: Light", System.Drawing.SystemColors.ControlLight, System.Drawing.SystemColors.ControlText)
            MeAdd("3: Normal", System.Drawing.SystemColors.Control, System.Drawing.SystemColors.ControlText)
            MeAdd("4: Dark", System.Drawing.SystemColors.ControlDark, System.Drawing.SystemColors.ControlText)
            MeAdd("5: Darkest", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.SystemColors.ControlText)

            MeAdd("Style A", System.Drawing.SystemColors.ActiveCaption, System.Drawing.SystemColors.ActiveCaptionText)
            MeAdd("Style H", System.Drawing.SystemColors.Highlight, System.Drawing.SystemColors.HighlightText)
            MeAdd("Style I", System.Drawing.SystemColors.Info, System.Drawing.SystemColors.InfoText)
            MeAdd("Style W", System.Drawing.SystemColors.Window, System.Drawing.SystemColors.WindowText)
            MeAdd("Style B", System.Drawing.Color.Beige, System.Drawing.Color.Blue)

            MeAdd("Red", System.Drawing.Color.FromArgb(255, 221, 221), System.Drawing.Color.FromArgb(128, 0, 0))
            MeAdd("Green", System.Drawing.Color.FromArgb(221, 255, 221), System.Drawing.Color.FromArgb(0, 128, 0))
            MeAdd("Blue", System.Drawing.Color.FromArgb(221, 221, 255), System.Drawing.Color.FromArgb(0, 0, 128))

            MeAdd("Black on White", System.Drawing.Color.FromArgb(255, 255, 255), System.Drawing.Color.FromArgb(0, 0, 0))
            MeAdd("Blue on Orange", System.Drawing.Color.FromArgb(255, 217, 179), System.Drawing.Color.FromArgb(0, 0, 215))
            MeAdd("Black on Green", System.Drawing.Color.FromArgb(155, 255, 205), System.Drawing.Color.FromArgb(0, 0, 0))
            MeAdd("Black on Yellow", System.Drawing.Color.FromArgb(255, 255, 179), System.Drawing.Color.FromArgb(0, 0, 0))

            ComboBoxPopulateBegin(ComboBox1)
            For IndexWk As Integer = 1 To NData
                ComboBoxAddItem(ComboBox1, CData(IndexWk).Name, IndexWk)
            Next
            ComboBoxPopulateEnd(ComboBox1)

            ButtonConsistentSpacing(True, Me.ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)
            MeResetIndex()
            MeUpdate()
            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ButtonSetPictureFromImageList(cmdReset, ImageList1, LIL.RESET, 0, 0)
            ' Stays disabled until the user changes the choice.
            cmdReset.Enabled = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub MeOk()
        Try
            ' The shared values are set first; the local fields only hold the pending choice.
            ToolbarRoutX.ColorToolbarBackground = LocalColorB
            ToolbarRoutX.ColorToolbarForeground = LocalColorF
            clsToolbarColors.RegistryWrite()
            clsToolbarColors.UpdateAllForms()
            Me.Close()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try
            TbInit(ToolbarL, ImageList1, TL)
            TbAdd(ToolbarL, TL(IL.BROWSE), LIL.BROWSE, "Browse for database...")
            TbAdd(ToolbarL, TL(IL.DELETE), LIL.DELETE, "Remove item from list")
            TbAdd(ToolbarL, TL(IL.SORT), LIL.SORT, "Alphanumeric sort")
            TbAdd(ToolbarL, TL(IL.CLEAR), LIL.CLEAR, "Clear list")
            TbMinimizeWidth(ToolbarL, False)

            TbInit(ToolbarB, ImageList1, TB)
            TbAddWithCaption(ToolbarB, TB(IB.[NEW]), LIL.[NEW], "Add new item", "New")
            TbAddWithCaption(ToolbarB, TB(IB.EDIT), LIL.EDIT, "Edit item", "Edit")
            TbSep(ToolbarB)
            TbAddWithCaption(ToolbarB, TB(IB.DELETE), LIL.DELETE, "Delete item", "Delete")
            TbSep(ToolbarB)
            TbAddWithCaption(ToolbarB, TB(IB.DISABLED), LIL.DISABLED, "This item is disabled", "Disabled")
            TbMinimizeWidth(ToolbarB, False)
            TbButtonEnable(ToolbarB, TB(IB.DISABLED), False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ComboBox1.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter saves the choice, the same as the Save button.
                    e.Handled = True
                    MeOk()
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Ignored until the first activation, so selecting the matching preset during Load neither
        ' changes the colours nor enables Reset.
        If ThisFormFtt Then Exit Sub
        Try
            Dim IX As Integer = ComboBoxGetSelectedItemId(ComboBox1)
            ' An id outside 1..NData, as when no preset is selected, leaves the current colours
            ' unchanged.
            If IX < 1 Or IX > NData Then
            Else
                LocalColorB = CData(IX).Background
                LocalColorF = CData(IX).Foreground
            End If
            MeUpdate()
            cmdReset.Enabled = True

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarL.ItemClicked, ToolbarB.ItemClicked
        MeDisplayPurposesOnly()
    End Sub

    Private Sub MeDisplayPurposesOnly()
        ' The message box keeps processing messages, so this flag stops a second click from
        ' opening another one meanwhile.
        Static WorkingFlag As Boolean = False
        If WorkingFlag Then Exit Sub
        WorkingFlag = True
        MsgBox("Button is for display purposes only")
        SetFocusTo(ComboBox1)
        WorkingFlag = False
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdReset.Click
        Try
            ' The shared values still hold the saved colours, because MeUpdate always puts them
            ' back.
            LocalColorB = ToolbarRoutX.ColorToolbarBackground
            LocalColorF = ToolbarRoutX.ColorToolbarForeground
            MeResetIndex()
            MeUpdate()
            SetFocusTo(ComboBox1)
            cmdReset.Enabled = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' The preview borrows the shared toolbar colours: they are set to the pending choice only
    ''' while the two sample toolbars are refreshed, then put back. Other windows and Reset keep
    ''' seeing the saved colours until Save.
    ''' </summary>
    Private Sub MeUpdate()
        Try
            Dim SaveColorB As System.Drawing.Color = ToolbarRoutX.ColorToolbarBackground
            Dim SaveColorF As System.Drawing.Color = ToolbarRoutX.ColorToolbarForeground
            ToolbarRoutX.ColorToolbarBackground = LocalColorB
            ToolbarRoutX.ColorToolbarForeground = LocalColorF
            clsToolbarColors.ToolbarRefresh(ToolbarL)
            clsToolbarColors.ToolbarRefresh(ToolbarB)
            ToolbarRoutX.ColorToolbarBackground = SaveColorB
            ToolbarRoutX.ColorToolbarForeground = SaveColorF

            cmdBackground.BackColor = LocalColorB
            cmdForeground.BackColor = LocalColorF

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdBackground_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdBackground.Click
        ColorDialogWithTitle(LocalColorB, "Toolbar Background Color", True)
        ' MeResetIndex changes the combo selection, and the selection handler may overwrite
        ' LocalColorB and LocalColorF. Saving and restoring them keeps the colour just picked.
        Dim SaveLocalColorB As System.Drawing.Color = LocalColorB
        Dim SaveLocalColorF As System.Drawing.Color = LocalColorF
        MeResetIndex()
        LocalColorB = SaveLocalColorB
        LocalColorF = SaveLocalColorF
        MeUpdate()
        cmdReset.Enabled = True
    End Sub

    Private Sub cmdForeground_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdForeground.Click
        ColorDialogWithTitle(LocalColorF, "Toolbar Foreground Color", True)
        ' MeResetIndex changes the combo selection, and the selection handler may overwrite
        ' LocalColorB and LocalColorF. Saving and restoring them keeps the colour just picked.
        Dim SaveLocalColorB As System.Drawing.Color = LocalColorB
        Dim SaveLocalColorF As System.Drawing.Color = LocalColorF
        MeResetIndex()
        LocalColorB = SaveLocalColorB
        LocalColorF = SaveLocalColorF
        MeUpdate()
        cmdReset.Enabled = True
    End Sub

    Private Sub MeResetIndex()
        Dim ItemFound As Boolean
        Try
            Dim IXFound As Integer = 0
            ' ToOle keeps a SystemColors entry as its system-colour code rather than its current
            ' RGB. A preset built from SystemColors therefore matches only that same system
            ' colour, not a custom colour with equal RGB.
            Dim GLB As Integer = ColorTranslator.ToOle(LocalColorB)
            Dim GLF As Integer = ColorTranslator.ToOle(LocalColorF)
            ' CData is 1-based and holds one preset per combo item, so the item count bounds the
            ' scan.
            For indexwk As Integer = 1 To ComboBox1.Items.Count
                If GLB = ColorTranslator.ToOle(CData(indexwk).Background) Then
                    If GLF = ColorTranslator.ToOle(CData(indexwk).Foreground) Then
                        IXFound = indexwk
                        Exit For
                    End If
                End If
            Next
            If IXFound > 0 Then
                ComboBoxSetListIndexByItemData(ComboBox1, IXFound, ItemFound, 2)
            Else
                ComboBoxSelectionClear(ComboBox1)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeAdd(ByVal Name As String, ByVal Background As System.Drawing.Color, ByVal Foreground As System.Drawing.Color)
        NData = NData + 1
        With CData(NData)
            .Name = Name
            .Background = Background
            .Foreground = Foreground
        End With
    End Sub

End Class
