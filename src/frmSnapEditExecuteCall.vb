Option Strict Off
Option Explicit On
Friend Class frmSnapEditExecuteCall
    Inherits System.Windows.Forms.Form

    Public CallingForm As frmSnapEditRec

    Private ThisFormFtt As Boolean = True
    ' this is a "first time for this form" flag

    Private StrToEdit As String = String.Empty

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                ' Runs once per form, because the flag is set again only on Load.
                cmdExecute.Enabled = (Text1.Text.Trim.Length > 0)
                SetFocusTo(Text1)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Lets the caller know this dialog is gone, so it holds no closed form.
        CallingForm.FormSnapEditExecuteCall = Nothing
    End Sub
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Select Case KeyCode
            ' Ctrl+A selects all of Text1 even when another control has focus.
            Case System.Windows.Forms.Keys.A
                If eventArgs.Control Then
                    eventArgs.Handled = True
                    TextBoxHighlight(Text1)
                End If
            Case System.Windows.Forms.Keys.Enter
                If cmdExecute.Enabled Then
                    eventArgs.SuppressKeyPress = True
                    Me.MeExecute()
                End If
        End Select
    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim CloseGap As Integer
        Dim x As Integer
        Dim y As Integer

        Me.ThisFormFtt = True
        Try
            Me.Text = CallingForm.Text
            Text1.Text = String.Empty

            ' Centres this form over the caller; e.g. caller Left 100, Width 800, this Width 548
            ' gives 100 + 252 \ 2 = 226.
            CloseGap = CallingForm.Left + ((CallingForm.Width - Me.Width) \ 2)

            x = CloseGap
            y = CallingForm.Top + 32
            ' Moves the form without changing its size.
            Me.SetBounds(x, y, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        cmdExecute.Enabled = (Text1.Text.Trim.Length > 0)
    End Sub
    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
        TextBoxHighlight(Text1)
    End Sub
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case 13
                eventArgs.Handled = True
                Me.MeExecute()
        End Select
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        Me.MeExecute()
    End Sub
    Private Sub cmdResetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetAll.Click
        Try
            CallingForm.MeExecuteCallReset()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeExecute()
        Static InAProc1 As Boolean

        Dim CallParsMax As Integer, P() As Short, PP1Max As Integer
        Dim CallOkay As Boolean

        Dim CallName As String
        Dim IsDefaultOnly As Boolean

        ' The Enter key, the Enter key press in Text1 and the button can all reach here, so a call
        ' already running makes any further call return at once.
        If InAProc1 Then Exit Sub
        InAProc1 = True

        Try
            StrToEdit = Text1.Text.Trim()

            If StrToEdit.Length > 0 Then
                Csds2X.AbbreviationDatabase.CapFormatLine(StrToEdit, -1, 1)

                CallName = String.Empty
                ' Gives a fresh array of 51 elements for each call.
                ReDim P(50)

                ParseCallName(StrToEdit, CallParsMax, P, PP1Max, CallOkay, CallName, IsDefaultOnly, 9)

                ' A rejected call is left in the box for editing, and the box is cleared only
                ' after a call has run.
                If CallOkay Then
                    CallingForm.MeExecuteCallDoIt(Me, StrToEdit)

                    ConsistentLine(StrToEdit)

                    Text1.Text = String.Empty
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Every exception is caught above, so this line is always reached and the guard never
        ' stays set.
        InAProc1 = False
    End Sub
End Class
