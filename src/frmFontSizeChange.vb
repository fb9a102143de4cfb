Option Strict On
Option Explicit On
''' <summary>
''' Dialog contract: set FontName, FontSize, FormCaption and PromptStr before showing, then read
''' ModifiedFlag and FontSize after it closes. Only MeOk sets ModifiedFlag True and overwrites
''' FontSize.
''' </summary>
Friend Class frmFontSizeChange
    Public FormCaption As String = String.Empty
    Public ModifiedFlag As Boolean = False
    Public FontName As String = String.Empty
    Public FontSize As Int32
    Public PromptStr As String = String.Empty
    Const DEFAULT_FONT_SIZE As Int32 = 8

    ''' <summary>
    ''' Focus is set on the first activation only. Load sets this back to True so a reshown form
    ''' focuses the list again.
    ''' </summary>
    Private ThisFormFtt As Boolean = True

    ''' <summary>
    ''' Preview font created by this form for lblSample; disposed when replaced or when the form is disposed.
    ''' </summary>
    Private SampleFont As Font = Nothing

    Private Sub Me_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If SampleFont IsNot Nothing Then
            SampleFont.Dispose()
            SampleFont = Nothing
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub MeOk()
        FontSize = NetMisc.ValInt32(ComboBoxRoutX.ListBoxGetSelectedItemText(Me.ListBox1))
        ModifiedFlag = True
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            Call Misc.SetFocusTo(ListBox1)
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ThisFormFtt = True
            ' Cleared on each load so that Cancel, Escape or Ctrl+Q report no change.
            ModifiedFlag = False
            Me.Text = FormCaption
            lblPrompt.Text = PromptStr
            ' A FontSize missing from this fixed list is replaced by DEFAULT_FONT_SIZE when the
            ' selection is reset.
            Dim Items() As Int32 = New Int32() {6, 7, 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48}
            Call ComboBoxRoutX.ListBoxClear(ListBox1)
            For I As Int32 = 0 To Items.Length - 1
                Call ComboBoxRoutX.ListBoxAddItemInteger(ListBox1, Items(I))
            Next I
            ' Runs after the list is filled. The selection change it causes sets the preview font
            ' and the button states.
            MeReset()
            ToolTip1.SetToolTip(cmdReset, "Reset Size to " & CStr(FontSize))
            Call CenterRout.ButtonConsistentSpacing(True, ClientRectangle.Width - 16, cmdOK, cmdCancel, Nothing, Nothing)
            Call CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        MeReset()
    End Sub
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        MeOk()
    End Sub
    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter
                ' Marked handled so that Enter goes no further than this list.
                e.Handled = True
                MeOk()


        End Select
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim NewFontSize As Int32 = NetMisc.ValInt32(ComboBoxRoutX.ListBoxGetSelectedItemText(ListBox1))
        Dim OldFont As Font = SampleFont
        SampleFont = New Font(FontName, CSng(NewFontSize), FontStyle.Regular)
        lblSample.Font = SampleFont
        If OldFont IsNot Nothing Then OldFont.Dispose()
        ' Save and Reset are disabled while the selection equals the starting size. Double-click
        ' and Enter call MeOk whatever the selection.
        Dim EnableFlag As Boolean = CBool(NewFontSize <> FontSize)
        cmdReset.Enabled = EnableFlag
        cmdOK.Enabled = EnableFlag

    End Sub

    Private Sub MeReset()
        Try
            Dim Found As Boolean
            Call ComboBoxRoutX.ListBoxSetListIndexByItemData(ListBox1, FontSize, Found, 1)
            If Not Found Then
                Call ComboBoxRoutX.ListBoxSetListIndexByItemData(ListBox1, DEFAULT_FONT_SIZE, 1)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
