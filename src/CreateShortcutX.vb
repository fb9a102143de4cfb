Imports Microsoft.VisualBasic
Imports IWshRuntimeLibrary
Imports System.IO
Imports System.Reflection


''' <summary>
''' Builds .lnk files through Windows Script Host. An icon path set here applies to every later
''' shortcut until it is set again.
''' </summary>
Module CreateShortcutX
    '
    Private LocalIconFilePathname As String = String.Empty
    '
    Public Sub CreateShortcutWithIcon(ByVal PictureBox1 As System.Windows.Forms.PictureBox, ByVal OptionMask As Short)
        '
        ' Call after load form
        ' PictureBox1 is associated with icon file
        ' OptionMask - see CreateShortcut
        '
        Try
            ' The icon file sits beside the exe and is named after the application title, so it
            ' stays in place for the shortcut to point at.
            Dim MeIconFilePathname As String = FileRoutX.FolderAndFilename(NorleniaMisc.AppExeFolder(), My.Application.Info.Title & ".ico")
            '
            FileRoutX.FileDelete(MeIconFilePathname, 0)
            ' 
            Dim MyBitmap As New Bitmap(PictureBox1.Image)
            Dim MyIcon As Drawing.Icon = Drawing.Icon.FromHandle(MyBitmap.GetHicon())
            ' The stream is closed before the shortcut is created, so the .ico file is complete
            ' when the shortcut refers to it.
            Dim MyIconStream As Stream = File.Create(MeIconFilePathname)
            MyIcon.Save(MyIconStream)
            MyIconStream.Close()
            MyIconStream = Nothing
            MyIcon.Dispose()
            MyBitmap.Dispose()
            MyBitmap = Nothing
            '
            CreateShortcutSetIconFilePathname(MeIconFilePathname)
            ' The shortcut is named after the application title, matching the .ico file name.
            CreateShortcut(My.Application.Info.Title, OptionMask)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Public Sub CreateShortcutSetIconFilePathname(ByVal IconFilePathname As String)
        LocalIconFilePathname = IconFilePathname
    End Sub
    '
    Public Sub CreateShortcut(ByVal ProseName As String, ByVal OptionMask As Short)
        '
        ' OptionMask
        ' 1 = desktop
        ' 2 = start menu
        ' 4 = Statup
        ' 64 = don't confirm
        '
        '
        Try
            ' These are reused for each requested location. Bits 1, 2 and 4 can be combined, and
            ' each location gets its own result and message.
            Dim SuccessFlag As Boolean
            Dim WhereStr As String
            '
            If (OptionMask And 1) <> 0 Then
                WhereStr = "Desktop"
                SuccessFlag = CreateShortCut2(ProseName, System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory))
                ' Bit 64 suppresses the message for every location, both success and failure.
                If (OptionMask And 64) = 0 Then MeMessage(SuccessFlag, WhereStr, ProseName)
            End If
            '
            If (OptionMask And 2) <> 0 Then
                WhereStr = "Start Menu"
                SuccessFlag = CreateShortCut2(ProseName, System.Environment.GetFolderPath(System.Environment.SpecialFolder.StartMenu))
                If (OptionMask And 64) = 0 Then MeMessage(SuccessFlag, WhereStr, ProseName)
            End If
            '
            If (OptionMask And 4) <> 0 Then
                WhereStr = "Startup"
                SuccessFlag = CreateShortCut2(ProseName, System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup))
                If (OptionMask And 64) = 0 Then MeMessage(SuccessFlag, WhereStr, ProseName)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    Private Sub MeMessage(ByVal SuccessFlag As Boolean, ByVal WhereStr As String, ByVal ProseName As String)
        Try
            Dim MsgStr As String
            '
            If SuccessFlag Then
                MsgStr = "Shortcut created." & vbCrLf & vbCrLf _
                    + "Location = " + WhereStr + vbCrLf & vbCrLf _
                    + "Name = " + ProseName
                Call MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Information, "Success", MMB2.NONE, 0, 0, 0, "", "", "")
            Else
                MsgStr = "Unable to create shortcut on " + WhereStr + "."
                Call MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Exclamation, "Error", MMB2.NONE, 0, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '------------------------------------------------------------------------------
    ' CreateShortcut2 - create shortcut in passed DestFolder
    '------------------------------------------------------------------------------
    '
    '   ProseName = description and filename in DesktopFolder
    '
    Public Function CreateShortCut2(ByVal ProseName As String, ByVal DestFolder As String) As Boolean
        '
        ' FolderPathname - any valid pathname, ie, c:\Windows\SendTo or c:\Windows\Start Menu\Programs or  c:\Windows\Desktop
        '
        Try
            Dim Shortcut As IWshShortcut
            Dim WshShell            As New WshShellClass()
            Dim PathToMyApp         As String   ' Pathname/Filename for the shortcut
            '
            '
            PathToMyApp = DestFolder & "\" & ProseName & ".lnk"
            Shortcut = CType(WshShell.CreateShortcut(PathToMyApp), IWshRuntimeLibrary.IWshShortcut)
            With Shortcut
                .TargetPath = Reflection.Assembly.GetExecutingAssembly.Location
                ' In Windows Script Host, a WindowStyle of 1 opens the program in a normal window.
                .WindowStyle = 1
                .Description = ProseName
                ' The working directory is the destination folder, not the exe folder.
                .WorkingDirectory = DestFolder
                ' An empty icon path falls back to icon index 0 inside the exe itself.
                If LocalIconFilePathname.Length > 0 Then
                    .IconLocation = LocalIconFilePathname
                Else
                    .IconLocation = Reflection.Assembly.GetExecutingAssembly.Location & ", 0"
                End If
                .Save()
            End With
            CreateShortCut2 = True
        Catch Ex As Exception
            ' Any failure, including a COM error, returns False instead of raising. Callers decide
            ' whether to show a message.
            CreateShortCut2 = False
        End Try
    End Function

End Module
