''' <summary>
''' Pins the program: its shortcut goes into the user's pinned folder of the task bar (Where 1) or
''' of the Start menu (Where 2). Bit 1 of OptionMask: no message (the caller reports).
''' </summary>
Module ShortcutPinX
    Public Sub PinToTaskbarOrStartMenu(ByVal PictureBox1 As PictureBox, ByVal Where As Integer, ByVal OptionMask As Integer)
        Try
            Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                "Microsoft", "Internet Explorer", "Quick Launch", "User Pinned", If(Where = 1, "TaskBar", "StartMenu"))
            IO.Directory.CreateDirectory(Folder)
            CreateShortcutX.CreateShortcutWithIcon(PictureBox1, 64)
            Dim OkFlag As Boolean = CreateShortcutX.CreateShortCut2(My.Application.Info.Title, Folder)
            If (OptionMask And 1) = 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn(If(OkFlag, "Program pinned to the ", "Unable to pin the program to the ") & _
                    If(Where = 1, "task bar.", "Start menu."), If(OkFlag, MsgBoxStyle.Information, MsgBoxStyle.Exclamation), _
                    "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module
