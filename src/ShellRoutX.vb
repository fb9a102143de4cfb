Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading.Thread

Module ShellRoutX
    '
    '--- Shell Document
    '
    Private Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, _
                          ByVal nCmdShow As Integer) As Integer

    ''' <summary>
    ''' Only the first set program bit counts, tested in the order 8, 16, 32, 64, 128, 256. With no
    ''' program bit the file opens with its registered program. Any exception falls through to the
    ''' Open With dialog.
    ''' </summary>
    Public Sub ShellDocument(ByVal FilePathname As String, _
                             ByVal OptionMask As Int16)

        '=========================================================================
        '
        '--- Shell a document file.
        '    OptionMask values: (values are cumulative)
        '       1 = Maximized Window
        '       2 = Check if the file exists
        '       8 = Use Internet Explorer
        '       16 = Use Wordpad
        '       32 = Use Word
        '       64 = Use Excel
        '       128 = Use Notepad
        '       256 = Use Notepad unless the file is a document or image
        '
        Try
            '
            '--- If requested, check if the file exists.
            '
            If (OptionMask And 2) <> 0 Then
                ' With bit 2 set, an empty path or a missing file returns without opening
                ' anything.
                If (String.IsNullOrEmpty(FilePathname)) Then Exit Sub
                If NorleniaMisc.FileNotFound("", FilePathname, "File", 0) Then Exit Sub
            End If
            '
            '--- Choose the program to open the file with
            '
            Dim Executable As String = String.Empty
            If (OptionMask And 8) <> 0 Then
                Executable = "iexplore"
                '
                '--- Wordpad
                '
            ElseIf (OptionMask And 16) <> 0 Then
                Executable = "Wordpad"
                '
                '--- Word
                '
            ElseIf (OptionMask And 32) <> 0 Then
                Executable = "WinWord"
                '
                '--- Excel
                '
            ElseIf (OptionMask And 64) <> 0 Then
                Executable = "Excel"
                '
                '--- Notepad
                '
            ElseIf (OptionMask And 128) <> 0 Then
                Executable = "Notepad"
                '
                '--- Notepad file extension rules
                '
            ElseIf (OptionMask And 256) <> 0 Then
                ' The listed document and image types leave Executable empty, so they open with
                ' their registered program. Every other extension opens in Notepad.
                Dim FileExtension As String = FileRoutX.GetFileExtension(FilePathname, True)
                If FileExtension <> ".RTF" Then
                    If FileExtension <> ".HTM" Then
                        If FileExtension <> ".HTML" Then
                            If FileExtension <> ".JPG" Then
                                If FileExtension <> ".JPEG" Then
                                    If FileExtension <> ".GIF" Then
                                        If FileExtension <> ".TIFF" Then
                                            If FileExtension <> ".BMP" Then
                                                If FileExtension <> ".PNG" Then
                                                    Executable = "Notepad"
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                '--- Firefox
                '
            ElseIf (OptionMask And 64) <> 0 Then
                Executable = "Firefox"
                '
            End If
            '
            '---
            '
            Using p As New Process()
            ' An empty Executable starts the file itself through its shell association.
            If Executable.Length <= 0 Then
                p.StartInfo = New ProcessStartInfo(FilePathname)
            Else
                ' The path is quoted so that spaces do not split it into several arguments.
                p.StartInfo = New ProcessStartInfo(Executable, NorleniaMisc.AddSurroundingQuotes(FilePathname))
            End If
            '
            '--- Set the start size of the application

            If (OptionMask And 1) <> 0 Then
                p.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
            Else
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If
            '
            '---
            '
            Dim Started As Boolean = p.Start()
            '
            If Started AndAlso (OptionMask And 1) <> 0 Then
                '
                '--- Get the process name, which will be the executable name without the .exe portion.
                '
                Dim ProgramName As String = p.ProcessName
                ' The pauses around WaitForInputIdle give the window time to exist before window
                ' handles are read.
                Sleep(500)
                p.WaitForInputIdle()
                Sleep(500)
                '
                '--- Get all instances of the program that may be open.
                '
                For Each theprocess As Process In Process.GetProcessesByName(ProgramName)
                    ' 3 is the Win32 show-maximized command. It is applied to every running
                    ' process with the same name, not only the new one.
                    ShowWindow(theprocess.MainWindowHandle, 3)
                    theprocess.Dispose()
                Next
                '
                WindowMaximize(p.MainWindowHandle)
            End If
            End Using

        Catch ex As Exception
            ' Any failure above, including a failed wait or a missing program, shows the Open With
            ' dialog for the file.
            ShellOpenWith(FilePathname)
        End Try
    End Sub
    '
    '--- Shell Open With...
    '
    Public Sub ShellOpenWith(ByVal FilePathname As String)

        '=========================================================================
        '
        '--- Display the standard Windows "Shell Open With" dialog box that
        '    appears when opening a document that Windows does not know how to
        '    handle.
        '
        Try
            ' An empty path returns without showing a dialog.
            If (String.IsNullOrEmpty(FilePathname)) Then Exit Sub
            Using Process.Start("rundll32.exe", "shell32.dll, OpenAs_RunDLL " & FilePathname)
            End Using
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
    '
    '--- Shell Open Url
    '
    Public Sub ShellOpenUrl(ByVal Url As String)

        '=========================================================================
        '
        '--- Display the a url.
        '
        Try
            If (String.IsNullOrEmpty(Url)) Then Exit Sub
            ' The URL is started through the shell, so the default handler for its scheme opens
            ' it.
            Url = WebMiscRout.WebUrlMap(Url)
            Using Process.Start(Url)
            End Using
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
    '
    '--- Shell Open Email
    '
    Public Sub ShellOpenEmail(ByVal EmailAddress As String, _
                              ByVal EmailSubject As String)

        '=========================================================================
        '
        ' Displays a new email message with specified email subject.
        '
        Try
            Dim MailTo As String = "mailto:" & EmailAddress & _
                                   "?Subject=" & Uri.EscapeDataString(If(EmailSubject, String.Empty))
            ' The default mail handler opens a new message addressed and titled from the mailto
            ' text.
            Using Process.Start(MailTo)
            End Using
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
    '
    '--- Shell Call Phone Number
    '
    Public Sub ShellCallPhoneNumber(ByVal PhoneNumber As String)

        '=========================================================================
        '
        ' Dials a phone number with the default "tel:" handler.
        '
        Try
            ' The default "tel:" handler receives the number as given.
            Dim CallPhone As String = "tel:" & PhoneNumber
            Using Process.Start(CallPhone)
            End Using
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
    '
    '--- Shell Open App Folder
    '
    Public Sub ShellOpenAppFolder()

        '=========================================================================
        '
        '--- Shell an Explorer window to the app folder
        '
        Try

            ' Opens the folder that holds the running executable.
            ShellOpenFolderWithExplorer(My.Application.Info.DirectoryPath)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '--- Shell Open Explorer Folder
    '    Uses process.start("explorer.exe", PathName)
    '
    '    Option Mask Values (values are cumulative)
    '       0 = No option
    '       1 = Not used
    '       2 = Not used
    '       8 = Wait for window input idle
    '
    Public Sub ShellOpenFolderWithExplorer(ByVal FolderPathname As String, _
                                  Optional ByVal OptionMask As Short = 0)

        '=========================================================================
        '
        '--- Open a folder using Windows Explorer ("explorer.exe").
        '
        Try
            '
            '--- If the folder doesn't exist, question the user.
            '
            If Not NorleniaMisc.ExistFolder(FolderPathname) Then
                '
                Dim OpenOkay As MsgBoxResult
                ' DefaultButton2 makes No the default, so pressing Enter declines to open
                ' Explorer.
                OpenOkay = MsgBox("Folder not found." & ControlChars.CrLf & ControlChars.CrLf & _
                                  FolderPathname & ControlChars.CrLf & ControlChars.CrLf & _
                                  "Open a File Explorer anyway?", _
                                  MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question)
                If OpenOkay <> MsgBoxResult.Yes Then Exit Sub
            End If
            '
            '--- Set up to start Windows Explorer
            '
            Using p As Process = Process.Start("explorer.exe", FolderPathname)
            '
            If (OptionMask And 8) <> 0 Then
                ' With bit 8 set, the code waits 2 seconds and then for input idle. Errors from
                ' the wait are ignored, so the wait is best effort.
                Sleep(2000)
                Try
                    p.WaitForInputIdle()
                Catch EX As Exception
                End Try
            End If
            End Using
            '
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
    '
    '--- Shell Program
    '
    '    Option Mask Values (values are cumulative)
    '       0 = No option
    '       1 = Maximized window
    '       2 = Not Used
    '       8 = Wait for window input idle
    '
    Public Sub ShellProgram(ByVal ProgramPathname As String, _
                            ByVal CommandLine As String, _
                            ByVal OptionMask As Int16)
        '=========================================================================
        '
        ' <summary>
        ' Runs the application specified by using the values in a StartInfo
        ' object.
        ' </summary>
        '
        Try
            Dim EventViewer As New ProcessStartInfo
            With EventViewer
                .CreateNoWindow = False
                ' With UseShellExecute False, ProgramPathname must be an executable, not a
                ' document.
                .UseShellExecute = False
                .FileName = ProgramPathname
                If (OptionMask And 1) <> 0 Then
                    .WindowStyle = ProcessWindowStyle.Maximized
                Else
                    .WindowStyle = ProcessWindowStyle.Normal
                End If
                .Arguments = CommandLine
            End With
            '
            Using p As Process = Process.Start(EventViewer)
            ' The name is read right after start, while the process is still running.
            Dim ProgramName As String = p.ProcessName
            If (OptionMask And 8) <> 0 Then
                Sleep(2000)
                Try
                    p.WaitForInputIdle()
                Catch EX As Exception
                End Try
            End If
            '
            '--- Maximize the program
            '
            If (OptionMask And 1) <> 0 Then
                ' When bits 1 and 8 are both set, the waits add up: 2 seconds, then 0.5 and 0.5
                ' seconds around another idle wait.
                Try
                    Sleep(500)
                    p.WaitForInputIdle()
                    Sleep(500)
                    '
                    '--- Get all instances of the program that may be open.
                    '
                    For Each theprocess As Process In Process.GetProcessesByName(ProgramName)
                        ' 3 is the Win32 show-maximized command, applied to every running instance
                        ' with this name.
                        ShowWindow(theprocess.MainWindowHandle, 3)
                        theprocess.Dispose()
                    Next
                    '
                Catch EX As Exception
                End Try
                ' This call sits outside the inner Try, so its errors reach the outer handler.
                WindowMaximize(p.MainWindowHandle)
            End If
            End Using
        Catch EX As Exception
            ExceptionRout.ExceptionMessage(EX, "")
        End Try
    End Sub
End Module
