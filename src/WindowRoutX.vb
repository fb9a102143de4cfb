Module WindowRoutX

    ''' <summary>
    ''' A minimized form is restored to normal size; other states are left alone.
    ''' </summary>
    Public Sub WindowMakeSureNotMinimized(ByVal TheForm As Form)
        Try
            If TheForm Is Nothing OrElse TheForm.IsDisposed Then Exit Sub
            If TheForm.WindowState = FormWindowState.Minimized Then TheForm.WindowState = FormWindowState.Normal
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Brings the window of hWnd to the front and activates it, restoring it when minimized. A
    ''' handle that is not one of the program's windows is left alone.
    ''' </summary>
    Public Sub WindowBringToForeground(ByVal hWnd As IntPtr)
        Try
            Dim Ctl As Control = Control.FromHandle(hWnd)
            If Ctl Is Nothing Then Exit Sub
            Dim TheForm As Form = If(TryCast(Ctl, Form), Ctl.FindForm)
            If TheForm Is Nothing Then Ctl.BringToFront() : Exit Sub
            WindowMakeSureNotMinimized(TheForm)
            TheForm.BringToFront()
            TheForm.Activate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives the child window hWnd a sizing frame under Windows. Controls here are sized by their
    ''' anchors and splitters, so nothing is changed.
    ''' </summary>
    Public Sub WindowAllowResize(ByVal hWnd As IntPtr)
    End Sub

    ''' <summary>
    ''' Shows or hides the control box (system menu and close button) of the form's caption.
    ''' </summary>
    Public Sub WindowControlBoxVisiblePut(ByVal TheForm As Form, ByVal VisibleFlag As Boolean)
        Try
            If TheForm IsNot Nothing Then TheForm.ControlBox = VisibleFlag
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the system's sound and audio device settings (the Windows control panel applet).
    ''' Where there is none, nothing opens.
    ''' </summary>
    Public Sub WindowsSoundsAndAudioDevicesProperties()
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then Process.Start("control.exe", "mmsys.cpl")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
