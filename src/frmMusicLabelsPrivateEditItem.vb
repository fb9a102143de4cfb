#Region "Imports statements"
Imports VB = Microsoft.VisualBasic
#End Region

#Region "frmMusicLabelsPrivateEditItem class"
''' <summary>
''' The caller sets FormCaption, LabelName, AbbrevList and WebSite before showing the dialog, then
''' reads ReturnValue and the updated fields after it closes.
''' </summary>
Public Class frmMusicLabelsPrivateEditItem

#Region "Class data"
    Public ReturnValue As MsgBoxResult      'vbOK or vbCancel

    Public FormCaption As String = ""        'what it says
    Public LabelName As String = ""
    Public AbbrevList As String = ""
    Public WebSite As String = ""

    Private ChangedFlag As Boolean = False      'true when the data has been changed
    Private ThisFormFtt As Boolean = True       'set false after first time shown
    Private OrigLabelName As String
    Private OrigAbbrevList As String
    Private OrigWebSite As String

#End Region

#Region "Primary button event handlers"
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires each time the form regains focus, so focus is set only on the first.
        If ThisFormFtt Then                 'after being first loaded, this form is docilely inactive
            ThisFormFtt = False             'only set focus first time Activated
            UpdateButtons()                 'update the enabled status of the buttons
            Call SetFocusTo(txtLabelName)   'set focus
        End If
    End Sub
    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        With eventArgs      'handle control-A so it selects all in textbox
            Select Case .KeyCode
                Case Keys.A
                    If .Control Then      'if control key also pressed
                        .Handled = True
                        ' This selects the name box text whichever box has focus.
                        Call TextBoxHighlight(txtLabelName)
                    End If
                Case Keys.Enter
                    ' KeyPreview routes Enter here first; it accepts only while the name is
                    ' non-blank.
                    If (cmdOK.Enabled) Then
                        .Handled = True
                        MeOk()
                    End If
            End Select
        End With
    End Sub

#End Region

#Region "Routs called by Load"
    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Load
        Try
            ThisFormFtt = True              'before Activated event, reset this flag
            ' Closing by Cancel, Esc, Ctrl-Q or the window box never reaches MeOk, so the caller
            ' sees Cancel.
            ReturnValue = MsgBoxResult.Cancel   'didn't click OK so set failed by design

            FormSetIcon(Me, 23)
            ButtonSetPicture(cmdMsie, 150, 0)
            ButtonSetPicture(cmdReset, 34, 0)

            OrigLabelName = LabelName    'save the original values
            OrigAbbrevList = AbbrevList
            OrigWebSite = WebSite

            Me.Text = FormCaption

            MeResetData()   'initialize things to original starting values

            SelectAllOnEnterTextBox(txtLabelName)           ' turn on select all on enter in the TextBox
            SelectAllOnEnterTextBox(txtAbbreviationList)    ' turn on select all on enter in the TextBox
            SelectAllOnEnterTextBox(txtWebSite)             ' turn on select all on enter in the TextBox

            HandlerAddCloseFormOnEscapeOrControlQ(Me)       ' allow close form on ESC or CTRL-Q keystroke

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeResetData()
        Try
            txtLabelName.Text = LabelName           'set data to original values
            txtAbbreviationList.Text = AbbrevList
            txtWebSite.Text = WebSite
            ' The three Text assignments above fire the TextChanged handlers, which set the
            ' changed flag, so it must be cleared after them or Reset would stay enabled with the
            ' original values showing.
            UpdateChanged(False)                 'this form hasn't been changed so far
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region "txtLabelName routs"
    Private Sub txtLabelName_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtLabelName.KeyPress
        With eventArgs
            If Asc(.KeyChar) = Keys.Enter Then
                .Handled = True
                If (cmdOK.Enabled) Then MeOk()
            End If
        End With
    End Sub
#End Region

#Region "Support routs"
    Private Sub UpdateChanged(ByRef BoolVal As Boolean)    'changed flag and buttons shared routine
        ' Buttons are refreshed only when the flag actually flips.
        If BoolVal = ChangedFlag Then Exit Sub      'no change so just exit
        ChangedFlag = BoolVal               'change changed flag
        UpdateButtons()                     'update buttons
    End Sub
#End Region

#Region "All buttons and text change routs"
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReset.Click
        MeResetData()           'initialize things to original starting values
        Call SetFocusTo(txtLabelName)
    End Sub


    Private Sub MeOk()
        Try
            ' The public fields change only on OK and are stored trimmed; until then they keep the
            ' caller's values, which Reset reloads.
            LabelName = txtLabelName.Text.Trim()                  'new value is in text box
            AbbrevList = txtAbbreviationList.Text.Trim()  'new value is in text box
            WebSite = txtWebSite.Text.Trim()  'new value is in text box
            ReturnValue = MsgBoxResult.Ok    'must be before close since it triggers validate
            Me.Close()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtLabelName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLabelName.TextChanged
        Me.UpdateChanged(True)              'data changed
        ' UpdateChanged skips UpdateButtons when the flag is already true, so OK would not follow
        ' later edits to the name without this call.
        UpdateButtons()                     'update buttons
    End Sub
    Private Sub txtAbbreviationList_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAbbreviationList.TextChanged
        Me.UpdateChanged(True)              'data changed
    End Sub

    Private Sub txtWebSite_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtWebSite.TextChanged
        Me.UpdateChanged(True)              'data changed
        ' Testing needs a non-blank address.
        Me.cmdMsie.Enabled = txtWebSite.Text.Trim().Length > 0
    End Sub
#End Region

#Region "Routs to update button enabled status"
    Private Sub UpdateButtons()
        ' A name of only spaces also counts as blank.
        cmdOK.Enabled = txtLabelName.Text.Trim().Length > 0     ' blank is invalid
        cmdReset.Enabled = ChangedFlag
    End Sub
#End Region


    Private Sub cmdMsie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMsie.Click
        Call MyWebBrowser(MMB2.MSIE, txtWebSite.Text.Trim(), "Test Web Site", "", "", "", "", 80)
    End Sub

End Class
#End Region
