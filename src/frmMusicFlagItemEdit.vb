Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmMusicFlagItemEdit
    Inherits System.Windows.Forms.Form
    Private Sub cmdCancel_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
                ) _
            Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to choose the lock state and the
    ''' starting text.
    ''' </summary>
    Public BitIndex As Integer
    Public ModifiedFlag As Boolean

    Dim OrigAbbreviation As String
    Dim OrigProseName As String

    Private Sub Me_Load( _
                ByVal eventSender As System.Object, _
                ByVal eventArgs As System.EventArgs _
                ) _
            Handles MyBase.Load
        Try
            ' Stays False unless MeOk finishes saving, so closing by Cancel, Escape or an error
            ' reports no change.
            Me.ModifiedFlag = False
            SetPictureRout.FormSetIcon(Me, 95)
            SetPictureRout.ButtonSetPicture(Me.cmdClear, 32, 0)
            SetPictureRout.ButtonSetPicture(Me.cmdReset, 34, 0)
            '=====================================================
            Dim EditableFlag As Boolean
            Dim ForeColor As System.Drawing.Color
            ' Bit indexes 0, 1 and 3 are reserved: their name is locked, but the abbreviation
            ' stays editable and OK still saves.
            EditableFlag = Not (Me.BitIndex = 0 _
                    Or Me.BitIndex = 1 _
                    Or Me.BitIndex = 3)
            If EditableFlag Then
                ForeColor = System.Drawing.SystemColors.WindowText
            Else
                ForeColor = System.Drawing.SystemColors.GrayText
            End If
            Me.lblNameHeader.ForeColor = ForeColor
            Me.lblWarning.Visible = Not EditableFlag
            ' Clear would blank the locked name box, which the user could not refill, and OK would
            ' then fail with "Genre name not specified".
            Me.cmdClear.Enabled = EditableFlag
            Me.cmdReset.Enabled = EditableFlag
            Me.txtName.Enabled = EditableFlag
            '=====================================================
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(Me.txtAbbreviation)
            SelectAllOnEnterRout.SelectAllOnEnterTextBox(Me.txtName)
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ' Captured once at load, so Reset always returns to these values, not to the last
            ' saved ones.
            Me.OrigProseName = MusicFlags.BitIndexToProseName( _
                    Me.BitIndex)
            Me.OrigAbbreviation = MusicFlags.BitIndexToAbbreviation( _
                    Me.BitIndex)
            Me.txtName.Text = Me.OrigProseName
            Me.txtAbbreviation.Text = Me.OrigAbbreviation
            ' Built even for editable flags; it is shown only when the name is locked.
            Me.lblWarning.Text = "Genre flag - '" _
                    & Me.OrigProseName _
                    & "' - is reserved." _
                    & vbNewLine _
                    & "It's name may not be edited."
        Catch _
            exception As System.Exception
            ' Errors are shown to the user and not rethrown, so the form may open half set up.
            ExceptionRout.ExceptionMessage(exception, "")
        End Try
    End Sub

    Private Sub txtAbbreviation_KeyDown( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs _
                ) _
            Handles txtAbbreviation.KeyDown
        Select Case e.KeyCode
            ' Only typed spaces are blocked. Pasted text can still hold inner spaces, because Trim
            ' removes only leading and trailing ones.
            Case System.Windows.Forms.Keys.Space
                'Disable the space key
                e.Handled = True
                e.SuppressKeyPress = True
            ' Enter here saves the same way the OK button does.
            Case System.Windows.Forms.Keys.Enter
                e.Handled = True
                Me.MeOk()
        End Select
    End Sub

    Private Sub cmdClear_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
                ) _
            Handles cmdClear.Click
        Me.MeClear()
    End Sub

    ''' <summary>
    ''' Leaves both fields empty; OK will refuse them until they are refilled.
    ''' </summary>
    Private Sub MeClear()
        Me.txtName.Text = ""
        Me.txtAbbreviation.Text = ""
    End Sub

    Private Sub cmdReset_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
                ) _
            Handles cmdReset.Click
        Me.MeReset()
    End Sub

    Private Sub MeReset()
        Me.txtName.Text = Me.OrigProseName
        Me.txtAbbreviation.Text = Me.OrigAbbreviation
    End Sub

    Private Sub cmdOK_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
                ) _
            Handles cmdOK.Click
        Me.MeOk()
    End Sub

    Private Sub MeOk()
        Dim NewName As String
        Dim NewAbbreviation As String
        Try
            '==========================================================
            '   Reformat the contents of txtName & txtAbbreviation
            '==========================================================
            NewName _
                    = Me.txtName.Text.Trim()
            NewAbbreviation _
                    = Me.txtAbbreviation.Text.Trim()
            '==========================================================
            '   Validate the contents of txtName & txtAbbreviation
            '==========================================================
            Dim ErrorMessage As String
            ' Runs on trimmed text, so a field of only spaces counts as empty.
            If NewName.Length _
                    <= 0 _
                    Then
                ErrorMessage _
                        = "Genre name not specified"
                MyMsgBox2NoReturn( _
                        ErrorMessage,
                        VB.MsgBoxStyle.Exclamation, _
                        "Validation Error", MMB2.MUSIC, _
                        0, 0, 0, "", "", "")
                Exit Sub
            ElseIf NewAbbreviation.Length _
                    <= 0 _
                    Then
                ErrorMessage _
                        = "CurAbbrevation not specified"
                MyMsgBox2NoReturn( _
                        ErrorMessage,
                        VB.MsgBoxStyle.Exclamation, _
                        "Validation Error", MMB2.MUSIC, _
                        0, 0, 0, "", "", "")
                Exit Sub
            End If
            '==========================================================
            Dim OtherIndex As Integer
            Dim CurProseName As String
            Dim CurAbbrevation As String
            ' Checks every bit index from 0 to 95. The flag's own index is skipped so that keeping
            ' its current name or abbreviation never counts as a clash.
            For OtherIndex = 0 To 95
                '=======================================================
                If OtherIndex _
                        <> Me.BitIndex _
                        Then
                    '=======================================
                    '   Check current record for conflicting name & abbreviation
                    '=======================================
                    CurProseName = MusicFlags.BitIndexToProseName( _
                            OtherIndex)
                    '-------------------------------------
                    CurAbbrevation = MusicFlags.BitIndexToAbbreviation( _
                            OtherIndex)
                    ' Only slots with a name or abbreviation are compared. Names clash regardless
                    ' of case, but abbreviations only on an exact match, so "Rk" is accepted
                    ' beside "RK". The lowest clashing index is reported, and a name clash wins
                    ' over an abbreviation clash.
                    If CurProseName.Length _
                            > 0 _
                            Or CurAbbrevation.Length _
                            > 0 _
                            Then
                        '========================================
                        '   Current record is in use
                        '========================================
                        If NewName.ToUpper _
                                = CurProseName.ToUpper _
                                Then
                            '--------------------------------
                            '   Conflicting name found
                            '--------------------------------
                            ErrorMessage _
                                    = "Genre name already in database:" _
                                    & vbNewLine _
                                    & vbNewLine _
                                    & VB.Space(5) _
                                    & "Index " _
                                    & OtherIndex _
                                    & ":  " _
                                    & CurProseName
                            MyMsgBox2NoReturn( _
                                    ErrorMessage,
                                    VB.MsgBoxStyle.Exclamation, _
                                    "Validation Error", MMB2.MUSIC, _
                                    0, 0, 0, "", "", "")
                            Exit Sub
                        '-----------------------------------------
                        ElseIf NewAbbreviation _
                                = CurAbbrevation Then
                            '-------------------------------------
                            '   Conflicting abbreviation found
                            '-------------------------------------
                            ErrorMessage _
                                    = "Abbrevation already in database:" _
                                    & vbNewLine _
                                    & vbNewLine _
                                    & VB.Space(5) _
                                    & "Index " _
                                    & OtherIndex _
                                    & ":  " _
                                    & CurProseName _
                                    & "  (" _
                                    & CurAbbrevation _
                                    & ")" _
                                    & vbNewLine _
                                    & vbNewLine _
                                    & "Enter a different abbreviation"
                            MyMsgBox2NoReturn( _
                                    ErrorMessage,
                                    VB.MsgBoxStyle.Exclamation, _
                                    "Validation Error", MMB2.MUSIC, _
                                    0, 0, 0, "", "", "")
                            Exit Sub
                        End If
                        '=======================================
                    End If
                End If
                '=======================================================
            Next
            '==========================================================
            '   Update Flags database table
            MusicFlags.DatabaseUpdateByBitIndex( _
                    NewName, _
                    NewAbbreviation, _
                    Me.BitIndex)
            '==========================================================
            MusicFlags.DatabaseWrite()
            '==========================================================
            '   Close form
            Me.ModifiedFlag = True
            ' Reached only after both the update and the write return without error. An exception
            ' skips to the handler, leaving ModifiedFlag False and the dialog open.
            Me.Close()
        Catch _
            exception As System.Exception
            ExceptionRout.ExceptionMessage(exception, "")
        End Try
    End Sub

    Private Sub txtName_KeyPress( _
                ByVal eventSender As System.Object, _
                ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs _
                ) _
            Handles txtName.KeyPress
        ' Character 13 is Enter. Setting Handled stops the box from taking the keystroke. This
        ' never fires for reserved flags, because the box is disabled.
        If Asc(eventArgs.KeyChar) = 13 Then
            eventArgs.Handled = True
            Me.MeOk()
        End If
    End Sub
End Class
