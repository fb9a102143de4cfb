Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' Prompts for where program shortcuts should be created, then creates them.
''' </summary>
Module Shortcut
    '
    Public Sub ShortcutPromptAndCreate(ByVal PassedForm As Form)

        '====================================================================================
        '
        '--- Asks user where to create a shortcut for PassedForm, and if desired creates it.
        '
        Try
            '
            Dim PictureBox1 As New System.Windows.Forms.PictureBox
            ' The form's icon is turned into a bitmap and carried in a temporary PictureBox as the
            ' shortcut icon source.
            PictureBox1.Image = PassedForm.Icon.ToBitmap
            ShortcutPromptAndCreateWithIcon(PassedForm, PictureBox1)
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        '
    End Sub
    '
    Public Sub ShortcutPromptAndCreateWithIcon(ByVal PassedForm As Form, _
                                               ByVal PictureBox1 As System.Windows.Forms.PictureBox)

        '====================================================================================
        '
        '--- Asks user where to create a shortcut for PassedForm, and if desired creates it.
        '    (in this version the iconfile is in the PictureBox control)
        '
        Try
            '
            Dim NOption As Integer = 3
            Dim Caption As String = "Select location for shortcut"
            ' 1-based, matching the option dialog convention; index 0 is unused.
            Dim CaptionArray(NOption) As String
            CaptionArray(1) = "Create All Shortcuts"
            CaptionArray(2) = "on Desktop"
            CaptionArray(3) = "on Start Menu" & ControlChars.CrLf & "under All Programs"
            '
            Dim ButtonIndex As Integer = 1
            ButtonBox(PassedForm, "Create Program Shortcut", Caption, NOption, CaptionArray, ButtonIndex, MyMsgBox2X.MMB2.NONE, 595, 0)
            '
            Select Case ButtonIndex
            Case 1
                ' Combines the desktop mask (1) and Start Menu mask (2), used singly in the cases
                ' below, with 64.
                CreateShortcutWithIcon(PictureBox1, 1 + 2 + 64)
                PinToTaskbarOrStartMenu(PictureBox1, 1, 1)
                PinToTaskbarOrStartMenu(PictureBox1, 2, 1)
                MyMsgBox2NoReturn("Program shortcuts created", MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            Case 2
                CreateShortcutWithIcon(PictureBox1, 1)
            Case 3
                CreateShortcutWithIcon(PictureBox1, 2)
            Case Else
                Exit Sub
            End Select
            '
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        '
    End Sub
End Module
